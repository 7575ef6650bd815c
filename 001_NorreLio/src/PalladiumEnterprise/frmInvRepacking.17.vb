' Enumerations that separate a repacking form's two item grids and give names to their column
' positions. Both column layouts run from 0 to 19 and match position for position, except at index
' 13.
Imports NorreLio.PalladiumEnterprise.CommonVariables
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports PalladiumControls.PalAsyncStatusWindowController
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region " Enums "

    ''' <summary>
    ''' RepackagingItem implicitly takes 2. No member is 0, so a GridType left at its default value
    ''' matches neither grid.
    ''' </summary>
    Private Enum GridType
        OriginalItem = 1
        RepackagingItem
    End Enum

    'Indexes of columns in the original-item grid
    Enum OI
        fixed = 0
        Number = 1
        Description = 2
        Location = 3
        Quantity = 4
        BinCode = 5
        UnitWeight = 6
        TotalWeight = 7
        UnitCost = 8
        Amount = 9
        SerialLot = 10
        InventorySerialNumber = 11
        Project = 12
        ''' <summary>
        ''' Index 13 is the one place where this layout differs from RI, which puts JobNumber here.
        ''' </summary>
        MultiplyQty = 13
        SerDimExist = 14
        RowId = 15
        BinId = 16
        OldQty = 17
        OldLocation = 18
        Bin = 19
    End Enum

    'Indexes of columns in the repackaging-items grid
    Enum RI
        Fixed = 0
        Number = 1
        Description = 2
        Location = 3
        Quantity = 4
        BinCode = 5
        UnitWeight = 6
        TotalWeight = 7
        UnitCost = 8
        Amount = 9
        SerialLot = 10
        InventorySerialNumber = 11
        Project = 12
        JobNumber = 13
        SerDimExist = 14
        RowId = 15
        BinId = 16
        OldQty = 17
        OldLocation = 18
        Bin = 19
    End Enum

#End Region

End Class
End Namespace
