Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts the saved sign-in (clRegistry) with the Windows data protection API
''' (ProtectedData); the text is stored as Base64. The entropy ties a value to its use.
''' </summary>
Friend NotInheritable Class clDPAPI

    Friend Enum KeyType
        UserKey = 1
        MachineKey = 2
    End Enum

    Friend Shared Function Encrypt(ByVal keyType As KeyType, ByVal plainText As String, ByVal entropy As String) As String
        Dim scope As DataProtectionScope = If(keyType = KeyType.MachineKey, DataProtectionScope.LocalMachine, DataProtectionScope.CurrentUser)
        Dim cipher As Byte() = ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(plainText), System.Text.Encoding.UTF8.GetBytes(entropy), scope)
        Return Convert.ToBase64String(cipher)
    End Function

    ''' <summary>description receives the description stored with the data (none is stored here).</summary>
    Friend Shared Function Decrypt(ByVal cipherText As String, ByVal entropy As String, ByRef description As String) As String
        Dim cipher As Byte() = Convert.FromBase64String(cipherText)
        Dim plain As Byte()
        Try
            plain = ProtectedData.Unprotect(cipher, System.Text.Encoding.UTF8.GetBytes(entropy), DataProtectionScope.LocalMachine)
        Catch ex As CryptographicException
            plain = ProtectedData.Unprotect(cipher, System.Text.Encoding.UTF8.GetBytes(entropy), DataProtectionScope.CurrentUser)
        End Try
        description = ""
        Return System.Text.Encoding.UTF8.GetString(plain)
    End Function

End Class
