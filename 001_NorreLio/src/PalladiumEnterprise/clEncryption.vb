Imports System.IO
Imports System.Security.Cryptography

Namespace NorreLio.PalladiumEnterprise

Public Class clEncryption
    
    ' This function uses Rijndael algorithm to encrypt the string
    ' passed. It then base64 encodes the result and returns it
    ' to the caller.
    Public Function uEncryptString(ByVal vstrTextToBeEncrypted As String, ByVal vstrEncryptionKey As String) As String

        Try

            ' Dimension a string to hold the base64-encoded return value...
            Dim strReturnValue As String
            ' Create a byte array to hold the encrypted data
            Dim bytEncrypted() As Byte
            ' Create a byte array to hold the temporary encrypted data
            Dim bytTemp() As Byte
            ' Dimension a byte array to hold the initialization vector
            Dim byteInitializationVector() As Byte = {&H79, &HF1, &HA, &H1, &H84, &H4A, &HB, &H27, &HFF, &H5B, &H2D, &H4E, &HE, &HD3, &H16, &H3E}
            ' Declare variables needed to compute the length of the encryption key
            Dim intEncryptionKeyLength As Integer
            Dim intTempEncryptionKeyLength As Integer
            ' Create an array of bytes to hold the Encryption Key
            Dim bytEncryptionKey() As Byte
            ' Create a memory stream to hold the encrypted data
            Dim MS As New MemoryStream
            ' Create a variable to hold the Rijndael class
            Dim RJ As RijndaelManaged = New RijndaelManaged
            ' Create a crypto stream into which to write the data
            Dim CS As CryptoStream


            ' First, pass the string off to get stripped of nulls
            vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)
            ' Get a byte array containing the text to be encrypted
            bytTemp = System.Text.Encoding.UTF8.GetBytes(vstrTextToBeEncrypted.ToCharArray)
            ' Get the size of the Encryption Key
            intEncryptionKeyLength = Len(vstrEncryptionKey)
            ' retrieve just what is needed of the Encryption Key
            If intEncryptionKeyLength >= 32 Then
                ' If we have a full 32-character, return it
                vstrEncryptionKey = Left(vstrEncryptionKey, 32)
            Else
                ' If the key is short, then append the required number
                ' of X's to make up the difference
                intEncryptionKeyLength = Len(vstrEncryptionKey)
                intTempEncryptionKeyLength = 32 - intEncryptionKeyLength
                vstrEncryptionKey = vstrEncryptionKey & StrDup(intTempEncryptionKeyLength, "X")
            End If
            ' Get the Encryption Key as bytes
            bytEncryptionKey = System.Text.Encoding.ASCII.GetBytes(vstrEncryptionKey.ToCharArray)

            ' Use cipher feedback mode
            RJ.Mode = CipherMode.CFB

            'Set the crypto stream to the proper type
            CS = New CryptoStream(MS, RJ.CreateEncryptor(bytEncryptionKey, byteInitializationVector), CryptoStreamMode.Write)

            ' Write out the encrypted value to the Memory Stream
            CS.Write(bytTemp, 0, bytTemp.Length)
            ' Flush the final block of encrypted data (necessary!)
            CS.FlushFinalBlock()
            ' Now dump the encrypted value for output
            bytEncrypted = MS.ToArray

            ' Close our data streams
            MS.Close()
            CS.Close()

            ' Finally, convert the encrypted binary to base64 encoded output data
            strReturnValue = System.Convert.ToBase64String(bytEncrypted)
            ' Return this to the caller
            Return strReturnValue

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reverses uEncryptString with the same key: the text it was given, "" for none.
    ''' </summary>
    Public Function uDecryptString(ByVal vstrTextToBeDecrypted As String, ByVal vstrEncryptionKey As String) As String
        If String.IsNullOrEmpty(vstrTextToBeDecrypted) Then Return ""
        Dim byteInitializationVector() As Byte = {&H79, &HF1, &HA, &H1, &H84, &H4A, &HB, &H27, &HFF, &H5B, &H2D, &H4E, &HE, &HD3, &H16, &H3E}
        vstrEncryptionKey = Left(vstrEncryptionKey & StrDup(32, "X"), 32)
        Dim RJ As RijndaelManaged = New RijndaelManaged
        RJ.Mode = CipherMode.CFB
        Using MS As New MemoryStream(System.Convert.FromBase64String(vstrTextToBeDecrypted)),
              CS As New CryptoStream(MS, RJ.CreateDecryptor(System.Text.Encoding.ASCII.GetBytes(vstrEncryptionKey), byteInitializationVector), CryptoStreamMode.Read),
              SR As New StreamReader(CS, System.Text.Encoding.UTF8)
            Return SR.ReadToEnd
        End Using
    End Function

    Private Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String

        ' Dimension variables
        Dim intPosition = 1
        Dim strStringWithOutNulls = vstrStringWithNulls

        ' Parse the string passed, looking for Chr(0)
        Do While intPosition > 0
            intPosition = InStr(intPosition, strStringWithOutNulls, vbNullChar)

            If intPosition > 0 Then
                strStringWithOutNulls = Left$(strStringWithOutNulls, intPosition - 1) & Right$(strStringWithOutNulls, Len(strStringWithOutNulls) - intPosition)
            End If

            If intPosition > strStringWithOutNulls.Length Then Exit Do

        Loop

        ' Return the stripped string to the caller
        Return strStringWithOutNulls

    End Function


End Class

End Namespace
