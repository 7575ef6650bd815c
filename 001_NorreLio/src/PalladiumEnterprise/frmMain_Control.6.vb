' Adds to the control panel form a routine that runs a multi-part data import from one chosen
' location. It reads the options ticked on frmImportSimply and calls the matching ImportSimplyDB
' methods one at a time, blocking on each asynchronous result and showing its count in a message
' box. A progress dialog names the current step and is closed in every outcome. Any exception goes
' to the shared error dialog, and the home currency code is taken from mSystemVariables.
Imports Palladium.DataAccess.Repository.ControlPanel
Imports SimplyText = Palladium.Common.Shared.SystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Control
    Inherits Form

    ''' <summary>
    ''' Runs the Simply imports frmImportSimply chose, in a fixed order: accounts, account sets, tax
    ''' codes, price lists, customers, vendors, inventory (the vendors learn whether the accounts came
    ''' too). The first failure stops the rest; imports already done stay.
    ''' </summary>
    Private Sub ImportSimplyData(ByVal SimplyForm As frmImportSimply)
        ' Created before the Try so that the Finally block can close it even when the first import
        ' throws.
        Dim ProgressDialog As New frmProgressDialog
        Try
            Dim oImportSimplyDB As New ImportSimplyDB()
            Dim strLocation As String = SimplyForm.txtLocation.Text
            ' Reused for each step's count; every step that reports a count sets it just before,
            ' so no earlier count is shown.
            Dim intUpdated As Integer
            ProgressDialog.Text = SimplyText.ImportSimplyTitle
            ProgressDialog.lblStatus.Text = "Opening Simply Database..."
            ProgressDialog.Show()
            ' DoEvents lets the dialog paint before the blocking calls below; later label changes
            ' may not repaint while the UI thread waits on each import.
            System.Windows.Forms.Application.DoEvents()

            If SimplyForm.chkGL.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyAcct
                ' GetAwaiter().GetResult() waits synchronously and rethrows the task's own
                ' exception rather than an AggregateException, so the Catch receives the real
                ' error.
                intUpdated = oImportSimplyDB.ImportSimplyAccount(strLocation, mSystemVariables.PL_HomeCurrencyCode).GetAwaiter().GetResult()
                MessageBox.Show(String.Format(SimplyText.ImportedSimplyAcct, intUpdated))
            End If
            If SimplyForm.chkAccountSets.Checked Then
                ' Account sets get no status text and no count message, so the label still shows
                ' the previous step meanwhile.
                oImportSimplyDB.ImportSimplyAccountSets(strLocation).GetAwaiter().GetResult()
            End If
            If SimplyForm.chkTaxCodes.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyTaxCodes
                oImportSimplyDB.ImportSimplyTaxCodes(strLocation).GetAwaiter().GetResult()
            End If
            If SimplyForm.chkPricelists.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyPricelist
                intUpdated = oImportSimplyDB.ImportSimplyPricelist(strLocation).GetAwaiter().GetResult()
                MessageBox.Show(String.Format(SimplyText.ImportedSimplyPricelist, intUpdated))
            End If
            If SimplyForm.chkCustomers.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyCustomer
                ' The selected term passes through CStr with no check for an empty selection.
                intUpdated = oImportSimplyDB.ImportSimplyCustomer(strLocation, CStr(SimplyForm.cboCustomerTerm.SelectedItem), mSystemVariables.PL_HomeCurrencyCode).GetAwaiter().GetResult()
                MessageBox.Show(String.Format(SimplyText.ImportedSimplyCustomer, intUpdated))
            End If
            If SimplyForm.chkVendors.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyVendor
                ' chkGL.Checked tells the vendor import whether accounts were imported in this
                ' same run.
                intUpdated = oImportSimplyDB.ImportSimplyVendor(strLocation, CStr(SimplyForm.cboVendorTerm.SelectedItem), mSystemVariables.PL_HomeCurrencyCode, SimplyForm.chkGL.Checked).GetAwaiter().GetResult()
                MessageBox.Show(String.Format(SimplyText.ImportedSimplyVendor, intUpdated))
            End If
            If SimplyForm.chkInventory.Checked Then
                ProgressDialog.lblStatus.Text = SimplyText.ImportSimplyInventory
                intUpdated = oImportSimplyDB.ImportSimplyInventory(strLocation, CStr(SimplyForm.cboCategory.SelectedItem), CStr(SimplyForm.cboAcctSetInv.SelectedItem), _
                                                                   CStr(SimplyForm.cboAcctSetServ.SelectedItem), SimplyForm.chkLinkSets.Checked).GetAwaiter().GetResult()
                MessageBox.Show(String.Format(SimplyText.ImportedSimplyInventory, intUpdated))
            End If
        Catch ex As Exception
            ' The error is shown with this form as owner and is not rethrown, so the caller gets
            ' no sign that the run stopped early.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ProgressDialog.Close()
        End Try
    End Sub

End Class
End Namespace
