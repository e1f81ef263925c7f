' Builds a sheet set file through the Sheet Set Manager COM API, in a fixed order of calls.
' CreateSheetSet makes the manager and the database, locks the database and resets the subset
' list. shtsAddSubset, shtsAddSheet and shtsAddResourceFileLocation then add to that one database,
' and CloseSheetSet unlocks and closes it. aSheetSets18 keeps the manager, the open database, the
' last error text and the subset list in module fields, so one sheet set is built at a time, while
' caSheets18 does the work on the passed objects. Option Compare Text makes string comparisons
' here ignore case, including subset lookup and the type-name check.
Option Compare Text

Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports ACSMCOMPONENTS18Lib

Namespace QUADETRA
Friend Module aSheetSets18

    ''' <summary>
    ''' Created anew by each CreateSheetSet; every other public call assumes CreateSheetSet ran
    ''' first and uses this and oDb.
    ''' </summary>
    Dim oSSMgr As IAcSmSheetSetMgr
    ''' <summary>
    ''' The database being built, which stays locked from CreateSheetSet until CloseSheetSet unlocks
    ''' it.
    ''' </summary>
    Dim oDb As AcSmDatabase
    ''' <summary>
    ''' Last error text shown. A handler shows a box only when its text differs, so the same error
    ''' repeated across calls appears once until a different one occurs.
    ''' </summary>
    Dim msg As String

    ''' <summary>
    ''' Subsets created since the last CreateSheetSet, kept under the name given to shtsAddSubset so
    ''' shtsAddSheet can find them; duplicate names are not checked.
    ''' </summary>
    Dim mySubSets As New List(Of MySubSet)
    Private Structure MySubSet
        Public name As String
        Public subset As AcSmSubset
    End Structure

    Function CreateSheetSet(file As String, name As String, desc As String) As Boolean
        On Error GoTo ErrorHandler
        oSSMgr = New AcSmSheetSetMgrClass()
        If oSSMgr Is Nothing Then
            MsgBox("Could not create Sheet Set Manager")
            Return False
        End If

        ' An open database for the same file is closed first so CreateDatabase starts afresh;
        ' GetOpenSheetset gives Nothing if the lookup raises an error.
        Dim oSSDb As AcSmDatabase = GetOpenSheetset(file)
        If Not oSSDb Is Nothing Then
            oSSMgr.Close(oSSDb)
        End If

        oDb = oSSMgr.CreateDatabase(file, "", True)

        ' The result is ignored: a database that is already locked is left as it is and no new
        ' lock is taken.
        caSheets18.LockDatabase(oDb)
        oDb.GetSheetSet().SetName(name)
        oDb.GetSheetSet().SetDesc(desc)

        ' Drops names from an earlier sheet set, so shtsAddSheet cannot place sheets into a subset
        ' of a database that is no longer open.
        mySubSets.Clear()
        Return True

' Each handler clears the error. This one and shtsAddSubset's then return False; the others resume
' at the statement after the one that failed, so the function goes on instead of stopping.
ErrorHandler:
        ' Example: error 5 with description "a" & vbLf & "b" gives ">> ERROR: (5)  a - b", which
        ' is compared with msg before any box is shown.
        Dim s As String = "(" & Err.Number & ")  " &
              Replace(Err.Description, vbLf, " - ")
        Dim t As String = ">> ERROR: " & s
        If (t <> msg) Then
            msg = t
            ' Reflection names the method whose handler runs, so the box tells which call failed.
            Dim currMethod As System.Reflection.MethodBase =
                     System.Reflection.MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name &
                    "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Return False
    End Function

    Private Function GetOpenSheetset(file As String) As IAcSmDatabase
        On Error Resume Next
        ' With Resume Next, an error here skips the Return and the function yields Nothing.
        Return oSSMgr.FindOpenDatabase(file)
    End Function

#Region "Sheetset"
    Function shtsAddSubset(name As String, desc As String) As Boolean
        On Error GoTo ErrorHandler
        Dim subset As AcSmSubset
        ' Only the name and description are passed, so the subset saves new sheets beside the
        ' sheet set file, has no default template and does not prompt for one.
        subset = caSheets18.CreateSubset(oDb, name, desc)

        Dim v As MySubSet
        v = New MySubSet
        v.name = name
        v.subset = subset
        mySubSets.Add(v)
        Return True

