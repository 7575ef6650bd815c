Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucAssetRepairs, as frmAsset is around ucAsset: the purchase invoice's asset
''' reallocation and the workshop's repair costing fill the control before ShowDialog and read it
''' back when the control's OK closes the dialog with DialogResult.OK.
''' </summary>
Public Class frmAssetRepair
End Class
End Namespace
