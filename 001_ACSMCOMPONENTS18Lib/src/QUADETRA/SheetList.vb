' Builds an AutoCAD sheet set file from every drawing in one folder. CreateSheetSetForFolder gets
' the application and its version, builds the fixed subset list, then reads each drawing's summary
' properties and non-model layouts into sheet records. While it reads them, it counts the sheets
' in each subset. Only subsets that have sheets, plus every sheet, are passed to aSheetSets18 to
' write the .dst file. CollectSubsets must run before CollectSheets, because CollectSheets updates
' the module-level subsets list. Option Compare Text makes the = and Like tests in this module
' case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Reflection
Imports acApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace QUADETRA
Public Module SheetList

    Public myApp
    ''' <summary>
    ''' Holds the first two characters of the application version. GetAcadApplication sets it, and
    ''' CollectSheets needs it to build the ObjectDBX ProgID.
    ''' </summary>
    Dim acadVersion As String
    Dim subsets As New List(Of c5dSheetSubset)
    Dim sheets As New List(Of c5dSheet)

    ''' <summary>
    ''' Holds the last error text that was shown, so an error repeated on later lines is reported
    ''' only once.
    ''' </summary>
    Dim msg As String

    Private Structure c5dSheet
        Implements IComparable(Of c5dSheet)
        Dim filename As String
        Dim layoutnr As Integer
        Dim layoutname As String
        Dim dwgCode As String
        Dim dwgTitle As String
        Dim dwgDesc As String
        Dim subsetname As String
        Dim dwgnr As String

        ''' <summary>
        ''' Orders sheets by the adjusted drawing number, then by layout tab order, then by title.
        ''' For example, "A1-069" comes before "A1-087", whatever their tab orders are.
        ''' </summary>
        Public Function CompareTo(other As c5dSheet) As Integer Implements IComparable(Of c5dSheet).CompareTo
            If dwgnr = other.dwgnr Then
                If layoutnr = other.layoutnr Then
                    Return String.Compare(dwgTitle, other.dwgTitle)
                Else
                    Return layoutnr - other.layoutnr
                End If
            Else
                Return String.Compare(dwgnr, other.dwgnr)
            End If
        End Function
    End Structure

    ''' <summary>
    ''' cntSheets starts at zero and is raised by CollectSheets for each drawing whose group matches
    ''' the subset name.
    ''' </summary>
    Private Structure c5dSheetSubset
        Dim code As String
        Dim name As String
        Dim desc As String
        Dim cntSheets As Integer
    End Structure


    Public Sub GetAcadApplication()
        If myApp Is Nothing Then
            myApp = acApp.AcadApplication
        End If
        acadVersion = Mid(myApp.Version, 1, 2)
    End Sub

    Public Sub CreateSheetSetForFolder(name As String, folder As String)
        On Error GoTo ERR_
        GetAcadApplication()
        Dim dstFile As String = Path.Combine(folder, name & ".dst")
        subsets = CollectSubsets()
        sheets = CollectSheets(folder)
        If File.Exists(dstFile) Then File.Delete(dstFile)
        If aSheetSets18.CreateSheetSet(dstFile, name, name & " Sheet Set") Then
            For Each subset In subsets
                ' Subsets with no matching drawings are left out of the sheet set.
                If subset.cntSheets > 0 Then
                    aSheetSets18.shtsAddSubset(subset.name, subset.desc)
                End If
            Next
            For Each sh In sheets
                aSheetSets18.shtsAddSheet(sh.subsetname, sh.dwgTitle, sh.dwgDesc, sh.dwgCode, sh.filename, sh.layoutname)
            Next
            aSheetSets18.shtsAddResourceFileLocation(folder)
            aSheetSets18.CloseSheetSet()
        End If
        ' Removes the .ds$ file left next to the new sheet set.
        Dim dsFile As String = Path.Combine(folder, name & ".ds$")
        If File.Exists(dsFile) Then File.Delete(dsFile)
        Exit Sub
