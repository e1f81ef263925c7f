' A plain stand-in for the Sheet Set Manager's subset and file reference (see SheetSetManager.vb).
Imports System.Xml.Linq

Namespace ACSMCOMPONENTS18Lib

    Public Class AcSmSubsetClass
        Inherits SmContainer
        Implements AcSmSubset

        Private newSheetLocation As IAcSmFileReference
        Private defDwtLayout As AcSmAcDbLayoutReference
        Private promptForDwt As Boolean

        Public Function GetNewSheetLocation() As IAcSmFileReference Implements IAcSmSubset.GetNewSheetLocation
            If newSheetLocation Is Nothing Then
                newSheetLocation = New AcSmFileReferenceClass()
                newSheetLocation.InitNew(Me)
            End If
            Return newSheetLocation
        End Function

        Public Sub SetNewSheetLocation(pFileRef As IAcSmFileReference) Implements IAcSmSubset.SetNewSheetLocation
            newSheetLocation = pFileRef
        End Sub

        Public Function GetDefDwtLayout() As AcSmAcDbLayoutReference Implements IAcSmSubset.GetDefDwtLayout
            If defDwtLayout Is Nothing Then
                defDwtLayout = New AcSmAcDbLayoutReferenceStub()
                defDwtLayout.InitNew(Me)
            End If
            Return defDwtLayout
        End Function

        Public Sub SetDefDwtLayout(pLayoutRef As AcSmAcDbLayoutReference) Implements IAcSmSubset.SetDefDwtLayout
            defDwtLayout = pLayoutRef
        End Sub

        Public Sub SetPromptForDwt(askForDwt As Boolean) Implements IAcSmSubset.SetPromptForDwt
            promptForDwt = askForDwt
        End Sub

        Public Function ImportSheet(pLayoutRef As AcSmAcDbLayoutReference) As AcSmSheet Implements IAcSmSubset.ImportSheet
            Return NewSheet(pLayoutRef)
        End Function

        Public Sub InsertComponentAfter(newSheet As IAcSmComponent, afterComp As IAcSmComponent) Implements IAcSmSubset.InsertComponentAfter
            Insert(newSheet, afterComp)
        End Sub

        Friend Overrides Function ToXml() As XElement
            Dim xml As XElement = MyBase.ToXml()
            xml.SetAttributeValue("newSheetLocation", GetNewSheetLocation().GetFileName())
            Return xml
        End Function

        Public Overrides Function GetClassID() As Guid Implements IAcSmSubset.GetClassID
            Return MyBase.GetClassID()
        End Function

        Public Overrides Function GetIsDirty() As Boolean Implements IAcSmSubset.GetIsDirty
            Return MyBase.GetIsDirty()
        End Function

        Public Overrides Sub Load(pFiler As AcSmDSTFiler) Implements IAcSmSubset.Load
            MyBase.Load(pFiler)
        End Sub

        Public Overrides Sub Save(pFiler As AcSmDSTFiler) Implements IAcSmSubset.Save
            MyBase.Save(pFiler)
        End Sub

        Public Overrides Function GetTypeName() As String Implements IAcSmSubset.GetTypeName
            Return "AcSmSubset"
        End Function

        Public Overrides Sub InitNew(pOwner As IAcSmPersist) Implements IAcSmSubset.InitNew
            MyBase.InitNew(pOwner)
        End Sub

        Public Overrides Function GetOwner() As IAcSmPersist Implements IAcSmSubset.GetOwner
            Return MyBase.GetOwner()
        End Function

        Public Overrides Sub SetOwner(pOwner As IAcSmPersist) Implements IAcSmSubset.SetOwner
            MyBase.SetOwner(pOwner)
        End Sub

        Public Overrides Function GetDatabase() As AcSmDatabase Implements IAcSmSubset.GetDatabase
            Return MyBase.GetDatabase()
        End Function

        Public Overrides Function GetObjectId() As IAcSmObjectId Implements IAcSmSubset.GetObjectId
            Return MyBase.GetObjectId()
        End Function

        Public Overrides Sub Clear() Implements IAcSmSubset.Clear
            MyBase.Clear()
        End Sub

        Public Overrides Sub GetDirectlyOwnedObjects(ByRef objects As Array) Implements IAcSmSubset.GetDirectlyOwnedObjects
            MyBase.GetDirectlyOwnedObjects(objects)
        End Sub

        Public Overrides Function GetName() As String Implements IAcSmSubset.GetName
            Return MyBase.GetName()
        End Function

        Public Overrides Sub SetName(name As String) Implements IAcSmSubset.SetName
            MyBase.SetName(name)
        End Sub

        Public Overrides Function GetDesc() As String Implements IAcSmSubset.GetDesc
            Return MyBase.GetDesc()
        End Function

        Public Overrides Sub SetDesc(desc As String) Implements IAcSmSubset.SetDesc
            MyBase.SetDesc(desc)
        End Sub

        Public Overrides Function GetCustomPropertyBag() As AcSmCustomPropertyBag Implements IAcSmSubset.GetCustomPropertyBag
            Return MyBase.GetCustomPropertyBag()
        End Function

        ''' <summary>
        ''' SetPromptForDwt stores the flag, but reading it back throws in this stub, unlike the
        ''' Sheet Set Manager, whose GetPromptForDwt returns the stored setting.
        ''' </summary>
        Public Function GetPromptForDwt() As Boolean Implements IAcSmSubset.GetPromptForDwt
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' This member and each one below it in this class throw NotImplementedException in this
        ''' stub, whereas the Sheet Set Manager implements them; code run against the stub can only
        ''' use the members above.
        ''' </summary>
        Public Function GetSheetEnumerator() As IAcSmEnumComponent Implements IAcSmSubset.GetSheetEnumerator
            Throw New NotImplementedException()
        End Function

        Public Function AddNewSheet(name As String, desc As String) As AcSmSheet Implements IAcSmSubset.AddNewSheet
            Throw New NotImplementedException()
        End Function

        Public Sub InsertComponent(newSheet As IAcSmComponent, beforeComp As IAcSmComponent) Implements IAcSmSubset.InsertComponent
            Throw New NotImplementedException()
        End Sub

        Public Sub RemoveSheet(sheet As AcSmSheet) Implements IAcSmSubset.RemoveSheet
            Throw New NotImplementedException()
        End Sub

        Public Function CreateSubset(name As String, desc As String) As IAcSmSubset Implements IAcSmSubset.CreateSubset
            Throw New NotImplementedException()
        End Function

        Public Sub RemoveSubset(subset As IAcSmSubset) Implements IAcSmSubset.RemoveSubset
            Throw New NotImplementedException()
        End Sub

        Public Sub NotifyRegisteredEventHandlers(eventcode As __MIDL___MIDL_itf_AcSmComponents_0000_0008_0001, comp As IAcSmPersist) Implements IAcSmSubset.NotifyRegisteredEventHandlers
            Throw New NotImplementedException()
        End Sub

        Public Sub UpdateInMemoryDwgHints() Implements IAcSmSubset.UpdateInMemoryDwgHints
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class AcSmFileReferenceClass
        Inherits SmPersist
        Implements AcSmFileReference

        Private fileName As String = ""

        Public Sub SetFileName(pValue As String) Implements IAcSmFileReference.SetFileName
            fileName = pValue
        End Sub

        Public Function GetFileName() As String Implements IAcSmFileReference.GetFileName
            Return fileName
        End Function

        ''' <summary>
        ''' Throws in this stub, unlike the Sheet Set Manager, which resolves the stored file name
        ''' to a full path; only the name as stored is available here.
        ''' </summary>
        Public Function ResolveFileName() As String Implements IAcSmFileReference.ResolveFileName
            Throw New NotImplementedException()
        End Function

        Public Overrides Function GetClassID() As Guid Implements IAcSmFileReference.GetClassID
            Return MyBase.GetClassID()
        End Function

        Public Overrides Function GetIsDirty() As Boolean Implements IAcSmFileReference.GetIsDirty
            Return MyBase.GetIsDirty()
        End Function

        Public Overrides Sub Load(pFiler As AcSmDSTFiler) Implements IAcSmFileReference.Load
            MyBase.Load(pFiler)
        End Sub

        Public Overrides Sub Save(pFiler As AcSmDSTFiler) Implements IAcSmFileReference.Save
            MyBase.Save(pFiler)
        End Sub

        Public Overrides Function GetTypeName() As String Implements IAcSmFileReference.GetTypeName
            Return "AcSmFileReference"
        End Function

        Public Overrides Sub InitNew(pOwner As IAcSmPersist) Implements IAcSmFileReference.InitNew
            MyBase.InitNew(pOwner)
        End Sub

        Public Overrides Function GetOwner() As IAcSmPersist Implements IAcSmFileReference.GetOwner
            Return MyBase.GetOwner()
        End Function

        Public Overrides Sub SetOwner(pOwner As IAcSmPersist) Implements IAcSmFileReference.SetOwner
            MyBase.SetOwner(pOwner)
        End Sub

        Public Overrides Function GetDatabase() As AcSmDatabase Implements IAcSmFileReference.GetDatabase
            Return MyBase.GetDatabase()
        End Function

        Public Overrides Function GetObjectId() As IAcSmObjectId Implements IAcSmFileReference.GetObjectId
            Return MyBase.GetObjectId()
        End Function

        Public Overrides Sub Clear() Implements IAcSmFileReference.Clear
            MyBase.Clear()
        End Sub

        Public Overrides Sub GetDirectlyOwnedObjects(ByRef objects As Array) Implements IAcSmFileReference.GetDirectlyOwnedObjects
            MyBase.GetDirectlyOwnedObjects(objects)
        End Sub
    End Class

End Namespace
