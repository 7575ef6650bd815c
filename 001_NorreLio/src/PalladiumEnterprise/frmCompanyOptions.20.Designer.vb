Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDocOptAPHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldNumber As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents flxDocOptFieldsAP As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxDocOptFieldsAPListMain As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnDocOptAPNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptAPDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDocOptAPIndex As System.Windows.Forms.Label
    Friend WithEvents pnlDocOptAPField As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptFieldList As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptAPLines As System.Windows.Forms.Panel
    Friend WithEvents tsDocOptLinesPayablesList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocOptAPListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptAPListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents gpxDocOptAPListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocOptAPListDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents flxDocOptFieldsAPList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpDocLinesReceivables As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptARField As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsAR As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDocOptFieldARList As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsARListMain As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlAROptFieldsHeader As System.Windows.Forms.Panel
    Friend WithEvents gpxDocOptFieldEditAR As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDocOptARLines As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsARList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gpxDocOptARListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocOptARListDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents tsDocOptLinesReceivablesList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocOptARListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptARListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDocOptARIndex As System.Windows.Forms.Label
    Friend WithEvents gpxDocOptARFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optDocOptARDate As System.Windows.Forms.RadioButton

End Class
End Namespace
