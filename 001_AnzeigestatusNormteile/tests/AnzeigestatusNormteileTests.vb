Imports System.IO
Imports SolidWorks.StandIn
Imports Xunit

Public Class AnzeigestatusNormteileTests

    Private Shared ReadOnly LogFile As String = Path.Combine(My.Application.Info.DirectoryPath, "LogAnzeigestatusNormteile.txt")

    Private Shared ReadOnly Defaults As String() = {
        "Andere Anzeigestatus löschen÷True", "Unterbaugruppe bearbeiten÷False", "IsFastener÷True",
        "Anzeigestatus 1÷normal", "Anzeigestatus 2÷ohne normteile muster", "Anzeigestatus 3÷ohne normteile",
        "Anzeigestatus Aktiv÷3", "Anzeigestatus Teile÷Teilestatus", "Autorisiert durch÷EspDate"}

    Private Shared Sub Settings(ParamArray Changes As String())
        WriteSettings("AnzeigestatusNormteile.txt", Defaults, Changes)
        File.Delete(LogFile)
    End Sub

    Private Shared Function Open(App As SldWorks, FileName As String, Document As XElement) As ModelDoc
        Return App.OpenDoc6(WriteDocument(FileName, Document), 0, 1, "", 0, 0)
    End Function

    Private Shared Function Assembly(App As SldWorks) As ModelDoc
        Return Open(App, "Baugruppe1.SLDASM",
            <Document Type="2">
                <Configuration ActiveDisplayState="Fremd">
                    <DisplayState Name="Fremd"><Hidden>Blech-1</Hidden></DisplayState>
                    <DisplayState Name="normal"><Hidden>Schraube-1</Hidden></DisplayState>
                </Configuration>
                <Component Name="Schraube-1" IsPatternInstance="true"><Document ToolboxPartType="1"/></Component>
                <Component Name="Mutter-1"><Document><Property Name="IsFastener" Value="$PRP:IsFastener" Resolved="1"/></Document></Component>
                <Component Name="Blech-1"><Document/></Component>
                <Component Name="Unterbaugruppe-1"><Document Type="2"/></Component>
                <Component Name="Stift-1" Suppressed="true"><Document ToolboxPartType="2"/></Component>
            </Document>)
    End Function

    Private Shared Function Names(Doc As ModelDoc) As String()
        Return Doc.Configuration.DisplayStates.Select(Function(s) s.Name).ToArray()
    End Function

    <Fact>
    Public Sub BuildsTheDisplayStatesOfAnAssembly()
        Settings()
        Dim app As New SldWorks
        Dim doc = Assembly(app)
        Assert.Empty(Run(New SolidWorksMacro With {.bolEspired = False}, app))

        Assert.Equal({"normal", "ohne normteile muster", "ohne normteile"}, Names(doc))
        Assert.Equal({"", "Schraube-1", "Schraube-1 Mutter-1"}, doc.Configuration.DisplayStates.Select(Function(s) String.Join(" ", s.Hidden)))
        For Each state In doc.Configuration.DisplayStates
            Assert.Equal("Unterbaugruppe-1=" & state.Name, String.Join(" ", state.References.Select(Function(r) r.Component & "=" & r.State)))
        Next
        Assert.Equal("ohne normteile", doc.Configuration.ActiveDisplayState)
        Assert.True(File.Exists(LogFile))
    End Sub

    <Fact>
    Public Sub LeavesAPartOnlyTheStateForParts()
        Settings()
        Dim app As New SldWorks
        Dim doc = Open(app, "Teil1.SLDPRT",
            <Document Type="1">
                <Configuration ActiveDisplayState="A"><DisplayState Name="A"/><DisplayState Name="B"/></Configuration>
            </Document>)
        Assert.Empty(Run(New SolidWorksMacro With {.bolEspired = False}, app))
        Assert.Equal({"Teilestatus"}, Names(doc))
    End Sub

    <Fact>
    Public Sub KeepsOtherStatesUnlessToldToDeleteThem()
        Settings("Andere Anzeigestatus löschen÷False", "Anzeigestatus Aktiv÷Fremd")
        Dim app As New SldWorks
        Dim doc = Assembly(app)
        Assert.Empty(Run(New SolidWorksMacro With {.bolEspired = False}, app))

        Assert.Equal({"Fremd", "normal", "ohne normteile muster", "ohne normteile"}, Names(doc))
        Assert.Equal({"Blech-1"}, doc.Configuration.Find("Fremd").Hidden)
        Assert.Empty(doc.Configuration.Find("normal").Hidden)
        Assert.Equal("Fremd", doc.Configuration.ActiveDisplayState)
    End Sub

    <Theory>
    <InlineData("Anzeigestatus 1÷0~0|Anzeigestatus 2÷0~0|Anzeigestatus 3÷0~0", False, True, "***Alle Anzeigestatus sind im Status Nichts zu machen!!! ***")>
    <InlineData("", False, False, "Kein Dokument geöffnet!!")>
    <InlineData("Autorisiert durch", False, True, "Keine Genehmigung!!!")>
    <InlineData("Autorisiert durch÷MyPass", True, True, "MyPass is false!")>
    Public Sub StopsWithItsMessageAndChangesNothing(Changes As String, Espired As Boolean, WithDocument As Boolean, Message As String)
        Settings(Changes.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries))
        Dim app As New SldWorks
        Dim doc = If(WithDocument, Assembly(app), Nothing)
        Dim before = If(WithDocument, Xml(doc), Nothing)

        Assert.StartsWith(Message, Run(New SolidWorksMacro With {.bolEspired = Espired}, app).Single())
        Assert.Equal(before, If(WithDocument, Xml(doc), Nothing))
        Assert.False(File.Exists(LogFile))
    End Sub

End Class
