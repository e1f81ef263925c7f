' Form front end for the configuration routines: a /c or /u first argument configures or
' unconfigures every release and ends the program, otherwise the list is shown and OK applies the
' checks.
Option Compare Text
Public Class ConfigForm

    Private Sub ConfigForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Option Compare Text makes the switch test case-insensitive, so /C also works.
        If My.Application.CommandLineArgs.Count > 0 Then

            If My.Application.CommandLineArgs(0) = "/c" Then 'AUTO CONFIGURATION

                Call configAllApps()
                Call Dispose()
                End

            ElseIf My.Application.CommandLineArgs(0) = "/u" Then 'AUTO UNCONFIGURATION

                Call unconfigAllApps()
                Call Dispose()
                End

            End If

        End If


        Call fillAppList()

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Call Dispose()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Call configApps()
        Call Dispose()
    End Sub

 
End Class
