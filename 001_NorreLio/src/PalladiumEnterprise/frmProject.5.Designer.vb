Namespace NorreLio.PalladiumEnterprise
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxResources As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents flxFInsurance As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents flxFGuarantees As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents gbxFO As System.Windows.Forms.GroupBox
    Friend WithEvents cboFO As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFO As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFONew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFODelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents flxFO As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxChecklist As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents flxStageBudgeting As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudMonthsToComplete As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents gbxFOFields As System.Windows.Forms.GroupBox
    Friend WithEvents cboFOFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents gbxFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optFOFDate As System.Windows.Forms.RadioButton
    Friend WithEvents optFOFFreeText As System.Windows.Forms.RadioButton
    Friend WithEvents txtFOFieldName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFOFNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOFEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOFSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFOFCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents flxCheckListSetup As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox

End Class
End Namespace
