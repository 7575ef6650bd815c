Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFileFormsSetup As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripSeparator
    Friend WithEvents mnuFileRecord As ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents mnuNavHome As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents cboSalesPerson As ComboBox
    Friend WithEvents btnUserEntered As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuReport As ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuViewPrice As ToolStripMenuItem
    Friend WithEvents lblTerms As Label
    Friend WithEvents lblDepartment As Label
    Friend WithEvents cmdExchange As Button
    Friend WithEvents cboDepartment As ComboBox
    Friend WithEvents lblExchange As Label
    Friend WithEvents cboTerms As ComboBox
    Friend WithEvents nudExchange As NumericUpDown
    Friend WithEvents lblCurrency As Label
    Friend WithEvents cboCurrency As ComboBox
    Friend WithEvents cboCurrencyCodes As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents lblMarkMarg As Label
    Friend WithEvents nudTotalMarkup As NumericUpDown
    Friend WithEvents nudTotalCost As NumericUpDown
    Friend WithEvents cmdCustLookup As Button
    Friend WithEvents cboDelLocations As ComboBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnOptional As ToolStripButton
    Friend WithEvents mnuOptional As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents stsCompany As StatusStrip
    Friend WithEvents tslStatus As ToolStripStatusLabel
    Friend WithEvents tslCoName As ToolStripStatusLabel
    Friend WithEvents btnPrev As ToolStripButton
    Friend WithEvents btnNext As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents lblDocType As Label
    Friend WithEvents cboDocForm As ComboBox
    Friend WithEvents lblDocForm As Label
    Friend WithEvents cmsInsertDelete As ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label4 As Label
    Friend WithEvents nudDiscountPerc As NumericUpDown
    Friend WithEvents nudDiscount As NumericUpDown
    Friend WithEvents mnuTransferAR As ToolStripDropDownButton
End Class
End Namespace
