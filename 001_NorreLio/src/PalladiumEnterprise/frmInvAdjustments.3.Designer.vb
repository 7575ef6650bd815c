Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblDocNumber As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAcctNumber As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAcctDesc As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmdFindAcct As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnConvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents flxAdjustment As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblWHInfo As System.Windows.Forms.Label
    Friend WithEvents cboLocationDesc As System.Windows.Forms.ComboBox
    Friend WithEvents btnImportXMLFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents openXmlFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents flxImportSN As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRequisitionReason As System.Windows.Forms.Label
    Friend WithEvents cboRequisitionReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblIssueType As System.Windows.Forms.Label
    Friend WithEvents cmdStatusTypes As System.Windows.Forms.ComboBox
    Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryMethod As System.Windows.Forms.Label
    Friend WithEvents cboDelMethods As System.Windows.Forms.ComboBox
    Friend WithEvents lblToLoc As System.Windows.Forms.Label
    Friend WithEvents cboToLoc As System.Windows.Forms.ComboBox
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents dtpRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbxRevaluation As System.Windows.Forms.GroupBox
    Friend WithEvents optRevaluation As System.Windows.Forms.RadioButton
    Friend WithEvents optAdjustment As System.Windows.Forms.RadioButton
    Friend WithEvents txtEmpNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindEmp As System.Windows.Forms.Button
    Friend WithEvents txtEmpName As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents pbEmpPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
