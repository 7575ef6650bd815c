Namespace NorreLio.PalladiumEnterprise
Partial Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

End Class
End Namespace
