' Manages the date periods of one price list and resets the form's pricing controls. LoadDateGrid
' fills flxValueBased with the start date, finish date and active state of each period for the
' price list named in txtItem, optionally filtered by search text. RefreshControl puts the option
' controls back to their defaults and reloads the item and category grids from tblInv and
' tblInvCat. RefreshDetails fills the start and end pickers and switches between the main panel
' and the details panel according to tsDetails.Tag ("New", "Edit", "Copy" or anything else). Each
' method opens the shared connection cn itself and closes it in its Finally block.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.RennoLia

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region "New/Edit/Copy dates"

    ''' <summary>
    ''' Loads the value based / pricing list changes
    ''' </summary>
    ''' <param name="SearchText"></param>
    ''' <remarks></remarks>
    Private Sub LoadDateGrid(Optional ByVal SearchText As String = "")
        ' While a details mode is set in tsDetails.Tag and the search box holds text, the method
        ' only clears txtSearch and returns, leaving the grid unchanged.
        If (tsDetails.Tag <> "") And (txtSearch.Text.Length > 0) Then
            txtSearch.Text = ""
            Exit Sub
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Empty the date grid that contains the dates for the pricelist and its dependant
            flxValueBased.Rows.Count = 1
            ' Setting Rows.Count to 1 keeps only the fixed header row; redrawing stays off while
            ' rows are added and is switched back on in Finally, even after an error.
            flxValueBased.Redraw = False

            'the sql command to run the query.
            Dim sqlcmd As New SqlClient.SqlCommand
            Dim strSQL As String = ""

            sqlcmd.Connection = cn
            strSQL = "SELECT pd.uidPriceBasedID, pd.dteStartDate, pd.dteFinishDate, pd.bitInactive " & _
                     "FROM tblPriceListsByDate pd " & _
                     "INNER JOIN tblPricelists pl ON pd.uidPriceBasedID = pl.uidPriceBasedID " & _
                     "WHERE pl.strPricelist = @SQstrPricelist "
            ' Style 103 turns each date into dd/mm/yyyy text, so a search of "03/20" matches any
            ' period starting or finishing in March of a year beginning with 20, and "Inact"
            ' matches rows whose bitInactive is 1; the text is passed as a parameter and wrapped
            ' in % wildcards inside SQL.
            If SearchText.Length > 0 Then
                strSQL = strSQL & _
                          "AND (CONVERT(nvarchar(20), dteStartDate, 103) LIKE '%' + @SQSearch + '%' OR " & _
                          "CONVERT(nvarchar(20), dteFinishDate, 103) LIKE '%' + @SQSearch + '%' OR " & _
                          "CASE WHEN bitInactive = 1 THEN 'Inactive' ELSE 'Active' END LIKE '%' + @SQSearch + '%') "
                sqlcmd.Parameters.AddWithValue("@SQSearch", SearchText)
            End If
            strSQL = strSQL & "ORDER BY dteStartDate"


            ' create parameters for query
            If (TransactionType = ValueBased.ValueBasedCopy And txtItem.Text.Length = 0) Then
                sqlcmd.Parameters.AddWithValue("@SQstrPricelist", CType(txtItem.Tag, String))
            Else
                sqlcmd.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text)
            End If

            'populate the flex grid with all the available pricing price based dates
            sqlcmd.CommandText = strSQL
            Using SQLreader As SqlClient.SqlDataReader = sqlcmd.ExecuteReader
                With SQLreader
                    ' process results
                    While .Read
                        'Load the pricing date into the grid (row by row)
                        Dim r As Row = flxValueBased.Rows.Add
                        ' Column 0 stays empty; 1 is the start date as a Date, 2 the finish date
                        ' converted to text, 3 the Active/Inactive label, 4 uidPriceBasedID and 5
                        ' the raw inactive flag. RefreshDetails reads columns 1 and 2 back with
                        ' CDate.
                        r(1) = CDate(.Item(1))
                        r(2) = CStr(.Item(2))
                        If CBool(.Item(3)) = False Then
                            r(3) = "Active"
                        Else
                            r(3) = "Inactive"
                        End If
                        r(4) = .Item(0)
                        r(5) = CBool(.Item(3))

                    End While
                    .Close()
                End With
            End Using

        Catch ex As Exception
            ' The error is shown but not rethrown, so rows read before the failure stay in the
            ' grid.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally

            flxValueBased.Redraw = True

            'close the sql conection
            Try
                ' Errors while closing are swallowed so the Finally block cannot raise.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Resize the rows.
        Me.flxValueBased.AutoSizeRows()

        ' Runs whether or not the load succeeded.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Reloads all the controls to the defaults
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshControl()


        ' Resets the option, check and numeric controls to fixed defaults, including a 10 percent
        ' value in nudPercent.
        optOnePL.Checked = True
        chkUpdateSellingPrice.Checked = False
        chkOnlySellingPriceIncrease.Checked = False
        chkShowZeroSellingPrice.Checked = False

        optList.Checked = True
        flxPricelistCategory.Enabled = False

        chkInactive.Checked = False

        nudPercent.Value = 10
        chkCalcOnlySellingPriceIncrease.Checked = False
        optCalcSellingPrice.Checked = True

        cboDirection.SelectedIndex = 0

        ' PL_InvSortDescription picks both the search option and the ORDER BY of all three item
        ' queries below, so every item grid is sorted the same way.
        If Not mSystemVariables.PL_InvSortDescription Then
            optSearchNumber.Checked = True
        Else
            optSearchDescription.Checked = True
        End If

        optOne.Checked = True

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            flxPricingCopy.Redraw = False
            flxPricingCopy.Rows.Count = 1
            ' Items with intType 5 or bitInactive set are left out. Column 2 shows decLastPPUnit
            ' formatted in the home currency, column 9 holds decSellFromStock, and columns 3 to 6,
            ' 8, 10 and 11 start at zero.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc, strCategory, decSellFromStock, decLastPPUnit FROM tblInv WHERE (intType <> 5) AND (bitInactive = 0)", cn)
            If Not mSystemVariables.PL_InvSortDescription Then
                sqlCmd.CommandText += " ORDER BY strPartNumber"
            Else
                sqlCmd.CommandText += " ORDER BY strDesc"
            End If
            Using rs As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                While rs.Read
                    Dim r As Row = flxPricingCopy.Rows.Add
                    r(0) = CStr((rs(0)))
                    r(1) = CStr((rs(1)))
                    r(2) = oCurrencyFormat.FormatNumberToCurrency(CDec(rs(4)), PL_HomeCurrencyCode)
                    r(3) = CDec(0)
                    r(4) = CDec(0)
                    r(5) = CDec(0)
                    r(6) = CDec(0)
                    r(7) = CStr((rs(2)))
                    r(8) = 0
                    r(9) = CDec(rs(3))
                    r(10) = CDec(0)
                    r(11) = CDec(0)
                End While
                rs.Close()
            End Using

            cboCategory.Items.Clear()
            ' "ALL" is added first, so the later SelectedIndex = 0 selects it.
            cboCategory.Items.Add("ALL")
            flxPricelistCatBuyout.Redraw = False
            flxPricelistCatBuyout.Rows.Count = 1
            Dim sqlCmdCat As New SqlClient.SqlCommand("SELECT strCategory, strDesc FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using rs As SqlClient.SqlDataReader = sqlCmdCat.ExecuteReader
                While rs.Read
                    Dim c As Row = flxPricelistCatBuyout.Rows.Add
                    c(1) = CStr(rs(0))
                    c(2) = CStr(rs(1))
                    c(3) = CDec(0)
                    cboCategory.Items.Add(CStr(rs(0)))
                End While
                rs.Close()
            End Using

            flxSpecialPricing.Rows.Count = 1
            Dim sqlCmdSpecial As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (intType <> 5) AND (bitInactive = 0)", cn)
            If Not mSystemVariables.PL_InvSortDescription Then
                sqlCmdSpecial.CommandText += " ORDER BY strPartNumber"
            Else
                sqlCmdSpecial.CommandText += " ORDER BY strDesc"
            End If

            ' The grid is sized to the same number of data rows as flxPricingCopy and then filled
            ' by index from 1, just below the header; this depends on the query using the same
            ' filter and sort as the flxPricingCopy query so both return the same rows in the same
            ' order.
            flxSpecialPricing.Rows.Add(flxPricingCopy.Rows.Count - 1)
            Dim i As Integer = 1
            Using rs As SqlClient.SqlDataReader = sqlCmdSpecial.ExecuteReader
                While rs.Read
                    Dim s As Row = flxSpecialPricing.Rows(i)
                    s(0) = CStr(rs("strPartNumber"))
                    s(1) = CStr(rs("strDesc"))
                    s(2) = CDec(0)
                    s(3) = False
                    s(4) = Nothing
                    s(5) = Nothing
                    s(6) = Nothing
                    s(7) = False
                    s(8) = False
                    s(9) = False
                    s(10) = False
                    s(11) = Nothing
                    s(12) = Nothing
                    s(13) = Nothing
                    s(14) = Nothing
                    i = i + 1
                End While
                rs.Close()
            End Using

            flxCashOnTender.Rows.Count = 1
            Dim sqlCmdCOT As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (intType <> 5) AND (bitInactive = 0)", cn)
            If Not mSystemVariables.PL_InvSortDescription Then
                sqlCmdCOT.CommandText += " ORDER BY strPartNumber"
            Else
                sqlCmdCOT.CommandText += " ORDER BY strDesc"
            End If

            ' Sized and filled the same way as flxSpecialPricing, so it has the same row count and
            ' order as flxPricingCopy.
            flxCashOnTender.Rows.Add(flxPricingCopy.Rows.Count - 1)
            Dim j As Integer = 1
            Using rs As SqlClient.SqlDataReader = sqlCmdCOT.ExecuteReader
                While rs.Read
                    Dim s As Row = flxCashOnTender.Rows(j)
                    s(0) = CStr(rs("strPartNumber"))
                    s(1) = CStr(rs("strDesc"))
                    s(2) = CDec(0)
                    s(3) = False
                    s(4) = Nothing
                    s(5) = Nothing
                    s(6) = Nothing
                    j = j + 1
                End While
                rs.Close()
            End Using

            flxPricelistCategory.Enabled = False
            cboCategory.SelectedIndex = 0

            ' Reached only when every load above succeeded.
            SetPriceAutoUpdateData()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            flxPricingCopy.Redraw = True
            flxPricelistCategory.Redraw = True
            flxPricelistCatBuyout.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the latest dteFinishDate recorded for the price list in txtItem, as text. MAX over
    ''' no rows gives DBNull, which Convert.ToString turns into an empty string; an empty txtItem
    ''' returns an empty string without querying. With no Catch, query errors reach the caller after
    ''' the connection is closed.
    ''' </summary>
    Private Function LastUpdatedDateforPricelist() As String
        If String.IsNullOrEmpty(txtItem.Text) <> True Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim LatestDate As String = String.Empty

                Dim dteCmd As New SqlClient.SqlCommand("select max(dteFinishDate) from tblPriceListsByDate where strPricelist = @SQstrPricelist", cn)
                dteCmd.Parameters.AddWithValue("@SQstrPricelist", txtItem.Text)
                LatestDate = Convert.ToString(dteCmd.ExecuteScalar())
                Return LatestDate
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Shows the start and end date on the details panels.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshDetails(Optional ByVal strNewEndDate As String = Nothing)

        Dim strLastUpdatedDate As String

        Try

            ' MaxDate is set before any Value so the values assigned below fall inside the allowed
            ' range.
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpEnd.MaxDate = mSystemVariables.PL_MaxDate

            txtSearch.Text = ""
            txtPromotionalSearch.Text = ""

            ' For a new or copied period, the start and end are worked out from the year end and
            ' an optional previous end date E. If the year ends on day Y, the default end is Y
            ' plus one year. With no E, the range runs from PL_MinDate to that default. With E,
            ' the start is E plus one day; if that start is later than the default end, the end
            ' becomes E plus one year instead.
            If tsDetails.Tag = "New" OrElse tsDetails.Tag = "Copy" Then
                'Populate the next default date
                strLastUpdatedDate = String.Empty
                ' Comparing a String with Nothing treats Nothing as an empty string, so an empty
                ' strNewEndDate is ignored too.
                If strNewEndDate <> Nothing Then
                    strLastUpdatedDate = strNewEndDate
                End If
                Dim defaultStartDate As Date = CDate(mSysVariables.dteCurrentYearEnds).AddYears(1)
                If String.IsNullOrEmpty(strLastUpdatedDate) = True Then
                    dtpStart.Value = mSystemVariables.PL_MinDate
                    dtpEnd.Value = defaultStartDate
                Else
                    ' Text that cannot be read as a date raises here, and the Catch below then
                    ' sets both pickers to the session date.
                    Dim dteLUD As Date = Convert.ToDateTime(strLastUpdatedDate)
                    If dteLUD.AddDays(1) > defaultStartDate Then
                        defaultStartDate = dteLUD.AddYears(1)
                    End If
                    dtpStart.Value = dteLUD.AddDays(1)
                    dtpEnd.Value = defaultStartDate
                End If

            Else
                ' In Edit or any other mode, both dates come from columns 1 and 2 of the selected
                ' row of flxValueBased; a missing or non-date value falls into the Catch.
                dtpStart.Value = CDate(flxValueBased.Item(flxValueBased.RowSel, 1))
                dtpEnd.Value = CDate(flxValueBased.Item(flxValueBased.RowSel, 2))
            End If
        Catch
            ' The fallback resets both pickers' MinDate and MaxDate before setting their values to
            ' the session date, so that assignment stays inside the allowed range.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpEnd.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpEnd.MaxDate = mSystemVariables.PL_MaxDate
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpEnd.Value = mSysVariables.dteSessionDate
        End Try

        ' The toolstrip is hidden while its buttons change visibility and shown again at the end.
        tsDetails.Hide()

        Select Case tsDetails.Tag
            ' Editing modes hide the new/edit/delete and search items, show Save and Cancel,
            ' disable the price-including-tax group and the bottom panel, and replace pnlMain with
            ' pnlDetails filling the form; optList is forced back on.
            Case "New", "Edit", "Copy"
                btnNew.Visible = False
                btnEdit.Visible = False
                btnDelete.Visible = False
                ToolStripSeparator1.Visible = False
                ToolStripSeparator2.Visible = False
                lblSearch.Visible = False
                txtSearchDate.Visible = False
                btnSearch.Visible = False
                btnSave.Visible = True
                btnCancel.Visible = True

                gbxPricelistIncTax.Enabled = False
                pnlBottom.Enabled = False
                pnlMain.Visible = False

                pnlDetails.Dock = DockStyle.Fill
                pnlDetails.Visible = True

                optList.Checked = True
            ' Any other tag value, including an empty one, restores the list view with pnlMain
            ' filling the form.
            Case Else
                btnSave.Visible = False
                btnCancel.Visible = False
                btnNew.Visible = True
                btnEdit.Visible = True
                btnDelete.Visible = True
                ToolStripSeparator1.Visible = True
                ToolStripSeparator2.Visible = True
                lblSearch.Visible = True
                txtSearchDate.Visible = True
                btnSearch.Visible = True

                gbxPricelistIncTax.Enabled = True
                pnlBottom.Enabled = True
                pnlDetails.Visible = False

                pnlMain.Dock = DockStyle.Fill
                pnlMain.Visible = True
        End Select

        tsDetails.Show()

    End Sub

#End Region

End Class
End Namespace
