' Stands in for SolidWorks: does the host's part for one macro run. It makes the stand-in
' application, opens the document, creates the macro's SolidWorksMacro, hands it swApp, calls
' Execute("") and prints what Execute returned, then the active document as the stand-in writes it.
Imports System.Reflection
Imports SolidWorks.StandIn

Module MacroHost

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("MacroHost <macro.dll> <document> [readonly]")
            Return 2
        End If
        Dim app As New SldWorks
        Dim errors, warnings As Integer
        app.OpenDoc6(args(1), 0, If(args.Length > 2 AndAlso args(2) = "readonly", 3, 1), "", errors, warnings)
        If errors <> 0 Then
            Console.Error.WriteLine("Cannot open " & args(1))
            Return 1
        End If
        Dim macroType = Assembly.LoadFrom(args(0)).GetTypes().First(Function(t) t.Name = "SolidWorksMacro")
        Dim macro As Object = Activator.CreateInstance(macroType)
        macro.swApp = app
        Console.WriteLine(macro.Execute(""))
        CType(app.ActiveDoc, ModelDoc)?.Save(Console.Out)
        Console.WriteLine()
        Return 0
    End Function

End Module
