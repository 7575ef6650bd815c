' Fills a details list with every inventory category, ordered by code, with its description and an
' image index taken from its inactive flag. The list loads once, when the form opens, over the
' shared connection, which is then closed again. The only button closes the dialog with OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The inventory categories (tblInvCat) as a list, opened from frmInvVendorECom's category button.
''' Image 0 marks an active category and image 1 an inactive one; the caller takes the active ones
''' for its list after the dialog closes.
''' </summary>
Public Class frmInvCats
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwCategories As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Dock = DockStyle.Right, .DialogResult = DialogResult.OK}

    Public Sub New()
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 29}
        pnlButtons.Controls.Add(OK_Button)
        lvwCategories.Columns.Add("Category", 150)
        lvwCategories.Columns.Add("Description", 250)
        Controls.Add(lvwCategories)
        Controls.Add(pnlButtons)
        Text = "Inventory Categories"
        AcceptButton = OK_Button
        ClientSize = New Drawing.Size(420, 320)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub frmInvCats_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in Finally, so painting resumes even after an
            ' error.
            lvwCategories.BeginUpdate()
            lvwCategories.Items.Clear()
            ' A null description becomes empty text, and a null inactive flag counts as 0, meaning
            ' active.
            Using cmd As New SqlCommand("SELECT strCategory, ISNULL(strDesc,''), ISNULL(bitInactive,0) FROM tblInvCat ORDER BY strCategory", cn), rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim lvi As ListViewItem = lvwCategories.Items.Add(CStr(rdr(0)))
                    lvi.SubItems.Add(CStr(rdr(1)))
                    ' A category with bitInactive = 1 gets image 1; one with 0 gets image 0.
                    lvi.ImageIndex = If(CBool(rdr(2)), 1, 0)
                End While
            End Using
        Catch ex As Exception
            ' An error partway through empties the list rather than leaving part of it shown.
            lvwCategories.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCategories.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
