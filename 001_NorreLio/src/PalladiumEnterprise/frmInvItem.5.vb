' Drives two grids on the inventory item form: a monthly stock activity summary and a list of
' container items linked to the item. RefreshActivity adds one opening-balance row, then one row
' per month from a grouped tracking query, and binds the result to fgActivity. In the container
' grid, a code typed in column 0 or picked through frmInvPickerNew goes to
' FlxAfterEditItemContainers, which checks it against tblInv and fills the description and default
' quantity; ValidateGridAddNewIfNeeded keeps a blank row at the bottom for the next entry. The
' shared connection cn is opened on demand and closed in Finally blocks. strAutoSearch carries
' typed text into the picker and is cleared once read.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    'Container

    Friend Sub RefreshActivity()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' On the first refresh the range is set to the current year's bounds from
            ' mSysVariables; clearing the flag makes later refreshes keep whatever dates the user
            ' has chosen since.
            If Me.blnSetDates Then

                Me.dtpFrom.Value = mSysVariables.dteCurrentYearBegan
                Me.dtpTo.Value = mSysVariables.dteCurrentYearEnds

                Me.blnSetDates = False

            End If

            ' Only a warning: the code carries on, and with reversed bounds the BETWEEN filters
            ' match nothing, so the grid shows just the opening balance row.
            If Me.dtpFrom.Value > Me.dtpTo.Value Then
                MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim dt As New DataTable
            dt.Columns.Add("Details")
            dt.Columns.Add("Purchase Quantity")
            dt.Columns.Add("Purchase Value")
            dt.Columns.Add("Adjust Quantity")
            dt.Columns.Add("Sales Quantity")
            dt.Columns.Add("Sales Value")
            dt.Columns.Add("On Hand Quantity")
            dt.Columns.Add("On Hand Value")
            dt.Columns.Add("Average Cost")

            ' Every column is created as String and then retyped here, so only Details stays text.
            dt.Columns("Purchase Quantity").DataType = GetType(Decimal)
            dt.Columns("Purchase Value").DataType = GetType(Decimal)
            dt.Columns("Adjust Quantity").DataType = GetType(Decimal)
            dt.Columns("Sales Quantity").DataType = GetType(Decimal)
            dt.Columns("Sales Value").DataType = GetType(Decimal)
            dt.Columns("On Hand Quantity").DataType = GetType(Decimal)
            dt.Columns("On Hand Value").DataType = GetType(Decimal)
            dt.Columns("Average Cost").DataType = GetType(Decimal)

            ' An aggregate with no GROUP BY always returns exactly one row, and ISNULL turns "no
            ' tblInvExt rows for this part" into zeros, so the loop below adds exactly one Opening
            ' Balance row.
            Dim OQcmd As New SqlCommand("SELECT ISNULL(SUM(decOpenQty), 0) AS [OpenQty], ISNULL(SUM(decOpenValue), 0) AS [OpenValue] FROM tblInvExt WHERE strPartNumber = @strPartNumber", cn)
            OQcmd.Parameters.AddWithValue("@strPartNumber", mskPartNumber.Text)

            Dim OQDA As New SqlDataAdapter(OQcmd)
            Dim OQDT As New DataTable
            OQDA.Fill(OQDT)
            OQDA.Dispose()

            For i As Integer = 0 To OQDT.Rows.Count - 1
                Dim drOQ As DataRow = dt.NewRow
                drOQ("Details") = "Opening Balance"
                ' Only the two on-hand columns are filled for the opening row; the purchase,
                ' sales, adjustment and cost cells stay DBNull.
                drOQ("On Hand Quantity") = Format(CDec(OQDT.Rows(i)("OpenQty")), "#,##0.00")
                drOQ("On Hand Value") = Format(CDec(OQDT.Rows(i)("OpenValue")), "#,##0.00")
                dt.Rows.Add(drOQ)
                dt.AcceptChanges()
            Next

            ' The inner query has two branches. Modules 1, 2 and 3 supply purchase, sales and
            ' on-hand figures, grouped per month and also per source and comment so each group can
            ' be flagged: sources starting with GR take bitCleared from tblOrderDocPG (0 when
            ' absent), and other groups are flagged when the comment starts with "GRV Conversion".
            ' Module 4 reports its quantity in as AdjustmentQty with zero purchases and is never
            ' flagged. The outer query drops flagged groups and re-sums by month, for example
            ' OnHand 40 and OnHandValue 1000 give AverageCost 25.00, while OnHand 0 or below gives
            ' 0.
            Dim sSQL As New String("SELECT Z.Month, SUM(Z.PurchaseQty) AS PurchaseQty, SUM(Z.PurchaseValue) AS PurchaseValue, SUM(Z.AdjustmentQty) AS AdjustmentQty, SUM(Z.SalesQty) AS SalesQty, SUM(Z.OnHand) AS OnHand, SUM(Z.OnHandValue) AS OnHandValue, ROUND(CASE WHEN SUM(Z.OnHand) > 0 THEN SUM(Z.OnHandValue) / SUM(Z.OnHand) ELSE 0 END, 2) AS AverageCost, SUM(Z.SalesValue) AS SalesValue FROM (SELECT DATEPART(YEAR, tblInvTracking.dteJournalDate) AS [Year], DATEPART(MONTH, tblInvTracking.dteJournalDate) AS [MonthNo], " & _
                                    "CONVERT(nvarchar, DATEPART(YEAR, tblInvTracking.dteJournalDate)) + ' ' + DATENAME(MONTH, tblInvTracking.dteJournalDate) AS [Month], " & _
                                    "SUM(tblInvTrackingDT.decQtyIn) AS [PurchaseQty], SUM(tblInvTrackingDT.decValueIn) AS [PurchaseValue], 0 AS [AdjustmentQty], SUM(tblInvTrackingDT.decQtyOut) AS [SalesQty], SUM(tblInvTrackingDT.decQty) AS [OnHand], SUM(tblInvTrackingDT.decValue) AS [OnHandValue], SUM(tblInvTrackingDT.decRevenue) AS [SalesValue], " & _
                                    "CASE WHEN LEFT(tblInvTracking.strSource, 2) = 'GR' THEN ISNULL((SELECT PG.bitCleared FROM tblOrderDocPG PG WHERE PG.strOrdPGDocID = tblInvTracking.strSource),0) ELSE CASE WHEN tblInvTracking.strComment LIKE 'GRV Conversion%' THEN 1 ELSE 0 END END AS GRV_Converted FROM tblInvTrackingDT " & _
                                    "INNER JOIN tblInvTracking " & _
                                    "ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE tblInvTrackingDT.strPartNumber = @strPartNumber AND intModule IN (1, 2, 3) AND tblInvTracking.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate GROUP BY DATENAME(MONTH, tblInvTracking.dteJournalDate), " & _
                                    "YEAR(tblInvTracking.dteJournalDate), MONTH(tblInvTracking.dteJournalDate), tblInvTracking.strSource, tblInvTracking.strComment " & _
                                    "UNION ALL " & _
                                    "SELECT DATEPART(YEAR, tblInvTracking.dteJournalDate) AS [Year], DATEPART(MONTH, tblInvTracking.dteJournalDate) AS [MonthNo], " & _
                                    "CONVERT(nvarchar, DATEPART(YEAR, tblInvTracking.dteJournalDate)) + ' ' + DATENAME(MONTH, tblInvTracking.dteJournalDate) AS [Month], " & _
                                    "0 AS [Purchase Qty], 0 AS [PurchaseValue], SUM(tblInvTrackingDT.decQtyIn) AS [AdjustmentQty], SUM(tblInvTrackingDT.decQtyOut) AS [SalesQty], SUM(tblInvTrackingDT.decQty) AS [OnHand], SUM(tblInvTrackingDT.decValue) AS [OnHandValue], SUM(tblInvTrackingDT.decRevenue) AS [SalesValue], 0 AS GRV_Converted FROM tblInvTrackingDT " & _
                                    "INNER JOIN tblInvTracking " & _
                                    "ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE tblInvTrackingDT.strPartNumber = @strPartNumber AND intModule = 4 AND " & _
                                    "tblInvTracking.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate GROUP BY DATENAME(MONTH, tblInvTracking.dteJournalDate), " & _
                                    "YEAR(tblInvTracking.dteJournalDate), MONTH(tblInvTracking.dteJournalDate)) Z " & _
                                    "WHERE Z.GRV_Converted = 0 " & _
                                    "GROUP BY Z.Year, Z.MonthNo, Z.Month " & _
                                    "ORDER BY Z.Year, Z.MonthNo")
            ' Months are ordered by year and month number, not by the "2024 March" style label, so
            ' rows come out in date order. Months without activity produce no row.
            Dim da As New SqlCommand
            da.CommandText = sSQL
            da.Connection = cn
            da.Parameters.AddWithValue("@strPartNumber", mskPartNumber.Text)
            ' Both bounds are sent as text spanning whole days, from midnight on the start date to
            ' 23:59:59 on the end date, so activity on the last day is included.
            da.Parameters.AddWithValue("@SQStartDate", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
            da.Parameters.AddWithValue("@SQEndDate", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))

            Dim sDA As New SqlDataAdapter(da)
            Dim dtTable As New DataTable
            sDA.Fill(dtTable)
            sDA.Dispose()

            For i As Integer = 0 To dtTable.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow
                dr("Details") = dtTable.Rows(i)("Month").ToString
                dr("Purchase Quantity") = Format(CDec(dtTable.Rows(i)("PurchaseQty")), "#,##0.00")
                dr("Purchase Value") = Format(CDec(dtTable.Rows(i)("PurchaseValue")), "#,##0.00")
                dr("Adjust Quantity") = Format(CDec(dtTable.Rows(i)("AdjustmentQty")), "#,##0.00")
                dr("Sales Quantity") = Format(CDec(dtTable.Rows(i)("SalesQty")), "#,##0.00")
                dr("Sales Value") = Format(CDec(dtTable.Rows(i)("SalesValue")), "#,##0.00")
                dr("On Hand Quantity") = Format(CDec(dtTable.Rows(i)("OnHand")), "#,##0.00")
                dr("On Hand Value") = Format(CDec(dtTable.Rows(i)("OnHandValue")), "#,##0.00")
                dr("Average Cost") = Format(CDec(dtTable.Rows(i)("AverageCost")), "#,##0.00")
                dt.Rows.Add(dr)
                dt.AcceptChanges()
            Next

            ' The grid builds its columns from the DataTable, so the Cols lookups by name below
            ' depend on the column captions added above.
            fgActivity.DataSource = dt

            With fgActivity
                .Cols("Purchase Quantity").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Purchase Quantity").TextAlign = TextAlignEnum.RightCenter
                .Cols("Purchase Value").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Purchase Value").TextAlign = TextAlignEnum.RightCenter
                .Cols("Adjust Quantity").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Adjust Quantity").TextAlign = TextAlignEnum.RightCenter
                .Cols("Sales Quantity").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Sales Quantity").TextAlign = TextAlignEnum.RightCenter
                .Cols("Sales Value").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Sales Value").TextAlign = TextAlignEnum.RightCenter
                .Cols("On Hand Quantity").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("On Hand Quantity").TextAlign = TextAlignEnum.RightCenter
                .Cols("On Hand Value").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("On Hand Value").TextAlign = TextAlignEnum.RightCenter
                .Cols("Average Cost").TextAlignFixed = TextAlignEnum.RightCenter
                .Cols("Average Cost").TextAlign = TextAlignEnum.RightCenter

                .Cols("Details").Width = 150

                For i As Integer = 1 To .Cols.Count - 1
                    .Cols(i).Width = 105
                Next
            End With

        Catch ex As Exception
            ' Any failure, from the queries or the grid setup, is reported here. The Finally block
            ' then closes the connection and ignores errors from Close.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Only the code column (0) has a picker button. strAutoSearch is handed to the picker as its
    ''' initial search and then cleared, so the next click opens with an empty search.
    ''' </summary>
    Private Sub flxItemContainers_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxItemContainers.CellButtonClick
        Try

            If e.Col = 0 Then

                Dim myform As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceBuyout, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""

                myform.ShowList = True

                ' A cancelled picker leaves the grid untouched.
                If myform.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    PopulateResultsToContainerItemsGrid(e.Row, e.Col, myform)
                End If

            End If

            Exit Sub

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected row. If removal fails, the error is shown and the method exits early.
    ''' Otherwise a blank row is restored when needed; for example, deleting the trailing blank row
    ''' appends a new one.
    ''' </summary>
    Private Sub btnDeleteItemContainer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteItemContainer.Click
        Try

            flxItemContainers.Rows.Remove(flxItemContainers.RowSel)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' Each selected item is written into the current last row, which ValidateGridAddNewIfNeeded
    ''' keeps blank. That method then appends a fresh row before the item is validated, so the next
    ''' item lands below. With rows 0 to 2 and row 2 blank, the first item goes to row 2, row 3 is
    ''' added, and the second item goes to row 3.
    ''' </summary>
    Private Sub PopulateResultsToContainerItemsGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)

        strAutoSearch = ""

        ' Ends any edit still open in the grid before cells are written from code.
        flxItemContainers.FinishEditing(True)

        For Each itm As frmInvPickerNew.SelectedItem In Form.SelectedItems

            Dim newRow As Integer = flxItemContainers.Rows.Count - 1

            flxItemContainers(newRow, Col) = itm.ItemCode

            ValidateGridAddNewIfNeeded()

            FlxAfterEditItemContainers(Col, newRow)

        Next

    End Sub

    ''' <summary>
    ''' Copies the text of the first selected entry in the location picker's list into the given
    ''' cell. At least one entry must be selected, or SelectedItems(0) throws.
    ''' </summary>
    Private Sub PopulateResultsToContainerLocationsGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvLocationPicker)

        Dim str As String = ""

        strAutoSearch = ""

        flxItemContainers.FinishEditing(True)

        str = Form.lvwInventory.SelectedItems(0).Text

        flxItemContainers(Row, Col) = str

    End Sub

    ''' <summary>
    ''' Validates an edited container cell by column: 0 resolves the item code, 1 reloads the
    ''' default quantity, and 2 only keeps a blank row. Nothing is validated while the form's Tag is
    ''' "Closing".
    ''' </summary>
    Friend Function FlxAfterEditItemContainers(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        strAutoSearch = ""

        If Me.Tag = "Closing" Then Exit Function

        Try

            If Col = 0 Then

                ' The typed text is read before the row is cleared, because the clear also empties
                ' column 0. An empty entry leaves the row blank.
                Dim strText As String = CType(flxItemContainers(Row, 0), String)

                flxItemContainers.Rows(Row).Clear(ClearFlags.Content)

                If Len(strText) = 0 Then Exit Function

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim strPartNumber As String = ""

                    ' Checks whether the item being edited is itself listed as a container part in
                    ' tblInvContainers. If it is, the new row is rejected and removed.
                    Dim cmdValidItem As New SqlCommand("SELECT * FROM tblInvContainers WHERE strPartItemNumber = @SQPart", cn)
                    cmdValidItem.Parameters.AddWithValue("@SQPart", mskPartNumber.Text)
                    Dim drValid As SqlDataReader = cmdValidItem.ExecuteReader

                    If drValid.HasRows Then
                        MessageBox.Show("A Container Item cannot have a Container Item.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxItemContainers.Rows.Remove(Row)
                        flxItemContainers.Focus()
                        flxItemContainers.Select(Row, 0, True)
                        drValid.Close()
                        Exit Function
                    End If

                    drValid.Close()

                    ' Matches the text as a part number or either barcode, among active items
                    ' only. SingleRow keeps just the first match. Rounding digits come from the
                    ' dimension profile, then from tblInv's own column, then 0; for example
                    ' decDefSaleQty 2.456 with 2 digits becomes 2.46.
                    Dim cmdPartNumber As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, tblInv.decDefSaleQty, ISNULL(tblDimensionProfiles.intRoundingDecimals,ISNULL(intRoundingDecimals,0)) as intRoundingDecimals FROM tblInv LEFT OUTER JOIN " & _
                                                        "tblDimensionProfiles ON tblInv.strDimProCode = tblDimensionProfiles.strDimProCode WHERE (tblInv.strPartNumber = @SQPart OR strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND tblInv.bitInactive = 0", cn)

                    cmdPartNumber.Parameters.AddWithValue("@SQPart", strText)
                    cmdPartNumber.Parameters.AddWithValue("@SQBarCode", strText)

                    Using dr1 As SqlDataReader = cmdPartNumber.ExecuteReader(CommandBehavior.SingleRow)

                        If dr1.HasRows Then

                            dr1.Read()

                            strPartNumber = dr1(0)

                            ' A barcode entry is replaced by the item's real part number, so
                            ' column 0 always holds part numbers once validated.
                            flxItemContainers(Row, 0) = strPartNumber

                            If strPartNumber <> mskPartNumber.Text Then

                                flxItemContainers(Row, 1) = CStr(dr1(1))
                                flxItemContainers(Row, 2) = Math.Round(CDec(dr1("decDefSaleQty")), CInt(dr1("intRoundingDecimals")))
                                ' Column 3 is set to "Up" unless it already holds "Down".
                                If flxItemContainers(Row, 3) <> "Down" Then flxItemContainers(Row, 3) = "Up"

                            Else

                                ' Choosing the parent item itself is refused. Leaving from inside
                                ' the Using block still disposes the reader.
                                MessageBox.Show("The Parent Item cannot be selected to be a Container Item.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                flxItemContainers.Rows.Remove(Row)
                                flxItemContainers.Focus()
                                flxItemContainers.Select(Row, 0, True)
                                Exit Function

                            End If

                            dr1.Close()

                        Else

                            dr1.Close()

                            ' An unknown code is treated as a search term. The row is cleared, and
                            ' the picker opens through the button handler with the typed text
                            ' preset in strAutoSearch.
                            Beep()
                            flxItemContainers.Rows(Row).Clear(ClearFlags.Content)
                            flxItemContainers.Select(Row, 0, True)
                            Dim myArguments As New RowColEventArgs(Row, Col)
                            strAutoSearch = strText
                            flxItemContainers_CellButtonClick(Nothing, myArguments)

                            Exit Function

                        End If

                    End Using

                    ValidateGridAddNewIfNeeded()

                Catch ex As Exception
                    ' Rethrown to the outer handler, which reports the error and clears the row.
                    ' The inner Finally closes the connection first.
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

            End If

            ' After an edit in column 1, the item in column 0 is looked up again and column 2 is
            ' reset to its default sale quantity, rounded as in the column 0 case.
            If Col = 1 Then

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmd As New SqlCommand("SELECT tblInv.strPartNumber, ISNULL(tblDimensionProfiles.intRoundingDecimals,ISNULL(intRoundingDecimals,0)) as intRoundingDecimals, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, tblInv.decDefSaleQty FROM tblInv LEFT OUTER JOIN tblDimensionProfiles ON tblInv.strDimProCode = tblDimensionProfiles.strDimProCode WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode) AND tblInv.bitInactive = 0", cn)
                    cmd.Parameters.AddWithValue("@SQPart", flxItemContainers(Row, 0))
                    cmd.Parameters.AddWithValue("@SQBarCode", flxItemContainers(Row, 0))

                    Using dr1 As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)

                        If dr1.HasRows Then

                            dr1.Read()

                            flxItemContainers(Row, 2) = Math.Round(CDec(dr1("decDefSaleQty")), CInt(dr1("intRoundingDecimals")))

                            dr1.Close()

                        Else

                            ' If the item in column 0 no longer resolves, its code becomes the
                            ' picker's search text before the row is cleared, and the picker opens
                            ' for column 0.
                            dr1.Close()
                            Beep()
                            strAutoSearch = CType(flxItemContainers(Row, 0), String)
                            flxItemContainers.Rows(Row).Clear(ClearFlags.Content)
                            flxItemContainers.Select(Row, 0, True)
                            Dim myArguments As New RowColEventArgs(Row, 0)
                            flxItemContainers_CellButtonClick(Nothing, myArguments)
                            Exit Function

                        End If

                    End Using

                    ValidateGridAddNewIfNeeded()

                Catch ex As Exception
                    Throw ex
                Finally
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End Try

            End If

            ' A quantity edit needs no lookup; it only makes sure a blank row remains.
            If Col = 2 Then ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ' Any error from the column branches ends here. The row being edited is cleared and
            ' reselected, so a bad entry is not left half-filled.
            ErrorDialog.Show(ex, Me, False)
            flxItemContainers.Rows(Row).Clear(ClearFlags.Content)
            flxItemContainers.Select(Row, 0, True)
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Checks every data row from 1, skipping header row 0. CStr of an empty cell gives "", so
    ''' unset cells count as empty. When no row is empty, one row is appended and scrolled into
    ''' view; for example, with rows 1 to 3 all filled, Count goes from 4 to 5 and row 4 is shown.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()

        Dim blnFound As Boolean = False
        '1. Validate first empty row, if found stop process and continue loading, normally is last row
        For i As Integer = 1 To flxItemContainers.Rows.Count - 1
            If Len(CStr(flxItemContainers(i, 0))) = 0 Then blnFound = True
        Next

        '2. If we reached this point, it means there is no empty row, create new one.
        If blnFound = False Then
            flxItemContainers.Rows.Count += 1
            flxItemContainers.ShowCell(flxItemContainers.Rows.Count - 1, 0)
        End If


    End Sub

    ''' <summary>
    ''' For column 0, a blank row is ensured before validation. FlxAfterEditItemContainers also
    ''' calls ValidateGridAddNewIfNeeded, which adds nothing when an empty row already exists.
    ''' </summary>
    Private Sub flxItemContainers_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxItemContainers.AfterEdit

        If e.Col = 0 Then ValidateGridAddNewIfNeeded()

        FlxAfterEditItemContainers(e.Col, e.Row)

    End Sub

    Private Sub flxItemContainers_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxItemContainers.BeforeEdit

        ' Other columns of a data row cannot be edited until its column 0 holds a code. The header
        ' row is left alone.
        If Not e.Row = 0 AndAlso (CStr(flxItemContainers(e.Row, 0)) = "" And Not e.Col = 0) Then e.Cancel = True

    End Sub

End Class
End Namespace
