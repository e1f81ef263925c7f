' Builds one sheet set database through the Sheet Set Manager COM components, keeping the manager,
' the open database and the subsets made so far in module fields that the functions share.
' CreateSheetSet must run first: it creates the manager, closes any database already open for the
' same file, creates and locks a new one and clears the subset list. shtsAddSubset, shtsAddSheet
' and shtsAddResourceFileLocation then edit that database, and CloseSheetSet unlocks and closes
' it. Each public function reports errors in a message box, skipping a message identical to the
' last one shown.
Option Compare Text

Imports System.Windows.Forms
Imports System.Reflection

Imports ACSMCOMPONENTS18Lib
Imports AcSmDatabase = ACSMCOMPONENTS18Lib.AcSmDatabase
Imports AcSmFileReference = ACSMCOMPONENTS18Lib.AcSmFileReference
Imports AcSmSheetSetMgr = ACSMCOMPONENTS18Lib.AcSmSheetSetMgr
Imports AcSmComponent = ACSMCOMPONENTS18Lib.AcSmComponent
Imports AcSmDatabaseLocker = ACSMCOMPONENTS18Lib.AcSmDatabaseLocker
Imports AcSmSheet = ACSMCOMPONENTS18Lib.AcSmSheet
Imports AcSmSheetView = ACSMCOMPONENTS18Lib.AcSmSheetView
Imports AcSmSheetSet = ACSMCOMPONENTS18Lib.AcSmSheetSet
Imports AcSmSubset = ACSMCOMPONENTS18Lib.AcSmSubset
Imports AcSmProject = ACSMCOMPONENTS18Lib.AcSmProject
Imports AcSmCustomPropertyValue = ACSMCOMPONENTS18Lib.AcSmCustomPropertyValue
Imports IAcSmResources = ACSMCOMPONENTS18Lib.IAcSmResources
Imports AcSmLockStatus = ACSMCOMPONENTS18Lib.AcSmLockStatus
Imports System.Runtime.InteropServices
Imports System.IO

Module aSheetSets18

#Region "Sheets"

    Private oSSMgr As IAcSmSheetSetMgr
    Private oDb As AcSmDatabase
    ''' <summary>
    ''' Pairs the name given to shtsAddSubset with the subset it created, so sheets can later be
    ''' placed by that name.
    ''' </summary>
    Private Structure MySubSet
        Public name As String
        Public subset As AcSmSubset
    End Structure
    ''' <summary>
    ''' Filled by shtsAddSubset and emptied by CreateSheetSet, so lookups only see subsets made for
    ''' the current sheet set.
    ''' </summary>
    Private mySubSets As List(Of MySubSet) = New List(Of MySubSet)
    ''' <summary>
    ''' Holds the last error text shown; all error handlers share it, so the same error twice in a
    ''' row from any function is displayed once.
    ''' </summary>
    Private msg As String


    '' Create a Sheet Set Database -- Function 
    Function CreateSheetSet(file As String, name As String, desc As String) As Boolean
        On Error GoTo ErrorTrap
        'Create the instance of the AcSmSheetSetMgr object.
        Const sheetSetMgrClassID As String = "7889CD73-6054-42B8-A3A3-12FEA1BE42A4"
        ' The manager is created late-bound from its COM class ID rather than with New.
        Dim sheetSetMgrType As Type = Type.GetTypeFromCLSID(New System.Guid(sheetSetMgrClassID))
        oSSMgr = Activator.CreateInstance(sheetSetMgrType)
        If oSSMgr Is Nothing Then
            MsgBox("Could not create Sheet Set Manager")
            Return False
        End If

        ' Close any already open Sheetset using the same database name
        Dim oOpenDb As AcSmDatabase = GetOpenSheetset(file)
        ' A failed lookup yields Nothing (see GetOpenSheetset), and then nothing is closed.
        If oOpenDb IsNot Nothing Then oSSMgr.Close(oOpenDb)

        '' Create a Sheet Set database for the file
        oDb = oSSMgr.CreateDatabase(file, "", True)
        ' The database is locked before its name and description are set; LockDatabase only locks
        ' when the status is unlocked.
        LockDatabase(oDb)

        '' Set the name and description of the created file 
        oDb.GetSheetSet().SetName(name)
        oDb.GetSheetSet().SetDesc(desc)

        ' Initialize the list of sub sets
        mySubSets.Clear()
        Return True
