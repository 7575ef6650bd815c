Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucAssetBuildingLocation (building, floor, room); its OK and Cancel buttons close
''' the dialog with that result.
''' </summary>
Public Class frmAssetBuildingLocation
End Class
End Namespace
