Imports NorreLio.Palladium.Common.ModuleConstants.SegmentConst
Imports NorreLio.Palladium.Common.ModuleConstants
Imports DevExpress.Xpf.Editors.Validation

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

#Region " Sub 10 "

#End Region

End Class
End Namespace
