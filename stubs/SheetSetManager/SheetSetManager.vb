' A plain stand-in for AutoCAD's Sheet Set Manager, a COM server that can't be had here: the classes
' that the plug-ins create and the objects those hand out, with the members the plug-ins call. It is
' compiled into the ACSMCOMPONENTS18Lib interop assembly, beside the CoClass interfaces it serves.
' A database writes its empty sheet set to its file when it is created, then keeps the set in memory;
' unlocked with commit, it writes it to its file again. The file is XML:
'   <SheetSet name desc>, holding in order <Subset name desc newSheetLocation> (with its sheets inside)
'   and <Sheet name desc title number drawing layout>, then one <ResourceLocation> a resource location.
' Members that no caller uses throw NotImplementedException.

Namespace ACSMCOMPONENTS18Lib

    Public Class AcSmSheetSetMgrClass
        Implements IAcSmSheetSetMgr

        ''' <summary>AutoCAD has one manager: its open databases are shared by all instances.</summary>
        Private Shared ReadOnly openDatabases As New List(Of AcSmDatabase)()

        ''' <summary>
        ''' templatefilename and bAlwaysCreate are ignored in this stub, while the Sheet Set Manager
        ''' fills the new sheet set from the template file it is given.
        ''' </summary>
        Public Function CreateDatabase(filename As String, templatefilename As String, bAlwaysCreate As Boolean) As AcSmDatabase Implements IAcSmSheetSetMgr.CreateDatabase
            If FindOpenDatabase(filename) IsNot Nothing Then Throw New InvalidOperationException("The sheet set is open already: " & filename)
            Dim db As New AcSmDatabaseClass()
            db.SetFileName(filename)
            DirectCast(db.GetSheetSet(), AcSmSheetSetClass).ToXml().Save(filename)
            openDatabases.Add(db)
            Return db
        End Function

        Public Function FindOpenDatabase(filename As String) As AcSmDatabase Implements IAcSmSheetSetMgr.FindOpenDatabase
            Return openDatabases.Find(Function(db) db.GetFileName() = filename)
        End Function

        Public Sub Close(db As AcSmDatabase) Implements IAcSmSheetSetMgr.Close
            openDatabases.Remove(db)
        End Sub
    End Class

    Public Class AcSmDatabaseClass
        Inherits SmComponent
        Implements AcSmDatabase

        Private fileName As String
        Private ReadOnly sheetSet As New AcSmSheetSetClass()
        Private lockStatus As AcSmLockStatus = AcSmLockStatus.AcSmLockStatus_UnLocked

        Public Sub New()
            sheetSet.InitNew(Me)
        End Sub

        Public Overrides Function GetTypeName() As String Implements IAcSmDatabase.GetTypeName
            Return "AcSmDatabase"
        End Function

        Public Function GetFileName() As String Implements IAcSmDatabase.GetFileName
            Return fileName
        End Function

        Public Sub SetFileName(newVal As String) Implements IAcSmDatabase.SetFileName
            fileName = newVal
        End Sub

        Public Function GetSheetSet() As AcSmSheetSet Implements IAcSmDatabase.GetSheetSet
            Return sheetSet
        End Function

        Public Function GetLockStatus() As AcSmLockStatus Implements IAcSmDatabase.GetLockStatus
            Return lockStatus
        End Function

        Public Sub LockDb(pObject As Object) Implements IAcSmDatabase.LockDb
            If lockStatus <> AcSmLockStatus.AcSmLockStatus_UnLocked Then Throw New InvalidOperationException("The sheet set is locked already")
            lockStatus = AcSmLockStatus.AcSmLockStatus_Locked_Local
        End Sub

        Public Sub UnlockDb(pObject As Object, Optional bCommit As Boolean = True) Implements IAcSmDatabase.UnlockDb
            If lockStatus <> AcSmLockStatus.AcSmLockStatus_Locked_Local Then Throw New InvalidOperationException("The sheet set is not locked")
            If bCommit Then
                sheetSet.ToXml().Save(fileName)
            End If
            lockStatus = AcSmLockStatus.AcSmLockStatus_UnLocked
        End Sub

        ''' <summary>
        ''' Forwards to a base member that only throws, so this fails on this stub, as do
        ''' GetIsDirty, Load, Save, GetDatabase, GetObjectId, Clear, GetDirectlyOwnedObjects and
        ''' GetCustomPropertyBag; the Sheet Set Manager's database answers all of these.
        ''' </summary>
        Public Overrides Function GetClassID() As Guid Implements IAcSmDatabase.GetClassID
            Return MyBase.GetClassID()
        End Function

        Public Overrides Function GetIsDirty() As Boolean Implements IAcSmDatabase.GetIsDirty
            Return MyBase.GetIsDirty()
        End Function

        Public Overrides Sub Load(pFiler As AcSmDSTFiler) Implements IAcSmDatabase.Load
            MyBase.Load(pFiler)
        End Sub

        Public Overrides Sub Save(pFiler As AcSmDSTFiler) Implements IAcSmDatabase.Save
            MyBase.Save(pFiler)
        End Sub

        Public Overrides Sub InitNew(pOwner As IAcSmPersist) Implements IAcSmDatabase.InitNew
            MyBase.InitNew(pOwner)
        End Sub

        Public Overrides Function GetOwner() As IAcSmPersist Implements IAcSmDatabase.GetOwner
            Return MyBase.GetOwner()
        End Function

        Public Overrides Sub SetOwner(pOwner As IAcSmPersist) Implements IAcSmDatabase.SetOwner
            MyBase.SetOwner(pOwner)
        End Sub

        Public Overrides Function GetDatabase() As AcSmDatabase Implements IAcSmDatabase.GetDatabase
            Return MyBase.GetDatabase()
        End Function

        Public Overrides Function GetObjectId() As IAcSmObjectId Implements IAcSmDatabase.GetObjectId
            Return MyBase.GetObjectId()
        End Function

        Public Overrides Sub Clear() Implements IAcSmDatabase.Clear
            MyBase.Clear()
        End Sub

        Public Overrides Sub GetDirectlyOwnedObjects(ByRef objects As Array) Implements IAcSmDatabase.GetDirectlyOwnedObjects
            MyBase.GetDirectlyOwnedObjects(objects)
        End Sub

        Public Overrides Function GetName() As String Implements IAcSmDatabase.GetName
            Return MyBase.GetName()
        End Function

        Public Overrides Sub SetName(name As String) Implements IAcSmDatabase.SetName
            MyBase.SetName(name)
        End Sub

        Public Overrides Function GetDesc() As String Implements IAcSmDatabase.GetDesc
            Return MyBase.GetDesc()
        End Function

        Public Overrides Sub SetDesc(desc As String) Implements IAcSmDatabase.SetDesc
            MyBase.SetDesc(desc)
        End Sub

        Public Overrides Function GetCustomPropertyBag() As AcSmCustomPropertyBag Implements IAcSmDatabase.GetCustomPropertyBag
            Return MyBase.GetCustomPropertyBag()
        End Function

        Public Sub LoadFromFile(Optional templateDstFileName As String = "0") Implements IAcSmDatabase.LoadFromFile
            Throw New NotImplementedException()
        End Sub

        Public Function GetTemplateDstFileName() As String Implements IAcSmDatabase.GetTemplateDstFileName
            Throw New NotImplementedException()
        End Function

        Public Sub GetLockOwnerInfo(ByRef pstrUserName As String, ByRef pstrMachineName As String) Implements IAcSmDatabase.GetLockOwnerInfo
            Throw New NotImplementedException()
        End Sub

        Public Function GetNewObjectId(hand As String, ByRef idcookie As Integer) As IAcSmObjectId Implements IAcSmDatabase.GetNewObjectId
            Throw New NotImplementedException()
        End Function

        Public Sub RegisterOwner(idcookie As Integer, pObject As IAcSmPersist, pOwner As IAcSmPersist) Implements IAcSmDatabase.RegisterOwner
            Throw New NotImplementedException()
        End Sub

        Public Function GetEnumerator() As IAcSmEnumPersist Implements IAcSmDatabase.GetEnumerator
            Throw New NotImplementedException()
        End Function

        Public Function Register(eventHandler As IAcSmEvents) As Integer Implements IAcSmDatabase.Register
            Throw New NotImplementedException()
        End Function

        Public Sub Unregister(cookie As Integer) Implements IAcSmDatabase.Unregister
            Throw New NotImplementedException()
        End Sub

        Public Sub NotifyRegisteredEventHandlers(eventcode As __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001, comp As IAcSmPersist) Implements IAcSmDatabase.NotifyRegisteredEventHandlers
            Throw New NotImplementedException()
        End Sub

        Public Function FindObject(hand As String) As IAcSmPersist Implements IAcSmDatabase.FindObject
            Throw New NotImplementedException()
        End Function

        Public Function FindAcDbObjectReferences(pAcDbObject As Autodesk.AutoCAD.Interop.Common.AcadObject) As Array Implements IAcSmDatabase.FindAcDbObjectReferences
            Throw New NotImplementedException()
        End Function

        Public Sub UpdateInMemoryDwgHints() Implements IAcSmDatabase.UpdateInMemoryDwgHints
            Throw New NotImplementedException()
        End Sub

        Public Function GetIsTemporary() As Boolean Implements IAcSmDatabase.GetIsTemporary
            Throw New NotImplementedException()
        End Function

        Public Sub SetIsTemporary() Implements IAcSmDatabase.SetIsTemporary
            Throw New NotImplementedException()
        End Sub

        Public Function GetDbVersion() As String Implements IAcSmDatabase.GetDbVersion
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
