Imports System.Xml.Serialization

''' <summary>
''' The registration service's answer to an update check: whether a newer release exists, its
''' version, where to get it and its notes.
''' </summary>
<Serializable(), XmlType([Namespace]:="http://registration-service.example/")>
Public Class clUpdate
    Public Property UpdateAvailable As Boolean
    Public Property Major As Integer
    Public Property Minor As Integer
    Public Property Build As Integer
    Public Property DBVersion As Integer
    Public Property BuildString As String
    Public Property DatePublished As Date
    Public Property CanAutoUpdate As Boolean
    Public Property FileLocation As String
    Public Property Notes As String
    <XmlElement(DataType:="base64Binary")>
    Public Property VersionHistory As Byte()
End Class
