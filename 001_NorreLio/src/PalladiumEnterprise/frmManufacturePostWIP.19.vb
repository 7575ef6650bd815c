' Declares four enumerations whose members take consecutive integer values from zero in
' declaration order, plus a private two-member enumeration with explicit values. Because the
' values come from position alone, inserting, removing or reordering a member shifts every later
' value.
#Region "Imports"

Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports Palladium.Constants
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Reports
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits Form

    ''' <summary>
    ''' Twenty-three members run from 0 to 22, so BOMNumber is 1 and Bin is 22.
    ''' </summary>
    Enum FlxInventoryGridCols
        Col0
        BOMNumber
        Number
        Description
        Location
        Unit
        ManufactureQty
        PostedQty
        ToPostQty
        ToReturnQty
        ManufactureAmount
        PostedAmount
        ToPostAmount
        BinCode
        SerialLot
        InventorySerialNumber
        SerialDimensionFlag
        RowId
        BinId
        OldQty
        OldLocation
        QtyType
        Bin
    End Enum

    ''' <summary>
    ''' Twenty-two members run from 0 to 21; ToPostAmount is 18.
    ''' </summary>
    Enum FlxLabourGridCols
        Col0
        BOMNumber
        Code
        Description
        ManufactureVariableHours
        ManufactureVariableRate
        ManufactureSetupHours
        ManufactureSetupRate
        ManufactureBreakdownHours
        ManufactureBreakdownRate
        PostedVariableHours
        PostedSetupHours
        PostedBreakdownHours
        ToPostVariableHours
        ToPostSetupHours
        ToPostBreakdownHours
        ManufactureAmount
        PostedAmount
        ToPostAmount
        ToReturnVariableHours
        ToReturnSetupHours
        ToReturnBreakdownHours
    End Enum

    ''' <summary>
    ''' Eleven members run from 0 to 10; CenterID takes 6, between ManufactureAmount (5) and
    ''' PostedAmount (7).
    ''' </summary>
    Enum FlxOverheadGridCols
        Col0
        BOMNumber
        Account
        Description
        Center
        ManufactureAmount
        CenterID
        PostedAmount
        ToIssueAmount
        ToReturnAmount
        ToPostAmount
    End Enum

    ''' <summary>
    ''' Member names and order match the labour enumeration exactly, so each name has the same value
    ''' in both, from 0 to 21.
    ''' </summary>
    Enum FlxMachineryGridCols
        Col0
        BOMNumber
        Code
        Description
        ManufactureVariableHours
        ManufactureVariableRate
        ManufactureSetupHours
        ManufactureSetupRate
        ManufactureBreakdownHours
        ManufactureBreakdownRate
        PostedVariableHours
        PostedSetupHours
        PostedBreakdownHours
        ToPostVariableHours
        ToPostSetupHours
        ToPostBreakdownHours
        ManufactureAmount
        PostedAmount
        ToPostAmount
        ToReturnVariableHours
        ToReturnSetupHours
        ToReturnBreakdownHours
    End Enum

    ''' <summary>
    ''' Values start at 1, so an uninitialized variable of this type holds 0, which matches no
    ''' member.
    ''' </summary>
    Private Enum EnumQtyType
        IssueQty = 1
        ReturnQty = 2
    End Enum

End Class
End Namespace
