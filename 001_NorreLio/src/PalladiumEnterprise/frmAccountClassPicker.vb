' Shows, in a modal dialog, the classes of one account type read from tblAccountClass and lets the
' user choose one. The caller sets intAccType before the form loads. Load reads the classes in id
' order into the list, and OK is enabled only while an item is selected. OK, or activating an
' item, closes the dialog with DialogResult.OK, and the choice stays as the list's selected item.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks an account class of one account type (intAccType, as tblAccountType numbers them): the
''' list shows each class's label with its class id (tblAccountClass) in the second column.
''' </summary>
Public Class frmAccountClassPicker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown; if left at 0, the query asks
    ''' for type 0.
    ''' </summary>
    Friend intAccType As Integer

    Friend WithEvents lvwAccountClass As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False, .Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Dock = DockStyle.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

    Public Sub New()
        Me.Text = "Account Classes"
        Me.ClientSize = New Size(320, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        lvwAccountClass.Columns.Add("Account Class", 220)
        lvwAccountClass.Columns.Add("ID", 60)
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        pnlButtons.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        Me.Controls.Add(lvwAccountClass)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub frmAccountClassPicker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Opens cn if it is not open, and the Finally closes it whatever state it had on
            ' entry, even when the read fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strCustomLabel, intAcctClassID FROM tblAccountClass WHERE intAcctTypeID = @SQAccType ORDER BY intAcctClassID", cn)
            cmd.Parameters.AddWithValue("@SQAccType", intAccType)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Column 0 becomes the item text and column 1 its sub-item. If CStr fails on a
                    ' value, the Catch shows the error, and the rows read before it stay listed.
                    lvwAccountClass.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Runs after the list is filled, so OK starts disabled even if items were added.
        ' SelectedIndexChanged enables it once the user selects a row.
        OK_Button.Enabled = False
    End Sub

    Private Sub lvwAccountClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwAccountClass.SelectedIndexChanged
        OK_Button.Enabled = lvwAccountClass.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Also handles ItemActivate, so a double-click or Enter on a row accepts it. The guard covers
    ''' activation with nothing selected.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click, lvwAccountClass.ItemActivate
        If lvwAccountClass.SelectedItems.Count = 0 Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
