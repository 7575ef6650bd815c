Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

#Region "Segments"
#End Region
End Class
End Namespace
