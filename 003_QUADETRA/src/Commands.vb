' Defines the 5DSHEETSET command. It asks at the AutoCAD command line for a sheet set name and
' then a drawing folder, and passes both strings to SheetList.CreateSheetSetForFolder. Cancelling
' or entering nothing at either prompt ends the command before that call.
Imports System
Imports System.Runtime.InteropServices
Imports System.Resources
Imports Autodesk.AutoCAD.Runtime
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime.Interop


Public Class Commands

    ''' <summary>
    ''' The Session flag runs the command in the application context rather than in one document's
    ''' context.
    ''' </summary>
    <CommandMethod("5DSHEETSET", CommandFlags.Session)>
    Public Shared Sub C5dSheetSetCommand()
        On Error Resume Next
        Dim ed As Autodesk.AutoCAD.EditorInput.Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim promptOptions = New Autodesk.AutoCAD.EditorInput.PromptStringOptions( _
                  vbLf & "SheetSet name:")
        ' With spaces disallowed, the space bar ends input like Enter, so a typed value cannot
        ' contain spaces.
        promptOptions.AllowSpaces = False
        Dim nameResult As Autodesk.AutoCAD.EditorInput.PromptResult = _
                  ed.GetString(promptOptions)
        If nameResult.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK OrElse nameResult.StringResult = "" Then Exit Sub
        ' The options object from the first prompt is reused with a new message.
        promptOptions.Message = vbLf & "Drawing folder:"
        promptOptions.AllowSpaces = False
        Dim folderResult As Autodesk.AutoCAD.EditorInput.PromptResult = _
                ed.GetString(promptOptions)
        If folderResult.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK OrElse folderResult.StringResult = "" Then Exit Sub
        Dim folder As String = folderResult.StringResult
        Dim sheetSetName As String = nameResult.StringResult
        SheetList.CreateSheetSetForFolder(sheetSetName, folder)
    End Sub
End Class
