Namespace NorreLio.PalladiumEnterprise
Partial Class frmProjects
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwProjects As System.Windows.Forms.ListView
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
End Class
End Namespace
