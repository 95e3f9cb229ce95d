' Stands in for SolidWorks: a plain host that implements the interop surface of Interop.vb over
' documents read from and written to plain XML files (System.Xml.Serialization). A document holds
' only what the macros read or change: display states and components (001), the feature tree,
' hole, chamfer and fillet data and the edges, faces and vertices they refer to (002).
' Paths may mix "\" and "/": both are taken alike; GetPathName answers with "\" as on Windows.
' Lists of edge, face and vertex names are attributes separated by spaces.
Imports System.IO
Imports System.Xml.Serialization
Imports SolidWorks.Interop.sldworks

Namespace SolidWorks.StandIn

    ''' <summary>The application: its open documents and the active one.</summary>
    Public Class SldWorks
        Implements ISldWorks, MathUtility

        Private ReadOnly Documents As New List(Of ModelDoc)
        Private Active As ModelDoc

        Public ReadOnly Property ActiveDoc As Object Implements ISldWorks.ActiveDoc
            Get
                Return Active
            End Get
        End Property

        ''' <summary>The open document with this path, else the one loaded from its file; Options bit 2 opens it read-only.</summary>
        Public Function OpenDoc6(FileName As String, Type As Integer, Options As Integer, Configuration As String, ByRef Errors As Integer, ByRef Warnings As Integer) As Object Implements ISldWorks.OpenDoc6
            Dim fullName = FullPath(FileName)
            Dim doc = Documents.Find(Function(d) String.Equals(d.Path, fullName, StringComparison.OrdinalIgnoreCase))
            If doc Is Nothing Then
                If Not File.Exists(fullName) Then
                    Errors = 1
                    Return Nothing
                End If
                doc = ModelDoc.Load(FileName)
                doc.ReadOnly = (Options And 2) <> 0
                Documents.Add(doc)
            End If
            Errors = 0
            Active = doc
            Return doc
        End Function

        Public Function ActivateDoc2(Name As String, Silent As Boolean, ByRef Errors As Integer) As Object Implements ISldWorks.ActivateDoc2
            Dim doc = FindByName(Name)
            If doc IsNot Nothing Then Active = doc
            Return doc
        End Function

        Public Function CloseDoc(Name As String) As Boolean Implements ISldWorks.CloseDoc
            Dim doc = FindByName(Name)
            If doc Is Active Then Active = Nothing
            Return Documents.Remove(doc)
        End Function

        ''' <summary>The open document whose path, file name or file name without extension is Name.</summary>
        Private Function FindByName(Name As String) As ModelDoc
            Dim names = {Name, FullPath(Name)}
            Return Documents.Find(Function(d) {d.Path, Path.GetFileName(d.Path), Path.GetFileNameWithoutExtension(d.Path)}.Any(
                Function(n) names.Contains(n, StringComparer.OrdinalIgnoreCase)))
        End Function

        Public Function GetMathUtility() As Object Implements ISldWorks.GetMathUtility
            Return Me
        End Function

        Private Function CreatePoint(ArrayDataIn As Object) As Object Implements MathUtility.CreatePoint
            Return New MathData(CType(ArrayDataIn, Double()), True)
        End Function

        Private Function CreateVector(ArrayDataIn As Object) As Object Implements MathUtility.CreateVector
            Return New MathData(CType(ArrayDataIn, Double()), False)
        End Function

        Friend Shared Function FullPath(FileName As String) As String
            Return Path.GetFullPath(FileName.Replace("\"c, "/"c))
        End Function
    End Class

    ''' <summary>A point, a vector or a transform: 9 rotation values (rows), 3 of translation, 1 scale.</summary>
    Public Class MathData
        Implements MathPoint, MathVector, MathTransform

        Private ReadOnly Data As Double()
        Private ReadOnly IsPoint As Boolean

        Public Sub New(Data As Double(), IsPoint As Boolean)
            Me.Data = CType(Data.Clone(), Double())
            Me.IsPoint = IsPoint
        End Sub

        ''' <summary>Row vector times rotation, times scale; a point is also moved by the translation.</summary>
        Private Function MultiplyTransform(Transform As MathTransform) As Object Implements MathPoint.MultiplyTransform, MathVector.MultiplyTransform
            Dim m = CType(Transform, MathData).Data
            Dim result(2) As Double
            For i = 0 To 2
                result(i) = (Data(0) * m(i) + Data(1) * m(3 + i) + Data(2) * m(6 + i)) * m(12)
                If IsPoint Then result(i) += m(9 + i)
            Next
            Return New MathData(result, IsPoint)
        End Function

        Private ReadOnly Property ArrayData As Object Implements MathVector.ArrayData
            Get
                Return Data.Clone()
            End Get
        End Property
    End Class

    ''' <summary>A part (Type 1) or an assembly (Type 2) as read from its file.</summary>
    <XmlRoot("Document")>
    Public Class ModelDoc
        Implements IModelDoc2, IPartDoc, ModelDocExtension, FeatureManager, ISelectionMgr, ICustomPropertyManager

        Private Shared ReadOnly Serializer As New XmlSerializer(GetType(ModelDoc))

        <XmlAttribute> Public Type As Integer = 1
        <XmlAttribute> Public Property ToolboxPartType As Integer Implements ModelDocExtension.ToolboxPartType
        <XmlElement("Property")> Public Properties As New List(Of CustomProperty)
        Public Configuration As New DocConfiguration
        <XmlElement("Component")> Public Components As New List(Of Component)
        <XmlElement("Feature")> Public Features As New List(Of DocFeature)
        <XmlElement("Face")> Public Faces As New List(Of DocFace)
        <XmlElement("Edge")> Public Edges As New List(Of DocEdge)
        <XmlElement("Vertex")> Public Vertices As New List(Of DocVertex)
        ''' <summary>The feature whose selections are accessed: the model stays rolled back to it until they are released.</summary>
        <XmlAttribute> Public RolledBackTo As String
        <XmlIgnore> Public Path As String
        <XmlIgnore> Public [ReadOnly] As Boolean
        Private ReadOnly Selection As New List(Of Component)

        Public Shared Function Load(FileName As String) As ModelDoc
            Dim doc As ModelDoc
            Dim fullName = SldWorks.FullPath(FileName)
            Using reader As New StreamReader(fullName)
                doc = CType(Serializer.Deserialize(reader), ModelDoc)
            End Using
            doc.Path = fullName
            doc.Link()
            Return doc
        End Function

        Public Sub Save(Writer As TextWriter)
            Serializer.Serialize(Writer, Me)
        End Sub

        ''' <summary>Sets the links back from each part of the document to it.</summary>
        Private Sub Link()
            Configuration.Doc = Me
            For Each item In Components.Cast(Of DocItem).Concat(Faces).Concat(Edges).Concat(Vertices)
                item.Doc = Me
            Next
            For Each comp In Components
                comp.Document?.Link()
            Next
            LinkFeatures(Features)
        End Sub

        Private Sub LinkFeatures(List As List(Of DocFeature))
            For Each feat In List
                feat.Doc = Me
                feat.Siblings = List
                If feat.Sketch IsNot Nothing Then
                    feat.Sketch.Feature = feat
                    feat.Sketch.Points.ForEach(Sub(p) p.Sketch = feat.Sketch)
                End If
                LinkFeatures(feat.SubFeatures)
            Next
        End Sub

        Friend Function FindFeature(Name As String) As DocFeature
            Return AllFeatures(Features).FirstOrDefault(Function(f) f.Name = Name)
        End Function

        Private Iterator Function AllFeatures(List As List(Of DocFeature)) As IEnumerable(Of DocFeature)
            For Each feat In List
                Yield feat
                For Each subFeat In AllFeatures(feat.SubFeatures)
                    Yield subFeat
                Next
            Next
        End Function

        ''' <summary>The items of List named in Names, in that order.</summary>
        Friend Shared Function Named(Of T As DocItem)(List As List(Of T), Names As String()) As Object()
            Return (If(Names, {})).Select(Function(n) CObj(List.Find(Function(item) item.Name = n))).ToArray()
        End Function

        Private Function DocType() As Integer Implements IModelDoc2.GetType
            Return Type
        End Function

        Public Function GetPathName() As String Implements IModelDoc2.GetPathName
            Return Path.Replace("/"c, "\"c)
        End Function

        Public Function IsOpenedReadOnly() As Boolean Implements IModelDoc2.IsOpenedReadOnly
            Return [ReadOnly]
        End Function

        Public Function GetActiveConfiguration() As Configuration Implements IModelDoc2.GetActiveConfiguration
            Return Configuration
        End Function

        Private ReadOnly Property Extension As ModelDocExtension Implements IModelDoc2.Extension
            Get
                Return Me
            End Get
        End Property

        Private ReadOnly Property FeatureManager As FeatureManager Implements IModelDoc2.FeatureManager
            Get
                Return Me
            End Get
        End Property

        Private ReadOnly Property SelectionManager As Object Implements IModelDoc2.SelectionManager
            Get
                Return Me
            End Get
        End Property

        Public Function FirstFeature() As Object Implements IModelDoc2.FirstFeature
            Return Features.FirstOrDefault()
        End Function

        Private Function IFirstFeature() As IFeature Implements IPartDoc.IFirstFeature
            Return Features.FirstOrDefault()
        End Function

        Public Sub ClearSelection2(All As Boolean) Implements IModelDoc2.ClearSelection2
            Selection.Clear()
        End Sub

        Public Sub ShowComponent2() Implements IModelDoc2.ShowComponent2
            Selection.ForEach(Sub(c) Configuration.ActiveState?.Hidden.Remove(c.Name))
        End Sub

        Public Sub HideComponent2() Implements IModelDoc2.HideComponent2
            Dim state = Configuration.ActiveState
            If state Is Nothing Then Return
            For Each comp In Selection
                If Not state.Hidden.Contains(comp.Name) Then state.Hidden.Add(comp.Name)
            Next
        End Sub

        Public Function EditRebuild3() As Boolean Implements IModelDoc2.EditRebuild3
            Return True
        End Function

        Public Function ForceRebuild3(TopOnly As Boolean) As Boolean Implements IModelDoc2.ForceRebuild3
            Return True
        End Function

        ''' <summary>Writes the document; as .SLDPRT or .SLDASM it takes the new path, any other file is an export.</summary>
        Public Function SaveAs3(NewName As String, SaveAsVersion As Integer, Options As Integer) As Integer Implements IModelDoc2.SaveAs3
            Using writer As New StreamWriter(SldWorks.FullPath(NewName))
                Save(writer)
            End Using
            If {".SLDPRT", ".SLDASM"}.Contains(IO.Path.GetExtension(NewName).ToUpperInvariant()) Then Path = SldWorks.FullPath(NewName)
            Return 0
        End Function

        Private Function SelectByID2(Name As String, Type As String, X As Double, Y As Double, Z As Double, Append As Boolean, Mark As Integer, Callout As Object, SelectOption As Integer) As Boolean Implements ModelDocExtension.SelectByID2
            Dim comp = Components.Find(Function(c) c.GetSelectByIDString() = Name)
            If comp Is Nothing Then Return False
            If Not Append Then Selection.Clear()
            Selection.Add(comp)
            Return True
        End Function

        Private ReadOnly Property CustomPropertyManager(ConfigName As String) As ICustomPropertyManager Implements ModelDocExtension.CustomPropertyManager
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The stored value and its resolved value (the value itself when none is stored); empty and False when absent.</summary>
        Private Function Get4(FieldName As String, UseCached As Boolean, ByRef ValOut As String, ByRef ResolvedValOut As String) As Boolean Implements ICustomPropertyManager.Get4
            Dim prop = If(Properties.Find(Function(p) p.Name = FieldName), New CustomProperty With {.Value = "", .Resolved = ""})
            ValOut = prop.Value
            ResolvedValOut = If(prop.Resolved, prop.Value)
            Return prop.Name IsNot Nothing
        End Function

        Private Function EditFreeze2(Type As Integer, FeatureName As String, Rebuild As Boolean, ApplyFlag As Boolean) As Boolean Implements FeatureManager.EditFreeze2
            Return True
        End Function

        Private Function CreateSelectData() As Object Implements ISelectionMgr.CreateSelectData
            Return New SelectionData
        End Function
    End Class

    Public Class SelectionData
        Implements SelectData
    End Class

    Public Class CustomProperty
        <XmlAttribute> Public Name As String
        <XmlAttribute> Public Value As String
        <XmlAttribute> Public Resolved As String
    End Class

    ''' <summary>A named part of a document.</summary>
    Public MustInherit Class DocItem
        <XmlAttribute> Public Name As String
        <XmlIgnore> Public Doc As ModelDoc
    End Class

    ''' <summary>The configuration with its display states; each state has its hidden components
    ''' and the display states its components reference.</summary>
    Public Class DocConfiguration
        Implements Configuration

        <XmlAttribute> Public Property Name As String = "Standard" Implements Configuration.Name
        <XmlAttribute> Public ActiveDisplayState As String
        <XmlElement("DisplayState")> Public DisplayStates As New List(Of DisplayState)
        <XmlIgnore> Public Doc As ModelDoc

        Public Function Find(StateName As String) As DisplayState
            Return DisplayStates.Find(Function(s) s.Name = StateName)
        End Function

        Friend Function ActiveState() As DisplayState
            Return Find(ActiveDisplayState)
        End Function

        ''' <summary>The root component: its children are the document's components.</summary>
        Private Function GetRootComponent3(Resolve As Boolean) As Object Implements Configuration.GetRootComponent3
            Return New Component With {.Document = Doc}
        End Function

        Private Function GetDisplayStates() As Object Implements Configuration.GetDisplayStates
            Return DisplayStates.Select(Function(s) s.Name).ToArray()
        End Function

        Private Function GetDisplayStatesCount() As Integer Implements Configuration.GetDisplayStatesCount
            Return DisplayStates.Count
        End Function

        ''' <summary>A copy of the active state under the new name, made active.</summary>
        Private Function CreateDisplayState(DisplayStateName As String) As Boolean Implements Configuration.CreateDisplayState
            If Find(DisplayStateName) IsNot Nothing Then Return False
            Dim source = If(ActiveState(), New DisplayState)
            DisplayStates.Add(New DisplayState With {
                .Name = DisplayStateName,
                .Hidden = New List(Of String)(source.Hidden),
                .References = source.References.Select(Function(r) New StateReference With {.Component = r.Component, .State = r.State}).ToList()})
            ActiveDisplayState = DisplayStateName
            Return True
        End Function

        Private Function DeleteDisplayState(DisplayStateName As String) As Boolean Implements Configuration.DeleteDisplayState
            Return DisplayStates.Remove(Find(DisplayStateName))
        End Function

        Private Function ApplyDisplayState(DisplayStateName As String) As Boolean Implements Configuration.ApplyDisplayState
            If Find(DisplayStateName) Is Nothing Then Return False
            ActiveDisplayState = DisplayStateName
            Return True
        End Function
    End Class

    Public Class DisplayState
        <XmlAttribute> Public Name As String
        <XmlElement("Hidden")> Public Hidden As New List(Of String)
        <XmlElement("Reference")> Public References As New List(Of StateReference)
    End Class

    Public Class StateReference
        <XmlAttribute> Public Component As String
        <XmlAttribute> Public State As String
    End Class

    ''' <summary>A component of an assembly, with its own document written inside the assembly's.</summary>
    Public Class Component
        Inherits DocItem
        Implements Component2

        <XmlAttribute> Public Property ReferencedConfiguration As String Implements Component2.ReferencedConfiguration
        <XmlAttribute> Public Suppressed As Boolean
        <XmlAttribute> Public Property IsPatternInstance As Boolean Implements Component2.IsPatternInstance
        Public Document As ModelDoc

        Private Function GetChildren() As Object Implements Component2.GetChildren
            Return Document.Components.ToArray()
        End Function

        Private ReadOnly Property Name2 As String Implements Component2.Name2
            Get
                Return Name
            End Get
        End Property

        Private Function IsSuppressed() As Boolean Implements Component2.IsSuppressed
            Return Suppressed
        End Function

        Public Function GetSelectByIDString() As String Implements Component2.GetSelectByIDString
            Return Name & "@" & Path.GetFileNameWithoutExtension(Doc.Path)
        End Function

        Private Function IGetModelDoc() As IModelDoc2 Implements Component2.IGetModelDoc
            Return Document
        End Function

        ''' <summary>Kept in the assembly's active display state.</summary>
        Private Property ReferencedDisplayState2 As String Implements Component2.ReferencedDisplayState2
            Get
                Return Doc.Configuration.ActiveState()?.References.Find(Function(r) r.Component = Name)?.State
            End Get
            Set(value As String)
                Dim state = Doc.Configuration.ActiveState()
                If state Is Nothing Then Return
                state.References.RemoveAll(Function(r) r.Component = Name)
                state.References.Add(New StateReference With {.Component = Name, .State = value})
            End Set
        End Property
    End Class

    ''' <summary>A feature of the tree. Its Type decides what it holds: Thickness (SMBaseFlange),
    ''' Transform and References (RefPlane), Sketch (ProfileFeature), Hole (HoleWzd), Edges
    ''' (Chamfer, Fillet). Children names the features that depend on it.</summary>
    Public Class DocFeature
        Inherits DocItem
        Implements Feature, RefPlane, Entity, IBaseFlangeFeatureData, RefPlaneFeatureData

        Private Shared ReadOnly Identity As Double() = {1, 0, 0, 0, 1, 0, 0, 0, 1, 0, 0, 0, 1}

        <XmlAttribute> Public Type As String
        <XmlAttribute> Public Suppressed As Boolean
        <XmlAttribute> Public Property Thickness As Double Implements IBaseFlangeFeatureData.Thickness
        <XmlAttribute("Transform")> Public TransformData As Double()
        <XmlAttribute("Edges")> Public EdgeNames As String()
        <XmlElement("Reference")> Public References As New List(Of String)
        <XmlElement("Child")> Public Children As New List(Of String)
        Public Sketch As SketchData
        Public Hole As HoleData
        <XmlElement("Feature")> Public SubFeatures As New List(Of DocFeature)
        <XmlIgnore> Public Siblings As List(Of DocFeature)

        Private ReadOnly Property FeatureName As String Implements IFeature.Name
            Get
                Return Name
            End Get
        End Property

        Private Function GetTypeName2() As String Implements IFeature.GetTypeName2
            Return Type
        End Function

        Private Function GetNextFeature() As Object Implements IFeature.GetNextFeature, IFeature.GetNextSubFeature
            Dim index = Siblings.IndexOf(Me) + 1
            Return If(index < Siblings.Count, Siblings(index), Nothing)
        End Function

        Private Function GetFirstSubFeature() As Object Implements IFeature.GetFirstSubFeature
            Return SubFeatures.FirstOrDefault()
        End Function

        Private Function GetSpecificFeature2() As Object Implements IFeature.GetSpecificFeature2
            Return Sketch
        End Function

        ''' <summary>A copy of the feature's data; ModifyDefinition writes it back.</summary>
        Private Function GetDefinition() As Object Implements IFeature.GetDefinition, IFeature.IGetDefinition
            Select Case Type
                Case "HoleWzd"
                    Dim data = Hole.Copy()
                    data.Feature = Me
                    Return data
                Case "Chamfer", "Fillet"
                    Return New EdgeFeatureData With {.Edges = ModelDoc.Named(Doc.Edges, EdgeNames), .Feature = Me}
                Case "SMBaseFlange", "RefPlane"
                    Return Me
            End Select
            Return Nothing
        End Function

        Private Function ModifyDefinition(Data As Object, TopDoc As Object, Component As Object) As Boolean Implements IFeature.ModifyDefinition
            If TypeOf Data Is HoleData Then Hole = CType(Data, HoleData).Copy()
            If TypeOf Data Is EdgeFeatureData Then
                EdgeNames = CType(CType(Data, EdgeFeatureData).Edges, IEnumerable).OfType(Of DocEdge).Select(Function(e) e.Name).ToArray()
            End If
            Return True
        End Function

        Private Function SetSuppression2(SuppressionState As Integer, Config_opt As Integer, Config_names As Object) As Boolean Implements IFeature.SetSuppression2
            Suppressed = True
            Return True
        End Function

        Private Function IGetChildCount() As Integer Implements IFeature.IGetChildCount
            Return Children.Count
        End Function

        Private Function GetChildren() As Object Implements IFeature.GetChildren
            Return Children.Select(Function(n) CObj(Doc.FindFeature(n))).ToArray()
        End Function

        Private ReadOnly Property Transform As MathTransform Implements RefPlane.Transform
            Get
                Return New MathData(If(TransformData, Identity), False)
            End Get
        End Property

        Private Function AccessSelections(TopDoc As Object, Component As Object) As Boolean Implements RefPlaneFeatureData.AccessSelections
            Return True
        End Function

        Private ReadOnly Property Reference(Index As Integer) As Object Implements RefPlaneFeatureData.Reference
            Get
                Return If(Index < References.Count, Doc.FindFeature(References(Index)), Nothing)
            End Get
        End Property

        Private Sub ReleaseSelectionAccess() Implements RefPlaneFeatureData.ReleaseSelectionAccess
        End Sub
    End Class

    ''' <summary>A sketch on the reference plane named Plane.</summary>
    Public Class SketchData
        Implements ISketch, ISketchRelationManager

        <XmlAttribute> Public Plane As String
        <XmlElement("Point")> Public Points As New List(Of SketchPoint)
        <XmlElement("Relation")> Public Relations As New List(Of String)
        <XmlIgnore> Public Feature As DocFeature

        Private Function GetReferenceEntity(ByRef EntityType As Integer) As Object Implements ISketch.GetReferenceEntity
            Return Feature.Doc.FindFeature(Plane)
        End Function

        Private ReadOnly Property RelationManager As ISketchRelationManager Implements ISketch.RelationManager
            Get
                Return Me
            End Get
        End Property

        Private Function DeleteAllRelations() As Boolean Implements ISketchRelationManager.DeleteAllRelations
            Relations.Clear()
            Return True
        End Function
    End Class

    Public Class SketchPoint
        Implements ISketchPoint

        <XmlAttribute> Public X As Double
        <XmlAttribute> Public Y As Double
        <XmlIgnore> Public Sketch As SketchData

        Private Function GetSketch() As ISketch Implements ISketchPoint.GetSketch
            Return Sketch
        End Function
    End Class

    ''' <summary>The values of a Hole Wizard feature; its sketch points are those of the feature's sketch.</summary>
    Public Class HoleData
        Implements IWizardHoleFeatureData2

        <XmlAttribute> Public Property Type As Integer Implements IWizardHoleFeatureData2.Type
        <XmlAttribute> Public Property EndCondition As Integer Implements IWizardHoleFeatureData2.EndCondition
        <XmlAttribute> Public Property DrillAngle As Double Implements IWizardHoleFeatureData2.DrillAngle
        <XmlAttribute> Public Property HoleDepth As Double Implements IWizardHoleFeatureData2.HoleDepth
        <XmlAttribute> Public Property HoleDiameter As Double Implements IWizardHoleFeatureData2.HoleDiameter
        <XmlAttribute> Public Property TapDrillDiameter As Double Implements IWizardHoleFeatureData2.TapDrillDiameter
        <XmlAttribute> Public Property TapDrillDepth As Double Implements IWizardHoleFeatureData2.TapDrillDepth
        <XmlAttribute> Public Property ThruTapDrillDiameter As Double Implements IWizardHoleFeatureData2.ThruTapDrillDiameter
        <XmlAttribute> Public Property ThruTapDrillDepth As Double Implements IWizardHoleFeatureData2.ThruTapDrillDepth
        <XmlAttribute> Public Property ThruHoleDiameter As Double Implements IWizardHoleFeatureData2.ThruHoleDiameter
        <XmlAttribute> Public Property ThruHoleDepth As Double Implements IWizardHoleFeatureData2.ThruHoleDepth
        <XmlAttribute> Public Property CosmeticThreadType As Integer Implements IWizardHoleFeatureData2.CosmeticThreadType
        <XmlAttribute> Public Property CounterBoreDepth As Double Implements IWizardHoleFeatureData2.CounterBoreDepth
        <XmlAttribute> Public Property CounterBoreDiameter As Double Implements IWizardHoleFeatureData2.CounterBoreDiameter
        <XmlAttribute> Public Property CounterDrillAngle As Double Implements IWizardHoleFeatureData2.CounterDrillAngle
        <XmlAttribute> Public Property CounterDrillDepth As Double Implements IWizardHoleFeatureData2.CounterDrillDepth
        <XmlAttribute> Public Property CounterDrillDiameter As Double Implements IWizardHoleFeatureData2.CounterDrillDiameter
        <XmlAttribute> Public Property CounterSinkAngle As Double Implements IWizardHoleFeatureData2.CounterSinkAngle
        <XmlAttribute> Public Property CounterSinkDiameter As Double Implements IWizardHoleFeatureData2.CounterSinkDiameter
        <XmlAttribute> Public Property Depth As Double Implements IWizardHoleFeatureData2.Depth
        <XmlAttribute> Public Property Diameter As Double Implements IWizardHoleFeatureData2.Diameter
        <XmlAttribute> Public Property FarCounterSinkAngle As Double Implements IWizardHoleFeatureData2.FarCounterSinkAngle
        <XmlAttribute> Public Property FarCounterSinkDiameter As Double Implements IWizardHoleFeatureData2.FarCounterSinkDiameter
        <XmlAttribute> Public Property FastenerSize As String Implements IWizardHoleFeatureData2.FastenerSize
        <XmlAttribute> Public Property FastenerType2 As Integer Implements IWizardHoleFeatureData2.FastenerType2
        <XmlAttribute> Public Property HeadClearance As Double Implements IWizardHoleFeatureData2.HeadClearance
        <XmlAttribute> Public Property HeadClearanceType As Integer Implements IWizardHoleFeatureData2.HeadClearanceType
        <XmlAttribute> Public Property MajorDiameter As Double Implements IWizardHoleFeatureData2.MajorDiameter
        <XmlAttribute> Public Property MidCounterSinkAngle As Double Implements IWizardHoleFeatureData2.MidCounterSinkAngle
        <XmlAttribute> Public Property MidCounterSinkDiameter As Double Implements IWizardHoleFeatureData2.MidCounterSinkDiameter
        <XmlAttribute> Public Property MinorDiameter As Double Implements IWizardHoleFeatureData2.MinorDiameter
        <XmlAttribute> Public Property NearCounterSinkAngle As Double Implements IWizardHoleFeatureData2.NearCounterSinkAngle
        <XmlAttribute> Public Property NearCounterSinkDiameter As Double Implements IWizardHoleFeatureData2.NearCounterSinkDiameter
        <XmlAttribute> Public Property Standard2 As Integer Implements IWizardHoleFeatureData2.Standard2
        <XmlAttribute> Public Property ThreadAngle As Double Implements IWizardHoleFeatureData2.ThreadAngle
        <XmlAttribute> Public Property ThreadDepth As Double Implements IWizardHoleFeatureData2.ThreadDepth
        <XmlAttribute> Public Property ThreadDiameter As Double Implements IWizardHoleFeatureData2.ThreadDiameter
        <XmlIgnore> Public Feature As DocFeature

        Friend Function Copy() As HoleData
            Return CType(MemberwiseClone(), HoleData)
        End Function

        Private Function GetSketchPoints() As Object Implements IWizardHoleFeatureData2.GetSketchPoints
            Dim sketch = Feature.SubFeatures.Find(Function(f) f.Sketch IsNot Nothing)?.Sketch
            Return If(sketch Is Nothing, Nothing, sketch.Points.ToArray())
        End Function

        Private Function AccessSelections(TopDoc As Object, Component As Object) As Boolean Implements IWizardHoleFeatureData2.AccessSelections
            Return True
        End Function

        Private Sub ReleaseSelectionAccess() Implements IWizardHoleFeatureData2.ReleaseSelectionAccess
        End Sub
    End Class

    ''' <summary>The edges of a chamfer or fillet. The document keeps no faces or loops for them.</summary>
    Public Class EdgeFeatureData
        Implements ChamferFeatureData2, SimpleFilletFeatureData2

        Public Property Edges As Object Implements ChamferFeatureData2.Edges, SimpleFilletFeatureData2.Edges
        <XmlIgnore> Public Feature As DocFeature

        Private Function GetEdgeCount() As Integer Implements ChamferFeatureData2.GetEdgeCount, SimpleFilletFeatureData2.GetEdgeCount
            Return CType(Edges, IEnumerable).OfType(Of DocEdge).Count()
        End Function

        Private ReadOnly Property LoopCount As Integer Implements ChamferFeatureData2.LoopCount
            Get
                Return 0
            End Get
        End Property

        Private Function GetLoopCount() As Integer Implements SimpleFilletFeatureData2.GetLoopCount
            Return 0
        End Function

        Private WriteOnly Property Faces As Object Implements ChamferFeatureData2.Faces
            Set(value As Object)
            End Set
        End Property

        Private Sub SetFaces(WhichFaces As Integer, Faces As Object) Implements SimpleFilletFeatureData2.SetFaces
        End Sub

        Private WriteOnly Property Loops As Object Implements ChamferFeatureData2.Loops, SimpleFilletFeatureData2.Loops
            Set(value As Object)
            End Set
        End Property

        Private Function AccessSelections(TopDoc As Object, Component As Object) As Boolean Implements ChamferFeatureData2.AccessSelections, SimpleFilletFeatureData2.AccessSelections
            Feature.Doc.RolledBackTo = Feature.Name
            Return True
        End Function

        Private Sub ReleaseSelectionAccess() Implements ChamferFeatureData2.ReleaseSelectionAccess, SimpleFilletFeatureData2.ReleaseSelectionAccess
            Feature.Doc.RolledBackTo = Nothing
        End Sub
    End Class

    ''' <summary>An edge between two faces; a line (Root point, unit Direction, Length) unless Line is false.</summary>
    Public Class DocEdge
        Inherits DocItem
        Implements Edge, Curve

        <XmlAttribute> Public StartVertex As String
        <XmlAttribute("Faces")> Public FaceNames As String()
        <XmlAttribute> Public Line As Boolean = True
        <XmlAttribute> Public Root As Double()
        <XmlAttribute> Public Direction As Double()
        <XmlAttribute> Public Length As Double

        Private Function GetCurve() As Object Implements IEdge.GetCurve
            Return Me
        End Function

        Private Function GetStartVertex() As Object Implements IEdge.GetStartVertex
            Return Doc.Vertices.Find(Function(v) v.Name = StartVertex)
        End Function

        Private Function GetTwoAdjacentFaces() As Object Implements IEdge.GetTwoAdjacentFaces
            Return ModelDoc.Named(Doc.Faces, FaceNames)
        End Function

        Private Function IsLine() As Boolean Implements Curve.IsLine
            Return Line
        End Function

        Private Function GetEndParams(ByRef Start As Double, ByRef [End] As Double, ByRef IsClosed As Boolean, ByRef IsPeriodic As Boolean) As Boolean Implements Curve.GetEndParams
            Start = 0
            [End] = Length
            IsClosed = False
            IsPeriodic = False
            Return True
        End Function

        Private Function GetLength3(StartParam As Double, EndParam As Double) As Double Implements Curve.GetLength3
            Return EndParam - StartParam
        End Function

        Private ReadOnly Property LineParams As Object Implements Curve.LineParams
            Get
                Return Root.Concat(Direction).ToArray()
            End Get
        End Property
    End Class

    Public Class DocVertex
        Inherits DocItem
        Implements IVertex

        <XmlAttribute("Faces")> Public FaceNames As String()

        Private Function GetAdjacentFaces() As Object Implements IVertex.GetAdjacentFaces
            Return ModelDoc.Named(Doc.Faces, FaceNames)
        End Function
    End Class

    ''' <summary>A face with its area, its edges and the feature that made it.</summary>
    Public Class DocFace
        Inherits DocItem
        Implements Face2, Face, Entity

        <XmlAttribute> Public Area As Double
        <XmlAttribute> Public Feature As String
        <XmlAttribute("Edges")> Public EdgeNames As String()

        Private Function GetArea() As Double Implements IFace2.GetArea
            Return Area
        End Function

        Private Function GetEdges() As Object Implements IFace2.GetEdges
            Return ModelDoc.Named(Doc.Edges, EdgeNames)
        End Function

        Private Function GetFeature() As Object Implements IFace2.GetFeature
            Return Doc.FindFeature(Feature)
        End Function
    End Class

End Namespace
