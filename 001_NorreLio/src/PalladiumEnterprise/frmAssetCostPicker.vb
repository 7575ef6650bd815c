Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucCostTypePicker: asset repairs pick their cost type here; the picked code is
''' the control's strSelectedCostType.
''' </summary>
Public Class frmAssetCostPicker
End Class
End Namespace
