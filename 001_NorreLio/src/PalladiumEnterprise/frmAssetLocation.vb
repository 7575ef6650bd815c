Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucAssetLocation: an asset's move to a building, floor and room (ucAsset's
''' location Change and Edit), closed by the control's OK with DialogResult.OK.
''' </summary>
Public Class frmAssetLocation
End Class
End Namespace
