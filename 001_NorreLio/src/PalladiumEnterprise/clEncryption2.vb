Imports System.IO
Imports System.Security.Cryptography
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Class clEncryption2

    Friend Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum


    ' The function takes a byte() of inputBytes and the 
    ' and Encrypt/Decrypt action You want to take on the 
    ' bytes
    Friend Function EncryptOrDecrypt(ByVal InputBytes() As Byte, ByVal Password As String, ByVal Direction As CryptoAction) As Byte()
        ' Declare a Byte() to store the encrypted data
        Dim OutputBytes() As Byte
        ' Declare a MemoryStream for temporary data storage
        Dim ms As MemoryStream = Nothing
        ' Declare a MemoryStream to store the data to be processed
        Dim inMemoryStream As MemoryStream = Nothing
        Dim frmTmpSpread As New frmProgressDialog
        Try
            ' Set the input Stream to the InputBytes
            inMemoryStream = New MemoryStream(InputBytes)


            If Direction = CryptoAction.ActionDecrypt Then
                frmTmpSpread.lblStatus.Text = "Decryption in Progress..."
            Else
                frmTmpSpread.lblStatus.Text = "Encryption in Progress..."
            End If
            frmTmpSpread.proStatusBar.Minimum = 0
            frmTmpSpread.proStatusBar.Maximum = 100
            frmTmpSpread.proStatusBar.Value = 0

            frmTmpSpread.Show()
            Application.DoEvents()

            ' Get a CryptoKey
            Dim key() As Byte = CreateKey(Password)
            Dim IV() As Byte = CreateIV(Password)

            Cursor.Current = Cursors.WaitCursor
            ' Set the stream back to 0 (beginning)
            ' Instantiate a new MemoryStream to store the processed data
            ms = New MemoryStream
            ms.SetLength(0)

            ' Declare variables for encryption
            Dim blockSizeBytes() As Byte = New Byte(4096) {}
            Dim bytesRead As Integer = 0
            Dim bytesWritten As Long = 0
            Dim InLenght As Long = InputBytes.Length
            Dim outStreamEncrypted As CryptoStream = Nothing

            ' Instantiate an RijndaelManaged object to perform the encryption
            Dim RMCrypto As New RijndaelManaged()

            ' Perform the encryption
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    outStreamEncrypted = New CryptoStream(ms, RMCrypto.CreateEncryptor(key, IV), CryptoStreamMode.Write)
                    Exit Select
                Case CryptoAction.ActionDecrypt
                    outStreamEncrypted = New CryptoStream(ms, RMCrypto.CreateDecryptor(key, IV), CryptoStreamMode.Write)
                    Exit Select
            End Select

            Do Until bytesWritten >= InLenght
                ' Read up to 4096 characters from the unencrypted file
                bytesRead = inMemoryStream.Read(blockSizeBytes, 0, 4096)

                ' Write the encrypted bytes to the output file
                outStreamEncrypted.Write(blockSizeBytes, 0, bytesRead)

                ' Increment the bytes that have been written
                bytesWritten += bytesRead
                frmTmpSpread.proStatusBar.Value = bytesWritten / InLenght * 100
                Application.DoEvents()
            Loop

            ' Close the streams
            outStreamEncrypted.Close()
            inMemoryStream.Close()
            ' Put the bytes to the OutPutBytes variable to be returned
            OutputBytes = ms.ToArray
        Catch
            frmTmpSpread.Close()
            If inMemoryStream IsNot Nothing Then inMemoryStream.Close()
            If ms IsNot Nothing Then ms.Close()
            If Direction = CryptoAction.ActionDecrypt Then
                Throw New InvalidUserOperationException("Password Failed...")
            Else
                Throw New InvalidUserOperationException("This file cannot be encrypted...")
            End If
        Finally
            frmTmpSpread.Close()
            Cursor.Current = Cursors.Default
        End Try
        ' Return the Encrypted byte() data
        Return OutputBytes
    End Function

    ' The function takes a byte() to be encrypted and a password to be used
    ' for the encryption. The password can be any string. It is a hash of 
    ' the password that is actually used to encrypt the data. Therefore 
    ' there can be no restrictions on password length. A 256 bit hash 
    ' must always be passed to the rijndael encryption key.
    Private Function CreateKey(ByVal strPassword As String) As Byte()
        ' Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        ' Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        ' Declare bytDataToHash and make it the same size as chrData.
        Dim bytDataToHash(intLength) As Byte
        ' Use For Next to convert and store chrData into bytDataToHash.
        For i = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)) And &HFF)
        Next
        ' Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        ' Declare bytResult, Hash bytDataToHash and store it in bytResult.
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        ' Declare bytKey(31).  It will hold 256 bits.
        Dim bytKey(31) As Byte
        ' Use For Next to put a specific size (256 bits) of 
        ' bytResult into bytKey. The 0 To 31 will put the first 256/8 bits of 
        ' bytResult into bytKey.
        For i = 0 To 31
            bytKey(i) = bytResult(i)
        Next
        ' Return the key.
        Return bytKey
    End Function

    ' The function takes a byte() to be encrypted and a password to be used
    ' for the encryption. The password can be any string. It is a hash of 
    ' the password that is actually used to encrypt the data. Therefore 
    ' there can be no restrictions on password length. A 256 bit hash 
    ' must always be passed to the rijndael encryption key.
    Private Function CreateIV(ByVal strPassword As String) As Byte()
        ' Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        ' Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        ' Declare bytDataToHash and make it the same size as chrData.
        Dim bytDataToHash(intLength) As Byte
        ' Use For Next to convert and store chrData into bytDataToHash.
        For i = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)) And &HFF)
        Next
        ' Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        ' Declare bytResult, Hash bytDataToHash and store it in bytResult.
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)

        ' Declare bytIV(15). 
        ' It will hold the length of the following indexes.
        Dim bytIV(15) As Byte
        ' Use For Next to put a specific size of bytResult into bytIV. 
        ' The 32 To 47 will put the specified bits of  bytResult into bytIV.
        For i = 32 To 47
            bytIV(i - 32) = bytResult(i)
        Next
        ' Return the IV.
        Return bytIV
    End Function

End Class
End Namespace
