Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucDisposalMethodPicker: the asset disposal picks its disposal reason here; the
''' picked code is the control's strSelectedCode.
''' </summary>
Public Class frmAssetDisposalPicker
End Class
End Namespace
