' Cancels the open sales document shown on the form inside one database transaction, and rolls it
' all back if any step fails. It marks the document header cleared, stamps it with the current
' user and time, and records a reason code chosen in a picker dialog. For sales orders and credit
' requests it then rebuilds stock allocations, recalculates the customer's open-order totals,
' clears linked pick tickets and deletes an unbilled customer transaction. Other open forms are
' refreshed and this form is reset only after the commit succeeds.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports NorreLio.PalladiumEnterprise.mWatermarks
Imports OpenPop.Mime
Imports PallComLibSt.CommonLib
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings.mFunctions
Imports NorreLio.Palladium.Common.Settings
Imports PallSysExt
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.DataAccess.Repository
Imports System.Linq
Imports NorreLio.Palladium.Common.Modules.Rates
Imports NorreLio.Palladium.Common.Localization
Imports NorreLio.PalladiumEnterprise.EntityFramework.Interop
Imports C1.Win.C1List
Imports GrapeCity.ActiveReports.Design.Runtime
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Error Handler "

    Private Sub RemoveDocument()

        ' Invoices and credit notes are never cleared here; the method leaves the form untouched
        ' for them.
        If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then Return

        Dim SQ As SqlCommand
        Dim SQTran As SqlClient.SqlTransaction = Nothing

        Try

            Dim strSOReasonCode As String = ""

            ' A reason code is asked for only for sales orders and quotes, and cancelling the
            ' picker aborts before any connection or transaction is opened.
            If TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote Then
                Dim frmR As New frmSalesOrderReasonCodePicker()
                Dim sRes As DialogResult = frmR.ShowDialog()
                If sRes = DialogResult.OK Then
                    strSOReasonCode = frmR.lvwSOReason.SelectedItems(0).Text
                Else : Return
                End If
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            SQTran = cn.BeginTransaction

            SQ = New SqlCommand("UPDATE tblOrderDoc SET dteSystemDate = @SQDate, " &
                "strUserName = @SQUser, " &
                "bitCleared = 1, " &
                "strSOReasonCode = @SQstrSOReasonCode " &
                "WHERE strOrdDocID = @SQDocNumber", cn, SQTran)
            SQ.Parameters.AddWithValue("@SQDate", Date.Now)
            SQ.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            SQ.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' Document types that skip the picker keep an empty code, which is stored as NULL
            ' rather than an empty string.
            If strSOReasonCode <> "" Then
                SQ.Parameters.AddWithValue("@SQstrSOReasonCode", strSOReasonCode)
            Else
                SQ.Parameters.AddWithValue("@SQstrSOReasonCode", System.DBNull.Value)
            End If

            SQ.ExecuteNonQuery()

            ' Quotes get their header cleared but skip allocation, balance, pick-ticket and
            ' customer-transaction work.
            If TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Then

                Dim oInvAllocated As New clInvAllocated
                oInvAllocated.SyncAllocated(SQTran, False, PL_AllocationSource.SalesOrderAllocation, txtDocNumber.Text, Nothing, False)

                ' The totals are rebuilt from scratch and not decremented. Each line adds its unit
                ' value times its remaining quantity, rounded to 2 places, e.g. 100 over 4 units
                ' with 3 remaining gives 75.00. Only uncleared headers of doc type 1 count, so the
                ' header cleared above already drops out because it runs in the same transaction.
                ' ISNULL turns "no open orders" into 0.
                Dim SQ3 As New SqlCommand("UPDATE tblCustomers SET decOpenOrders = ISNULL(" &
                                          "(SELECT SUM(ROUND((DTL.decLineTotExc / DTL.decQty) * DTL.decQtyRemaining, 2)) " &
                                          "FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID " &
                                          "WHERE " &
                                          "HDR.strCustName = @SQCust1 AND " &
                                          "(HDR.bitCleared = 0) AND " &
                                          "(HDR.intDocType = 1)), 0), " &
                                          "decOpenOrdersF = ISNULL(" &
                                          "(SELECT SUM(ROUND((DTL.decLineTotExcF / DTL.decQty) * DTL.decQtyRemaining, 2)) " &
                                          "FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID " &
                                          "WHERE " &
                                          "HDR.strCustName = @SQCust1 AND " &
                                          "(HDR.bitCleared = 0) AND " &
                                          "(HDR.intDocType = 1)), 0) " &
                                          "WHERE strCustName = @SQCust2", cn, SQTran)
                SQ3.Parameters.AddWithValue("@SQCust1", txtCustNumber.Text)
                SQ3.Parameters.AddWithValue("@SQCust2", txtCustNumber.Text)
                SQ3.ExecuteNonQuery()

                SQ3 = New SqlCommand("UPDATE tblPickTickets SET" &
                                          " bitCleared = 1 " &
                                          "WHERE strOrdDocID = @SQDocID", cn, SQTran)
                SQ3.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                SQ3.ExecuteNonQuery()

                SQ3 = New SqlCommand("SELECT " &
                                     "ISNULL(lngCustTrID, 0) " &
                                     "FROM tblCustTrans " &
                                     "WHERE strOrdDocID = @SQDocID AND ISNULL(strInvDocID, '') = ''", cn, SQTran)
                SQ3.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                ' With no matching row, ExecuteScalar returns Nothing, which converts to 0 and
                ' skips the delete. Only the first matching id is used.
                Dim lngCustTrID As Long = SQ3.ExecuteScalar

                If lngCustTrID > 0 Then
                    SQ3 = New SqlCommand("DELETE FROM tblCustTrans WHERE lngCustTrID = @SQCustTrID", cn, SQTran)
                    SQ3.Parameters.AddWithValue("@SQCustTrID", lngCustTrID)
                    SQ3.ExecuteNonQuery()
                End If

            End If

            SQTran.Commit()
            JSqlCommand.ClearSQLS()

        Catch ex As Exception
            ' A failed rollback is ignored so that the original exception is still shown.
            Try
                If Not SQTran Is Nothing Then SQTran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here means a failed removal neither refreshes other forms nor clears this
            ' one.
            Exit Sub
        Finally
            Try
                ' Any connection state other than Closed converts to True, so the connection is
                ' closed whether the method succeeded, failed or returned after opening it.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        MainForm.RefreshAllForms()

        ' This runs only after a successful commit, so the form shows the cleared document until
        ' then.
        ClearForm(True, True)

    End Sub

#End Region

End Class

End Namespace
