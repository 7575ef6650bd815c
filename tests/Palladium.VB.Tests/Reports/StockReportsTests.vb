' 001's stock reports, each viewer opened as its report list opens it and run from its setup on the
' sample company (CreateDB + InstallCompany): 6 widgets (60.00) in the main store and 4 (40.00) in
' the branch; a receipt of 10 (100.00) and a sale of 4 (40.00 at cost) posted to the stock
' movements. The reports' figures agree with them.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Tests in one xUnit collection share its fixture and do not run in parallel with each other,
    ''' so these tests take turns on the same database.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class StockReportsTests
        ''' <summary>
        ''' The collection's database fixture. Every test hands it to CreateStock to build the
        ''' sample before opening any report.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit supplies the collection's fixture instance here. The class keeps it only in the
        ''' read-only field.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Builds the base stock and then adds any test-specific statements. After the base
        ''' statements the widget stands at 6 (60.00) in MAIN and 4 (40.00) in BRANCH, so its totals
        ''' are 10 on hand worth 100.00, an average of 10.00. Tracking holds a module 2 receipt of
        ''' 10 (100.00 in) and a module 1 sale of 4 (40.00 out, 60.00 revenue).
        ''' </summary>
        Private Sub CreateStock(ParamArray strExtraSql() As String)
            Dim lst As New List(Of String) From {
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc) VALUES ('BRANCH', 0, 'Branch')",
                "UPDATE tblInvExt SET decOnHand = 6, decAvail = 6, decValue = 60 WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('WIDGET', 'BRANCH', 4, 4, 40)",
                "UPDATE tblInv SET decSumOnHand = 10, decSumAvail = 10, decSumValue = 100 WHERE strPartNumber = 'WIDGET'",
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, strComment, lngJourID, strUserName) VALUES (1, '2026-06-01', 2, 'PI-000000001', 'Acme Supplies', 1, 'Administrator'), (2, '2026-06-10', 1, 'INV-000000001', 'Blue Bay Traders', 2, 'Administrator')",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQty, decValue, decQtyIn, decQtyOut, decValueIn, decValueOut, decRevenue) VALUES " &
                "(1, 1, 'WIDGET', 'MAIN', 10, 100, 10, 0, 100, 0, 0), (2, 1, 'WIDGET', 'MAIN', -4, -40, 0, 4, 0, 40, 60)"}
            ' The extra statements go after the base ones, so they come later in the array passed
            ' on. They can update or extend the branch store, item totals and tracking rows built
            ' above, as later tests do.
            lst.AddRange(strExtraSql)
            ' The sample builder is shared with the receivables/payables tests and receives the
            ' combined statement list.
            ReceivablesPayablesReportsTests.CreateSample(server, lst.ToArray())
        End Sub

        ''' <summary>Runs a viewer from its setup; its report's data set table comes back.</summary>
        Private Shared Function Run(Of TViewer As Form, TSetup As Form)(ByVal frm As TViewer, ByVal choose As Action(Of TSetup), ByVal read As Func(Of TViewer, DataTable)) As DataRow()
            ' The main form is published in mSystemVariables.MainForm only while the report runs.
            ' The Finally block clears it, so a later test never sees a disposed form.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Try
                    ' ShowWithSetup returns Nothing on success or an error text. The assertion
                    ' message pairs that text with the viewer type's name.
                    Dim strError As String = ReportSetupRun.ShowWithSetup(Of TSetup)(frm, choose)
                    Assert.True(strError Is Nothing, GetType(TViewer).Name & ": " & strError)
                    ' The rows are copied out before the Finally block runs. The read lambda can
                    ' therefore still reach the viewer's report fields, and callers get an array
                    ' rather than a live table.
                    Return read(frm).Rows.Cast(Of DataRow)().ToArray()
                Finally
                    mSystemVariables.MainForm = Nothing
                    ' Run owns the viewer and disposes it, so each call needs a new instance. A
                    ' read lambda must capture anything else it needs, such as the printed total
                    ' read in QuantitySummaryPrintsFractionalStockWithItsDecimals, before
                    ' returning.
                    frm.Dispose()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Selects exactly the items whose text is listed and deselects all others. Names not in
        ''' the list are ignored, an empty list clears the selection, and duplicate item texts are
        ''' all selected.
        ''' </summary>
        Private Shared Sub Pick(ByVal lvw As ListView, ParamArray strTexts() As String)
            For Each i As ListViewItem In lvw.Items
                i.Selected = strTexts.Contains(i.Text)
            Next
        End Sub

        ''' <summary>
        ''' Formats each row with the named columns passed in order as format arguments, so {0} is
        ''' the first column name. For example, a row with PartNumber WIDGET and OnHand 10 under
        ''' "{0} {1:0.00}" gives "WIDGET 10.00". Row order is kept, so an assertion that doesn't
        ''' sort also checks the report's order.
        ''' </summary>
        Private Shared Function Text(ByVal rows As DataRow(), ByVal strFormat As String, ParamArray strColumns() As String) As String()
            Return rows.Select(Function(r) String.Format(strFormat, strColumns.Select(Function(c) r(c)).ToArray())).ToArray()
        End Function

        ''' <summary>
        ''' Checks the current valuation three ways: summary by category, detail by store, and by
        ''' location restricted to one store.
        ''' </summary>
        <Fact>
        Public Sub ValuationAgreesWithTheStockOnHand()
            ' No extra statements are needed; the base widget stock is enough.
            CreateStock()
            ' Current valuation, summary by category: the item over all stores at its average cost.
            Dim rows = Run(Of frmRptInvSyn, frmRptInvSynSetup)(New frmRptInvSyn,
                Sub(s)
                    ' Current valuation rather than a dated one; the summary layout reads the
                    ' aReport field.
                    s.optCurrent.Checked = True
                    s.optSummary.Checked = True
                    s.optCategory.Checked = True
                    ' Only the GEN category is picked, which takes in both the widget and the
                    ' sample's gadget.
                    Pick(s.lvwItems, "GEN")
                End Sub, Function(f) ReportSetupRun.Field(Of arInvSynSum)(f, "aReport").DsInvSynSum1.Tables("tblInvSyn"))
            ' Widget: 6 + 4 = 10 on hand worth 60.00 + 40.00 = 100.00, so the unit cost is 100.00
            ' / 10 = 10.00. The gadget row, 4 at 25.00 = 100.00, comes from the sample.
            Assert.Equal({"GADGET 4.00 25.00 100.00 GEN", "WIDGET 10.00 10.00 100.00 GEN"}, Text(rows, "{0} {1:0.00} {2:0.00} {3:0.00} {4}", "PartNumber", "OnHand", "UnitCost", "Value", "Grouping"))
            ' The detail lists each store (the sample's gadgets at MAIN too).
            rows = Run(Of frmRptInvSyn, frmRptInvSynSetup)(New frmRptInvSyn,
                Sub(s)
                    s.optCurrent.Checked = True
                    ' The detail layout is read from the aReportDT field rather than aReport.
                    s.optDetail.Checked = True
                    s.optCategory.Checked = True
                    Pick(s.lvwItems, "GEN")
                End Sub, Function(f) ReportSetupRun.Field(Of arInvSyn)(f, "aReportDT").DsInvSyn1.Tables("tblInvSyn"))
            ' Sorted ordinally because the detail's row order isn't checked. MAIN appears twice:
            ' the gadget (4, 100.00) and the widget (6, 60.00). BRANCH holds only the widget (4,
            ' 40.00).
            Assert.Equal({"BRANCH 4.00 40.00", "MAIN 4.00 100.00", "MAIN 6.00 60.00"}, Text(rows, "{0} {1:0.00} {2:0.00}", "Location", "OnHand", "Value").OrderBy(Function(s) s, StringComparer.Ordinal))
            ' By location, the branch alone.
            rows = Run(Of frmRptInvSynLoc, frmRptInvSynLocSetup)(New frmRptInvSynLoc,
                Sub(s)
                    s.optCurrent.Checked = True
                    s.optItems.Checked = True
                    Pick(s.lvwItems, "WIDGET")
                    ' optSelected limits the report to the locations picked next, here only
                    ' BRANCH.
                    s.optSelected.Checked = True
                    Pick(s.lvwLocations, "BRANCH")
                End Sub, Function(f) ReportSetupRun.Field(Of arInvSynSum)(f, "aReport").DsInvSynSum1.Tables("tblInvSyn"))
            ' The branch's 4 widgets at the item's average unit cost of 10.00 give 40.00, matching
            ' the stored branch value.
            Assert.Equal({"WIDGET BRANCH 4.00 10.00 40.00"}, Text(rows, "{0} {1} {2:0.00} {3:0.00} {4:0.00}", "PartNumber", "LocName", "OnHand", "UnitCost", "Value"))
        End Sub

        <Fact>
        Public Sub TransactionsAddUpTheMovements()
            ' Both movements come from the base tracking rows.
            CreateStock()
            Dim rows = Run(Of frmRptInvTrans, frmRptInvTransSetup)(New frmRptInvTrans,
                Sub(s)
                    s.optSummary.Checked = True
                    s.optItem.Checked = True
                    Pick(s.lvwItems, "WIDGET")
                    ' The range spans the whole year, so both tracking rows fall inside it.
                    s.dtpStart.Value = #1/1/2026#
                    s.dtpFinish.Value = #12/31/2026#
                End Sub, Function(f) ReportSetupRun.Field(Of arInvTransSummary)(f, "aReport").DsInvTransSum1.Tables("tblInvTrans"))
            ' The summary gives one row per module. Module 1 is the sale (1 transaction, 4 out,
            ' 40.00 out) and module 2 is the receipt (10 in, 100.00 in). The ordinal sort puts "1
            ' ..." first.
            Assert.Equal({"1 1 0.00 4.00 0.00 40.00", "2 1 10.00 0.00 100.00 0.00"}, Text(rows, "{0} {1} {2:0.00} {3:0.00} {4:0.00} {5:0.00}", "Module", "NoTrans", "QtyIn", "QtyOut", "ValueIn", "ValueOut").OrderBy(Function(s) s, StringComparer.Ordinal))
            rows = Run(Of frmRptInvTrans, frmRptInvTransSetup)(New frmRptInvTrans,
                Sub(s)
                    ' The detail layout is read from aReportDT.
                    s.optDetail.Checked = True
                    s.optItem.Checked = True
                    Pick(s.lvwItems, "WIDGET")
                    s.dtpStart.Value = #1/1/2026#
                    s.dtpFinish.Value = #12/31/2026#
                End Sub, Function(f) ReportSetupRun.Field(Of arInvTrans)(f, "aReportDT").DsInvTrans1.Tables("tblInvTrans"))
            ' Each detail line is netted as in minus out: the receipt gives 10 - 0 = 10 and 100 -
            ' 0 = 100.00, the sale 0 - 4 = -4 and 0 - 40 = -40.00. The list isn't sorted, so the
            ' report must give the receipt first.
            Assert.Equal({"PI-000000001 10.00 100.00", "INV-000000001 -4.00 -40.00"}, rows.Select(Function(r) String.Format("{0} {1:0.00} {2:0.00}", r("Source"), CDec(r("QtyIn")) - CDec(r("QtyOut")), CDec(r("ValueIn")) - CDec(r("ValueOut")))).ToArray())
        End Sub

        ''' <summary>
        ''' Checks a detailed shipment report for one customer: lines shipped, quantities remaining,
        ''' per-part summary, and a rendered page.
        ''' </summary>
        <Fact>
        Public Sub ShipmentsShowWhatWasShippedAndWhatRemains()
            ' Shipment SH1 takes 3 of the 4 widgets still to ship on INV1 and both gadgets on INV2. The
            ' setup lists the customers of a category (as the customer card files them).
            CreateStock("UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                "INSERT INTO tblShipments (strShpDocID, dteJournalDate, dteRequired, strCustName, strReference, strType, strTrackingNo, strWayBillNo) VALUES ('SH-000000001', '2026-06-12', '2026-06-14', 'Blue Bay Traders', 'Order 77', 'Road', 'T1', 'W1')",
                "INSERT INTO tblShipmentsDT (strShpDocID, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvRemQty, decShpQty, strCustName) VALUES " &
                "('SH-000000001', 'INV-000000001', 1, 'WIDGET', 'Widget', 4, 3, 'Blue Bay Traders'), ('SH-000000001', 'INV-000000002', 1, 'GADGET', 'Gadget', 2, 2, 'Blue Bay Traders')")
            ' The warehouse panel is passed to OpenReport with the "Shipments" menu text, so the
            ' report opens as that panel's list opens it.
            Using main As New frmMain, wh As New frmMain_Warehouse
                mSystemVariables.MainForm = main
                Try
                    ' OpenReport returns the viewer already run from its setup. The Using block
                    ' disposes it before the main form is released.
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptShipment, frmRptShipmentSetup)(wh, "Shipments",
                        Sub(s)
                            s.optCustomer.Checked = True
                            s.optDetail.Checked = True
                            s.dtpStart.Value = #6/1/2026#
                            s.dtpFinish.Value = #6/30/2026#
                            ' Only the single customer is selected in the filter list, which lists
                            ' customers of the category set above.
                            Pick(s.lvwFilter, "Blue Bay Traders")
                        End Sub)
                        Dim ds As DataSet = ReportSetupRun.Field(Of arShipment)(frm, "aReportDT").DsShipment1
                        ' Remaining quantity is the invoice's remaining quantity less what
                        ' shipped: 4 - 3 = 1 widget on the first invoice, 2 - 2 = 0 gadgets on the
                        ' second.
                        Assert.Equal({"INV-000000001 WIDGET 3.00 1.00", "INV-000000002 GADGET 2.00 0.00"}, Text(ds.Tables("tblShipments").Rows.Cast(Of DataRow)().ToArray(), "{0} {1} {2:0.00} {3:0.00}", "strDocID", "strPartNumber", "decShpQty", "decRemainQty"))
                        ' The summary table totals shipped quantity per part, listed gadget first.
                        Assert.Equal({"GADGET 2.00", "WIDGET 3.00"}, Text(ds.Tables("tblSummary").Rows.Cast(Of DataRow)().ToArray(), "{0} {1:0.00}", "strPartNumber", "decShpQty"))
                        ' At least one page must have been rendered, not only the data set filled.
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                Finally
                    ' Cleared so the next test starts without a main form.
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Checks that selecting every customer still leaves the date range in force.
        ''' </summary>
        <Fact>
        Public Sub ShipmentsOfAllCustomersKeepToTheDateRange()
            ' SH-000000001 (12 June) and SH-000000002 (3 July, outside the June range) for Blue Bay
            ' Traders; every customer is selected, so no name filter narrows the report.
            CreateStock("UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                "INSERT INTO tblShipments (strShpDocID, dteJournalDate, dteRequired, strCustName, strReference, strType, strTrackingNo, strWayBillNo) VALUES " &
                "('SH-000000001', '2026-06-12', '2026-06-14', 'Blue Bay Traders', 'Order 77', 'Road', 'T1', 'W1'), ('SH-000000002', '2026-07-03', '2026-07-05', 'Blue Bay Traders', 'Order 78', 'Road', 'T2', 'W2')",
                "INSERT INTO tblShipmentsDT (strShpDocID, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvRemQty, decShpQty, strCustName) VALUES " &
                "('SH-000000001', 'INV-000000001', 1, 'WIDGET', 'Widget', 4, 3, 'Blue Bay Traders'), ('SH-000000001', 'INV-000000002', 1, 'GADGET', 'Gadget', 2, 2, 'Blue Bay Traders'), " &
                "('SH-000000002', 'INV-000000001', 1, 'WIDGET', 'Widget', 1, 1, 'Blue Bay Traders')")
            ' The same warehouse-panel route as the single-customer shipment test.
            Using main As New frmMain, wh As New frmMain_Warehouse
                mSystemVariables.MainForm = main
                Try
                    Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptShipment, frmRptShipmentSetup)(wh, "Shipments",
                        Sub(s)
                            s.optCustomer.Checked = True
                            s.optDetail.Checked = True
                            s.dtpStart.Value = #6/1/2026#
                            s.dtpFinish.Value = #6/30/2026#
                            ' The setup's Select All button selects every name instead of picking
                            ' one.
                            s.cmdSelectAll.PerformClick()
                        End Sub)
                        Dim ds As DataSet = ReportSetupRun.Field(Of arShipment)(frm, "aReportDT").DsShipment1
                        ' The second shipment falls after the range's end, so only the first
                        ' shipment's two lines appear although every customer is selected.
                        Assert.Equal({"SH-000000001 WIDGET 3.00", "SH-000000001 GADGET 2.00"}, Text(ds.Tables("tblShipments").Rows.Cast(Of DataRow)().ToArray(), "{0} {1} {2:0.00}", "strShpDocID", "strPartNumber", "decShpQty"))
                        ' The summary therefore totals only the first shipment: 2 gadgets and 3
                        ' widgets.
                        Assert.Equal({"GADGET 2.00", "WIDGET 3.00"}, Text(ds.Tables("tblSummary").Rows.Cast(Of DataRow)().ToArray(), "{0} {1:0.00}", "strPartNumber", "decShpQty"))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Posts a fractional stock adjustment through the real entry form, then checks the
        ''' quantity summary's data and its printed total.
        ''' </summary>
        <Fact>
        Public Sub QuantitySummaryPrintsFractionalStockWithItsDecimals()
            ' A stock adjustment writes off 4.5 of the 6 widgets in the main store, leaving 5.5 over both
            ' stores. The widget has no reorder quantity, as the item card saves it.
            CreateStock("UPDATE tblInv SET intReorderQty = 0 WHERE strPartNumber = 'WIDGET'")
            ' Sets the session user the adjustment is entered as: an administrator whose default
            ' location is MAIN and who may see item cost.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .IsAdmin = True}
            ' Loads the session dates before the next line overwrites one of them.
            frmMain.LoadSessionDates()
            ' Moves the maximum allowed date to the current year end after the session dates have
            ' loaded.
            mSysVariables.dteMaximumAllowed = mSysVariables.dteCurrentYearEnds
            Dim strDoc As String = Nothing
            ' Runs the entry inside DialogPlay. The second lambda returns False for every dialog
            ' it is handed.
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    ' Opens Adjustments by passing the inventory panel's menu item
                                    ' Tag to OpenModuleForm. First throws if the menu has no such
                                    ' item.
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Adjustments").Tag))
                                End Using
                                ' Single requires exactly one adjustments form to be open, namely
                                ' the one just opened.
                                Using adj As frmInvAdjustments = Application.OpenForms.OfType(Of frmInvAdjustments)().Single()
                                    InvAdjustmentsTests.Edit(adj, 1, 1, "WIDGET")
                                    InvAdjustmentsTests.Edit(adj, 1, 4, "-4.5")
                                    adj.btnRecord.PerformClick()
                                    ' A still-enabled Record button is taken as a failed posting
                                    ' and gives an empty string. Otherwise the form's document
                                    ' number is taken, which the next assertion expects to be the
                                    ' first adjustment number.
                                    strDoc = If(adj.btnRecord.Enabled, "", adj.lblDocNumber.Text)
                                End Using
                            End Sub, Function(dlg) False)
            Assert.Equal("IAJ-000000001", strDoc)

            ' Filled inside the read lambda, because the report object is gone once Run disposes
            ' the viewer.
            Dim strOnHand As String = Nothing
            Dim rows = Run(Of frmRptInvQty, frmRptInvQtySetup)(New frmRptInvQty,
                Sub(s)
                    s.optSummary.Checked = True
                    s.optItems.Checked = True
                    Pick(s.lvwItems, "WIDGET")
                End Sub,
                Function(f)
                    Dim rpt = ReportSetupRun.Field(Of arInvQtySum)(f, "aReport")
                    ' Reads the printed total from the report's Section3 text box, as the page
                    ' shows it.
                    strOnHand = DirectCast(rpt.Sections("Section3").Controls("TotalOnHand1"), GrapeCity.ActiveReports.SectionReportModel.TextBox).Text
                    Return rpt.DsInvQtySum1.Tables("tblInvQty")
                End Function)
            ' Main store 6 - 4.5 = 1.5, plus 4 in the branch, gives 5.5 on hand in the data set.
            Assert.Equal({"WIDGET 5.50"}, Text(rows, "{0} {1:0.00}", "PartNumber", "TotalOnHand"))
            ' The printed total keeps its single decimal, "5.5", and is not rounded to a whole
            ' number.
            Assert.Equal("5.5", strOnHand)
        End Sub

        ''' <summary>
        ''' Checks that the pending production schedule leaves out completed jobs and shows what
        ''' remains to make.
        ''' </summary>
        <Fact>
        Public Sub ProductionScheduleShowsWhatIsStillToMake()
            ' P1 wants 10 widgets and has made 6; P2 is completed.
            CreateStock(
                "INSERT INTO tblProductionSchedule (strProdNumber, strPartNumber, decReqQty, decManQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, strAsmDocID) VALUES " &
                "('P1', 'WIDGET', 10, 6, 'MAIN', '2026-06-01', '2026-06-20', 0, 0, ''), ('P2', 'GADGET', 5, 5, 'MAIN', '2026-06-02', '2026-06-10', 0, 1, 'ASM-1')")
            ' Summary of pending jobs only, so P2 (completed) is left out.
            Dim rows = Run(Of frmRptInvProductionSchedule, frmRptInvProductionScheduleSetup)(New frmRptInvProductionSchedule,
                Sub(s)
                    s.optSummary.Checked = True
                    s.optPending.Checked = True
                    s.dtpStart.Value = #6/1/2026#
                    s.dtpFinish.Value = #6/30/2026#
                End Sub, Function(f) ReportSetupRun.Field(Of arInvProductionScheduleSum)(f, "aReport").DsInvProductionScheduleSum1.Tables("tblProductionSchedule"))
            ' The variance is required less made: 10 - 6 = 4. The int-prefixed columns still carry
            ' decimals here.
            Assert.Equal({"P1 WIDGET Assemble 10.00 6.00 4.00"}, Text(rows, "{0} {1} {2} {3:0.00} {4:0.00} {5:0.00}", "strProdNumber", "strPartNumber", "strAssemble", "intReqQty", "intManQty", "intVariance"))
        End Sub

        ''' <summary>
        ''' Checks that each part's production variance is costed against its own work in progress.
        ''' </summary>
        <Fact>
        Public Sub ProductionVarianceCostsEachPartWithItsOwnWorkInProgress()
            ' Job JB1 made 6 widgets and 4 gadgets: 60.00 of its work in progress was posted for the
            ' widgets and 40.00 for the gadgets, and each closed at that.
            CreateStock(
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManJob (strJBDocID, intType, strReference, dteJournalDate, strWCCode) VALUES ('JB1', 1, 'Order 7', '2026-06-10', 'WC1')",
                "INSERT INTO tblManJobByProd (strJBDocID, strPartNumber, strDesc, strLocation, decManQty, decQty) VALUES ('JB1', 'WIDGET', 'Widget', 'MAIN', 6, 6), ('JB1', 'GADGET', 'Gadget', 'MAIN', 4, 4)",
                "INSERT INTO tblManJobClose (strJBDocID, intType, strPartNumber, decManQtyClosed, decManAmount, dteJournalDate) VALUES ('JB1', 1, 'WIDGET', 6, 60, '2026-06-12'), ('JB1', 1, 'GADGET', 4, 40, '2026-06-12')",
                "INSERT INTO tblManWIP (strWIPDocID, strJBDocID, strWCCode, dteJournalDate, intType) VALUES ('WP1', 'JB1', 'WC1', '2026-06-11', 0)",
                "INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strBOMNumber, strPartNumber, strLocation, decAmount, decPostAmount) VALUES ('WP1', 1, 'WIDGET', 'STEEL', 'MAIN', 60, 60), ('WP1', 2, 'GADGET', 'STEEL', 'MAIN', 40, 40)")
            ' Only the date range is set; the report covers every job within it.
            Dim rows = Run(Of frmRptManProdVariance, frmRptManProdVarianceSetup)(New frmRptManProdVariance,
                Sub(s)
                    s.dtpStart.Value = #6/1/2026#
                    s.dtpFinish.Value = #6/30/2026#
                End Sub, Function(f) ReportSetupRun.Field(Of arManProdVariance)(f, "aReport").DsManProdVariance1.Tables("tblManProdVariance"))
            ' Each part's work-in-progress lines carry the part in strBOMNumber. Widget: 60.00
            ' posted less 60.00 closed = 0.00; gadget: 40.00 - 40.00 = 0.00.
            Assert.Equal({"GADGET 40.00 40.00 0.00", "WIDGET 60.00 60.00 0.00"}, Text(rows, "{0} {1:0.00} {2:0.00} {3:0.00}", "strPartNumber", "decManAmount", "decManAmountClosed", "decManAmountVar"))
        End Sub

        ''' <summary>
        ''' Checks three pending reports: payment approvals, purchase order approvals, and pending
        ''' purchase orders.
        ''' </summary>
        <Fact>
        Public Sub PendingApprovalsShowWhatAwaitsPayingAndApproving()
            ' Acme's invoice PI1 (230.00 owing) is approved for 200.00 less a 5.00 discount, not yet
            ' paid; order PO1 (115.00) waits for the Administrator in the Managers group.
            CreateStock(
                "INSERT INTO tblVendPayApproval (strUserName, dteJournalDate, strCurrency, strVendName, decTotal, bitIsForeign) VALUES ('Administrator', '2026-06-14', 'ZAR', 'Acme Supplies', 200, 0)",
                "INSERT INTO tblVendPayApprovalDT (lngID, lngVendPayApprovalID, strInvDepNumber, strInvPDocID, dteJournalDate, decOrgAmount, decAmount, decDiscount, bitPaid) VALUES (0, 1, 'A-1001', 'PI-000000001', '2026-06-01', 230, 200, 5, 0)",
                "INSERT INTO tblOrderDocP (strOrdPDocID, intDocType, bitCleared, strVendName, dteJournalDate, dteRequired, decTotal) VALUES ('PO-000000001', 2, 0, 'Acme Supplies', '2026-06-03', '2026-06-20', 115)",
                "INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber, decBuyQty, decBuyQtyRemain, decLineTotExc, decLineTaxAmt) VALUES ('PO-000000001', 1, 'WIDGET', 10, 4, 100, 15)",
                "INSERT INTO tblPQApprovalsGroup (strGroupName, bitInactive, intApproverType, intNotificationOrder) VALUES ('Managers', 0, 0, 1)",
                "INSERT INTO tblOrdersDocP_POApprovals (strOrdPDocID, intGroupId) VALUES ('PO-000000001', 1)",
                "INSERT INTO tblPQApprovalsUserTracking (intApprovalStatus, strOrdPDocID, intGroupId, strUserName, rowUpdated) VALUES (0, 'PO-000000001', 1, 'Administrator', '2026-06-04')")
            ' Only the one vendor is picked; the detail rows come from aReportDT.
            Dim rows = Run(Of frmRptPendingPayApproval, frmRptPendingPayApprovalSetup)(New frmRptPendingPayApproval,
                Sub(s) Pick(s.lvwNames, "Acme Supplies"),
                Function(f) ReportSetupRun.Field(Of arPendingPayApproval)(f, "aReportDT").DsPendingPaymentApproval1.Tables("tblPendingPayApprovalDetail"))
            ' Nothing is paid yet, so the amount owing equals the original 230.00. The approved
            ' 200.00 and the 5.00 discount are shown as stored.
            Assert.Equal({"PI-000000001 230.00 230.00 5.00 200.00"}, Text(rows, "{0} {1:0.00} {2:0.00} {3:0.00} {4:0.00}", "strInvPDocID", "decOrgAmount", "decOweAmount", "decDiscount", "decAmount"))
            ' All approval states are listed; the table is read from the detail report's
            ' DataSource cast to a DataSet.
            rows = Run(Of frmRptPendingPOApprovals, frmRptPendingPOApprovalsSetup)(New frmRptPendingPOApprovals,
                Sub(s) s.optAll.Checked = True,
                Function(f) DirectCast(ReportSetupRun.Field(Of arPendingApprovalsPO)(f, "aReportDT").DataSource, DataSet).Tables("tblPendingApprovalsPurchaseO"))
            ' Approval status 0 is shown as Pending, against the Managers group and its
            ' Administrator approver.
            Assert.Equal({"Managers PO-000000001 115.00 Administrator Pending"}, Text(rows, "{0} {1} {2:0.00} {3} {4}", "Name", "DocNumber", "Total", "Approver", "ApprovalStatus"))
            ' The same order, 4 of its 10 widgets still to come: 46.00 of it pending.
            rows = Run(Of frmRptPendingPQ, frmRptPendingPQSetup)(New frmRptPendingPQ,
                Sub(s)
                    ' The summary layout lists each open order once, with its total and the part
                    ' still to come.
                    s.optSummary.Checked = True
                    Pick(s.lvwNames, "Acme Supplies")
                End Sub, Function(f) ReportSetupRun.Field(Of arPendingPQSummary)(f, "aReport").DsPendingPQSummary1.Tables("tblPendingPQ"))
            ' 4 of the 10 widgets remain: (100.00 + 15.00 tax) × 4 / 10 = 46.00 of the 115.00
            ' total.
            Assert.Equal({"PO-000000001 115.00 46.00"}, Text(rows, "{0} {1:0.00} {2:0.00}", "DocNumber", "Total", "Remain"))
        End Sub

        ''' <summary>
        ''' Checks that the pending-order setup still fills its name list when the detail layout is
        ''' chosen before it first shows.
        ''' </summary>
        <Fact>
        Public Sub PendingOrdersSetupListsTheVendorsWhenItsLayoutIsPreset()
            ' Acme's order PO1 is still open; the detail layout is chosen before the setup shows.
            CreateStock("INSERT INTO tblOrderDocP (strOrdPDocID, intDocType, bitCleared, strVendName, dteJournalDate, dteRequired, decTotal) VALUES ('PO-000000001', 1, 0, 'Acme Supplies', '2026-06-03', '2026-06-20', 115)")
            ' The setup is built directly rather than through Run, because the check is on its own
            ' list before any report runs.
            Using main As New frmMain, setup As New frmRptPendingPOSetup
                mSystemVariables.MainForm = main
                Try
                    ' The layout is set before Show, so the setup's list filling runs with detail
                    ' already chosen.
                    setup.optDetail.Checked = True
                    setup.Show()
                    ' The name list must hold exactly the one vendor with an open order.
                    Assert.Equal({"Acme Supplies"}, setup.lvwNames.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Checks the open-requisitions layout and the issued-requisitions layout of the same
        ''' report.
        ''' </summary>
        <Fact>
        Public Sub RequisitionsShowWhatIsOpenAndWhatWasIssued()
            ' REQ1 asks the main store for 5 widgets (50.00); REQ2 is cleared. ISS1 issued 4 of the
            ' 5 budgeted (40.00).
            CreateStock(
                "INSERT INTO tblInvIntReqDoc (strInvIntReqDocID, strLocName, dteJournalDate, bitCleared) VALUES ('REQ-000000001', 'MAIN', '2026-06-05', 0), ('REQ-000000002', 'MAIN', '2026-06-06', 1)",
                "INSERT INTO tblInvIntReqDocDT (strInvIntReqDocID, intLineNo, strPartNumber, decQty, decUnitCost, decAmount) VALUES ('REQ-000000001', 1, 'WIDGET', 5, 10, 50), ('REQ-000000002', 1, 'WIDGET', 2, 10, 20)",
                "INSERT INTO tblInvIssReqDoc (strInvIssReqDocID, strLocName, dteJournalDate, bitCleared) VALUES ('ISS-000000001', 'MAIN', '2026-06-07', 0)",
                "INSERT INTO tblInvIssReqDocDT (strInvIssReqDocID, intLineNo, strPartNumber, decBudgetQty, decQty, decUnitCost, decAmount, strNonBudgetRefNo) VALUES ('ISS-000000001', 1, 'WIDGET', 5, 4, 10, 40, '')")
            ' Builds the setup action for either layout: True chooses open requisitions and False
            ' chooses issues. The location filter, MAIN and the date range are the same for both.
            Dim choose = Function(blnOpen As Boolean) New Action(Of frmRptInvOpenReqSetup)(
                Sub(s)
                    If blnOpen Then s.optOpenReq.Checked = True Else s.optIssueReq.Checked = True
                    s.optFilterByLocation.Checked = True
                    s.optSelected.Checked = True
                    Pick(s.lvwNames, "MAIN")
                    s.dtpStart.Value = #6/1/2026#
                    s.dtpFinish.Value = #6/30/2026#
                End Sub)
            ' The cleared requisition REQ-000000002 is left out, so only the open one appears.
            Dim rows = Run(Of frmRptInvOpenReq, frmRptInvOpenReqSetup)(New frmRptInvOpenReq, choose(True),
                Function(f) ReportSetupRun.Field(Of arOpenReq)(f, "aReport").DsInvIssue1.Tables("tblInvIssue"))
            Assert.Equal({"REQ-000000001 WIDGET 5.00 50.00"}, Text(rows, "{0} {1} {2:0.00} {3:0.00}", "DocumentNumber", "InvPartNumber", "RequisitionQty", "Amount"))
            ' The issue layout is read from the aReport1 field, not aReport.
            rows = Run(Of frmRptInvOpenReq, frmRptInvOpenReqSetup)(New frmRptInvOpenReq, choose(False),
                Function(f) ReportSetupRun.Field(Of arOpenReqIssue)(f, "aReport1").DsInvIssue1.Tables("tblInvIssue"))
            ' The budgeted 5 appears as the requisition quantity beside the 4 issued, at 10.00
            ' each = 40.00.
            Assert.Equal({"ISS-000000001 WIDGET 5.00 4.00 40.00"}, Text(rows, "{0} {1} {2:0.00} {3:0.00} {4:0.00}", "DocumentNumber", "InvPartNumber", "RequisitionQty", "IssueQty", "Amount"))
        End Sub

        ''' <summary>
        ''' Checks that serial numbers appear on both the receipt and the sale.
        ''' </summary>
        <Fact>
        Public Sub SerialNumbersAreTrackedInAndOut()
            ' Widgets carry serial numbers: S1 and S2 came in on the purchase, S1 went out on the sale.
            CreateStock(
                "INSERT INTO tblInvSerialTypes (strInvSerialType, intType, bitMethod) VALUES ('SN', 1, 1)",
                "UPDATE tblInv SET strInvSerialType = 'SN', bitInvSerialType = 1 WHERE strPartNumber = 'WIDGET'",
                "INSERT INTO tblSerialNumberTracking (strPartNumber, strSerialNumber, strUserName, dteUpdatedDate, intType, strDocID, intLineNo, decQty, strLocation, intStatus, bitExpiryDate) VALUES " &
                "('WIDGET', 'S1', 'Administrator', '2026-06-01', 2, 'PI-000000001', 1, 1, 'MAIN', 0, 0), ('WIDGET', 'S2', 'Administrator', '2026-06-01', 2, 'PI-000000001', 1, 1, 'MAIN', 0, 0), " &
                "('WIDGET', 'S1', 'Administrator', '2026-06-10', 1, 'INV-000000001', 1, 1, 'MAIN', 1, 0)")
            ' The serial-number layout reads aReportSN, with every item, every serial and every
            ' location selected.
            Dim rows = Run(Of frmRptSerialNumberTracking, frmRptSerialNumberTrackingSetup)(New frmRptSerialNumberTracking,
                Sub(s)
                    s.optSerial.Checked = True
                    s.optFilterOptSN.Checked = True
                    s.optAllItems.Checked = True
                    s.optAllSN.Checked = True
                    s.chkLocationAll.Checked = True
                End Sub, Function(f) ReportSetupRun.Field(Of arSerialNumberTrackingSN)(f, "aReportSN").DsSerialNumberTracking1.Tables("tblSerialNumberTracking"))
            ' The receipt lines (type 2) show +1. The sale line (type 1) is stored as quantity 1
            ' but shows as -1.00.
            Assert.Equal({"S1 PI-000000001 1.00", "S1 INV-000000001 -1.00", "S2 PI-000000001 1.00"}, Text(rows, "{0} {1} {2:0.00}", "strSerialNumber", "strDocID", "decQty"))
        End Sub

        ''' <summary>
        ''' Checks a bill of materials costing: its component summary and its per-component detail.
        ''' </summary>
        <Fact>
        Public Sub BillOfMaterialsCostsWhatABuildNeeds()
            ' A gadget is built from 2 widgets out of the main store (moving average 60.00 / 6 = 10.00);
            ' 5 gadgets need 10 widgets (100.00).
            CreateStock(
                "UPDATE tblInv SET intBOMQty = 1 WHERE strPartNumber = 'GADGET'",
                "UPDATE tblInvExt SET intReorderPoint = 0",
                "INSERT INTO tblInvBOM (strPartNumber, strPartItemNumber, strLocName, intQtyToUse) VALUES ('GADGET', 'WIDGET', 'MAIN', 2)")
            ' The viewer is built beforehand; Run still disposes it.
            Dim frm As New frmRptBillOfMaterials
            Dim rows = Run(Of frmRptBillOfMaterials, frmRptBillOfMaterialsSetup)(frm,
                Sub(s)
                    ' Finds the gadget's row by its text in column 1 and enters the build quantity
                    ' 5 in column 3.
                    Dim r As Integer = s.flxItems.FindRow("GADGET", 1, 1, False)
                    s.flxItems(r, 3) = 5
                End Sub,
                Function(f)
                    Dim rpt = ReportSetupRun.Field(Of arBillOfMaterials)(f, "aReport")
                    ' The component summary is checked inside the lambda, while the report is
                    ' still reachable: 2 × 5 = 10 widgets costing 100.00, against 6 on hand in
                    ' MAIN.
                    Assert.Equal({"WIDGET MAIN 10.00 100.00 6.00"}, Text(rpt.srBOMSummary.DsBillOfMaterialsSummary1.Tables("tblSummaryOfComponents").Rows.Cast(Of DataRow)().ToArray(), "{0} {1} {2:0.00} {3:0.00} {4:0.00}", "strPartNumber", "strWarehouse", "decQty", "decCost", "decOnHand"))
                    Return rpt.DsBillOfMaterials1.Tables("tblBillOfMaterials")
                End Function)
            ' Widget moving average is 60.00 / 6 = 10.00, so the 10 required widgets cost 10 ×
            ' 10.00 = 100.00.
            Assert.Equal({"GADGET WIDGET 2.00 10.00 10.00 100.00"}, Text(rows, "{0} {1} {2:0.00} {3:0.00} {4:0.00} {5:0.00}", "strPartNumber", "strCompNumber", "UnitQty", "decReqQty", "decMovAveCost", "ReqQtyMAC"))
        End Sub

        ''' <summary>
        ''' Checks that segment sales sum the invoiced lines of an item numbered by segments.
        ''' </summary>
        <Fact>
        Public Sub SegmentSalesAddUpTheInvoicedLines()
            ' Widgets are numbered by the item number convention (W-01-A-X); INV3 sold 2 at 23.00.
            CreateStock("UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                "INSERT INTO tblInvNumConv (strInvNumConv, strSeg1Name, strSeg2Name, strSeg3Name, strSeg4Name) VALUES ('STD', 'Range', 'Size', 'Colour', 'Finish')",
                "UPDATE tblInv SET bitItemNumConvUsed = 1, strItemSegment1 = 'W', strItemSegment2 = '01', strItemSegment3 = 'A', strItemSegment4 = 'X' WHERE strPartNumber = 'WIDGET'",
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, strComment, lngJourID, strUserName) VALUES (3, '2026-06-11', 2, 'INV-000000003', 'Blue Bay Traders', 3, 'Administrator')",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, strPartNumber, strLocName, decQty, decValue, decQtyIn, decQtyOut, decValueIn, decValueOut, decRevenue) VALUES (3, 1, 'WIDGET', 'MAIN', -2, -20, 0, 2, 0, 20, 40)",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decQty, decPriceEaInc, decLineTotInc) VALUES ('INV-000000003', 1, 'WIDGET', 2, 23, 46)")
            ' All segments, all items and the month range, in the summary layout.
            Dim rows = Run(Of frmRptInvSegSales, frmRptInvSegSalesSetup)(New frmRptInvSegSales,
                Sub(s)
                    s.optSummary.Checked = True
                    s.optAll.Checked = True
                    s.optAllItems.Checked = True
                    s.dtpStart.Value = #6/1/2026#
                    s.dtpFinish.Value = #6/30/2026#
                End Sub, Function(f) ReportSetupRun.Field(Of arInvSegSalesSum)(f, "aReport").DsInvSegSales1.Tables("tblInvSegSalesSum"))
            ' A single widget row: 2 sold at 23.00 each = 46.00 line total.
            Assert.Equal({"WIDGET 2.00 23.00 46.00"}, Text(rows, "{0} {1:0.00} {2:0.00} {3:0.00}", "strPartNumber", "decQty", "decUnitPrice", "decLineTotal"))
        End Sub

    End Class

End Namespace
