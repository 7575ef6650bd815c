Namespace NorreLio.PalladiumEnterprise
Partial Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

End Class
End Namespace
