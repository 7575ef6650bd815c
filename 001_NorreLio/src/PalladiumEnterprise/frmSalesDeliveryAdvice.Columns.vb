Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice

    ' The delivery line grid has one layout, FlxSalesDeliveryAdviceCols (frmSalesDeliveryAdvice.24).
    ' The bin code (CheckQtyAvailableInBin, frmSalesDeliveryAdvice.21) and the dimension code
    ' (frmSalesDeliveryAdvice.20) name its columns in their own ways; each name below is the column
    ' that holds what its readers put there.

    Private Const COL_PARTNUMBER As Integer = FlxSalesDeliveryAdviceCols.Number
    Private Const COL_LOCNAME As Integer = FlxSalesDeliveryAdviceCols.Location
    ' Bins hold stock units: the quantity issued from them is the line's stock quantity.
    Private Const COL_QTY As Integer = FlxSalesDeliveryAdviceCols.SellStockQty
    Private Const COL_BINCODE As Integer = FlxSalesDeliveryAdviceCols.BinCode
    ' The bin codes the line draws from, comma-joined (the single bin's code when one), which the
    ' record's bin check and the serial dialog read.
    Private Const COL_CONSOLIDATED As Integer = FlxSalesDeliveryAdviceCols.BinLocation
    Private Const COL_BINID As Integer = FlxSalesDeliveryAdviceCols.BinId
    Private Const COL_ROWID As Integer = FlxSalesDeliveryAdviceCols.RowId
    Private Const COL_PREVQTY As Integer = FlxSalesDeliveryAdviceCols.OldQty
    ' The location the line's bins were last settled at.
    Private Const COL_PREVPARTNO As Integer = FlxSalesDeliveryAdviceCols.OldLocation
    ' The serial/lot flag and its "Assigned"/"Unassigned" status.
    Private Const COL_BATCHITEM As Integer = FlxSalesDeliveryAdviceCols.InventorySerialType
    Private Const COL_SERIALNO As Integer = FlxSalesDeliveryAdviceCols.SerialLot
    ' The line's item type: 1 (stock) lines are kept in bins.
    Private Const COL_BINALLOW As Integer = FlxSalesDeliveryAdviceCols.ItemType

    Private Enum SalOrderDACols
        strPartNumber = FlxSalesDeliveryAdviceCols.Number
        decSOQty = FlxSalesDeliveryAdviceCols.Qty
        strDimProCode = FlxSalesDeliveryAdviceCols.DimensionProfile
        uidTransactionFieldID = FlxSalesDeliveryAdviceCols.UidTransactionFieldID
    End Enum

End Class
End Namespace
