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

Module caSheets19
    ' Locks the database for editing
    Public Function LockDatabase(oSheetDb As AcSmDatabase) As Boolean
        ' Only an unlocked database is locked. Any other lock status returns False and leaves the
        ' database as it is.
        If oSheetDb.GetLockStatus() = AcSmLockStatus.AcSmLockStatus_UnLocked Then
            oSheetDb.LockDb(oSheetDb)
            Return True
        End If
        Return False
    End Function
    ' Unlocks the database after editing
    Public Function UnlockDatabase(oSheetDb As AcSmDatabase) As Boolean
        ' Only a lock held locally is released, and True commits the changes made while it was
        ' locked. Any other status returns False without change.
        If oSheetDb.GetLockStatus() = AcSmLockStatus.AcSmLockStatus_Locked_Local Then
            oSheetDb.UnlockDb(oSheetDb, True)
            Return True
        End If
        Return False
    End Function

    ' Create a Subset in controlled database
    Public Function CreateSubset(oSheetDb As AcSmDatabase, strName As String, strDesc As String, _
                                  Optional strNewSheetLocation As String = "", Optional strNewSheetDWTLocation As String = "", Optional strNewSheetDWTLayout As String = "", Optional bPromptForDWT As Boolean = False) As AcSmSubset
        ' Create the subset
        Dim oSubSet As AcSmSubset = oSheetDb.GetSheetSet().CreateSubset(strName, strDesc)

        ' If there is a drawing file associated with the database then set the location new sheets to be the same location
        Dim sDrawDir As String = Mid(oSheetDb.GetFileName(), 1, InStrRev(oSheetDb.GetFileName(), IO.Path.DirectorySeparatorChar))

        ' Set the New Sheet Location
        Dim oNewSheetLocation As IAcSmFileReference = oSubSet.GetNewSheetLocation()
        ' sDrawDir is the folder of the database file, keeping the final separator. For example,
        ' "C:\Sets\Plan.dst" gives "C:\Sets\". A file name without a separator gives an empty
        ' string.
        If strNewSheetLocation <> "" Then
            ' A new sheet location has been specified so use that path
            oNewSheetLocation.SetFileName(strNewSheetLocation)
        Else
            ' Use the path of the controlling database as the default
            oNewSheetLocation.SetFileName(sDrawDir)
        End If
        ' The edited reference is stored back on the subset.
        oSubSet.SetNewSheetLocation(oNewSheetLocation)

        Dim oDwtLayoutRef As AcSmAcDbLayoutReference = oSubSet.GetDefDwtLayout()

        ' Template settings are written only when a template path is given. Otherwise the layout
        ' name argument is not used.
        If strNewSheetDWTLocation <> "" Then
            'A drawing template path and layout has been specified so set the properties on the subset
            oDwtLayoutRef.SetFileName(strNewSheetDWTLocation)
            oDwtLayoutRef.SetName(strNewSheetDWTLayout)
            oSubSet.SetDefDwtLayout(oDwtLayoutRef)
        End If

        '' Set whether to prompt for a DWT
        oSubSet.SetPromptForDwt(bPromptForDWT)

        ' Return the subset
        Return oSubSet

    End Function


    '' Import a new Sheet - Function
    ' The component could be a subset or  the database
    Public Function ImportASheet(oComp As IAcSmComponent, strTitle As String,
                                    strDesc As String, strNumber As String,
                                    strFileName As String, strLayout As String) As AcSmSheet
        ' The three objects are created from their class IDs at run time.
        Const subsetClassID As String = "67216A8C-511A-42F1-8129-A4831F29CAF3"
        Const databaseClassID As String = "E519390B-4446-42A2-8DC6-831C23A7B39B"
        Const layoutRefClassID As String = "76C3138F-E2FC-4905-977E-4032E827EF64"
        Dim oNewSheet As AcSmSheet
        Dim subsetType As Type = Type.GetTypeFromCLSID(New System.Guid(subsetClassID))
        Dim oSubset As AcSmSubset
        oSubset = Activator.CreateInstance(subsetType)
        Dim databaseType As Type = Type.GetTypeFromCLSID(New System.Guid(databaseClassID))
        Dim db As AcSmDatabase
        db = Activator.CreateInstance(databaseType)
        Dim layoutRefType As Type = Type.GetTypeFromCLSID(New System.Guid(layoutRefClassID))
        Dim oLayout As AcSmAcDbLayoutReference
        oLayout = Activator.CreateInstance(layoutRefType)

        '' Find the drawing and the layout within a drawing
        ' Create a layout reference object
        oLayout.InitNew(oComp)
        ' Because of Option Compare Text, this type name test ignores case. Any component that is
        ' not a subset is handled as the database.
        If oComp.GetTypeName() = "AcSmSubset" Then

            oSubset = DirectCast(oComp, AcSmSubset)
            ' The layout reference was initialized with the component as its owner before the
            ' drawing file and layout name are set.
            oLayout.SetFileName(strFileName)  ' this is the drawing file
            oLayout.SetName(strLayout)  ' this is the name of the layout to be imported

            '' Import the new sheet
            oNewSheet = oSubset.ImportSheet(oLayout)
        Else
            ' oComp must be a database here, since every non-subset component ends up in this
            ' branch.
            db = oComp
            oLayout.SetFileName(strFileName)
            oLayout.SetName(strLayout)

            oNewSheet = db.GetSheetSet().ImportSheet(oLayout)
        End If

        '' Assign the Title, Number and Description to the Sheet properties
        oNewSheet.SetName(strTitle)
        oNewSheet.SetDesc(strDesc)
        ' The title is also used as the sheet's name.
        oNewSheet.SetTitle(strTitle)
        oNewSheet.SetNumber(strNumber)


        '' Place the Sheet within the Sheet Set
        ' Pass in nulls to indicate I want to add to end of list of subcomponents
        ' This code places the new Sheet At The End Of A Subset If The Component is a Subset, Otherwise it adds to the end of the database
        If oComp.GetTypeName() = "AcSmSubset" Then
            oSubset.InsertComponentAfter(oNewSheet, Nothing)
        Else
            db.GetSheetSet().InsertComponentAfter(oNewSheet, Nothing)
        End If

        Return oNewSheet
    End Function

    ' Add a Resource File Location to the Sheet Set
    Public Sub AddResourceFileLocation(sheetSetDatabase As AcSmDatabase, resourceLoc As String)
        ' Add resource info to Sheet Set
        Const fileRefClassID As String = "B76A05EF-0798-43E0-BE89-B064295B3A3A"
        Dim fileRefType As Type = Type.GetTypeFromCLSID(New System.Guid(fileRefClassID))
        Dim resourceFile As AcSmFileReference
        resourceFile = Activator.CreateInstance(fileRefType)


        Dim resources As IAcSmResources = sheetSetDatabase.GetSheetSet().GetResources()

        ' The file reference gets the database as its owner before its folder is set and it is
        ' added to the resources.
        resourceFile.InitNew(sheetSetDatabase)
        resourceFile.SetFileName(resourceLoc)
        resources.Add(resourceFile)
    End Sub

End Module
