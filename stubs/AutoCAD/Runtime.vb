' A plain stand-in for AutoCAD's command registration (Autodesk.AutoCAD.Runtime).
Namespace Autodesk.AutoCAD.Runtime
    Public Enum CommandFlags
        Session = &H200000
    End Enum

    <AttributeUsage(AttributeTargets.Method)>
    Public Class CommandMethodAttribute
        Inherits Attribute

        ''' <summary>
        ''' The flags are dropped here, while AutoCAD's attribute keeps them in its Flags property.
        ''' </summary>
        Public Sub New(globalName As String, flags As CommandFlags)
            Me.GlobalName = globalName
        End Sub

        Public ReadOnly Property GlobalName As String
    End Class
End Namespace
