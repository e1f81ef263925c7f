Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Namespace QUADETRA
Public Class Commands
    <CommandMethod("5DSHEETSET", CommandFlags.Session)>
    Public Shared Sub C5dSheetSetCommand()
        On Error Resume Next

        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor

        ' With AllowSpaces off, a space ends input as Enter does, so the name and the folder
        ' cannot contain spaces.
        Dim sgr As New PromptStringOptions(vbLf & "SheetSet name:")
        sgr.AllowSpaces = False
        Dim sgr_result As PromptResult = ed.GetString(sgr)
        If sgr_result.Status <> PromptStatus.OK OrElse sgr_result.StringResult = "" Then Exit Sub

        Dim fgr As New PromptStringOptions(vbLf & "Drawing folder:")
        fgr.AllowSpaces = False
        Dim fgr_result As PromptResult = ed.GetString(fgr)
        If fgr_result.Status <> PromptStatus.OK OrElse fgr_result.StringResult = "" Then Exit Sub

        Dim sheetset_name As String = sgr_result.StringResult
        Dim folder As String = fgr_result.StringResult

        SheetList.CreateSheetSetForFolder(sheetset_name, folder)
    End Sub

End Class
End Namespace
