Namespace NorreLio.PalladiumEnterprise
    Partial Class frmPurchases
        Inherits System.Windows.Forms.Form


    End Class
End Namespace
