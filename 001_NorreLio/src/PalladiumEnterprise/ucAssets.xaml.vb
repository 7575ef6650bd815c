Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl

End Class
End Namespace
