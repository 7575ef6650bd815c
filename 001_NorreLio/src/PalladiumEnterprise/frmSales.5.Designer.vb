Namespace NorreLio.PalladiumEnterprise
Partial Class frmSales
    Inherits System.Windows.Forms.Form

End Class
End Namespace
