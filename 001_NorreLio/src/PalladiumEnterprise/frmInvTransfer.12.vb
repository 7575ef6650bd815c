' Declares three private integer enums nested in the form class: transfer kinds, the numbering of
' the FlxInvTransfertCols members, and a TransferType choice.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits Form

    ''' <summary>
    ''' Values start at 1, so a zero value matches no member.
    ''' </summary>
    Private Enum TransferTransType As Integer
        WarehouseTransfer = 1
        BinTransfer = 2
        BranchTransfer = 3
        BranchTransferReceipt = 4
    End Enum

    ''' <summary>
    ''' Members after Number count up by one, so Description is 1 and intLineNo is 21; inserting or
    ''' reordering a member shifts every later value.
    ''' </summary>
    Private Enum FlxInvTransfertCols As Integer
        Number = 0
        Description
        Quantity
        FromBin
        ToBin
        Unit
        Unit1
        UnitCost
        Amount
        SerialLot
        InventorySerialNumber
        SerialDimentionFlag
        BinAvailQty
        BinMaxQty
        FromBinId
        ToBinId
        FromBinEdit
        ToBinEdit
        RowId
        OldQty
        strInvTrfOrdDocID
        intLineNo
    End Enum

    ''' <summary>
    ''' All is 0, so an unassigned TransferType reads as All.
    ''' </summary>
    Private Enum TransferType As Integer
        All = 0
        FromBin
        ToBin
    End Enum

End Class

End Namespace
