Namespace NorreLio.PalladiumEnterprise
Partial Public Class winVendorReconWorksheet
End Class
End Namespace
