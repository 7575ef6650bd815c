Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

End Class
End Namespace
