' Stands in for SolidWorks: the interop surface that the macros call, no more (shared/solidworks-api.md).
' The types are interfaces, as in the interop assemblies; StandIn.vb implements them.

Namespace SolidWorks.Interop.swconst

    Public Enum swDocumentTypes_e
        swDocPART = 1
        swDocASSEMBLY = 2
    End Enum

    Public Enum swSuppressionChange_e
        swSuppressFeature = 0
    End Enum

    Public Enum swInConfigurationOpts_e
        swThisConfiguration = 1
    End Enum

End Namespace

Namespace SolidWorks.Interop.sldworks

    Public Interface ISldWorks
        ReadOnly Property ActiveDoc As Object
        Function OpenDoc6(FileName As String, Type As Integer, Options As Integer, Configuration As String, ByRef Errors As Integer, ByRef Warnings As Integer) As Object
        Function ActivateDoc2(Name As String, Silent As Boolean, ByRef Errors As Integer) As Object
        Function CloseDoc(Name As String) As Boolean
        Function GetMathUtility() As Object
    End Interface

    Public Interface IModelDoc2
        Function [GetType]() As Integer
        Function GetPathName() As String
        Function IsOpenedReadOnly() As Boolean
        Function GetActiveConfiguration() As Configuration
        ReadOnly Property Extension As ModelDocExtension
        ReadOnly Property FeatureManager As FeatureManager
        ReadOnly Property SelectionManager As Object
        Function FirstFeature() As Object
        Sub ClearSelection2(All As Boolean)
        Sub ShowComponent2()
        Sub HideComponent2()
        Function EditRebuild3() As Boolean
        Function ForceRebuild3(TopOnly As Boolean) As Boolean
        Function SaveAs3(NewName As String, SaveAsVersion As Integer, Options As Integer) As Integer
    End Interface

    Public Interface IPartDoc
        Function IFirstFeature() As IFeature
    End Interface

    Public Interface ModelDocExtension
        Function SelectByID2(Name As String, Type As String, X As Double, Y As Double, Z As Double, Append As Boolean, Mark As Integer, Callout As Object, SelectOption As Integer) As Boolean
        ReadOnly Property CustomPropertyManager(ConfigName As String) As ICustomPropertyManager
        ReadOnly Property ToolboxPartType As Integer
    End Interface

    Public Interface ICustomPropertyManager
        Function Get4(FieldName As String, UseCached As Boolean, ByRef ValOut As String, ByRef ResolvedValOut As String) As Boolean
    End Interface

    Public Interface Configuration
        ReadOnly Property Name As String
        Function GetRootComponent3(Resolve As Boolean) As Object
        Function GetDisplayStates() As Object
        Function GetDisplayStatesCount() As Integer
        Function CreateDisplayState(DisplayStateName As String) As Boolean
        Function DeleteDisplayState(DisplayStateName As String) As Boolean
        Function ApplyDisplayState(DisplayStateName As String) As Boolean
    End Interface

    Public Interface Component2
        Function GetChildren() As Object
        ReadOnly Property Name2 As String
        ReadOnly Property ReferencedConfiguration As String
        Function IsSuppressed() As Boolean
        ReadOnly Property IsPatternInstance As Boolean
        Function GetSelectByIDString() As String
        Function IGetModelDoc() As IModelDoc2
        Property ReferencedDisplayState2 As String
    End Interface

    Public Interface FeatureManager
        Function EditFreeze2(Type As Integer, FeatureName As String, Rebuild As Boolean, ApplyFlag As Boolean) As Boolean
    End Interface

    Public Interface ISelectionMgr
        Function CreateSelectData() As Object
    End Interface

    Public Interface SelectData
    End Interface

    Public Interface Entity
    End Interface

    Public Interface IFeature
        ReadOnly Property Name As String
        Function GetTypeName2() As String
        Function GetNextFeature() As Object
        Function GetFirstSubFeature() As Object
        Function GetNextSubFeature() As Object
        Function GetSpecificFeature2() As Object
        Function GetDefinition() As Object
        Function IGetDefinition() As Object
        Function ModifyDefinition(Data As Object, TopDoc As Object, Component As Object) As Boolean
        Function SetSuppression2(SuppressionState As Integer, Config_opt As Integer, Config_names As Object) As Boolean
        Function IGetChildCount() As Integer
        Function GetChildren() As Object
    End Interface

    Public Interface Feature
        Inherits IFeature
    End Interface

    Public Interface ISketch
        Function GetReferenceEntity(ByRef EntityType As Integer) As Object
        ReadOnly Property RelationManager As ISketchRelationManager
    End Interface

    Public Interface ISketchRelationManager
        Function DeleteAllRelations() As Boolean
    End Interface

    Public Interface ISketchPoint
        Function GetSketch() As ISketch
    End Interface

    Public Interface RefPlane
        ReadOnly Property Transform As MathTransform
    End Interface

    Public Interface RefPlaneFeatureData
        Function AccessSelections(TopDoc As Object, Component As Object) As Boolean
        ReadOnly Property Reference(Index As Integer) As Object
        Sub ReleaseSelectionAccess()
    End Interface

    Public Interface MathUtility
        Function CreatePoint(ArrayDataIn As Object) As Object
        Function CreateVector(ArrayDataIn As Object) As Object
    End Interface

    Public Interface MathTransform
    End Interface

    Public Interface MathPoint
        Function MultiplyTransform(Transform As MathTransform) As Object
    End Interface

    Public Interface MathVector
        Function MultiplyTransform(Transform As MathTransform) As Object
        ReadOnly Property ArrayData As Object
    End Interface

    Public Interface IBaseFlangeFeatureData
        ReadOnly Property Thickness As Double
    End Interface

    Public Interface IWizardHoleFeatureData2
        Property Type As Integer
        Property EndCondition As Integer
        Property DrillAngle As Double
        Property HoleDepth As Double
        Property HoleDiameter As Double
        Property TapDrillDiameter As Double
        Property ThruTapDrillDiameter As Double
        ReadOnly Property CosmeticThreadType As Integer
        ReadOnly Property CounterBoreDepth As Double
        ReadOnly Property CounterBoreDiameter As Double
        ReadOnly Property CounterDrillAngle As Double
        ReadOnly Property CounterDrillDepth As Double
        ReadOnly Property CounterDrillDiameter As Double
        ReadOnly Property CounterSinkAngle As Double
        ReadOnly Property CounterSinkDiameter As Double
        ReadOnly Property Depth As Double
        ReadOnly Property Diameter As Double
        ReadOnly Property FarCounterSinkAngle As Double
        ReadOnly Property FarCounterSinkDiameter As Double
        ReadOnly Property FastenerSize As String
        ReadOnly Property FastenerType2 As Integer
        ReadOnly Property HeadClearance As Double
        ReadOnly Property HeadClearanceType As Integer
        ReadOnly Property MajorDiameter As Double
        ReadOnly Property MidCounterSinkAngle As Double
        ReadOnly Property MidCounterSinkDiameter As Double
        ReadOnly Property MinorDiameter As Double
        ReadOnly Property NearCounterSinkAngle As Double
        ReadOnly Property NearCounterSinkDiameter As Double
        ReadOnly Property Standard2 As Integer
        ReadOnly Property TapDrillDepth As Double
        ReadOnly Property ThreadAngle As Double
        ReadOnly Property ThreadDepth As Double
        ReadOnly Property ThreadDiameter As Double
        ReadOnly Property ThruHoleDepth As Double
        ReadOnly Property ThruHoleDiameter As Double
        ReadOnly Property ThruTapDrillDepth As Double
        Function GetSketchPoints() As Object
        Function AccessSelections(TopDoc As Object, Component As Object) As Boolean
        Sub ReleaseSelectionAccess()
    End Interface

    Public Interface ChamferFeatureData2
        Property Edges As Object
        Function GetEdgeCount() As Integer
        ReadOnly Property LoopCount As Integer
        WriteOnly Property Faces As Object
        WriteOnly Property Loops As Object
        Function AccessSelections(TopDoc As Object, Component As Object) As Boolean
        Sub ReleaseSelectionAccess()
    End Interface

    Public Interface SimpleFilletFeatureData2
        Property Edges As Object
        Function GetEdgeCount() As Integer
        Function GetLoopCount() As Integer
        Sub SetFaces(WhichFaces As Integer, Faces As Object)
        WriteOnly Property Loops As Object
        Function AccessSelections(TopDoc As Object, Component As Object) As Boolean
        Sub ReleaseSelectionAccess()
    End Interface

    Public Interface IEdge
        Function GetCurve() As Object
        Function GetStartVertex() As Object
        Function GetTwoAdjacentFaces() As Object
    End Interface

    Public Interface Edge
        Inherits IEdge
    End Interface

    Public Interface Curve
        Function IsLine() As Boolean
        Function GetEndParams(ByRef Start As Double, ByRef [End] As Double, ByRef IsClosed As Boolean, ByRef IsPeriodic As Boolean) As Boolean
        Function GetLength3(StartParam As Double, EndParam As Double) As Double
        ReadOnly Property LineParams As Object
    End Interface

    Public Interface IVertex
        Function GetAdjacentFaces() As Object
    End Interface

    Public Interface IFace2
        Function GetArea() As Double
        Function GetEdges() As Object
        Function GetFeature() As Object
    End Interface

    Public Interface Face2
        Inherits IFace2
    End Interface

    Public Interface Face
    End Interface

    Public Interface [Loop]
    End Interface

End Namespace
