' 001's inventory browser (frmBrowserInv, the Inventory and Summary panels' item): an item picked
' in the browser's item lookup shows its stock by location and its stock movements, and the panel
' item opens on the item picked in the item picker (frmInvPickerNew), against the sample company
' (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class BrowserInvTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub APickedItemShowsItsStockByLocationAndItsMovements()
            ' The sample company holds WIDGET with 10 on hand at MAIN, all available and worth
            ' 100.00. The statements below add 5 worth 50.00, one of them allocated.
            Dim strCompany As String = server.CreateSampleCompany()
            ' The widget's card as the item card saves it, and 5 widgets worth 50.00 (one of them allocated) taken in at MAIN, beside the sample's 10, by a stock adjustment as its posting leaves it.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                For Each strSql As String In {
                    "UPDATE tblInv SET strBarCode = '', strBarCode2 = '', intReorderQty = 0, intBOMQty = 1, strAddInfo = '', dteDateLastSale = '1999-01-01', dteLastPurchase = '1999-01-01' WHERE strPartNumber = 'WIDGET'",
                    "UPDATE tblInvExt SET decOnHand = decOnHand + 5, decAlloc = 1, decAvail = decAvail + 4, decValue = decValue + 50 WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'",
                    "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, strComment, lngJourID, strUserName) VALUES (1, '" & Date.Today.ToString("yyyy-MM-dd") & "', 1, 'IAJ-000000001', 'Stock in', 1, 'Administrator')",
                    "INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, decQty, decValue, decQtyIn, decQtyOut, decValueIn, decValueOut, intLineNo) VALUES (1, 'WIDGET', 'MAIN', 5, 50, 5, 0, 50, 0, 1)"}
                    ' Each statement runs on the one open connection with no transaction, so each
                    ' change stands as soon as it executes.
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .InvShowItemCost = True}
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' clUserSet is built over mSystemVariables.cn, so the connection must be assigned in
            ' the line above before this runs.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()

            ' Filled inside the DialogPlay action and asserted only after main is disposed and
            ' MainForm is cleared.
            Dim strStock As String = Nothing, strMoves As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    ' Opened on the item as the item views' enquiry option opens it (clWPFOptions); the
                                    ' panel item opens it without one and asks for it in the item picker.
                                    Using frm As New frmBrowserInv("WIDGET", "", "")
                                        frm.Show()
                                        frm.tcBrowser.SelectedTab = frm.tpLocations
                                        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = frm.fgLocations
                                        ' Walks the rows after the fixed header rows. It joins
                                        ' Location, On Hand, Available and Value as the grid
                                        ' displays them, so the format is part of what is checked.
                                        strStock = String.Join("|", Enumerable.Range(fg.Rows.Fixed, fg.Rows.Count - fg.Rows.Fixed).Select(Function(r) String.Join(" ", fg(r, "Location"), fg.GetDataDisplay(r, fg.Cols("On Hand").Index), fg.GetDataDisplay(r, fg.Cols("Available").Index), fg.GetDataDisplay(r, fg.Cols("Value").Index))))
                                        frm.tcBrowser.SelectedTab = frm.tpTransactions
                                        fg = frm.fgcTransactions.Grid
                                        ' Node rows, the C1FlexGrid outline or group rows, are
                                        ' skipped, so only the movement lines themselves are
                                        ' joined.
                                        strMoves = String.Join("|", Enumerable.Range(fg.Rows.Fixed, fg.Rows.Count - fg.Rows.Fixed).Where(Function(r) Not fg.Rows(r).IsNode).Select(Function(r) String.Join(" ", fg(r, "Document"), fg(r, "Trans Type"), fg.GetDataDisplay(r, fg.Cols("Quantity In").Index), fg.GetDataDisplay(r, fg.Cols("Value In").Index))))
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            ' 10 + 5 gives 15 on hand; 10 + 4, with one of the new five allocated, gives 14
            ' available; 100 + 50 gives 150.00 in value.
            Assert.Equal("MAIN 15.00 14.00 150.00", strStock)
            ' The one tracking row inserted above, shown as an Adjustment of 5 in worth 50.00.
            Assert.Equal("IAJ-000000001 Adjustment 5.00 50.00", strMoves)
        End Sub

        <Fact>
        Public Sub TheSalesTabListsAnInvoiceLineWithNoCost()
            ' An invoice line with no cost (decCOGS NULL) in the range is listed, its Margin % left blank.
            Dim strCompany As String = server.CreateSampleCompany()
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .InvShowItemCost = True}
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The invoice dates use mSysVariables.dteSessionDate, so LoadSessionDates must run
                ' above, before these strings are built.
                For Each strSql As String In {
                    "UPDATE tblInv SET strBarCode = '', strBarCode2 = '', intReorderQty = 0, intBOMQty = 1, strAddInfo = '', dteDateLastSale = '1999-01-01', dteLastPurchase = '1999-01-01' WHERE strPartNumber = 'WIDGET'",
                    "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, strReference, decSubTotal, decVAT, decTotal, bitHistoryTrans, strSalesName, decDiscAmt) VALUES ('INV-000000001', 1, '" & mSysVariables.dteSessionDate.ToString("yyyy-MM-dd") & "', '" & mSysVariables.dteSessionDate.ToString("yyyy-MM-dd") & "', 'Administrator', 'Blue Bay Traders', 'PO 7', 200, 30, 230, 0, '', 0)",
                    "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, strLocation, intType, decQty, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, decCOGS, strSalesName, bitDiscountTax) VALUES ('INV-000000001', 1, 'WIDGET', 'Widget', 'MAIN', 1, 10, 20, 200, 30, 23, 230, NULL, '', 0)"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using

            Dim strSales As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmBrowserInv("WIDGET", "", "")
                                        frm.Show()
                                        frm.tcBrowser.SelectedTab = frm.tpSales
                                        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = frm.fgcSales.Grid
                                        ' When this guard returns, strSales stays Nothing and the
                                        ' assertion fails on the value instead of on a missing
                                        ' column.
                                        If Not fg.Cols.Contains("Document") Then Return ' the refresh failed before binding the grid
                                        ' Margin % is wrapped in brackets so that a blank cell
                                        ' shows as [] and cannot go unseen in the joined text.
                                        strSales = String.Join("|", Enumerable.Range(fg.Rows.Fixed, fg.Rows.Count - fg.Rows.Fixed).Where(Function(r) Not fg.Rows(r).IsNode).Select(Function(r) String.Join(" ", fg(r, "Document"), fg.GetDataDisplay(r, fg.Cols("Revenue").Index), "[" & fg.GetDataDisplay(r, fg.Cols("Margin %").Index) & "]")))
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            ' Revenue is the exclusive line total of 10 × 20 = 200.00, and the blank margin comes
            ' from the NULL decCOGS.
            Assert.Equal("INV-000000001 200.00 []", strSales)
        End Sub

        <Fact>
        Public Sub TheActivityOpeningBalanceTakesInMovementsBeforeTheFromDate()
            ' The Activity tab's Opening Balance adds a purchase of 5 worth 50.00 dated before From to the opening 10 worth 100.00.
            Dim strCompany As String = server.CreateSampleCompany()
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .InvShowItemCost = True}
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The purchase is dated 30 days before the session date, which makes it fall
                ' before the tab's From date.
                For Each strSql As String In {
                    "UPDATE tblInv SET strBarCode = '', strBarCode2 = '', intReorderQty = 0, intBOMQty = 1, strAddInfo = '', dteDateLastSale = '1999-01-01', dteLastPurchase = '1999-01-01' WHERE strPartNumber = 'WIDGET'",
                    "UPDATE tblInvExt SET decOnHand = decOnHand + 5, decAvail = decAvail + 5, decValue = decValue + 50 WHERE strPartNumber = 'WIDGET' AND strLocName = 'MAIN'",
                    "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, strComment, lngJourID, strUserName) VALUES (1, '" & mSysVariables.dteSessionDate.AddDays(-30).ToString("yyyy-MM-dd") & "', 4, 'GRV-000000001', 'Stock in', 1, 'Administrator')",
                    "INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, decQty, decValue, decQtyIn, decQtyOut, decValueIn, decValueOut, intLineNo) VALUES (1, 'WIDGET', 'MAIN', 5, 50, 5, 0, 50, 0, 1)"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using

            Dim strOpening As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using frm As New frmBrowserInv("WIDGET", "", "")
                                        frm.Show()
                                        frm.tcBrowser.SelectedTab = frm.tpActivity
                                        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = frm.fgActivity
                                        ' Reads the first row after the fixed rows, where the
                                        ' Opening Balance row is expected.
                                        strOpening = String.Join(" ", fg(fg.Rows.Fixed, "Details"), fg.GetDataDisplay(fg.Rows.Fixed, fg.Cols("On Hand Quantity").Index), fg.GetDataDisplay(fg.Rows.Fixed, fg.Cols("On Hand Value").Index))
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The opening 10 worth 100.0000 plus the earlier 5 worth 50.0000 gives 15 and
            ' 150.0000, shown here to four decimals.
            Assert.Equal("Opening Balance 15.0000 150.0000", strOpening)
        End Sub

        <Fact>
        Public Sub ThePanelItemOpensOnTheItemPickedInTheItemPicker()
            Dim strCompany As String = server.CreateSampleCompany()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Call New SqlCommand("UPDATE tblInv SET strBarCode = '', strBarCode2 = '', intReorderQty = 0, intBOMQty = 1, strAddInfo = '', dteDateLastSale = '1999-01-01', dteLastPurchase = '1999-01-01' WHERE strPartNumber = 'WIDGET'", cn).ExecuteNonQuery() ' as the item card saves it
            End Using
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .InvShowItemCost = True}
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()

            Dim strPicked As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    ' The panel is built only to read the Browser item's Tag,
                                    ' which is passed to OpenModuleForm. The panel is disposed
                                    ' once that call returns.
                                    Using panel As New frmMain_Inventory
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Browser").Tag))
                                    End Using
                                    ' Single fails the test unless exactly one browser is open,
                                    ' and the Using disposes it afterwards.
                                    Using frm As frmBrowserInv = Application.OpenForms.OfType(Of frmBrowserInv)().Single()
                                        strPicked = frm.txtNumber.Text & " " & frm.txtDescription.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker = TryCast(dlg, frmInvPickerNew)
                                    If picker Is Nothing Then Return False
                                    ' The list comes in once the picker's refresh has run.
                                    Dim grid = picker.pnlInventory.Controls.OfType(Of Global.Palladium.Controls.WinPickerControl)().SingleOrDefault()
                                    ' While the picker's grid or its rows are missing, the handler
                                    ' returns True without picking anything.
                                    If grid Is Nothing OrElse grid.thisView.RowCount = 0 Then Return True
                                    ' The row handle comes from a plain 0-based index. Single
                                    ' throws if WIDGET is missing or listed twice.
                                    grid.thisView.FocusedRowHandle = Enumerable.Range(0, grid.thisView.RowCount).Single(Function(r) CStr(grid.thisView.GetRowCellValue(r, "strPartNumber")) = "WIDGET")
                                    ' Unlike the account picker's handler, the OK button here is
                                    ' clicked directly.
                                    picker.OK_Button.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("WIDGET Widget", strPicked)
        End Sub

    End Class

End Namespace
