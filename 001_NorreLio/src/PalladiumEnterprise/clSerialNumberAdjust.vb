Namespace NorreLio.PalladiumEnterprise
Partial Public Class clSerialNumberAdjust
    ''' <summary>
    ''' What happened to a lot in an out-of-sequence issue (SerialLotType): a lot passed over
    ''' stays None, the lot actually issued is Removed.
    ''' </summary>
    Public Enum SerialLotTypeEnum
        dcSerialLotTypeNone = 0
        dcSerialLotTypeRemoved = 1
    End Enum
End Class
End Namespace
