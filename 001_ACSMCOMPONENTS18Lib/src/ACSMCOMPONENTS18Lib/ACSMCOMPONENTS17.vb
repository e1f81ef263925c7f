' Declares COM interop bindings that let managed code drive native sheet-set objects: sheet
' subsets, view-category collections, single view categories, a file-change callback, a string
' key/value map with its creatable class, and a set of property flag bits. Every interface is
' IUnknown-based, so each call goes through the native vtable slot at its declaration position,
' and a failing HRESULT reaches the caller as an exception rather than a return code. The three
' component interfaces first declare the shared persistence and naming members, then their own.
' Managed code gets IAcSmSubset2 by casting an existing subset object, which makes the runtime
' query that object for the interface's Guid.
Option Strict Off
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

Namespace ACSMCOMPONENTS18Lib

    ''' <summary>
    ''' Declared IUnknown-based, so the runtime calls members by vtable slot in
    ''' declaration order. Interop does not lay out inherited COM members, so the base members are
    ''' declared again here, in base order, ahead of the subset's own members. Reordering, inserting
    ''' or dropping a line shifts every later slot and calls the wrong native method.
    ''' </summary>
    <ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("1824AE6E-799D-4A00-8033-3F08282081E3")> _
    Public Interface IAcSmSubset
        Inherits IAcSmComponent

        ''' <summary>
        ''' FHidden only hides the member from browsers. It still takes a
        ''' vtable slot, so it must stay in place.
        ''' </summary>
        <TypeLibFunc(TypeLibFuncFlags.FHidden)> Function GetClassID() As Guid
        Function GetIsDirty() As Boolean
        ''' <summary>
        ''' Load and Save both take an AcSmDSTFiler interface pointer marked In, so the callee
        ''' receives a reference and nothing is marshaled back into the caller's variable.
        ''' </summary>
        Sub Load(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Sub Save(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Function GetTypeName() As <MarshalAs(UnmanagedType.BStr)> String
        ''' <summary>
        ''' InitNew, GetOwner and SetOwner all use IAcSmPersist rather than IAcSmComponent, so the
        ''' owner parameter accepts any persistable object declared in this library.
        ''' </summary>
        Sub InitNew(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetOwner() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist
        Sub SetOwner(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetDatabase() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase
        Function GetObjectId() As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId
        Sub Clear()
        ''' <summary>
        ''' The callee creates the SafeArray of VT_UNKNOWN, and the marshaler turns it into a
        ''' managed Array of objects. Each element must be cast to a specific interface before use,
        ''' and each cast is a QueryInterface on the native object.
        ''' </summary>
        Sub GetDirectlyOwnedObjects(<Out(), MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> ByRef objects As Array)
        Overloads Function GetName() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetName(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String)
        Overloads Function GetDesc() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetDesc(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String)
        Overloads Function GetCustomPropertyBag() As <MarshalAs(UnmanagedType.Interface)> AcSmCustomPropertyBag
        ''' <summary>
        ''' The new-sheet location and the default template layout are getter and setter pairs in
        ''' adjacent slots. Each setter passes its interface pointer In only.
        ''' </summary>
        Overloads Function GetNewSheetLocation() As <MarshalAs(UnmanagedType.Interface)> IAcSmFileReference
        Overloads Sub SetNewSheetLocation(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFileRef As IAcSmFileReference)
        Overloads Function GetDefDwtLayout() As <MarshalAs(UnmanagedType.Interface)> AcSmAcDbLayoutReference
        Overloads Sub SetDefDwtLayout(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pLayoutRef As AcSmAcDbLayoutReference)
        Function GetPromptForDwt() As Boolean
        Sub SetPromptForDwt(<[In]()> ByVal askForDwt As Boolean)
        Function GetSheetEnumerator() As <MarshalAs(UnmanagedType.Interface)> IAcSmEnumComponent
        ''' <summary>
        ''' AddNewSheet and ImportSheet return the AcSmSheet coclass type. InsertComponent takes the
        ''' base IAcSmComponent, and because IAcSmSubset inherits that interface, a subset can be
        ''' passed there as well as other components.
        ''' </summary>
        Overloads Function AddNewSheet(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String) As <MarshalAs(UnmanagedType.Interface)> AcSmSheet
        ''' <summary>
        ''' Both insert calls take the new component first and the anchor second. Since both
        ''' parameters are IAcSmComponent, swapping them still compiles.
        ''' </summary>
        Sub InsertComponent(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal newSheet As IAcSmComponent, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal beforeComp As IAcSmComponent)
        Sub InsertComponentAfter(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal newSheet As IAcSmComponent, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal afterComp As IAcSmComponent)
        Function ImportSheet(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pLayoutRef As AcSmAcDbLayoutReference) As <MarshalAs(UnmanagedType.Interface)> AcSmSheet
        ''' <summary>
        ''' RemoveSheet has no In attribute, unlike its neighbours. A ByVal interface parameter is
        ''' marshaled as in-only by default, so the call behaves the same.
        ''' </summary>
        Sub RemoveSheet(<MarshalAs(UnmanagedType.Interface)> ByVal sheet As AcSmSheet)
        ''' <summary>
        ''' CreateSubset returns IAcSmSubset itself, so the returned object exposes the same
        ''' CreateSubset and RemoveSubset calls.
        ''' </summary>
        Overloads Function CreateSubset(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String) As <MarshalAs(UnmanagedType.Interface)> IAcSmSubset
        Sub RemoveSubset(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal subset As IAcSmSubset)
        ''' <summary>
        ''' ComAliasName records the enum parameter under the AcSmEvent name for type-library tools.
        ''' The value crosses as the enum's underlying integer.
        ''' </summary>
        Overloads Sub NotifyRegisteredEventHandlers(<[In](), ComAliasName("ACSMCOMPONENTS18Lib.AcSmEvent")> ByVal eventcode As __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal comp As IAcSmPersist)
        Sub UpdateInMemoryDwgHints()
    End Interface

    ''' <summary>
    ''' IAcSmSubset2 inherits nothing besides IUnknown, so its first method sits directly after the
    ''' three IUnknown slots. If the native object does not support its Guid, casting to it throws
    ''' InvalidCastException.
    ''' </summary>
    <ComImport(), Guid("8F924533-505F-40F6-B01E-D61152664105"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IAcSmSubset2

        ''' <summary>
        ''' The getter comes before the setter here, and both slots depend on that order.
        ''' </summary>
        Function GetOverrideSheetPublish() As Boolean
        Sub SetOverrideSheetPublish(<[In]()> ByVal overridePublish As Boolean)

    End Interface

    ''' <summary>
    ''' Repeats the same seventeen base members as IAcSmSubset in the same order, then adds four
    ''' members of its own.
    ''' </summary>
    <ComImport(), Guid("629AFF63-32A0-4B5A-A107-7BAFF1C6E5A3"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IAcSmViewCategories
        Inherits IAcSmComponent

        ''' <summary>
        ''' This base block must match, line for line, the matching blocks in IAcSmSubset and
        ''' IAcSmViewCategory, because all three derive from the same IAcSmComponent layout.
        ''' </summary>
        <TypeLibFunc(TypeLibFuncFlags.FHidden)> Function GetClassID() As Guid
        Function GetIsDirty() As Boolean
        Sub Load(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Sub Save(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Function GetTypeName() As <MarshalAs(UnmanagedType.BStr)> String
        Sub InitNew(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetOwner() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist
        Sub SetOwner(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetDatabase() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase
        Function GetObjectId() As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId
        Sub Clear()
        Sub GetDirectlyOwnedObjects(<Out(), MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> ByRef objects As Array)
        Overloads Function GetName() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetName(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String)
        Overloads Function GetDesc() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetDesc(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String)
        Overloads Function GetCustomPropertyBag() As <MarshalAs(UnmanagedType.Interface)> AcSmCustomPropertyBag
        ''' <summary>
        ''' The members specific to this interface start here. They are an enumerator, creation,
        ''' removal and a default lookup.
        ''' </summary>
        Function GetEnumerator() As <MarshalAs(UnmanagedType.Interface)> IAcSmEnumViewCategory
        ''' <summary>
        ''' All three arguments are BSTR strings in the order name, description, id. Passing them in
        ''' the wrong order compiles without complaint.
        ''' </summary>
        Function CreateViewCategory(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal id As String) As <MarshalAs(UnmanagedType.Interface)> AcSmViewCategory
        ''' <summary>
        ''' RemoveViewCategory takes the same AcSmViewCategory type that CreateViewCategory and
        ''' GetDefaultViewCategory return, so those results can be passed straight back.
        ''' </summary>
        Sub RemoveViewCategory(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal viewCat As AcSmViewCategory)
        Function GetDefaultViewCategory() As <MarshalAs(UnmanagedType.Interface)> AcSmViewCategory
    End Interface

    <ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("27ECEA01-489B-4A4D-BA23-AF83DA7B0834")> _
    Public Interface IAcSmViewCategory
        Inherits IAcSmComponent

        <TypeLibFunc(TypeLibFuncFlags.FHidden)> Function GetClassID() As Guid
        Function GetIsDirty() As Boolean
        Sub Load(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Sub Save(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler)
        Function GetTypeName() As <MarshalAs(UnmanagedType.BStr)> String
        Sub InitNew(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetOwner() As <MarshalAs(UnmanagedType.Interface)> IAcSmPersist
        Sub SetOwner(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist)
        Function GetDatabase() As <MarshalAs(UnmanagedType.Interface)> AcSmDatabase
        Function GetObjectId() As <MarshalAs(UnmanagedType.Interface)> IAcSmObjectId
        Sub Clear()
        Sub GetDirectlyOwnedObjects(<Out(), MarshalAs(UnmanagedType.SafeArray, SafeArraySubType:=VarEnum.VT_UNKNOWN)> ByRef objects As Array)
        ''' <summary>
        ''' GetName and GetCustomPropertyBag lack Overloads here, while GetDesc has it. The keyword
        ''' affects only how Visual Basic resolves names against the base interface, not the vtable
        ''' slot.
        ''' </summary>
        Function GetName() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetName(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal name As String)
        Overloads Function GetDesc() As <MarshalAs(UnmanagedType.BStr)> String
        Sub SetDesc(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal desc As String)
        Function GetCustomPropertyBag() As <MarshalAs(UnmanagedType.Interface)> AcSmCustomPropertyBag
        ''' <summary>
        ''' The two members specific to a single view category follow the seventeen shared ones.
        ''' </summary>
        Overloads Function GetSheetViewEnumerator() As <MarshalAs(UnmanagedType.Interface)> IAcSmEnumSheetView
        Overloads Function GetCalloutBlocks() As <MarshalAs(UnmanagedType.Interface)> IAcSmCalloutBlocks
    End Interface

    ''' <summary>
    ''' FHidden only hides the interface from browsers. Because it is IUnknown-based,
    ''' OnFileChange must stay in the first slot and OnError in the second.
    ''' </summary>
    <ComImport(), Guid("352CA73D-32A6-4A77-BD75-4C45B522015C"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FHidden)> _
    Public Interface IAdComFileWatchReactor
        ''' <summary>
        ''' Native code calls this interface on an object that implements it. An exception thrown
        ''' from a managed implementation goes back to that caller as a failure HRESULT.
        ''' </summary>
        Sub OnFileChange(<[In]()> ByVal action As FileNotifyAction)
        ''' <summary>
        ''' OnError receives an integer code and a BSTR message. The marshaler converts the message
        ''' into a managed String.
        ''' </summary>
        Sub OnError(<[In]()> ByVal num As Int32, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal description As String)
    End Interface

    ''' <summary>
    ''' With FRestricted plus FHidden, the interface is not offered to scripting
    ''' clients. The vtable order below is still binding.
    ''' </summary>
    <ComImport(), TypeLibType(TypeLibTypeFlags.FHidden Or TypeLibTypeFlags.FRestricted), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("CA95E958-F89A-4630-9139-45888E8A2EDD")> _
    Public Interface INameValueMap_Internal
        ''' <summary>
        ''' The returned BSTR is copied into a managed String, and the marshaler then frees the
        ''' native one.
        ''' </summary>
        Function Item(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String) As <MarshalAs(UnmanagedType.BStr)> String
        ''' <summary>
        ''' The key comes before the value, and both are strings, so swapping them compiles
        ''' silently.
        ''' </summary>
        Sub Add(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        Sub Remove(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String)
        Sub Clear()
        ''' <summary>
        ''' StartIteration takes and returns nothing, so any position it sets is kept inside the COM
        ''' object. GetNextElement then returns key and value together through out parameters.
        ''' </summary>
        Sub StartIteration()
        Sub GetNextElement(<Out(), MarshalAs(UnmanagedType.BStr)> ByRef key As String, <Out(), MarshalAs(UnmanagedType.BStr)> ByRef value As String)
    End Interface

    ''' <summary>
    ''' This is a ComImport class, so the runtime supplies every member by forwarding to the COM
    ''' object. The empty bodies are never run, and code placed in them would not execute.
    ''' ClassInterfaceType.None means no extra class interface is generated. FCanCreate marks it
    ''' creatable, so New activates the coclass registered under this Guid.
    ''' </summary>
    <ComImport(), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("4028F883-786C-4BD8-87F0-85ED99ECC97D")> _
    Public Class NameValueMapClass
        Implements INameValueMap_Internal, NameValueMap
        ''' <summary>
        ''' Each member binds through Implements to the slot of the same name in
        ''' INameValueMap_Internal.
        ''' </summary>
        Public Overridable Function Item(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String) As <MarshalAs(UnmanagedType.BStr)> String Implements INameValueMap_Internal.Item
        End Function
        Public Overridable Sub Add(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String) Implements INameValueMap_Internal.Add
        End Sub
        Public Overridable Sub Remove(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal key As String) Implements INameValueMap_Internal.Remove
        End Sub
        Public Overridable Sub Clear() Implements INameValueMap_Internal.Clear
        End Sub
        Public Overridable Sub StartIteration() Implements INameValueMap_Internal.StartIteration
        End Sub
        ''' <summary>
        ''' The Out attribute means key and value are only written by the callee. Whatever the
        ''' caller's variables held beforehand is not sent.
        ''' </summary>
        Public Overridable Sub GetNextElement(<Out(), MarshalAs(UnmanagedType.BStr)> ByRef key As String, <Out(), MarshalAs(UnmanagedType.BStr)> ByRef value As String) Implements INameValueMap_Internal.GetNextElement
        End Sub
    End Class

    ''' <summary>
    ''' Apart from EMPTY, the values are distinct powers of two, so they combine with Or and can be
    ''' tested with And. For example, CUSTOM_SHEET_PROP Or IS_CHILD gives 10, and 10 And IS_CHILD
    ''' gives 8. No Flags attribute is applied, so ToString shows such a combination as the number
    ''' 10.
    ''' </summary>
    Public Enum PropertyFlags
        ''' <summary>
        ''' With a value of zero, EMPTY can never be detected with And and must be compared for
        ''' equality.
        ''' </summary>
        EMPTY = 0
        CUSTOM_SHEETSET_PROP = 1
        CUSTOM_SHEET_PROP = 2
        CUSTOM_SUBSET_PROP = 4
        ''' <summary>
        ''' IS_CHILD occupies the highest bit here, so every combination of these flags lies between
        ''' 0 and 15.
        ''' </summary>
        IS_CHILD = 8
    End Enum

End Namespace
