' Shows buyout inventory lines in a grid where the user edits their cost, and recalculates unit
' price and extended cost from a dated markup rate. PrepareTargetDT copies the buyout rows of a
' caller's grid into a table shaped by InitializeBuyoutDT. SetBuyoutItems loads that table into
' flxItems and stores the price list that later edits reuse. PrepareResultTable turns the grid
' back into the same table shape. GetBuyOutPricebyDocDate supplies the markup percentage from the
' shared connection cn, keyed on the session date.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmBuyoutCost
    Dim dataTable As DataTable
    ''' <summary>
    ''' Kept from SetBuyoutItems so AfterEdit can look up markups for the same price list; it must
    ''' be set before any edit.
    ''' </summary>
    Dim strPriceListval As String

    Public Sub SetBuyoutItems(dataTable As DataTable, strPriceList As String)
        strPriceListval = strPriceList

        ' Cuts the grid back to its header row so a repeated call replaces the items rather than
        ' appending to them.
        flxItems.Rows.Count = 1

        ' Tracks the last filled grid row so the cursor ends on the Cost cell of the final item.
        Dim lastValue As Object = 1

        For i As Integer = 0 To dataTable.Rows.Count - 1
            flxItems.Rows.Count += 1

            flxItems(i + 1, "fgRowNumber") = dataTable.Rows(i)("fgRowNumber")
            flxItems(i + 1, "Number") = dataTable.Rows(i)("Number")
            flxItems(i + 1, "Description") = dataTable.Rows(i)("Description")
            flxItems(i + 1, "Qty") = dataTable.Rows(i)("Qty")
            flxItems(i + 1, "Cost") = dataTable.Rows(i)("Cost")
            flxItems(i + 1, "Extended Cost") = dataTable.Rows(i)("Qty") * dataTable.Rows(i)("Cost")

            Dim UnitPrice As Decimal = 0
            ' The markup is a percentage: a rate of 25 gives 0.25, so a cost of 40 adds 10 for a
            ' unit price of 50.
            Dim Rate = GetBuyOutPricebyDocDate(dataTable.Rows(i)("Number"), strPriceList) / 100
            UnitPrice = Rate * dataTable.Rows(i)("Cost")
            flxItems(i + 1, "Unit Price") = dataTable.Rows(i)("Cost") + UnitPrice

            lastValue = i + 1
        Next
        flxItems.Select(lastValue, flxItems.Cols("Cost").Index)
        flxItems.Focus()

    End Sub

    ''' <summary>
    ''' Returns 0 when no period covers the session date; otherwise it returns the buyout markup of
    ''' the first covering period.
    ''' </summary>
    Public Function GetBuyOutPricebyDocDate(strPartNumber As String, strPriceList As String) As Decimal?
        GetBuyOutPricebyDocDate = 0.0
        Dim myClsPricebasedList As New List(Of PriceListByStartEndDate)
        Dim clsPricebasedList As New PriceListByStartEndDate
        If cn.State <> ConnectionState.Open Then
            cn.Open() 'Ensure that the connection is open before executing with the connection
        End If


        ' The subquery fetches the markup for the part's category under this price list and
        ' period, with 0 when none exists; rows come back by start date, so the earliest matching
        ' period wins.
        Dim cmd As New SqlClient.SqlCommand("SELECT tblPriceListsByDate.uidPriceBasedID, tblPriceListsByDate.strPricelist, tblPriceListsByDate.dteStartDate, tblPriceListsByDate.dteFinishDate," &
            "ISNULL((SELECT decBuyoutMarkup FROM tblPricelistsCatBuyout WHERE strPricelist = tblPriceListsByDate.strPricelist AND strCategory = tblInv.strCategory and tblPriceListsByDate.uidPriceBasedID = uidPriceBasedID ), 0)" &
            " FROM tblPriceListsByDate" &
            " INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID" &
            " INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber" &
            " WHERE tblInvPrice.strPartNumber = @SQstrPartNumber AND tblInvPrice.strPricelist = @SQstrPriceList" &
            " ORDER BY tblPriceListsByDate.dteStartDate", cn)

        cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        cmd.Parameters.AddWithValue("@SQstrPriceList", strPriceList)

        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            While dr.Read
                clsPricebasedList = New PriceListByStartEndDate
                clsPricebasedList.strGuid = Convert.ToString(dr(0))
                clsPricebasedList.strStartDate = Convert.ToString(dr(2))
                clsPricebasedList.strEndDate = Convert.ToString(dr(3))
                ' Column 4 is the unnamed markup expression from the query.
                clsPricebasedList.decPrice = Convert.ToDecimal(dr(4))
                myClsPricebasedList.Add(clsPricebasedList)
            End While
            dr.Close()
        End Using

        Dim d1 As Date
        Dim d2 As Date
        Dim dSession As Date
        For Each itm In myClsPricebasedList
            d1 = Convert.ToDateTime(itm.strStartDate)
            d2 = Convert.ToDateTime(itm.strEndDate)
            ' Both ends of the range count, so a session date equal to the start or finish date
            ' matches.
            dSession = Convert.ToDateTime(mSysVariables.dteSessionDate)
            If dSession >= d1 AndAlso dSession <= d2 Then
                GetBuyOutPricebyDocDate = itm.decPrice
                Exit For
            End If
        Next
    End Function

    Public Sub Load()
        CostColumnCaptionSet()
    End Sub

    Private Sub CostColumnCaptionSet()
        flxItems.Cols("Cost").Caption = PL_NameUnitCost
        Me.Text = PL_NameBuyoutCostEdit
    End Sub

    Public Function PrepareResultTable()
        Dim resultTable As DataTable = InitializeBuyoutDT()
        ' Start from row 1, assuming row 0 is the header
        For xx = 1 To flxItems.Rows.Count - 1
            Dim row As DataRow = resultTable.NewRow()
            ' The row number is carried through unchanged so the caller can map each result back
            ' to its own grid row.
            row("fgRowNumber") = flxItems(xx, "fgRowNumber")
            row("Number") = flxItems(xx, "Number")
            row("Description") = flxItems(xx, "Description")
            row("Qty") = flxItems(xx, "Qty")
            row("Cost") = flxItems(xx, "Cost")
            resultTable.Rows.Add(row)
        Next
        PrepareResultTable = resultTable
    End Function

    Private Sub flxItems_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItems.AfterEdit
        Try
            Dim UnitPrice As Decimal = 0

            ' Uses the same formula as SetBuyoutItems and queries the database again on every
            ' edit.
            Dim Rate = GetBuyOutPricebyDocDate(flxItems(e.Row, "Number"), strPriceListval) / 100

            UnitPrice = Rate * flxItems(e.Row, "Cost")
            flxItems(e.Row, "Unit Price") = flxItems(e.Row, "Cost") + UnitPrice

            flxItems(e.Row, "Extended Cost") = flxItems(e.Row, "Cost") * flxItems(e.Row, "Qty")
        Catch ex As Exception
            ' A non-numeric cost or quantity, or a failed lookup, leaves both computed columns at
            ' zero instead of raising an error.
            flxItems(e.Row, "Extended Cost") = 0
            flxItems(e.Row, "Unit Price") = 0
        End Try
    End Sub

    Public Function InitializeBuyoutDT()
        Dim dataTable As New DataTable
        With dataTable
            .Columns.Add(New DataColumn("fgRowNumber", GetType(Integer)))
            .Columns.Add(New DataColumn("Number", GetType(String)))
            .Columns.Add(New DataColumn("Description", GetType(String)))
            .Columns.Add(New DataColumn("Qty", GetType(Integer)))
            .Columns.Add(New DataColumn("Cost", GetType(Decimal)))
        End With
        Return dataTable
    End Function

    Public Function PrepareTargetDT(grid As C1.Win.C1FlexGrid.C1FlexGrid, isPOS As Boolean)
        ' For a non-POS grid the last row is left out as well. With 5 rows, non-POS reads rows 1
        ' to 3 and POS reads rows 1 to 4.
        Dim endIndex As Integer = 2
        If isPOS Then
            endIndex = 1
        End If

        Dim targetDT As DataTable = InitializeBuyoutDT()
        For x As Integer = 1 To grid.Rows.Count - endIndex ' Adjust end index based on isPOS flag
            ' Only rows of the buyout item type are copied. All other rows are skipped.
            If grid(x, "Type") = mEnums.PL_InvItemType.eBuyout Then
                Dim dr = targetDT.NewRow
                ' Stores the source grid's own row index, not a running count of buyout rows.
                dr("fgRowNumber") = x
                dr("Number") = grid(x, "Number")
                dr("Description") = grid(x, "Description")
                dr("Qty") = grid(x, "Qty")
                ' A blank cost becomes 0 so the Decimal column always gets a value.
                If IsNothing(grid(x, "Cost")) Then
                    dr("Cost") = 0D
                Else
                    dr("Cost") = grid(x, "Cost")
                End If
                targetDT.Rows.Add(dr)
            End If
        Next
        Return targetDT
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult lets the caller tell OK from Cancel after the form closes.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
