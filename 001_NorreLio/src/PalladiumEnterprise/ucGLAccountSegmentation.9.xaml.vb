Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector

#Region "Segments"
#End Region
End Class
End Namespace
