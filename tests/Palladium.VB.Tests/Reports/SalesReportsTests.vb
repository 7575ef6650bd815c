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

    ''' <summary>
    ''' Every test here shares the one SqlServerFixture. xUnit runs tests of one collection one at a
    ''' time, which these tests rely on because each one sets the global mSystemVariables.MainForm.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class SalesReportsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Builds the shared sales: customers filed into a category, two sales persons, two
        ''' invoices and a credit note with their lines. The caller's extra batches follow the base
        ''' ones in the array handed to CreateSample. Invoice 11's lines give 3 × 20 = 60 plus 9 tax
        ''' and 2 × 45 = 90 plus 13.5 tax, so 150 + 22.5 = 172.5.
        ''' </summary>
        Private Sub CreateSales(ParamArray strExtraSql() As String)
            ' The customers as the customer form files them: in a category (the setups list only customers of a category open to the user), with a fax number and an order statement address (blank).
            Dim batches As New List(Of String) From {
                "UPDATE tblCustomers SET strCustCategory = 'GENERAL', strFax = '', strEmailOso = ''",
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive, bitIsWorkshopTechnician) VALUES ('Anna', 0, 0), ('Ben', 0, 0)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, strReference, decSubTotal, decVAT, decTotal, bitHistoryTrans, strSalesName, decDiscAmt, strCNReasonCode) VALUES " &
                "('INV-000000011', 11, '2026-06-05', '2026-06-05', 'Administrator', 'Blue Bay Traders', 'PO 501', 150, 22.5, 172.5, 0, 'Anna', 0, NULL), " &
                "('INV-000000012', 12, '2026-06-10', '2026-06-10', 'Administrator', 'Cash Customer', 'Counter', 20, 3, 23, 0, 'Ben', 0, NULL), " &
                "('CN-000000001', 13, '2026-06-12', '2026-06-12', 'Administrator', 'Blue Bay Traders', 'Damaged', -20, -3, -23, 0, 'Anna', 0, 'DAMAGED')",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, decCOGS, strSalesName, bitDiscountTax) VALUES " &
                "('INV-000000011', 1, 'WIDGET', 'Widget', 3, 20, 60, 9, 23, 69, 30, 'Anna', 0), ('INV-000000011', 2, 'GADGET', 'Gadget', 2, 45, 90, 13.5, 51.75, 103.5, 50, 'Anna', 0), " &
                "('INV-000000012', 1, 'WIDGET', 'Widget', 1, 20, 20, 3, 23, 23, 10, 'Ben', 0), ('CN-000000001', 1, 'WIDGET', 'Widget', -1, 20, -20, -3, 23, -23, -10, 'Anna', 0)"}
            ' Extra batches come after the base ones, so they can update or refer to the base
            ' rows. The rebate test's UPDATE of tblCustomers does both.
            batches.AddRange(strExtraSql)
            ReceivablesPayablesReportsTests.CreateSample(server, batches.ToArray())
        End Sub

        ''' <summary>Runs a report that nothing in the program opens yet: its viewer opens as the panel's OpenModuleForm opens it from the setup's name.</summary>
        Private Shared Function Run(Of TViewer As Form, TSetup As Form)(ByVal choose As Action(Of TSetup), Optional ByVal strExpected As String = Nothing) As TViewer
            ' nonPublic True lets the viewer be built even when its parameterless constructor is
            ' not public.
            Dim viewer As TViewer = DirectCast(Activator.CreateInstance(GetType(TViewer), True), TViewer)
            Dim strError As String = ReportSetupRun.ShowWithSetup(Of TSetup)(viewer, choose)
            ' With strExpected left as Nothing, a run passes only if no error was read. VB string
            ' "=" treats Nothing and "" as equal, so an empty message would also pass. On failure
            ' the message names the viewer type and the error.
            Assert.True(strError = strExpected, GetType(TViewer).Name & ": " & strError)
            ' The caller owns the returned viewer and disposes it with Using.
            Return viewer
        End Function

        Private Shared Function Rows(ByVal table As DataTable, ByVal strFormat As String, ParamArray strColumns() As String) As String()
            ' Each row is formatted with strFormat, taking the columns' values as arguments in the
            ' order named, so "{3:0.00}" applies to the fourth column. Rows keep the table's
            ' order, so the assertions pin that order too.
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Format(strFormat, strColumns.Select(Function(c) r(c)).ToArray())).ToArray()
        End Function

        ''' <summary>
        ''' Sets both pickers to the first and last day of the month in which all the base documents
        ''' are dated.
        ''' </summary>
        Private Shared Sub June(ByVal dtpStart As DateTimePicker, ByVal dtpFinish As DateTimePicker)
            dtpStart.Value = #6/1/2026#
            dtpFinish.Value = #6/30/2026#
        End Sub

        <Fact>
        Public Sub CustomerAndSalesPersonSalesAddUpTheInvoiceLines()
            CreateSales()
            ' The panel form is needed only for the reports opened through OpenReport. The others
            ' go through Run.
            Using main As New frmMain, ar As New frmMain_AR
                ' The global is cleared in the Finally below, so later tests never see a disposed
                ' main form.
                mSystemVariables.MainForm = main
                Try
                    ' Customer sales, all customers and items in June, summary: one row per
                    ' customer and item; Blue Bay's widgets net the credit note.
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptCustSales, frmRptCustSalesSetup)(ar, "Customer Sales",
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            s.optAll.Checked = True
                            s.optAllItems.Checked = True
                            ' Selects every item in the setup's list, so no part is filtered out.
                            For Each i As ListViewItem In s.lvwItems.Items
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCustSalesSummary)(frm, "aReport")
                        ' The trading customer's widgets net 3 from the invoice and −1 from the
                        ' credit note: two transactions, quantity 2, total 60 − 20 = 40, unit 40 /
                        ' 2 = 20. Its gadgets are one transaction of 2 at 45. The cash customer's
                        ' single widget is 20. The Name column reads the customer twice.
                        Assert.Equal({"Blue Bay Traders Blue Bay Traders GADGET 1 2.00 45.00 90.00", "Blue Bay Traders Blue Bay Traders WIDGET 2 2.00 20.00 40.00", "Cash Customer Cash Customer WIDGET 1 1.00 20.00 20.00"},
                                     Rows(rpt.DsCustSalesSummary1.Tables("tblCustSales"), "{0} {1} {2} {3:0.00} {4:0.00} {5:0.00}", "Name", "PartNumber", "NumTrans", "Qty", "UnitCost", "TotalCost"))
                        ' A page count above zero shows the viewer rendered the report, not just
                        ' filled its data set.
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                    ' Sales person sales, both sales persons, all items: Anna's widgets net the credit.
                    Using frm = Run(Of frmRptPersonsSales, frmRptPersonsSalesSetup)(
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            s.optAll.Checked = True
                            ' One loop selects both lists: all items and all sales person names.
                            For Each i As ListViewItem In s.lvwItems.Items.Cast(Of ListViewItem)().Concat(s.lvwNames.Items.Cast(Of ListViewItem)())
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arPersonsSalesSum)(frm, "aReport")
                        ' The same lines grouped by sales person. The first person's widgets net 3
                        ' − 1 = 2 for 40, beside the gadgets. The second person has the single
                        ' cash widget.
                        Assert.Equal({"Anna GADGET 1 2.00 45.00 90.00", "Anna WIDGET 2 2.00 20.00 40.00", "Ben WIDGET 1 1.00 20.00 20.00"},
                                     Rows(rpt.DsCustSalesSummary1.Tables("tblCustSales"), "{0} {1} {2} {3:0.00} {4:0.00} {5:0.00}", "Name", "PartNumber", "NumTrans", "Qty", "UnitCost", "TotalCost"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub InvoiceTotalsAndGrossProfitAgreeWithTheInvoices()
            CreateSales()
            Using main As New frmMain, summary As New frmMain_Summary
                mSystemVariables.MainForm = main
                Try
                    ' Sales summary from the Summary panel, all customers in June: each invoice and
                    ' credit note with its amounts before and after tax.
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptSalesSummary, frmRptSalesSummarySetup)(summary, "Sales Summary",
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            s.optAll.Checked = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arSalesSummary)(frm, "aReport")
                        ' Each document's amount before tax, its tax and its total, in invoice,
                        ' invoice, credit note order: 150 + 22.5 = 172.5 and 20 + 3 = 23, with the
                        ' credit note negated.
                        Assert.Equal({"INV-000000011 150.00 22.50 172.50", "INV-000000012 20.00 3.00 23.00", "CN-000000001 -20.00 -3.00 -23.00"},
                                     Rows(rpt.DsSalesSummary1.Tables("tblSalesSummary"), "{0} {1:0.00} {2:0.00} {3:0.00}", "Document", "Excl", "Tax", "Incl"))
                    End Using
                    ' Gross profit per invoice: revenue and cost of sales of each document.
                    Using frm = Run(Of frmRptGPbyInv, frmRptGPbyInvSetup)(
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            s.optAll.Checked = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arInvoiceGPSum)(frm, "aReport")
                        ' The credit note comes first here, unlike in the summary. Invoice 11's
                        ' cost of sales is 30 + 50 = 80, and the credit note returns 10 of cost.
                        Assert.Equal({"CN-000000001 -20.00 -10.00", "INV-000000011 150.00 80.00", "INV-000000012 20.00 10.00"},
                                     Rows(rpt.DsInvoiceGPSum1.Tables("tblCOGS"), "{0} {1:0.00} {2:0.00}", "Document", "Revenue", "Cost"))
                    End Using
                    ' Sales person performance, by document: Anna's sales net of her credit note,
                    ' gross profit 60.00 on revenue of 130.00 (a margin of 46.15 %).
                    Using frm = Run(Of frmRptPersonsPerf, frmRptPersonsPerfSetup)(
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            ' Only the names list is filled in; no customer option is set for this
                            ' setup.
                            For Each i As ListViewItem In s.lvwNames.Items
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arPersonsPerfSum)(frm, "aReport")
                        ' The first person's total with tax is 172.50 − 23 = 149.50 and the cost
                        ' of sales is 80 − 10 = 70. The second person has 23 with tax on revenue
                        ' 20, cost 10, gross profit 10 and a margin of 10 / 20 = 50.
                        Assert.Equal({"Anna 149.50 130.00 70.00 60.00 46.15", "Ben 23.00 20.00 10.00 10.00 50.00"},
                                     Rows(rpt.DsPersonsPerfSum1.Tables("tblPersons"), "{0} {1:0.00} {2:0.00} {3:0.00} {4:0.00} {5:0.00}", "SalesPerson", "TotalSales", "Revenue", "COGS", "GP", "Margin"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub LostAndCancelledOrdersShowWhatWasStillOpen()
            ' SO-000000021 was closed with 4 of its 10 widgets undelivered (115.00 with tax), for
            ' the reason PRICE: 46.00 was lost.
            CreateSales(
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, strUserName, dteSystemDate, dteJournalDate, dteRequired, decTotal, strSOReasonCode) VALUES " &
                "('SO-000000021', 1, 1, 'Blue Bay Traders', 'Administrator', '2026-06-03', '2026-06-02', '2026-06-30', 115, 'PRICE')",
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining, decLineTotExc, decLineDiscAmt, decLineTaxAmt) VALUES ('SO-000000021', 1, 'WIDGET', 10, 4, 100, 0, 15)")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    ' The order is cleared with a remaining quantity of 4 out of 10. Its line is
                    ' 100 + 15 tax = 115, and 115 × 4 / 10 gives the 46 remaining.
                    Using frm = Run(Of frmRptClosedSO, frmRptClosedSOSet)(
                        Sub(s)
                            For Each i As ListViewItem In s.lvwNames.Items
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arClosedSOSum)(frm, "aReport")
                        Assert.Equal({"Blue Bay Traders Blue Bay Traders SO-000000021 115.00 46.00"}, Rows(rpt.DsClosedSOSum1.Tables("tblClosedSO"), "{0} {1} {2:0.00} {3:0.00}", "Name", "DocNumber", "Total", "Remain"))
                    End Using
                    ' All customers and users, grouped by customer.
                    Using frm = Run(Of frmRptCancelledSalesDocuments, frmRptCancelledSalesDocumentsSet)(
                        Sub(s)
                            s.optAllCustomers.Checked = True
                            s.optAllUsers.Checked = True
                            s.optGroupCust.Checked = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCancelledSalesDocumentsSum)(frm, "aReport")
                        ' The reason code the order was closed with is carried through to the row.
                        ' The Name column reads the customer twice, with a dash between.
                        Assert.Equal({"Blue Bay Traders - Blue Bay Traders SO-000000021 46.00 PRICE"}, Rows(rpt.DsClosedSOSum1.Tables("tblClosedSO"), "{0} {1} {2:0.00} {3}", "Name", "DocNumber", "Remain", "strSOReasonCode"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub OpenQuotesCreditNotesAccrualsAndUnassignedSalesListTheirDocuments()
            ' QU-000000031, Anna's open quote to Blue Bay Traders (100.00 + 15.00 tax), and
            ' DA-000000001, a delivery of 3 widgets (60.00) on SO-000000022 of which 2 are not yet
            ' invoiced: 40.00 is accrued; INV-000000014 to the Cash Customer was filed without a
            ' sales person.
            CreateSales(
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, decTotal, bitHistoryTrans, bitReserved) VALUES ('INV-000000014', 14, '2026-06-14', '2026-06-14', 'Administrator', 'Cash Customer', 11.5, 0, 0)",
                "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive) VALUES ('DAMAGED', 'Damaged in transit', 0)",
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, strReference, dteJournalDate, bitIsForeign, decSubTotal, decVAT, decTotal, decSubTotalF, decVATF, decTotalF, strCurrency, strSalesName) VALUES " &
                "('QU-000000031', 2, 0, 'Blue Bay Traders', 'Tender 9', '2026-06-04', 0, 100, 15, 115, 0, 0, 0, 'ZAR', 'Anna')",
                "INSERT INTO tblOrderDocDA (strOrdDADocID, strCustName, dteJournalDate, strOrdDocID, strReference, bitCleared) VALUES ('DA-000000001', 'Blue Bay Traders', '2026-06-08', 'SO-000000022', 'Truck 4', 0)",
                "INSERT INTO tblOrderDocDADT (strOrdDADocID, intLineNo, strPartNumber, strPartDesc, strLocation, decStockDAQtyRemain, decStockQtyRemain, strStockUnit, decLineTotExc, decPriceEaExc) VALUES ('DA-000000001', 1, 'WIDGET', 'Widget', 'MAIN', 2, 3, 'Each', 60, 20)")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    ' Selects every customer and every sales person, so the open quote is the only
                    ' filter left: type 2 and not cleared.
                    Using frm = Run(Of frmRptOpenQU, frmRptOpenQUSet)(
                        Sub(s)
                            For Each i As ListViewItem In s.lvwNames.Items
                                i.Selected = True
                            Next
                            For Each i As ListViewItem In s.lvwSalesPersons.Items
                                i.Selected = True
                            Next
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arOpenQU)(frm, "aReport")
                        ' These values are formatted with a plain "{n}", so the expected "100.00"
                        ' is each decimal's own scale as read back from the table.
                        Assert.Equal({"QU-000000031 Anna 100.00 15.00 115.00"}, Rows(rpt.DsOpenQU1.Tables("tblOpenQuotes"), "{0} {1} {2} {3} {4}", "strOrdDocID", "strSalesName", "decSubTotal", "decVAT", "decTotal"))
                    End Using
                    Using frm = Run(Of frmRptCreditNoteReason, frmRptCreditNoteReasonSetup)(
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            ' All reasons and all customers. The credit note is the only base
                            ' document with a reason code, so it is the only expected row.
                            s.optAllRC.Checked = True
                            s.optAllCS.Checked = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCreditNoteReasons)(frm, "aReport")
                        Assert.Equal({"CN-000000001 DAMAGED Anna -23.00"}, Rows(rpt.DsCreditNoteReasons1.Tables("tblInvoiceDoc"), "{0} {1} {2} {3:0.00}", "strInvDocID", "strCNReasonCode", "strSalesName", "decTotal"))
                    End Using
                    ' Two of the delivery's three widgets remain uninvoiced at 20 each: 2 × 20 =
                    ' 40. The InvNumber column is expected to hold the part number.
                    Using frm = Run(Of frmRptCustomerAccrual, frmRptCustomerAccrualSetup)(Sub(s) s.optByCustomer.Checked = True)
                        Dim rpt = ReportSetupRun.Field(Of arCustomerAccrualByCustomer)(frm, "aReport")
                        Assert.Equal({"DA-000000001 SO-000000022 WIDGET 2.00 40.00"}, Rows(rpt.DsCustomerAccrual1.Tables("tblCustomerAccrual"), "{0} {1} {2} {3:0.00} {4:0.00}", "DocNumber", "SONumber", "InvNumber", "Qty", "LineAmount"))
                    End Using
                    ' The setup is left exactly as it opens; ShowWithSetup still presses its OK.
                    Using frm = Run(Of frmRptPersonsMiss, frmRptPersonsMissSet)(Sub(s) Return)
                        Dim rpt = ReportSetupRun.Field(Of arPersonsMiss)(frm, "aReport")
                        ' Only invoice 14 lacks a sales person. The "Customer Name" column reads
                        ' the customer twice.
                        Assert.Equal({"INV-000000014 Cash Customer Cash Customer 11.50"}, Rows(rpt.DsPersonsMiss1.Tables("tblPersonsMiss"), "{0} {1} {2:0.00}", "Invoice", "Customer Name", "Total"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub CreditNoteReasonReportListsOnlyTheSelectedReasons()
            ' CN-000000002, Ben's credit to the Cash Customer for a widget sent in error, has the
            ' reason WRONG; only DAMAGED is picked, and credit notes without a reason are left out.
            CreateSales(
                "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive) VALUES ('DAMAGED', 'Damaged in transit', 0), ('WRONG', 'Wrong item sent', 0)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, strReference, decSubTotal, decVAT, decTotal, bitHistoryTrans, strSalesName, decDiscAmt, strCNReasonCode) VALUES " &
                "('CN-000000002', 14, '2026-06-16', '2026-06-16', 'Administrator', 'Cash Customer', 'Wrong item', -20, -3, -23, 0, 'Ben', 0, 'WRONG')")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    Using frm = Run(Of frmRptCreditNoteReason, frmRptCreditNoteReasonSetup)(
                        Sub(s)
                            June(s.dtpStart, s.dtpFinish)
                            ' Turning off blank reasons keeps out the invoices, whose reason is
                            ' NULL. Picking only DAMAGED keeps out the new credit note with reason
                            ' WRONG. Single throws unless DAMAGED is listed exactly once.
                            s.chkIncludeBlankCNReason.Checked = False
                            s.optAllCS.Checked = True
                            s.lvwCNReason.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "DAMAGED").Selected = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCreditNoteReasons)(frm, "aReport")
                        Assert.Equal({"CN-000000001 DAMAGED Anna -23.00"}, Rows(rpt.DsCreditNoteReasons1.Tables("tblInvoiceDoc"), "{0} {1} {2} {3:0.00}", "strInvDocID", "strCNReasonCode", "strSalesName", "decTotal"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub SalesStatementListsTheCustomersInvoiceLinesAged()
            ' Blue Bay Traders' statement of sales for the year to 15 June: its three lines with tax,
            ' all within 30 days, 149.50 due.
            CreateSales()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' A new clCurrencyFormat is put into the global before the run, alongside
                ' MainForm.
                mSystemVariables.oCurrencyFormat = New clCurrencyFormat
                Try
                    Using frm = Run(Of frmRptCustStatSales, frmRptCustStatSalesSetup)(
                        Sub(s)
                            s.optPreview.Checked = True
                            ' Single throws unless exactly one item of that name is listed, so one
                            ' customer's statement is made.
                            s.lvwNames.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Blue Bay Traders").Selected = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCustStatSales)(frm, "aReport")
                        ' The trading customer's three lines with tax: 69, 103.50 and −23. Each is
                        ' expected wholly in the Current column.
                        Assert.Equal({"INV-000000011 WIDGET 69.00 69.00", "INV-000000011 GADGET 103.50 103.50", "CN-000000001 WIDGET -23.00 -23.00"},
                                     Rows(rpt.DsCustStatSales1.Tables("tblCustomerStat"), "{0} {1} {2:0.00} {3:0.00}", "DocNumber", "InvItem", "AmountTotal", "Current"))
                        ' One period row: 69 + 103.50 − 23 = 149.50, all current, so Current
                        ' equals Total.
                        Assert.Equal({"149.50 149.50"}, Rows(rpt.DsCustStatSales1.Tables("tblPeriodAmt"), "{0:0.00} {1:0.00}", "Current", "Total"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub SalesTrendsCompareTheYearToDateWithLastYears()
            ' The Cash Customer bought for 100.00 in June last year: its sales to date fell, Blue
            ' Bay Traders' rose.
            CreateSales(
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, strCustName, decSubTotal, decVAT, decTotal, bitHistoryTrans) VALUES ('INV-000000001', '2025-06-10', 'Cash Customer', 87, 13, 100, 0)")
            ' These last-year bounds are written to the global mSysVariables and are not set back
            ' by this test.
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteLYEnded = #12/31/2025#
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    ' Summary format, decreased sales: the Cash Customer's months, and its sales
                    ' against all customers' over the two years.
                    Using frm = Run(Of frmRptSalesTrendsC, frmRptSalesTrendsCSet)(Sub(s) s.optDYTD.Checked = True)
                        Dim rpt = ReportSetupRun.Field(Of arSalesTrendsCa)(frm, "aReport")
                        ' One row per month with sales for the cash customer, one from each year.
                        Assert.Equal({"Cash Customer Jun, 2025 100.00", "Cash Customer Jun, 2026 23.00"}, Rows(rpt.DsSalesTrendsC1.Tables("tblSalesTrendsC"), "{0} {1} {2:0.00}", "Customer", "Month", "Sales"))
                        ' Sales of all customers across both years: 172.50 + 23 − 23 + 100 =
                        ' 272.50. The cash customer's share is 100 + 23 = 123.
                        Assert.Equal({"Cash Customer 272.50 123.00"}, Rows(rpt.DsSalesTrendsC1.Tables("tblTotalSales"), "{0} {1:0.00} {2:0.00}", "Customer", "TotalSales", "CustomerSales"))
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                    ' List format, increased sales: Blue Bay Traders with its last sale.
                    Using frm = Run(Of frmRptSalesTrendsC, frmRptSalesTrendsCSet)(
                        Sub(s)
                            s.optIYTD.Checked = True
                            s.optFormatR.Checked = True
                        End Sub)
                        ' The list format's report is held in its own field, aReportR, not in
                        ' aReport.
                        Dim rpt = ReportSetupRun.Field(Of arSalesTrendsR)(frm, "aReportR")
                        ' The trading customer's last sale is the credit note, its latest
                        ' document. The current-year figure is 172.50 − 23 = 149.50.
                        Assert.Equal({"Blue Bay Traders Blue Bay Traders 2026-06-12 149.50"}, Rows(rpt.DsSalesTrendsR1.Tables("tblSalesTrendsR"), "{0} {1:yyyy-MM-dd} {2:0.00}", "Customer", "DateLastSale", "SalesCYPY"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub OpenOrderStatementShowsWhatIsStillToInvoice()
            ' SO-000000023 to Blue Bay Traders (230.00): 2 of its 4 widgets (115.00) and both its
            ' gadgets (115.00) are still to deliver, so 172.50 is outstanding.
            CreateSales(
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, strReference, strAddInfo, dteJournalDate, dteRequired, decSubTotal, decTotal) VALUES " &
                "('SO-000000023', 1, 0, 'Blue Bay Traders', 'PO 502', '', '2026-06-09', '2026-06-30', 200, 230)",
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, decQty, decQtyRemaining, decLineTotExc, decLineTotInc, decLineDiscAmt, decLineTaxAmt) VALUES " &
                "('SO-000000023', 1, 'WIDGET', 'Widget', 4, 2, 100, 115, 0, 15), ('SO-000000023', 2, 'GADGET', 'Gadget', 2, 2, 100, 115, 0, 15)")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    Using frm = Run(Of frmRptEmailPendingSO, frmRptEmailPendingSOSetup)(
                        Sub(s)
                            ' With the summary option the report read back is the summary type
                            ' held in aReport.
                            s.optSummary.Checked = True
                            s.optPreview.Checked = True
                            s.lvwNames.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Blue Bay Traders").Selected = True
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCustStatOrdersSummary)(frm, "aReport")
                        ' Outstanding is 2 / 4 × 115 for the widgets plus 2 / 2 × 115 for the
                        ' gadgets = 57.50 + 115 = 172.50. The invoiced part is 230 − 172.50 =
                        ' 57.50.
                        Assert.Equal({"SO-000000023 230.00 57.50 172.50"}, Rows(rpt.DsSalesOrdersSUM1.Tables("SalesOrdersSUM"), "{0} {1:0.00} {2:0.00} {3:0.00}", "strOrdDocID", "decTotal", "decInvoiced", "decOutstanding"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub RebateStatementsRunUpToTheCrystalLoad()
            ' Blue Bay Traders earned rebates of 15.00 and 10.00 on the customers it sponsors; the
            ' Cash Customer none, so the setup leaves it out. The run stops at the .rpt (none came).
            ' The statement's customer table wants every column the customer form files.
            Dim strBlank() As String = {"strCK", "strContact", "strNotes", "strEmailInv", "strEmailStat"}.Concat(Enumerable.Range(1, 12).Select(Function(i) "strField" & i)).ToArray()
            Dim strZero() As String = {"decBalDue", "decYTDPurch", "decOpenOrders", "bitCreditCtrl", "bitCreditHold", "decIntRate", "decBalDueF", "decYTDPurchF", "decOpenOrdersF", "decTradeDiscPerc"}
            CreateSales("INSERT INTO rbtmlm (csponsor, nsalesdisc) VALUES ('Blue Bay Traders', 15), ('Blue Bay Traders', 10), ('Cash Customer', 0)",
                "UPDATE tblCustomers SET dteUpdated = ISNULL(dteUpdated, '2026-01-01'), uID = ISNULL(uID, NEWID()), " &
                String.Join(", ", strBlank.Select(Function(c) c & " = ISNULL(" & c & ", '')").Concat(strZero.Select(Function(c) c & " = ISNULL(" & c & ", 0)"))))
            Using main As New frmMain
                mSystemVariables.MainForm = main
                mSystemVariables.oCurrencyFormat = New clCurrencyFormat
                Try
                    Dim strListed() As String = Nothing
                    ' The setup lambda only records each listed name with its fourth sub-item and
                    ' presses nothing itself. The expected text is passed as strExpected, so the
                    ' run passes only when the report ends with exactly that error.
                    Using frm = Run(Of frmRptCustMLM, frmRptCustMLMSetup)(Sub(s) strListed = s.lvwNames.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.SubItems(3).Text).ToArray(), "Load report failed. The report resource NorreLio.PalladiumEnterprise.crCustMLM.rpt is not in Palladium Enterprise.")
                        ' The trading customer's rebates add to 15 + 10 = 25, shown with four
                        ' decimals. The cash customer's 0 keeps it off the list.
                        Assert.Equal({"Blue Bay Traders 25.0000"}, strListed)
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

    End Class

End Namespace
