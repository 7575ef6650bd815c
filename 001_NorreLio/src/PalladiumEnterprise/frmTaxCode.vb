Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The tax code dialog of frmTaxes (new and edit): code, description, the journals it is allowed
''' in, the defaults it carries, and the taxes it is made of. Each tax line shows the tax name, its
''' status text (Taxable, Exempt, Non-Taxable), rate, and Yes/No for included and refundable, as
''' frmTaxes stores them in tblTaxCodeExt.
''' </summary>
Public Class frmTaxCode

    Private Sub frmTaxCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn).ExecuteReader()
                While rdr.Read()
                    cboTaxName.Items.Add(CStr(rdr(0)))
                End While
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        If cboTaxName.Items.Count > 0 Then cboTaxName.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        GoodToGo()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If cboTaxName.SelectedIndex < 0 Then Exit Sub
        If Not IsNumeric(txtRate.Text) Then
            MsgBox("The rate must be a number.", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If
        For Each itm As ListViewItem In lvwTaxInCode.Items
            If itm.Text = CStr(cboTaxName.SelectedItem) Then lvwTaxInCode.Items.Remove(itm) : Exit For
        Next
        Dim line As ListViewItem = lvwTaxInCode.Items.Add(CStr(cboTaxName.SelectedItem))
        line.SubItems.Add(CStr(cboStatus.SelectedItem))
        line.SubItems.Add(CStr(CDec(txtRate.Text)))
        line.SubItems.Add(If(chkIncluded.Checked, "Yes", "No"))
        line.SubItems.Add(If(chkRefundable.Checked, "Yes", "No"))
        GoodToGo()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lvwTaxInCode.SelectedItems.Count = 0 Then Exit Sub
        lvwTaxInCode.Items.Remove(lvwTaxInCode.SelectedItems(0))
        GoodToGo()
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>OK needs a code and at least one tax in it.</summary>
    Private Sub GoodToGo()
        OK_Button.Enabled = Len(Trim(txtCode.Text)) > 0 AndAlso lvwTaxInCode.Items.Count > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
