''' <summary>
''' Keeps the program's server, login and report settings as string values under a fixed subkey of
''' the current user's registry hive. Every property reads and writes through cuRetrieveStringValue
''' and cuSetStringValue, which create the subkey when it cannot be opened; a first read also seeds
''' an empty value. User name and password are encrypted with clDPAPI under the machine key before
''' they are stored, and they are decrypted on read, where any error yields an empty string. The lm
''' helpers repeat the same pattern against the local-machine hive.
''' </summary>
Public Class clRegistry
    Private Const cstrRegistryKeyName As String = "Software\Palladium\MCR"

    Public Property cuReportTitle() As String
        Get
            Return cuRetrieveStringValue("RptTitle")
        End Get
        Set(ByVal strValue As String)
            cuSetStringValue("RptTitle", strValue)
        End Set
    End Property

    Public Property cuServer() As String
        Get
            Return cuRetrieveStringValue("Server")
        End Get
        Set(ByVal strValue As String)
            cuSetStringValue("Server", strValue)
        End Set
    End Property

    Public Property cuPort() As Integer
        Get
            ' A missing or empty value falls back to 1433, the SQL Server default port; stored
            ' text that is not numeric makes CInt throw.
            If cuRetrieveStringValue("Port") = "" Then
                Return 1433
            Else
                Return CInt(cuRetrieveStringValue("Port"))
            End If
        End Get
        Set(ByVal intValue As Integer)
            cuSetStringValue("Port", CStr(intValue))
        End Set
    End Property

    Public Property cuUserName() As String
        Get
            Try
                Dim strKey As String = "User"
                Dim strValue As String = cuRetrieveStringValue(strKey)

                ' Decryption errors land in the Catch below, so a corrupt or foreign value reads
                ' as an empty name.
                If Len(strValue) > 0 Then
                    strValue = clDPAPI.Decrypt(strValue, "USER_ENTROPY_PLACEHOLDER", "Output")
                    Return strValue
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal strValue As String)
            Try
                Dim strKey As String = "User"

                ' An empty name leaves the stored value untouched, unlike the password setter,
                ' which clears it; encryption errors are swallowed and nothing is written.
                If Len(strValue) > 0 Then
                    strValue = clDPAPI.Encrypt(clDPAPI.KeyType.MachineKey, strValue, "USER_ENTROPY_PLACEHOLDER")
                    cuSetStringValue(strKey, strValue)
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property


    Public Property cuPassword() As String
        Get
            Try
                Dim strKey As String = "Pwd"
                Dim strValue As String = cuRetrieveStringValue(strKey)

                If Len(strValue) > 0 Then
                    strValue = clDPAPI.Decrypt(strValue, "PASSWORD_ENTROPY_PLACEHOLDER", "Output")
                    Return strValue
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal strValue As String)
            Try
                Dim strKey As String = "Pwd"

                If Len(strValue) > 0 Then
                    strValue = clDPAPI.Encrypt(clDPAPI.KeyType.MachineKey, strValue, "PASSWORD_ENTROPY_PLACEHOLDER")
                    cuSetStringValue(strKey, strValue)
                Else
                    cuSetStringValue(strKey, "")
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Property cuSavePassword() As Boolean
        Get
            Dim strSave As String = cuRetrieveStringValue("PwdSave")
            ' A missing value means True; values are stored as CStr(Boolean) text, which CBool
            ' reads back.
            If Len(strSave) = 0 Then
                Return True
            Else
                Return CBool(strSave)
            End If
        End Get
        Set(ByVal value As Boolean)
            cuSetStringValue("PwdSave", CStr(value))
        End Set
    End Property


    Private Function lmRetrieveStringValue(ByVal KeyName As String) As String
        If KeyName = "" Then
            Return ""
        End If

        Dim rk As Microsoft.Win32.RegistryKey

        Try
            ' OpenSubKey returns Nothing when the key is absent, so GetValue throws and the Catch
            ' creates the key instead.
            rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(cstrRegistryKeyName)
            Return CStr(rk.GetValue(KeyName, ""))
        Catch
            Try
                rk = CreateNewRegKeyLocal(cstrRegistryKeyName)
                rk.SetValue(KeyName, "")
                rk.Close()
            Catch ex As Exception
                Throw ex
            End Try
            Return ""
        End Try
    End Function

    Private Function cuRetrieveStringValue(ByVal KeyName As String) As String
        If KeyName = "" Then
            Return ""
        End If

        Dim rk As Microsoft.Win32.RegistryKey

        Try
            ' Same path as above: a missing key raises NullReferenceException here, and the Catch
            ' creates the key, stores an empty value for this name and returns "". The first read
            ' of any setting therefore creates it.
            rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(cstrRegistryKeyName)
            Dim objValue As Object = rk.GetValue(KeyName, "")
            rk.Close()
            Return CStr(objValue)
        Catch
            Try
                rk = CreateNewRegKeyUSER(cstrRegistryKeyName)
                rk.SetValue(KeyName, "")
                rk.Close()
            Catch ex As Exception
                Throw ex
            End Try
            Return ""
        End Try
    End Function

    Private Sub lmSetStringValue(ByVal KeyName As String, ByVal Value As String)
        If KeyName = "" Then Exit Sub

        ' Only a missing key (NullReferenceException) leads to create-and-write, and failures
        ' there are silently dropped; any other error, such as denied write access, is rethrown.
        Try
            Dim rk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(cstrRegistryKeyName, True)
            rk.SetValue(KeyName, Value)
            rk.Close()
        Catch ex As NullReferenceException
            Try
                Dim rk As Microsoft.Win32.RegistryKey = CreateNewRegKeyLocal(cstrRegistryKeyName)
                rk.SetValue(KeyName, Value)
                rk.Close()
            Catch
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub cuSetStringValue(ByVal KeyName As String, ByVal Value As String)
        If KeyName = "" Then Exit Sub

        ' Current-user version of the same rule: a missing key is created and written, and
        ' failures there are dropped, while other errors are rethrown to the property setter.
        Try
            Dim rk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(cstrRegistryKeyName, True)
            rk.SetValue(KeyName, Value)
            rk.Close()
        Catch ex As NullReferenceException
            Try
                Dim rk As Microsoft.Win32.RegistryKey = CreateNewRegKeyUSER(cstrRegistryKeyName)
                rk.SetValue(KeyName, Value)
                rk.Close()
            Catch
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function CreateNewRegKeyUSER(ByVal strKey As String) As Microsoft.Win32.RegistryKey
        Try
            Return Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strKey)
        Catch ex As Security.SecurityException
            Throw New Exception("Unable to write system registry. Error: Access Denied")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function CreateNewRegKeyLocal(ByVal strKey As String) As Microsoft.Win32.RegistryKey
        Try
            Return Microsoft.Win32.Registry.LocalMachine.CreateSubKey(strKey)
        Catch ex As Security.SecurityException
            Throw New Exception("Unable to write system registry. Error: Access Denied")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
