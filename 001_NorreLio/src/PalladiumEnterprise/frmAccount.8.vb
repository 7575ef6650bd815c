Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount

    ''' <summary>
    ''' Adds a file from disk to the account's files (oFileList), encrypted with the typed password
    ''' when encryption is switched on (ExtractFile decrypts with the same password).
    ''' </summary>
    Friend Sub AddFile(ByVal PathAndName As String)
        Dim fi As New FileInfo(PathAndName)
        Dim bytFile As Byte() = File.ReadAllBytes(PathAndName)
        Dim blnEnc As Boolean = btnFEncryption.Checked And Len(txtFPassword.Text) > 0
        If blnEnc Then bytFile = New clEncryption2().EncryptOrDecrypt(bytFile, txtFPassword.Text, clEncryption2.CryptoAction.ActionEncrypt)
        If oFileList Is Nothing Then oFileList = New List(Of clFile)
        oFileList.Add(New clFile With {.intGLNumber = mskAccountNumber.Text, .strFileName = fi.Name, .dteModified = fi.LastWriteTime,
                                       .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = blnEnc, .imgFile = bytFile})
    End Sub

End Class
End Namespace
