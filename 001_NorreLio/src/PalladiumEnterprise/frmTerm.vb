Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The payment term dialog of frmTerms and frmTermsPicker (new and edit). The caller fills and
''' reads the controls and writes tblTerms itself. A standard term is due a number of days from
''' the invoice or statement date (with an optional settlement discount), a calendar term at the
''' end of a month, an instalment sale term over a number of months.
''' </summary>
Public Class frmTerm

    Private Sub TermTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStd.CheckedChanged, optCal.CheckedChanged, optIS.CheckedChanged
        Dim blnStd As Boolean = optStd.Checked
        nudNetDays.Enabled = blnStd
        cboNetDaysFrom.Enabled = blnStd
        nudDiscPct.Enabled = Not optIS.Checked
        nudDiscDays.Enabled = Not optIS.Checked
        cboDiscDaysFrom.Enabled = Not optIS.Checked
        cboCalTerm.Enabled = optCal.Checked
        nudISMonths.Enabled = optIS.Checked
        chkCOD.Enabled = Not optIS.Checked
        chkDefCustomers.Enabled = Not optIS.Checked
        chkDefVendors.Enabled = Not optIS.Checked
        GoodToGo()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>OK needs a term name, and an instalment term at least one month.</summary>
    Private Sub GoodToGo()
        OK_Button.Enabled = Len(Trim(txtName.Text)) > 0 AndAlso (Not optIS.Checked OrElse nudISMonths.Value > 0)
    End Sub

    Private Sub nudISMonths_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudISMonths.ValueChanged
        GoodToGo()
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
