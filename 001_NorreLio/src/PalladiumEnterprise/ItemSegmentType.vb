Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' How an item-number segment is filled (intSeg1Type … intSeg4Type of the item segment format
''' setup): typed by the user (1) or given by the system (2), as frmInvNumConvention stores it.
''' </summary>
Public Enum ItemSegmentType
    ManualEntry = 1
End Enum
End Namespace
