Option Strict Off

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

End Class
End Namespace
