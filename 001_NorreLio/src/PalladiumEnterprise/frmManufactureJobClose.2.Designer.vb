Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

End Class
End Namespace
