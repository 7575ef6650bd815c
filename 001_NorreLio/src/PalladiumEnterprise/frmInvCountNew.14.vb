Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns of flxAdjustment by the names the import and the serial code read, at the positions
    ''' FileRecord reads by number (1 item, 3 bin, 6 count, 8 serial status, 9 serial flag, 17 new
    ''' row).
    ''' </summary>
    Private Enum AdjColumns
        ItemCode = 1
        BinCode = 3
        Count = 6
        Status = 8
        BitInvSerialType = 9
        IsNewColumn = 17
    End Enum

    ''' <summary>The same grid's item, bin and count columns by the names FlxAfterEdit's callers use.</summary>
    Private Enum enumCountGrid
        colPartNumber = 1
        colBinLoc = 3
        colCountQuan = 6
    End Enum

End Class
End Namespace
