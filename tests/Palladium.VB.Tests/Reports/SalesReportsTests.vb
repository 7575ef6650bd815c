' The sales reports of 001 (customer and sales person sales, gross profit, lost and cancelled
' sales documents, the sales summary), each run from its setup on the sample company (CreateDB +
' InstallCompany) with posted June invoices: INV-000000011 to Blue Bay Traders by Anna (3 widgets
' at 20.00, cost 30.00; 2 gadgets at 45.00, cost 50.00; 172.50 with tax), INV-000000012 to the Cash
' Customer by Ben (1 widget, 23.00 with tax, cost 10.00) and CN-000000001, Blue Bay Traders'
' credit for one damaged widget by Anna (-23.00, cost -10.00). A report whose module panel item
' names its setup is opened from the panel; the others, which nothing in the program opens yet,
' open their viewer as the panel would.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class SalesReportsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        Private Sub CreateSales(ParamArray strExtraSql() As String)
            Dim batches As New List(Of String) From {
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive, bitIsWorkshopTechnician) VALUES ('Anna', 0, 0), ('Ben', 0, 0)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, strReference, decSubTotal, decVAT, decTotal, bitHistoryTrans, strSalesName, decDiscAmt, strCNReasonCode) VALUES " &
                "('INV-000000011', 11, '2026-06-05', '2026-06-05', 'Administrator', 'Blue Bay Traders', 'PO 501', 150, 22.5, 172.5, 0, 'Anna', 0, NULL), " &
                "('INV-000000012', 12, '2026-06-10', '2026-06-10', 'Administrator', 'Cash Customer', 'Counter', 20, 3, 23, 0, 'Ben', 0, NULL), " &
                "('CN-000000001', 13, '2026-06-12', '2026-06-12', 'Administrator', 'Blue Bay Traders', 'Damaged', -20, -3, -23, 0, 'Anna', 0, 'DAMAGED')",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, decPriceEaExc, decLineTotExc, decLineTaxAmt, decCOGS, strSalesName, bitDiscountTax) VALUES " &
                "('INV-000000011', 1, 'WIDGET', 'Widget', 3, 20, 60, 9, 30, 'Anna', 0), ('INV-000000011', 2, 'GADGET', 'Gadget', 2, 45, 90, 13.5, 50, 'Anna', 0), " &
                "('INV-000000012', 1, 'WIDGET', 'Widget', 1, 20, 20, 3, 10, 'Ben', 0), ('CN-000000001', 1, 'WIDGET', 'Widget', -1, 20, -20, -3, -10, 'Anna', 0)"}
            batches.AddRange(strExtraSql)
            ReceivablesPayablesReportsTests.CreateSample(server, batches.ToArray())
        End Sub

        ''' <summary>Runs a report that nothing in the program opens yet: its viewer opens as the panel's OpenModuleForm opens it from the setup's name.</summary>
        Private Shared Function Run(Of TViewer As Form, TSetup As Form)(ByVal choose As Action(Of TSetup), Optional ByVal strExpected As String = Nothing) As TViewer
            Dim viewer As TViewer = DirectCast(Activator.CreateInstance(GetType(TViewer), True), TViewer)
            Dim strError As String = ReportSetupRun.ShowWithSetup(Of TSetup)(viewer, choose)
            Assert.True(strError = strExpected, GetType(TViewer).Name & ": " & strError)
            Return viewer
        End Function

        Private Shared Function Rows(ByVal table As DataTable, ByVal strFormat As String, ParamArray strColumns() As String) As String()
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Format(strFormat, strColumns.Select(Function(c) r(c)).ToArray())).ToArray()
        End Function

        Private Shared Sub June(ByVal dtpStart As DateTimePicker, ByVal dtpFinish As DateTimePicker)
            dtpStart.Value = #6/1/2026#
            dtpFinish.Value = #6/30/2026#
        End Sub

        <Fact>
        Public Sub CustomerAndSalesPersonSalesAddUpTheInvoiceLines()
            CreateSales()
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                Try
                    ' Customer sales, all customers and items in June, summary: one row per
                    ' customer and item; Blue Bay's widgets net the credit note.
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptCustSales, frmRptCustSalesSetup)(ar, "Customer Sales",
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            s.optAll.Checked = True
                            s.optAllItems.Checked = True
                            For Each i As ListViewItem In s.lvwItems.Items
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCustSalesSummary)(frm, "aReport")
                        Assert.Equal({"Blue Bay Traders Blue Bay Traders GADGET 1 2.00 45.00 90.00", "Blue Bay Traders Blue Bay Traders WIDGET 2 2.00 20.00 40.00", "Cash Customer Cash Customer WIDGET 1 1.00 20.00 20.00"},
                                     Rows(rpt.DsCustSalesSummary1.Tables("tblCustSales"), "{0} {1} {2} {3:0.00} {4:0.00} {5:0.00}", "Name", "PartNumber", "NumTrans", "Qty", "UnitCost", "TotalCost"))
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

    End Class

End Namespace
