' Offers upsell items for a sales quote line and merges the user's picks back into the sales grid.
' FetchUpsellItems first runs a count query over all part numbers in flxSales to enable or disable
' btnUpsellItem. When asked for more, it loads the upsell rows for one grid row into a DataTable
' and removes exact duplicates. It then shows them in frmUpsellAddMultiItems and, on OK, sums the
' quantities per part, location and group GUID before updating or adding sales lines.
' CheckNonStockItem and CheckCurrencyCodeDiffers are single-query lookups on the shared connection
' cn.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports Palladium.Controls.mdlStrings
Imports Palladium.Common.DataTypes

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, FetchUpsellItems returns at once without touching the button, the database or the
    ''' grid.
    ''' </summary>
    Private blnUpsellItemLoad As Boolean
    ''' <summary>
    ''' Multiplier for upsell lines flagged bitUseProportionateQty; the upsell quantity is
    ''' intQtyToUse times this value.
    ''' </summary>
    Private decQuantityUpsell As Decimal

    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnUpsellItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid

#Region "Set/Add Methods"

    ''' <summary>
    ''' With blnCheckUpsellExistOnly True, only the button state is refreshed. Otherwise intRow
    ''' picks the sales row whose upsell items are loaded; its default of 0 matches no data row, so
    ''' the table stays empty and no dialog is shown.
    ''' </summary>
    Private Sub FetchUpsellItems(strPartNumber As String, blnCheckUpsellExistOnly As Boolean, Optional ByVal intRow As Integer = 0)

        If blnUpsellItemLoad = True Then Exit Sub

        Dim frmUpsellItems As frmUpsellAddMultiItems = Nothing

        Try

            ' The connection is opened here for the count query. The per-row query below opens it
            ' itself if needed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The dialog is created before any early exit, and the outer Finally disposes it on
            ' every path.
            frmUpsellItems = New frmUpsellAddMultiItems

            'Clear the gridview
            Try
                ' Removal starts at index 1 so header row 0 stays; each removal's errors are
                ' swallowed by the empty Catch.
                For lngCtr As Integer = 1 To frmUpsellItems.flxUpsellItems.Rows.Count - 1
                    Try
                        frmUpsellItems.flxUpsellItems.Rows.Remove(lngCtr)
                    Catch

                    End Try
                Next
            Catch

            End Try

            ' Working table for the upsell rows; its column order matches the dialog grid columns
            ' 0 to 5 filled later.
            Dim dt As DataTable
            dt = New DataTable()
            dt.Columns.Add("strPartItemNumber", GetType(String))
            dt.Columns.Add("strLocDesc", GetType(String))
            dt.Columns.Add("strDesc", GetType(String))
            dt.Columns.Add("decQuantity", GetType(Decimal))
            dt.Columns.Add("strLocName", GetType(String))
            dt.Columns.Add("uidGUID", GetType(System.Guid))

            ' The button is re-enabled only when the count query finds at least one upsell row.
            ' Any failure leaves it disabled.
            btnUpsellItem.Enabled = False

            Dim SQL As SqlCommand
            Dim strSQL As String
            ' With only the header row in flxSales the count query is skipped and the button stays
            ' disabled.
            If flxSales.Rows.Count > 1 Then
                SQL = New SqlCommand()

                SQL.Connection = cn

                strSQL = "SELECT COUNT(strPartItemNumber) FROM tblInvUpsell WHERE ("
                Dim blnFound As Boolean = False
                ' Adds one numbered parameter per row with a part number in column 1. For example,
                ' rows 1 and 3 give "( strPartNumber = @SQstrPartNumber1 OR  strPartNumber =
                ' @SQstrPartNumber3 OR ".
                For l As Integer = 1 To flxSales.Rows.Count - 1
                    If Len(flxSales.Item(l, 1)) > 0 Then
                        blnFound = True
                        strSQL += " strPartNumber = @SQstrPartNumber" & l & " OR "
                        SQL.Parameters.AddWithValue("@SQstrPartNumber" & l, CStr(flxSales.Item(l, 1)))

                    End If
                Next

                ' No part numbers on any row: the method returns with the button disabled and no
                ' dialog.
                If blnFound = False Then
                    Exit Sub
                End If

                ' Cuts the trailing " OR " (four characters) so the clause closes cleanly with
                ' ")".
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL += ") "

                SQL.CommandText = strSQL

                Dim hasitem As Integer = CInt(SQL.ExecuteScalar())
                If hasitem > 0 Then btnUpsellItem.Enabled = True
            End If

            ' Existence-only callers stop here once the button state is set.
            If blnCheckUpsellExistOnly = True Then
                Exit Sub
            End If

            For l As Integer = 1 To flxSales.Rows.Count - 1
                If intRow = l Then
                    Try

                        If Not cn.State = ConnectionState.Open Then
                            cn.Open()
                        End If

                        ' Returns the upsell items for the given part, restricted to
                        ' bitFreehandQuote = 1. The location name from the sales row is echoed
                        ' back together with its tblInvLoc description, or an empty string when no
                        ' location matches.
                        Dim cm As New SqlCommand("SELECT tblInvUpsell.strPartItemNumber, tblInv.strDesc, tblInvUpSell.intQtyToUse, tblInvUpSell.bitUseProportionateQty, @SQstrLocName AS strLocName, ISNULL((SELECT strDesc FROM tblInvLoc WHERE strLocName = @SQstrLocName),'') AS 'strLocDesc' FROM tblInvUpsell LEFT OUTER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber WHERE tblInvUpSell.strPartNumber = @SQstrPartNumber AND bitFreehandQuote = 1 ORDER BY tblInvUpsell.strPartItemNumber", cn)
                        cm.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                        ' Column 2 of the sales row supplies the location, so every upsell line
                        ' inherits the location of the line being upsold.
                        cm.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(l, 2)))

                        Dim decQtySold As Decimal

                        Using dtr As DataTableReader = JSqlCommand.ExecuteReader(cm)

                            If dtr.HasRows = True Then

                                Do While dtr.Read

                                    'Generate GUID for Upsell Group if it hasnt already
                                    If flxSales.Item(l, 56) Is Nothing Then
                                        ' Column 56 holds the group GUID that ties upsell lines to
                                        ' this sales row; it is created once and reused on later
                                        ' calls, so the merge below can find lines added earlier.
                                        flxSales.Item(l, 56) = System.Guid.NewGuid
                                    End If

                                    Dim dr As DataRow = dt.Rows.Add()

                                    decQtySold = CDec(flxSales.Item(l, 4))

                                    dr(0) = dtr("strPartItemNumber")
                                    dr(1) = dtr("strLocDesc")
                                    dr(2) = dtr("strDesc")

                                    ' Example: intQtyToUse 2 with decQuantityUpsell 5 gives 10
                                    ' when proportional, otherwise a flat 2.
                                    If CBool(dtr("bitUseProportionateQty")) Then
                                        dr(3) = CDec(dtr("intQtyToUse")) * decQuantityUpsell
                                    Else
                                        dr(3) = dtr("intQtyToUse")
                                    End If

                                    dr(4) = dtr("strLocName")
                                    dr(5) = flxSales.Item(l, 56)
                                Loop

                                dtr.Close()

                            End If

                        End Using

                    Catch ex As Exception
                        ' Any query failure shows the error and ends the method; the Finally still
                        ' closes cn, and the outer Finally disposes the dialog.
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    Finally

                        Try
                            ' The connection is closed after each processed row, so nothing else
                            ' here relies on it staying open afterwards.
                            If Not cn.State = ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch

                        End Try

                    End Try

                End If
            Next

            With dt
                ' Groups on all six columns, so only rows identical in every field collapse into
                ' one. The same part with a different quantity or location stays as a separate
                ' row.
                Dim dtLINQ = From row As DataRow In dt
                             Group row By
                                GroupValue = New With {
                                    .PartNumber = row.Field(Of String)("strPartItemNumber"),
                                    .LocationDescription = row.Field(Of String)("strLocDesc"),
                                    .PartDescription = row.Field(Of String)("strDesc"),
                                    .Quantity = row.Field(Of Decimal)("decQuantity"),
                                    .GUID = row.Field(Of System.Guid)("uidGUID"),
                                    .LocationName = row.Field(Of String)("strLocName")}
                             Into NameGroup = Group
                    Select
                        RetValue = New With {
                            .PartNumber = GroupValue.PartNumber,
                            .LocationDescription = GroupValue.LocationDescription,
                            .PartDescription = GroupValue.PartDescription,
                            .Quantity = GroupValue.Quantity,
                            .LocationName = GroupValue.LocationName,
                            .GUID = GroupValue.GUID}

                Dim dtNew As DataTable
                dtNew = New DataTable
                ' Copy keeps the schema, then the rows are cleared so that only the grouped rows
                ' are refilled.
                dtNew = dt.Copy()
                dtNew.Rows.Clear()

                With dtLINQ
                    Dim PartNumber As String, LocationDescription As String, PartDescription As String, Quantity As String, LocationName As String, GUID As System.Guid
                    Dim pi = .GetType().GetGenericArguments()(0).GetProperty("RetValue")
                    ' Members are read by late binding on the anonymous type. Quantity passes
                    ' through a String and is converted back by the Decimal column on Rows.Add.
                    For Each grp As Object In dtLINQ
                        PartNumber = grp.PartNumber
                        LocationDescription = grp.LocationDescription
                        PartDescription = grp.PartDescription
                        Quantity = grp.Quantity
                        LocationName = grp.LocationName
                        GUID = grp.GUID
                        dtNew.Rows.Add(PartNumber, LocationDescription, PartDescription, Quantity, LocationName, GUID)
                    Next
                End With

                Dim currentRow As DataRow
                For Each currentRow In dtNew.Rows
                    ' Each distinct row becomes a dialog grid row, in the same column order as the
                    ' working table.
                    Dim r As C1.Win.C1FlexGrid.Row = frmUpsellItems.flxUpsellItems.Rows.Add()

                    r(0) = currentRow("strPartItemNumber")
                    r(1) = currentRow("strLocDesc")
                    r(2) = currentRow("strDesc")
                    r(3) = currentRow("decQuantity")
                    r(4) = currentRow("strLocName")
                    r(5) = currentRow("uidGUID")

                Next

            End With

            'Check if there's data on the grid before showing the dialog.
            Try
                ' Only the header row means no upsell items, so the dialog is not shown.
                If frmUpsellItems.flxUpsellItems.Rows.Count > 1 Then

                    If frmUpsellItems.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                        'Get value from dialog form and add it to the grid.
                        Dim dtUpsellItemsGridView As New DataTable
                        dtUpsellItemsGridView.Columns.Add("strPartItemNumber", GetType(String))
                        dtUpsellItemsGridView.Columns.Add("strLocName", GetType(String))
                        dtUpsellItemsGridView.Columns.Add("Quantity", GetType(Decimal))
                        dtUpsellItemsGridView.Columns.Add("uidGUID", GetType(System.Guid))

                        ' Row 0 is the header and is skipped. Dialog columns 0, 4, 3 and 5 give
                        ' part, location name, quantity and GUID.
                        For Each row As C1.Win.C1FlexGrid.Row In frmUpsellItems.flxUpsellItems.Rows
                            If row.Index > 0 Then
                                dtUpsellItemsGridView.Rows.Add(row(0), row(4), row(3), row(5))
                            End If
                        Next

                        With dtUpsellItemsGridView
                            ' Sums quantities per part, location and GUID. For example, two rows
                            ' for the same part, location and GUID with 2 and 3 become one row of
                            ' 5.
                            Dim dtLINQ = From row As DataRow In dtUpsellItemsGridView
                                         Group row By
                                            GroupValue = New With {
                                                .PartNumber = row.Field(Of String)("strPartItemNumber"),
                                                .Location = row.Field(Of String)("strLocName"),
                                                .GUID = row.Field(Of System.Guid)("uidGUID")}
                                         Into NameGroup = Group
                                Select
                                    RetValue = New With {
                                        .Part = GroupValue.PartNumber,
                                        .Location = GroupValue.Location,
                                        .GUID = GroupValue.GUID,
                                        .Sum = NameGroup.Sum(Function(r) r.Field(Of Decimal)("Quantity"))
                                    }

                            Dim dtNew As DataTable
                            dtNew = New DataTable
                            dtNew.Columns.Add("strPartItemNumber", GetType(String))
                            dtNew.Columns.Add("strLocName", GetType(String))
                            dtNew.Columns.Add("Quantity", GetType(Decimal))
                            dtNew.Columns.Add("uidGUID", GetType(System.Guid))

                            With dtLINQ
                                Dim Part As String, Location As String, gSum As String, GUID As System.Guid
                                Dim pi = .GetType().GetGenericArguments()(0).GetProperty("RetValue")

                                For Each grp As Object In dtLINQ
                                    Part = grp.Part
                                    Location = grp.Location
                                    GUID = grp.GUID
                                    gSum = grp.Sum
                                    dtNew.Rows.Add(Part, Location, gSum, GUID)


                                Next
                            End With

                            For Each drGridRow As DataRow In dtNew.Rows
                                Dim BlnUpsellItemOnGrid As Boolean = False
                                ' Every sales row is scanned without stopping early, so all rows
                                ' matching part, upsell flag and GUID get the summed quantity.
                                For Each flx1Row As C1.Win.C1FlexGrid.Row In flxSales.Rows
                                    If flx1Row.Index > 0 Then
                                        'Copy the quantity if the item already exists, matching the GUID too
                                        If flx1Row(1) = drGridRow(0) And flx1Row(51) = True And flx1Row(56) = drGridRow(3) Then
                                            BlnUpsellItemOnGrid = True
                                            flx1Row(4) = drGridRow(2)
                                            ' Runs the same after-edit handling for the quantity
                                            ' column that a grid edit triggers.
                                            Me.FlxAfterEdit(4, flx1Row.Index, False)
                                        End If
                                    End If
                                Next
                                If BlnUpsellItemOnGrid = False Then
                                    'ADD NEW
                                    Try
                                        ' Unmatched picks with zero quantity are not added, while
                                        ' matched lines are still updated even to 0.
                                        If CDec(drGridRow(2)) > 0 Then
                                            ValidateGridAddNewIfNeeded(False)
                                            ' The last grid row after ValidateGridAddNewIfNeeded
                                            ' is taken as the row to fill.
                                            Dim newRow As C1.Win.C1FlexGrid.Row = Me.flxSales.Rows(Me.flxSales.Rows.Count - 1)
                                            newRow(1) = drGridRow(0)
                                            ' Part, location and quantity are written in that
                                            ' order, each followed by FlxAfterEdit for its column
                                            ' index, so each step sees the values set before it.
                                            Me.FlxAfterEdit(1, newRow.Index, False)

                                            newRow(2) = drGridRow(1)
                                            Me.FlxAfterEdit(2, newRow.Index, False)

                                            newRow(4) = drGridRow(2)
                                            Me.FlxAfterEdit(4, newRow.Index, False)

                                            ' The upsell flag and group GUID are set directly,
                                            ' without after-edit handling, so later calls can
                                            ' match this line.
                                            newRow(51) = True
                                            newRow(56) = drGridRow(3)

                                            'Need to call this so that the item is properly saved.
                                            ValidateGridAddNewIfNeeded(False)

                                        End If

                                    Catch ex As Exception
                                        ' A failure on one new line is reported and the loop goes
                                        ' on with the next pick.
                                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                    End Try
                                End If
                            Next
                        End With

                    Else
                        ' Cancelling the dialog leaves the sales grid unchanged.
                        Exit Sub
                    End If

                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If frmUpsellItems IsNot Nothing Then frmUpsellItems.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when tblInv has no row with this part number and False when one exists. On
    ''' error it shows the dialog and returns the Boolean default False.
    ''' </summary>
    Private Function CheckNonStockItem(strPartNumber As String) As Boolean
        Try

            If cn.State = ConnectionState.Open Then
            Else
                cn.Open()
            End If

            Dim SQL As New SqlCommand
            SQL.Connection = cn
            ' NOLOCK reads without taking shared locks, so the count can include uncommitted rows.
            SQL.CommandText = "SELECT COUNT(strPartNumber) FROM tblInv (NOLOCK) WHERE strPartNumber = @SQstrPartNumber"
            SQL.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

            Dim hasitem As Integer = CInt(SQL.ExecuteScalar())
            If hasitem > 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception

            'Clean up all errors.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            Try

                ' Runs on every path, including the Return statements above, so cn is closed after
                ' each call.
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If

            Catch

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Runs both queries on cn as it stands without opening it, so the connection must already be
    ''' open. On error it shows the dialog and returns the default False.
    ''' </summary>
    Private Function CheckCurrencyCodeDiffers(intRow As Integer) As Boolean
        Try
            Dim strCurrencyCode As String = ""
            Dim SQL As New SqlCommand("SELECT strCurrency FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustName", cn)
            ' The customer is matched by strCustName against the text of txtCustNumber.
            SQL.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

            Dim strCurrency As String = CStr(SQL.ExecuteScalar)

            'Check Vendor Currency Code
            Dim SQL2 As New SqlCommand("SELECT strCurrency FROM tblVendors (NOLOCK) WHERE strVendName = @SQVendName", cn)
            ' Column 35 of the given sales row supplies the vendor name for the second lookup.
            SQL2.Parameters.AddWithValue("@SQVendName", flxSales.Item(intRow, 35))

            strCurrencyCode = CStr(SQL2.ExecuteScalar)

            ' A missing customer or vendor row makes ExecuteScalar return Nothing. VB string
            ' comparison treats Nothing as an empty string, so two missing rows count as equal.
            If strCurrency <> strCurrencyCode Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Function

#End Region

End Class

End Namespace
