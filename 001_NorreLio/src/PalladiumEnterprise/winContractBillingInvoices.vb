' Looks up the unit price of one item on a given price list as of a document date.
' GetPricebyDocDate queries date-ranged price lists joined to item prices and loads every matching
' row into PriceListByStartEndDate objects. It then picks the earliest-starting row whose range
' covers the date. It returns that row's promotional price when a promotion applies, otherwise its
' selling price. It uses the class's shared connection cn, opening it if needed and leaving it
' open.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for winContractBillingInvoices.xaml
''' </summary>
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Returns Nothing when no row matches, so callers must treat a missing price differently from
    ''' a price of zero.
    ''' </summary>
    Public Function GetPricebyDocDate(strPartNumber As String, dteDocDate As DateTime, strPriceList As String) As Nullable(Of Decimal)
        Dim decItemPrice As Nullable(Of Decimal) = Nothing

        Dim _PricelistbystartEnddate = New List(Of PriceListByStartEndDate)
        Dim PricelistbystartEnddate = New PriceListByStartEndDate

        ' cn is shared across the window; it is opened on demand and not closed here, so later
        ' calls reuse the open connection.
        If Not cn.State = ConnectionState.Open Then
            cn.Open()
        End If

        ' The input is matched against the part number and both barcodes, and the date filter is
        ' inclusive at both ends; ordering by start date decides which overlapping list wins in
        ' the loop below.
        Dim SQL As New SqlCommand("SELECT tblPriceListsByDate.uidPriceBasedID ,tblPriceListsByDate.strPricelist ,tblPriceListsByDate.dteStartDate ,tblPriceListsByDate.dteFinishDate ,tblInvPrice.decSelling AS SellingPrice ,tblInvPrice.bitPromotionalPricing AS IsPromotionalPrice ,ISNULL(tblInvPrice.decPromotionalPrice, 0) AS PromotionalPrice ,tblInvPrice.dtePromotionalStartDate AS PromotionalStartDate ,tblInvPrice.dtePromotionalEndDate AS PromotionalEndDate FROM tblPriceListsByDate (NOLOCK) INNER JOIN tblInvPrice (NOLOCK) ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID INNER JOIN tblInv (NOLOCK) ON tblInvPrice.strPartNumber = tblInv.strPartNumber WHERE (tblInv.strPartNumber = @SQstrPartNumber OR tblInv.strBarCode = @SQstrPartNumber OR tblInv.strBarCode2 = @SQstrPartNumber) AND tblInvPrice.strPricelist = @SQstrPriceList AND @SQDocDate >= tblPriceListsByDate.dteStartDate AND @SQDocDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)

        SQL.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        SQL.Parameters.AddWithValue("@SQstrPriceList", strPriceList)
        SQL.Parameters.AddWithValue("@SQDocDate", dteDocDate)

        Using RSPricelistbystartEnddate As SqlDataReader = SQL.ExecuteReader
            While RSPricelistbystartEnddate.Read
                PricelistbystartEnddate = New PriceListByStartEndDate

                PricelistbystartEnddate.strGuid = Convert.ToString(RSPricelistbystartEnddate(0))
                PricelistbystartEnddate.strPricelist = Convert.ToString(RSPricelistbystartEnddate(1))
                PricelistbystartEnddate.strStartDate = Convert.ToString(RSPricelistbystartEnddate(2))
                PricelistbystartEnddate.strEndDate = Convert.ToString(RSPricelistbystartEnddate(3))
                PricelistbystartEnddate.decPrice = Convert.ToDecimal(RSPricelistbystartEnddate("SellingPrice"))
                ' A NULL flag turns into an empty string, so it counts as not promotional.
                If String.IsNullOrWhiteSpace(RSPricelistbystartEnddate("IsPromotionalPrice").ToString) Then
                    PricelistbystartEnddate.bitPromotionalPricing = False
                Else
                    PricelistbystartEnddate.bitPromotionalPricing = Convert.ToBoolean(RSPricelistbystartEnddate("IsPromotionalPrice"))
                End If
                ' The query already turns a NULL promotional price into 0 with ISNULL, so in
                ' practice the else branch runs.
                If String.IsNullOrEmpty(RSPricelistbystartEnddate("PromotionalPrice").ToString) Then
                    PricelistbystartEnddate.decPromotionalPrice = 0D
                Else
                    PricelistbystartEnddate.decPromotionalPrice = Convert.ToDecimal(RSPricelistbystartEnddate("PromotionalPrice"))
                End If
                ' A NULL promotional start or end date is stored as Nothing.
                PricelistbystartEnddate.dtePromotionalStartDate = IIf(String.IsNullOrWhiteSpace(RSPricelistbystartEnddate("PromotionalStartDate").ToString), Nothing, RSPricelistbystartEnddate("PromotionalStartDate"))
                PricelistbystartEnddate.dtePromotionalEndDate = IIf(String.IsNullOrWhiteSpace(RSPricelistbystartEnddate("PromotionalEndDate").ToString), Nothing, RSPricelistbystartEnddate("PromotionalEndDate"))

                _PricelistbystartEnddate.Add(PricelistbystartEnddate)

            End While
            RSPricelistbystartEnddate.Close()
        End Using

        For Each itemPricelistbystartEnddate As PriceListByStartEndDate In _PricelistbystartEnddate
            ' List start and finish dates were kept as strings and are parsed back here before
            ' comparing.
            Dim dtestart = Convert.ToDateTime(itemPricelistbystartEnddate.strStartDate)
            Dim dteend = Convert.ToDateTime(itemPricelistbystartEnddate.strEndDate)

            ' Repeats the SQL date filter on the parsed values. For example, a document on day 15
            ' in a list spanning days 1 to 31, flagged promotional with a window of days 10 to 20,
            ' returns the promotional price. On day 25 the promotion window fails and the selling
            ' price is returned.
            If dtedocdate >= dtestart AndAlso dtedocdate <= dteend Then
                If (itemPricelistbystartEnddate.bitPromotionalPricing = True AndAlso Not IsNothing(itemPricelistbystartEnddate.decPromotionalPrice)) Then
                    If dtedocdate >= itemPricelistbystartEnddate.dtePromotionalStartDate AndAlso dtedocdate <= itemPricelistbystartEnddate.dtePromotionalEndDate Then
                        decItemPrice = itemPricelistbystartEnddate.decPromotionalPrice
                        Exit For
                    End If
                End If

                ' Reached when the row is not promotional or the date is outside its promotion
                ' window; the first covering row ends the search either way.
                decItemPrice = itemPricelistbystartEnddate.decPrice
                Exit For
            End If
        Next

        Return decItemPrice
    End Function

End Class
End Namespace