ErrorHandler:
        Dim s As String = "(" & Err.Number & ")  " &
              Replace(Err.Description, vbLf, " - ")
        Dim t As String = ">> ERROR: " & s
        If (t <> msg) Then
            msg = t
            Dim currMethod As System.Reflection.MethodBase =
                     System.Reflection.MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name &
                    "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Return False
    End Function

    Function shtsAddSheet(subsetname As String, title As String, desc As String, number As String, filename As String, layout As String) As Boolean
        On Error GoTo ErrorHandler
        Dim mySet As IAcSmComponent = Nothing

        ' The lookup ignores case and takes the first matching entry; an unknown name puts the
        ' sheet at the top level of the sheet set instead of failing.
        mySet = FindMySubSet(subsetname)
        If mySet Is Nothing Then
            mySet = oDb
        End If

        caSheets18.ImportASheet(mySet, title, desc, number, filename, layout)
        Return True

ErrorHandler:
        Dim s As String = "(" & Err.Number & ")  " &
              Replace(Err.Description, vbLf, " - ")
        Dim t As String = ">> ERROR: " & s
        If (t <> msg) Then
            msg = t
            Dim currMethod As System.Reflection.MethodBase =
                     System.Reflection.MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name &
                    "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        ' After an error in ImportASheet, Resume Next lands on Return True, so the caller gets
        ' True whether or not the import worked.
        Resume Next
    End Function

    Function shtsAddResourceFileLocation(folder As String) As Boolean
        On Error GoTo ErrorHandler
        caSheets18.AddResourceFileLocation(oDb, folder)
        Return True
ErrorHandler:
        Dim s As String = "(" & Err.Number & ")  " &
              Replace(Err.Description, vbLf, " - ")
        Dim t As String = ">> ERROR: " & s
        If (t <> msg) Then
            msg = t
            Dim currMethod As System.Reflection.MethodBase =
                     System.Reflection.MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name &
                    "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Resume Next
    End Function

    Function CloseSheetSet() As Boolean
        On Error GoTo ErrorHandler
        ' If unlocking raises an error, the handler resumes at the Close call, so the database is
        ' still closed.
        caSheets18.UnlockDatabase(oDb)
        oSSMgr.Close(oDb)
        Return True

ErrorHandler:
        Dim s As String = "(" & Err.Number & ")  " &
              Replace(Err.Description, vbLf, " - ")
        Dim t As String = ">> ERROR: " & s
        If (t <> msg) Then
            msg = t
            Dim currMethod As System.Reflection.MethodBase =
                     System.Reflection.MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name &
                    "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Resume Next
    End Function

    Private Function FindMySubSet(name As String) As AcSmSubset
        For Each v In mySubSets
            If v.name = name Then
                Return v.subset
            End If
        Next
        Return Nothing
    End Function
#End Region

End Module

