' Declares four COM classes, each mapped by a GUID and ComImport. Creating one with New makes the
' runtime activate the registered COM class, and each method call goes to that object through the
' I-prefixed interface in its Implements clause. No method has a VB body, and the class declares
' no fields, so all state and behavior live in the COM object. Strings cross as BSTRs, object
' arguments and results as interface pointers, and the owned-objects output as a SAFEARRAY of
' IUnknown. The layout and view reference classes share one member set, the object reference class
' lacks their name and owner-handle members, and the callout class adds description, property-bag,
' add, remove and enumeration members.
Option Strict Off
Option Explicit On

Imports System

Namespace ACSMCOMPONENTS18Lib
    
    ''' <summary>
    ''' ComImport with this GUID makes New activate the registered COM class instead of building a
    ''' managed object. ClassInterfaceType.None gives the class no automatic class interface, so its
    ''' members are reached only through the interfaces it lists. FCanCreate marks the class as
    ''' creatable by clients. The class lists both AcSmAcDbLayoutReference and
    ''' IAcSmAcDbLayoutReference, but every member below names only IAcSmAcDbLayoutReference in its
    ''' Implements clause.
    ''' </summary>
    <System.Runtime.InteropServices.ComImportAttribute(),  _
     System.Runtime.InteropServices.GuidAttribute("77F2713B-68F1-47C4-AB04-DFDF9DB5F023"),  _
     System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),  _
     System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)>  _
    Public Class AcSmAcDbLayoutReferenceClass
        Implements AcSmAcDbLayoutReference, IAcSmAcDbLayoutReference
        
        ''' <summary>
        ''' InternalCall tells the runtime to supply this method, so the call goes to the COM object
        ''' and not to a VB body. FHidden hides the member from type-library browsers without
        ''' changing how it is called. The class identifier comes back by value as a System.Guid.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall),  _
         System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)>  _
        Public Overridable Function GetClassID() As System.Guid Implements IAcSmAcDbLayoutReference.GetClassID
        End Function
        
        ''' <summary>
        ''' The interop marshaler turns the COM boolean into a managed Boolean. The class keeps no
        ''' copy of this flag, so each call asks the COM object again.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetIsDirty() As Boolean Implements IAcSmAcDbLayoutReference.GetIsDirty
        End Function
        
        ''' <summary>
        ''' The filer crosses as an inbound COM interface pointer. The callee can use it for the
        ''' length of the call, but nothing is marshaled back through the argument.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Load( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbLayoutReference.Load
        End Sub
        
        ''' <summary>
        ''' Save takes the same AcSmDSTFiler type as Load. Because the parameter is ByVal with
        ''' InAttribute, a reassignment on the far side can never change the caller's variable.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Save( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbLayoutReference.Save
        End Sub
        
        ''' <summary>
        ''' The BSTR result is converted into a managed String, and the marshaler frees the native
        ''' string, so callers have no native memory to release.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetTypeName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.GetTypeName
        End Function
        
        ''' <summary>
        ''' InitNew takes its owner as IAcSmPersist, the same type that GetOwner returns and
        ''' SetOwner accepts, so the three members exchange owners in one form.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub InitNew( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbLayoutReference.InitNew
        End Sub
        
        ''' <summary>
        ''' The runtime wraps the returned interface pointer in a managed wrapper. A null pointer
        ''' from COM arrives as Nothing, so check the result before calling into it.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwner() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmPersist Implements IAcSmAcDbLayoutReference.GetOwner
        End Function
        
        ''' <summary>
        ''' The owner is passed inbound only, so SetOwner cannot hand a different owner back to the
        ''' caller through this argument.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwner( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbLayoutReference.SetOwner
        End Sub
        
        ''' <summary>
        ''' Returns AcSmDatabase, while GetAcSmAcDbDatabase further down returns the separate type
        ''' AcSmAcDbDatabase. Keep the two apart when changing callers, because Option Strict Off
        ''' lets a mismatched assignment compile and fail only at run time.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmDatabase Implements IAcSmAcDbLayoutReference.GetDatabase
        End Function
        
        ''' <summary>
        ''' The identifier is an interface reference, not a value. Holding it keeps the underlying
        ''' COM object alive until the wrapper is released or collected.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetObjectId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmObjectId Implements IAcSmAcDbLayoutReference.GetObjectId
        End Function
        
        ''' <summary>
        ''' Clear takes no arguments and returns nothing, so a failure reaches the caller only as a
        ''' COMException raised from a failing HRESULT.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Clear() Implements IAcSmAcDbLayoutReference.Clear
        End Sub
        
        ''' <summary>
        ''' The Out parameter receives a SAFEARRAY of IUnknown pointers, converted to a System.Array
        ''' of objects. Any value the caller's variable held beforehand is ignored and replaced.
        ''' Cast each element to the interface you need before calling members on it.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub GetDirectlyOwnedObjects( _
                    <System.Runtime.InteropServices.Out(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType:=System.Runtime.InteropServices.VarEnum.VT_UNKNOWN)> ByRef objects As System.Array) Implements IAcSmAcDbLayoutReference.GetDirectlyOwnedObjects
        End Sub
        
        ''' <summary>
        ''' The name crosses as an inbound BSTR. A Nothing argument is marshaled as a null BSTR
        ''' pointer rather than as an empty string.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetFileName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal pValue As String) Implements IAcSmAcDbLayoutReference.SetFileName
        End Sub
        
        ''' <summary>
        ''' GetFileName and ResolveFileName have identical signatures, but they are separate COM
        ''' members, and nothing in this class ties their results together.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.GetFileName
        End Function
        
        ''' <summary>
        ''' Takes no argument, so whatever the result is derived from comes only from state the COM
        ''' object already holds.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.ResolveFileName
        End Function
        
        ''' <summary>
        ''' The handle crosses as a string (BSTR), not as a number. Callers must therefore pass and
        ''' receive it as text, in the same form that GetAcDbHandle returns.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbHandle( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal handle As String) Implements IAcSmAcDbLayoutReference.SetAcDbHandle
        End Sub
        
        ''' <summary>
        ''' Returns the handle as a managed String through BSTR marshaling. It is the counterpart of
        ''' SetAcDbHandle.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcDbHandle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.GetAcDbHandle
        End Function
        
        ''' <summary>
        ''' Returns an AcSmAcDbDatabase interface pointer wrapped for managed use. This is distinct
        ''' from the AcSmDatabase that GetDatabase returns.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcSmAcDbDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmAcDbDatabase Implements IAcSmAcDbLayoutReference.GetAcSmAcDbDatabase
        End Function
        
        ''' <summary>
        ''' The parameter type comes from the AutoCAD COM interop library. Because it crosses as an
        ''' interface pointer, the COM object receives a reference to the caller's AcadObject, not a
        ''' copy.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbObject As Autodesk.AutoCAD.Interop.Common.AcadObject) Implements IAcSmAcDbLayoutReference.SetAcDbObject
        End Sub
        
        ''' <summary>
        ''' Takes an AcadDatabase and returns only a BSTR string, not an object. The database
        ''' argument is inbound only, so the string result is the sole output.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbDatabase As Autodesk.AutoCAD.Interop.Common.AcadDatabase) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.ResolveAcDbObject
        End Function
        
        ''' <summary>
        ''' SetName and GetName form a string pair, both marshaled as BSTR. The class stores nothing
        ''' itself, so a value set here can be read back only through the COM object.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal name As String) Implements IAcSmAcDbLayoutReference.SetName
        End Sub
        
        ''' <summary>
        ''' Returns the name as a managed String. The native BSTR is released by the marshaler after
        ''' conversion.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.GetName
        End Function
        
        ''' <summary>
        ''' The owner handle is text like the object's own handle, but it goes through separate
        ''' members. Setting one does nothing to the other on this side.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwnerAcDbHandle( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal handle As String) Implements IAcSmAcDbLayoutReference.SetOwnerAcDbHandle
        End Sub
        
        ''' <summary>
        ''' This is the last member of the class. It returns the owner handle as a managed String
        ''' through BSTR marshaling.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwnerAcDbHandle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbLayoutReference.GetOwnerAcDbHandle
        End Function
    End Class
    
    ''' <summary>
    ''' This class has the same activation and creation attributes as the layout reference class,
    ''' under its own GUID. It offers the shared persistence, owner, file and handle members, but
    ''' none of the SetName, GetName or owner-handle members that the layout and view classes have.
    ''' </summary>
    <System.Runtime.InteropServices.ComImportAttribute(),  _
     System.Runtime.InteropServices.GuidAttribute("F3ABD9F5-0503-4E31-AD2D-78CDAD123332"),  _
     System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),  _
     System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)>  _
    Public Class AcSmAcDbObjectReferenceClass
        Implements AcSmAcDbObjectReference, IAcSmAcDbObjectReference
        
        ''' <summary>
        ''' GetClassID is hidden and runtime-supplied as in the other classes. Here it is routed
        ''' through IAcSmAcDbObjectReference instead.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall),  _
         System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)>  _
        Public Overridable Function GetClassID() As System.Guid Implements IAcSmAcDbObjectReference.GetClassID
        End Function
        
        ''' <summary>
        ''' The dirty flag is read fresh from the COM object on each call, because this class holds
        ''' no state.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetIsDirty() As Boolean Implements IAcSmAcDbObjectReference.GetIsDirty
        End Function
        
        ''' <summary>
        ''' The filer is inbound only. The COM object decides what Load reads, and it reports any
        ''' problem as a failing HRESULT, which surfaces as an exception.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Load( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbObjectReference.Load
        End Sub
        
        ''' <summary>
        ''' Save has the same inbound-only filer contract as Load. Pass a live filer object, because
        ''' the argument crosses as an interface pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Save( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbObjectReference.Save
        End Sub
        
        ''' <summary>
        ''' The type name comes back as a managed String converted from a BSTR.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetTypeName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbObjectReference.GetTypeName
        End Function
        
        ''' <summary>
        ''' InitNew accepts the owner as an IAcSmPersist interface pointer, inbound only.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub InitNew( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbObjectReference.InitNew
        End Sub
        
        ''' <summary>
        ''' A null owner pointer from the COM side arrives as Nothing.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwner() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmPersist Implements IAcSmAcDbObjectReference.GetOwner
        End Function
        
        ''' <summary>
        ''' The owner argument is marshaled as an interface pointer, so the COM object sees the
        ''' caller's object rather than a copy.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwner( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbObjectReference.SetOwner
        End Sub
        
        ''' <summary>
        ''' Returns the AcSmDatabase wrapper. The AcSmAcDbDatabase counterpart is
        ''' GetAcSmAcDbDatabase.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmDatabase Implements IAcSmAcDbObjectReference.GetDatabase
        End Function
        
        ''' <summary>
        ''' The returned IAcSmObjectId keeps its COM object alive while the caller holds it.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetObjectId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmObjectId Implements IAcSmAcDbObjectReference.GetObjectId
        End Function
        
        ''' <summary>
        ''' Clear has no result. Failure shows up only as a COMException.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Clear() Implements IAcSmAcDbObjectReference.Clear
        End Sub
        
        ''' <summary>
        ''' The array is produced entirely by the COM object as a SAFEARRAY of IUnknown. The
        ''' caller's prior value is discarded because the parameter is Out-only.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub GetDirectlyOwnedObjects( _
                    <System.Runtime.InteropServices.Out(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType:=System.Runtime.InteropServices.VarEnum.VT_UNKNOWN)> ByRef objects As System.Array) Implements IAcSmAcDbObjectReference.GetDirectlyOwnedObjects
        End Sub
        
        ''' <summary>
        ''' The file name is marshaled inbound as a BSTR, and Nothing becomes a null BSTR pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetFileName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal pValue As String) Implements IAcSmAcDbObjectReference.SetFileName
        End Sub
        
        ''' <summary>
        ''' Returns the stored file name. This is a separate member from ResolveFileName, with no
        ''' link between them in this class.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbObjectReference.GetFileName
        End Function
        
        ''' <summary>
        ''' ResolveFileName has no parameters, so its result depends only on state inside the COM
        ''' object.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbObjectReference.ResolveFileName
        End Function
        
        ''' <summary>
        ''' The handle is exchanged as text through BSTR marshaling, both here and in GetAcDbHandle.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbHandle( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal handle As String) Implements IAcSmAcDbObjectReference.SetAcDbHandle
        End Sub
        
        ''' <summary>
        ''' Returns the handle as a managed String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcDbHandle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbObjectReference.GetAcDbHandle
        End Function
        
        ''' <summary>
        ''' Returns the AcSmAcDbDatabase interface, wrapped for managed callers.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcSmAcDbDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmAcDbDatabase Implements IAcSmAcDbObjectReference.GetAcSmAcDbDatabase
        End Function
        
        ''' <summary>
        ''' The AcadObject is passed by interface pointer, so the COM side holds a reference to the
        ''' caller's object.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbObject As Autodesk.AutoCAD.Interop.Common.AcadObject) Implements IAcSmAcDbObjectReference.SetAcDbObject
        End Sub
        
        ''' <summary>
        ''' This is the last member of the class. It sends an AcadDatabase in and returns only a
        ''' BSTR string.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbDatabase As Autodesk.AutoCAD.Interop.Common.AcadDatabase) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbObjectReference.ResolveAcDbObject
        End Function
    End Class
    
    ''' <summary>
    ''' This class has the same attributes as the layout reference class, under its own GUID. It has
    ''' the same member set: the shared persistence, file and handle members plus name and
    ''' owner-handle members, all routed through IAcSmAcDbViewReference.
    ''' </summary>
    <System.Runtime.InteropServices.ComImportAttribute(),  _
     System.Runtime.InteropServices.GuidAttribute("77AF3670-5EA5-4A02-AB48-DCF0D76D68DF"),  _
     System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),  _
     System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)>  _
    Public Class AcSmAcDbViewReferenceClass
        Implements AcSmAcDbViewReference, IAcSmAcDbViewReference
        
        ''' <summary>
        ''' This is the hidden, runtime-supplied class identifier query for the view reference COM
        ''' object.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall),  _
         System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)>  _
        Public Overridable Function GetClassID() As System.Guid Implements IAcSmAcDbViewReference.GetClassID
        End Function
        
        ''' <summary>
        ''' Each call asks the COM object for its current dirty state. Nothing is cached in managed
        ''' code.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetIsDirty() As Boolean Implements IAcSmAcDbViewReference.GetIsDirty
        End Function
        
        ''' <summary>
        ''' Load takes an inbound AcSmDSTFiler interface pointer, and no result is marshaled back.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Load( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbViewReference.Load
        End Sub
        
        ''' <summary>
        ''' Save uses the same filer type as Load. Reassigning the parameter on the far side cannot
        ''' reach the caller.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Save( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmAcDbViewReference.Save
        End Sub
        
        ''' <summary>
        ''' The BSTR type name is converted to a String and freed by the marshaler.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetTypeName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.GetTypeName
        End Function
        
        ''' <summary>
        ''' The owner is given as IAcSmPersist, the same interface type that GetOwner hands back.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub InitNew( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbViewReference.InitNew
        End Sub
        
        ''' <summary>
        ''' The wrapped owner interface, or Nothing if COM returns a null pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwner() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmPersist Implements IAcSmAcDbViewReference.GetOwner
        End Function
        
        ''' <summary>
        ''' The inbound owner pointer references the caller's object and is not copied.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwner( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmAcDbViewReference.SetOwner
        End Sub
        
        ''' <summary>
        ''' Returns the AcSmDatabase wrapper, which is distinct from GetAcSmAcDbDatabase's result
        ''' type.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmDatabase Implements IAcSmAcDbViewReference.GetDatabase
        End Function
        
        ''' <summary>
        ''' The object identifier comes back as an interface reference.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetObjectId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmObjectId Implements IAcSmAcDbViewReference.GetObjectId
        End Function
        
        ''' <summary>
        ''' Clear has no arguments or result. A failing HRESULT becomes a COMException.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Clear() Implements IAcSmAcDbViewReference.Clear
        End Sub
        
        ''' <summary>
        ''' Fills the Out array from a SAFEARRAY of IUnknown and replaces whatever the caller's
        ''' variable held.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub GetDirectlyOwnedObjects( _
                    <System.Runtime.InteropServices.Out(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType:=System.Runtime.InteropServices.VarEnum.VT_UNKNOWN)> ByRef objects As System.Array) Implements IAcSmAcDbViewReference.GetDirectlyOwnedObjects
        End Sub
        
        ''' <summary>
        ''' The file name crosses inbound as a BSTR.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetFileName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal pValue As String) Implements IAcSmAcDbViewReference.SetFileName
        End Sub
        
        ''' <summary>
        ''' Returns the stored file name as a String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.GetFileName
        End Function
        
        ''' <summary>
        ''' ResolveFileName works from COM-side state alone, since it takes no arguments.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.ResolveFileName
        End Function
        
        ''' <summary>
        ''' The handle crosses as BSTR text rather than as a numeric value.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbHandle( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal handle As String) Implements IAcSmAcDbViewReference.SetAcDbHandle
        End Sub
        
        ''' <summary>
        ''' Returns the handle in the same string form that SetAcDbHandle accepts.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcDbHandle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.GetAcDbHandle
        End Function
        
        ''' <summary>
        ''' Returns the AcSmAcDbDatabase interface wrapper.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetAcSmAcDbDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmAcDbDatabase Implements IAcSmAcDbViewReference.GetAcSmAcDbDatabase
        End Function
        
        ''' <summary>
        ''' Passes the AutoCAD interop object to COM by interface pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbObject As Autodesk.AutoCAD.Interop.Common.AcadObject) Implements IAcSmAcDbViewReference.SetAcDbObject
        End Sub
        
        ''' <summary>
        ''' Takes an AcadDatabase inbound and returns a BSTR string as its only output.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function ResolveAcDbObject( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pAcDbDatabase As Autodesk.AutoCAD.Interop.Common.AcadDatabase) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.ResolveAcDbObject
        End Function
        
        ''' <summary>
        ''' The name crosses inbound as a BSTR, and Nothing is sent as a null pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal name As String) Implements IAcSmAcDbViewReference.SetName
        End Sub
        
        ''' <summary>
        ''' Reads the name back from the COM object as a managed String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.GetName
        End Function
        
        ''' <summary>
        ''' Sets the owner handle as BSTR text. This is separate from the object's own handle
        ''' member.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwnerAcDbHandle( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal handle As String) Implements IAcSmAcDbViewReference.SetOwnerAcDbHandle
        End Sub
        
        ''' <summary>
        ''' This is the last member of the class. It returns the owner handle as a String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwnerAcDbHandle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmAcDbViewReference.GetOwnerAcDbHandle
        End Function
    End Class
    
    ''' <summary>
    ''' The fourth COM class lists AcSmCalloutBlockReferences, yet every member maps to
    ''' IAcSmCalloutBlocks; both names are used here as declared. It has no file or handle members.
    ''' Instead it combines the shared persistence and owner members with name, description, a
    ''' custom property bag, and a collection of AcSmAcDbBlockRecordReference entries that are
    ''' added, removed and enumerated.
    ''' </summary>
    <System.Runtime.InteropServices.ComImportAttribute(),  _
     System.Runtime.InteropServices.GuidAttribute("C7EB2044-F905-4727-988E-03BEC127DB6A"),  _
     System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None),  _
     System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)>  _
    Public Class AcSmCalloutBlockReferencesClass
        Implements AcSmCalloutBlockReferences, IAcSmCalloutBlocks
        
        ''' <summary>
        ''' This is the hidden class identifier query, routed through IAcSmCalloutBlocks.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall),  _
         System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)>  _
        Public Overridable Function GetClassID() As System.Guid Implements IAcSmCalloutBlocks.GetClassID
        End Function
        
        ''' <summary>
        ''' The dirty flag comes from the COM object, and the managed class keeps no copy of it.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetIsDirty() As Boolean Implements IAcSmCalloutBlocks.GetIsDirty
        End Function
        
        ''' <summary>
        ''' Load takes an inbound filer interface pointer. Any failure surfaces as an exception from
        ''' the HRESULT.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Load( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmCalloutBlocks.Load
        End Sub
        
        ''' <summary>
        ''' Save takes the same inbound AcSmDSTFiler type as Load.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Save( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pFiler As AcSmDSTFiler) Implements IAcSmCalloutBlocks.Save
        End Sub
        
        ''' <summary>
        ''' The type name is converted from a BSTR into a managed String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetTypeName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmCalloutBlocks.GetTypeName
        End Function
        
        ''' <summary>
        ''' InitNew receives the owner as an inbound IAcSmPersist pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub InitNew( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmCalloutBlocks.InitNew
        End Sub
        
        ''' <summary>
        ''' Nothing is returned when the COM side hands back a null owner pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetOwner() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmPersist Implements IAcSmCalloutBlocks.GetOwner
        End Function
        
        ''' <summary>
        ''' Passes the owner by interface pointer, inbound only.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetOwner( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pOwner As IAcSmPersist) Implements IAcSmCalloutBlocks.SetOwner
        End Sub
        
        ''' <summary>
        ''' Returns the AcSmDatabase wrapper. This class has no AcSmAcDbDatabase accessor.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetDatabase() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmDatabase Implements IAcSmCalloutBlocks.GetDatabase
        End Function
        
        ''' <summary>
        ''' Returns the object identifier as an interface reference that keeps its COM object alive
        ''' while it is held.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetObjectId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmObjectId Implements IAcSmCalloutBlocks.GetObjectId
        End Function
        
        ''' <summary>
        ''' Clear has no arguments or result, so any failure comes back only as a COMException.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Clear() Implements IAcSmCalloutBlocks.Clear
        End Sub
        
        ''' <summary>
        ''' The owned-objects array is Out-only and built from a SAFEARRAY of IUnknown. The caller
        ''' must cast its elements before use.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub GetDirectlyOwnedObjects( _
                    <System.Runtime.InteropServices.Out(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType:=System.Runtime.InteropServices.VarEnum.VT_UNKNOWN)> ByRef objects As System.Array) Implements IAcSmCalloutBlocks.GetDirectlyOwnedObjects
        End Sub
        
        ''' <summary>
        ''' Unlike the reference classes, this class declares GetName before SetName. The order of
        ''' members in a ComImport interface fixes its vtable layout, but this class's own member
        ''' order does not.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmCalloutBlocks.GetName
        End Function
        
        ''' <summary>
        ''' The name is marshaled inbound as a BSTR.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetName( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal name As String) Implements IAcSmCalloutBlocks.SetName
        End Sub
        
        ''' <summary>
        ''' The description is a separate string from the name, returned as a managed String.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetDesc() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IAcSmCalloutBlocks.GetDesc
        End Function
        
        ''' <summary>
        ''' The description crosses inbound as a BSTR, and Nothing becomes a null BSTR pointer.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub SetDesc( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal desc As String) Implements IAcSmCalloutBlocks.SetDesc
        End Sub
        
        ''' <summary>
        ''' Returns the property bag as an AcSmCustomPropertyBag interface wrapper. Changes made
        ''' through it go straight to the COM object, because no managed copy exists.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetCustomPropertyBag() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AcSmCustomPropertyBag Implements IAcSmCalloutBlocks.GetCustomPropertyBag
        End Function
        
        ''' <summary>
        ''' Add and Remove take the same AcSmAcDbBlockRecordReference type. This class checks
        ''' nothing itself, so duplicate or missing entries are handled wholly by the COM object,
        ''' and any rejection is raised as a COMException.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Add( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pBlkRef As AcSmAcDbBlockRecordReference) Implements IAcSmCalloutBlocks.Add
        End Sub
        
        ''' <summary>
        ''' The entry to remove crosses as an interface pointer. Pass the same object that was
        ''' added, not a new object with equal contents.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Sub Remove( _
                    <System.Runtime.InteropServices.InAttribute(),  _
                     System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal pBlkRef As AcSmAcDbBlockRecordReference) Implements IAcSmCalloutBlocks.Remove
        End Sub
        
        ''' <summary>
        ''' Returns an IAcSmEnumAcDbBlockRecordReference for walking the entries that Add and Remove
        ''' maintain. The enumerator is a COM interface wrapper, and it holds its COM object alive
        ''' while referenced.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)>  _
        Public Overridable Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAcSmEnumAcDbBlockRecordReference Implements IAcSmCalloutBlocks.GetEnumerator
        End Function
    End Class
End Namespace
