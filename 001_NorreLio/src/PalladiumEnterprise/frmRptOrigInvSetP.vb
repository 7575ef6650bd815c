' Declares the class frmRptOrigInvSetP, which has no members of its own.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptOrigInvSetP
End Class
End Namespace
