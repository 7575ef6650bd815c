' Declares fixed column positions for the two assembly grids and a value that says which of the
' two grids is meant.
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Columns of the assembled-item grid, numbered 0 through 21 with no gaps, one member per
    ''' column position.
    ''' </summary>
    Private Enum FlxAssembledItemsGridCols
        Number = 0
        Description = 1
        Location = 2
        RequiredQty = 3
        OnHandQty = 4
        AvailableQty = 5
        UsedQty = 6
        BinCode = 7
        RemainQty = 8
        UnitCost = 9
        Amount = 10
        SerialLot = 11
        InventorySerialNumber = 12
        JobNumber = 13
        MultiplyQty = 14
        SerialDimensionFlag = 15
        RowId = 16
        BinId = 17
        OldQty = 18
        OldLocation = 19
        LineNo = 20
        Bin = 21

    End Enum

    ''' <summary>
    ''' Has the same 22 members with the same values as FlxAssembledItemsGridCols, so a column has
    ''' the same index in either grid; editing one enum without the other breaks that match.
    ''' </summary>
    Private Enum FlxAssemblyComponentGridCols
        Number = 0
        Description = 1
        Location = 2
        RequiredQty = 3
        OnHandQty = 4
        AvailableQty = 5
        UsedQty = 6
        BinCode = 7
        RemainQty = 8
        UnitCost = 9
        Amount = 10
        SerialLot = 11
        InventorySerialNumber = 12
        JobNumber = 13
        MultiplyQty = 14
        SerialDimensionFlag = 15
        RowId = 16
        BinId = 17
        OldQty = 18
        OldLocation = 19
        LineNo = 20
        Bin = 21

    End Enum

    ''' <summary>
    ''' Values start at 1, so zero is not a named GridType.
    ''' </summary>
    Private Enum GridType
        AssemblyComponent = 1
        AssembledItem = 2
    End Enum
End Class
End Namespace
