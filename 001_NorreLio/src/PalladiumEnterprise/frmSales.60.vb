' Keeps the sales form's pending credit-note approval button current and wires two dialogs into
' the form. GetPendingApprovelCount queries the shared connection cn for uncleared credit notes
' and writes the count into the button caption. Clicking that button opens the approval list and,
' once the form is cleared, loads the chosen document. The CashGuard button opens a settings
' dialog whose response, when it is a payout, resets CashGuardInsertedAmount and the cash-guard
' tender amount in the open split-payment form.
#Region " Imports "

Imports System.Data
Imports RennoLia
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports Palladium.Common
Imports Palladium.Common.Shared
Imports System.Data.SqlClient
Imports Palladium.Common.Common
Imports Palladium.DAL
Imports RennoLia.SalesDataSetTableAdapters
Imports PointOfSale
Imports RennoLia.OrderDocTableAdapters
Imports System.Linq
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Documents.Order
Imports Palladium.ViewModels.Order
Imports Palladium.BusinessService
Imports Palladium.ViewModels.Security
Imports Palladium.Common.Security
Imports Palladium.Entities.Company
Imports NorreLio.Palladium.Common.Reports
Imports Palladium.BusinessService.Sales.POS

Imports NorreLio.Palladium.Enterprise
Imports Palladium.ViewModels.BatchSerial
Imports Palladium.ViewModels.POS
Imports NorreLio.Palladium.EnterpriseBusinessService
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Imports System.Data.Entity
Imports NorreLio.Palladium.Enterprise.Sales.ViewModels
Imports NorreLio.Palladium.ViewModels
Imports Palladium.Entities.Inventory.Documents.Report
Imports Palladium.Enterprise.Common.Configuration
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Enterprise.POS.ViewModel
Imports NorreLio.Palladium.Enterprise.Sales
Imports NorreLio.Palladium
Imports Palladium.ViewModels.FiscalElectronicDevice
Imports Palladium.BusinessService.Inventory.Loyalty
Imports Palladium.BusinessService.SalesMan
Imports Palladium.Entities
Imports Palladium.Views.Fiscal
Imports Palladium.Views.Others
Imports NorreLio.Palladium.Enterprise.Loyalty
Imports Palladium.DAL.OrderDocItemTableAdapters
Imports NorreLio.Palladium.Enterprise.Master.ViewModels
Imports NorreLio.Palladium.Enterprise.POS.Views
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports Palladium.Enterprise.BaseObjects.Views
Imports Palladium.Enterprise.Common.ViewModels
Imports Palladium.Enterprise.Sales.ViewModels
Imports Palladium.Enterprise.Inventory.ViewModels
Imports Palladium.Common.ViewModels
Imports Palladium.Enterprise.Administration.ViewModels
Imports Palladium.Entities.ControlPanel
Imports Palladium.Views.PointOfSale
Imports Palladium.ViewModels
Imports Palladium.ViewModels.HelperClasses.CashGuardIntegration

#End Region


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Form Variables "

    ''' <summary>
    ''' Leaves cn in the state it found it: it opens the connection only when it is not already
    ''' open, and closes it in Finally only if this method opened it, which con being False records.
    ''' Errors are shown in a dialog rather than thrown.
    ''' </summary>
    Private Sub GetPendingApprovelCount()
        Dim con As Boolean = True
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                con = False
            End If
            ' Counts documents of type 1 whose ID starts with CR- and that are not cleared. The
            ' activation flag is passed as a parameter and compared to the literal 'True' in the
            ' WHERE clause, so when approvals are off the query returns 0.
            Dim cmd As New SqlCommand("Select Count(*) FROM tblOrderDoc WHERE bitCleared = 0 AND intDocType = 1 and strOrdDocID like 'CR-%' and @ApprovalsActivated ='True'", cn)
            ' CStr on a Boolean gives "True" or "False", which matches the literal in the query.
            cmd.Parameters.AddWithValue("@ApprovalsActivated", CStr(SystemVariables.PL_IsCreditNoteApprovalsActivated))
            Dim result As Integer = CInt(cmd.ExecuteScalar)
            ' With 3 pending rows the caption reads "Pending Approval (3)"; with 0 it shows no
            ' number.
            If result > 0 Then
                btnViewPendingApproval.Text = "Pending Approval (" & result.ToString & ")"
            Else
                btnViewPendingApproval.Text = "Pending Approval"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed AndAlso con = False Then
                cn.Close()
            End If
        End Try
    End Sub


    Private Sub btnViewPendingApproval_Click(sender As Object, e As EventArgs) Handles btnViewPendingApproval.Click
        Dim view As New JEDocApprovalPending(NorreLio.Palladium.Common.Settings.mEntEnums.PL_ApproverType.CreditNoteApprover)

        ' AndAlso short-circuits, so ClearForm runs only after OK with a non-empty selection, and
        ' the document loads only if ClearForm returns True.
        If view.ShowDialog() = DialogResult.OK AndAlso
            Not String.IsNullOrEmpty(view.SelectedDocNumber) AndAlso ClearForm(False, True) Then
            PickedDocumentNumber = view.SelectedDocNumber
            LoadDocument(view.SelectedDocNumber)
        End If
    End Sub

#End Region

    Private Sub btnCashGaurdSetting_Click(sender As Object, e As EventArgs) Handles btnCashGaurdSetting.Click

        ' Each click builds a new dialog with the helper, the current document number and the
        ' amount inserted so far, and attaches the response handler to that dialog.
        Dim settingWindow = New CashGuardSettings(cashGuardHelper, txtDocNumber.Text, CashGuardInsertedAmount)
        AddHandler settingWindow.eventCashGuardSettingsResponse, AddressOf CashGuardSettings_eventCashGuardSettingsResponse
        settingWindow.ShowDialog()
    End Sub

    ''' <summary>
    ''' Ignores Nothing and non-payout responses. On a payout it resets the inserted amount, then
    ''' gives amount 0 to the first tender control flagged IsCashGuard; Return stops the loop after
    ''' that match.
    ''' </summary>
    Private Sub CashGuardSettings_eventCashGuardSettingsResponse(splitPaymentSettings As CashGuardSplitPaymentSettings)
        If splitPaymentSettings IsNot Nothing Then
            If (splitPaymentSettings.IsPayout) Then
                CashGuardInsertedAmount = 0
                ' When no split-payment form is open, only the inserted amount is reset.
                If (formSplitPayment IsNot Nothing) Then
                    ' The loop casts every control in the panel to ctrlTenderType, so the panel is
                    ' expected to hold only that control type.
                    For Each ctrl As ctrlTenderType In formSplitPayment.pnlTenderTypes.Controls
                        If ctrl.IsCashGuard Then
                            ctrl.MethodAmount = 0
                            Return
                        End If
                    Next
                End If
            End If
        End If
    End Sub

End Class
End Namespace
