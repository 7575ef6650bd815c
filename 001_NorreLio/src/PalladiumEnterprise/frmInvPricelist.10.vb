' Loads and edits a date-based pricelist on a Windows form, using SQL Server through the
' connection cn. LoadPricelistData fills four grids and a category filter combo for the price
' period selected in flxValueBased. Each query is keyed by the pricelist name and by the
' uidPriceBasedID held in that grid row. FetchTaxRate closes cn when it finishes, so
' LoadPricelistData reopens the connection after calling it. The special and cash pricing grids
' are sized from the pricing grid and filled by position, which works because their queries use
' the same filters and sort order. Cancelling a new pricelist deletes its rows from six tables,
' and OK requires a tax code when prices include tax.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills flxPricingCopy, cboCategory, flxPricelistCatBuyout, flxSpecialPricing and
    ''' flxCashOnTender for the period in the selected flxValueBased row. When isNewPricing is True,
    ''' the stored promotional and cash values are ignored and every filled row gets blank defaults.
    ''' </summary>
    Private Sub LoadPricelistData(ByVal Optional isNewPricing As Boolean = False)
        ' For an existing entry, the Inactive box mirrors the status text in column 3 of the
        ' selected period row. Any text other than "Active" or "Inactive" leaves the box as it
        ' was.
        If tsDetails.Tag <> "New" Then
            If CStr(flxValueBased.Item(flxValueBased.RowSel, 3)) = "Active" Then
                chkInactive.Checked = False
            ElseIf CStr(flxValueBased.Item(flxValueBased.RowSel, 3)) = "Inactive" Then
                chkInactive.Checked = True
            End If
        End If

        ' An earlier call may already have set strSelectedPriceList. Otherwise the trimmed name
        ' typed in txtItem is used, and every query below filters on that name.
        If strSelectedPriceList Is Nothing Then
            strSelectedPriceList = txtItem.Text.Trim
        End If

        ' The comparison ignores case, so "retail" matches "RETAIL". The default pricelist cannot
        ' be renamed and is always forced to stay active.
        If StrComp(strSelectedPriceList, DefaultPricelist, CompareMethod.Text) = 0 Then
            txtItem.Enabled = False
            chkInactive.Checked = False
            chkInactive.Enabled = False
        End If

        ' FetchTaxRate closes cn in its Finally block, so the connection has to be reopened below
        ' before any reader runs.
        Dim decTaxRate As Decimal = FetchTaxRate()

        Dim sqlCmd As SqlCommand
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        'update/ fix the Auto Update values if needed.
        SetPriceAutoUpdateData()

        ' Lets the form repaint and handle pending input before the long series of queries begins.
        Application.DoEvents()

        flxPricingCopy.Redraw = False
        ' Keeps only the header row. The data-row count left after the loop (Rows.Count - 1) later
        ' sizes the special and cash pricing grids.
        flxPricingCopy.Rows.Count = 1

        sqlCmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, " &
                                          "tblInvPrice.decSelling, " &
                                          "tblInv.strCategory, tblInv.decSellFromStock, tblInvPrice.decEstLocalCost, " &
                                          "tblInvPrice.decEstImportCost " &
                                          "FROM tblInv " &
                                          "INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " &
                                          "WHERE (tblInv.intType <> 5) AND (tblInv.bitInactive = 0) " &
                                          "AND (tblInvPrice.strPricelist = @SQPriceList) AND (tblInvPrice.uidPriceBasedID = @uidPriceBasedID)", cn)

        ' Column 4 of the selected period row holds the uidPriceBasedID. Every query in this
        ' method uses it to narrow tblInvPrice and the category tables to this one price period.
        sqlCmd.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
        sqlCmd.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)

        ' The ORDER BY is added after the parameters, as text appended to the command. The same
        ' choice is applied to the special and cash queries so that all three return their rows in
        ' the same order.
        If PL_InvSortDescription = False Then
            sqlCmd.CommandText += " ORDER BY tblInv.strPartNumber"
        Else
            sqlCmd.CommandText += " ORDER BY tblInv.strDesc"
        End If

        Using drSqlCmd As SqlDataReader = sqlCmd.ExecuteReader

            Do While drSqlCmd.Read()

                Dim Row As C1.Win.C1FlexGrid.Row = flxPricingCopy.Rows.Add()

                Row.Item(0) = CStr(drSqlCmd.Item(0)) 'PartNo
                Row.Item(1) = CStr(drSqlCmd.Item(1)) 'Desc
                ' Column 2 holds the last purchase price as formatted currency text in the home
                ' currency, not as a number.
                Row.Item(2) = oCurrencyFormat.FormatNumberToCurrency(drSqlCmd.Item(2), PL_HomeCurrencyCode) '         FIXED COST
                ' The stored selling price is divided by decSellFromStock. For example, a selling
                ' price of 50 with decSellFromStock 2 gives 25.
                Row.Item(3) = CDec(drSqlCmd.Item(3) / drSqlCmd.Item(5)) 'New Price
                ' This runs only when the pricelist is marked as tax-inclusive. If the rate is 0,
                ' the selling price is copied unchanged. Otherwise it is divided by 1 plus the
                ' rate and rounded to 2 places, so 115 at rate 0.15 gives 100.00.
                If optPricelistInclTax.Checked Then 'New Price incl Tax
                    If decTaxRate = 0 Then Row.Item(4) = CDec(drSqlCmd.Item(3)) Else Row.Item(4) = Math.Round(CDec(drSqlCmd.Item(3)) / (1 + decTaxRate), 2)
                End If
                ' Columns 5 and 6 both start as the stored selling price, and the variance in
                ' column 8 starts at 0.
                Row.Item(5) = CDec(drSqlCmd.Item(3)) 'Selling
                Row.Item(6) = CDec(drSqlCmd.Item(3))
                Row.Item(7) = CStr(drSqlCmd.Item(4)) '         CATEGORY
                Row.Item(8) = 0 '                             VARIANCE PERCENT
                Row.Item(9) = CDec(drSqlCmd.Item(5))
                Row.Item(10) = CDec(drSqlCmd.Item(6))
                Row.Item(11) = CDec(drSqlCmd.Item(7))

            Loop

            drSqlCmd.Close()
        End Using


        cboCategory.Items.Clear()
        ' "ALL" is always the first entry, and index 0 is selected near the end of this method.
        ' Each category that has a markup row for this pricelist and period follows, in code
        ' order.
        cboCategory.Items.Add("ALL")

        sqlCmd = New SqlClient.SqlCommand("SELECT tblPricelistsCat.strCategory ,tblInvCat.strDesc ,tblPricelistsCat.decMarkup " &
                                          "FROM tblPricelistsCat " &
                                          "INNER JOIN tblInvCat ON tblPricelistsCat.strCategory = tblInvCat.strCategory " &
                                          "INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblPricelistsCat.uidPriceBasedID " &
                                          "WHERE tblInvCat.bitInactive = 0 " &
                                          "AND tblPriceListsByDate.strPricelist = @SQPriceList " &
                                          "AND tblPricelistsCat.uidPriceBasedID = @uidPriceBasedID " &
                                          "ORDER BY tblPricelistsCat.strCategory", cn)

        sqlCmd.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
        sqlCmd.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)

        Using drSqlCmd As SqlDataReader = sqlCmd.ExecuteReader

            Do While drSqlCmd.Read()

                cboCategory.Items.Add(CStr(drSqlCmd.Item(0)))

            Loop

            drSqlCmd.Close()
        End Using

        flxPricelistCatBuyout.Enabled = True
        flxPricelistCatBuyout.Redraw = False
        flxPricelistCatBuyout.Rows.Count = 1

        ' Collects the category codes that already have a saved buyout markup. The active-category
        ' pass below uses them to skip duplicates, and the special and cash fills also check
        ' against them.
        Dim categories As New List(Of String)

        sqlCmd = New SqlClient.SqlCommand("SELECT tblPricelistsCatBuyout.strCategory ,tblInvCat.strDesc ,tblPricelistsCatBuyout.decBuyoutMarkup " &
                                          "FROM tblPricelistsCatBuyout " &
                                          "INNER JOIN tblInvCat ON tblPricelistsCatBuyout.strCategory = tblInvCat.strCategory " &
                                          "INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblPricelistsCatBuyout.uidPriceBasedID " &
                                          "WHERE tblInvCat.bitInactive = 0 " &
                                          "AND tblPriceListsByDate.strPricelist = @SQPriceList " &
                                          "AND tblPricelistsCatBuyout.uidPriceBasedID = @uidPriceBasedID " &
                                          "ORDER BY tblPricelistsCatBuyout.strCategory", cn)

        sqlCmd.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
        sqlCmd.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)

        Using drSqlCmd As SqlDataReader = sqlCmd.ExecuteReader

            ' Saved buyout markups are listed first, sorted by category.
            If drSqlCmd.HasRows Then
                Do While drSqlCmd.Read()
                    Dim Row = flxPricelistCatBuyout.Rows.Add()

                    Row.Item(1) = CStr(drSqlCmd.Item(0))
                    categories.Add(drSqlCmd.Item(0))
                    Row.Item(2) = CStr(drSqlCmd.Item(1))
                    Row.Item(3) = CDec(drSqlCmd.Item(2))

                Loop
            End If

            drSqlCmd.Close()
        End Using

        Dim sqlCmd1 As New SqlClient.SqlCommand("SELECT tblInvCat.strCategory, tblInvCat.strDesc FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
        Using drSqlCmd1 As SqlDataReader = sqlCmd1.ExecuteReader

            ' Each active category without a saved buyout markup is then appended with a markup of
            ' 0D. As a result, each active category appears in the buyout grid exactly once.
            Do While drSqlCmd1.Read()
                If Not categories.Contains(drSqlCmd1.Item(0)) Then
                    Dim Row = flxPricelistCatBuyout.Rows.Add()
                    Row.Item(1) = CStr(drSqlCmd1.Item(0))
                    Row.Item(2) = CStr(drSqlCmd1.Item(1))
                    Row.Item(3) = 0D
                End If
            Loop
            drSqlCmd1.Close()
        End Using

        Application.DoEvents()

        flxSpecialPricing.Rows.Count = 1

        sqlCmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber,tblInv.strDesc," &
                                        "tblInvPrice.decSelling,tblInvPrice.bitPromotionalPricing bitPromotionalPricing,tblInvPrice.dtePromotionalStartDate,tblInvPrice.dtePromotionalEndDate,tblInvPrice.decPromotionalPrice AS  decPromotionalPrice
                                        FROM tblInv
                                        INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber
                                        WHERE (tblInv.intType <> 5) AND (tblInv.bitInactive = 0) 
                                        	AND (tblInvPrice.strPricelist = @SQPriceList) AND (tblInvPrice.uidPriceBasedID = @uidPriceBasedID)", cn)

        sqlCmd.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
        sqlCmd.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)


        If PL_InvSortDescription = False Then
            sqlCmd.CommandText += " ORDER BY tblInv.strPartNumber"
        Else
            sqlCmd.CommandText += " ORDER BY tblInv.strDesc"
        End If

        ' Creates the data rows in advance, sized from the pricing grid. Rows are then filled by
        ' position using iCount, starting after the header row. This relies on the query below
        ' returning the same rows in the same order as the pricing query.
        flxSpecialPricing.Rows.Add(flxPricingCopy.Rows.Count - 1)
        Dim iCount As Integer = 1
        Using drSqlCmd As SqlDataReader = sqlCmd.ExecuteReader

            Do While drSqlCmd.Read()
                ' A reader row whose part number equals a code in categories is not written. Its
                ' pre-created grid row stays blank, but iCount still advances, so later rows keep
                ' their positions.
                If isNewPricing Then
                    If Not categories.Contains(drSqlCmd.Item(0)) Then
                        Dim Row As C1.Win.C1FlexGrid.Row = flxSpecialPricing.Rows.Item(iCount)

                        ' New pricing starts with promotions off, no dates or price, and every
                        ' flag in columns 7 to 10 set to False.
                        Row.Item(0) = CStr(drSqlCmd.Item("strPartNumber")) 'PartNo
                        Row.Item(1) = CStr(drSqlCmd.Item("strDesc")) 'Desc
                        Row.Item(2) = CDec(drSqlCmd.Item("decSelling")) '         UNIT PRICE
                        Row.Item(3) = False
                        Row.Item(4) = Nothing
                        Row.Item(5) = Nothing
                        Row.Item(6) = Nothing
                        Row.Item(7) = False
                        Row.Item(8) = False
                        Row.Item(9) = False
                        Row.Item(10) = False
                        Row.Item(11) = Nothing
                        Row.Item(12) = Nothing
                        Row.Item(13) = Nothing
                        Row.Item(14) = Nothing
                    End If
                Else
                    If Not categories.Contains(drSqlCmd.Item(0)) Then
                        Dim Row As C1.Win.C1FlexGrid.Row = flxSpecialPricing.Rows.Item(iCount)

                        Row.Item(0) = CStr(drSqlCmd.Item("strPartNumber")) 'PartNo
                        Row.Item(1) = CStr(drSqlCmd.Item("strDesc")) 'Desc
                        Row.Item(2) = CDec(drSqlCmd.Item("decSelling")) '         UNIT PRICE
                        ' If bitPromotionalPricing is NULL, every promotional column is cleared
                        ' instead of being set to False.
                        If Not IsDBNull(drSqlCmd.Item("bitPromotionalPricing")) Then
                            Row.Item(3) = CBool(drSqlCmd.Item("bitPromotionalPricing"))
                            If CBool(drSqlCmd.Item("bitPromotionalPricing")) Then
                                ' A promotion with a missing start or end date takes the current
                                ' dtpStart or dtpEnd value. A missing promotional price becomes
                                ' 0.0.
                                If IsDBNull(drSqlCmd.Item("dtePromotionalStartDate")) Then
                                    Row.Item(4) = dtpStart.Value
                                Else
                                    Row.Item(4) = CDate(drSqlCmd.Item("dtePromotionalStartDate"))
                                End If

                                If IsDBNull(drSqlCmd.Item("dtePromotionalEndDate")) Then
                                    Row.Item(5) = dtpEnd.Value
                                Else
                                    Row.Item(5) = CDate(drSqlCmd.Item("dtePromotionalEndDate"))
                                End If

                                If IsDBNull(drSqlCmd.Item("decPromotionalPrice")) Then
                                    Row.Item(6) = 0.0
                                Else
                                    Row.Item(6) = CDec(drSqlCmd.Item("decPromotionalPrice"))
                                End If
                            Else
                                Row.Item(4) = Nothing
                                Row.Item(5) = Nothing
                                Row.Item(6) = Nothing
                            End If
                            Row.Item(7) = False
                            Row.Item(8) = False
                            Row.Item(9) = False
                            Row.Item(10) = False
                            ' Columns 11 to 14 keep a copy of the promotion flag, dates and price
                            ' as they were loaded, stored next to the editable columns 3 to 6.
                            Row.Item(11) = Row.Item(3)
                            Row.Item(12) = Row.Item(4)
                            Row.Item(13) = Row.Item(5)
                            Row.Item(14) = Row.Item(6)
                        Else
                            Row.Item(3) = Nothing
                            Row.Item(4) = Nothing
                            Row.Item(5) = Nothing
                            Row.Item(6) = Nothing
                            Row.Item(7) = False
                            Row.Item(8) = False
                            Row.Item(9) = False
                            Row.Item(10) = False
                            Row.Item(11) = Nothing
                            Row.Item(12) = Nothing
                            Row.Item(13) = Nothing
                            Row.Item(14) = Nothing
                        End If
                    End If
                End If
                iCount += 1
            Loop

            drSqlCmd.Close()
        End Using

        flxPricelistCatBuyout.Redraw = True
        ' Only the buyout and special grids are redrawn here. The cash grid is redrawn after its
        ' own fill.
        flxSpecialPricing.Redraw = True

        cboCategory.SelectedIndex = 0

        Application.DoEvents()


        flxCashOnTender.Rows.Count = 1
        sqlCmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber,tblInv.strDesc,tblInvPrice.decSelling,tblInvPrice.bitCashPricing,tblInvPrice.decCashPrice
                                            FROM tblInv
                                            INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber
                                            WHERE (tblInv.intType <> 5) AND (tblInv.bitInactive = 0) 
                                        	AND (tblInvPrice.strPricelist = @SQPriceList) AND (tblInvPrice.uidPriceBasedID = @uidPriceBasedID)", cn)

        sqlCmd.Parameters.AddWithValue("@uidPriceBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
        sqlCmd.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)

        If PL_InvSortDescription = False Then
            sqlCmd.CommandText += " ORDER BY tblInv.strPartNumber"
        Else
            sqlCmd.CommandText += " ORDER BY tblInv.strDesc"
        End If

        ' Sized and filled by position in the same way as flxSpecialPricing, so the same matching
        ' query order applies.
        flxCashOnTender.Rows.Add(flxPricingCopy.Rows.Count - 1)

        iCount = 1
        Using drSqlCmd As SqlDataReader = sqlCmd.ExecuteReader
            Do While drSqlCmd.Read()
                If isNewPricing Then
                    If Not categories.Contains(drSqlCmd.Item(0)) Then
                        Dim Row As C1.Win.C1FlexGrid.Row = flxCashOnTender.Rows.Item(iCount)

                        Row.Item(0) = CStr(drSqlCmd.Item("strPartNumber")) 'PartNo
                        Row.Item(1) = CStr(drSqlCmd.Item("strDesc")) 'Desc
                        Row.Item(2) = CDec(drSqlCmd.Item("decSelling")) '         UNIT PRICE
                        Row.Item(3) = False
                        Row.Item(4) = Nothing
                        Row.Item(5) = Nothing
                        Row.Item(6) = Nothing
                        Row.Item(7) = Nothing
                        Row.Item(8) = Nothing
                    End If
                Else
                    If Not categories.Contains(drSqlCmd.Item(0)) Then
                        Dim Row As C1.Win.C1FlexGrid.Row = flxCashOnTender.Rows.Item(iCount)

                        Row.Item(0) = CStr(drSqlCmd.Item("strPartNumber")) 'PartNo
                        Row.Item(1) = CStr(drSqlCmd.Item("strDesc")) 'Desc
                        Row.Item(2) = CDec(drSqlCmd.Item("decSelling")) '         UNIT PRICE
                        ' If bitCashPricing is NULL, the flag and price are cleared. If the flag
                        ' is True and the cash price is NULL, the price becomes 0.0. If the flag
                        ' is False, the price is left empty.
                        If Not IsDBNull(drSqlCmd.Item("bitCashPricing")) Then
                            Row.Item(3) = CBool(drSqlCmd.Item("bitCashPricing"))
                            If CBool(drSqlCmd.Item("bitCashPricing")) Then
                                If IsDBNull(drSqlCmd.Item("decCashPrice")) Then
                                    Row.Item(4) = 0.0
                                Else
                                    Row.Item(4) = CDec(drSqlCmd.Item("decCashPrice"))
                                End If
                            Else
                                Row.Item(4) = Nothing
                            End If
                            Row.Item(5) = False
                            Row.Item(6) = False
                            ' Columns 7 and 8 keep a copy of the loaded cash flag and price,
                            ' stored next to the editable columns 3 and 4.
                            Row.Item(7) = Row.Item(3)
                            Row.Item(8) = Row.Item(4)
                        Else
                            Row.Item(3) = Nothing
                            Row.Item(4) = Nothing
                            Row.Item(5) = False
                            Row.Item(6) = False
                            Row.Item(7) = Nothing
                            Row.Item(8) = Nothing
                        End If
                    End If
                End If
                iCount += 1
            Loop
            drSqlCmd.Close()
        End Using

        flxCashOnTender.Redraw = True

    End Sub

    ''' <summary>
    ''' Returns one PriceListByStartEndDate for each tblPriceListsByDate row, ordered by start date,
    ''' with the ID and both dates converted to strings. The connection is closed before returning.
    ''' </summary>
    Private Function GetAllPriceList() As List(Of PriceListByStartEndDate)
        Dim lstPriceList As New List(Of PriceListByStartEndDate)
        Dim objPriceList As New PriceListByStartEndDate

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim sqlCmd = New SqlClient.SqlCommand("select strPricelist,dteStartDate,dteFinishDate,uidPriceBasedID from tblPriceListsByDate order by dteStartDate", cn)
        Using dr As SqlDataReader = sqlCmd.ExecuteReader()
            While dr.Read()
                ' Each row gets its own new instance, so the list never holds the same object
                ' twice. The instance created when objPriceList is declared is never added.
                objPriceList = New PriceListByStartEndDate()
                objPriceList.strGuid = Convert.ToString(dr(3))
                objPriceList.strStartDate = Convert.ToString(dr(1))
                objPriceList.strEndDate = Convert.ToString(dr(2))

                lstPriceList.Add(objPriceList)
            End While

            dr.Close()
        End Using

        If cn.State <> ConnectionState.Closed Then cn.Close()

        Return lstPriceList
    End Function

    ''' <summary>
    ''' Returns the selected tax code's rate as a fraction, so a stored 15 becomes 0.15. If no tax
    ''' description is selected, it returns 0 without querying.
    ''' </summary>
    Private Function FetchTaxRate() As Decimal 'get tax rate
        Dim decTaxRate As Decimal = 0
        Try

            ' Exit Try still runs the Finally block, so the connection is closed even when no
            ' query is made.
            If cboTaxDesc.SelectedIndex = -1 Then Exit Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim sqlCmdTax As New SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn)
            ' The lookup uses cboTaxCode's text, while the guard above checks cboTaxDesc's
            ' selection.
            sqlCmdTax.Parameters.AddWithValue("@SQstrTaxCode", cboTaxCode.Text)

            decTaxRate = sqlCmdTax.ExecuteScalar 'should return percentage rate
            If decTaxRate <> 0 Then
                decTaxRate = decTaxRate / 100
            End If
        Catch ex As Exception
            ' Errors are shown to the user instead of being passed on. Any exception happens
            ' before decTaxRate is assigned, so the caller then receives 0.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch exFinally As Exception

            End Try
        End Try

        Return decTaxRate
    End Function

    ''' <summary>
    ''' Runs only when the form closes with DialogResult Cancel. For a new pricelist, it deletes
    ''' every row keyed by the trimmed txtItem name from six tables, then reloads the date grid.
    ''' </summary>
    Private Sub frmInvPricelist_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Try
                If bNew Then
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    ' Each DELETE runs as its own command. An error partway through leaves the
                    ' earlier deletes in place, and the error is reported through ErrorDialog.
                    Dim sqlCmd = New SqlClient.SqlCommand("DELETE FROM tblPriceData WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd.ExecuteNonQuery()

                    Dim sqlCmd1 = New SqlClient.SqlCommand("DELETE FROM tblPricelists WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd1.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd1.ExecuteNonQuery()

                    Dim sqlCmd2 = New SqlClient.SqlCommand("DELETE FROM tblPricelistsCat WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd2.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd2.ExecuteNonQuery()

                    Dim sqlCmd3 = New SqlClient.SqlCommand("DELETE FROM tblPricelistsCatBuyout WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd3.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd3.ExecuteNonQuery()

                    Dim sqlCmd4 = New SqlClient.SqlCommand("DELETE FROM tblInvPrice WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd4.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd4.ExecuteNonQuery()

                    Dim sqlCmd5 = New SqlClient.SqlCommand("DELETE FROM tblPriceListsByDate WHERE strPricelist = @strPricelist", cn)
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    sqlCmd5.Parameters.AddWithValue("@strPricelist", txtItem.Text.Trim)
                    sqlCmd5.ExecuteNonQuery()

                    If cn.State <> ConnectionState.Closed Then cn.Close()

                    ' LoadDateGrid is called with an empty string after the deletes, so the date
                    ' list is reloaded from the table.
                    LoadDateGrid("")
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch exFinally As Exception

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A tax-inclusive pricelist cannot be saved without a tax description. The thrown exception is
    ''' caught right away and shown, and the form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click 'Save and quit
        Try
            If optPricelistInclTax.Checked And cboTaxDesc.SelectedIndex = -1 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please enter a Tax Code to continue.")
            End If

            ' Because DialogResult is set to OK before Close, FormClosing skips the cancel-time
            ' deletes.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting Cancel first makes FormClosing delete the data of a pricelist that was never
        ' saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every edit to the name, description or Inactive flag re-runs GoodToGo.
    ''' </summary>
    Private Sub txtItem_TextChanged(sender As Object, e As EventArgs) Handles txtItem.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Typed spaces are blocked in the pricelist name. This handler does not filter pasted text.
    ''' </summary>
    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True ' stop from adding to textbox
            e.SuppressKeyPress = True 'supress any "beep"
            Beep()
        End If
    End Sub

    Private Sub nudPercent_Enter(sender As Object, e As EventArgs) Handles nudPercent.Enter
        ' The length of 1000 is larger than any value text, so the whole content is selected.
        nudPercent.Select(0, 1000) 'select the text inside the spinner control editor so when you type it will be replaced instead of appending behind
    End Sub
End Class
End Namespace
