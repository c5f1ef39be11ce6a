' Stand-in for Visual WebGUI (Gizmox.WebGUI.Common.Resources): resource handles that hand out an Image (a blank one when missing).
Namespace Gizmox.WebGUI.Common.Resources
    Public MustInherit Class ResourceHandle
        Private _image As Drawing.Image
        Public ReadOnly Property Name As String
        Protected Sub New(name As String, image As Drawing.Image)
            Me.Name = name : _image = image
        End Sub
        Public ReadOnly Property Image As Drawing.Image
            Get
                If _image Is Nothing Then _image = New Drawing.Bitmap(16, 16)
                Return _image
            End Get
        End Property
        Public Shared Widening Operator CType(h As ResourceHandle) As Drawing.Image
            Return h?.Image
        End Operator
    End Class

    Public Class AssemblyResourceHandle
        Inherits ResourceHandle
        ''' <summary>
        ''' The name is only stored, and nothing is loaded from assembly resources, unlike the
        ''' library.
        ''' </summary>
        Public Sub New(name As String, Optional image As Drawing.Image = Nothing)
            MyBase.New(name, image)
        End Sub
    End Class
End Namespace
