Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The serial and lot values the purchase form gives a blanked serial line: its check-out status
''' (the line's default, 0) and the serial kind (mEntEnums.PL_SerialNumberType's numbers).
''' </summary>
Friend Module modApplicationAdministration

    Friend Enum enuSerialCheckOutStatuses
        Deactivated = 0
    End Enum

    Friend Enum enuSerialNumberType
        Lot = 0
        Serial = 1
    End Enum

End Module
End Namespace
