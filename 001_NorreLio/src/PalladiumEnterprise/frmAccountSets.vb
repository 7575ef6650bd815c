Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The inventory account sets (tblAccountSets, not the service ones) as a list, opened from
''' frmInvVendorECom's account set button. Image 0 marks an active set and image 1 an inactive one;
''' the caller takes the active ones for its list after the dialog closes.
''' </summary>
Public Class frmAccountSets
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwSets As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Dock = DockStyle.Right, .DialogResult = DialogResult.OK}

    Public Sub New()
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 29}
        pnlButtons.Controls.Add(OK_Button)
        lvwSets.Columns.Add("Account Set", 150)
        lvwSets.Columns.Add("Description", 250)
        Controls.Add(lvwSets)
        Controls.Add(pnlButtons)
        Text = "Account Sets"
        AcceptButton = OK_Button
        ClientSize = New Drawing.Size(420, 320)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub frmAccountSets_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwSets.BeginUpdate()
            lvwSets.Items.Clear()
            Using cmd As New SqlCommand("SELECT strAcctSet, ISNULL(strDesc,''), ISNULL(blnInactive,0) FROM tblAccountSets WHERE ISNULL(blnService,0) = 0 ORDER BY strAcctSet", cn), rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim lvi As ListViewItem = lvwSets.Items.Add(CStr(rdr(0)))
                    lvi.SubItems.Add(CStr(rdr(1)))
                    lvi.ImageIndex = If(CBool(rdr(2)), 1, 0)
                End While
            End Using
        Catch ex As Exception
            lvwSets.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSets.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
