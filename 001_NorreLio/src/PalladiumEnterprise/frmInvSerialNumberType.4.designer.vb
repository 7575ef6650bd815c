Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

End Class
End Namespace
