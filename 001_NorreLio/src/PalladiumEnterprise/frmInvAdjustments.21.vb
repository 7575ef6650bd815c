' Declares, inside a partial form class, a private enum that names 37 contiguous integer
' positions, numbered 0 through 36.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports Microsoft.Win32
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.Enums
Imports Palladium.Reports
Imports Palladium.ViewModels
Imports PalladiumControls
Imports PalladiumControls.PalPictureBox
Imports NorreLio.PalladiumEnterprise.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits Form

    ''' <summary>
    ''' The values run from 0 to 36 with no gaps or duplicates, so each member maps to exactly one
    ''' index; inserting a member mid-list shifts every later value.
    ''' </summary>
    Private Enum FlxAdjustmentCols
        ''' <summary>
        ''' Col0 takes index 0, which makes Number the first named position at 1.
        ''' </summary>
        Col0 = 0
        Number = 1
        Desc = 2
        ReqQty = 3
        Qty = 4
        OpenQty = 5
        BinCode = 6
        Cost = 7
        OnHandQty = 8
        CurrentUnitCost = 9
        NewUnitCost = 10
        CurrentValue = 11
        NewValue = 12
        Amount = 13
        SerialLot = 14
        InventorySerialNumber = 15
        Project = 16
        SerDimExist = 17
        OldQty = 18
        RowID = 19
        BinID = 20
        BinEdit = 21
        Bin = 22
        Employee = 23
        OnHand = 24
        Available = 25
        FillTo = 26
        OnPurchaseOrder = 27
        SellQty = 28
        BudgetQty = 29
        BudgetFrequency = 30
        UsedQty = 31
        IsBudgetedItem = 32
        OverBudgetRefNo = 33
        NonBudgetRefNo = 34
        OverBudApp = 35
        ''' <summary>
        ''' NonBudApp holds the highest value, 36, so a position count derived from this enum is 37.
        ''' </summary>
        NonBudApp = 36
    End Enum

End Class
End Namespace
