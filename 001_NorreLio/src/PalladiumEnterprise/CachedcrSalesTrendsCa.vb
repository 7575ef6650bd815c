Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The cached sales-trends report component that frmPurchases' designer declares. No code creates
''' or reads one, so it holds no members.
''' </summary>
Public Class CachedcrSalesTrendsCa
    Inherits System.ComponentModel.Component
End Class
End Namespace
