' Builds a suggested purchase order for one stock location and pushes the chosen lines into the
' parent purchases form's grid. On load it fills the category, vendor, price list and location
' pickers, with locations limited by the per-user location security table. RefreshForm then
' queries active stock items for the chosen location and derives order quantity, unit cost, margin
' and markup into flxOrder. The user edits quantity (column 9) and cost (column 10). A refresh,
' from the button or a location change, warns before discarding those entries and uses
' cboLocation.Tag to remember the last loaded location. OK copies each row with a positive
' quantity into the parent grid, and all database work shares the connection cn, opened on entry
' and closed in each Finally.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Friend Class frmPurchasesOrder
    ''' <summary>
    ''' Purchases form that opened this dialog; OK writes items into its flxPurchases grid and runs
    ''' its FlxAfterEdit after each column it sets.
    ''' </summary>
    Private ParentPurchForm As frmPurchases
    ''' <summary>
    ''' Fixed at construction; on OK it decides whether the parent gets the local cost (column 10)
    ''' or the vendor price (column 18).
    ''' </summary>
    Private blnIsForeign As Boolean = False
    Friend Sub New(ByRef PurchaseForm As frmPurchases, ByVal VendorIsForeign As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        ParentPurchForm = PurchaseForm
        blnIsForeign = VendorIsForeign
    End Sub

    Private Sub frmPurchasesOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Swaps the #Vend# placeholder for the configured vendor term, so the labels follow that
        ' setting.
        Label3.Text = Label3.Text.Replace("#Vend#", PL_NameVendors)
        lblVend.Text = "Filter by " & PL_NameVendors & ":"
        Try
            'Open
            If cn.State <> ConnectionState.Open Then cn.Open()
            '/Open
            '--Populate Category
            cboCategory.Items.Add("<<ALL Categories>>")
            ' Only active categories are listed, after the ALL entry at index 0, so RefreshForm
            ' treats any index above 0 as a real category filter.
            Dim cmdCat = New SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using rdr As SqlDataReader = cmdCat.ExecuteReader
                While rdr.Read
                    cboCategory.Items.Add(CStr(rdr(0)))
                End While
                rdr.Close()
            End Using
            cboCategory.SelectedIndex = 0
            '--Populate Vendor names
            cboVendor.Items.Add("<<ALL " & PL_NameVendors & "s>>")
            Dim cmd2 = New SqlCommand("SELECT DISTINCT strVendName FROM tblInvVend ORDER BY strVendName", cn)
            Using rdr2 As SqlDataReader = cmd2.ExecuteReader
                While rdr2.Read
                    cboVendor.Items.Add(CStr(rdr2(0)))
                End While
                rdr2.Close()
            End Using
            ' Preselects the vendor whose name matches the text in the parent's vendor field;
            ' FindStringExact returns -1 when none matches, and the next line falls back to the
            ' ALL entry.
            cboVendor.SelectedIndex = cboVendor.FindStringExact(ParentPurchForm.txtVendNumber.Text)
            If cboVendor.SelectedIndex < 0 Then cboVendor.SelectedIndex = 0
            '--Populate Pricelists 
            Dim cmd3 = New SqlCommand("SELECT strPricelist FROM tblPricelists ORDER BY strPricelist", cn)
            Using rdr3 As SqlDataReader = cmd3.ExecuteReader
                While rdr3.Read
                    cboPricelist.Items.Add(CStr(rdr3(0)))
                End While
                rdr3.Close()
            End Using
            ' If no REGULAR price list exists, nothing is selected and the price list text is
            ' empty, so every Selling value comes back as 0 through ISNULL.
            cboPricelist.SelectedIndex = cboPricelist.FindStringExact("REGULAR")
            '--Populate Locations
            Dim cmdLoc = New SqlCommand("SELECT tblInvLoc.strLocName, " & _
                            "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                            "ISNULL(tblInvLocSec.strUserName,'') " & _
                            "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                            "AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
            cmdLoc.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using rdr3 As SqlDataReader = cmdLoc.ExecuteReader
                While rdr3.Read
                    ' A location with no security rows is open to everyone; a secured one is
                    ' listed only when the LEFT JOIN found a row for the current user.
                    If CInt(rdr3(1)) = 0 Or (CInt(rdr3(1)) > 0 And CStr(rdr3(2)) <> "") Then
                        cboLocation.Items.Add(CStr(rdr3(0)))
                    End If
                End While
                rdr3.Close()
            End Using
            ' The user's default location is selected only if it survived the security filter;
            ' otherwise nothing is selected and the grid query filters on empty location text.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
            '/--Populate Locations
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Leaves without RefreshForm, so a failed load shows an empty grid.
            Exit Sub
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed; errors from Close are swallowed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        '--Refresh Grid
        RefreshForm()
        '/--Refresh Grid
    End Sub
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Redraw stays off while rows are added and is restored in Finally even if the query
            ' fails; Rows.Count = 1 keeps only the header row.
            flxOrder.Redraw = False
            flxOrder.Rows.Count = 1

            Dim SQL_PurchaseCMD As SqlCommand
            SQL_PurchaseCMD = New SqlCommand
            With SQL_PurchaseCMD
                .Connection = cn
                ' The reader reads columns by position: 0 part, 1 description, 2 available, 3 on
                ' order, 4 minimum, 5 to 7 the three sales totals, 8 last purchase price, 9
                ' buy-to-stock, 10 selling, 11 vendor price, 12 local price, 13 estimated landed
                ' cost, 14 maximum level. Each sales subquery negates the summed module-2
                ' quantities, so a net movement of -5 reads as 5.
                .CommandText = "SELECT MASTERTABLE.strPartNumber, " & _
                    "MASTERTABLE.strDesc, " & _
                    "tblInvExt.decAvail, " & _
                    "tblInvExt.decOnOrder, " & _
                    "tblInvExt.decMinimumLevel," & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking " & _
                    "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) " & _
                    "AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart1 AND @SQEnd1)), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking " & _
                    "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) " & _
                    "AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart2 AND @SQEnd2)), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking " & _
                    "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) " & _
                    "AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart3 AND @SQEnd3)), " & _
                    "MASTERTABLE.decLastPPUnit, " & _
                    "MASTERTABLE.decBuyToStock, " & _
                    "ISNULL((SELECT tblInvPrice.decSelling FROM tblPriceListsByDate " & _
                    "INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID WHERE (strPartNumber = MASTERTABLE.strPartNumber) " & _
                    "AND (tblInvPrice.strPricelist = @SQPricelist) AND (@SQEnd3 BETWEEN tblPriceListsByDate.dteStartDate AND tblPriceListsByDate.dteFinishDate)),0) AS Selling, " & _
                    "ISNULL((SELECT decPrice FROM tblInvVend WHERE strPartNumber = MASTERTABLE.strPartNumber AND strVendName = @SQVendName), 0) AS VendorPrice, " & _
                    "ISNULL((SELECT decLocalPrice FROM tblInvVend WHERE strPartNumber = MASTERTABLE.strPartNumber AND strVendName = @SQVendName), 0) AS LocalPrice, " & _
                    "ISNULL((SELECT decLocalPrice * ((decLandedCostFactor + 100) / 100) FROM tblInvVend WHERE strPartNumber = MASTERTABLE.strPartNumber AND strVendName = @SQVendName), 0) AS EstLandedCost," & _
                    "tblInvExt.decMaxLevel as MaxLevel " & _
                    "FROM tblInv AS MASTERTABLE INNER JOIN tblInvExt ON MASTERTABLE.strPartNumber = tblInvExt.strPartNumber WHERE " & _
                    "(MASTERTABLE.bitInactive = 0) AND (MASTERTABLE.intType = 1) AND (tblInvExt.strLocName = @SQLocation) AND " & _
                    "(tblInvExt.bitInactive = 0) AND MASTERTABLE.bitOtherCmp = 0"
                ' A specific vendor (index above 0) limits the items to parts that vendor
                ' supplies; with ALL selected every item for the location is listed.
                If cboVendor.SelectedIndex > 0 Then .CommandText &= " AND (MASTERTABLE.strPartNumber IN (SELECT strPartNumber FROM tblInvVend WHERE strVendName = @SQVendName))"
                If cboCategory.SelectedIndex > 0 Then
                    .CommandText &= " AND (MASTERTABLE.strCategory = @SQCategory)"
                    ' The category parameter is added only when the filter text uses it.
                    .Parameters.AddWithValue("@SQCategory", cboCategory.Text)
                End If
                If PL_InvSortDescription = False Then
                    .CommandText &= " ORDER BY MASTERTABLE.strPartNumber"
                Else
                    .CommandText &= " ORDER BY MASTERTABLE.strDesc"
                End If
            End With
            ' Current-month range: the first through the last day of the session date's month.
            Dim StartMonth1 As New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1)
            Dim EndMonth1 As New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, DateTime.DaysInMonth(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month))
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQStart1", StartMonth1)
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQEnd1", EndMonth1)
            ' Always added because the vendor price subqueries use it; with the ALL entry those
            ' subqueries find no tblInvVend row unless a vendor carries that same text, and they
            ' fall back to 0.
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQVendName", cboVendor.Text)

            Dim StartMonth2 As New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1)
            ' Steps one month back from the first of the session month, so a session date in
            ' January gives the whole of the previous December in the previous year.
            Dim PrevMonth2 As DateTime = DateAdd(DateInterval.Month, -1, StartMonth2)
            Dim StartMonth3 As New DateTime(PrevMonth2.Year, PrevMonth2.Month, 1)
            Dim EndMonth3 As New DateTime(PrevMonth2.Year, PrevMonth2.Month, DateTime.DaysInMonth(PrevMonth2.Year, PrevMonth2.Month))
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQStart2", StartMonth3)
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQEnd2", EndMonth3)

            ' Rolling 365 days ending on the session date; @SQEnd3 also picks the price list
            ' period in force on that date.
            Dim StartMonth4 As DateTime = DateAdd(DateInterval.Day, -365, mSysVariables.dteSessionDate)
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQStart3", StartMonth4)
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQEnd3", mSysVariables.dteSessionDate)

            SQL_PurchaseCMD.Parameters.AddWithValue("@SQPricelist", cboPricelist.Text)
            SQL_PurchaseCMD.Parameters.AddWithValue("@SQLocation", cboLocation.Text)

            Using rdr As SqlDataReader = SQL_PurchaseCMD.ExecuteReader
                Dim Line As C1.Win.C1FlexGrid.Row
                While rdr.Read
                    Line = flxOrder.Rows.Add()
                    Line(0) = CStr(rdr(0))
                    Line(1) = CStr(rdr(1))
                    Line(2) = CDec(rdr(2))
                    Line(3) = CDec(rdr(3))
                    Line(4) = CDec(rdr(4))
                    Line(6) = CDec(rdr(5))
                    Line(7) = CDec(rdr(6))
                    Line(8) = CDec(rdr(7))
                    ' Suggested quantity tops stock up to the maximum level: max 100, on order 20,
                    ' available 30 gives 50; with 120 available the result is negative and is
                    ' clamped to 0.
                    Dim OO As Decimal = CDec(rdr(14)) - (CDec(rdr(3)) + CDec(rdr(2)))
                    If OO < 0 Then OO = 0
                    Line(9) = OO
                    ' Cost column prefers the vendor's local price and uses the last purchase
                    ' price per unit only when the local price is 0.
                    If CDec(rdr(12)) <> 0 Then
                        Line(10) = CDec(rdr(12))
                    Else
                        Line(10) = CDec(rdr(8))
                    End If
                    Line(11) = CDec(rdr(8))
                    Line(12) = CDec(rdr(9))
                    ' Last purchase price divided by buy-to-stock gives a per-unit cost: 120 with
                    ' a buy-to-stock of 12 gives 10.
                    Dim VendorGP As Decimal = (CDec(rdr(8)) / CDec(rdr(9)))
                    VendorGP = Math.Round(VendorGP, 4)
                    Line(13) = VendorGP
                    Line(14) = CDec(rdr(10))
                    Line(15) = CDec(rdr(10)) - VendorGP
                    Dim PercApart1 As Decimal
                    ' Margin on selling price: unit cost 6 and selling 10 give (1 - 0.6) * 100 =
                    ' 40; a selling price below cost gives 0.
                    If CDec(rdr(10)) > 0 And (CDec(rdr(10)) - VendorGP) > 0 Then
                        PercApart1 = ((CDec(1) - (VendorGP / CDec(rdr(10)))) * CDec(100))
                    ElseIf (CDec(rdr(10)) - VendorGP) < 0 Then
                        PercApart1 = CDec(0)
                    Else
                        PercApart1 = CDec(100)
                    End If
                    PercApart1 = Math.Round(PercApart1, 2)
                    Line(16) = PercApart1
                    Dim PercApart2 As Decimal
                    ' Markup on cost: unit cost 6 and selling 10 give 4 / 6 * 100 = 66.67; a
                    ' selling price below cost gives 0.
                    If VendorGP > 0 And (CDec(rdr(10)) - VendorGP) > 0 Then
                        PercApart2 = ((CDec(rdr(10)) - VendorGP) / VendorGP) * CDec(100)
                    ElseIf (CDec(rdr(10)) - VendorGP) < 0 Then
                        PercApart2 = CDec(0)
                    Else
                        PercApart2 = CDec(100)
                    End If
                    PercApart2 = Math.Round(PercApart2, 2)
                    Line(17) = PercApart2
                    ' Columns 18 to 20 hold the raw vendor price, local price and estimated landed
                    ' cost (local price times (factor + 100) / 100, so 50 with a factor of 20
                    ' gives 60); column 5 takes the maximum level.
                    Line(18) = CDec(rdr(11))
                    Line(19) = CDec(rdr(12))
                    Line(20) = CDec(rdr(13))
                    Line(5) = CDec(rdr(14))
                End While
                rdr.Close()
            End Using
            '--Set Style
            Dim Style1 As C1.Win.C1FlexGrid.CellStyle
            ' Ivory styles mark the two user-editable columns, with quantity shown to up to two
            ' decimals and cost to fixed two decimals.
            Style1 = flxOrder.Styles.Add("YellowType", flxOrder.Styles("Normal"))
            Style1.BackColor = Color.Ivory
            Style1.Format = "#,##0.##"
            flxOrder.Cols(9).Style = Style1
            '
            Dim Style2 As C1.Win.C1FlexGrid.CellStyle
            Style2 = flxOrder.Styles.Add("YellowType1", flxOrder.Styles("Normal"))
            Style2.BackColor = Color.Ivory
            Style2.Format = "#,##0.00"
            flxOrder.Cols(10).Style = Style2
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxOrder.Redraw = True
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
            '/Close
        End Try
    End Sub
    Private Sub flxOrder_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOrder.AfterEdit
        Try
            ' Rounds entered quantities to 2 decimals and costs to 4; non-numeric input makes CDec
            ' throw, which is reported through ErrorDialog.
            If e.Col = 9 Then
                flxOrder(e.Row, 9) = Math.Round(CDec(flxOrder(e.Row, 9)), 2)
            ElseIf e.Col = 10 Then
                flxOrder(e.Row, 10) = Math.Round(CDec(flxOrder(e.Row, 10)), 4)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Dim HasValues As Boolean = False
        Try
            ' A row counts as entered work only when both quantity and cost are nonzero, and the
            ' scan stops at the first such row.
            For I As Integer = 1 To flxOrder.Rows.Count - 1
                If CDec(flxOrder(I, 9)) <> 0 And CDec(flxOrder(I, 10)) <> 0 Then
                    HasValues = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Any cell that CDec cannot convert is treated as nothing entered, so the refresh goes
            ' ahead without asking.
            HasValues = False
        End Try
        If HasValues = True Then
            If MessageBox.Show("Refreshing will clear any entered order quantities and values. Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                ' Declining puts back the location last loaded; the Tag then equals SelectedIndex,
                ' so the change handler does not start another refresh.
                cboLocation.SelectedIndex = CInt(cboLocation.Tag)
                Exit Sub
            Else
                ' Tag records the location index being loaded, which
                ' cboLocation_SelectedIndexChanged compares against.
                cboLocation.Tag = cboLocation.SelectedIndex
            End If
        Else
            cboLocation.Tag = cboLocation.SelectedIndex
        End If
        RefreshForm()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            For Each R1 As C1.Win.C1FlexGrid.Row In flxOrder.Rows
                ' Index 0 is the header row; rows with zero or negative quantity are not ordered.
                If R1.Index = 0 Then Continue For
                If CDec(R1(9)) <= 0 Then Continue For
                ' Re-read on each pass, so every item is written into whatever row is last in the
                ' parent grid at that moment.
                Dim LastFlx As C1.Win.C1FlexGrid.Row = ParentPurchForm.flxPurchases.Rows(ParentPurchForm.flxPurchases.Rows.Count - 1)
                LastFlx(1) = CStr(R1(0))
                ' Part number goes in first and the parent's edit handler runs after each column,
                ' following the order a user would enter them.
                ParentPurchForm.FlxAfterEdit(1, LastFlx.Index, False, False, False, False, False)
                LastFlx(3) = cboLocation.Text
                ' Converts stock units to purchase units: 24 units with a buy-to-stock of 12 gives
                ' 2.
                Dim EA1 As Decimal = (CDec((R1(9))) / CDec((R1(12))))
                EA1 = Math.Round(EA1, 4)
                LastFlx(4) = EA1
                ParentPurchForm.FlxAfterEdit(4, LastFlx.Index, False, False, False, False, False)
                ' Domestic vendors get the edited cost from column 10; foreign vendors get the
                ' vendor price from column 18.
                If blnIsForeign = False Then
                    LastFlx(10) = CDec((R1(10)))
                Else
                    LastFlx(10) = CDec((R1(18)))
                End If
                ParentPurchForm.FlxAfterEdit(10, LastFlx.Index, False, False, False, False, False)
            Next
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' On any failure the parent grid is cut back to its header row, dropping every line
            ' below it, including lines that were there before.
            ParentPurchForm.flxPurchases.Rows.Count = 1
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        ' Refreshes only when the selection differs from the last loaded location stored in Tag.
        If cboLocation.SelectedIndex <> cboLocation.Tag Then cmdRefresh.PerformClick()
    End Sub
End Class
End Namespace
