Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Namespace QUADETRA
Public Class Commands
    ''' <summary>
    ''' Registered as a session command, so it runs in the application context rather than inside
    ''' one document's command context.
    ''' </summary>
    <CommandMethod("5DSHEETSET", CommandFlags.Session)>
    Public Shared Sub C5dSheetSetCommand()
        ' Any runtime error moves on to the next statement, so a failed step never stops the
        ' command with an error message.
        On Error Resume Next

        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor

        ' With AllowSpaces off, a space ends input as Enter does, so the name and the folder
        ' cannot contain spaces.
        Dim nameOptions As New PromptStringOptions(vbLf & "SheetSet name:")
        nameOptions.AllowSpaces = False
        Dim nameResult As PromptResult = ed.GetString(nameOptions)
        ' Cancel, Escape or an empty answer ends the command before the folder is asked for, and
        ' the folder prompt below keeps the same rule.
        If nameResult.Status <> PromptStatus.OK OrElse nameResult.StringResult = "" Then Exit Sub

        Dim folderOptions As New PromptStringOptions(vbLf & "Drawing folder:")
        folderOptions.AllowSpaces = False
        Dim folderResult As PromptResult = ed.GetString(folderOptions)
        If folderResult.Status <> PromptStatus.OK OrElse folderResult.StringResult = "" Then Exit Sub

        Dim sheetSetName As String = nameResult.StringResult
        Dim folder As String = folderResult.StringResult

        ' Both answers are passed unchanged, with the name first and the folder second.
        SheetList.CreateSheetSetForFolder(sheetSetName, folder)
    End Sub

End Class
End Namespace