ErrorTrap:
        Dim newMsg As String = "(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - ")
        Dim currentMsg As String = ">> ERROR: " & newMsg
        ' Under Option Compare Text this comparison ignores case; an error matching the last one
        ' shown produces no second box.
        If currentMsg <> msg Then
            msg = currentMsg

            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        ' No later step runs on a sheet set that was not created.
        Return False
    End Function

    Private Function GetOpenSheetset(file As String) As IAcSmDatabase
        On Error Resume Next
        ' On Error Resume Next turns a failing lookup into a Nothing return, which CreateSheetSet
        ' treats as no open database.
        Return oSSMgr.FindOpenDatabase(file)
    End Function

    Function shtsAddSubset(name As String, desc As String) As Boolean
        On Error GoTo ErrorTrap
        '' Create a sub set of the database
        Dim subset As AcSmSubset = CreateSubset(oDb, name, desc)
        Dim s As New MySubSet() With {
            .name = name,
            .subset = subset
        }
        mySubSets.Add(s)
        Return True

ErrorTrap:
        Dim newMsg As String = ("(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - "))
        Dim currentMsg As String = ">> ERROR: " & newMsg
        If currentMsg <> msg Then
            msg = currentMsg
            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Return False
    End Function

    Function shtsAddSheet(subsetname As String, title As String, desc As String, number As String,
                             filename As String, layout As String) As Boolean
        On Error GoTo ErrorTrap
        ' add a new sheet
        Dim oComp As IAcSmComponent = Nothing
        oComp = FindMySubSet(subsetname)
        ' An empty or unknown subset name falls back to the database itself, so the sheet goes to
        ' the top level of the sheet set.
        If oComp Is Nothing Then oComp = oDb
        ImportASheet(oComp, title, desc, number, filename, layout)
        Return True

ErrorTrap:
        Dim newMsg As String = ("(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - "))
        Dim currentMsg As String = ">> ERROR: " & newMsg
        If currentMsg <> msg Then
            msg = currentMsg
            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        ' Resume Next continues after the failing statement, so a failure inside ImportASheet
        ' still reaches Return True.
        Resume Next
    End Function

    Function shtsAddResourceFileLocation(folder As String) As Boolean
        On Error GoTo ErrorTrap
        ' add a resource location to the database
        AddResourceFileLocation(oDb, folder)
        Return True

ErrorTrap:
        Dim newMsg As String = ("(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - "))
        Dim currentMsg As String = ">> ERROR: " & newMsg
        If currentMsg <> msg Then
            msg = currentMsg
            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Resume Next
    End Function

    'Close existing sheet set
    Function CloseSheetSet() As Boolean
        On Error GoTo ErrorTrap
        ' close the sheetset database
        UnlockDatabase(oDb)
        oSSMgr.Close(oDb)
        Return True

ErrorTrap:
        Dim newMsg As String = ("(" & Err.Number & ")  " & Replace(Err.Description, vbLf, " - "))
        Dim currentMsg As String = ">> ERROR: " & newMsg
        If currentMsg <> msg Then
            msg = currentMsg
            Dim currMethod As MethodBase = MethodBase.GetCurrentMethod()
            MsgBox(">> ERROR in " & currMethod.DeclaringType.Name & "." & currMethod.Name & ": " & vbTab & msg)
        End If
        Err.Clear()
        Resume Next
    End Function
    Private Function FindMySubSet(name As String) As AcSmSubset
        For Each s As MySubSet In mySubSets
            ' Matching ignores case under Option Compare Text, and when names repeat, the first
            ' subset added under that name is returned.
            If s.name = name Then Return s.subset
        Next
        Return Nothing
    End Function

#End Region

End Module
