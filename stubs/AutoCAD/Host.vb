' A plain stand-in for AutoCAD's host program: it loads a plug-in DLL and runs the method whose
' CommandMethod has the given name, as AutoCAD does when the command is typed. Prompts are written to
' standard output and the answers read from standard input.
Imports System.Reflection
Imports Autodesk.AutoCAD.Runtime

Module Host
    Function Main(args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: acad.exe PLUGIN.dll COMMAND")
            Return 2
        End If
        For Each t In Assembly.LoadFrom(args(0)).GetTypes()
            For Each m In t.GetMethods()
                Dim cmd = m.GetCustomAttribute(Of CommandMethodAttribute)()
                If cmd IsNot Nothing AndAlso String.Equals(cmd.GlobalName, args(1), StringComparison.OrdinalIgnoreCase) Then
                    m.Invoke(If(m.IsStatic, Nothing, Activator.CreateInstance(t)), Nothing)
                    Return 0
                End If
            Next
        Next
        Console.Error.WriteLine("Unknown command: " & args(1))
        Return 1
    End Function
End Module
