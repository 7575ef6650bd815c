' Declares a form class whose body here adds no members or behaviour.
Namespace NorreLio.PalladiumEnterprise
Public Class frmGLSegmentCodeAndAccountsUpdate

End Class
End Namespace
