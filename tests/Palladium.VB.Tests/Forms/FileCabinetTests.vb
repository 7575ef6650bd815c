' 001's company file cabinet (frmFileCabinet): a file dropped on the list is stored encrypted with the
' entered password, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class FileCabinetTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub DroppedFileIsStoredEncryptedAndListed()
            Dim strCompany As String = server.CreateCompany()
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' Admin is the user name the list's fifth column must show for the dropped file.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "h39-lease.txt")
            Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes("Lease agreement, 12 months.")
            File.WriteAllBytes(strFile, bytes)
            ' The temp file is deleted in Finally even when the form or its assertions throw.
            Try
                Using frm As New frmFileCabinet
                    frm.Show()
                    ' Encryption and password are set before the drop; the stored bytes are
                    ' decrypted with this same password further down.
                    frm.btnFEncryption.Checked = True
                    frm.txtFPassword.Text = "s3cret"
                    ' A FileDrop entry holds an array of full paths, the shape a shell drag
                    ' supplies.
                    Dim drop As New DataObject(DataFormats.FileDrop, New String() {strFile})
                    ' A real drag cannot be scripted, so the private DragDrop handler is invoked
                    ' by reflection with a Copy drop at 0,0 and no keys held.
                    frm.GetType().GetMethod("lvwFiles_DragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.lvwFiles, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                    ' Each row is flattened to name, column 2 and column 4 joined by bars, so one
                    ' compare checks file name, extension and owner.
                    Assert.Equal({"h39-lease.txt|TXT|Admin"}, frm.lvwFiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(2).Text & "|" & i.SubItems(4).Text).ToArray())
                End Using
            Finally
                File.Delete(strFile)
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT intSize, bitEnc, imgFile FROM tblFiles WHERE strFileName = 'h39-lease.txt'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' intSize holds the plain length, 27 bytes, not the length of the stored
                    ' encrypted copy.
                    Assert.Equal(bytes.Length, CInt(dr(0)))
                    Assert.True(CBool(dr(1)))
                    Dim stored As Byte() = CType(dr(2), Byte())
                    ' Differing bytes show the content was not stored plain; the round trip below
                    ' shows the password opens it.
                    Assert.NotEqual(bytes, stored)
                    Assert.Equal(bytes, New clEncryption2().EncryptOrDecrypt(stored, "s3cret", clEncryption2.CryptoAction.ActionDecrypt))
                End Using
            End Using
        End Sub

    End Class

End Namespace
