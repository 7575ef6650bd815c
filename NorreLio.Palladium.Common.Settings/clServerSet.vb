' The constructor loads each subkey of the Servers key into an in-memory list. Lookups, Add and
' Remove change only that list, and nothing reaches the registry until SaveSettings replaces the
' whole key tree with the list's current contents. A connection's name is also its subkey name.
' Passwords are protected with DPAPI for the current Windows user on save and unprotected on load.
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' The SQL Server connections saved on this computer, kept in the registry under
''' HKCU\Software\Palladium\Servers (one key per connection, passwords protected for the user).
''' With none saved the list holds one active entry for this computer's server (127.0.0.1, port
''' 1433, the "sa" login with the default password). SaveSettings writes the list back.
''' </summary>
Public Class clServerSet
    Implements IEnumerable(Of clServerSetDT)

    ''' <summary>The program asking; all of them share the one list of connections.</summary>
    Public Enum PalladiumApplication
        Palladium = 0
        PalladiumEnterprise = 1
        ControlPanel = 2
        Admin = 3
        GarmeTec = 4
    End Enum

    Private Const KeyName As String = "Software\Palladium\Servers"
    ''' <summary>
    ''' Holds every connection; all members read and change this list.
    ''' </summary>
    Private ReadOnly lstServers As New List(Of clServerSetDT)

    ''' <summary>
    ''' Application isn't used, so every program reads the same key.
    ''' </summary>
    Public Sub New(ByVal Application As PalladiumApplication)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
            If key IsNot Nothing Then
                For Each strName As String In key.GetSubKeyNames()
                    Using serverKey As RegistryKey = key.OpenSubKey(strName)
                        ' Missing values fall back: ServerName to the subkey name, and the flags
                        ' to "False". A flag is True only for the exact text "True", which
                        ' Boolean.ToString writes in SaveSettings.
                        lstServers.Add(New clServerSetDT With {
                            .ServerName = CStr(serverKey.GetValue("ServerName", strName)),
                            .ServerLocation = CStr(serverKey.GetValue("ServerLocation", "")),
                            .Port = CStr(serverKey.GetValue("Port", "")),
                            .UserName = CStr(serverKey.GetValue("UserName", "")),
                            .Password = Unprotect(CStr(serverKey.GetValue("Password", ""))),
                            .CloudUsername = CStr(serverKey.GetValue("CloudUsername", "")),
                            .CloudPassword = Unprotect(CStr(serverKey.GetValue("CloudPassword", ""))),
                            .SerialNumber = CStr(serverKey.GetValue("SerialNumber", "")),
                            .ActiveServer = CStr(serverKey.GetValue("ActiveServer", "False")) = "True",
                            .VPNMode = CStr(serverKey.GetValue("VPNMode", "False")) = "True"})
                    End Using
                Next
            End If
        End Using
        ' The default entry exists only in memory until SaveSettings runs.
        If lstServers.Count = 0 Then
            lstServers.Add(New clServerSetDT With {.ServerName = "Connection 1", .ServerLocation = "127.0.0.1", .Port = "1433",
                                                   .UserName = "sa", .Password = "YOUR_SA_PASSWORD", .ActiveServer = True})
        End If
    End Sub

    ''' <summary>The connection marked active (the first one when none is marked).</summary>
    Public ReadOnly Property ActiveServer As clServerSetDT
        Get
            ' If() with two operands returns the second when the first is Nothing, so with no
            ' entry marked active the first entry is used. An empty list, possible after Remove,
            ' gives Nothing.
            Return If(lstServers.FirstOrDefault(Function(s) s.ActiveServer), lstServers.FirstOrDefault())
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return lstServers.Count
        End Get
    End Property

    ''' <summary>
    ''' An index outside 0 to Count - 1 throws from the List.
    ''' </summary>
    Public Function Server(ByVal Index As Integer) As clServerSetDT
        Return lstServers(Index)
    End Function

    ''' <summary>The connection of that name (case-insensitive), or Nothing.</summary>
    Public Function Server(ByVal ServerName As String) As clServerSetDT
        Return lstServers.FirstOrDefault(Function(s) String.Equals(s.ServerName, ServerName, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function Contains(ByVal ServerName As String) As Boolean
        Return Server(ServerName) IsNot Nothing
    End Function

    ''' <summary>
    ''' Names aren't checked. Registry key names ignore case, so on save, entries sharing a name
    ''' write into one subkey, and the later entry's values win.
    ''' </summary>
    Public Sub Add(ByVal Client As clServerSetDT)
        lstServers.Add(Client)
    End Sub

    Public Sub Remove(ByVal ServerName As String)
        ' For an unknown name, Server returns Nothing, and List.Remove then finds nothing and
        ' leaves the list unchanged.
        lstServers.Remove(Server(ServerName))
    End Sub

    Public Sub SaveSettings()
        ' Deleting the tree first drops the subkeys of removed or renamed connections; False means
        ' an absent key raises no error.
        Registry.CurrentUser.DeleteSubKeyTree(KeyName, False)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
            For Each s As clServerSetDT In lstServers
                Using serverKey As RegistryKey = key.CreateSubKey(s.ServerName)
                    serverKey.SetValue("ServerName", s.ServerName)
                    serverKey.SetValue("ServerLocation", s.ServerLocation)
                    ' If(x, "") turns Nothing into "", because RegistryKey.SetValue rejects a null
                    ' value.
                    serverKey.SetValue("Port", If(s.Port, ""))
                    serverKey.SetValue("UserName", If(s.UserName, ""))
                    serverKey.SetValue("Password", Protect(s.Password))
                    serverKey.SetValue("CloudUsername", If(s.CloudUsername, ""))
                    serverKey.SetValue("CloudPassword", Protect(s.CloudPassword))
                    serverKey.SetValue("SerialNumber", If(s.SerialNumber, ""))
                    serverKey.SetValue("ActiveServer", s.ActiveServer.ToString())
                    serverKey.SetValue("VPNMode", s.VPNMode.ToString())
                End Using
            Next
        End Using
    End Sub

    Private Shared Function Protect(ByVal strValue As String) As String
        If String.IsNullOrEmpty(strValue) Then Return ""
        ' No extra entropy is used; the protected bytes are stored as Base64 text so they fit a
        ' string value.
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(strValue), Nothing, DataProtectionScope.CurrentUser))
    End Function

    Private Shared Function Unprotect(ByVal strValue As String) As String
        If String.IsNullOrEmpty(strValue) Then Return ""
        ' A value protected under another user or computer fails here with CryptographicException,
        ' which stops the constructor.
        Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(strValue), Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' This enumerates the live list, so calling Add or Remove inside a For Each over this object
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of clServerSetDT) Implements IEnumerable(Of clServerSetDT).GetEnumerator
        Return lstServers.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
