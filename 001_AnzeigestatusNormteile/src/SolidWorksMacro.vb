' Builds up to three named display states in the active SolidWorks document, which differ in which
' standard components (Toolbox parts or parts flagged by an IsFastener property) are shown, driven
' by a key÷value settings text file in the application directory. Execute is the host entry and
' calls Main. Main reads the file and checks an authorization key, which may call Espired to ask a
' network daytime service for the current month and year. It then works through the shared fields
' swApp and IswModel. For a part it only replaces the display states. For an assembly it sorts
' top-level children into lists, then per enabled state shows or hides them and sets the same
' state name in each subassembly, writing a fresh log file as it goes.
Imports System
Imports System.Text
Imports System.Math
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swpublished
Imports SolidWorks.Interop.swcommands
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Diagnostics


''' <summary>
''' The class keeps the host application and the active document in public fields; Execute runs
''' Main, and Main may call Espired before touching the document.
''' </summary>
<Guid("fcaaccd5-4cd6-4682-a2d6-5f5c3d34c3d8")> _
Public Class SolidWorksMacro

    ''' <summary>
    ''' Execute throws when this is Nothing and sets it back to Nothing after a run, so the host
    ''' must assign it before every call.
    ''' </summary>
    Public swApp As ISldWorks
    ''' <summary>
    ''' Set from swApp.ActiveDoc in Main; every display state and selection call afterwards goes
    ''' through it or its active configuration.
    ''' </summary>
    Public IswModel As IModelDoc2
    ''' <summary>
    ''' Starts True, so the "EspDate" and "MyPass" branches in Main refuse to run unless they turn
    ''' it False. Espired declares a local of the same name, so that function never touches this
    ''' field; Main stores its result here.
    ''' </summary>
    Public bolEspired As Boolean = True
    Private ReadOnly intEspMonth As Integer = 12  'set date espired +1 month (example: for 12 espired at 1aneary)
    ''' <summary>
    ''' Paired with intEspMonth: Espired treats an earlier server year as valid, and this year as
    ''' valid only up to intEspMonth.
    ''' </summary>
    Private ReadOnly intEspJahr As Integer = 2025
    Private ReadOnly setTing As New My.MySettings

#Region "SolidWorks macro code space"

    ' The SldWorks swApp variable is pre-assigned for you.

    Private Function Espired(intEndMonat As Integer, intEndJahr As Integer) As Boolean
        ' Stays 0 when the month text matches none of the twelve cases below.
        Dim intMonth As Integer
        Dim bytesRead As Integer
        ' The result starts as True (expired) and only the comparisons after parsing can clear it,
        ' so every failure path returns expired.
        Dim bolEspired As Boolean = True
        Dim tcpc As New System.Net.Sockets.TcpClient
        ' Only one Read is done, so the reply is whatever arrives first, at most 36 bytes;
        ' unfilled bytes stay zero and decode as NUL characters at the end of the string.
        Dim buffer(0 To 35) As Byte     'create array of 36 bytes (unicode characters)
        Dim NtpStream As IO.Stream
        Dim time As String 'System.String

        time = "time.ien.it"  'timeserver
        ' A failed host name lookup shows the error and counts as expired, and no connection is
        ' tried.
        Try
            Net.Dns.GetHostEntry(time)         'is server available?
        Catch exc As Exception
            MsgBox("Espired: " & exc.Message)
            Return True
        End Try

        Try
            ' Port 13 is the daytime service, which sends a line of date text as soon as the
            ' connection opens, so no request is written before reading.
            tcpc.Connect(time, 13)               'create connection   13 = <space>
            NtpStream = tcpc.GetStream           'open stream
            bytesRead = NtpStream.Read(buffer, 0, buffer.Length)
            tcpc.Close()                         'time is obtained so close connection
        Catch ex As InvalidOperationException
            MsgBox("Espired: " & ex.Message)
            If IsNothing(tcpc) = False Then
                tcpc.Close()
            End If
            Return True
        End Try

        Dim str As String
        Dim StrArr() As String
        Dim intExTime As Integer
        Try
            ' The reply is decoded as ASCII and split on single spaces; field 1 is compared as an
            ' upper-cased three-letter month name and field 2 is converted to an Integer and used
            ' as the year. Fewer than three fields or a non-numeric field 2 throws, and the catch
            ' below leaves the result True.
            str = System.Text.Encoding.ASCII.GetString(buffer)
            StrArr = Split(str, " ")
            intExTime = StrArr(2)
            Select Case UCase(StrArr(1))
                Case "JAN"
                    intMonth = 1
                Case "FEB"
                    intMonth = 2
                Case "MAR"
                    intMonth = 3
                Case "APR"
                    intMonth = 4
                Case "MAY"
                    intMonth = 5
                Case "JUN"
                    intMonth = 6
                Case "JUL"
                    intMonth = 7
                Case "AUG"
                    intMonth = 8
                Case "SEP"
                    intMonth = 9
                Case "OCT"
                    intMonth = 10
                Case "NOV"
                    intMonth = 11
                Case "DEC"
                    intMonth = 12
            End Select

            ' Not expired when the server year equals the end year and its month is at most the
            ' end month, or when the server year is earlier. Example with end month 12: "MAR" in
            ' the end year gives 3 <= 12, so False; any month of the following year leaves True.
            If intMonth <= intEndMonat And intExTime = intEndJahr Then
                bolEspired = False
            End If
            If intExTime < intEndJahr Then
                bolEspired = False
            End If
        Catch ex As Exception
            MsgBox("Espired: " & ex.Message)
        End Try
        Return bolEspired
    End Function

    Sub Main()
        Dim strApplPath, strLogFile, strErstellePath As String
        Dim intSucRet As Integer
        Dim bolSucRet As Boolean
        Dim objTxtFile As System.IO.StreamReader = Nothing
        Dim sw As StreamWriter = Nothing

        ' The whole run sits in this Try, so any exception shows one message and closes the
        ' settings reader and the log writer if they were opened.
        Try   'to prevent error message box
            strApplPath = My.Application.Info.DirectoryPath  'App directory path
            ' Each line of this settings file holds a key and a value separated by the ÷
            ' character.
            strErstellePath = strApplPath & "\AnzeigestatusNormteile.txt"
            Dim pwd As String
            Dim AuthStr As String
            pwd = "MyPass"
            AuthStr = ""
            Dim i, j As Integer
            Dim arrGrundWert() As String
            Dim arrWert() As String
            Dim struSplit() As String
            ' Both arrays start with one element so the lookup loop below has a valid upper bound
            ' even when the file is missing; that element stays Nothing and matches no key.
            ReDim arrGrundWert(0)    'dim string array
            ReDim arrWert(0)
            ' i holds the index of the last stored line and becomes 0 on the first read.
            i = -1
            If System.IO.File.Exists(strErstellePath) Then
                objTxtFile = New System.IO.StreamReader(strErstellePath)
                Dim strGelesen As String
                Do While objTxtFile.Peek <> -1  'markiert das Ende einer Datei mit einem Wert von -1
                    i += 1                      'adding 1 to i from -1 get 0 (first array element)
                    ReDim Preserve arrGrundWert(i)    'add new array element, preserve is needed to keep the previous elements (keep data)
                    ReDim Preserve arrWert(i)
                    strGelesen = objTxtFile.ReadLine & vbNewLine
                    ' The appended vbNewLine stays in the last field, so a value comes out without
                    ' it only when another ÷ follows it on the line. A line with no ÷ has no field
                    ' 1 and throws, which ends the macro through the outer Catch; it closes the file.
                    struSplit = Split(strGelesen, "÷")  'viele Zeichen: alt+0247+alt+0247+alt+0215+alt+0215
                    arrGrundWert(i) = struSplit(0)    'the first value (grundwert)
                    arrWert(i) = struSplit(1)  'the second (result) value    vbNewLine
                Loop
                objTxtFile.Close()
            Else
                ' A missing file only warns; the run goes on with every setting unset, so the
                ' authorization check below stops it with its refusal message.
                intSucRet = MsgBox("File Does Not Exist:  " & strErstellePath, MsgBoxStyle.OkCancel, 2)
            End If

            Dim strErstellen As String
            Dim strUAstr As String
            Dim str3D As String
            Dim str1DisplState As String
            Dim str2DisplState As String
            Dim str3DisplState As String
            Dim strActDisplState As String   'actuell Status
            Dim strTeileAnzeigestatusnamen As String   'Teile in Anzeigestatusname
            Dim bolStatus1 As Boolean
            Dim bolStatus2 As Boolean
            Dim bolStatus3 As Boolean

            strErstellen = ""
            strUAstr = ""
            str3D = ""
            str1DisplState = ""
            str2DisplState = ""
            str3DisplState = ""
            bolStatus1 = True
            bolStatus2 = True
            bolStatus3 = True
            strActDisplState = ""
            strTeileAnzeigestatusnamen = ""
            ' Keys must match exactly, including case and spacing; a line whose key matches none
            ' of these tests is ignored.
            For j = 0 To arrGrundWert.GetUpperBound(0)
                If arrGrundWert(j) = "Andere Anzeigestatus löschen" Then   'Entscheidung welcher Zeile (die letzte gefundene Achtung!!!)
                    strErstellen = arrWert(j)
                End If
                If arrGrundWert(j) = "Unterbaugruppe bearbeiten" Then
                    strUAstr = arrWert(j)
                End If
                If arrGrundWert(j) = "IsFastener" Then
                    str3D = arrWert(j)
                End If
                If arrGrundWert(j) = "Anzeigestatus 1" Then
                    str1DisplState = arrWert(j)
                End If
                If arrGrundWert(j) = "Anzeigestatus 2" Then
                    str2DisplState = arrWert(j)
                End If
                If arrGrundWert(j) = "Anzeigestatus 3" Then
                    str3DisplState = arrWert(j)
                End If
                If arrGrundWert(j) = "Anzeigestatus Aktiv" Then
                    strActDisplState = arrWert(j)
                End If
                If arrGrundWert(j) = "Autorisiert durch" Then   'Entscheidung welcher Zeile (die letzte gefundene Achtung!!!)
                    AuthStr = arrWert(j)
                End If
                If arrGrundWert(j) = "Anzeigestatus Teile" Then   'Entscheidung welcher Zeile (die letzte gefundene Achtung!!!)
                    strTeileAnzeigestatusnamen = arrWert(j)
                End If
            Next

            ' Only two authorization values let the run continue: "EspDate" ties it to the network
            ' expiry check, "MyPass" to the existence of one fixed file on the local disk. Any
            ' other value, including a missing key, stops here.
            Select Case AuthStr
                Case "EspDate"
                    ' The field is still True on a first run, so Espired is asked; its True
                    ' result, which it also returns on any network or parse failure, ends the
                    ' macro.
                    If bolEspired = True Then bolEspired = Espired(intEspMonth, intEspJahr)
                    If bolEspired = True Then   'espired
                        intSucRet = MsgBox("Espire Date is: " & intEspMonth & "." & intEspJahr & "     'teltafen@outlook.de'", MsgBoxStyle.OkCancel, 2)
                        Exit Sub
                    End If
                Case "MyPass"
                    ' The flag turns False only if this exact path exists; otherwise the field
                    ' stays True and the check below exits.
                    If System.IO.File.Exists("C:\Valmero-PDM\BIBLIOTHEK\Normteile\Schrauben\Sechskantschraube ISO 4017 (DIN 933)\-8.8 verzinkt-\Sechskantschraube M16x85 10018441.sldprt") Then
                        bolEspired = False
                    End If
                    If bolEspired = True Then   'espired
                        intSucRet = MsgBox("MyPass is false!     'teltafen@outlook.de'", MsgBoxStyle.OkCancel, 2)
                        Exit Sub
                    End If
                Case Else
                    intSucRet = MsgBox("Keine Genehmigung!!!     'teltafen@outlook.de'", MsgBoxStyle.OkCancel, 2)
                    Exit Sub
            End Select

            ' The value "0~0" switches a slot off. Slots 2 and 3 are then skipped entirely; slot 1
            ' is still applied and filled below, only its deletion and creation are skipped.
            If str1DisplState = "0~0" Then
                bolStatus1 = False
            End If
            If str2DisplState = "0~0" Then
                bolStatus2 = False
            End If
            If str3DisplState = "0~0" Then
                bolStatus3 = False
            End If

            Dim bolGrEr As Boolean
            ' Each of the three switches is True only for the exact text "True"; any other text,
            ' including a missing key, leaves the Boolean at its default False.
            If strErstellen = "True" Then
                bolGrEr = True
            End If
            If strErstellen = "False" Then
                bolGrEr = False
            End If

            Dim bolUnAnz As Boolean
            If strUAstr = "True" Then
                bolUnAnz = True
            End If
            If strUAstr = "False" Then
                bolUnAnz = False
            End If

            Dim bol3D As Boolean
            If str3D = "True" Then
                bol3D = True
            End If
            If str3D = "False" Then
                bol3D = False
            End If

            ' With all three slots off there is nothing to build, so the macro stops before
            ' opening the log or touching the document.
            If bolStatus1 = False And bolStatus2 = False And bolStatus3 = False Then
                MsgBox("***Alle Anzeigestatus sind im Status Nichts zu machen!!! ***")
                Exit Sub
            End If
            ' "1", "2" or "3" picks the name of that slot as the state applied at the very end;
            ' any other text is used directly as a display state name. Example: the line
            ' "Anzeigestatus Aktiv÷2÷" with slot 2 named X makes X the final state.
            If strActDisplState = "1" Then
                strActDisplState = str1DisplState
            End If
            If strActDisplState = "2" Then
                strActDisplState = str2DisplState
            End If
            If strActDisplState = "3" Then
                strActDisplState = str3DisplState
            End If

            ' ActiveDoc is Nothing when no document is open; stopping here keeps the configuration
            ' calls below from failing.
            IswModel = swApp.ActiveDoc
            If IsNothing(IswModel) Then
                intSucRet = MsgBox("Kein Dokument geöffnet!!", MsgBoxStyle.OkCancel, 2)
                Exit Sub
            End If
            strLogFile = strApplPath & "\LogAnzeigestatusNormteile.txt"
            Dim arrAnzeigNamen() As String
            Dim arrModKompName() As String
            Dim arrNormkompName() As String
            Dim arrUAKompName() As String
            Dim arrNamenSelcByID() As String
            Dim intAnzeig As Integer
            Dim intModKomp As Integer
            Dim intNorm As Integer
            Dim intUa As Integer
            Dim intNamenSel As Integer
            Dim str1Ver As String
            Dim str2Ver As String
            Dim boolIsKompFastener As Boolean

            ' File.Create truncates an existing log, so each run starts the log afresh.
            Dim myFileStream As FileStream = File.Create(strLogFile)
            ' UTF-8 keeps the umlauts in the logged key names and any non-ASCII state names
            ' intact.
            sw = New StreamWriter(myFileStream, Encoding.UTF8) '(System.Text.Encoding.UTF8)
            sw.WriteLine("Zeichnung Erstellen: ")
            sw.WriteLine("Andere Anzeigestatus löschen: " & strErstellen)
            sw.WriteLine("Unterbaugruppe bearbeiten: " & strUAstr)
            sw.WriteLine("IsFastener: " & str3D)
            sw.WriteLine("Anzeigestatus 1: " & str1DisplState)
            sw.WriteLine("Anzeigestatus 2: " & str2DisplState)
            sw.WriteLine("Anzeigestatus 3: " & str3DisplState)
            sw.WriteLine("Anzeigestatus Aktiv: " & strActDisplState)
            sw.WriteLine("Autorisiert durch: " & AuthStr)
            Dim objConf As Configuration
            Dim objRootComp As Component2
            Dim varChilComp As Object
            Dim strConfName As String

            ' The root component and its direct children are read once here, before the document
            ' type check; only these top-level children are sorted and changed, and deeper levels
            ' are reached only through the display state set on each subassembly.
            objConf = IswModel.GetActiveConfiguration
            objRootComp = objConf.GetRootComponent3(True)
            varChilComp = objRootComp.GetChildren
            strConfName = objConf.Name
            ' Only parts and assemblies are handled. Any other document type skips the display
            ' state work.
            If IswModel.GetType = swDocumentTypes_e.swDocPART Then 'Part
                objConf = IswModel.GetActiveConfiguration
                Dim varDisplStatArr As Object
                Dim intDisplState As Integer

                ' For a part, every existing display state is deleted from the captured name list,
                ' then one state named by "Anzeigestatus Teile" is created unless that value is
                ' "0~0".
                varDisplStatArr = objConf.GetDisplayStates
                intDisplState = objConf.GetDisplayStatesCount
                sw.WriteLine("This configuration's display states =" & intDisplState)
                For i = 0 To intDisplState - 1
                    bolSucRet = objConf.DeleteDisplayState(varDisplStatArr(i))
                Next
                Select Case strTeileAnzeigestatusnamen
                    Case "0~0"
                    Case Else
                        ' A failed creation is only logged; the rebuild still runs.
                        If objConf.CreateDisplayState(strTeileAnzeigestatusnamen) = False Then
                            sw.WriteLine(" ***************** Display state name = " & strTeileAnzeigestatusnamen & " ist nicht erstellt!!!!")
                        End If

                        bolSucRet = IswModel.EditRebuild3
                End Select
            End If
            If IswModel.GetType = swDocumentTypes_e.swDocASSEMBLY Then 'Assembly
                objConf = IswModel.GetActiveConfiguration
                Dim varDisplStatArr As Object
                Dim intDisplState As Integer

                ' The names are captured before any deletion, so deleting inside the loop does not
                ' shift the entries being read.
                varDisplStatArr = objConf.GetDisplayStates
                intDisplState = objConf.GetDisplayStatesCount
                sw.WriteLine("This configuration's display states =" & intDisplState)
                ' With "Andere Anzeigestatus löschen" on, every state is removed; otherwise only
                ' states whose name matches an enabled slot are removed, so those slots are
                ' rebuilt from scratch while unrelated states remain.
                If bolGrEr Then
                    For i = 0 To intDisplState - 1
                        bolSucRet = objConf.DeleteDisplayState(varDisplStatArr(i))
                    Next
                Else
                    For i = 0 To intDisplState - 1
                        If varDisplStatArr(i) = str1DisplState And bolStatus1 Then
                            bolSucRet = objConf.DeleteDisplayState(varDisplStatArr(i))
                        End If
                        If varDisplStatArr(i) = str2DisplState And bolStatus2 Then
                            bolSucRet = objConf.DeleteDisplayState(varDisplStatArr(i))
                        End If
                        If varDisplStatArr(i) = str3DisplState And bolStatus3 Then
                            bolSucRet = objConf.DeleteDisplayState(varDisplStatArr(i))
                        End If
                    Next
                End If

                ' The list is read again after the deletions, and slot 1 is created only when no
                ' state of that name is left, which avoids a second state with the same name.
                IswModel.EditRebuild3()
                varDisplStatArr = objConf.GetDisplayStates
                intDisplState = objConf.GetDisplayStatesCount
                sw.WriteLine("This configuration's display states =" & intDisplState)
                Dim bolDelState As Boolean = True
                For i = 0 To intDisplState - 1
                    If str1DisplState = varDisplStatArr(i) Then
                        bolDelState = False
                    End If
                Next
                If bolStatus1 And bolDelState Then
                    If Not IswModel.GetActiveConfiguration.CreateDisplayState(str1DisplState) Then
                        sw.WriteLine(" ***************** Display state name = " & str1DisplState & " ist nicht erstellt!!!!")
                    End If
                End If
                ' State 1 is applied before the children are sorted, so the show step below works
                ' inside it.
                bolSucRet = IswModel.GetActiveConfiguration.ApplyDisplayState(str1DisplState)
                IswModel.EditRebuild3()
                arrAnzeigNamen = Nothing
                arrModKompName = Nothing
                arrNormkompName = Nothing
                arrUAKompName = Nothing
                arrNamenSelcByID = Nothing
                ' Counters start at -1 so the first stored name lands at index 0 and an empty list
                ' makes the later For loops run zero times.
                intAnzeig = -1
                intModKomp = -1
                intNorm = -1
                intUa = -1
                intNamenSel = -1
                str1Ver = "-x-"
                str2Ver = "-x-"
                For i = 0 To UBound(varChilComp)
                    sw.WriteLine("------------------" & i & " von " & UBound(varChilComp))
                    Dim swChildComp As Component2
                    swChildComp = varChilComp(i)

                    ' Suppressed children are only logged and go into none of the lists.
                    If swChildComp.IsSuppressed Then
                        sw.WriteLine("Komponent: " & swChildComp.GetSelectByIDString & "   IsSuppressed !!!")
                    Else
                        ' The name is stored at the child's own index, so an earlier suppressed
                        ' child leaves a Nothing gap in arrNamenSelcByID; intNamenSel ends as the
                        ' index of the last unsuppressed child.
                        intNamenSel = i
                        ReDim Preserve arrNamenSelcByID(intNamenSel)
                        arrNamenSelcByID(intNamenSel) = swChildComp.GetSelectByIDString
                        Dim objModDoc As IModelDoc2
                        objModDoc = swChildComp.IGetModelDoc
                        boolIsKompFastener = False
                        ' With the IsFastener switch on, the file-level custom property IsFastener
                        ' is read; its resolved value, the fourth argument of Get4, equal to "1"
                        ' marks the child as standard.
                        If bol3D Then
                            Dim swCustPropMgr As ICustomPropertyManager
                            swCustPropMgr = objModDoc.Extension.CustomPropertyManager("")
                            swCustPropMgr.Get4("IsFastener", False, str1Ver, str2Ver)
                            sw.WriteLine("bolIsKompFastener = " & boolIsKompFastener)
                            Try
                                If str2Ver = "1" Then
                                    boolIsKompFastener = True
                                    sw.WriteLine("bolIsKompFastener = " & boolIsKompFastener)
                                End If
                            Catch exc As Exception
                                sw.WriteLine("PropWertEv = 1    ------------------------  Fehler")
                            End Try
                        End If

                        Dim intToolbox As Integer
                        Dim bolPatInst As Boolean
                        Dim intDoc As Integer

                        ' Toolbox type, pattern membership and document type are read for every
                        ' unsuppressed child and decide which lists it joins below.
                        intToolbox = objModDoc.Extension.ToolboxPartType
                        bolPatInst = swChildComp.IsPatternInstance
                        intDoc = objModDoc.GetType

                        sw.WriteLine(swChildComp.Name2 & " <" & swChildComp.ReferencedConfiguration & ">  Name for Selection:" & swChildComp.GetSelectByIDString)
                        sw.WriteLine("ToolboxPartType = " & intToolbox)
                        sw.WriteLine("IsPatternInstance = " & bolPatInst)


                        ' Toolbox part types 1 and 2, or the IsFastener property, put a child in
                        ' the standard list. A patterned one also goes in the pattern list. Only
                        ' non-standard children that are assembly documents count as
                        ' subassemblies.
                        If intToolbox = 1 Or intToolbox = 2 Or boolIsKompFastener Then
                            intNorm = intNorm + 1
                            ReDim Preserve arrNormkompName(intNorm)
                            arrNormkompName(intNorm) = swChildComp.GetSelectByIDString
                            If bolPatInst Then
                                intModKomp = intModKomp + 1
                                ReDim Preserve arrModKompName(intModKomp)
                                arrModKompName(intModKomp) = swChildComp.GetSelectByIDString
                            End If
                            intAnzeig = intAnzeig + 1
                            ReDim Preserve arrAnzeigNamen(intAnzeig)
                            arrAnzeigNamen(intAnzeig) = swChildComp.GetSelectByIDString
                        Else
                            If intDoc = swDocumentTypes_e.swDocASSEMBLY Then
                                intUa = intUa + 1
                                ReDim Preserve arrUAKompName(intUa)
                                arrUAKompName(intUa) = swChildComp.GetSelectByIDString
                            End If
                        End If
                    End If
                Next
                bolSucRet = objConf.ApplyDisplayState(str1DisplState)
                bolSucRet = IswModel.EditRebuild3

                sw.WriteLine("Display state name: " & str1DisplState)
                ' Selection is cleared first and every SelectByID2 call passes True for Append, so
                ' all stored children end up selected together and a single ShowComponent2 makes
                ' them visible in state 1.
                IswModel.ClearSelection2(True)
                Dim intv As Integer
                intv = 0
                For i = 0 To intNamenSel
                    intv = intv + 1
                    bolSucRet = IswModel.Extension.SelectByID2(arrNamenSelcByID(i), "COMPONENT", 0, 0, 0, True, 0, Nothing, 0)
                Next
                IswModel.ShowComponent2()
                IswModel.ClearSelection2(True)
                bolSucRet = IswModel.EditRebuild3
                ' Each top-level child's select-by-ID string is compared with every stored
                ' subassembly name, and each match is set to reference the display state with the
                ' slot 1 name.
                For intv = 0 To UBound(varChilComp)
                    Dim swChildComp As Component2
                    swChildComp = varChilComp(intv)
                    For i = 0 To intUa
                        If swChildComp.GetSelectByIDString = arrUAKompName(i) Then
                            swChildComp.ReferencedDisplayState2 = str1DisplState
                        End If
                    Next
                Next
                IswModel.ClearSelection2(True)
                bolSucRet = IswModel.EditRebuild3

                'str2DisplState
                If bolStatus2 Then
                    bolSucRet = objConf.ApplyDisplayState(str1DisplState)
                    bolSucRet = IswModel.EditRebuild3
                    If Not IswModel.GetActiveConfiguration.CreateDisplayState(str2DisplState) Then
                        sw.WriteLine(" ******************* Display state name = " & str2DisplState & " ist nicht erstellt!!!!")
                    End If
                    bolSucRet = objConf.ApplyDisplayState(str2DisplState)
                    bolSucRet = IswModel.EditRebuild3
                    sw.WriteLine("Display state name: " & str2DisplState)
                    IswModel.ClearSelection2(True)
                    intv = 0

                    For i = 0 To intModKomp
                        intv = intv + 1
                        bolSucRet = IswModel.Extension.SelectByID2(arrModKompName(i), "COMPONENT", 0, 0, 0, True, 0, Nothing, 0)

                    Next
                    IswModel.HideComponent2()
                    IswModel.ClearSelection2(True)
                    bolSucRet = IswModel.EditRebuild3
                    For intv = 0 To UBound(varChilComp)
                        Dim swChildComp As Component2
                        swChildComp = varChilComp(intv)
                        ' Same matching as for state 1, so every subassembly now references the
                        ' slot 2 name.
                        For i = 0 To intUa
                            If swChildComp.GetSelectByIDString = arrUAKompName(i) Then
                                swChildComp.ReferencedDisplayState2 = str2DisplState
                            End If
                        Next
                    Next
                    IswModel.ClearSelection2(True)
                    bolSucRet = IswModel.EditRebuild3
                End If

                'str3DisplState
                If bolStatus3 Then
                    bolSucRet = objConf.ApplyDisplayState(str1DisplState)
                    bolSucRet = IswModel.EditRebuild3
                    If Not IswModel.GetActiveConfiguration.CreateDisplayState(str3DisplState) Then
                        sw.WriteLine(" ************* Display state name = " & str3DisplState & " ist nicht erstellt!!!!")
                    End If
                    bolSucRet = objConf.ApplyDisplayState(str3DisplState)
                    bolSucRet = IswModel.EditRebuild3
                    sw.WriteLine("Display state name: " & str3DisplState)
                    IswModel.ClearSelection2(True)
                    intv = 0

                    For i = 0 To intNorm
                        intv = intv + 1
                        bolSucRet = IswModel.Extension.SelectByID2(arrNormkompName(i), "COMPONENT", 0, 0, 0, True, 0, Nothing, 0)
                    Next
                    IswModel.HideComponent2()
                    IswModel.ClearSelection2(True)
                    bolSucRet = IswModel.EditRebuild3
                    For intv = 0 To UBound(varChilComp)
                        Dim swChildComp As Component2
                        swChildComp = varChilComp(intv)
                        ' Same matching again, setting the slot 3 name on each subassembly.
                        For i = 0 To intUa
                            If swChildComp.GetSelectByIDString = arrUAKompName(i) Then
                                swChildComp.ReferencedDisplayState2 = str3DisplState
                            End If
                        Next
                    Next
                    IswModel.ClearSelection2(True)
                    bolSucRet = IswModel.EditRebuild3
                End If

                sw.WriteLine("File = " & IswModel.GetPathName)
                ' The state chosen by "Anzeigestatus Aktiv" is applied last, so the document is
                ' left showing it after the slots have been built.
                bolSucRet = objConf.ApplyDisplayState(strActDisplState)
                bolSucRet = IswModel.EditRebuild3
            End If
            ' Closing the writer flushes the log; on an exception the catch below closes it
            ' instead.
            sw.Close()
        Catch ex As Exception
            If Not IsNothing(objTxtFile) Then objTxtFile.Close()
            If Not IsNothing(sw) Then sw.Close()
            MsgBox("AnzeigestatusNormteile:   " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the given file with the program the shell associates with it, such as a text editor
    ''' for the log; the process object is released right after starting without waiting, and a
    ''' failure only shows a message.
    ''' </summary>
    Sub TxtOpen(strFileName As String)

        Try
            Dim procTxt As New System.Diagnostics.Process
            procTxt.StartInfo.FileName = strFileName
            procTxt.StartInfo.UseShellExecute = True
            procTxt.StartInfo.RedirectStandardOutput = False
            procTxt.Start()
            procTxt.Dispose()
        Catch ex As Exception
            MsgBox("LogFileOpen:   " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Generated SolidWorks code: do not modify"

    ''' <summary>
    ''' With a non-empty strDebug, Main runs without a guard, so exceptions reach the caller and
    ''' swApp is cleared only after success; with an empty strDebug, exceptions are caught,
    ''' formatted and returned as text.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Function Execute(ByVal strDebug As String) As String
        Dim Err As String = ""

        If strDebug <> "" Then
            If (IsNothing(swApp)) Then
                Throw New System.NullReferenceException("SolidWorksMacro.swApp == null")
            End If

            Main()

            swApp = Nothing
        Else
            Try
                If (IsNothing(swApp)) Then
                    Throw New System.NullReferenceException("SolidWorksMacro.swApp == null")
                End If

                Main()
            Catch exc As Exception
                ' Main catches exceptions from its own body itself, so this handler sees only what
                ' it raises or lets through, such as the swApp check above. The loop walks the
                ' InnerException chain, and each level adds its type, message, HResult as eight
                ' hex digits, source and stack trace, with "<empty>" for a missing source or
                ' trace.
                Dim sb As New System.Text.StringBuilder()
                Dim curExc As Exception = exc
                Do While curExc IsNot Nothing
                    sb.AppendLine(String.Format("{0}: {1} (0x{2:X8})", curExc.GetType().ToString(), curExc.Message, curExc.HResult))
                    sb.AppendLine(String.Format("Source = {0}", If(curExc.Source, "<empty>")))
                    sb.AppendLine(String.Format("Stack trace = {0}", If(curExc.StackTrace, "<empty>")))
                    If curExc.InnerException IsNot Nothing Then
                        sb.AppendLine()
                        sb.AppendLine("Inner exception:")
                    End If
                    curExc = curExc.InnerException
                Loop
                Err = sb.ToString()
                ' The text also goes to the debug output; when Main returns normally, Err keeps
                ' its initial value.
                System.Diagnostics.Debug.WriteLine(Err)
            Finally
                ' Finally clears swApp on both success and failure in this branch, so each call
                ' needs the host to assign it again.
                swApp = Nothing
            End Try
        End If

        Return Err
    End Function

#End Region
End Class
