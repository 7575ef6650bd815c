' Puts one local file into the tblFiles cabinet table. The name is first checked against the
' listed files, ignoring case, and then the size limit is applied. The bytes are read whole,
' optionally encrypted, and stored by a single parameterised INSERT together with the name,
' last-write time, extension, length, current user and encryption flag. Any exception goes to the
' shared error dialog, and the cn connection is closed in Finally either way.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Shared
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmFileCabinet

    ''' <summary>
    ''' Stores one file in the cabinet (tblFiles) as the WPF cabinet does: a name already stored is
    ''' replaced only when the user agrees, files over 10,000 KB are refused, the bytes are encrypted
    ''' with the entered password when encryption is on, and the size kept is the file's own length.
    ''' </summary>
    Private Sub AddFile(ByVal PathAndName As String)
        Try
            If Not File.Exists(PathAndName) Then Throw New InvalidUserOperationException(ExceptionMessage.FileNotFoundAccessDenied)
            Dim fi As New FileInfo(PathAndName)
            For Each item As ListViewItem In lvwFiles.Items
                If String.Compare(item.Text, fi.Name, StringComparison.OrdinalIgnoreCase) = 0 Then
                    ' Declining leaves the stored file alone and adds nothing; agreeing removes
                    ' the listed file through DeleteFile before the new row is written.
                    If MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
                    DeleteFile(item.Text)
                    Exit For
                End If
            Next
            ' The check counts whole kilobytes: 10,240,000 bytes is 10000 KB and passes, while
            ' 10,241,024 bytes is 10001 and is refused. The limit also keeps CInt(fi.Length) well
            ' inside Integer range.
            If fi.Length \ 1024 > 10000 Then Throw New InvalidUserOperationException(ExceptionMessage.FileMaxSize)

            Dim BlobBuffer As Byte() = File.ReadAllBytes(PathAndName)
            Dim blnEncrypt As Boolean = btnFEncryption.Checked = True And Len(txtFPassword.Text) > 0
            If blnEncrypt Then
                Dim objCrypt As New clEncryption2
                BlobBuffer = objCrypt.EncryptOrDecrypt(BlobBuffer, txtFPassword.Text, clEncryption2.CryptoAction.ActionEncrypt)
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("INSERT INTO tblFiles (strFileName, dteModified, strType, intSize, strUserName, bitEnc, imgFile) VALUES (@SQFile, @SQModified, @SQType, @SQSize, @SQUser, @SQEnc, @SQBlob)", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQFile", fi.Name)
            cmd.Parameters.AddWithValue("@SQModified", fi.LastWriteTime)
            ' An extension of ".pdf" is stored as "PDF".
            cmd.Parameters.AddWithValue("@SQType", fi.Extension.Replace(".", "").ToUpper())
            cmd.Parameters.AddWithValue("@SQSize", CInt(fi.Length))
            cmd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQEnc", blnEncrypt)
            cmd.Parameters.Add("@SQBlob", SqlDbType.VarBinary, -1).Value = BlobBuffer
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' A failure while closing is ignored, so it cannot replace an error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
