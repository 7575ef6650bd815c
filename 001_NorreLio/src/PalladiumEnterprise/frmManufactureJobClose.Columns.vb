' Gives flxBOM's column numbers the names used by the closed-job code. Each name is a compile-time
' constant taken from a FlxGridCols member, so renumbering that enum moves these columns with it
' at the next build.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose

    ' The names the closed-job import (LoadClosedJobImport) gives flxBOM's columns, on the grid's
    ' layout FlxGridCols, as LoadJob fills the same columns from the same query positions.
    Private Const MAIN_BOM_ITEMCODE As Integer = FlxGridCols.Number
    Private Const MAIN_BOM_ITEMDESC As Integer = FlxGridCols.Description
    Private Const MAIN_BOM_SOURCELOCATION As Integer = FlxGridCols.Location
    Private Const MAIN_BOM_UOM As Integer = FlxGridCols.Unit
    Private Const MAIN_BOM_TOBEMADEQ As Integer = FlxGridCols.ToManufacture
    Private Const MAIN_BOM_QTYPER As Integer = FlxGridCols.ManufactureQty
    Private Const MAIN_BOM_COMPITEMCOST As Integer = FlxGridCols.UnitCost
    Private Const MAIN_BOM_TotalLineStandardCost As Integer = FlxGridCols.ManufactureValue
    Private Const MAIN_BOM_Serial As Integer = FlxGridCols.SerialLot
    Private Const MAIN_BOM_SerialFlag As Integer = FlxGridCols.InventorySerialNumber
    ''' <summary>
    ''' The column a constant addresses is the one its FlxGridCols member names, whatever the
    ''' constant's own name suggests. Here MAIN_BOM_QTYPERIN addresses the LastReceivedCost column.
    ''' </summary>
    Private Const MAIN_BOM_QTYPERIN As Integer = FlxGridCols.LastReceivedCost
    Private Const MAIN_BOM_ACTQTYREQ As Integer = FlxGridCols.ActualCost
    Private Const MAIN_BOM_COMPVAROVERCONS As Integer = FlxGridCols.StandardCost
    Private Const MAIN_BOM_USESTANDARD As Integer = FlxGridCols.CloseJobStandardCost
    Private Const MAIN_BOM_ReleasePartLot As Integer = FlxGridCols.SerialDimensionFlag
    Private Const MAIN_BOM_ROWID As Integer = FlxGridCols.RowId
    Private Const MAIN_BOM_BinID As Integer = FlxGridCols.BinId
    Private Const MAIN_BOM_DESTLOCNAME As Integer = FlxGridCols.OldLocation
    Private Const MAIN_BOM_BinCode As Integer = FlxGridCols.Bin
    Private Const MAIN_BOM_SerialLotFlag As Integer = FlxGridCols.Rework

End Class
End Namespace
