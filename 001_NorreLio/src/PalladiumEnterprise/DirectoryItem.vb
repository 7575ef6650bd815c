Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One entry of an FTP folder listing (ucSalesOrderEDI): its name under the folder address it
''' was listed from; AbsolutePath is the address the file is downloaded from.
''' </summary>
Public Class DirectoryItem
    Public Property BaseUri As Uri
    Public Property DateCreated As Date
    Public Property IsDirectory As Boolean
    Public Property Name As String
    Public Property Items As List(Of DirectoryItem)

    Public ReadOnly Property AbsolutePath As String
        Get
            Return String.Format("{0}/{1}", BaseUri, Name)
        End Get
    End Property
End Class
End Namespace
