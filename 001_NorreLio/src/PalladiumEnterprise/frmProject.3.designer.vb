Namespace NorreLio.PalladiumEnterprise
Partial Class frmProject
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents txtField9 As System.Windows.Forms.TextBox
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents txtField8 As System.Windows.Forms.TextBox
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents txtField7 As System.Windows.Forms.TextBox
    Friend WithEvents txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents dtpField12 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpField11 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkField12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkField11 As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents tbarFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbarPaySched As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPayNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPayEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPayDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbarContact As System.Windows.Forms.ToolStrip
    Friend WithEvents btnContactNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnContactEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnContactDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbarProblem As System.Windows.Forms.ToolStrip
End Class
End Namespace
