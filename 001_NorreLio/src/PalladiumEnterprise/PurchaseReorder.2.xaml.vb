Option Strict On
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

End Class
End Namespace
