' Removes or cancels the current sales document when the File menu item or the remove button is
' clicked. The handler first filters on posting state, transaction type and the user's remove
' rights, then asks the user to confirm. For sales orders and credit requests it then counts
' uninvoiced lines linked to a receipt before calling RemoveDocument. Errors are reported through
' ErrorDialog rather than passed to the caller.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Services
Imports NorreLio.Palladium.Viewmodels
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common
Imports Palladium.Common.GUI
Imports Palladium.Controls
Imports Palladium.Common.Services

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

#Region "Menu"

#Region "mnuFile"

#Region "mnuFileRemove"


    Private Sub mnuFileRemove_Click(sender As Object, e As EventArgs) Handles mnuFileRemove.Click, btnRemove.Click

        Try

            'Check for access rights
            If blnPosted = False Then Exit Sub

            ' Invoices and credit notes are never removed here, so later steps only act on orders,
            ' credit requests and quotes; any other type passes the Select Case without effect.
            If TransactionType = SalesType.Invoice _
                Or TransactionType = SalesType.CreditNote Then Exit Sub

            If TransactionType = SalesType.SalesOrder And PL_oCurrentUser.ARSalesOrdersRemove = False Then Exit Sub
            If TransactionType = SalesType.CreditRequest And PL_oCurrentUser.ARSalesCreditRequestsRemove = False Then Exit Sub
            ' Quotes are checked against the sales-order remove right, not a separate quote right.
            If TransactionType = SalesType.Quote And PL_oCurrentUser.ARSalesOrdersRemove = False Then Exit Sub

            ' Quotes and orders get "cancel the remainder" wording, while credit requests are
            ' asked to remove the whole document.
            If TransactionType = SalesType.Quote Or TransactionType = SalesType.SalesOrder Then
                If Windows.Forms.MessageBox.Show("Are you sure you wish to cancel the remainder of the Order?" & vbNewLine & _
                                             "Your user ID will be logged as part of this transaction." & vbNewLine & vbNewLine & _
                                             PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            Else
                If Windows.Forms.MessageBox.Show("Are you sure you wish to remove this document?" & vbNewLine & _
                                                 "Your user ID will be logged as part of this transaction." & vbNewLine & vbNewLine & _
                                                 PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If

            Select Case TransactionType
                Case SalesType.SalesOrder, SalesType.CreditRequest

                    Dim cnt As Integer

                    Try
                        ' The shared connection cn is opened only when needed and is left open
                        ' afterwards.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Counts detail rows for this order number that are not yet invoiced and
                        ' carry a payment link. Any such row blocks removal; for example, two
                        ' receipt-linked lines give cnt = 2, so nothing is removed.
                        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strOrdDocID IS NOT NULL) AND (tblCustTrans.strInvDocID IS NULL) AND tblCustTransDT.lngCustPayID IS NOT NULL AND strOrdDocID = @strOrdDocID", cn)
                        cmd.Parameters.AddWithValue("@strOrdDocID", txtDocNumber.Text)
                        cnt = CInt(cmd.ExecuteScalar)
                    Catch ex As Exception
                        ' A failed count stops the removal rather than assuming zero.
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    End Try

                    If cnt > 0 Then
                        If TransactionType = SalesType.CreditRequest Then
                            Windows.Forms.MessageBox.Show _
                                ("You cannot remove this Credit Request because" _
                                & " this Credit Request's receipts are generated." _
                                , Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                        ElseIf TransactionType = SalesType.SalesOrder Then
                            ' Sales orders raise this exception, which the outer Catch shows
                            ' through ErrorDialog. Credit requests get a plain warning box
                            ' instead.
                            Throw New InvalidUserOperationException("This Document cannot be removed as Receipts have been allocated against it.")
                        End If
                        Exit Sub
                    End If

                    RemoveDocument()

                Case SalesType.Quote
                    ' Quotes skip the receipt check and are removed directly.
                    RemoveDocument()

            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
