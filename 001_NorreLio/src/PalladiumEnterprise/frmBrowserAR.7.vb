' Loads one customer's account activity into the form's grids and trend chart: invoice sales lines
' for the chosen date range, monthly sales totals, the customer's period targets, and open or
' work-in-progress manufacturing jobs. Each refresh method reads the customer number from
' txtCustNumber, runs a parameterised query on the shared connection cn, and copies the rows into
' a new DataTable with display column names. It then binds that table to a C1 FlexGrid or feeds it
' to the C1 chart, and formats the numeric columns after binding. RefreshSales and RefreshTrends
' set blDoneLoading when finished, and RefreshTrends uses and then clears blnFirstTime to widen
' only its first query. RefreshTargets and RefreshManJobs open cn if needed, show errors through
' ErrorDialog and close cn in Finally, while the other two leave connection opening to the data
' adapter and have no error handling.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    '---needed to get proper before date on trend chart

#Region " Methods - go to database for information "

    ''' <summary>
    ''' Fills the sales grid with one row per invoice line for the customer and date range, then
    ''' adds totals through RefreshSalesTotal and marks the form as loaded.
    ''' </summary>
    Public Sub RefreshSales()
        Dim strSQL As String = String.Empty
        Dim oSalesDT As New DataTable

        ' Each invoice line is joined to its inventory item from fnTblInvForLocJoin; a NULL
        ' strLocName on the item side matches any line location. The LEFT JOINs keep lines that
        ' have no tracking record, with Revenue and Cost shown as 0. Tracking rows are taken only
        ' from the highest lngInvTrackID recorded for the same document. Margin is a percentage:
        ' revenue 200 and COGS 150 give (200 - 150) / 200 * 100 = 25.00, and zero revenue gives 0
        ' instead of a divide error. Ship To is cut at the first carriage return.
        strSQL = "" _
        & "SELECT tblInvoiceDocDT.strPartNumber AS [Item_Code]," _
        & " tblInvoiceDocDT.strPartDesc AS [Item_Description]," _
        & " tblInvoiceDoc.dteJournalDate AS [Transaction_Date]," _
        & " tblInvoiceDoc.strInvDocID AS [Document_Number]," _
        & " ISNULL(tblInvTracking.lngJourID, 0) AS [lngJourID]," _
        & " tblInvoiceDocDT.decQty AS [Qty]," _
        & " CAST(ISNULL(tblInvTrackingDT.decRevenue, 0) AS NUMERIC(16, 2)) AS Revenue," _
        & " CAST(ISNULL(tblInvTrackingDT.decCOGS, 0) AS NUMERIC(16, 2)) AS Cost," _
        & " CAST(ISNULL(tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS, 0) AS NUMERIC(16, 2)) AS PROFIT," _
        & "tblInvoiceDoc.strSalesName AS [Rep_Name]," _
        & " CASE WHEN (tblInvoiceDocDT.intType = 1) THEN 'Stock Item' WHEN (tblInvoiceDocDT.intType = 4) THEN 'Service Item' ELSE 'JOURNAL CODE' END AS [Item_Type]," _
        & " ISNULL(tblInv.strCategory, '') AS [Item_Category]," _
        & " ISNULL(tblInv.strAcctSet, '') AS [Account_Set]," _
        & " tblInvoiceDoc.strUserName AS [User_Name]," _
        & " CASE WHEN (tblInvTrackingDT.decRevenue <> 0) THEN (CAST(((tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS) / tblInvTrackingDT.decRevenue * 100) AS NUMERIC(16, 2))) ELSE 0 END AS Margin," _
        & " CASE WHEN CHARINDEX(Char(13), tblInvoiceDoc.strShipTo) = 0 THEN ISNULL(tblInvoiceDoc.strShipTo,'') ELSE LEFT(tblInvoiceDoc.strShipTo, CHARINDEX(Char(13), tblInvoiceDoc.strShipTo)) END AS [Ship To]" _
        & " FROM tblInvoiceDocDT" _
        & " INNER JOIN tblInvoiceDoc" _
        & " ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID" _
        & " INNER JOIN dbo.fnTblInvForLocJoin() tblInv" _
        & " ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber" _
        & " AND tblInvoiceDocDT.strLocation = ISNULL(tblInv.strLocName, tblInvoiceDocDT.strLocation)" _
        & " LEFT JOIN tblInvTrackingDT" _
        & " ON tblInvTrackingDT.strPartNumber = tblInvoiceDocDT.strPartNumber" _
        & " AND tblInvTrackingDT.strSource = tblInvoiceDocDT.strInvDocID" _
        & " AND tblInvTrackingDT.intLineNo = tblInvoiceDocDT.intLineNo" _
        & " AND tblInvTrackingDT.lngInvTrackID = (SELECT MAX(lngInvTrackID) FROM tblInvTrackingDT WHERE strSource = tblInvoiceDoc.strInvDocID)" _
        & " LEFT JOIN tblInvTracking" _
        & " ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" _
        & " WHERE tblInvoiceDoc.strCustName = @SQCustNumber" _
        & " AND tblInvoiceDoc.dteJournalDate BETWEEN @SQFromDate AND @SQToDate" _
        & " ORDER BY [Transaction_Date], [Item_Code], [Document_Number]"

        ' process
        Dim cmdSales As New SqlCommand
        cmdSales.CommandText = strSQL
        cmdSales.Connection = cn
        cmdSales.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
        ' Both dates are sent as text that covers whole days, so BETWEEN takes in every
        ' transaction from midnight on the from date through 23:59:59 on the to date.
        cmdSales.Parameters.AddWithValue("@SQFromDate", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
        cmdSales.Parameters.AddWithValue("@SQToDate", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

        Dim daSales As New SqlDataAdapter(cmdSales)
        ' Fill opens cn itself when it is closed and returns it to its earlier state afterwards,
        ' so this method does not open or close the connection.
        daSales.Fill(oSalesDT)
        daSales.Dispose()

        'create the grid data table
        Dim dt As New DataTable
        ' Date, Qty, Revenue and the cost columns are typed so the grid sorts and formats them as
        ' dates and numbers instead of text.
        dt.Columns.Add("Date", Type.GetType("System.DateTime"))
        dt.Columns.Add("Document")
        dt.Columns.Add("Item Code")
        dt.Columns.Add("Item Description")
        dt.Columns.Add("Item Type")
        dt.Columns.Add("Item Category")
        dt.Columns.Add("Account Set")
        dt.Columns.Add("Sales Person")
        dt.Columns.Add("Qty", Type.GetType("System.Decimal"))
        dt.Columns.Add("Revenue", Type.GetType("System.Decimal"))
        ' The cost, profit and margin columns exist only for users with InvShowItemCost. The same
        ' check guards the row copy and the formatting below, and all three must stay in step, or
        ' a lookup by column name will fail.
        If PL_oCurrentUser.InvShowItemCost Then
            dt.Columns.Add("Cost", Type.GetType("System.Decimal"))
            dt.Columns.Add("Profit", Type.GetType("System.Decimal"))
            dt.Columns.Add("Margin %", Type.GetType("System.Decimal"))
        End If
        dt.Columns.Add("Ship To")
        For I As Integer = 0 To oSalesDT.Rows.Count - 1
            Dim dr As DataRow = dt.NewRow
            dr("Item Type") = oSalesDT.Rows(I).Item("Item_Type").ToString
            dr("Item Code") = oSalesDT.Rows(I).Item("Item_Code").ToString
            dr("Item Description") = oSalesDT.Rows(I).Item("Item_Description").ToString
            ' The formatted short-date string is converted back when it is assigned to the
            ' DateTime column.
            dr("Date") = Format(oSalesDT.Rows(I).Item("Transaction_Date"), "SHORT DATE")
            dr("Document") = oSalesDT.Rows(I).Item("Document_Number").ToString
            dr("Qty") = oSalesDT.Rows(I).Item("Qty")
            dr("Revenue") = oSalesDT.Rows(I).Item("Revenue")
            If PL_oCurrentUser.InvShowItemCost Then
                dr("Cost") = oSalesDT.Rows(I).Item("Cost")
                dr("Profit") = oSalesDT.Rows(I).Item("PROFIT")
                ' The query returns margin as a percentage such as 25.00. Dividing by 100 stores
                ' 0.25, which the "#.00 %" format below shows as 25.00 %.
                dr("Margin %") = oSalesDT.Rows(I).Item("Margin") / 100
            End If
            dr("Item Category") = oSalesDT.Rows(I).Item("Item_Category").ToString
            dr("Account Set") = oSalesDT.Rows(I).Item("Account_Set").ToString
            dr("Sales Person") = oSalesDT.Rows(I).Item("Rep_Name").ToString
            dr("Ship To") = oSalesDT.Rows(I).Item("Ship To").ToString
            dt.Rows.Add(dr)
            ' Marks each copied row as unchanged, so the bound grid table starts with no pending
            ' edits.
            dt.AcceptChanges()
        Next

        'set the data source
        fgcSales.Grid.DataSource = dt
        ' Columns are looked up by the display names created above, and their formats can only be
        ' set after the DataSource assignment has created the grid columns.
        With fgcSales.Grid.Cols("Qty")
            .TextAlign = TextAlignEnum.RightCenter
            .Format = "#,##0.00"
            .TextAlignFixed = TextAlignEnum.RightCenter
        End With
        With fgcSales.Grid.Cols("Revenue")
            .TextAlign = TextAlignEnum.RightCenter
            .Format = "#,##0.00"
            .TextAlignFixed = TextAlignEnum.RightCenter
        End With
        If PL_oCurrentUser.InvShowItemCost Then
            With fgcSales.Grid.Cols("Cost")
                .TextAlign = TextAlignEnum.RightCenter
                .Format = "#,##0.00"
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
            With fgcSales.Grid.Cols("Profit")
                .TextAlign = TextAlignEnum.RightCenter
                .Format = "#,##0.00"
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
            With fgcSales.Grid.Cols("Margin %")
                .TextAlign = TextAlignEnum.RightCenter
                .Format = "#.00 %"
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
        End If

        '  add total row for those columns that need it
        Me.RefreshSalesTotal()

        ' Set only after the grid and its totals are built.
        Me.blDoneLoading = True

    End Sub

    ''' <summary>
    ''' Plots the customer's total sales per calendar month as a line chart, with one point and one
    ''' x-axis label per month that has invoices.
    ''' </summary>
    Public Sub RefreshTrends()
        Dim strSQL As String = String.Empty
        Dim oSalesDT As New DataTable
        Dim strFromDate As String
        ' On the first call the start date is moved back one year, so the chart covers the
        ' previous and current years named in the footer. Later calls use the from date as it
        ' stands.
        If blnFirstTime = True Then
            strFromDate = dtpFrom.Value.AddYears(-1).ToString("yyyy-MM-dd 00:00:00")
        Else
            strFromDate = dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00")
        End If

        ' get the sales
        strSQL = " SELECT DATEPART(yyyy, dteJournalDate)," _
        & " DATEPART(M,dteJournalDate) AS MONTH," _
        & " ISNULL(SUM(CASE WHEN bitIsForeign = 0 THEN decSubTotal ELSE decSubTotalF END),0) AS TotalSales " _
        & " FROM tblInvoiceDoc " _
        & " WHERE (strCustName = @SQCustNumber) " _
        & " AND (dteJournalDate BETWEEN @SQFromDate AND @SQToDate) " _
        & " AND (bitHistoryTrans = 0) " _
        & " GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(M,dteJournalDate) " _
        & " ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(M,dteJournalDate)    "
        ' process
        Dim cmd As New SqlCommand
        ' Totals each month in the home or the foreign amount, depending on bitIsForeign per
        ' invoice, and skips history transactions. Months with no invoices produce no row and so
        ' no point.
        cmd.CommandText = strSQL
        cmd.Connection = cn
        cmd.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
        cmd.Parameters.AddWithValue("@SQFromDate", strFromDate)
        cmd.Parameters.AddWithValue("@SQToDate", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

        Dim da As New SqlDataAdapter(cmd)
        da.Fill(oSalesDT)
        da.Dispose()
        ' Closes the shared connection after the fill, whatever state it was in before.
        cn.Close()

        ' Set Inverted to false since our chart is on so
        C1Chart1.ChartArea.Inverted = False
        'set the type of chart that is desired
        C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot

        'Clear Out any points that are left over just in case
        Dim oSeriesColl As C1.Win.C1Chart.ChartDataSeriesCollection = C1Chart1.ChartGroups(0).ChartData.SeriesList
        ' Clearing the old series stops repeated refreshes from stacking lines on the chart.
        oSeriesColl.Clear()
        'Add new series to chart series collection
        Dim oSeries As C1.Win.C1Chart.ChartDataSeries = oSeriesColl.AddNewSeries()

        ' Set line color for the selected series
        oSeries.LineStyle.Color = Color.FromArgb(173, 207, 214)


        Dim axX As C1.Win.C1Chart.Axis = C1Chart1.ChartArea.AxisX
        ' The x axis shows only the value labels added per point below, so old labels are cleared
        ' first.
        axX.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
        axX.Text = ""
        axX.ValueLabels.Clear()

        'setup the y axis 
        With C1Chart1.ChartArea.AxisY
            .AnnoFormat = CType(2, C1.Win.C1Chart.FormatEnum)
            .Text = ""
        End With


        ' Counts the result rows, the same number as oSalesDT.Rows.Count, because PointData must
        ' be sized before points are assigned by index.
        Dim I As Integer = 0
        For Each oRow As DataRow In oSalesDT.Rows
            'increase the count
            I = I + 1
        Next


        oSeries.PointData.Length = I

        ' load points with data since using labels in the x axis for every point both x and Y axis must be set for every point
        I = 0
        For Each oRow As DataRow In oSalesDT.Rows

            ' The year column has no alias, so the data adapter names it Column1. The lookup by
            ' name is not case-sensitive, which lets "column1" find it. Each point sits on the
            ' first day of its month.
            Dim d As New DateTime(oRow.Item("column1"), _
                                  oRow.Item("MONTH"), _
                                  1)

            oSeries.X(I) = d
            ' TotalSales is never NULL because the query wraps the sum in ISNULL.
            oSeries.Y(I) = CDec(oRow("TotalSales"))
            ' Adds a label such as "Mar 24" at the same date as the point, so each month is
            ' annotated under its own point.
            axX.ValueLabels.Add(d, Format(d, "MMM yy"))
            I += 1
        Next
        oSeries.Label = "Sales"

        ' hide legend
        C1Chart1.Legend.Visible = False
        C1Chart1.Legend.Text = ""

        ' hide header
        C1Chart1.Header.Visible = False
        ' The header text is set even though the header stays hidden.
        C1Chart1.Header.Text = PL_NameCustomer & " Sales Trends"

        C1Chart1.Footer.Visible = True
        C1Chart1.Footer.Text = "Previous & Current Years"

        Me.blDoneLoading = True
        ' Cleared after the first successful load, so only that first chart reaches back the extra
        ' year.
        blnFirstTime = False

    End Sub

    ''' <summary>
    ''' Shows the customer's targets grid from the first row of tblCustomersT for the customer. If
    ''' there is no row, it shows a single message cell instead.
    ''' </summary>
    Private Sub RefreshTargets()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As New String(" SELECT * FROM tblCustomersT T1 " _
                                     & "WHERE T1.strCustName = @SQCustNumber ")

            Dim cmdListing As New SqlCommand
            cmdListing.CommandText = strSQL
            cmdListing.Connection = cn
            cmdListing.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)

            Dim daListing As New SqlDataAdapter(cmdListing)
            Dim dtListing As New DataTable
            Dim dt As New DataTable
            daListing.Fill(dtListing)
            daListing.Dispose()

            ' With no target row, the table has only a Targets column holding the message, so the
            ' Target formatting and totals below must be skipped.
            If dtListing.Rows.Count = 0 Then
                dt.Columns.Add("Targets")
                Dim oRow As DataRow = dt.NewRow
                oRow.Item("Targets") = "No targets have been setup for this account"
                dt.Rows.Add(oRow)
            Else

                dt.Columns.Add("Month")
                dt.Columns.Add("Target", Type.GetType("System.Decimal"))

                ' Periods are mapped in a fixed order that starts the year in March: decPeriod1 is
                ' March through decPeriod10 December, then decPeriod11 January and decPeriod12
                ' February. Any other rows for the customer are ignored.
                Dim oRow As DataRow = dt.NewRow
                oRow.Item("Month") = "March"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod1")
                dt.Rows.Add(oRow)
                oRow = dt.NewRow
                oRow.Item("Month") = "April"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod2")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "May"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod3")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "June"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod4")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "July"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod5")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "August"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod6")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "September"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod7")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "October"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod8")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "November"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod9")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "December"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod10")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "January"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod11")
                dt.Rows.Add(oRow)

                oRow = dt.NewRow
                oRow.Item("Month") = "February"
                oRow.Item("Target") = dtListing.Rows(0).Item("decPeriod12")
                dt.Rows.Add(oRow)
            End If

            'set the data source
            fgTargets.DataSource = dt
            ' Same condition as above, because the Target column exists only when a row was found.
            If dtListing.Rows.Count > 0 Then
                With fgTargets.Cols("Target")
                    .TextAlign = TextAlignEnum.RightCenter
                    .Format = "#,##0.00"
                    .TextAlignFixed = TextAlignEnum.RightCenter
                End With

                '  add total row for those columns that need it
                Me.RefreshTargetsTotal()
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes the connection whether or not the load failed, and ignores any error from
                ' closing.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ' nothing to do
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Lists the customer's manufacturing jobs with open or work-in-progress status, ordered by
    ''' journal date and job document, in the jobs grid.
    ''' </summary>
    Private Sub RefreshManJobs()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As New String(" SELECT dteJournalDate," _
                                    & " tblManJob.strJBDocID," _
                                    & " strReference," _
                                    & " strPartNumber," _
                                    & " strDesc," _
                                    & " strWCCode," _
                                    & " decManQty AS decQty," _
                                    & " intType " _
                                    & " FROM tblManJob" _
                                    & " INNER JOIN tblManJobByProd" _
                                    & " ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID" _
                                    & "  WHERE strCustName = @SQCustNumber" _
                                    & "  AND (intType = @SQJobOpen OR intType = @SQJobWIP)" _
                                    & "  ORDER BY dteJournalDate, strJBDocID")

            Dim cmdListing As New SqlCommand
            cmdListing.CommandText = strSQL
            cmdListing.Connection = cn
            cmdListing.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
            ' The status values are passed as parameters taken from PL_JobCloseType, so the filter
            ' follows that enum's values and no numbers are written into the SQL.
            cmdListing.Parameters.AddWithValue("@SQJobOpen", NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.Open)
            cmdListing.Parameters.AddWithValue("@SQJobWIP", NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.WorkInProgress)
            Dim daListing As New SqlDataAdapter(cmdListing)
            Dim dtListing As New DataTable
            daListing.Fill(dtListing)
            daListing.Dispose()

            Dim dt As New DataTable
            dt.Columns.Add("Date", Type.GetType("System.DateTime"))
            dt.Columns.Add("Document")
            dt.Columns.Add("Reference")
            dt.Columns.Add("Item Code")
            dt.Columns.Add("Item Description")
            dt.Columns.Add("Work Centre")
            dt.Columns.Add("Quantity", Type.GetType("System.Decimal"))
            dt.Columns.Add("Status")
            For I As Integer = 0 To dtListing.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow
                ' The date text is stored in a DateTime column, so the grid still sorts by date.
                dr("Date") = Format(dtListing.Rows(I).Item("dteJournalDate").ToString, "SHORT DATE")
                dr("Document") = dtListing.Rows(I).Item("strJBDocID").ToString
                dr("Reference") = dtListing.Rows(I).Item("strReference").ToString
                dr("Item Code") = dtListing.Rows(I).Item("strPartNumber").ToString
                dr("Item Description") = dtListing.Rows(I).Item("strDesc").ToString
                dr("Work Centre") = dtListing.Rows(I).Item("strWCCode").ToString
                ' FormatNumber rounds the quantity to four decimals as text, and the Decimal
                ' column converts it back on assignment.
                dr("Quantity") = FormatNumber(dtListing.Rows(I).Item("decQty"), 4)
                ' Turns the numeric job type into a readable status. A value that matches none of
                ' the cases leaves Status empty.
                Select Case CInt(dtListing.Rows(I).Item("intType"))
                    Case NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.Closed
                        dr("Status") = "Closed"
                    Case NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.PartCloseQty
                        dr("Status") = "Partially Closed"
                    Case NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.WorkInProgress
                        dr("Status") = "Work In Progress"
                    Case NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.Open
                        dr("Status") = "Open"
                End Select
                dt.Rows.Add(dr)
                dt.AcceptChanges()

            Next

            'set the data source
            fgManJobs.DataSource = dt
            ' The four-decimal format matches the rounding applied when each row was copied.
            With fgManJobs.Cols("Quantity")
                .TextAlignFixed = TextAlignEnum.RightCenter
                .TextAlign = TextAlignEnum.RightCenter
                .Format = "#,##0.0000"
            End With
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ' nothing to do
            End Try
        End Try
    End Sub
#End Region

End Class
End Namespace
