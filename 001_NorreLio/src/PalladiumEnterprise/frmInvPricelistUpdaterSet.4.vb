' Loads pricelist data for the form from SQL Server through the shared connection cn.
' BinPriceListData queries price rows for periods inside a date range, each paired with the same
' part's costs and selling from the pricelist's preceding period. It then appends one
' flxPLSellingCopy grid row per result with derived markups and margins. GetAllDateforPriceList
' fills lstPricelist with active periods whose start and finish equal the two date pickers. Both
' rely on form state kept outside these methods: cn, the grids, PL_InvSortDescription and the
' running counter iCountPLSellingCopy.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Used to store the name of the selected pricelist

#End Region


#Region "Data Manipulation"

    ''' <summary>
    ''' Appends rows to flxPLSellingCopy without clearing it first. Each row is one price row whose
    ''' period lies within dteFromDate to dteToDate, optionally limited to strSelectedPriceList. The
    ''' row pairs the period's estimated costs and selling with the preceding period's values, and
    ''' margin and markup are worked out against both.
    ''' </summary>
    Private Sub BinPriceListData(ByVal strSelectedPriceList As String, ByVal dteFromDate As Date, ByVal dteToDate As Date)

        Dim cmdGetData As New SqlCommand
        cmdGetData.CommandText =
            "SELECT tblInvPrice.strPartNumber" _
            & ", tblInv.strDesc " _
            & ",tblInv.decLastPPUnit" _
            & ",tblInv.decBuyToStock" _
            & ",tblInvPrice.decSelling "

        cmdGetData.CommandText &= " ,tblInv.strCategory "
        cmdGetData.CommandText &= ",tblInvPrice.strPricelist "
        cmdGetData.CommandText &= ",tblInv.decSellFromStock "
        ' Markup is the preferred vendor's local price raised by the landed cost factor as a
        ' percentage, e.g. 8 with factor 25 gives 8 * 125 / 100 = 10; with no vendor row both
        ' ISNULLs give 0.
        cmdGetData.CommandText &= ",(ISNULL(tblInvVend.decLocalPrice, 0) * ((ISNULL(tblInvVend.decLandedCostFactor, 0) + 100) / 100)) AS Markup "
        cmdGetData.CommandText &= ",tblInvPrice.uidPriceBasedID "
        cmdGetData.CommandText &= ",tblInvPrice.decEstLocalCost "
        cmdGetData.CommandText &= ",tblInvPrice.decEstImportCost "

        ' The innermost TOP 1 finds the start date of this row's own period. The middle TOP 1
        ' picks, among periods of the same pricelist, the one with the latest start strictly
        ' before it, i.e. the preceding period. The outer select then reads this part's cost in
        ' that period; no earlier period or no row for the part there yields 0.
        cmdGetData.CommandText &= ",ISNULL(( "
        cmdGetData.CommandText &= "Select decEstLocalCost As oldLocalCost "
        cmdGetData.CommandText &= "FROM tblInvPrice t "
        cmdGetData.CommandText &= "WHERE t.strPricelist = tblInvPrice.strPricelist "
        cmdGetData.CommandText &= "And t.strPartNumber = tblInv.strPartNumber "
        cmdGetData.CommandText &= "And t.uidPriceBasedID = ( "
        cmdGetData.CommandText &= "SELECT TOP 1 uidPriceBasedID "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE dteStartDate < ( "
        cmdGetData.CommandText &= "Select TOP 1 dteStartDate "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE uidPriceBasedID = tblInvPrice.uidPriceBasedID  "
        cmdGetData.CommandText &= " order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= " And tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist  order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ", 0) "
        cmdGetData.CommandText &= "'oldLocalCost' "

        cmdGetData.CommandText &= ", "

        ' Same preceding-period lookup as oldLocalCost, returning the estimated import cost
        ' instead.
        cmdGetData.CommandText &= "ISNULL((SELECT decEstImportCost AS oldImportCost "
        cmdGetData.CommandText &= "FROM tblInvPrice t "
        cmdGetData.CommandText &= "WHERE t.strPricelist = tblInvPrice.strPricelist "
        cmdGetData.CommandText &= "AND t.strPartNumber = tblInv.strPartNumber "
        cmdGetData.CommandText &= "And t.uidPriceBasedID = ("
        cmdGetData.CommandText &= "SELECT TOP 1 uidPriceBasedID "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE dteStartDate < ( "
        cmdGetData.CommandText &= "Select TOP 1 dteStartDate "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE uidPriceBasedID = tblInvPrice.uidPriceBasedID  "
        cmdGetData.CommandText &= " order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= "And tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist  "
        cmdGetData.CommandText &= " order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ",0)	 "
        cmdGetData.CommandText &= "'oldImportCost' "

        ' Same preceding-period lookup again, returning the selling price as decSellingOld, which
        ' later fills OLD SELLING PRICE.
        cmdGetData.CommandText &= ",ISNULL(( "
        cmdGetData.CommandText &= "SELECT decSelling "
        cmdGetData.CommandText &= "FROM tblInvPrice t "
        cmdGetData.CommandText &= "WHERE t.strPricelist = tblInvPrice.strPricelist "
        cmdGetData.CommandText &= "And t.strPartNumber = tblInv.strPartNumber "
        cmdGetData.CommandText &= "AND t.uidPriceBasedID = ( "
        cmdGetData.CommandText &= "Select TOP 1 uidPriceBasedID "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE dteStartDate < ( "
        cmdGetData.CommandText &= "SELECT TOP 1 dteStartDate "
        cmdGetData.CommandText &= "FROM tblPriceListsByDate "
        cmdGetData.CommandText &= "WHERE uidPriceBasedID = tblInvPrice.uidPriceBasedID  "
        cmdGetData.CommandText &= " order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= "And tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist  "
        cmdGetData.CommandText &= " order by dteStartDate desc "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ") "
        cmdGetData.CommandText &= ",0)	 decSellingOld "

        cmdGetData.CommandText &= "FROM tblInvPrice "
        cmdGetData.CommandText &= "INNER JOIN tblInv On tblInv.strPartNumber = tblInvPrice.strPartNumber "
        cmdGetData.CommandText &= "INNER JOIN tblPriceData ON tblInvPrice.strPricelist = tblPriceData.strPricelist "
        ' INNER JOINs drop any price row whose part, pricelist header or period row is missing.
        cmdGetData.CommandText &= "INNER JOIN tblPriceListsByDate On tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID "

        ' The LEFT JOIN takes only the preferred vendor row, so an item with no vendor row, or
        ' with no preferred one, is still listed.
        cmdGetData.CommandText &= "LEFT JOIn tblInvVend On tblInv.strPartNumber = tblInvVend.strPartNumber AND tblInvVend.bitPreferred = 1 "
        cmdGetData.CommandText &= "WHERE "
        ' Excludes items of type 5 and any inactive pricelist or inactive item.
        cmdGetData.CommandText &= "(tblInv.intType <> 5) "
        cmdGetData.CommandText &= "AND (tblPriceData.bitInactive = 0) "
        cmdGetData.CommandText &= "And (tblInv.bitInactive = 0) "
        ' Rows with no matched vendor have NULL bitPreferred, so ISNULL keeps them.
        cmdGetData.CommandText &= "AND ISNULL(tblInvVend.bitPreferred, 1) = 1 "

        ' The whole period must fit in the range: a period starting inside it but finishing after
        ' dteToDate is left out.
        cmdGetData.CommandText &= "And (tblPriceListsByDate.dteStartDate >= @SQDateFrom  and tblPriceListsByDate.dteFinishDate  <= @SQDateTo) "

        'Get selected pricelists only 
        If Not String.IsNullOrEmpty(strSelectedPriceList) AndAlso flxPricelist.Rows.Count > 1 Then
            ' Added only when a name is given and flxPricelist has more than one row; otherwise
            ' every pricelist in the range is returned.
            cmdGetData.CommandText &= "And tblInvPrice.strPricelist = @SQPriceList "
            cmdGetData.Parameters.AddWithValue("@SQPriceList", strSelectedPriceList)
        End If

        ' Rows always group by pricelist; PL_InvSortDescription picks description over part number
        ' as the second key.
        If PL_InvSortDescription = False Then
            cmdGetData.CommandText &= " ORDER BY tblInvPrice.strPricelist, tblInvPrice.strPartNumber"
        Else
            cmdGetData.CommandText &= " ORDER BY tblInvPrice.strPricelist, tblInv.strDesc"
        End If

        cmdGetData.Parameters.AddWithValue("@SQDateFrom", dteFromDate)
        cmdGetData.Parameters.AddWithValue("@SQDateTo", dteToDate)

        Dim adpGetPL As New SqlDataAdapter
        Dim tblPL As DataTable
        Dim dsPL As DataSet
        cmdGetData.Connection = cn

        ' CommandTimeout reuses the connection's timeout value, in seconds, for this query.
        cmdGetData.CommandTimeout = cn.ConnectionTimeout
        adpGetPL.SelectCommand = cmdGetData
        dsPL = New DataSet
        tblPL = New DataTable
        ' Fill opens cn itself when it is closed and closes it again afterwards.
        adpGetPL.Fill(dsPL)


        If Not IsNothing(dsPL) And dsPL.Tables.Count > 0 And dsPL.Tables(0).Rows.Count > 0 Then
            For Each drw As DataRow In dsPL.Tables(0).Rows

                Dim r As C1.Win.C1FlexGrid.Row

                ' Rows are added after whatever the grid already holds, so repeated calls
                ' accumulate.
                r = flxPLSellingCopy.Rows.Add()

                r("Number") = CStr(drw("strPartNumber"))
                r("Description") = CStr(drw("strDesc"))

                ' Per-unit receiving cost scaled by the sell unit, e.g. 0.50 * 12 = 6.00.
                Dim decLastReceivingCost As Decimal = CDec(drw("decLastPPUnit")) * CDec(drw("decSellFromStock"))

                r("Last Rec Cost") = decLastReceivingCost


                ' decOldSelling is the selling of the row's own period, and every margin and
                ' markup below is measured against it.
                Dim decOldSelling As Decimal = CDec(drw("decSelling"))

                r("Old Local Cost") = CDec(drw("oldLocalCost"))
                r("Old Import Cost") = CDec(drw("oldImportCost"))

                ' Selling divided back to one stock unit, e.g. 6.00 with sell unit 12 gives 0.50.
                r("Price (Stock Unit)") = CDec(decOldSelling / drw("decSellFromStock"))
                ' The new selling price starts out as the current period's selling; the preceding
                ' period's selling goes to OLD SELLING PRICE instead.
                r("New Selling Price") = decOldSelling

                Dim decOldLocalCost As Decimal = CDec(drw("oldLocalCost"))

                Dim decOldImportCost As Decimal = CDec(drw("oldImportCost"))


                ' A selling price below the cost gives 0. A selling price equal to the cost, or
                ' both at zero, gives 0. Example: selling 0.24 and cost 0.12 give (1 - 0.5) *
                ' 100 = 50.
                Dim decOldMarginLC As Decimal
                'Calculate Margin % = 1 – (Cost / Selling) i.e 24% = 1- (.12/.24)
                If decOldSelling > 0 And decOldSelling - decOldLocalCost > 0 Then
                    decOldMarginLC = (1 - (decOldLocalCost / decOldSelling)) * 100
                ElseIf decOldSelling - decOldLocalCost <= 0 Then
                    decOldMarginLC = 0
                Else
                    ' Reached only when selling is zero or negative yet still above the cost,
                    ' which needs a negative cost.
                    decOldMarginLC = 100
                End If
                ' Rounded to four places, e.g. (1 - 0.07 / 0.09) * 100 = 22.2222...
                decOldMarginLC = Math.Round(decOldMarginLC, 4)

                ' A zero cost with a positive selling price falls to the last branch and gives
                ' 100. A cost equal to the selling price gives 0. Example: (0.24 / 0.12 - 1) * 100
                ' = 100.
                Dim decOldMarkupLC As Decimal
                'Calculate mark up = (sell / cost) -1, i.e 100% = (.24/.12) -1
                If decOldLocalCost > 0 And decOldSelling - decOldLocalCost > 0 Then
                    decOldMarkupLC = ((decOldSelling / decOldLocalCost) - 1) * 100
                ElseIf decOldSelling - decOldLocalCost <= 0 Then
                    decOldMarkupLC = 0
                Else
                    decOldMarkupLC = 100
                End If
                decOldMarkupLC = Math.Round(decOldMarkupLC, 4)


                ' The import-cost pair follows the same branch rules as the local-cost pair, with
                ' decOldImportCost as the cost.
                Dim decOldMarginIC As Decimal
                'Calculate Margin % = 1 – (Cost / Selling) i.e 24% = 1- (.12/.24)
                If decOldSelling > 0 And decOldSelling - decOldImportCost > 0 Then
                    decOldMarginIC = (1 - (decOldImportCost / decOldSelling)) * 100
                ElseIf decOldSelling - decOldImportCost <= 0 Then
                    decOldMarginIC = 0
                Else
                    decOldMarginIC = 100
                End If
                decOldMarginIC = Math.Round(decOldMarginIC, 4)

                Dim decOldMarkupIC As Decimal
                'Calculate mark up = (sell / cost) -1, i.e 100% = (.24/.12) -1
                If decOldImportCost > 0 And decOldSelling - decOldImportCost > 0 Then
                    decOldMarkupIC = ((decOldSelling / decOldImportCost) - 1) * 100
                ElseIf decOldSelling - decOldImportCost <= 0 Then
                    decOldMarkupIC = 0
                Else
                    decOldMarkupIC = 100
                End If
                decOldMarkupIC = Math.Round(decOldMarkupIC, 4)


                ' The new costs are this period's estimates, compared with the same current
                ' selling, so old and new figures differ only by cost.
                Dim decNewLocalCost As Decimal = CDec(drw("decEstLocalCost"))

                Dim decNewImportCost As Decimal = CDec(drw("decEstImportCost"))

                Dim decNewMarginLC As Decimal
                'Calculate Margin % = 1 – (Cost / Selling) i.e 24% = 1- (.12/.24)
                If decOldSelling > 0 And decOldSelling - decNewLocalCost > 0 Then
                    decNewMarginLC = (1 - (decNewLocalCost / decOldSelling)) * 100
                ElseIf decOldSelling - decNewLocalCost <= 0 Then
                    decNewMarginLC = 0
                Else
                    decNewMarginLC = 100
                End If
                decNewMarginLC = Math.Round(decNewMarginLC, 4)

                Dim decNewMarkupLC As Decimal
                'Calculate mark up = (sell / cost) -1, i.e 100% = (.24/.12) -1
                If decNewLocalCost > 0 And decOldSelling - decNewLocalCost > 0 Then
                    decNewMarkupLC = ((decOldSelling / decNewLocalCost) - 1) * 100
                ElseIf decOldSelling - decNewLocalCost <= 0 Then
                    decNewMarkupLC = 0
                Else
                    decNewMarkupLC = 100
                End If
                decNewMarkupLC = Math.Round(decNewMarkupLC, 4)


                Dim decNewMarginIC As Decimal
                'Calculate Margin % = 1 – (Cost / Selling) i.e 24% = 1- (.12/.24)
                If decOldSelling > 0 And decOldSelling - decNewImportCost > 0 Then
                    decNewMarginIC = (1 - (decNewImportCost / decOldSelling)) * 100
                ElseIf decOldSelling - decNewImportCost <= 0 Then
                    decNewMarginIC = 0
                Else
                    decNewMarginIC = 100
                End If
                decNewMarginIC = Math.Round(decNewMarginIC, 4)

                Dim decNewMarkupIC As Decimal
                'Calculate mark up = (sell / cost) -1, i.e 100% = (.24/.12) -1
                If decNewImportCost > 0 And decOldSelling - decNewImportCost > 0 Then
                    decNewMarkupIC = ((decOldSelling / decNewImportCost) - 1) * 100
                ElseIf decOldSelling - decNewImportCost <= 0 Then
                    decNewMarkupIC = 0
                Else
                    decNewMarkupIC = 100
                End If
                decNewMarkupIC = Math.Round(decNewMarkupIC, 4)

                r("OLD SELLING PRICE") = CDec(drw("decSellingOld"))


                r("Markup Old Local Cost") = CDec(decOldMarkupLC)
                r("Margin Old Local Cost") = CDec(decOldMarginLC)

                r("Markup Old Imp Cost") = CDec(decOldMarkupIC)
                r("Margin Old Imp Cost") = CDec(decOldMarginIC)

                r("New Local Cost") = CDec(drw("decEstLocalCost"))
                r("New Import Cost") = CDec(drw("decEstImportCost"))

                r("Markup New Local Cost") = CDec(decNewMarkupLC)
                r("Margin New Local Cost") = CDec(decNewMarginLC)

                r("Markup New Imp Cost") = CDec(decNewMarkupIC)
                r("Margin New Imp Cost") = CDec(decNewMarginIC)

                r("Category") = CStr(drw("strCategory"))
                r("Pricelist") = CStr(drw("strPricelist"))
                r("Flg") = 0
                r("Sell Unit") = CDec(drw("decSellFromStock"))

                ' Landed Cost converts the vendor markup price from buy units to stock units and
                ' then to the sell unit. For example, Markup 10, decBuyToStock 12 and
                ' decSellFromStock 6 give 10 / 12 * 6 = 5.00, rounded to two places.
                r("Landed Cost") = Math.Round(CDec(drw("Markup") / drw("decBuyToStock")) * CDec(drw("decSellFromStock")), 2)
                r("uId") = Convert.ToString(drw("uidPriceBasedID"))

                ' iCountPLSellingCopy is never reset here, so ItemIndex keeps counting up across
                ' calls.
                r.Item("ItemIndex") = iCountPLSellingCopy
                iCountPLSellingCopy += 1

            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lstPricelist from the active periods matching the date pickers.
    ''' </summary>
    Public Function GetAllDateforPriceList()

        lstPricelist.Clear()

        ' Opens cn only when it is not already open, and leaves it open on return.
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Start and finish must equal the picker values exactly; periods that only overlap the
        ' range are not returned.
        Dim cmdAllDate As New SqlCommand("select strPricelist,dteStartDate,dteFinishDate,uidPriceBasedID from tblPriceListsByDate where bitInactive = 0 and dteStartDate = @SQStart and dteFinishDate = @SQFinish order by dteStartDate", cn)

        cmdAllDate.Parameters.AddWithValue("@SQStart", dtpDateFrom.Value)
        cmdAllDate.Parameters.AddWithValue("@SQFinish", dtpDateTo.Value)


        Using drdAllData As SqlDataReader = cmdAllDate.ExecuteReader()
            While drdAllData.Read
                Dim objPriceListInfo As New PriceListInfo
                objPriceListInfo.strPricelist = Convert.ToString(drdAllData(0))
                ' The dates lose their time part, then become text in the current culture's date
                ' format.
                objPriceListInfo.strStartDate = Convert.ToString(Convert.ToDateTime(drdAllData(1)).Date)
                objPriceListInfo.strEndDate = Convert.ToString(Convert.ToDateTime(drdAllData(2)).Date)
                objPriceListInfo.strGuid = Convert.ToString(drdAllData(3))
                lstPricelist.Add(objPriceListInfo)
            End While
            drdAllData.Close()
        End Using

    End Function

#End Region

End Class
End Namespace