Friend Module caSheets18
    ''' <summary>
    ''' Locks only a fully unlocked database and returns True; any other status returns False with
    ''' no change.
    ''' </summary>
    Function LockDatabase(ByVal oSheetDb As AcSmDatabase) As Boolean
        ' Check to see if the database is unlocked
        If oSheetDb.GetLockStatus() = AcSmLockStatus.AcSmLockStatus_UnLocked Then
            ' Lock the database
            oSheetDb.LockDb(oSheetDb)
            LockDatabase = True
        Else
            LockDatabase = False
        End If
    End Function

    ''' <summary>
    ''' Unlocks only a lock held locally; a database that is unlocked or locked elsewhere is left
    ''' alone and False is returned.
    ''' </summary>
    Function UnlockDatabase(ByVal oSheetDb As AcSmDatabase) As Boolean
        ' Check for a locked database
        If oSheetDb.GetLockStatus() = AcSmLockStatus.AcSmLockStatus_Locked_Local Then
            ' Unlock the database 
            oSheetDb.UnlockDb(oSheetDb, True)
            UnlockDatabase = True
        Else
            UnlockDatabase = False
        End If
    End Function

    Function CreateSubset(ByVal oSheetDb As AcSmDatabase, ByVal strName As String, ByVal strDesc As String, Optional ByVal strNewSheetLocation As String = "", Optional ByVal strNewSheetDWTLocation As String = "", Optional ByVal strNewSheetDWTLayout As String = "", Optional ByVal bPromptForDWT As Boolean = False) As AcSmSubset
        ' Create a new subset.
        Dim oSubset As AcSmSubset = oSheetDb.GetSheetSet.CreateSubset(strName, strDesc)

        ' Start with setting the subset new sheet creation path.
        Dim oNewSheetLoc As IAcSmFileReference
        Dim strPath As String
        ' Keeps the database path up to and including its last separator. For "C:\proj\set.dst",
        ' InStrRev gives 8 and Mid returns "C:\proj\". With no separator the length is 0 and the
        ' result is empty.
        strPath = Mid(oSheetDb.GetFileName, 1, InStrRev(oSheetDb.GetFileName, IO.Path.DirectorySeparatorChar))
        oNewSheetLoc = oSubset.GetNewSheetLocation
        If strNewSheetLocation <> "" Then
            oNewSheetLoc.SetFileName(strNewSheetLocation)
        Else
            oNewSheetLoc.SetFileName(strPath)
        End If

        ' Save the new sheet creation path for the subset.
        oSubset.SetNewSheetLocation(oNewSheetLoc)

        ' Set the default template.
        Dim oDefDwtLayout As AcSmAcDbLayoutReference
        oDefDwtLayout = oSubset.GetDefDwtLayout()

        ' The template layout is written only when a template file is given, so a layout name
        ' given on its own is ignored.
        If strNewSheetDWTLocation <> "" Then
            oDefDwtLayout.SetFileName(strNewSheetDWTLocation)
            oDefDwtLayout.SetName(strNewSheetDWTLayout)
            oSubset.SetDefDwtLayout(oDefDwtLayout)
        End If

        ' Set the prompt for DWT flag.
        oSubset.SetPromptForDwt(bPromptForDWT)

        Return oSubset
    End Function

    Function ImportASheet(ByVal oComp As IAcSmComponent, ByVal strTitle As String, ByVal strDesc As String, ByVal strNumber As String, ByVal strFileName As String, ByVal strLayout As String) As AcSmSheet
        Dim oSheet As AcSmSheet
        Dim oSubset As New AcSmSubset
        Dim oDB As New AcSmDatabase
        Dim oLayoutRef As New AcSmAcDbLayoutReference

        ' Initialize the layout refence to reference the file and layout
        oLayoutRef.InitNew(oComp)
        ' GetTypeName tells a subset from the database root; any component that is not a subset is
        ' treated as the database.
        If oComp.GetTypeName() = "AcSmSubset" Then
            oSubset = oComp
            oLayoutRef.SetFileName(strFileName)
            oLayoutRef.SetName(strLayout)
            oSheet = oSubset.ImportSheet(oLayoutRef)
        Else
            oDB = oComp
            oLayoutRef.SetFileName(strFileName)
            oLayoutRef.SetName(strLayout)
            oSheet = oDB.GetSheetSet.ImportSheet(oLayoutRef)
        End If

        ' Modify the properties of the imported sheet
        oSheet.SetName(strTitle)
        oSheet.SetDesc(strDesc)
        oSheet.SetTitle(strTitle)
        oSheet.SetNumber(strNumber)

        ' Place the sheet in a sheet subset
        If oComp.GetTypeName() = "AcSmSubset" Then
            oSubset.InsertComponentAfter(oSheet, Nothing)
        Else
            oDB.GetSheetSet.InsertComponentAfter(oSheet, Nothing)
        End If

        ' Return the sheet object
        Return oSheet
    End Function

    Sub AddResourceFileLocation(ByVal sheetSetDatabase As AcSmDatabase,
                                ByVal resourceLoc As String)
        Dim resourceFile As AcSmFileReference
        resourceFile = New AcSmFileReferenceClass()

        Dim lResources As IAcSmResources
        lResources = sheetSetDatabase.GetSheetSet.GetResources

        ' InitNew makes the database the owner of the reference before its path is set and it
        ' joins the resource list; adding the same folder twice is not prevented.
        resourceFile.InitNew(sheetSetDatabase)

        resourceFile.SetFileName(resourceLoc)
        lResources.Add(resourceFile)
    End Sub

End Module
End Namespace
