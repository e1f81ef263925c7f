Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Interop.Common

Namespace ACSMCOMPONENTS18Lib

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("D95B222D-0FCB-4568-B441-DDB38645B51B")> _
    Public Interface IAcSmDatabase
        Inherits IAcSmComponent

        <MethodImpl(MethodImplOptions.InternalCall)> _
        <TypeLibFunc(TypeLibFuncFlags.FHidden)> _
        Shadows Function GetClassID() As Guid

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetIsDirty() As Boolean

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Load(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Save(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetTypeName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub InitNew(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetOwner() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub SetOwner(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetDatabase() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetObjectId() As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Clear()

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub GetDirectlyOwnedObjects(<MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> <Out> ByRef objects As Array)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub SetName(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal name As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetDesc() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub SetDesc(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal desc As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetCustomPropertyBag() As <MarshalAs(UnmanagedType.Interface)> AcSmCustomPropertyBag

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub LoadFromFile(<[In]> <MarshalAs(UnmanagedType.BStr)> Optional ByVal templateDstFileName As String = "0")

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub SetFileName(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal newVal As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetTemplateDstFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetSheetSet() As <MarshalAs(UnmanagedType.Interface)> AcSmSheetSet

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub LockDb(<[In]> <MarshalAs(UnmanagedType.IUnknown)> ByVal pObject As Object)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub UnlockDb(<[In]> <MarshalAs(UnmanagedType.IUnknown)> ByVal pObject As Object, <[In]> Optional ByVal bCommit As Boolean = True)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetLockStatus() As AcSmLockStatus

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub GetLockOwnerInfo(<MarshalAs(UnmanagedType.BStr)> <Out> ByRef pstrUserName As String, <MarshalAs(UnmanagedType.BStr)> <Out> ByRef pstrMachineName As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetNewObjectId(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal hand As String, <Out> ByRef idcookie As Integer) As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub RegisterOwner(<[In]> ByVal idcookie As Integer, <[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pObject As IAcSmPersist, <[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetEnumerator() As <MarshalAs(UnmanagedType.Interface)> IAcSmEnumPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function Register(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal eventHandler As IAcSmEvents) As Integer

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Unregister(<[In]> ByVal cookie As Integer)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub NotifyRegisteredEventHandlers(<[In]> <ComAliasName("ACSMCOMPONENTS18Lib.AcSmEvent")> ByVal eventcode As __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001, <[In]> <MarshalAs(UnmanagedType.Interface)> ByVal comp As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function FindObject(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal hand As String) As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        <TypeLibFunc(TypeLibFuncFlags.FHidden)> _
        Function FindAcDbObjectReferences(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pAcDbObject As AcadObject) As <MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> Array

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub UpdateInMemoryDwgHints()

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetIsTemporary() As Boolean

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub SetIsTemporary()

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetDbVersion() As <MarshalAs(UnmanagedType.BStr)> String
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <TypeLibType(TypeLibTypeFlags.FHidden Or TypeLibTypeFlags.FRestricted)> _
    <Guid("41B1D8F1-6DFA-4DE6-9D95-9C90916C316E")> _
    Public Interface IAcSmDatabase_Internal
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub SaveToFileForced()

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub GetFileRevision(<Out> ByRef pfilerev As Integer)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub GetDbFingerPrint(<MarshalAs(UnmanagedType.BStr)> <Out> ByRef fingerprintguid As String)
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("2E5DFC01-3CC1-4410-965D-615F21861A04")> _
    Public Interface IAcSmEnumAcDbBlockRecordReference
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmAcDbBlockRecordReference

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("198DE879-57B6-4814-B4DA-C8E93CE5C9D8")> _
    Public Interface IAcSmEnumComponent
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> IAcSmComponent

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <Guid("631774D1-A386-4BC9-812F-A623CAD5572D")> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IAcSmEnumDatabase
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("2BD0610D-69BE-4F1F-B3A2-FF761C87B74C")> _
    Public Interface IAcSmEnumFileReference
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> IAcSmFileReference

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("3A9B414A-4608-49A2-8BAB-E3FD65E6F4DC")> _
    Public Interface IAcSmEnumPersist
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <Guid("A071B440-73D7-469E-AB16-F637C3D2EF05")> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <TypeLibType(TypeLibTypeFlags.FHidden Or TypeLibTypeFlags.FRestricted)> _
    Public Interface IAcSmEnumProjectPointLocation
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmProjectPointLocation

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("E98AA590-55A6-482E-85AA-40DB9FA99C35")> _
    Public Interface IAcSmEnumProperty
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub [Next](<MarshalAs(UnmanagedType.BStr)> <Out> ByRef propname As String, <MarshalAs(UnmanagedType.Interface)> <Out> ByRef ppValue As AcSmCustomPropertyValue)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("A9D166BB-AF68-4D93-AF9A-DCBA7077057A")> _
    Public Interface IAcSmEnumSheetSelSet
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmSheetSelSet

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <Guid("58732D47-0DAF-49B1-89DC-2206C0315BE3")> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IAcSmEnumSheetView
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmSheetView

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("5C9B87E9-D77D-4E39-9271-55B87925D6DB")> _
    Public Interface IAcSmEnumViewCategory
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function [Next]() As <MarshalAs(UnmanagedType.Interface)> AcSmViewCategory

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub Reset()
    End Interface

    <ComImport> _
    <Guid("FC61275C-B237-4CD6-B072-5716EED18814")> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IAcSmEvents
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub OnChanged(<[In]> <ComAliasName("ACSMCOMPONENTS18Lib.AcSmEvent")> ByVal eventcode As __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001, <[In]> <MarshalAs(UnmanagedType.Interface)> ByVal comp As IAcSmPersist)
    End Interface

    <ComImport> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <Guid("6023317B-829A-47BC-8FF8-B48A31C60D4B")> _
    Public Interface IAcSmFileReference
        Inherits IAcSmPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        <TypeLibFunc(TypeLibFuncFlags.FHidden)> _
        Shadows Function GetClassID() As Guid

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetIsDirty() As Boolean

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Load(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Save(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetTypeName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub InitNew(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetOwner() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub SetOwner(<[In]> <MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetDatabase() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Function GetObjectId() As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub Clear()

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Shadows Sub GetDirectlyOwnedObjects(<MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> <Out> ByRef objects As Array)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub SetFileName(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal pValue As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function ResolveFileName() As <MarshalAs(UnmanagedType.BStr)> String
    End Interface

    <ComImport> _
    <Guid("42A8845F-999D-491A-B57C-520E88B12AE4")> _
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    <TypeLibType(TypeLibTypeFlags.FHidden Or TypeLibTypeFlags.FRestricted)> _
    Public Interface IAcSmFileReference_Internal
        <MethodImpl(MethodImplOptions.InternalCall)> _
        Sub SetRelativeFileName(<[In]> <MarshalAs(UnmanagedType.BStr)> ByVal pValue As String)

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetRelativeFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <MethodImpl(MethodImplOptions.InternalCall)> _
        Function GetAbsoluteFileName() As <MarshalAs(UnmanagedType.BStr)> String
    End Interface

End Namespace
