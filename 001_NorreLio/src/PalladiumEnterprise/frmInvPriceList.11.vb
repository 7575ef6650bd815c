' Handles the buttons and grid edits of the price-list form: deleting a date range along with its
' dependent rows, switching between New, Edit and Cancel modes, validating and saving a range,
' tracking changes in the promotional pricing grid, and choosing how items are linked. The mode is
' kept as a string in tsDetails.Tag. The New, Edit and Cancel buttons set it, and the save handler
' branches on it to pick UpdateQuery or InsertQuery. For the promotional grid, BeforeEdit copies
' the row's current values into form fields, and AfterEdit compares against that copy to set
' per-column change flags, so each edit relies on BeforeEdit having run first.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Special Pricing"
#End Region

#End Region

#Region "Button Events/Enable/Disable"
    ''' <summary>
    ''' Removes the selected row's date range, keyed by the value in column 4 of flxValueBased, from
    ''' five tables, then reloads the grid.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Row 0 is the header, so Rows.Count - 1 is the number of ranges. The outer check needs at
        ' least one range, and the inner check refuses when exactly one remains, so a price list
        ' never loses its last range. For example, with 2 grid rows there is 1 range and the
        ' delete is refused.
        If Me.flxValueBased.Rows.Count - 1 >= 1 Then
            Try
                If flxValueBased.Rows.Count - 1 = 1 Then
                    ' Caught by the Catch below and shown through ErrorDialog, so nothing is
                    ' deleted.
                    Throw New InvalidUserOperationException("Unable to Delete the Last Date Range for this Pricelist.")
                End If

                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Each DELETE runs and commits on its own. If a later one throws, the rows already
                ' removed from earlier tables stay deleted.
                Dim Command As New SqlClient.SqlCommand("DELETE FROM tblPricelists WHERE uidPriceBasedID = @uidPriceBasedID", cn)
                If cn.State <> ConnectionState.Open Then cn.Open()
                Command.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                Command.ExecuteNonQuery()

                Dim Command2 As New SqlClient.SqlCommand("DELETE FROM tblPricelistsCat WHERE uidPriceBasedID = @uidPriceBasedID", cn)
                If cn.State <> ConnectionState.Open Then cn.Open()
                Command2.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                Command2.ExecuteNonQuery()

                Dim Command3 As New SqlClient.SqlCommand("DELETE FROM tblPricelistsCatBuyout WHERE uidPriceBasedID = @uidPriceBasedID", cn)
                If cn.State <> ConnectionState.Open Then cn.Open()
                Command3.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                Command3.ExecuteNonQuery()

                Dim Command4 As New SqlClient.SqlCommand("DELETE FROM tblInvPrice WHERE uidPriceBasedID = @uidPriceBasedID", cn)
                If cn.State <> ConnectionState.Open Then cn.Open()
                Command4.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                Command4.ExecuteNonQuery()

                Dim Command5 As New SqlClient.SqlCommand("DELETE FROM tblPriceListsByDate WHERE uidPriceBasedID = @uidPriceBasedID", cn)
                If cn.State <> ConnectionState.Open Then cn.Open()
                Command5.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(flxValueBased(flxValueBased.RowSel, 4)))
                Command5.ExecuteNonQuery()

                If cn.State <> ConnectionState.Closed Then cn.Close()

                ' Reloads with an empty search so that all remaining ranges show.
                LoadDateGrid("")

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)

            Finally
                ' Closing is wrapped so that a failure while closing cannot escape the Finally
                ' block.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>New starts a date range after the list's last one; Edit changes the selected range.</summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        tsDetails.Tag = "New"
        ' Only New passes the date from LastUpdatedDateforPricelist. Edit and Cancel pass Nothing.
        RefreshDetails(LastUpdatedDateforPricelist())
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Needs a data row selected, because row 0 is the header.
        If flxValueBased.RowSel < 1 Then Exit Sub
        tsDetails.Tag = "Edit"
        RefreshDetails(Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        tsDetails.Tag = "Cancel"
        RefreshDetails(Nothing)
        ' The tag is cleared after the refresh. With an empty tag, a later save runs the checks
        ' but calls neither UpdateQuery nor InsertQuery.
        tsDetails.Tag = ""

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Commits any cell still being edited in every grid, so the values read and saved
            ' below include it.
            flxCashOnTender.FinishEditing()
            flxLinkByCategory.FinishEditing()
            flxLinkByItems.FinishEditing()
            flxPriceListByItem.FinishEditing()
            flxPricelistCatBuyout.FinishEditing()
            flxPricelistCategory.FinishEditing()
            flxPricing.FinishEditing()
            flxSpecialPricing.FinishEditing()
            flxValueBased.FinishEditing()

            ' Both dates are formatted without their time of day, so a start and end on the same
            ' day pass. The year-month-day text sorts in date order, which lets a plain string
            ' comparison work.
            If dtpStart.Value.ToString("yyyy-MM-dd 00:00:00") > dtpEnd.Value.ToString("yyyy-MM-dd 00:00:00") Then
                MessageBox.Show("Start Date Cannot Be After Ending Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim index As Integer = 0
            ' In Edit mode the selected row is the range being changed, so it is skipped in the
            ' overlap test. In New or Copy mode the index stays 0, the header row, so no range is
            ' skipped.
            If tsDetails.Tag = "Edit" Then index = flxValueBased.RowSel

            For i As Integer = 1 To flxValueBased.Rows.Count - 1 Step 1
                If i <> index Then
                    ' Bounds are inclusive. For an existing range from the 1st to the 10th, a new
                    ' start on the 10th is rejected.
                    If dtpStart.Value >= CType(flxValueBased.Item(i, 1), Date) And dtpStart.Value <= CType(flxValueBased.Item(i, 2), Date) Then
                        MessageBox.Show(String.Concat("Start Date Falls Within The Dates For Row (", i, ")" & vbNewLine & "Start: ", CType(flxValueBased.Item(i, 1), Date).ToString("yyyy-MM-dd"), vbNewLine & "Finish: ", CType(flxValueBased.Item(i, 2), Date).ToString("yyyy-MM-dd")), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    ElseIf dtpEnd.Value >= CType(flxValueBased.Item(i, 1), Date) And dtpStart.Value <= CType(flxValueBased.Item(i, 2), Date) Then
                        MessageBox.Show(String.Concat("Finish Date Overlaps Within The Dates For Row (", i, ")" & vbNewLine & "Start: ", CType(flxValueBased.Item(i, 1), Date).ToString("yyyy-MM-dd"), vbNewLine & "Finish: ", CType(flxValueBased.Item(i, 2), Date).ToString("yyyy-MM-dd")), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                End If
            Next

            ' Builds the set of ranges as it would be after saving. For Edit, the selected row is
            ' replaced by the picker values. For New or Copy, the new range is appended to all
            ' existing rows.
            Dim PriceListDateList = New List(Of PriceListByStartEndDate)
            Dim PriceListStartEndDate = New PriceListByStartEndDate
            If tsDetails.Tag = "Edit" Then
                index = flxValueBased.RowSel

                For i As Integer = 1 To flxValueBased.Rows.Count - 1 Step 1
                    PriceListStartEndDate = New PriceListByStartEndDate
                    If i <> index Then
                        PriceListStartEndDate.strStartDate = Convert.ToString(flxValueBased.Item(i, 1))
                        PriceListStartEndDate.strEndDate = Convert.ToString(flxValueBased.Item(i, 2))
                        PriceListDateList.Add(PriceListStartEndDate)
                    Else
                        PriceListStartEndDate.strStartDate = Convert.ToString(dtpStart.Value)
                        PriceListStartEndDate.strEndDate = Convert.ToString(dtpEnd.Value)
                        PriceListDateList.Add(PriceListStartEndDate)
                    End If
                Next
            End If

            If tsDetails.Tag = "New" OrElse tsDetails.Tag = "Copy" Then
                For i As Integer = 1 To flxValueBased.Rows.Count - 1 Step 1
                    PriceListStartEndDate = New PriceListByStartEndDate
                    PriceListStartEndDate.strStartDate = Convert.ToString(flxValueBased.Item(i, 1))
                    PriceListStartEndDate.strEndDate = Convert.ToString(flxValueBased.Item(i, 2))
                    PriceListDateList.Add(PriceListStartEndDate)
                Next
                PriceListStartEndDate = New PriceListByStartEndDate
                PriceListStartEndDate.strStartDate = Convert.ToString(dtpStart.Value)
                PriceListStartEndDate.strEndDate = Convert.ToString(dtpEnd.Value)
                PriceListDateList.Add(PriceListStartEndDate)
            End If

            ' Sorting by start date puts neighbouring ranges next to each other for the gap check.
            PriceListDateList = (From o In PriceListDateList
                                Order By Convert.ToDateTime(o.strStartDate) Ascending).ToList()

            For i As Integer = 0 To PriceListDateList.Count - 2 Step 1
                ' Subtracts the next range's start from this range's end, in whole days.
                ' Back-to-back ranges give -1, such as an end on the 10th with the next start on
                ' the 11th. A two-day gap gives -3 and triggers the prompt.
                Dim differenceOfTwoDates As Integer = CInt((Convert.ToDateTime(PriceListDateList(i).strEndDate).Date - Convert.ToDateTime(PriceListDateList(i + 1).strStartDate).Date).TotalDays)
                If differenceOfTwoDates <> -1 Then
                    ' The row number shown is the zero-based position in the sorted list, not the
                    ' grid row. Any answer other than Yes stops the save.
                    If MessageBox.Show(String.Concat("A Gap has been Detected between Pricelist Date Ranges for Row (", i, ")" & vbNewLine & "Finish: ", CType(PriceListDateList(i).strEndDate, Date).ToString("yyyy-MM-dd"), vbNewLine & "Start: ", CType(PriceListDateList(i + 1).strStartDate, Date).ToString("yyyy-MM-dd") & vbNewLine & vbNewLine & PL_MessageDisplay), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
                End If
            Next

            ' Copy is handled like New and inserts a range. Only Edit updates.
            If tsDetails.Tag = "Edit" Then
                UpdateQuery()
            ElseIf tsDetails.Tag = "New" OrElse tsDetails.Tag = "Copy" Then
                InsertQuery()
            End If

            ' Set only when the save gets past every check without returning or throwing.
            bSave = True

        Catch exVal As Exception
            ' An exception whose message is exactly "Validation Exception" is swallowed without a
            ' dialog. All others are shown.
            If exVal.Message <> "Validation Exception" Then ErrorDialog.Show(exVal, Me, False)
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Reloads the date-range grid filtered by the search box text.
        LoadDateGrid(txtSearch.Text)
    End Sub

    Private Sub txtSearchDate_TextChanged(sender As Object, e As EventArgs) Handles txtSearchDate.TextChanged
        LoadDateGrid(txtSearch.Text)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged, txtItem.TextChanged
        ' Re-runs GoodToGo on every change to the description or item text.
        GoodToGo()
    End Sub

#Region "Special Pricing"
    Private Sub flxPricelistCatBuyout_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPricelistCatBuyout.AfterEdit
        ' Sets column 4 of the edited row to 1, whichever cell was changed.
        flxPricelistCatBuyout(e.Row, 4) = 1
    End Sub

    Private Sub flxSpecialPricing_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxSpecialPricing.BeforeEdit

        Try

            ' Columns 4 to 6 hold the promotion's start, end and price. While the column 3
            ' checkbox is off, they are cleared and the edit is cancelled, so they cannot be
            ' filled in.
            If (e.Col = 4 Or e.Col = 5 Or e.Col = 6) AndAlso CType(flxSpecialPricing(e.Row, 3), Boolean) = False Then
                flxSpecialPricing(e.Row, 4) = Nothing
                flxSpecialPricing(e.Row, 5) = Nothing
                flxSpecialPricing(e.Row, 6) = Nothing
                e.Cancel = True
            End If

            ' Clears the promotion values before the checkbox is edited while it is still off.
            If e.Col = 3 AndAlso CType(flxSpecialPricing(e.Row, 3), Boolean) = False Then
                flxSpecialPricing(e.Row, 4) = Nothing
                flxSpecialPricing(e.Row, 5) = Nothing
                flxSpecialPricing(e.Row, 6) = Nothing
            End If

            ' Saves the row's values into form fields before the edit, for AfterEdit to compare
            ' against. An empty cell converts to the type's default value. A value that cannot
            ' convert jumps to the Catch, which cancels the edit.
            promotionalStatus = CType(flxSpecialPricing(e.Row, 3), Boolean)
            promotionalStartDate = CType(flxSpecialPricing(e.Row, 4), Date)
            promotionalEndDate = CType(flxSpecialPricing(e.Row, 5), Date)
            promotionalPrice = CType(flxSpecialPricing(e.Row, 6), Decimal)

        Catch ex As Exception
            e.Cancel = True

        End Try
    End Sub

    Private Sub flxSpecialPricing_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxSpecialPricing.AfterEdit
        Try

            ' Each value that differs from the saved copy sets its own flag: column 7 for status,
            ' 8 for start, 9 for end, and 10 for price.
            If promotionalStatus <> flxSpecialPricing(e.Row, 3) Then
                flxSpecialPricing(e.Row, 7) = True
            End If

            If promotionalStartDate <> flxSpecialPricing(e.Row, 4) Then
                flxSpecialPricing(e.Row, 8) = True
            End If

            If promotionalEndDate <> flxSpecialPricing(e.Row, 5) Then
                flxSpecialPricing(e.Row, 9) = True
            End If

            If promotionalPrice <> flxSpecialPricing(e.Row, 6) Then
                flxSpecialPricing(e.Row, 10) = True
            End If

            ' Turning the promotion off wipes its dates and price.
            If CType(flxSpecialPricing(e.Row, 3), Boolean) = False Then
                flxSpecialPricing(e.Row, 4) = Nothing
                flxSpecialPricing(e.Row, 5) = Nothing
                flxSpecialPricing(e.Row, 6) = Nothing
            End If

            ' Turning it on fills in the price list's own start and end dates and a price of 0.
            If e.Col = 3 AndAlso CType(flxSpecialPricing(e.Row, 3), Boolean) Then
                flxSpecialPricing(e.Row, 4) = dtpStart.Value
                flxSpecialPricing(e.Row, 5) = dtpEnd.Value
                flxSpecialPricing(e.Row, 6) = 0.0
            End If
            ' A start date before the price list's start is reset to dtpStart. A start date after
            ' the promotion's end is put back to the value saved in BeforeEdit.
            If e.Col = 4 Then
                If CType(flxSpecialPricing(e.Row, 4), Date) < dtpStart.Value Then
                    flxSpecialPricing(e.Row, 4) = dtpStart.Value
                    MessageBox.Show("Promotional Pricing Start Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                End If
                If IsNothing(flxSpecialPricing(e.Row, 5)) = False Then
                    If flxSpecialPricing(e.Row, 5) < flxSpecialPricing(e.Row, 4) Then
                        flxSpecialPricing(e.Row, 4) = promotionalStartDate
                        MessageBox.Show("Start Date cannot be after Ending Date", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    End If
                End If

            End If
            ' Mirrors the start-date checks. An end after the price list's end is reset to dtpEnd,
            ' and an end before the promotion's start is put back to the saved value.
            If e.Col = 5 Then

                If CType(flxSpecialPricing(e.Row, 5), Date) > dtpEnd.Value Then
                    flxSpecialPricing(e.Row, 5) = dtpEnd.Value
                    MessageBox.Show("Promotional Pricing End Date must be within the range of the Pricelist Dates", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                End If

                If IsNothing(flxSpecialPricing(e.Row, 4)) = False Then
                    If flxSpecialPricing(e.Row, 4) > flxSpecialPricing(e.Row, 5) Then
                        flxSpecialPricing(e.Row, 5) = promotionalEndDate
                        MessageBox.Show("End Date cannot be before Starting Date", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                    End If
                End If

            End If

        Catch ex As Exception
            ' Any conversion failure during these checks sets Cancel on the edit.
            e.Cancel = True

        End Try
    End Sub

    ''' <summary>
    ''' Also runs when either search option changes, so switching between item number and
    ''' description filters the grid again straight away.
    ''' </summary>
    Private Sub txtPromotionalSearch_TextChanged(sender As Object, e As EventArgs) Handles txtPromotionalSearch.TextChanged, optPromotionalSearchDescription.CheckedChanged, optPromotionalSearchNumber.CheckedChanged
        Try
            ' Filter Flex Grid Records by Item Number or Item Description
            Me.FilterPromotionalRecords()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region


#Region "Link By Item Events"

    ''' <summary>
    ''' Linking by item shows the item grid and enables the item selection, cost and search groups.
    ''' Linking by category hides that grid and disables those groups.
    ''' </summary>
    Private Sub optByItem_CheckedChanged(sender As Object, e As EventArgs) Handles optByItem.CheckedChanged
        flxPriceListByItem.Visible = True
        flxPricelistCategory.Visible = False
        gbItemSelection.Enabled = True
        gbItemCost.Enabled = True
        gbSearch.Enabled = True

    End Sub

    Private Sub optByCategory_CheckedChanged(sender As Object, e As EventArgs) Handles optByCategory.CheckedChanged
        flxPricelistCategory.Visible = True
        flxPriceListByItem.Visible = False
        gbItemSelection.Enabled = False
        gbItemCost.Enabled = False
        gbSearch.Enabled = False
    End Sub

    ''' <summary>
    ''' Does nothing until the grid has a blnIsMarkup column. With "Fixed %", every row gets the
    ''' same markup and price level, overwriting what was there. With other price level types, only
    ''' blank price levels are filled in.
    ''' </summary>
    Private Sub optAllItems_CheckedChanged(sender As Object, e As EventArgs) Handles optAllItems.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            If IsNothing(flxPriceListByItem.Cols("blnIsMarkup")) = False Then
                For intRowIndex As Integer = 1 To flxPriceListByItem.Rows.Count - 1
                    flxPriceListByItem(intRowIndex, "blnIsMarkup") = True
                    If cboPriceLevelType.SelectedItem = "Fixed %" Then
                        flxPriceListByItem(intRowIndex, "decMarkup") = numMarkupPrice.Value
                        flxPriceListByItem(intRowIndex, "strPriceLevel") = cboPriceLevel.SelectedItem
                    Else
                        If String.IsNullOrWhiteSpace(flxPriceListByItem(intRowIndex, "strPriceLevel")) Then
                            flxPriceListByItem(intRowIndex, "strPriceLevel") = cboPriceLevel.SelectedItem
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the markup flag, markup and price level on every row only while
    ''' IsRequiredToUnselectAllCheckbox is True. Otherwise the existing selections stay.
    ''' </summary>
    Private Sub optSpecificItems_CheckedChanged(sender As Object, e As EventArgs) Handles optSpecificItems.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            If IsNothing(flxPriceListByItem.Cols("blnIsMarkup")) = False Then ' Check The Column Exists
                If IsRequiredToUnselectAllCheckbox Then
                    For intRowIndex As Integer = 1 To flxPriceListByItem.Rows.Count - 1
                        flxPriceListByItem(intRowIndex, "blnIsMarkup") = False
                        flxPriceListByItem(intRowIndex, "decMarkup") = 0
                        flxPriceListByItem(intRowIndex, "strPriceLevel") = String.Empty
                    Next
                End If
            End If
        End If
    End Sub


#End Region

#End Region

End Class
End Namespace
