' Lets the user pick a price list and one of its date ranges, then loads that range's items into
' two grids for a price update. The load handler fills the price-list box and selects a list. Each
' change of selection lists that list's date ranges from tblPriceListsByDate. RefreshForm then
' reads tblInvPrice joined to tblInv into the visible selling grid and its copy, row for row.
' strPricelist, set on every selection change, is the name both the range query and the OK save
' use. Each read opens the form's shared connection cn and closes it again afterwards.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names the grids' columns once and fills the price-list box with the active price lists,
    ''' showing the one the form was opened with (REGULAR when none was named).
    ''' </summary>
    Private Sub frmInvPricelistUpdaterSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The margin/markup box starts on its first entry before any handler reads it.
            cboMarginMarkup.SelectedIndex = 0
            ' Column names must exist before rows are added, because RefreshForm addresses every
            ' cell by these names.
            SetColumnNameForFlexGrid()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only active price lists, in name order, are offered.
            Using dr As SqlDataReader = New SqlCommand("SELECT strPricelist FROM tblPriceData WHERE bitInactive = 0 ORDER BY strPricelist", cn).ExecuteReader()
                Do While dr.Read
                    cboPricelist.Items.Add(CStr(dr(0)))
                Loop
            End Using
            If cn.State <> ConnectionState.Closed Then cn.Close()
            ' The connection is already closed here, so the SelectedIndexChanged this assignment
            ' fires reopens cn itself to list the date ranges.
            cboPricelist.SelectedItem = If(String.IsNullOrEmpty(strPricelistSelected), DefaultPricelist, strPricelistSelected)
            ' The flag is set only after the first selection and its date ranges are in place.
            bIsFromLoad = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the chosen price list and lists its date ranges, as the pricing report's setup lists
    ''' them.
    ''' </summary>
    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        ' Taken before the Try, so strPricelist follows the box even when the date read fails; OK
        ' passes this name to the save.
        strPricelist = cboPricelist.Text
        Try
            Dim lstDates As New List(Of PriceListByDate)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Ranges come oldest first, so that is the order the date box lists them in.
            Dim com As New SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQstrPricelist order by dteStartDate", cn)
            com.Parameters.AddWithValue("@SQstrPricelist", strPricelist)
            Using dr As SqlDataReader = com.ExecuteReader
                Do While dr.Read
                    ' The display text reuses the strPricelist property: the start and finish
                    ' dates as two-digit day, short month name and two-digit year, joined by " -
                    ' ". The value is the range id as a string.
                    lstDates.Add(New PriceListByDate With {.uidPriceBasedID = Convert.ToString(dr(0)), .strPricelist = Convert.ToDateTime(dr(1)).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(dr(2)).ToString("dd-MMM-yy")})
                Loop
            End Using
            ' Binding a non-empty list selects its first range; an empty list leaves SelectedItem
            ' Nothing, which RefreshForm checks for.
            cboPricelistByDate.DataSource = lstDates
            cboPricelistByDate.DisplayMember = "strPricelist"
            cboPricelistByDate.ValueMember = "uidPriceBasedID"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen price list's items for the chosen date range into the selling grid and its
    ''' working copy, which UpdatePricelist_Selling saves: the price now is both the old and the new
    ''' selling price, and the range's estimated costs both the old and the new costs.
    ''' </summary>
    Private Sub RefreshForm()
        ' With no range selected, both grids keep their current rows.
        If cboPricelistByDate.SelectedItem Is Nothing Then Exit Sub
        ' A row count of 1 keeps only the header row, so lines from an earlier load are cleared
        ' from both grids.
        flxSelling.Rows.Count = 1
        flxSellingCopy.Rows.Count = 1
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Items of intType 5 and inactive items are left out. A missing sell unit counts as 1
            ' and missing costs count as 0. Rows are sorted by description or by item number
            ' according to PL_InvSortDescription.
            Dim cmd As New SqlCommand("SELECT tblInvPrice.strPartNumber, tblInv.strDesc, ISNULL(tblInv.strCategory, '') AS strCategory, ISNULL(tblInv.decLastPPUnit, 0) AS decLastPPUnit, ISNULL(tblInv.decSellFromStock, 1) AS decSellFromStock" _
                                      & ", ISNULL(tblInvPrice.decSelling, 0) AS decSelling, ISNULL(tblInvPrice.decEstLocalCost, 0) AS decEstLocalCost, ISNULL(tblInvPrice.decEstImportCost, 0) AS decEstImportCost" _
                                      & " FROM tblInvPrice INNER JOIN tblInv ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                                      & " WHERE tblInvPrice.strPricelist = @SQPricelist AND tblInvPrice.uidPriceBasedID = @SQuidPriceBasedID AND tblInv.intType <> 5 AND tblInv.bitInactive = 0" _
                                      & If(PL_InvSortDescription, " ORDER BY tblInv.strDesc", " ORDER BY tblInvPrice.strPartNumber"), cn)
            cmd.Parameters.AddWithValue("@SQPricelist", strPricelist)
            cmd.Parameters.AddWithValue("@SQuidPriceBasedID", DirectCast(cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Each reader row is written to both grids in turn, so row n of the copy
                    ' always matches row n of the visible grid.
                    For Each flx As C1FlexGrid In {flxSelling, flxSellingCopy}
                        Dim r As Row = flx.Rows.Add()
                        r("Number") = CStr(dr("strPartNumber"))
                        r("Description") = CStr(dr("strDesc"))
                        r("Category") = CStr(dr("strCategory"))
                        r("Sell Unit") = CDec(dr("decSellFromStock"))
                        ' Last cost per sell unit: a last received cost of 2.50 per stock unit
                        ' times a sell unit of 12 gives 30.
                        r("Last Rec Cost") = CDec(dr("decLastPPUnit")) * CDec(dr("decSellFromStock"))
                        ' Price per stock unit: a selling price of 30 divided by a sell unit of 12
                        ' gives 2.50.
                        r("Price (Stock Unit)") = CDec(dr("decSelling")) / CDec(dr("decSellFromStock"))
                        ' The old-price column has a different name in each grid.
                        r(If(flx Is flxSelling, "Old Selling", "OLD SELLING PRICE")) = CDec(dr("decSelling"))
                        r("New Selling Price") = CDec(dr("decSelling"))
                        r("Price Increase %") = 0D
                        r("Old Local Cost") = CDec(dr("decEstLocalCost"))
                        r("New Local Cost") = CDec(dr("decEstLocalCost"))
                        r("Old Import Cost") = CDec(dr("decEstImportCost"))
                        r("New Import Cost") = CDec(dr("decEstImportCost"))
                        ' Only the copy has the Flg column, and every row starts at 0.
                        If flx Is flxSellingCopy Then r("Flg") = 0
                        ' The row's own index in its grid, so the first data row gets 1.
                        r("ItemIndex") = flx.Rows.Count - 1
                    Next
                Loop
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Saves under the price list last chosen in the box.
        UpdatePricelist_Selling(strPricelist)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without saving anything.
        Me.Close()
    End Sub

End Class
End Namespace
