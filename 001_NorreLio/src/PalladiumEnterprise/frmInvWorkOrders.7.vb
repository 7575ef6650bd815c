' Two methods fill a status label with stock figures for the part and warehouse named on one grid
' row. The work order grid flxWO reads its part from column 5 and its warehouse from column 7, and
' writes to lblWHInfoWO. The component grid flxComponent reads from columns 1 and 3, and writes to
' lblWHInfoComp. Both methods use the shared connection cn: each opens it only when it is not
' already open, and closes it only if it opened it, so a caller that holds cn open keeps it open.
' Each runs one query, adjusts the order figures by the net transfer-order quantity, and formats
' the label; a missing row or any error clears the label.
Imports C1.Win.C1FlexGrid
Imports System.Data
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form


#Region "Grid Methods"

    ''' <summary>
    ''' Shows stock figures for row intRow of flxWO. A blank warehouse cell leaves the label's
    ''' previous text unchanged.
    ''' </summary>
    Private Sub GetWarehouseDetailsWO(intRow As Integer)

        ' Both guards run before the connection is touched, so an empty warehouse cell costs no
        ' database round trip.
        If flxWO(intRow, 7) Is Nothing Then Exit Sub
        If CStr(flxWO(intRow, 7)).Length = 0 Then Exit Sub

        ' Starts as True and turns False only when cn was already open; the Finally block uses it
        ' to decide whether to close cn.
        Dim blnCreatedConnection As Boolean = True
        Try

            If Not cn.State = ConnectionState.Open Then

                cn.Open()

            Else

                blnCreatedConnection = False

            End If

            ' Columns are read by position: 1 decAvail, 2 decOnHand, 6 decAlloc, 7 decOnOrder, 8
            ' decManuf, so adding or reordering a column shifts these indexes. The LEFT JOIN to
            ' tblInvLocSec can give one row per user of the location; only the first row is read.
            ' [Transfer Orders] nets the remaining quantity on uncleared transfer orders: outgoing
            ' from this location counts negative and incoming counts positive. For example, 10 out
            ' and 4 in gives -6. [GIT] nets uncleared warehouse transfers the same way. Each inner
            ' SUM is wrapped in ISNULL and has no GROUP BY, so each branch yields 0 rather than
            ' NULL when nothing matches.
            Dim cmWarehouseInfo As New SqlCommand(
                "SELECT tblInvExt.strLocName " &
                ",tblInvExt.decAvail " &
                ",tblInvExt.decOnHand " &
                ",tblInvLoc.intType " &
                ",ISNULL(( " &
                        "SELECT COUNT(tblInvLocSec.strLocName) " &
                        "FROM tblInvLocSec " &
                        "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName)" &
                            ", 0) " &
                ",ISNULL(tblInvLocSec.strUserName, '') " &
                ",tblInvExt.decAlloc " &
                ",tblInvExt.decOnOrder " &
                ",tblInvExt.decManuf " &
                ",( " &
                   "SELECT SUM(QTY) " &
             "FROM( " &
                    "SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY " &
                    "FROM tblInvTrfOrdDoc DOC " &
                    "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                    "WHERE DOC.bitCleared = 0 " &
                    "AND DOC.strLocName = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    "UNION ALL " &
                    "SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY " &
                    "FROM tblInvTrfOrdDoc DOC " &
                    "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                    "WHERE DOC.bitCleared = 0 " &
                    "AND DOC.strToLocName = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    ") AS Result1 " &
                ") AS [Transfer Orders] " &
                ",( " &
                    "SELECT SUM(QTY) " &
              "FROM ( " &
                    "SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY " &
                    "FROM tblInvTrfDoc DOC " &
                    "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " &
                    "WHERE bitWarehouseTrf = 1 " &
                    "AND bitCleared = 0 " &
                    "AND strFromLoc = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    "UNION ALL " &
                    "SELECT ISNULL(SUM(DT.decQty), 0) AS QTY " &
                    "FROM tblInvTrfDoc DOC " &
                    "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " &
                    "WHERE bitWarehouseTrf = 1 " &
                    "AND bitCleared = 0 " &
                    "AND strToLoc = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    ") AS Result2 " &
                ") AS [GIT] " &
                "FROM tblInvExt " &
                "INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " &
                "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " &
                "WHERE tblInvExt.strPartNumber = @SQstrPartNumber " &
                "AND tblInvExt.strLocName = @SQstrLocName", cn)

            ' The part number comes from column 5 and the warehouse from column 7 of the same row.
            With cmWarehouseInfo.Parameters
                .AddWithValue("@SQstrPartNumber", CStr(flxWO(intRow, 5)))
                .AddWithValue("@SQstrLocName", CStr(flxWO(intRow, 7)))
            End With
            Dim decAvailability As Decimal = 0, decSalesOrd As Decimal = 0, decTransfer As Decimal = 0, decOnHand As Decimal = 0
            Dim decPurOrd As Decimal = 0, decManufactureQty As Decimal = 0, decGIT As Decimal = 0
            ' Assigning 0 to a Boolean gives False, so the label is cleared unless a row is read.
            Dim blnFound As Boolean = 0
            Using dtrWarehouseInfo As SqlDataReader = cmWarehouseInfo.ExecuteReader

                ' Only the first row is used; any further rows from the security join are ignored.
                If dtrWarehouseInfo.HasRows Then
                    dtrWarehouseInfo.Read()
                    blnFound = dtrWarehouseInfo.HasRows
                    ' The label shows decAlloc as the sales order figure and decOnOrder as the
                    ' purchase order figure.
                    decAvailability = dtrWarehouseInfo(1)
                    decSalesOrd = dtrWarehouseInfo(6)
                    decOnHand = dtrWarehouseInfo(2)
                    decPurOrd = dtrWarehouseInfo(7)
                    decManufactureQty = dtrWarehouseInfo(8)
                    decTransfer = dtrWarehouseInfo("Transfer Orders")
                    decGIT = dtrWarehouseInfo("GIT")
                    dtrWarehouseInfo.Close()
                End If

            End Using

            ' A positive net transfer (more coming in) is taken off the purchase order figure. For
            ' example, an order quantity of 20 with a transfer of +5 gives 15.
            If blnFound Then
                If decTransfer > 0 Then
                    decPurOrd -= decTransfer
                End If
                ' A negative net transfer (more going out) is added to the sales order figure,
                ' which lowers it. For example, an allocation of 10 with a transfer of -6 shows 4.
                If decTransfer < 0 Then
                    decSalesOrd += decTransfer
                End If
                ' A negative goods-in-transit total, meaning net outgoing, is shown as zero.
                If decGIT < 0 Then
                    decGIT = 0
                End If
                ' Placeholder {5} (Manufacture) comes before {3} (On Hand), so the label order
                ' differs from the argument order. The transfer order shown is the signed net
                ' value.
                lblWHInfoWO.Text = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", CStr(flxWO(intRow, 7)), decAvailability, decSalesOrd, decOnHand, decPurOrd, decManufactureQty, decTransfer, decGIT)
            Else
                ' No row for this part and warehouse clears the label.
                lblWHInfoWO.Text = String.Empty
            End If

        Catch ex As Exception
            ' Any failure clears the label and the error is swallowed. Examples include the
            ' connection failing to open or a NULL column that cannot convert to Decimal.
            lblWHInfoWO.Text = String.Empty

        Finally

            ' The nested Try ensures that a failed Close cannot throw out of the Finally block.
            Try

                ' cn is closed only if this call opened it, leaving a caller's open connection
                ' untouched.
                If Not cn.State = ConnectionState.Closed And blnCreatedConnection = True Then

                    cn.Close()

                End If

            Catch exIn As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Component-grid counterpart of GetWarehouseDetailsWO. It uses the same query and adjustments,
    ''' reads part column 1 and warehouse column 3 of flxComponent, and writes lblWHInfoComp.
    ''' </summary>
    Private Sub GetWarehouseDetailsComponent(intRow As Integer)

        ' A blank warehouse cell exits early and leaves lblWHInfoComp as it was.
        If flxComponent(intRow, 3) Is Nothing Then Exit Sub
        If CStr(flxComponent(intRow, 3)).Length = 0 Then Exit Sub

        ' True unless cn was already open, so that Finally closes only a connection this call
        ' opened.
        Dim blnCreatedConnection As Boolean = True
        Try

            If Not cn.State = ConnectionState.Open Then

                cn.Open()

            Else

                blnCreatedConnection = False

            End If

            ' The SQL text matches GetWarehouseDetailsWO column for column, and the positional
            ' reads below rely on that order; a change to one query should be mirrored in the
            ' other.
            Dim cmWarehouseInfo As New SqlCommand(
                "SELECT tblInvExt.strLocName " &
                ",tblInvExt.decAvail " &
                ",tblInvExt.decOnHand " &
                ",tblInvLoc.intType " &
                ",ISNULL(( " &
                        "SELECT COUNT(tblInvLocSec.strLocName) " &
                        "FROM tblInvLocSec " &
                        "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName)" &
                            ", 0) " &
                ",ISNULL(tblInvLocSec.strUserName, '') " &
                ",tblInvExt.decAlloc " &
                ",tblInvExt.decOnOrder " &
                ",tblInvExt.decManuf " &
                ",( " &
                   "SELECT SUM(QTY) " &
             "FROM( " &
                    "SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY " &
                    "FROM tblInvTrfOrdDoc DOC " &
                    "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                    "WHERE DOC.bitCleared = 0 " &
                    "AND DOC.strLocName = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    "UNION ALL " &
                    "SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY " &
                    "FROM tblInvTrfOrdDoc DOC " &
                    "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                    "WHERE DOC.bitCleared = 0 " &
                    "AND DOC.strToLocName = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    ") AS Result1 " &
                ") AS [Transfer Orders] " &
                ",( " &
                    "SELECT SUM(QTY) " &
              "FROM ( " &
                    "SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY " &
                    "FROM tblInvTrfDoc DOC " &
                    "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " &
                    "WHERE bitWarehouseTrf = 1 " &
                    "AND bitCleared = 0 " &
                    "AND strFromLoc = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    "UNION ALL " &
                    "SELECT ISNULL(SUM(DT.decQty), 0) AS QTY " &
                    "FROM tblInvTrfDoc DOC " &
                    "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " &
                    "WHERE bitWarehouseTrf = 1 " &
                    "AND bitCleared = 0 " &
                    "AND strToLoc = @SQstrLocName " &
                    "AND DT.strPartNumber = @SQstrPartNumber " &
                    ") AS Result2 " &
                ") AS [GIT] " &
                "FROM tblInvExt " &
                "INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " &
                "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " &
                "WHERE tblInvExt.strPartNumber = @SQstrPartNumber " &
                "AND tblInvExt.strLocName = @SQstrLocName", cn)

            ' The part number comes from column 1 and the warehouse from column 3 of the component
            ' row.
            With cmWarehouseInfo.Parameters
                .AddWithValue("@SQstrPartNumber", CStr(flxComponent(intRow, 1)))
                .AddWithValue("@SQstrLocName", CStr(flxComponent(intRow, 3)))
            End With
            Dim decAvailability As Decimal = 0, decSalesOrd As Decimal = 0
            Dim decOnHand As Decimal = 0, decPurOrd As Decimal = 0
            ' Set to 0, meaning False, so the label is cleared when no row is read.
            Dim blnFound As Boolean = 0
            ' decMfgAdd holds decManuf and is shown as the Manufacture figure.
            Dim decMfgAdd As Decimal = 0, decTransferOrd As Decimal = 0, decGIT As Decimal = 0
            Using dtrWarehouseInfo As SqlDataReader = cmWarehouseInfo.ExecuteReader

                ' Only the first row is read; repeated rows from the tblInvLocSec join are
                ' ignored.
                If dtrWarehouseInfo.HasRows Then
                    dtrWarehouseInfo.Read()
                    blnFound = dtrWarehouseInfo.HasRows
                    ' Ordinals 1, 6, 2, 7 and 8 map to decAvail, decAlloc, decOnHand, decOnOrder
                    ' and decManuf in the select list.
                    decAvailability = dtrWarehouseInfo(1)
                    decSalesOrd = dtrWarehouseInfo(6)
                    decOnHand = dtrWarehouseInfo(2)
                    decPurOrd = dtrWarehouseInfo(7)
                    decMfgAdd = dtrWarehouseInfo(8)
                    decTransferOrd = dtrWarehouseInfo("Transfer Orders")
                    decGIT = dtrWarehouseInfo("GIT")
                    dtrWarehouseInfo.Close()
                End If

            End Using

            ' These are the same signed-transfer adjustments as the work order method: a positive
            ' net transfer reduces the purchase order figure, and a negative one reduces the sales
            ' order figure.
            If blnFound Then

                If decTransferOrd > 0 Then
                    decPurOrd -= decTransferOrd
                End If
                If decTransferOrd < 0 Then
                    decSalesOrd += decTransferOrd
                End If
                ' A net outgoing goods-in-transit total is shown as zero rather than negative.
                If decGIT < 0 Then
                    decGIT = 0
                End If
                ' The format string has the same out-of-order placeholders as the work order
                ' label, so both labels list figures identically.
                lblWHInfoComp.Text = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", CStr(flxComponent(intRow, 3)), decAvailability, decSalesOrd, decOnHand, decPurOrd, decMfgAdd, decTransferOrd, decGIT)
            Else
                ' No matching stock row clears the component label.
                lblWHInfoComp.Text = String.Empty
            End If

        Catch ex As Exception
            ' Errors are swallowed and only blank the label, so a failed lookup never interrupts
            ' the grid.
            lblWHInfoComp.Text = String.Empty

        Finally

            Try

                ' Closes cn only when this call opened it; a connection already open before the
                ' call stays open.
                If Not cn.State = ConnectionState.Closed And blnCreatedConnection = True Then

                    cn.Close()

                End If

            Catch exIn As Exception

            End Try

        End Try

    End Sub

#End Region

End Class
End Namespace
