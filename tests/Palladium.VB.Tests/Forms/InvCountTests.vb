' 001's stock count (the Inventory panel's Stock Count item, frmInvCountNew) with its count sheets
' (frmRptInvCount with its setup) on the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in: 10 widgets on hand at 2.50 are listed on the sheet, 7 are counted, and the variance
' of 3 (7.50) is posted through clInvEntry against the write-off account; the count's variance
' listing (frmRptInvCountStock) shows it. The sheet's data set holds
' tblInv as the company's table, every column filled (the second UPDATE).
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Reports
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests in this collection share one SQL Server fixture and run one at a time.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvCountTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub CountedQuantityPostsTheVarianceAtAverageCost()
            ' The sample company is built with a Hardware category holding WID-1: 10 at MAIN worth
            ' 25, so 2.50 each, all in bin 1.
            ReceivablesPayablesReportsTests.CreateSample(server,
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intType, strAcctSet, strStockUnit, decBuyToStock, bitInactive, bitOtherCmp) VALUES ('WID-1', 'Widget', 'HW', 1, 'STOCK', 'Each', 1, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, strBinLoc, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WID-1', 'MAIN', 'STOCK', 'A1', 10, 0, 10, 0, 25, 0)",
                "UPDATE tblInv SET decSumOnHand = 10, decSumAvail = 10, decSumValue = 25 WHERE strPartNumber = 'WID-1'",
                "UPDATE tblInv SET intExpAcct = '', intReorderQty = 0, strBuyUnit = 'Each', dteDateLastSale = '2026-01-01', dteLastPurchase = '2026-01-01', dteLastUpdated = '2026-01-01', intBOMQty = 0, strAddInfo = '', intSumNumTransYTD = 0, intSumNumTransLY = 0, " &
                "strField1 = '', strField2 = '', strField3 = '', strField4 = '', strField5 = '', strField6 = '', strBarCode = '', strSellUnit = 'Each', strSellStockUnit = '', strItemSegment1 = '', strItemSegment2 = '', strItemSegment3 = '', strItemSegment4 = '', strBarCode2 = '', strExtendedDesc = ''",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 10, 0, 10, 1, 1)")
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvShowItemCost = True, .IsAdmin = True}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            ' The report setup reads its money format from this shared value.
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat

            ' The count sheet for the main store lists the widget at its on-hand quantity.
            Using main As New frmMain, sheet As New frmRptInvCount
                ' The report forms read the shared main form, which the Finally clears again.
                mSystemVariables.MainForm = main
                Try
                    ' Picks WID-1 on the setup form before the sheet runs; the check requires
                    ' ShowWithSetup to return Nothing.
                    Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvCountSetup)(sheet,
                        Sub(s)
                            s.optItems.Checked = True
                            s.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "WID-1").Selected = True
                        End Sub))
                    ' The report's data set is reached through its aReport member, by name.
                    Dim tbl As DataTable = ReportSetupRun.Field(Of arStockCountSheets)(sheet, "aReport").DsStockCount1.Tables("tblStockCount")
                    ' Column 1 is the item and column 4 its on-hand quantity: one row, WID-1 at
                    ' 10.
                    Assert.Equal({"WID-1 10.00"}, tbl.Rows.Cast(Of DataRow)().Select(Function(r) String.Format("{0} {1:0.00}", r(1), r(4))).ToArray())
                    ' At least one page is rendered.
                    Assert.True(sheet.Viewer1.Document.Pages.Count > 0)
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            Dim strDocNumber As String = Nothing
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Stock Count").Tag))
                                End Using
                                Using frm As frmInvCountNew = Application.OpenForms.OfType(Of frmInvCountNew)().Single()
                                    ' The widget's category counted (the sample's own items are in another).
                                    frm.cboCategory.SelectedItem = "HW"
                                    ' Entering actual counts makes column 6 the counted quantity
                                    ' and column 7 the variance.
                                    frm.optActual.Checked = True
                                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frm.flxAdjustment
                                    Assert.Equal("WID-1", CStr(flx(1, 1)))
                                    Assert.True(flx.StartEditing(1, 6))
                                    flx.Editor.Text = "7"
                                    flx.FinishEditing(False)
                                    ' The variance is counted minus on hand: 7 − 10 = −3.
                                    Assert.Equal(-3D, CDec(flx(1, 7)))
                                    frm.txtComment.Text = "June count"
                                    frm.btnRecord.PerformClick()
                                    ' "" when Record stays enabled, which fails the number check.
                                    strDocNumber = If(frm.btnRecord.Enabled, "", frm.lblDocNumber.Text)
                                End Using
                            End Sub,
                            Function(dlg)
                                ' Blank lines are set to zero on the count (the empty entry line here): confirmed.
                                If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                                ' Yes agrees to setting blank lines to zero.
                                dlg.DialogResult = DialogResult.Yes
                                Return True
                            End Function)
            ' The count is recorded as a stock adjustment, first in the IAJ series.
            Assert.Equal("IAJ-000000001", strDocNumber)

            ' The recorded count's variance listing: counted, on hand before, variance.
            Using main As New frmMain, listing As New frmRptInvCountStock
                mSystemVariables.MainForm = main
                Try
                    Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvCountStockSetup)(listing,
                        Sub(s)
                            s.optSCVariances.Checked = True
                            ' The only recorded count is picked.
                            s.lvwStockCounts.Items.Cast(Of ListViewItem)().Single().Selected = True
                        End Sub))
                    Dim tbl As DataTable = ReportSetupRun.Field(Of arStockCount)(listing, "aReport").DsStockCount1.Tables("tblStockCount")
                    ' Columns 3, 4 and 5 are counted, on hand before and variance: 7, 10 and −3.
                    Assert.Equal({"WID-1 7.00 10.00 -3.00"}, tbl.Rows.Cast(Of DataRow)().Select(Function(r) String.Format("{0} {1:0.00} {2:0.00} {3:0.00}", r(1), r(3), r(4), r(5))).ToArray())
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            Using cn As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The location and its bin both show 7; the value is 25 − 3 × 2.50 = 17.50.
                Assert.Equal("7.0000|17.5000|7.0000", value("SELECT CAST(E.decOnHand AS varchar) + '|' + CAST(E.decValue AS varchar) + '|' + CAST(B.decOnHand AS varchar) FROM tblInvExt E JOIN tblInvExtBin B ON B.strPartNumber = E.strPartNumber AND B.strLocName = E.strLocName WHERE E.strPartNumber = 'WID-1'"))
                ' The stock account 1200 is credited 7.50 and the write-off account 6200 debited
                ' the same.
                Assert.Equal("-7.50|7.50", value("SELECT CAST(CAST(SUM(CASE WHEN intGLNumber = '1200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(CASE WHEN intGLNumber = '6200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
            End Using
        End Sub

        <Fact>
        Public Sub CountIsRecordedOnTheSampleCompanyAsInstalled()
            ' The sample company as installed, with no extra rows.
            Dim strCompany As String = server.CreateSampleCompany()
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_Inventory")
                ' The handler declines every dialog, so opening the count must raise none.
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Stock Count"), Function(dlg) False)
                Using frm As frmInvCountNew = Application.OpenForms.OfType(Of frmInvCountNew)().Single()
                    ' The sample's ten widgets counted as eight, its four gadgets as four.
                    frm.optActual.Checked = True
                    ' The count grid lists GADGET on row 1 and WIDGET on row 2.
                    Assert.Equal("GADGET|WIDGET", CStr(frm.flxAdjustment(1, 1)) & "|" & CStr(frm.flxAdjustment(2, 1)))
                    PurchasesTests.Edit(frm.flxAdjustment, 1, 6, "4")
                    PurchasesTests.Edit(frm.flxAdjustment, 2, 6, "8")
                    frm.txtComment.Text = "Opening count"
                    ' Recording gets its own Play, so the confirmations it asks are answered Yes.
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                        Function(dlg)
                            ' Yes to setting the blank entry line to zero, and to recording.
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                    ' The count is recorded as IAJ-000000001.
                    Assert.Equal("IAJ-000000001", frm.lblDocNumber.Text)
                End Using
            End Using
            ' Two widgets short at 10.00 written off: stock account credited, write-off account debited.
            Assert.Equal("8.0000|4.0000", PurchasesTests.Scalar(strCompany, "SELECT CAST(decOnHand AS varchar) + '|' + (SELECT CAST(decOnHand AS varchar) FROM tblInvExt WHERE strPartNumber = 'GADGET') FROM tblInvExt WHERE strPartNumber = 'WIDGET'"))
            ' Two widgets short make −20.00 on the stock account and +20.00 on write-off, so each
            ' is valued at 10.00.
            Assert.Equal("-20.00|20.00", PurchasesTests.Scalar(strCompany, "SELECT CAST(CAST(SUM(CASE WHEN intGLNumber = '1200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) + '|' + CAST(CAST(SUM(CASE WHEN intGLNumber = '6200' THEN decDebits - decCredits ELSE 0 END) AS decimal(19,2)) AS varchar) FROM tblJournalEnt"))
        End Sub

        <Fact>
        Public Sub CountIsRecordedUnderADepartmentWithAOneDigitNumber()
            ' Department 1, listed as "1 Sales" (the start turns departments on once one exists), on
            ' periodic stock as the company options save it: the count posts no journal, whose
            ' departments run from 1000 to 9999.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblDepartments (intDept, strDesc, bitInactive) VALUES (1, 'Sales', 0)",
                "UPDATE tblCoOpts SET bitNonIntegrated = 1, bitNonIntegratedChanged = 1")
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_Inventory")
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Stock Count"), Function(dlg) False)
                Using frm As frmInvCountNew = Application.OpenForms.OfType(Of frmInvCountNew)().Single()
                    ' The department is picked by its listed text, number then name.
                    frm.cboDepartment.SelectedItem = "1 Sales"
                    frm.optActual.Checked = True
                    PurchasesTests.Edit(frm.flxAdjustment, 1, 6, "4")
                    PurchasesTests.Edit(frm.flxAdjustment, 2, 6, "8")
                    frm.txtComment.Text = "Sales floor count"
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                        Function(dlg)
                            ' Yes to setting the blank entry line to zero, and to recording.
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                End Using
            End Using
            ' The document keeps department 1 itself, with no journal posted.
            Assert.Equal("1", PurchasesTests.Scalar(strCompany, "SELECT intDept FROM tblInvAdjDoc"))
        End Sub

        <Fact>
        Public Sub ImportedSheetAddsNoPartCountedAtAnotherLocation()
            ' The gadgets are kept in MAIN's back room (B1); the count is of shelf A1.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitPickingBin, bitReceivingBin, bitProductionBin, bitStockingBin, bitInactive) VALUES ('MAIN', 'B1', 'Back room', 0, 1, 0, 1, 0)",
                "UPDATE tblInvExtBin SET lngBinId = (SELECT lngID FROM tblInvLocBin WHERE strBinCode = 'B1') WHERE strPartNumber = 'GADGET'")
            ' The sheet holds MAIN's widgets counted as eight and a row counted at BRANCH.
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "count" & Guid.NewGuid().ToString("N") & ".xlsx")
            Using book As New XLWorkbook()
                ' Writes each row of values into a new sheet, starting at cell (1, 1) because
                ' ClosedXML counts from 1.
                Dim put = Sub(strSheet As String, rows As Object()())
                              Dim ws = book.AddWorksheet(strSheet)
                              For r As Integer = 0 To rows.Length - 1
                                  For c As Integer = 0 To rows(r).Length - 1
                                      ws.Cell(r + 1, c + 1).Value = XLCellValue.FromObject(rows(r)(c))
                                  Next
                              Next
                          End Sub
                ' A header row of field names, then MAIN's widget counted as 8 and a BRANCH gadget
                ' row.
                put("Adjustment", {New Object() {"strLocName", "strCategory", "strPartNumber", "strDesc", "decOnHand", "decActual", "strBinLocName"},
                                   New Object() {"MAIN", "GEN", "WIDGET", "Widget", 10, 8, "A1"},
                                   New Object() {"BRANCH", "GEN", "GADGET", "Gadget", 4, 4, "B1"}})
                ' The lot sheet has only its header row, so no lots are imported.
                put("Serial Lot Num", {New Object() {"strLocName", "strCategory", "strPartNumber", "strSerialLotNum", "decQty", "dteExpiryDate", "strBinLocName"}})
                book.SaveAs(strFile)
            End Using
            Try
                Using main As frmMain = StartSession.Start(server, strCompany)
                    Dim panel As Form = StartSession.OpenPanel(main, "frmMain_Inventory")
                    DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Stock Count"), Function(dlg) False)
                    Using frm As frmInvCountNew = Application.OpenForms.OfType(Of frmInvCountNew)().Single()
                        ' The count is of bin A1.
                        frm.cboBin.SelectedItem = "A1"
                        frm.optActual.Checked = True
                        DialogPlay.Play(Sub() frm.btnImport.PerformClick(),
                            Function(dlg)
                                ' The file name box is taken as the last combo box in the dialog's
                                ' controls, and the Open button by its text with any & removed.
                                Dim name = AllControls(dlg).Where(Function(c) c.GetType() Is GetType(ComboBox)).LastOrDefault() ' File name:
                                Dim open = AllControls(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open")
                                ' False until both controls exist, leaving other dialogs
                                ' unhandled.
                                If name Is Nothing OrElse open Is Nothing Then Return False
                                name.Text = strFile
                                open.PerformClick()
                                Return True
                            End Function)
                        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frm.flxAdjustment
                        ' Only lines with an item are listed: the widget at 8; the BRANCH row adds
                        ' nothing.
                        Assert.Equal({"WIDGET 8"}, Enumerable.Range(1, flx.Rows.Count - 1).Where(Function(r) Len(CStr(flx(r, 1))) > 0).Select(Function(r) CStr(flx(r, 1)) & " " & CStr(flx(r, 6))).ToArray())
                    End Using
                End Using
            Finally
                ' Runs whether the test passes or not, so the temp file is always removed.
                IO.File.Delete(strFile)
            End Try
        End Sub

        ''' <summary>
        ''' Yields each child control, then that child's own controls, all the way down the tree.
        ''' </summary>
        Private Shared Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
            Return ctl.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
        End Function

    End Class

End Namespace
