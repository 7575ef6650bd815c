Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsPendingPayApproval
End Class
End Namespace
