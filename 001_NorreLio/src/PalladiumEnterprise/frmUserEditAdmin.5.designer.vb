Namespace NorreLio.PalladiumEnterprise
Partial Class frmUserEditAdmin
	Inherits System.Windows.Forms.Form

End Class
End Namespace
