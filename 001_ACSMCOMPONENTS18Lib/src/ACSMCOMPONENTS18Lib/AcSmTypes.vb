Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Interop.Common

Namespace ACSMCOMPONENTS18Lib

    ''' <summary>
    ''' The members every persistent Sheet Set Manager object has; the interfaces that inherit it
    ''' declare them again in the same order.
    ''' </summary>
    Public Interface IAcSmPersist
        ''' <summary>
        ''' Owner is typed as IAcSmPersist, so any object of this family, not only a component, can
        ''' stand as another's owner.
        ''' </summary>
        Function GetClassID() As Guid
        Function GetIsDirty() As Boolean
        ''' <summary>
        ''' Load and Save take the filer as AcSmDSTFiler, which declares no members here, so code in
        ''' this library can only hand on a filer it was given.
        ''' </summary>
        Sub Load(ByVal pFiler As AcSmDSTFiler)
        Sub Save(ByVal pFiler As AcSmDSTFiler)
        Function GetTypeName() As String
        Sub InitNew(ByVal pOwner As IAcSmPersist)
        Function GetOwner() As IAcSmPersist
        Sub SetOwner(ByVal pOwner As IAcSmPersist)
        ''' <summary>
        ''' GetDatabase gives the AcSmDatabase coclass interface, so its result can be used with
        ''' every member of IAcSmDatabase.
        ''' </summary>
        Function GetDatabase() As AcSmDatabase
        Function GetObjectId() As IAcSmObjectId
        Sub Clear()
        ''' <summary>
        ''' The Out attribute tells the interop marshaller that objects is only written by the
        ''' callee, so in a call across COM the array the caller passes is not sent in.
        ''' </summary>
        Sub GetDirectlyOwnedObjects(<Out> ByRef objects As Array)
    End Interface

    ''' <summary>
    ''' Adds a name, a description and a custom property bag to the persistence members; the sheet
    ''' set, the sheet and the callout block list all inherit it.
    ''' </summary>
    Public Interface IAcSmComponent
        Inherits IAcSmPersist
        Function GetName() As String
        Sub SetName(ByVal name As String)
        Function GetDesc() As String
        Sub SetDesc(ByVal desc As String)
        Function GetCustomPropertyBag() As AcSmCustomPropertyBag
    End Interface

    ''' <summary>
    ''' Points at one object in a drawing by file name and handle; the layout and view interfaces
    ''' below extend it with a name and an owner handle.
    ''' </summary>
    Public Interface IAcSmAcDbObjectReference
        Inherits IAcSmPersist
        Sub SetFileName(ByVal pValue As String)
        Function GetFileName() As String
        Function ResolveFileName() As String
        Sub SetAcDbHandle(ByVal handle As String)
        Function GetAcDbHandle() As String
        Function GetAcSmAcDbDatabase() As AcSmAcDbDatabase
        Sub SetAcDbObject(ByVal pAcDbObject As AcadObject)
        Function ResolveAcDbObject(ByVal pAcDbDatabase As AcadDatabase) As String
    End Interface

    Public Interface IAcSmAcDbLayoutReference
        Inherits IAcSmAcDbObjectReference
        Sub SetName(ByVal name As String)
        Function GetName() As String
        Sub SetOwnerAcDbHandle(ByVal handle As String)
        Function GetOwnerAcDbHandle() As String
    End Interface

    ''' <summary>
    ''' Declares the same four members as IAcSmAcDbLayoutReference, but the two interfaces are
    ''' unrelated, so a view reference can't be passed where a layout reference is asked for.
    ''' </summary>
    Public Interface IAcSmAcDbViewReference
        Inherits IAcSmAcDbObjectReference
        Sub SetName(ByVal name As String)
        Function GetName() As String
        Sub SetOwnerAcDbHandle(ByVal handle As String)
        Function GetOwnerAcDbHandle() As String
    End Interface

    ''' <summary>
    ''' The callout block list is itself a component, with its own name and description, on top of
    ''' adding, removing and enumerating block record references.
    ''' </summary>
    Public Interface IAcSmCalloutBlocks
        Inherits IAcSmComponent
        Sub Add(ByVal pBlkRef As AcSmAcDbBlockRecordReference)
        Sub Remove(ByVal pBlkRef As AcSmAcDbBlockRecordReference)
        Function GetEnumerator() As IAcSmEnumAcDbBlockRecordReference
    End Interface

    Public Interface IAcSmSheetSetMgr
        Function CreateDatabase(ByVal filename As String, ByVal templatefilename As String, ByVal bAlwaysCreate As Boolean) As AcSmDatabase
        Function FindOpenDatabase(ByVal filename As String) As AcSmDatabase
        Sub Close(ByVal db As AcSmDatabase)
    End Interface

    ''' <summary>
    ''' Resources take IAcSmFileReference, and AcSmFileReference inherits it, so a file reference
    ''' made with New can be added directly.
    ''' </summary>
    Public Interface IAcSmResources
        Sub Add(ByVal resource As IAcSmFileReference)
    End Interface

    ''' <summary>
    ''' Has no CoClass attribute, so VB can't make one with New; an instance has to come from a
    ''' member that returns it.
    ''' </summary>
    Public Interface AcSmSheetSet
        Inherits IAcSmComponent
        Function CreateSubset(ByVal name As String, ByVal desc As String) As AcSmSubset
        Function ImportSheet(ByVal pLayoutRef As AcSmAcDbLayoutReference) As AcSmSheet
        ''' <summary>
        ''' Both arguments are IAcSmComponent, so a subset as well as a sheet can be placed, after
        ''' either a sheet or a subset.
        ''' </summary>
        Sub InsertComponentAfter(ByVal newSheet As IAcSmComponent, ByVal afterComp As IAcSmComponent)
        Function GetResources() As IAcSmResources
    End Interface

    Public Interface AcSmSheet
        Inherits IAcSmComponent
        Sub SetTitle(ByVal title As String)
        Sub SetNumber(ByVal number As String)
    End Interface

    ''' <summary>
    ''' Only two lock states are named; a value with any other number still fits the type but
    ''' matches neither name.
    ''' </summary>
    Public Enum AcSmLockStatus
        AcSmLockStatus_UnLocked = 0
        AcSmLockStatus_Locked_Local = 1
    End Enum

    ' The coclass interfaces: New on one creates its CoClass.
    <CoClass(GetType(AcSmDatabaseClass))>
    Public Interface AcSmDatabase
        Inherits IAcSmDatabase
    End Interface

    <CoClass(GetType(AcSmSubsetClass))>
    Public Interface AcSmSubset
        Inherits IAcSmSubset
    End Interface

    <CoClass(GetType(AcSmFileReferenceClass))>
    Public Interface AcSmFileReference
        Inherits IAcSmFileReference
    End Interface

    ''' <summary>
    ''' New AcSmAcDbLayoutReference() builds an AcSmAcDbLayoutReferenceStub, the class this
    ''' attribute names.
    ''' </summary>
    <CoClass(GetType(AcSmAcDbLayoutReferenceStub))>
    Public Interface AcSmAcDbLayoutReference
        Inherits IAcSmAcDbLayoutReference
    End Interface

    ''' <summary>
    ''' AcSmAcDbObjectReference, AcSmAcDbViewReference and AcSmCalloutBlockReferences carry no
    ''' CoClass, so they can't be created with New, only received from other members.
    ''' </summary>
    Public Interface AcSmAcDbObjectReference
        Inherits IAcSmAcDbObjectReference
    End Interface

    Public Interface AcSmAcDbViewReference
        Inherits IAcSmAcDbViewReference
    End Interface

    Public Interface AcSmCalloutBlockReferences
        Inherits IAcSmCalloutBlocks
    End Interface

    ' Types that only the declarations' signatures name.
    Public Interface AcSmDSTFiler
    End Interface

    ''' <summary>
    ''' These declare no members, so a value of one of these types can only be held or passed on; to
    ''' call anything on it, it has to be cast to another interface first.
    ''' </summary>
    Public Interface IAcSmObjectId
    End Interface

    Public Interface AcSmCustomPropertyBag
    End Interface

    Public Interface AcSmCustomPropertyValue
    End Interface

    Public Interface AcSmAcDbDatabase
    End Interface

    Public Interface AcSmAcDbBlockRecordReference
    End Interface

    Public Interface AcSmProjectPointLocation
    End Interface

    Public Interface AcSmSheetSelSet
    End Interface

    Public Interface AcSmSheetView
    End Interface

    Public Interface AcSmViewCategory
    End Interface

    Public Interface NameValueMap
    End Interface

    Public Interface FileNotifyAction
    End Interface

End Namespace
