Imports System.IO
Imports SolidWorks.StandIn
Imports Xunit

Public Class BlechStepSaveTests

    Private Shared ReadOnly Defaults As String() = {
        "Dokument muss schreibgeschützt sein÷True", "Export Ordner÷Dokument Ordner", "Export Unterordner÷Neutralformate",
        "Log File öffnen÷False", "WizardHoleFeatureData in Log File÷True", "STEP erstellen÷True", "Neues Teil öffnen÷False",
        "Autorisiert durch÷EspDate"}

    ''' <summary>A sheet: the base flange on "Ebene oben" (normal Z), an edge flange on the plane turned
    ''' about X (normal -Y), holes, a chamfer across the sheet (K1) and along it (K2), a fillet across
    ''' the edge flange (K4) and on an arc (K5).</summary>
    Private Shared ReadOnly Sheet As XElement =
        <Document Type="1">
            <Feature Name="Ebene oben" Type="RefPlane"/>
            <Feature Name="Ebene seitlich" Type="RefPlane" Transform="1 0 0 0 0 1 0 -1 0 0 0.05 0 1"><Reference>Ebene oben</Reference></Feature>
            <Feature Name="Blech" Type="SMBaseFlange" Thickness="0.002">
                <Feature Name="Skizze1" Type="ProfileFeature"><Sketch Plane="Ebene oben"/></Feature>
            </Feature>
            <Feature Name="Kante-Lasche1" Type="EdgeFlange">
                <Feature Name="Skizze2" Type="ProfileFeature"><Sketch Plane="Ebene seitlich"/></Feature>
                <Feature Name="Biegung1" Type="OneBend"/>
            </Feature>
            <Feature Name="Bohrung-Durch" Type="HoleWzd"><Hole Type="25" EndCondition="4" ThruHoleDiameter="0.0066" ThruHoleDepth="0.001"/></Feature>
            <Feature Name="Gewinde-Blind" Type="HoleWzd"><Hole Type="31" TapDrillDiameter="0.0042" TapDrillDepth="0.001"/></Feature>
            <Feature Name="Langloch" Type="HoleWzd"><Hole Type="72" EndCondition="3" ThruHoleDiameter="0.009" ThruHoleDepth="0.002"/></Feature>
            <Feature Name="Bohrung-Eltern" Type="HoleWzd"><Child>Bohrung-Kind</Child><Hole Type="10" HoleDiameter="0.0068" HoleDepth="0.004"/></Feature>
            <Feature Name="Bohrung-Kind" Type="HoleWzd">
                <Hole Type="22" HoleDiameter="0.005" HoleDepth="0.002"/>
                <Feature Name="Skizze3" Type="ProfileFeature"><Sketch Plane="Ebene oben"><Point X="0.01" Y="0.01"/><Relation>Deckungsgleich</Relation></Sketch></Feature>
            </Feature>
            <Feature Name="Fase1" Type="Chamfer" Edges="K1 K2"/>
            <Feature Name="Verrundung1" Type="Fillet" Edges="K4 K5"/>
            <Face Name="Oben" Area="0.01" Feature="Blech" Edges="K2"/>
            <Face Name="Seite1" Area="0.0002" Feature="Blech" Edges="K1 K2"/>
            <Face Name="Seite2" Area="0.0002" Feature="Blech" Edges="K1"/>
            <Face Name="Lasche" Area="0.005" Feature="Biegung1" Edges="K4"/>
            <Face Name="Lasche-Seite1" Area="0.0002" Feature="Biegung1" Edges="K4"/>
            <Face Name="Lasche-Seite2" Area="0.0002" Feature="Biegung1" Edges="K4"/>
            <Edge Name="K1" StartVertex="V1" Faces="Seite1 Seite2" Root="0 0 0" Direction="0 0 1" Length="0.002"/>
            <Edge Name="K2" StartVertex="V1" Faces="Oben Seite1" Root="0 0 0.002" Direction="1 0 0" Length="0.1"/>
            <Edge Name="K4" StartVertex="V2" Faces="Lasche-Seite1 Lasche-Seite2" Root="0 0.05 0" Direction="0 1 0" Length="0.002"/>
            <Edge Name="K5" StartVertex="V2" Faces="Lasche Lasche-Seite1" Line="false" Length="0.003"/>
            <Vertex Name="V1" Faces="Seite1 Oben Seite2"/>
            <Vertex Name="V2" Faces="Lasche-Seite1 Lasche Lasche-Seite2"/>
        </Document>

    ''' <summary>Writes the settings with Changes, opens the document (read-only when Options has bit 2), runs the macro.</summary>
    Private Shared Function RunOn(FileName As String, Document As XElement, Options As Integer, ParamArray Changes As String()) As (Path As String, Messages As List(Of String))
        WriteSettings("BlechStepSave.txt", Defaults, Changes)
        Dim app As New SldWorks
        Dim docPath = WriteDocument(FileName, Document)
        app.OpenDoc6(docPath, 1, Options, "", 0, 0)
        Return (docPath, Run(New SolidWorksMacro With {.bolEspired = False}, app))
    End Function

    Private Shared Function Feature(Doc As ModelDoc, Name As String) As DocFeature
        Return Doc.Features.Single(Function(f) f.Name = Name)
    End Function

    <Fact>
    Public Sub SimplifiesTheSheetAndSavesItsCopies()
        Dim run = RunOn("Blech1.SLDPRT", Sheet, 3)
        Dim folder = Path.Combine(Path.GetDirectoryName(run.Path), "Neutralformate")
        Assert.Empty(run.Messages)
        Dim saved = ModelDoc.Load(Path.Combine(folder, "Blech1_Part.SLDPRT"))

        Dim hole = Feature(saved, "Bohrung-Durch").Hole
        Assert.Equal({22, 0}, {hole.Type, hole.EndCondition})
        Assert.Equal({0.0066, 0.002, 118 * 3.1415927 / 180}, {hole.HoleDiameter, hole.HoleDepth, hole.DrillAngle})
        Assert.True(Feature(saved, "Gewinde-Blind").Suppressed)
        Assert.Equal({69.0, 0.009, 0.002}, {Feature(saved, "Langloch").Hole.Type, Feature(saved, "Langloch").Hole.HoleDiameter, Feature(saved, "Langloch").Hole.HoleDepth})
        Assert.Equal(22, Feature(saved, "Bohrung-Eltern").Hole.Type)
        Assert.Equal(0.0068, Feature(saved, "Bohrung-Kind").Hole.HoleDiameter)
        Assert.Empty(Feature(saved, "Bohrung-Kind").SubFeatures.Single().Sketch.Relations)
        Assert.Equal({"K1"}, Feature(saved, "Fase1").EdgeNames)

        Assert.True(File.Exists(Path.Combine(folder, "Blech1_Step.STEP")))
        Assert.True(File.Exists(Path.Combine(folder, "Log -  Blech1.txt")))
        Assert.Equal(Sheet.ToString(), XElement.Load(run.Path).ToString())
    End Sub

    <Fact>
    Public Sub FollowsTheOptionsAndCutsTheFillet()
        Dim run = RunOn("Blech1.SLDPRT", Sheet, 3, "STEP erstellen÷False", "Export Unterordner÷0~0", "Log File öffnen÷True")
        Dim folder = Path.GetDirectoryName(run.Path)

        Assert.StartsWith("TxtOpen:", run.Messages.Single())
        Assert.Equal({"K4"}, Feature(ModelDoc.Load(Path.Combine(folder, "Blech1_Part.SLDPRT")), "Verrundung1").EdgeNames)
        Assert.True(File.Exists(Path.Combine(folder, "Log -  Blech1.txt")))
        Assert.False(File.Exists(Path.Combine(folder, "Blech1_Step.STEP")))
    End Sub

    ''' <summary>The sheet with a bend in the base flange, with the edge flange's faces made by the
    ''' flange itself (no bend), or with a start vertex of the fillet that meets only two faces.</summary>
    <Theory>
    <InlineData("BaseFlangeBend", "K4")>
    <InlineData("EdgeFlangeWithoutBend", "K4")>
    <InlineData("VertexOfTwoFaces", "K4 K5")>
    Public Sub MatchesEachFlangeToItsPlaneAndReleasesTheFillet(Change As String, FilletEdges As String)
        Dim sheet = New XElement(BlechStepSaveTests.Sheet)
        Select Case Change
            Case "BaseFlangeBend"
                sheet.<Feature>.Single(Function(f) f.@Name = "Blech").Add(<Feature Name="Biegung0" Type="OneBend"/>)
            Case "EdgeFlangeWithoutBend"
                sheet...<Feature>.Single(Function(f) f.@Name = "Biegung1").Remove()
                sheet.<Face>.Where(Function(f) f.@Feature = "Biegung1").ToList().ForEach(Sub(f) f.@Feature = "Kante-Lasche1")
            Case "VertexOfTwoFaces"
                sheet.<Vertex>.Single(Function(v) v.@Name = "V2").@Faces = "Lasche-Seite1 Lasche"
        End Select
        Dim run = RunOn("Blech1.SLDPRT", sheet, 3)
        Dim saved = ModelDoc.Load(Path.Combine(Path.GetDirectoryName(run.Path), "Neutralformate", "Blech1_Part.SLDPRT"))

        Assert.Empty(run.Messages)
        Assert.Equal({"K1"}, Feature(saved, "Fase1").EdgeNames)
        Assert.Equal(FilletEdges.Split(" "c), Feature(saved, "Verrundung1").EdgeNames)
        Assert.Null(saved.RolledBackTo)
    End Sub

    <Theory>
    <InlineData("Sheet", 1, "", "Option schreibgeschütz = True", False)>
    <InlineData("Assembly", 3, "", "Nur für Teile!", False)>
    <InlineData("Plain", 3, "", "Blechfeature sind nicht zu finden!!", True)>
    <InlineData("Sheet", 3, "Autorisiert durch", "Keine Genehmigung!!!", False)>
    Public Sub StopsWithItsMessageAndSavesNothing(Document As String, Options As Integer, Change As String, Message As String, LogWritten As Boolean)
        Dim documents As New Dictionary(Of String, XElement) From {
            {"Sheet", Sheet}, {"Assembly", <Document Type="2"/>}, {"Plain", <Document Type="1"><Feature Name="Ebene oben" Type="RefPlane"/></Document>}}
        Dim run = RunOn("Blech1.SLDPRT", documents(Document), Options, Change)
        Dim log = Path.Combine(Path.GetDirectoryName(run.Path), "Neutralformate", "Log -  Blech1.txt")

        Assert.StartsWith(Message, run.Messages.Single())
        Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(run.Path), "*_Part.SLDPRT", SearchOption.AllDirectories))
        Assert.Equal(LogWritten, File.Exists(log) AndAlso File.ReadAllText(log).Contains("Benutzerdefinierte Eigenschaften Teileart"))
    End Sub

    <Fact>
    Public Sub ReturnsTheHResultOfWhatStoppedIt()
        Assert.Contains("(0x80004003)", New SolidWorksMacro().Execute(""))
    End Sub

End Class
