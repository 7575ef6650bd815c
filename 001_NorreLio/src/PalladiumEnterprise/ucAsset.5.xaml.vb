Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits UserControl

#Region "Fields"

#End Region

End Class
End Namespace
