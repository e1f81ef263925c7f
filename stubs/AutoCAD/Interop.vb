' A plain stand-in for AutoCAD's automation objects: the application, and ObjectDBX drawing databases.
' No DWG reader is to be had, so a drawing is kept as plain text, one Key=Value a line:
'   Title=...             the drawing's title (SummaryInfo.Title)
'   Description=...       its description (SummaryInfo.Description)
'   Layout=...            one line a layout, in tab order; the first, Model, has tab 0
'   any other key         a custom property, such as "Drawing Group" or "Drawing Code"
Namespace Autodesk.AutoCAD.Interop
    Public Class AcadApplication
        Public ReadOnly Property Version As String = "18.0"

        ''' <summary>The drawings open in the application: none is opened from a file here.</summary>
        Public ReadOnly Property Documents As New List(Of AxDbDocument)()

        Public Function GetInterfaceObject(progId As String) As Object
            If progId <> "ObjectDBX.AxDbDocument." & Left(Version, 2) Then
                Throw New ArgumentException("Problem in loading application: " & progId)
            End If
            Return New AxDbDocument()
        End Function
    End Class

    Public Class AxDbDocument
        Public ReadOnly Property FullName As String = ""
        Public ReadOnly Property SummaryInfo As New AcadSummaryInfo()
        Public ReadOnly Property Layouts As New AcadLayouts()

        Public Sub Open(fileName As String)
            For Each line In File.ReadAllLines(fileName)
                Dim i As Integer = line.IndexOf("="c)
                If i < 0 Then Continue For
                Dim key As String = line.Substring(0, i), value As String = line.Substring(i + 1)
                Select Case key
                    Case "Title" : SummaryInfo.Title = value
                    Case "Description" : SummaryInfo.Description = value
                    Case "Layout" : Layouts.Add(New AcadLayout(value, Layouts.Count))
                    Case Else : SummaryInfo.Custom(key) = value
                End Select
            Next
            _FullName = Path.GetFullPath(fileName)
        End Sub
    End Class

    Public Class AcadSummaryInfo
        Public Property Title As String = ""
        Public Property Description As String = ""
        Friend ReadOnly Custom As New Dictionary(Of String, String)()

        Public Sub GetCustomByKey(key As String, ByRef value As String)
            If Not Custom.TryGetValue(key, value) Then Throw New ArgumentException("No custom property " & key)
        End Sub
    End Class

    Public Class AcadLayouts
        Inherits List(Of AcadLayout)
    End Class

    Public Class AcadLayout
        Friend Sub New(name As String, tabOrder As Integer)
            Me.Name = name
            Me.TabOrder = tabOrder
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property TabOrder As Integer
    End Class
End Namespace

Namespace Autodesk.AutoCAD.Interop.Common
    Public Interface AcadObject
    End Interface

    Public Interface AcadDatabase
    End Interface
End Namespace
