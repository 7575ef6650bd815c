' 001's print and e-mail batches of sales documents (frmPrintBatchesREC, frmEmailBatchesREC;
' nothing in 001 opens them, so the tests open them): the session date's documents not yet printed
' or e-mailed are listed, and the checked ones are printed, e-mailed or marked as done. Against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in, with two invoices of the
' session date inserted as recorded rows. Rendering a document stops at the Crystal stand-in (no
' .rpt came).
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ReceivablesBatchesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sales tests' company and session (15 June 2026) with IN-1 (Cash Customer) and IN-2 (Blue Bay Traders) of that day, neither printed nor e-mailed.</summary>
        Private Function CompanyWithTwoInvoices() As String
            Return SalesTests.StockedCompany(server,
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal, bitHistoryTrans, bitPrinted, bitEmailed) VALUES ('IN-1', '2026-06-15', '2026-06-15', 'Administrator', 'Cash Customer', 'R1', 115, 0, 0, 0)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal, bitHistoryTrans, bitPrinted, bitEmailed) VALUES ('IN-2', '2026-06-15', '2026-06-15', 'Administrator', 'Blue Bay Traders', 'R2', 230, 0, 0, 0)")
        End Function

        Private Shared Function Listed(ByVal lvw As ListView) As String
            Return String.Join(",", lvw.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(4).Text))
        End Function

        <Fact>
        Public Sub PrintBatchListsUnprintedInvoicesAndMarksTheCheckedOnesPrinted()
            Dim strCompany As String = CompanyWithTwoInvoices()
            Dim strReport As String = Nothing
            Using main As New frmMain, frm As New frmPrintBatchesREC
                mSystemVariables.MainForm = main
                frm.Show()
                Assert.Equal("IN-1|Cash Customer,IN-2|Blue Bay Traders", Listed(frm.lvwPrintBatch))
                frm.lvwPrintBatch.Items(1).Checked = True
                ' Yes to the batch list report: the checked invoice's list goes to crPrintBatches, whose layout did not come.
                DialogPlay.Play(Sub() frm.btnPrint.PerformClick(),
                                Function(dlg)
                                    If dlg.GetType().Name = "MessageBoxForm" Then
                                        dlg.DialogResult = DialogResult.Yes
                                        Return True
                                    End If
                                    If TypeOf dlg IsNot frmErrorDialog Then Return False
                                    strReport &= DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text & "##"
                                    dlg.DialogResult = DialogResult.Cancel
                                    Return True
                                End Function)
                ' The checked invoice is printed through frmSales first (its invoice form), then the list.
                Assert.Matches("^Load report failed\.##Load report failed[^#]*crPrintBatches[^#]*##$", strReport)
                ' The print refreshed the list. IN-2 checked again and set as printed (Yes): no longer listed as unprinted.
                frm.lvwPrintBatch.Items(1).Checked = True
                DialogPlay.Play(Sub() frm.btnRemove.PerformClick(),
                                Function(dlg)
                                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                    dlg.DialogResult = DialogResult.Yes
                                    Return True
                                End Function)
                frm.cmdRefresh.PerformClick()
                Assert.Equal("IN-1|Cash Customer", Listed(frm.lvwPrintBatch))
                mSystemVariables.MainForm = Nothing
            End Using
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT COUNT(*) FROM tblInvoiceDoc WHERE bitPrinted = 1 AND strInvDocID = 'IN-2'", cn)
                cn.Open()
                Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub EmailBatchGroupedByCustomerRendersEachCustomersInvoices()
            CompanyWithTwoInvoices()
            Dim lstErrors As New List(Of String)
            Using main As New frmMain, frm As New frmEmailBatchesREC
                mSystemVariables.MainForm = main
                frm.Show()
                Assert.Equal("IN-1|Cash Customer,IN-2|Blue Bay Traders", Listed(frm.lvwEmailBatch))
                ' Both checked, one e-mail per customer: the documents are sorted by customer before
                ' each is rendered with the customer's invoice form, which stops at the Crystal stand-in.
                frm.btnSelectAll.PerformClick()
                frm.chkBatch.Checked = True
                DialogPlay.Play(Sub() frm.btnEmail.PerformClick(),
                                Function(dlg)
                                    If TypeOf dlg IsNot frmErrorDialog Then Return False
                                    lstErrors.Add(DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text)
                                    dlg.DialogResult = DialogResult.Cancel
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.StartsWith("Load report failed", lstErrors.First())
        End Sub

    End Class

End Namespace
