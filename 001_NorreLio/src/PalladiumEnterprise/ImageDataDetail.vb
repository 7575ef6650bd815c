' Holds one image's bytes along with its ID, a temporary ID, a default flag and two template byte
' arrays, and inherits copying and change notification from BaseEntity.
Namespace NorreLio.PalladiumEnterprise
Public Class ImageDataDetail
    Inherits BaseEntity

#Region "Data Members"

    Private isDefaultImg As Boolean

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Treats the image as new: it is not the default and its ID is 0.
    ''' </summary>
    Public Sub New(imageByte As Byte())
        Me.ImageByte = imageByte
        Me.IsDefaultImage = False
        Me.ImageID = 0
    End Sub

    Public Sub New(imageByte As Byte(), isDefaultImage As Boolean, imageID As Integer)
        Me.ImageByte = imageByte
        Me.IsDefaultImage = isDefaultImage
        Me.ImageID = imageID
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Only this property raises PropertyChanged; the auto-properties below change without
    ''' notification.
    ''' </summary>
    Public Property IsDefaultImage() As Boolean
        Get
            Return isDefaultImg
        End Get
        Set(ByVal value As Boolean)
            isDefaultImg = value
            OnPropertyChanged("IsDefaultImage")
        End Set
    End Property

    Public Property ImageByte As Byte()

    Public Property ImageID As Integer

    Public Property TempImageID As Integer

    Public Property F1TemplateByte As Byte()

    Public Property F2TemplateByte As Byte()

#End Region

End Class
End Namespace
