' Holds one inventory image: its ID, owning part number, raw bytes and whether it is the default
' image.
Namespace NorreLio.PalladiumEnterprise
Public Class InventoryImagesEntity
    Inherits BaseEntity

#Region "Constructors"

    Public Sub New()

    End Sub

#End Region

#Region "Properties"

    Public Property ImageID() As Integer

    Public Property PartNumber() As String

    Public Property ImageData() As Byte()

    Public Property IsDefaultImage() As Boolean

#End Region

End Class
End Namespace
