' Wires the form's check boxes, CRM button and customer-number text box to refresh routines and a
' CRM dashboard, and declares a private holder for payment-plan figures. The CRM count in
' _cRMCount is shared state: GetCRMActivityDetails resets and reloads it whenever the customer
' number changes or the dashboard closes, and btnCRM_Click passes it to the dashboard view model.
' Handler exceptions are shown in the shared error dialog rather than propagated.
Imports C1.C1Excel
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.Views


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Private Sub chkDisplaySalesOrders_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDisplaySalesOrders.CheckedChanged

        Try


            ' Only a ticked box passes True to RefreshAgeAnalysis; an unticked box calls the
            ' parameterless form.
            If chkDisplaySalesOrders.Checked = True Then
                RefreshAgeAnalysis(True)
            Else
                RefreshAgeAnalysis()
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try


    End Sub

    Private Sub chkOpenSalesOrder_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOpenSalesOrder.CheckedChanged
        RefreshTransactions()
    End Sub
#Region "CRM - Customer relation management"

    Private Sub btnCRM_Click(sender As Object, e As EventArgs) Handles btnCRM.Click
        Try
            ' The dashboard receives the customer number and the count loaded at the last text
            ' change.
            Dim crmDashboard As New Global.Palladium.Views.CRM.CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(txtCustNumber.Text, _cRMCount))
            crmDashboard.ShowDialog()
            ' The dialog is modal, so this reload runs after it closes and the button label picks
            ' up activity changed there.
            GetCRMActivityDetails(txtCustNumber.Text)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try
    End Sub

    Private Sub GetCRMActivityDetails(custNumber As String)
        Try
            btnCRM.Text = "CRM"
            ' Resetting first means a failed lookup leaves the count at 0 and the label "CRM", not
            ' the previous customer's values. The lookup's Result is read synchronously.
            _cRMCount = 0

            'get customer CRM's count
            _cRMCount = crmWinDBCallViewModel.GetCustomerCRMdetails(custNumber).Result

            ' A count of 3, for example, gives the label "CRM (3)".
            If _cRMCount > 0 Then
                btnCRM.Text = "CRM (" & _cRMCount.ToString & ")"
                btnCRM.Enabled = True
            Else
                ' This branch does not disable the button; txtCustNumber_TextChanged decides that.
                btnCRM.Text = "CRM"
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#End Region

#Region "Customer Windb mapping / Missing captor"
    Private Sub txtCustNumber_TextChanged(sender As Object, e As EventArgs) Handles txtCustNumber.TextChanged
        Try

            GetCRMActivityDetails(txtCustNumber.Text)
            ' Runs after the lookup, so a blank number disables the button even if a count was
            ' found.
            If String.IsNullOrWhiteSpace(txtCustNumber.Text) Then
                btnCRM.Enabled = False
            Else
                btnCRM.Enabled = True
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Convert Proforma"

#End Region

	''' <summary>
	''' Plain field holder for an invoice's instalment figures, with no behavior of its own.
	''' </summary>
	Private Class clPaymentPlan
		Friend strInvoiceNr As String
		Friend decTotal, decInsurance, decInterestRate As Decimal
		Friend intInstalmentPeriod As Integer
		Friend decInstalmentAmount As Decimal
		Friend firstInstallmentDate As Date
		Friend decLastInstalmentAmount, decFcPrtn, decFcLastPrtn As Decimal
		Friend decOverdueInterest As Decimal
		Friend decDeposit As Decimal
	End Class



End Class
End Namespace
