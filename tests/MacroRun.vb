' Shared by the macros' tests: runs a macro as the host does, on the SolidWorks stand-in, and
' closes each message box it shows, keeping the message.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SolidWorks.StandIn
Imports Xunit

Public Module MacroRun

    ''' <summary>Writes the macro's settings file where it reads it: the "key÷value" lines of Defaults,
    ''' each "key÷value" of Changes in place of the key's line (a bare key drops it), each ended by "÷ .".</summary>
    Public Sub WriteSettings(FileName As String, Defaults As String(), Changes As String())
        Dim keys = Changes.Select(Function(c) c.Split("÷"c)(0))
        Dim lines = Defaults.Where(Function(d) Not keys.Contains(d.Split("÷"c)(0))).Concat(Changes.Where(Function(c) c.Contains("÷")))
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, FileName), lines.Select(Function(l) l & "÷ ."))
    End Sub

    ''' <summary>Writes the document into a new folder and gives its path.</summary>
    Public Function WriteDocument(FileName As String, Document As XElement) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Document.Save(Path.Combine(folder, FileName))
        Return Path.Combine(folder, FileName)
    End Function

    Public Function Xml(Doc As ModelDoc) As String
        Dim writer As New StringWriter
        Doc.Save(writer)
        Return writer.ToString()
    End Function

    ''' <summary>Hands the macro swApp, calls Execute("") and gives the messages it showed.</summary>
    Public Function Run(Macro As Object, App As SldWorks) As List(Of String)
        Dim messages As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.Close()
                Next
            End Sub
        closer.Start()
        Macro.swApp = App
        Assert.Equal("", Macro.Execute(""))
        closer.Stop()
        Return messages
    End Function

End Module
