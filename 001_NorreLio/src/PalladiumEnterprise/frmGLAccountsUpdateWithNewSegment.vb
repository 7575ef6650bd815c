Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucGLAccountsUpdateWithNewSegment: the segment change shows the accounts with
''' their new numbers here; the control closes the dialog with OK or Cancel.
''' </summary>
Public Class frmGLAccountsUpdateWithNewSegment
End Class
End Namespace