ERR_:
        Dim ERR_MSG As String = "(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - ")
        Dim errMsg As String = ">> ERROR: " & ERR_MSG
        If errMsg <> msg Then
            msg = errMsg
            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        ' Resume Next goes on after the failing statement, so later steps still run after an
        ' error.
        Resume Next
    End Sub

    Private Function CollectSubsets() As List(Of c5dSheetSubset)
        On Error Resume Next
        Dim subsetNames As New List(Of String)
        subsetNames.Add("System Grid")
        subsetNames.Add("Named Areas")
        subsetNames.Add("Routing Spaces")
        subsetNames.Add("Popouts")
        subsetNames.Add("General")
        subsetNames.Add("Architectural")
        subsetNames.Add("Mechanical")
        subsetNames.Add("Electrical")
        subsetNames.Add("Misc Utilities")
        subsetNames.Add("Structural")
        subsetNames.Add("Custom")
        Dim subsets As New List(Of c5dSheetSubset)
        For Each subsetName As String In subsetNames
            Dim desc As String = subsetName
            ' For example, "Misc Utilities" becomes "Misc Utility Drawings", "Named Areas" becomes
            ' "Named Area Drawings" and "System Grid" becomes "System Grid Drawings".
            If Right(desc, 3) = "ies" Then desc = Left(desc, Len(desc) - 3) & "y"
            If Right(desc, 1) = "s" Then desc = Left(desc, Len(desc) - 1)
            desc = desc & " Drawings"
            Dim tmp As New c5dSheetSubset
            tmp.code = Left(subsetName, 1)
            tmp.name = GetValidString(subsetName)
            tmp.desc = desc
            subsets.Add(tmp)
        Next
        Return subsets
    End Function

    Private Function CollectSheets(fldr As String) As List(Of c5dSheet)
        ' When a file or property read fails, only that statement is skipped, and the loop moves
        ' on.
        On Error Resume Next
        Dim sheetItems As New List(Of c5dSheet)
        Dim files As String() = Directory.GetFiles(fldr, "*.dwg")
        For cnt As Integer = 1 To files.Length
            Dim myFileInfo As New FileInfo(files(cnt - 1))
            Dim filename As String = Path.GetFullPath(files(cnt - 1))

            Dim dwgdb, db
            dwgdb = Nothing
            ' A drawing already open in the editor is read from that document. Other drawings are
            ' opened in the background through ObjectDBX.
            For Each db In myApp.Documents
                If db.fullname = myFileInfo.FullName Then
                    dwgdb = db
                    Exit For
                End If
            Next

            If dwgdb Is Nothing Then
                db = myApp.GetInterfaceObject("ObjectDBX.AxDbDocument." & acadVersion)
                db.Open(filename)
                dwgdb = db
            End If

            Dim dwgGroup As String = ""
            Dim dwgCode As String = ""
            Dim dwgTitle As String = dwgdb.SummaryInfo.title
            Dim dwgDesc As String = dwgdb.SummaryInfo.description
            ' If the key is missing or the call fails, dwgGroup and dwgCode stay as empty strings.
            dwgdb.SummaryInfo.GetCustomByKey("Drawing Group", dwgGroup)
            dwgdb.SummaryInfo.GetCustomByKey("Drawing Code", dwgCode)

            If dwgTitle = "" Then dwgTitle = System.IO.Path.GetFileNameWithoutExtension(filename)
            Dim subsetname As String = Nothing
            For ind As Integer = 0 To subsets.Count - 1
                Dim ss As c5dSheetSubset = subsets(ind)
                ' If no subset name matches the group, subsetname stays Nothing.
                If dwgGroup = ss.name Then
                    subsetname = ss.name
                    ss.cntSheets = ss.cntSheets + 1
                    subsets(ind) = ss
                    Exit For
                End If
            Next
            Dim DWGNR As String = dwgCode
            ' Codes of the form "?1-" but not "?1-000" have characters 5 and 6 inverted against
            ' 99, which reverses their sort order. For example, "E1-012" becomes "E1-0" & "87" =
            ' "E1-087", and "A1-030-x" becomes "A1-069-x".
            If DWGNR Like "?1-*" AndAlso Not DWGNR Like "?1-000*" Then
                DWGNR = Left(DWGNR, 4) & Format(99 - CInt(Mid(DWGNR, 5, 2)), "00") & Mid(DWGNR, 7)
            End If

            ' Each paper-space layout becomes its own sheet, and the Model tab is skipped.
            For li As Integer = 0 To dwgdb.layouts.count - 1
                Dim layout = dwgdb.layouts(li)
                If Not layout.Name = "Model" Then
                    Dim tmp As New c5dSheet
                    tmp.filename = filename
                    ' The altered number is used only for sorting; the raw code in dwgCode
                    ' becomes the sheet number.
                    tmp.dwgnr = DWGNR
                    tmp.dwgCode = GetValidString(dwgCode)
                    tmp.dwgTitle = GetValidString(dwgTitle)
                    tmp.dwgDesc = dwgDesc
                    tmp.subsetname = GetValidString(subsetname)
                    tmp.layoutnr = layout.TabOrder
                    tmp.layoutname = layout.Name
                    sheetItems.Add(tmp)
                End If
            Next
            dwgdb = Nothing
        Next
        ' Sorts with c5dSheet.CompareTo, so sheets reach the sheet set in drawing-number order.
        sheetItems.Sort()
        Return sheetItems
    End Function

    Public Function GetValidString(str As String) As String
        Dim res As String = str
        ' Replaces the double quote, slashes, angle brackets, pipe, colon, semicolon, comma,
        ' backtick, question mark, asterisk, equals sign and the path separator with an
        ' underscore. For example, "A/B: C" becomes "A_B_ C".
        Dim vChar As String = Chr(34) & "\/<>|:;,`?*=" & Path.DirectorySeparatorChar
        For x As Integer = 1 To Len(vChar)
            res = Replace(res, Mid(vChar, x, 1), "_")
        Next
        Return res
    End Function

End Module
End Namespace
