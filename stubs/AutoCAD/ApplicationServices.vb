' A plain stand-in for AutoCAD's application, its one open document and that document's editor.
Imports System.Text
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Interop

Namespace Autodesk.AutoCAD.ApplicationServices
    Public NotInheritable Class Application
        Public Shared ReadOnly Property DocumentManager As DocumentCollection = Core.Application.DocumentManager

        ''' <summary>The late-bound automation object of the running application.</summary>
        Public Shared ReadOnly Property AcadApplication As Object = New AcadApplication()
    End Class

    Public Class DocumentCollection
        Public ReadOnly Property MdiActiveDocument As New Document()
    End Class

    Public Class Document
        Public ReadOnly Property Editor As New Editor()
    End Class
End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices.Core
    Public NotInheritable Class Application
        Public Shared ReadOnly Property DocumentManager As New DocumentCollection()
    End Class
End Namespace

Namespace Autodesk.AutoCAD.EditorInput
    Public Class Editor
        ''' <summary>
        ''' Writes the prompt and reads the answer from standard input up to Enter, or up to a space
        ''' where spaces are not allowed. Escape cancels the prompt.
        ''' </summary>
        Public Function GetString(options As PromptStringOptions) As PromptResult
            Console.Write(options.Message)
            Dim answer As New StringBuilder()
            Do
                Dim c As Integer = Console.In.Read()
                If c = 27 Then Return New PromptResult(PromptStatus.Cancel, "")
                If c = -1 OrElse c = 10 OrElse (c = 32 AndAlso Not options.AllowSpaces) Then Exit Do
                If c <> 13 Then answer.Append(ChrW(c))
            Loop
            Return New PromptResult(PromptStatus.OK, answer.ToString())
        End Function
    End Class

    Public Class PromptStringOptions
        Public Sub New(message As String)
            Me.Message = message
        End Sub

        Public Property Message As String
        Public Property AllowSpaces As Boolean
    End Class

    Public Enum PromptStatus
        OK
        Cancel
    End Enum

    Public Class PromptResult
        Friend Sub New(status As PromptStatus, stringResult As String)
            Me.Status = status
            Me.StringResult = stringResult
        End Sub

        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property StringResult As String
    End Class
End Namespace
