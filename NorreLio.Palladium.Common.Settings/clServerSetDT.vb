''' <summary>
''' One saved SQL Server connection: where the server is, how to log in, and whether it is the
''' one the program uses.
''' </summary>
Public Class clServerSetDT

    ''' <summary>Name of the connection, the key of the list.</summary>
    Public Property ServerName As String = ""
    ''' <summary>Server address; "LocalHost" for this computer.</summary>
    Public Property ServerLocation As String = ""
    Public Property Port As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property CloudUsername As String = ""
    Public Property CloudPassword As String = ""
    Public Property SerialNumber As String = ""
    Public Property ActiveServer As Boolean
    Public Property VPNMode As Boolean

    ''' <summary>The port as a connection string's Server part takes it (",1433"), empty when none is set.</summary>
    Public ReadOnly Property PortString As String
        Get
            If String.IsNullOrEmpty(Port) Then Return ""
            Return "," & Port
        End Get
    End Property

End Class
