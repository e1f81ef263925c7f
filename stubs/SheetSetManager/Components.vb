' A plain stand-in for the Sheet Set Manager's components (see SheetSetManager.vb): the sheet set, its
' subsets and sheets, file and layout references, and resources.
Imports System.Xml.Linq

Namespace ACSMCOMPONENTS18Lib

    ''' <summary>What every stand-in object has: its type name and its owner.</summary>
    Public MustInherit Class SmPersist
        Implements IAcSmPersist

        Private owner As IAcSmPersist

        Public MustOverride Function GetTypeName() As String Implements IAcSmPersist.GetTypeName

        Public Overridable Sub InitNew(pOwner As IAcSmPersist) Implements IAcSmPersist.InitNew
            owner = pOwner
        End Sub

        Public Overridable Function GetOwner() As IAcSmPersist Implements IAcSmPersist.GetOwner
            Return owner
        End Function

        Public Overridable Sub SetOwner(pOwner As IAcSmPersist) Implements IAcSmPersist.SetOwner
            owner = pOwner
        End Sub

        ''' <summary>
        ''' From here through GetDirectlyOwnedObjects each member only throws
        ''' NotImplementedException in this stub, while the Sheet Set Manager's objects answer them,
        ''' for example GetDatabase gives the owning database and Save writes the object through the
        ''' filer.
        ''' </summary>
        Public Overridable Function GetClassID() As Guid Implements IAcSmPersist.GetClassID
            Throw New NotImplementedException()
        End Function

        Public Overridable Function GetIsDirty() As Boolean Implements IAcSmPersist.GetIsDirty
            Throw New NotImplementedException()
        End Function

        Public Overridable Sub Load(pFiler As AcSmDSTFiler) Implements IAcSmPersist.Load
            Throw New NotImplementedException()
        End Sub

        Public Overridable Sub Save(pFiler As AcSmDSTFiler) Implements IAcSmPersist.Save
            Throw New NotImplementedException()
        End Sub

        Public Overridable Function GetDatabase() As AcSmDatabase Implements IAcSmPersist.GetDatabase
            Throw New NotImplementedException()
        End Function

        Public Overridable Function GetObjectId() As IAcSmObjectId Implements IAcSmPersist.GetObjectId
            Throw New NotImplementedException()
        End Function

        Public Overridable Sub Clear() Implements IAcSmPersist.Clear
            Throw New NotImplementedException()
        End Sub

        Public Overridable Sub GetDirectlyOwnedObjects(ByRef objects As Array) Implements IAcSmPersist.GetDirectlyOwnedObjects
            Throw New NotImplementedException()
        End Sub
    End Class

    ''' <summary>A named component; ToXml gives its element in the sheet set's file.</summary>
    Public MustInherit Class SmComponent
        Inherits SmPersist
        Implements IAcSmComponent

        Private name As String = ""
        Private desc As String = ""

        Public Overridable Function GetName() As String Implements IAcSmComponent.GetName
            Return name
        End Function

        Public Overridable Sub SetName(name As String) Implements IAcSmComponent.SetName
            Me.name = name
        End Sub

        Public Overridable Function GetDesc() As String Implements IAcSmComponent.GetDesc
            Return desc
        End Function

        Public Overridable Sub SetDesc(desc As String) Implements IAcSmComponent.SetDesc
            Me.desc = desc
        End Sub

        ''' <summary>
        ''' Throws in this stub, while the Sheet Set Manager gives each component its custom
        ''' property bag.
        ''' </summary>
        Public Overridable Function GetCustomPropertyBag() As AcSmCustomPropertyBag Implements IAcSmComponent.GetCustomPropertyBag
            Throw New NotImplementedException()
        End Function

        Friend Overridable Function ToXml() As XElement
            Return New XElement(Mid(GetTypeName(), 5), New XAttribute("name", name), New XAttribute("desc", desc))
        End Function
    End Class

    ''' <summary>The sheet set or a subset: its components in order.</summary>
    Public MustInherit Class SmContainer
        Inherits SmComponent

        Protected ReadOnly components As New List(Of IAcSmComponent)()

        ''' <summary>A new sheet for the reference's drawing and layout, not yet placed.</summary>
        Protected Function NewSheet(pLayoutRef As AcSmAcDbLayoutReference) As AcSmSheet
            Dim sheet As New AcSmSheetClass(pLayoutRef.GetFileName(), pLayoutRef.GetName())
            sheet.InitNew(Me)
            sheet.SetName(pLayoutRef.GetName())
            Return sheet
        End Function

        ''' <summary>Places newComp after afterComp, or last where afterComp is Nothing.</summary>
        Protected Sub Insert(newComp As IAcSmComponent, afterComp As IAcSmComponent)
            components.Insert(If(afterComp Is Nothing, components.Count, components.IndexOf(afterComp) + 1), newComp)
        End Sub

        Friend Overrides Function ToXml() As XElement
            Dim xml As XElement = MyBase.ToXml()
            For Each c As SmComponent In components
                xml.Add(c.ToXml())
            Next
            Return xml
        End Function
    End Class

    Public Class AcSmSheetSetClass
        Inherits SmContainer
        Implements AcSmSheetSet

        Private ReadOnly resources As New AcSmResourcesClass()

        Public Overrides Function GetTypeName() As String
            Return "AcSmSheetSet"
        End Function

        Public Function CreateSubset(name As String, desc As String) As AcSmSubset Implements AcSmSheetSet.CreateSubset
            Dim subset As New AcSmSubsetClass()
            subset.InitNew(Me)
            subset.SetName(name)
            subset.SetDesc(desc)
            Insert(subset, Nothing)
            Return subset
        End Function

        Public Function ImportSheet(pLayoutRef As AcSmAcDbLayoutReference) As AcSmSheet Implements AcSmSheetSet.ImportSheet
            Return NewSheet(pLayoutRef)
        End Function

        Public Sub InsertComponentAfter(newSheet As IAcSmComponent, afterComp As IAcSmComponent) Implements AcSmSheetSet.InsertComponentAfter
            Insert(newSheet, afterComp)
        End Sub

        Public Function GetResources() As IAcSmResources Implements AcSmSheetSet.GetResources
            Return resources
        End Function

        Friend Overrides Function ToXml() As XElement
            Dim xml As XElement = MyBase.ToXml()
            For Each location In resources.locations
                xml.Add(New XElement("ResourceLocation", location.GetFileName()))
            Next
            Return xml
        End Function
    End Class

    Public Class AcSmResourcesClass
        Implements IAcSmResources

        Friend ReadOnly locations As New List(Of IAcSmFileReference)()

        Public Sub Add(resource As IAcSmFileReference) Implements IAcSmResources.Add
            locations.Add(resource)
        End Sub
    End Class

    Public Class AcSmSheetClass
        Inherits SmComponent
        Implements AcSmSheet

        Private ReadOnly drawing As String
        Private ReadOnly layout As String
        Private title As String = ""
        Private number As String = ""

        Friend Sub New(drawing As String, layout As String)
            Me.drawing = drawing
            Me.layout = layout
        End Sub

        Public Overrides Function GetTypeName() As String
            Return "AcSmSheet"
        End Function

        Public Sub SetTitle(title As String) Implements AcSmSheet.SetTitle
            Me.title = title
        End Sub

        Public Sub SetNumber(number As String) Implements AcSmSheet.SetNumber
            Me.number = If(number, "") ' As for the COM server, a null string is the empty string.
        End Sub

        Friend Overrides Function ToXml() As XElement
            Dim xml As XElement = MyBase.ToXml()
            xml.Add(New XAttribute("title", title), New XAttribute("number", number),
                    New XAttribute("drawing", drawing), New XAttribute("layout", layout))
            Return xml
        End Function
    End Class

    Public Class AcSmAcDbLayoutReferenceStub
        Inherits SmPersist
        Implements AcSmAcDbLayoutReference

        Private fileName As String = ""
        Private name As String = ""

        Public Overrides Function GetTypeName() As String
            Return "AcSmAcDbLayoutReference"
        End Function

        Public Sub SetFileName(pValue As String) Implements IAcSmAcDbObjectReference.SetFileName
            fileName = pValue
        End Sub

        Public Function GetFileName() As String Implements IAcSmAcDbObjectReference.GetFileName
            Return fileName
        End Function

        Public Sub SetName(name As String) Implements IAcSmAcDbLayoutReference.SetName
            Me.name = name
        End Sub

        Public Function GetName() As String Implements IAcSmAcDbLayoutReference.GetName
            Return name
        End Function

        ''' <summary>
        ''' ResolveFileName through GetOwnerAcDbHandle only throw here, while the Sheet Set Manager
        ''' resolves the drawing's path and keeps the AutoCAD handles that these members read and
        ''' set.
        ''' </summary>
        Public Function ResolveFileName() As String Implements IAcSmAcDbObjectReference.ResolveFileName
            Throw New NotImplementedException()
        End Function

        Public Sub SetAcDbHandle(handle As String) Implements IAcSmAcDbObjectReference.SetAcDbHandle
            Throw New NotImplementedException()
        End Sub

        Public Function GetAcDbHandle() As String Implements IAcSmAcDbObjectReference.GetAcDbHandle
            Throw New NotImplementedException()
        End Function

        Public Function GetAcSmAcDbDatabase() As AcSmAcDbDatabase Implements IAcSmAcDbObjectReference.GetAcSmAcDbDatabase
            Throw New NotImplementedException()
        End Function

        Public Sub SetAcDbObject(pAcDbObject As Autodesk.AutoCAD.Interop.Common.AcadObject) Implements IAcSmAcDbObjectReference.SetAcDbObject
            Throw New NotImplementedException()
        End Sub

        Public Function ResolveAcDbObject(pAcDbDatabase As Autodesk.AutoCAD.Interop.Common.AcadDatabase) As String Implements IAcSmAcDbObjectReference.ResolveAcDbObject
            Throw New NotImplementedException()
        End Function

        Public Sub SetOwnerAcDbHandle(handle As String) Implements IAcSmAcDbLayoutReference.SetOwnerAcDbHandle
            Throw New NotImplementedException()
        End Sub

        Public Function GetOwnerAcDbHandle() As String Implements IAcSmAcDbLayoutReference.GetOwnerAcDbHandle
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
