' Prepares the active SolidWorks sheet-metal part for export, once a settings file and an
' authorisation check allow it. Main reads the flange features to get the sheet thickness and each
' flange plane's normal. It then rewrites hole wizard holes into plain holes or slots and trims
' chamfer and fillet edges to those running through the sheet. Finally it saves a copy of the part
' and, optionally, a STEP file. All helpers act on the shared IswModel, which Main sets from the
' active document before calling them, and write to the one log StreamWriter that Main creates in
' the export folder. The flange names and normals from Main's second feature pass are what
' BolFeatChamferFillet matches edges against, so that pass must finish before the third.
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports System.Runtime.InteropServices

<Guid("fcaaccd5-4cd6-4682-a2d6-5f5c3d34c3d8")> _
Public Class SolidWorksMacro
#Region "Global Variables"
    ''' <summary>
    '''  The SolidWorks application object.
    ''' </summary>
    Public swApp As ISldWorks
    ''' <summary>
    ''' The model every helper edits. Main sets it from swApp.ActiveDoc and near the end replaces it
    ''' with the reactivated or reopened part, so helper calls depend on the value Main assigned
    ''' before calling them.
    ''' </summary>
    Public IswModel As IModelDoc2
    ''' <summary>
    ''' Starts True and is cleared only by the authorisation branches in Main. Because it is an
    ''' instance field, once cleared it stays False for later Main calls on the same object, and the
    ''' date check is then skipped.
    ''' </summary>
    Public bolEspired As Boolean = True
    'End of Global Variables----
    Private ReadOnly intEspMonth As Integer = 6
    ''' <summary>
    ''' Together with intEspMonth, the last month and year in which the EspDate branch of Main lets
    ''' the macro run; both are passed to Espired and shown in the refusal message.
    ''' </summary>
    Private ReadOnly intEspJahr As Integer = 2025


    ''' <summary>
    ''' Returns False only when the time reported by a daytime service on TCP port 13 lies within
    ''' the allowed period; a failure to resolve, connect or parse leaves the result True. The
    ''' reply's ASCII text is split on single spaces, field 1 is read as a three-letter month and
    ''' field 2 as the year.
    ''' </summary>
    Private Function Espired(ByVal intEndMonat As Integer, ByVal intEndJahr As Integer) As Boolean
        Dim bytTime As Integer
        Dim stream As IO.Stream
        Dim client As New System.Net.Sockets.TcpClient
        ' Defaulting to True makes every early exit and the parse Catch below count as expired.
        Espired = True

        ' A single Read fills at most these 36 bytes; any reply text beyond them is not read.
        Dim buffer(35) As Byte

        Dim Nist As String = "time.ien.it"
        ' The host name is resolved first only to fail early: a resolution error shows a message
        ' and returns True before any socket is opened.
        Try
            Dim sreServer = Net.Dns.GetHostEntry(Nist)
        Catch Exp As Exception
            MsgBox("Espired: " & Exp.Message)
            Espired = True
            Exit Function
        End Try

        ' Only InvalidOperationException is handled here; other exceptions from Connect or Read
        ' leave Espired and are caught by Main's own handler, which ends the run.
        Try
            'make conection to Nist with port number 13
            client.Connect(Nist, 13)

            'get the stream
            stream = client.GetStream

            'Read data from stream to buffer
            bytTime = stream.Read(buffer, 0, buffer.Length)

            'close the tcpclient
            client.Close()
        Catch exc As InvalidOperationException
            MsgBox("Espired: " & exc.Message)
            If Not IsNothing(client) Then
                client.Close()
            End If
            Espired = True
            Exit Function

        End Try
        Try

            ' The whole 36-byte buffer is decoded, so the split indices assume the month and year
            ' are the second and third space-separated fields. A non-numeric field 2, or fewer
            ' than three fields, throws, and the Catch keeps the True result.
            Dim strTime As String = System.Text.Encoding.ASCII.GetString(buffer)
            Dim strZeitArry() As String = Split(strTime, " ")

            Dim intYear As Integer = strZeitArry(2)
            Dim strMonatUCase As String = UCase(strZeitArry(1))
            Dim intMonth As Integer
            ' Maps the upper-cased abbreviation to 1 to 12; an abbreviation not in the list leaves
            ' intMonth at 0.
            Select Case strMonatUCase
                Case Is = "JAN"
                    intMonth = 1
                Case Is = "FEB"
                    intMonth = 2
                Case Is = "MAR"
                    intMonth = 3
                Case Is = "APR"
                    intMonth = 4
                Case Is = "MAY"
                    intMonth = 5
                Case Is = "JUN"
                    intMonth = 6
                Case Is = "JUL"
                    intMonth = 7
                Case Is = "AUG"
                    intMonth = 8
                Case Is = "SEP"
                    intMonth = 9
                Case Is = "OCT"
                    intMonth = 10
                Case Is = "NOV"
                    intMonth = 11
                Case Is = "DEC"
                    intMonth = 12
            End Select

            ' There are two ways to pass: the end year with a month at or before the end month, or
            ' any earlier year. With an end month of 6, a reply reading MAR in the end year gives
            ' 3 <= 6 and returns False, while OCT in the end year, or any later year, keeps True.
            If intMonth <= intEndMonat And intYear = intEndJahr Then
                Espired = False
            End If

            If intYear < intEndJahr Then
                Espired = False
            End If

        Catch exc As Exception
            MsgBox("Espired: " & exc.Message)
        End Try


    End Function
    ''' <summary>
    ''' Runs in fixed stages, each of which may stop with a message box: read settings, authorise,
    ''' check the document, resolve the export folder, create the log, collect flange data, edit
    ''' holes, chamfers and fillets, save, then reactivate. Every error inside the Try is shown in a
    ''' message box and ends Main without being rethrown.
    ''' </summary>
    Sub Main()
        ' Declared outside the Try so the Catch can close the log writer if one was created; it
        ' stays Nothing until the log file exists.
        Dim swA As System.IO.StreamWriter = Nothing
        Try

            Dim strFilePath As String
            Dim strMakroDir As String = My.Application.Info.DirectoryPath
            strFilePath = strMakroDir & "\BlechStepSave.txt"
            ' These are the values used when the settings file lacks a key. The read-only option
            ' defaults to something other than False, so read-only is required. strAuthor's
            ' default matches no authorisation case, so a missing file means the run is refused.
            Dim strSchreibgeschuetzt As String = "MyPass"
            Dim strExportOrdner As String = "-x-"
            Dim strExportUnterordner As String = "-x-"
            Dim strAuthor As String = "-x-"
            Dim strLogFileOpen As String = "-x-"
            Dim strPartOpen As String = "-x-"
            Dim strWizHoleFeat As String = "False"
            Dim strStepSave As String = "-x-"
            ' Each line has the form key÷value. Only the eight keys below are recognised, a later
            ' duplicate overwrites an earlier one, and unknown keys are ignored.
            If IO.File.Exists(strFilePath) Then
                Dim swmyStreamReader As New System.IO.StreamReader(strFilePath)
                Dim strLine As String

                While swmyStreamReader.Peek() <> -1
                    ' vbCrLf is appended before splitting, so on a line key÷True the value comes
                    ' out as True plus a line break and will not equal "True" in the later exact
                    ' tests. Only a line with a further ÷ after the value, key÷True÷, yields the
                    ' bare word. A line without ÷ keeps the break in strArray(0), matches no key,
                    ' and index 1 is never read.
                    strLine = swmyStreamReader.ReadLine() & vbCrLf
                    Dim strArray() As String = Split(strLine, "÷")
                    If strArray(0) = "Dokument muss schreibgeschützt sein" Then
                        strSchreibgeschuetzt = strArray(1)
                    End If
                    If strArray(0) = "Export Ordner" Then
                        strExportOrdner = strArray(1)
                    End If
                    If strArray(0) = "Export Unterordner" Then
                        strExportUnterordner = strArray(1)
                    End If
                    If strArray(0) = "Autorisiert durch" Then
                        strAuthor = strArray(1)
                    End If
                    If strArray(0) = "Log File öffnen" Then
                        strLogFileOpen = strArray(1)
                    End If
                    If strArray(0) = "STEP erstellen" Then
                        strStepSave = strArray(1)
                    End If
                    If strArray(0) = "Neues Teil öffnen" Then
                        strPartOpen = strArray(1)
                    End If
                    If strArray(0) = "WizardHoleFeatureData in Log File" Then
                        strWizHoleFeat = strArray(1)
                    End If

                End While
                swmyStreamReader.Close()
            Else 'File does not exist
                Dim strMsgA As String = "File Does Not Exist:  " & strFilePath
                ' The answer is not used: execution continues with the defaults, and strAuthor's
                ' default sends the run to the refusal branch below.
                Dim intdialogresult As Integer = MsgBox(strMsgA, MsgBoxStyle.OkCancel, 2)
            End If
            ' Only the two recognised authorisation values let the run continue. EspDate asks
            ' Espired unless bolEspired was already cleared, and MyPass requires a fixed file to
            ' exist on the local disk; any other value is refused.
            Select Case strAuthor
                Case Is = "EspDate"
                    If bolEspired = True Then
                        bolEspired = Espired(intEndMonat:=intEspMonth, intEndJahr:=intEspJahr)
                    End If
                    If bolEspired = True Then
                        Dim intdialogresult As Integer = MsgBox("Espire Date is: " & intEspMonth & "." & intEspJahr & "     'macro.support@mail.example'", MsgBoxStyle.OkCancel, 2)
                        Exit Sub
                    End If

                Case Is = "MyPass"
                    ' bolEspired is cleared only when this file exists. Otherwise it keeps its
                    ' earlier value, so the check also passes if an earlier call on this object
                    ' already cleared it.
                    If System.IO.File.Exists("C:\Valmero-PDM\BIBLIOTHEK\Normteile\Schrauben\Sechskantschraube ISO 4017 (DIN 933)\-8.8 verzinkt-\Sechskantschraube M16x85 10018441.sldprt") = True Then
                        bolEspired = False
                    End If
                    If bolEspired = True Then
                        Dim intdialogresult As Integer = MsgBox("MyPass is false!     'macro.support@mail.example'", MsgBoxStyle.OkCancel, 2)
                        Exit Sub
                    End If

                Case Else
                    Dim intdialogresult As Integer = MsgBox("Keine Genehmigung!!!     'macro.support@mail.example'", MsgBoxStyle.OkCancel, 2)
                    Exit Sub
            End Select
            '  Get the active model document:----
            IswModel = swApp.ActiveDoc

            ' No document is active, so the later feature calls would have no model to work on.
            If IsNothing(IswModel) Then
                Dim intdialogresult As Integer = MsgBox("Kein Teil geöffnet!!", MsgBoxStyle.OkCancel, 2)
                Exit Sub
            End If
            ' Any setting other than exactly False requires the document to have been opened
            ' read-only; a writable document ends the run.
            If strSchreibgeschuetzt <> "False" Then
                If IswModel.IsOpenedReadOnly() = False Then
                    Dim intdialogresult As Integer = MsgBox("Option schreibgeschütz = True", MsgBoxStyle.OkCancel, 2)
                    Exit Sub
                End If
            End If
            Dim intDocType As Integer
            intDocType = IswModel.GetType()
            ' Assemblies and drawings are refused.
            If intDocType <> swDocumentTypes_e.swDocPART Then
                Dim intdialogresult As Integer = MsgBox("Nur für Teile!", MsgBoxStyle.OkCancel, 2)
                Exit Sub
            End If
            ' Dokument Ordner means the folder that contains the part: the path is split on
            ' backslashes and rejoined without its last element. For C:\A\B\p.sldprt the parts are
            ' C:, A, B and p.sldprt, the loop joins indices 1 to 2, and the result is C:\A\B.
            If strExportOrdner = "Dokument Ordner" Then
                Dim strOrdnerArr() As String = Split(IswModel.GetPathName, "\")
                strExportOrdner = strOrdnerArr(0)
                For intOrdner As Integer = 1 To strOrdnerArr.GetUpperBound(0) - 1
                    strExportOrdner = strExportOrdner & "\" & strOrdnerArr(intOrdner)
                Next intOrdner
            End If
            ' Makro Ordner means the macro's own folder; any other value is used as a folder path
            ' as written.
            If strExportOrdner = "Makro Ordner" Then
                strExportOrdner = strMakroDir
            End If
            ' 0~0 is the value meaning no subfolder; any other value, including the -x- default,
            ' is appended as a subfolder.
            If strExportUnterordner <> "0~0" Then
                strExportOrdner = strExportOrdner & "\" & strExportUnterordner 'Unterordner -----
            End If
            If System.IO.Directory.Exists(strExportOrdner) = False Then
                ' Create new directory
                System.IO.Directory.CreateDirectory(strExportOrdner)

            End If

            ' The log and output file names below are built by plain concatenation and rely on
            ' this trailing backslash.
            If System.IO.Directory.Exists(strExportOrdner) = True Then
                strExportOrdner = strExportOrdner & "\"
            End If

            ' Sheet thickness of the base flange, read in the second pass. It stays 0 until then
            ' and is passed to every hole and edge test.
            Dim dblBlechDicke As Double = 0
            ' These are parallel arrays indexed by flange position: strOneBendName,
            ' strFeatNameArr, fceFeaturePlanas and column i of dblPlaneVect all describe the same
            ' flange. intOneBend holds the last used index, with -1 meaning none. Each array
            ' starts with one slot so ReDim Preserve can grow it.
            Dim strOneBendName(0) As String
            Dim intOneBend As Integer = -1
            Dim strFeatNameArr(0) As String
            Dim fceFeaturePlanas(0) As Entity
            ' dblPlaneVect has 3 rows and one column per flange, with rows 0 to 2 holding the X, Y
            ' and Z of that flange's plane normal. ReDim Preserve can only grow the last
            ' dimension, which is why flanges are columns.
            Dim dblPlaneVect(2, 0) As Double
            Dim FeatMngr As FeatureManager
            FeatMngr = IswModel.FeatureManager
            Dim IswModExt As ModelDocExtension
            IswModExt = IswModel.Extension
            Dim strDispNameBenutz As String = ""
            Dim strDispNameKonfig As String = ""
            Dim strArtBenutz As String = ""
            Dim strArtKonfig As String = ""
            Dim selMngr As ISelectionMgr
            selMngr = IswModel.SelectionManager
            Dim partDoc As IPartDoc
            partDoc = IswModel
            Dim strTeilePath As String = ""
            strTeilePath = IswModel.GetPathName
            Dim TeileArray() As String
            TeileArray = Split(IswModel.GetPathName, "\")
            Dim strTeileName As String = TeileArray(TeileArray.GetUpperBound(0))
            Dim strLogFilePath As String = TeileArray(TeileArray.GetUpperBound(0))
            ' Len - 7 removes a seven-character extension such as .SLDPRT: Bracket.SLDPRT gives
            ' Bracket, and the log becomes the export folder followed by "Log -  Bracket.txt".
            strLogFilePath = Microsoft.VisualBasic.Left(strLogFilePath, Microsoft.VisualBasic.Len(strLogFilePath) - 7) 'Teilenamen ohne Extention
            strLogFilePath = strExportOrdner & "Log -  " & strLogFilePath & ".txt"
            ' File.Create replaces an existing log of the same name, so each run starts a fresh
            ' log.
            Dim fsLogFile = System.IO.File.Create(strLogFilePath)
            ' Every helper receives this writer and appends to it, so it must stay open until
            ' Main's last WriteLine.
            swA = New System.IO.StreamWriter(fsLogFile, System.Text.Encoding.UTF8)
            Dim strFeatTypeName As String

            swA.WriteLine("Benutzerdefinierte Eigenschaften Teileart: " & strDispNameBenutz)
            Dim feaFeat As IFeature
            feaFeat = IswModel.FirstFeature
            Dim bolBlechExist As Boolean
            Dim bolBlBigExist As Boolean
            ' The first pass only records whether a base flange and an edge flange exist. Without
            ' a base flange there is no sheet thickness, and the run stops below.
            While Not feaFeat Is Nothing
                strFeatTypeName = feaFeat.GetTypeName2

                If intDocType = swDocumentTypes_e.swDocPART Then
                    If strFeatTypeName = "SMBaseFlange" Then bolBlechExist = True
                    If strFeatTypeName = "EdgeFlange" Then bolBlBigExist = True
                End If

                feaFeat = feaFeat.GetNextFeature
            End While
            ' The log is closed before the message so the file keeps what was written so far.
            If bolBlechExist = False Then
                swA.Close()
                Dim intdialogresult As Integer
                intdialogresult = MsgBox("Blechfeature sind nicht zu finden!!", MsgBoxStyle.OkCancel, 2)
                Exit Sub
            End If
            swA.WriteLine("bolBlechExist =  " & bolBlechExist)
            swA.WriteLine("bolBlBigExist =  " & bolBlBigExist)
            ' The return value of EditFreeze2 is only written to the log; nothing here acts on it.
            swA.WriteLine("EditFreeze2:  " & FeatMngr.EditFreeze2(4, "", True, False) & " (0-MoveToTop)")


            Dim swMathUtil As MathUtility
            swMathUtil = swApp.GetMathUtility
            Dim myPoint(2) As Double
            Dim myVector(2) As Double
            Dim refGeomInfo(2) As Object
            Dim longi As Long
            Dim SwFeature As Feature
            Dim swPlaneRef As RefPlane
            Dim swPlaneRefData As RefPlaneFeatureData
            Dim swXform As MathTransform
            Dim MathPntArray As MathPoint
            Dim NewPoint As MathPoint
            Dim swVect As MathVector
            Dim swVectFin As MathVector
            Dim VectorDaten As Object
            Dim swSubFeat As IFeature
            Dim swSketchA As ISketch
            Dim objRefEntity As Object
            Dim ReferencFace As String
            swA.WriteLine("---")

            ' The second pass walks the sub-features of every base or edge flange. For each
            ' ProfileFeature it takes the sketch plane and stores that plane's normal in model
            ' coordinates. For a base flange it also records the sheet thickness.
            feaFeat = partDoc.IFirstFeature
            While Not IsNothing(feaFeat)

                If feaFeat.GetTypeName2 = "SMBaseFlange" Or feaFeat.GetTypeName2 = "EdgeFlange" Then
                    swSubFeat = feaFeat.GetFirstSubFeature()
                    While Not IsNothing(swSubFeat)
                        swA.WriteLine("swSubFeate Name : " & swSubFeat.Name & " ---  GetTypeName2: " & swSubFeat.GetTypeName2)

                        If swSubFeat.GetTypeName2 = "ProfileFeature" Then
                            swSketchA = swSubFeat.GetSpecificFeature2()
                            ReferencFace = swSubFeat.Name
                            longi = 0
                            ' Reference entity 0 of the profile sketch must be a reference plane:
                            ' the CType below throws for anything else, and Main's handler then
                            ' reports the error and ends the run.
                            objRefEntity = swSketchA.GetReferenceEntity(longi)

                            swPlaneRef = CType(objRefEntity, RefPlane)
                            SwFeature = CType(swPlaneRef, Feature)
                            ' The selections are released straight after the three references are
                            ' read, before the plane's transform is used.
                            swPlaneRefData = SwFeature.GetDefinition
                            swPlaneRefData.AccessSelections((IswModel), Nothing)

                            refGeomInfo(0) = swPlaneRefData.Reference(0)
                            refGeomInfo(1) = swPlaneRefData.Reference(1)
                            refGeomInfo(2) = swPlaneRefData.Reference(2)

                            swPlaneRefData.ReleaseSelectionAccess()

                            If Not IsNothing(swPlaneRef) Then
                                intOneBend = intOneBend + 1
                                ' Growing all parallel arrays in the same step keeps index
                                ' intOneBend pointing at the same flange in each of them.
                                ReDim Preserve strFeatNameArr(intOneBend)
                                ReDim Preserve dblPlaneVect(2, intOneBend)
                                ReDim Preserve fceFeaturePlanas(intOneBend)
                                fceFeaturePlanas(intOneBend) = SwFeature
                                strFeatNameArr(intOneBend) = feaFeat.Name
                                ' BolFeatChamferFillet reads strOneBendName(i) together with column
                                ' i of dblPlaneVect, so each flange's name is stored with its own
                                ' normal. An edge flange's bend replaces it below.
                                ReDim Preserve strOneBendName(intOneBend)
                                strOneBendName(intOneBend) = feaFeat.Name

                                ' The plane transform maps the plane's local axes to model space,
                                ' so the local Z axis (0,0,1) transformed below is the plane
                                ' normal in model coordinates.
                                swXform = swPlaneRef.Transform

                                myPoint(0) = 0
                                myPoint(1) = 0
                                myPoint(2) = 0

                                VectorDaten = myPoint
                                MathPntArray = swMathUtil.CreatePoint(VectorDaten)

                                NewPoint = MathPntArray.MultiplyTransform(swXform)

                                myVector(0) = 0
                                myVector(1) = 0
                                myVector(2) = 1

                                VectorDaten = myVector
                                swVect = swMathUtil.CreateVector(VectorDaten)

                                swVectFin = swVect.MultiplyTransform(swXform)

                                VectorDaten = swVectFin.ArrayData
                                ' Each normal component is scaled by 100000, stored in a Long and
                                ' divided back, which rounds it to five decimals: 0.7071067
                                ' becomes 70710.67, rounds to 70711, then gives 0.70711.
                                ' BolFeatChamferFillet rounds edge directions the same way before
                                ' comparing them with =, so both sides must keep this rounding.
                                longi = VectorDaten(0) * 100000
                                VectorDaten(0) = (longi / 100000)
                                longi = VectorDaten(1) * 100000
                                VectorDaten(1) = (longi / 100000)
                                longi = VectorDaten(2) * 100000
                                VectorDaten(2) = (longi / 100000)
                                dblPlaneVect(0, intOneBend) = VectorDaten(0)
                                dblPlaneVect(1, intOneBend) = VectorDaten(1)
                                dblPlaneVect(2, intOneBend) = VectorDaten(2)

                            End If

                        End If

                        ' The thickness is read on every sub-feature of a base flange, so with
                        ' several base flanges the last one wins. For an edge flange, a OneBend
                        ' sub-feature replaces the name stored at the current index with the
                        ' bend's name.
                        If feaFeat.GetTypeName2 = "SMBaseFlange" Then
                            Dim swBaseFlangeFeatureData As IBaseFlangeFeatureData
                            swBaseFlangeFeatureData = feaFeat.IGetDefinition
                            dblBlechDicke = swBaseFlangeFeatureData.Thickness
                        ElseIf swSubFeat.GetTypeName2 = "OneBend" Then
                            strOneBendName(intOneBend) = swSubFeat.Name
                        End If

                        swSubFeat = swSubFeat.GetNextSubFeature()
                    End While
                End If

                feaFeat = feaFeat.GetNextFeature
            End While

            swA.WriteLine("-")
            ' Writes one line per collected flange so the names BolFeatChamferFillet will match
            ' against can be checked in the log.
            For intFlange = 0 To intOneBend
                swA.WriteLine("strFlangeName(" & intFlange & ") = " & strOneBendName(intFlange))
                swA.WriteLine("---")
            Next intFlange

            swA.WriteLine("---------------------------")
            Dim bolStepSave As Boolean

            ' The third pass converts hole wizard features through BolFeatHoleWzd and trims
            ' chamfers and fillets through BolFeatChamferFillet, using the thickness and flange
            ' data gathered above. bolStepSave records whether any of them changed or suppressed
            ' something; it is only logged and does not decide the STEP export.
            feaFeat = partDoc.IFirstFeature
            Dim WizHoleFeat As IWizardHoleFeatureData2
            While Not IsNothing(feaFeat)


                If feaFeat.GetTypeName2 = "HoleWzd" Then
                    WizHoleFeat = feaFeat.GetDefinition
                    If Not IsNothing(WizHoleFeat) Then
                        ' Each hole is converted in place, and the walk then continues with
                        ' GetNextFeature from the edited feature.
                        If BolFeatHoleWzd(feaFeat:=feaFeat, swA:=swA, swWizHole:=WizHoleFeat, dblBlechDicke:=dblBlechDicke, strWizHole:=strWizHoleFeat) = True Then
                            bolStepSave = True
                        End If
                    End If
                End If

                If feaFeat.GetTypeName2 = "Chamfer" Then
                    ' Chamfers and fillets share one routine, which reads the type again from the
                    ' feature itself.
                    If BolFeatChamferFillet(feaChamferFillet:=feaFeat, dblPlaneVect:=dblPlaneVect, swA:=swA, strOneBendName:=strOneBendName, intOneBend:=intOneBend, dblBlechDicke:=dblBlechDicke) = True Then
                        bolStepSave = True
                    End If


                End If

                If feaFeat.GetTypeName2 = "Fillet" Then
                    If BolFeatChamferFillet(feaChamferFillet:=feaFeat, dblPlaneVect:=dblPlaneVect, swA:=swA, strOneBendName:=strOneBendName, intOneBend:=intOneBend, dblBlechDicke:=dblBlechDicke) = True Then
                        bolStepSave = True
                    End If

                End If

                feaFeat = feaFeat.GetNextFeature
            End While

            swA.WriteLine("bolStepSave= " & bolStepSave)
            ' Removes only the last extension: a.b.SLDPRT splits into a, b and SLDPRT, the loop
            ' rejoins indices 1 to upper bound minus 1, and the result is a.b. A name with no dot
            ' stays as it is.
            Dim strTeileNameOhneExtA() As String = Split(strTeileName, ".")
            strTeileName = strTeileNameOhneExtA(0)
            For intNamensteil As Integer = 1 To strTeileNameOhneExtA.GetUpperBound(0) - 1
                strTeileName = strTeileName & "." & strTeileNameOhneExtA(intNamensteil)
            Next intNamensteil
            ' Example: with export folder D:\Out\ and part name a.b, the files are
            ' D:\Out\a.b_Step.STEP and D:\Out\a.b_Part.SLDPRT.
            Dim BlechStepFN As String = strExportOrdner & strTeileName & "_Step" & ".STEP" 'Blech Step
            Dim BlechPartFN As String = strExportOrdner & strTeileName & "_Part.SLDPRT" 'Blech Part

            ' The _Part copy is always written, whatever the STEP setting.
            IswModel.SaveAs3(BlechPartFN, 0, 0)
            Dim bolKill As Boolean

            ' An older STEP file is deleted first so that a file found after SaveAs3 was written
            ' by this run. If the delete fails, the log says so, and the timestamp logged later
            ' may then belong to the old file.
            If System.IO.File.Exists(BlechStepFN) Then
                bolKill = KillFile(BlechStepFN)
                If bolKill = False Then
                    swA.WriteLine(BlechStepFN & "  -  ist nicht gelöscht!")
                    swA.WriteLine(" ")
                End If
            End If
            ' Only the exact setting True exports STEP; SaveAs3 picks the format from the .STEP
            ' extension of the file name.
            If strStepSave = "True" Then
                IswModel.SaveAs3(BlechStepFN, 0, 0)
                If System.IO.File.Exists(BlechStepFN) = True Then
                    swA.WriteLine("File : " & BlechStepFN & " ist gespeichert am: " & System.IO.File.GetLastWriteTime(BlechStepFN))
                    swA.WriteLine(" ")
                End If
            End If
            ' CloseDoc gets the name without extension. Afterwards the part is activated by that
            ' name or, when ActivateDoc2 returns Nothing, reopened from the path read at the
            ' start.
            swApp.CloseDoc(strTeileName)
            Dim retval As Boolean
            Dim lngErr As Long
            IswModel = swApp.ActivateDoc2(strTeileName, False, retval)
            If IswModel Is Nothing Then
                IswModel = swApp.OpenDoc6(strTeilePath, swDocumentTypes_e.swDocPART, 1, "", retval, lngErr)
            End If
            ' With Neues Teil öffnen set to True, the saved _Part copy is made active instead, and
            ' opened if needed; that model is the one rebuilt below.
            If strPartOpen = "True" Then
                IswModel = swApp.ActivateDoc2(BlechPartFN, False, retval)
                If IswModel Is Nothing Then
                    IswModel = swApp.OpenDoc6(BlechPartFN, swDocumentTypes_e.swDocPART, 1, "", retval, lngErr)
                End If
            End If
            IswModel.EditRebuild3()
            swA.Close()
            ' The log is closed before it is opened, so the viewer sees the complete file.
            If strLogFileOpen = "True" Then
                TxtOpen(strLogFilePath)
            End If
        Catch exc As Exception
            ' swA is Nothing only when the failure happened before the log was created.
            If Not IsNothing(swA) Then swA.Close()
            MsgBox("StepGewSave:   " & exc.Message)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Opens the file with its associated program through the shell. Dispose frees only this
    ''' Process object, and the launched program keeps running. Failures are shown in a message box,
    ''' not rethrown.
    ''' </summary>
    Public Sub TxtOpen(ByVal strFileName As String)
        Try
            Dim procTxt As New Process
            procTxt.StartInfo.FileName = strFileName
            procTxt.StartInfo.UseShellExecute = True
            procTxt.StartInfo.RedirectStandardOutput = False
            procTxt.Start()
            procTxt.Dispose()
        Catch exc As Exception
            MsgBox("TxtOpen:   " & exc.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the face, or any face across one of its edges, belongs to the feature
    ''' named strFeatName. Each edge has the face itself as one of its two adjacent faces, so
    ''' checking both covers the face and its neighbours, and the first match ends the loop. Any
    ''' exception during the walk returns False, even if a later edge would have matched.
    ''' </summary>
    Private Function FeatName(
    ByVal fceFace As IFace2,
    ByVal strFeatName As String
    ) As Boolean
        FeatName = False

        Try

            Dim vEdg As Object, objInfo As Object
            Dim fceFaceA As IFace2
            Dim fceFaceB As IFace2
            Dim feaFeat As IFeature
            vEdg = fceFace.GetEdges()
            For Each vEdgl As Object In vEdg

                Dim swEdg As IEdge
                swEdg = CType(vEdgl, IEdge)
                objInfo = swEdg.GetTwoAdjacentFaces()
                fceFaceA = objInfo(0)
                fceFaceB = objInfo(1)

                feaFeat = fceFaceA.GetFeature
                ' Face A is checked first; face B is checked only when A's feature has another
                ' name.
                If feaFeat.Name = strFeatName Then
                    FeatName = True
                    Exit For
                Else
                    feaFeat = fceFaceB.GetFeature
                    If feaFeat.Name = strFeatName Then
                        FeatName = True
                        Exit For
                    End If
                End If

            Next

        Catch exc As Exception
            FeatName = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Keeps only the chamfer or fillet edges that run straight through the sheet: a line whose
    ''' length equals the thickness and whose direction is parallel to the normal of the flange at
    ''' its start vertex. If any edge fails this test, the feature is redefined with the kept edges
    ''' alone and the result of ModifyDefinition is returned. When every edge passes, or there are
    ''' none, it returns False and leaves the feature unchanged.
    ''' </summary>
    Public Function BolFeatChamferFillet(
    ByVal feaChamferFillet As IFeature,
    ByVal dblPlaneVect(,) As Double,
    ByVal swA As System.IO.StreamWriter,
    ByVal strOneBendName() As String,
    ByVal intOneBend As Integer,
    ByVal dblBlechDicke As Double) As Boolean
        BolFeatChamferFillet = False

        ' intEdgeBleibt is the last filled index of swEdgeBleibt. Starting at -1 makes the first
        ' kept edge fill slot 0, which the ReDim below creates.
        Dim intZh As Integer = 0
        Dim intEdgeBleibt As Integer = -1
        swA.WriteLine(" ------------------------------------------------------------------  Sub FeatChamfer: " & feaChamferFillet.Name & "   " & feaChamferFillet.GetTypeName2)
        Dim bolEdgeBleibt As Boolean

        ' Selection manager to create the SelectData object if necessary:
        Dim selMngr As ISelectionMgr
        selMngr = IswModel.SelectionManager

        ' SelectData object to pass to the Fillet feature:
        Dim selData As SelectData
        selData = selMngr.CreateSelectData

        ' Access the ChamferFeatureData2 object that defines the chamfer feature to modify:
        Dim feaChamfer As ChamferFeatureData2
        feaChamfer = Nothing
        ' Access the SimpleFilletFeatureData2 object that defines the fillet feature to modify:
        Dim sfFillet As SimpleFilletFeatureData2
        sfFillet = Nothing
        Dim ilEdges As Object = Nothing
        Dim intEdgeAnz As Integer = 0
        Dim intLoopAnz As Integer = 0

        Try
            ' The feature's definition is opened for editing here, which ModifyDefinition needs
            ' later. Both the normal path and the Catch release it again.
            Select Case feaChamferFillet.GetTypeName2
                Case "Chamfer"
                    feaChamfer = feaChamferFillet.GetDefinition
                    feaChamfer.AccessSelections(IswModel, Nothing)
                    ilEdges = feaChamfer.Edges
                    intEdgeAnz = feaChamfer.GetEdgeCount
                    intLoopAnz = feaChamfer.LoopCount
                Case "Fillet"
                    sfFillet = feaChamferFillet.GetDefinition
                    sfFillet.AccessSelections(IswModel, Nothing)
                    ilEdges = sfFillet.Edges
                    intEdgeAnz = sfFillet.GetEdgeCount
                    intLoopAnz = sfFillet.GetLoopCount

            End Select

            swA.WriteLine("    feaChamfer Name             = " & feaChamferFillet.Name)

            Dim swEdge As Edge
            Dim vEdge As Object
            Dim dblCurveLng As Double
            Dim vVertexPoint As Object
            Dim dblStPt As Double
            Dim vStPt As Object
            Dim bolStPtOnRadius As Boolean
            Dim bolEndPtOnRadius As Boolean
            Dim vPointArr As Object
            Dim swCurve As Curve
            Dim swVertex As IVertex
            Dim swFace As Face2
            Dim swFaceB As Face2
            Dim swEdgeBleibt() As Edge
            Dim swFaceBleibt() As Face
            Dim swLoopBleibt() As [Loop]
            Dim dblNormLine() As Double
            Dim lngCurveLng As Long
            Dim lngLineParam As Long
            Dim intFlangeAct As Integer

            swA.WriteLine("    intEdgeAnz            = " & intEdgeAnz)
            swA.WriteLine("    intLoopAnz            = " & intLoopAnz)


            ' Faces and loops are never filled, so a redefined chamfer gets one-slot empty arrays
            ' for them and a redefined fillet gets none.
            ReDim swEdgeBleibt(0)
            ReDim swFaceBleibt(0)
            ReDim swLoopBleibt(0)
            ReDim dblNormLine(2)


            If Not IsNothing(ilEdges) Then
                For Each vEdge In ilEdges
                    intZh = intZh + 1
                    swA.WriteLine(intZh)
                    bolEdgeBleibt = False
                    intFlangeAct = -1

                    swEdge = vEdge
                    swCurve = swEdge.GetCurve
                    ' A curved edge cannot be a straight through-thickness edge, so it is never
                    ' kept and it marks the feature for redefinition in the Else branch.
                    If swCurve.IsLine = True Then
                        vVertexPoint = swEdge.GetStartVertex() 'ErstePunkt Biegekante

                        swVertex = vVertexPoint
                        vStPt = swVertex.GetAdjacentFaces
                        ' The start vertex is expected to touch at least three faces, and the
                        ' largest of the first three is taken as the flange face. A vertex with
                        ' fewer faces makes the index throw, and the Catch then releases the
                        ' selections and returns False without redefining the feature.
                        swFace = vStPt(0)
                        swFaceB = vStPt(1)
                        If swFaceB.GetArea > swFace.GetArea Then
                            swFace = vStPt(1)
                        End If
                        swFaceB = vStPt(2)
                        If swFaceB.GetArea > swFace.GetArea Then
                            swFace = vStPt(2)
                        End If


                        ' Finds the first flange that borders the chosen face. intFlangeAct stays
                        ' -1 when none does, and such an edge is never kept.
                        For intT = 0 To intOneBend
                            If FeatName(fceFace:=swFace, strFeatName:=strOneBendName(intT)) = True Then
                                intFlangeAct = intT
                                Exit For
                            End If
                        Next intT

                        ' GetEndParams fills the start and end parameters, and GetLength3 turns
                        ' that range into the edge length, which is rounded to five decimals like
                        ' the normals. With a thickness of 0.002, a length of 0.0020000004 becomes
                        ' 200.00004, rounds to 200, and compares equal.
                        swCurve.GetEndParams(dblStPt, dblCurveLng, bolStPtOnRadius, bolEndPtOnRadius)
                        dblCurveLng = swCurve.GetLength3(dblStPt, dblCurveLng)
                        lngCurveLng = dblCurveLng * 100000
                        dblCurveLng = (lngCurveLng / 100000)
                        swA.WriteLine("dblCurveLng = " & dblCurveLng)

                        ' Elements 3 to 5 of LineParams are the line's direction, and they are
                        ' rounded the same way so they can be compared with the stored normals by
                        ' =.
                        vPointArr = swCurve.LineParams
                        lngLineParam = vPointArr(3) * 100000
                        dblNormLine(0) = (lngLineParam / 100000)
                        lngLineParam = vPointArr(4) * 100000
                        dblNormLine(1) = (lngLineParam / 100000)
                        lngLineParam = vPointArr(5) * 100000
                        dblNormLine(2) = (lngLineParam / 100000)


                        If intFlangeAct >= 0 Then swA.WriteLine("strFlangeName: " & strOneBendName(intFlangeAct))
                        swA.WriteLine("intFlangeAct: " & intFlangeAct)


                        ' An edge is parallel to the flange normal when its direction equals the
                        ' normal or its negation. With a normal of (0,0,1), the directions (0,0,1)
                        ' and (0,0,-1) both pass and (1,0,0) does not. Without a matching flange
                        ' the edge is never kept.
                        If intFlangeAct >= 0 Then
                            If dblPlaneVect(0, intFlangeAct) = dblNormLine(0) And dblPlaneVect(1, intFlangeAct) = dblNormLine(1) And dblPlaneVect(2, intFlangeAct) = dblNormLine(2) Then
                                bolEdgeBleibt = True
                            End If

                            If bolEdgeBleibt = False Then
                                If dblPlaneVect(0, intFlangeAct) = -1 * dblNormLine(0) And dblPlaneVect(1, intFlangeAct) = -1 * dblNormLine(1) And dblPlaneVect(2, intFlangeAct) = -1 * dblNormLine(2) Then
                                    bolEdgeBleibt = True
                                End If
                            End If
                            swA.WriteLine("bolEdgeBleibt:                           " & bolEdgeBleibt)
                            swA.WriteLine("dblNormLine:         " & dblNormLine(0) & "  " & dblNormLine(1) & "  " & dblNormLine(2))
                            swA.WriteLine("dblRefMateVect:      " & dblPlaneVect(0, intFlangeAct) & "  " & dblPlaneVect(1, intFlangeAct) & "  " & dblPlaneVect(2, intFlangeAct))

                        End If
                        ' Both conditions must hold for the edge to be kept; any other edge sets
                        ' the return value to True, which triggers the redefinition below.
                        If dblCurveLng = dblBlechDicke And bolEdgeBleibt Then


                            intEdgeBleibt = intEdgeBleibt + 1
                            ReDim Preserve swEdgeBleibt(intEdgeBleibt)
                            swEdgeBleibt(intEdgeBleibt) = swEdge
                        Else
                            BolFeatChamferFillet = True
                        End If


                    Else
                        swA.WriteLine("  Sw Curve is not line! ************************************************************* ")
                        swA.WriteLine("bolEdgeBleibt:                           " & bolEdgeBleibt)
                        BolFeatChamferFillet = True

                    End If

                Next

            End If


            ' The return value is overwritten with the result of ModifyDefinition, so the caller
            ' sees True only when the redefinition succeeded.
            If BolFeatChamferFillet = True Then

                Select Case feaChamferFillet.GetTypeName2
                    Case "Chamfer"

                        feaChamfer.Edges = swEdgeBleibt
                        feaChamfer.Faces = swFaceBleibt
                        feaChamfer.Loops = swLoopBleibt
                        BolFeatChamferFillet = feaChamferFillet.ModifyDefinition(feaChamfer, IswModel, Nothing)

                    Case "Fillet"
                        sfFillet.Edges = swEdgeBleibt
                        sfFillet.SetFaces(0, Nothing)
                        sfFillet.Loops = Nothing
                        BolFeatChamferFillet = feaChamferFillet.ModifyDefinition(sfFillet, IswModel, Nothing)

                End Select

                swA.WriteLine("ModifyDefinition ----------------------------------------------------:  " & BolFeatChamferFillet)
            End If



            Select Case feaChamferFillet.GetTypeName2
                Case "Chamfer"
                    feaChamfer.ReleaseSelectionAccess()
                Case "Fillet"
                    sfFillet.ReleaseSelectionAccess()

            End Select

            ' ForceRebuild3 also runs when nothing was modified.
            IswModel.ForceRebuild3(True)

        Catch exc As Exception
            ' Whichever definition object was obtained is released before returning False.
            If Not IsNothing(feaChamfer) Then feaChamfer.ReleaseSelectionAccess()
            If Not IsNothing(sfFillet) Then sfFillet.ReleaseSelectionAccess()
            BolFeatChamferFillet = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Converts one hole wizard feature, chosen by its wizard type group, into a plain drilled form
    ''' through BolBohrung or a slot form through BolLangloch. In some groups it suppresses a hole
    ''' whose depth stays below the sheet thickness. It returns True when any conversion or
    ''' suppression succeeded, and types outside the listed groups are left as they are. Each group
    ''' reads its diameter and depth from a different property pair.
    ''' </summary>
    Private Function BolFeatHoleWzd(ByVal feaFeat As IFeature, ByVal swA As System.IO.StreamWriter, ByVal swWizHole As IWizardHoleFeatureData2, ByVal dblBlechDicke As Double, ByVal strWizHole As String) As Boolean
        BolFeatHoleWzd = False
        Try
            Dim strHoleFeatName As String
            Dim dblBohrDIA As Double
            Dim dblHoleDep As Double

            strHoleFeatName = feaFeat.Name
            swA.WriteLine("Feature = " & strHoleFeatName)
            swA.WriteLine("Type                         = " & swWizHole.Type)


            ' With the WizardHoleFeatureData setting exactly True, every wizard property is
            ' logged, and angles are converted from radians to degrees with 180/π.
            If strWizHole = "True" Then
                swA.WriteLine("CosmeticThreadType           = " & swWizHole.CosmeticThreadType)
                swA.WriteLine("CounterBoreDepth             = " & swWizHole.CounterBoreDepth)
                swA.WriteLine("CounterBoreDiameter          = " & swWizHole.CounterBoreDiameter)
                swA.WriteLine("CounterDrillAngle            = " & swWizHole.CounterDrillAngle)
                swA.WriteLine("CounterDrillDepth            = " & swWizHole.CounterDrillDepth)
                swA.WriteLine("CounterDrillDiameter         = " & swWizHole.CounterDrillDiameter)
                swA.WriteLine("CounterSinkAngle             = " & swWizHole.CounterSinkAngle)
                swA.WriteLine("CounterSinkDiameter          = " & swWizHole.CounterSinkDiameter)
                swA.WriteLine("Depth                        = " & swWizHole.Depth)
                swA.WriteLine("Diameter                     = " & swWizHole.Diameter)
                swA.WriteLine("DrillAngle                   = " & swWizHole.DrillAngle * 180 / 3.1415927)
                swA.WriteLine("EndCondition                 = " & swWizHole.EndCondition)
                swA.WriteLine("FarCounterSinkAngle          = " & swWizHole.FarCounterSinkAngle * 180 / 3.1415927)
                swA.WriteLine("FarCounterSinkDiameter       = " & swWizHole.FarCounterSinkDiameter)
                swA.WriteLine("FastenerSize                 = " & swWizHole.FastenerSize)
                swA.WriteLine("FastenerType                 = " & swWizHole.FastenerType2)
                swA.WriteLine("HeadClearance                = " & swWizHole.HeadClearance)
                swA.WriteLine("HeadClearanceType            = " & swWizHole.HeadClearanceType)
                swA.WriteLine("HoleDepth                    = " & swWizHole.HoleDepth)
                swA.WriteLine("HoleDiameter                 = " & swWizHole.HoleDiameter)
                swA.WriteLine("MajorDiameter                = " & swWizHole.MajorDiameter)
                swA.WriteLine("MidCounterSinkAngle          = " & swWizHole.MidCounterSinkAngle * 180 / 3.1415927)
                swA.WriteLine("MidCounterSinkDiameter       = " & swWizHole.MidCounterSinkDiameter)
                swA.WriteLine("MinorDiameter                = " & swWizHole.MinorDiameter)
                swA.WriteLine("NearCounterSinkAngle         = " & swWizHole.NearCounterSinkAngle * 180 / 3.1415927)
                swA.WriteLine("NearCounterSinkDiameter      = " & swWizHole.NearCounterSinkDiameter)
                swA.WriteLine("Standard                     = " & swWizHole.Standard2)
                swA.WriteLine("TapDrillDepth                = " & swWizHole.TapDrillDepth)
                swA.WriteLine("TapDrillDiameter             = " & swWizHole.TapDrillDiameter)
                swA.WriteLine("ThreadAngle                  = " & swWizHole.ThreadAngle * 180 / 3.1415927)
                swA.WriteLine("ThreadDepth                  = " & swWizHole.ThreadDepth)
                swA.WriteLine("ThreadDiameter               = " & swWizHole.ThreadDiameter)
                swA.WriteLine("ThruHoleDepth                = " & swWizHole.ThruHoleDepth)
                swA.WriteLine("ThruHoleDiameter             = " & swWizHole.ThruHoleDiameter)
                swA.WriteLine("ThruTapDrillDepth            = " & swWizHole.ThruTapDrillDepth)
                swA.WriteLine("ThruTapDrillDiameter         = " & swWizHole.ThruTapDrillDiameter)

                swA.WriteLine("BlechDicke   ---------------                = " & dblBlechDicke)

                swA.WriteLine("Feature.IGetChildCount                  = " & feaFeat.IGetChildCount)
                swA.WriteLine("--------------")

            End If

            ' Child features are handled first, using the largest of the three diameters, so child
            ' holes are widened to the parent's size before this feature's own definition is
            ' rewritten below.
            Dim intKinder As Integer = feaFeat.IGetChildCount
            Dim intEndCon As Integer = swWizHole.EndCondition

            If intKinder > 0 Then
                Dim dblGroessterDia As Double
                dblGroessterDia = swWizHole.HoleDiameter
                If swWizHole.TapDrillDiameter > dblGroessterDia Then
                    dblGroessterDia = swWizHole.TapDrillDiameter
                End If
                If swWizHole.ThruTapDrillDiameter > dblGroessterDia Then
                    dblGroessterDia = swWizHole.ThruTapDrillDiameter
                End If
                ChildFeatDell(swFeatA:=feaFeat, dblFeatDiaA:=dblGroessterDia, swA:=swA)
            End If


            ' In every group, end condition 4 with a depth under the thickness raises the depth to
            ' the thickness. The first, second and fifth groups then test depth: with a thickness
            ' of 0.002, a depth of 0.0015 under end condition 4 becomes 0.002 and is converted.
            ' Under another end condition it stays 0.0015, counts as blind, and the feature is
            ' suppressed.
            Select Case swWizHole.Type
                Case Is = 10, 11, 12, 13, 22, 23, 24, 43
                    dblBohrDIA = swWizHole.HoleDiameter
                    dblHoleDep = swWizHole.HoleDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke
                    If dblHoleDep >= dblBlechDicke Then
                        ' Type 22 is the type BolBohrung writes, so a hole already in that form is
                        ' not rewritten.
                        If swWizHole.Type <> 22 Then 'es gibt kein Bohrbild wie Step-Feature
                            If BolBohrung(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                                BolFeatHoleWzd = True
                            End If
                        End If
                    Else
                        swA.WriteLine(strHoleFeatName & "    -     Es gibt blinde Bohrungen !!!")
                        ' A successful suppression also counts as a change, so it sets the return
                        ' value to True as well.
                        If feaFeat.SetSuppression2(swSuppressionChange_e.swSuppressFeature, swInConfigurationOpts_e.swThisConfiguration, Nothing) = True Then
                            swA.WriteLine(strHoleFeatName & " +++++++++++++++++++++++++++++++++  Suppresed !!!")
                            BolFeatHoleWzd = True
                        Else
                            swA.WriteLine(strHoleFeatName & " !!!!!!!!!!!!!!!!!!!!!! is not  Suppresed !!!")

                        End If

                    End If

                Case Is = 31, 32, 46, 47
                    dblBohrDIA = swWizHole.TapDrillDiameter
                    dblHoleDep = swWizHole.TapDrillDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke 'kein blind Bohren 17.03.2022
                    If dblHoleDep >= dblBlechDicke Then
                        If BolBohrung(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                            BolFeatHoleWzd = True
                        End If
                    Else
                        swA.WriteLine(strHoleFeatName & "    -     Es gibt blinde Bohrungen !!!")
                        If feaFeat.SetSuppression2(swSuppressionChange_e.swSuppressFeature, swInConfigurationOpts_e.swThisConfiguration, Nothing) = True Then
                            swA.WriteLine(strHoleFeatName & " +++++++++++++++++++++++++++++++++  Suppresed !!!")
                            BolFeatHoleWzd = True
                        Else
                            swA.WriteLine(strHoleFeatName & " !!!!!!!!!!!!!!!!!!!!!! is not  Suppresed !!!")
                        End If
                    End If

                Case Is = 14, 15, 16, 17, 18, 19, 20, 21, 25, 26, 27, 28, 29, 30, 44, 45
                    dblBohrDIA = swWizHole.ThruHoleDiameter
                    dblHoleDep = swWizHole.ThruHoleDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke
                    ' In this group, type 25 is converted only with end condition 4 or 3; every
                    ' other type here is converted whatever its depth.
                    If swWizHole.Type = 25 Then
                        If intEndCon = 4 Or intEndCon = 3 Then
                            If BolBohrung(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                                BolFeatHoleWzd = True
                            End If
                        End If
                    Else
                        If BolBohrung(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                            BolFeatHoleWzd = True
                        End If
                    End If

                Case Is = 48, 49, 50, 51, 52, 53, 54, 55, 56

                    dblBohrDIA = swWizHole.ThruTapDrillDiameter
                    dblHoleDep = swWizHole.ThruTapDrillDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke
                    If BolBohrung(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                        BolFeatHoleWzd = True
                    End If

                Case Is = 57, 58, 59, 60, 69, 70, 71, 78
                    dblBohrDIA = swWizHole.HoleDiameter
                    dblHoleDep = swWizHole.HoleDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke
                    If dblHoleDep >= dblBlechDicke Then
                        ' Type 69 is the type BolLangloch writes, so a slot already in that form
                        ' is left as it is.
                        If swWizHole.Type <> 69 Then
                            If BolLangloch(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                                BolFeatHoleWzd = True
                            End If
                        End If
                    Else
                        swA.WriteLine(strHoleFeatName & "    -     Es gibt blinde Langlocher !!!")
                        If feaFeat.SetSuppression2(swSuppressionChange_e.swSuppressFeature, swInConfigurationOpts_e.swThisConfiguration, Nothing) = True Then
                            swA.WriteLine(strHoleFeatName & " +++++++++++++++++++++++++++++++++  Suppresed !!!")
                            BolFeatHoleWzd = True
                        Else
                            swA.WriteLine(strHoleFeatName & " !!!!!!!!!!!!!!!!!!!!!! is not  Suppresed !!!")

                        End If

                    End If

                Case Is = 61, 62, 63, 64, 65, 66, 67, 68, 72, 73, 74, 75, 76, 77, 79, 90

                    dblBohrDIA = swWizHole.ThruHoleDiameter
                    dblHoleDep = swWizHole.ThruHoleDepth
                    If intEndCon = 4 And dblHoleDep < dblBlechDicke Then dblHoleDep = dblBlechDicke
                    ' As in the drilled-hole group above, type 72 is converted only with end
                    ' condition 4 or 3, and the other types in this group always are.
                    If swWizHole.Type = 72 Then
                        If intEndCon = 4 Or intEndCon = 3 Then
                            If BolLangloch(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                                BolFeatHoleWzd = True
                            End If
                        End If
                    Else
                        If BolLangloch(dblDia:=dblBohrDIA, dblLng:=dblHoleDep, swA:=swA, swWizHole:=swWizHole, feaFeat:=feaFeat) = True Then
                            BolFeatHoleWzd = True
                        End If
                    End If

            End Select
            ' A rebuild follows every call, even when no branch changed the feature.
            IswModel.EditRebuild3()

        Catch exc As Exception
            BolFeatHoleWzd = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' For each child that is itself a hole wizard feature, this deletes all relations in the
    ''' child's sketch. When the child's largest diameter is smaller than dblFeatDiaA, it raises
    ''' that diameter property to dblFeatDiaA. Example: a parent at 0.009 and a child with
    ''' HoleDiameter 0.0066 and TapDrillDiameter 0.005 give HoleDiameter as the largest, so it
    ''' becomes 0.009. An exception shows a message and skips the remaining children.
    ''' </summary>
    Private Sub ChildFeatDell(ByVal swFeatA As IFeature,
    ByVal dblFeatDiaA As Double,
    ByVal swA As System.IO.StreamWriter
    )
        Dim i As Integer
        Dim ChildFeat As Feature
        Dim intCounter As Integer
        intCounter = swFeatA.IGetChildCount

        Dim vChildFeatures As Object
        vChildFeatures = swFeatA.GetChildren
        Try
            ' This first loop only writes to the log, and it indexes the GetChildren array up to
            ' IGetChildCount minus 1.
            For i = 0 To intCounter - 1
                ChildFeat = vChildFeatures(i)
                swA.WriteLine("Child Feature Name : " & ChildFeat.Name & "   GetTypeName2: " & ChildFeat.GetTypeName2)
            Next i
            Dim SketchA As ISketch
            Dim strDiaName As String
            If Not IsNothing(vChildFeatures) Then
                For Each vChildFeat In vChildFeatures
                    ChildFeat = vChildFeat

                    If ChildFeat.GetTypeName2 = "HoleWzd" Then

                        Dim HoleFeat As IWizardHoleFeatureData2
                        HoleFeat = ChildFeat.GetDefinition
                        Dim skPntArrC() As Object = HoleFeat.GetSketchPoints()
                        ' The child's sketch is reached through its first sketch point, so a hole
                        ' with no sketch points throws and ends the processing of children.
                        Dim skPnt As ISketchPoint = skPntArrC(0)
                        SketchA = skPnt.GetSketch

                        Dim swSkRelMngr As ISketchRelationManager
                        swSkRelMngr = SketchA.RelationManager

                        If Not IsNothing(swSkRelMngr) Then swSkRelMngr.DeleteAllRelations()

                        swA.WriteLine("........................ feaChild: " & ChildFeat.Name & " ..................... DeleteAllRelations ")

                        Dim WizHole As IWizardHoleFeatureData2
                        Dim dblGroessterDia As Double
                        WizHole = ChildFeat.GetDefinition
                        ' strDiaName records which of the three properties holds the largest
                        ' value, so only that one is overwritten; a tie keeps the earlier property
                        ' because the tests use a strict >.
                        strDiaName = "HoleDiameter"

                        dblGroessterDia = WizHole.HoleDiameter
                        If WizHole.TapDrillDiameter > dblGroessterDia Then
                            dblGroessterDia = WizHole.TapDrillDiameter
                            strDiaName = "TapDrillDiameter"
                        End If
                        If WizHole.ThruTapDrillDiameter > dblGroessterDia Then
                            dblGroessterDia = WizHole.ThruTapDrillDiameter
                            strDiaName = "ThruTapDrillDiameter"
                        End If
                        If dblGroessterDia < dblFeatDiaA Then
                            WizHole.AccessSelections((IswModel), Nothing)
                            If strDiaName = "HoleDiameter" Then WizHole.HoleDiameter = dblFeatDiaA
                            If strDiaName = "TapDrillDiameter" Then WizHole.TapDrillDiameter = dblFeatDiaA
                            If strDiaName = "ThruTapDrillDiameter" Then WizHole.ThruTapDrillDiameter = dblFeatDiaA
                            ChildFeat.ModifyDefinition(WizHole, IswModel, Nothing)
                            IswModel.EditRebuild3()
                            WizHole.ReleaseSelectionAccess()
                        End If

                    End If
                Next
            End If


        Catch exc As Exception
            MsgBox("ChildFeatDell: " & exc.Message)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the hole as wizard type 69 with end condition 0, a 118-degree drill angle converted
    ''' to radians (about 2.0595), and the given depth and diameter, then returns the result of
    ''' ModifyDefinition. The values logged afterwards are read back from the data object after its
    ''' selections are released. Any exception returns False.
    ''' </summary>
    Private Function BolLangloch(
 ByVal dblDia As Double,
 ByVal dblLng As Double,
 ByVal swA As System.IO.StreamWriter,
 ByVal swWizHole As IWizardHoleFeatureData2,
 ByVal feaFeat As IFeature
 ) As Boolean


        BolLangloch = False
        Try
            swWizHole.AccessSelections((IswModel), Nothing)
            swWizHole.Type = 69
            swWizHole.EndCondition = 0
            swWizHole.DrillAngle = 118 * 3.1415927 / 180
            swWizHole.HoleDepth = dblLng
            swWizHole.HoleDiameter = dblDia
            BolLangloch = feaFeat.ModifyDefinition(swWizHole, IswModel, Nothing)
            swA.WriteLine("ModifyDefinition = " & BolLangloch)
            IswModel.EditRebuild3()
            swWizHole.ReleaseSelectionAccess()
            swA.WriteLine("  swWizHole.Type             = " & swWizHole.Type)
            swA.WriteLine("  swWizHole.HoleDepth        = " & swWizHole.HoleDepth)
            swA.WriteLine("  swWizHole.HoleDiameter     = " & swWizHole.HoleDiameter)
            swA.WriteLine("Langloch Updated =  " & BolLangloch)

        Catch exc As Exception
            BolLangloch = False
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Performs the same rewrite as BolLangloch but with type 22, setting the diameter before the
    ''' depth. BolFeatHoleWzd skips holes that already have type 22, so a converted hole is not
    ''' rewritten again.
    ''' </summary>
    Public Function BolBohrung(
    ByVal dblDia As Double,
    ByVal dblLng As Double,
    ByVal swA As System.IO.StreamWriter,
    ByVal swWizHole As IWizardHoleFeatureData2,
    ByVal feaFeat As IFeature
    ) As Boolean


        BolBohrung = False

        Try
            swWizHole.AccessSelections((IswModel), Nothing)
            swWizHole.Type = 22
            swWizHole.EndCondition = 0
            swWizHole.DrillAngle = 118 * 3.1415927 / 180
            swWizHole.HoleDiameter = dblDia
            swWizHole.HoleDepth = dblLng
            BolBohrung = feaFeat.ModifyDefinition(swWizHole, IswModel, Nothing)
            IswModel.EditRebuild3()
            swWizHole.ReleaseSelectionAccess()
            swA.WriteLine("  swWizHole.Type             = " & swWizHole.Type)
            swA.WriteLine("  swWizHole.HoleDiameter     = " & swWizHole.HoleDiameter)
            swA.WriteLine("  swWizHole.HoleDepth        = " & swWizHole.HoleDepth)
            swA.WriteLine("Bohrung updated = " & BolBohrung)

        Catch exc As Exception
            BolBohrung = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the file was found and deleted; a missing file also returns False, so
    ''' a caller that needs to tell the two apart checks existence first, as Main does. SetAttr to
    ''' vbNormal clears read-only and other attributes before the delete.
    ''' </summary>
    Private Shared Function KillFile(ByVal StrFilePath As String) As Boolean
        Dim bolTerminateFile As Boolean = False

        Try

            If Dir(StrFilePath) <> "" Then
                SetAttr(StrFilePath, vbNormal)
                My.Computer.FileSystem.DeleteFile(StrFilePath)
                bolTerminateFile = True

            End If

        Catch ex As Exception
            bolTerminateFile = False
        End Try

        Return bolTerminateFile
    End Function
#End Region

    ''' <summary>
    '''  Runs the Main method. With a non-empty argument exceptions reach
    '''  the caller; otherwise they are collected and returned.
    ''' </summary>
    ''' <param name="strDebug"></param>
    ''' <returns>Exception information if Main failed while collecting,
    '''  string.Empty otherwise.</returns>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Function Execute(strDebug As String) As String
        ' Stays empty unless the collecting branch catches an exception.
        Execute = String.Empty

        ' Any non-empty strDebug selects the direct run. Main shows its own errors in message
        ' boxes and does not rethrow, so exceptions reaching this level come chiefly from the
        ' swApp check.
        If strDebug <> String.Empty Then

            ' Run directly, unhandled exceptions reach the caller.
            If swApp Is Nothing Then
                Throw New NullReferenceException("SolidWorksMacro.swApp == null")
            End If

            Main()

            ' swApp is cleared after the run, so each Execute call needs swApp set again. If Main
            ' throws in this branch, the line is skipped and swApp stays set.
            swApp = Nothing
        Else
            ' Collect exception information and return it.
            Try
                If swApp Is Nothing Then
                    Throw New NullReferenceException("SolidWorksMacro.swApp == null")
                End If

                Main()
            Catch ex As Exception
                Dim message As New System.Text.StringBuilder
                Dim xcpt As Exception = ex
                ' Walks the InnerException chain and, for each level, writes the type, message,
                ' HResult as eight hex digits, source and stack trace. An HResult of -1 prints as
                ' 0xFFFFFFFF, and a source or trace of Nothing prints as <empty>.
                Do Until xcpt Is Nothing
                    message.AppendLine(String.Format("{0}: {1} (0x{2:X8})", xcpt.GetType().ToString(), xcpt.Message, xcpt.HResult))
                    message.AppendLine(String.Format("Source = {0}", If(xcpt.Source, "<empty>")))
                    message.AppendLine(String.Format("Stack trace = {0}", If(xcpt.StackTrace, "<empty>")))
                    If Not xcpt.InnerException Is Nothing Then
                        message.AppendLine()
                        message.AppendLine("Inner exception:")
                    End If
                    xcpt = xcpt.InnerException
                Loop
                Execute = message.ToString()

                Debug.WriteLine(Execute)
            Finally
                ' Finally clears swApp whether or not Main failed.
                swApp = Nothing
            End Try
        End If

    End Function

End Class
