Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents btnOptional As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuOptional As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnConvertGRV As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileConvertGRV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPurchasesProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPayWarning As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDocType As System.Windows.Forms.Label
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlpTotals As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudDiscountPerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotalAmt As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents nudDiscount As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents nudSubTotal As NumericUpDown
    Friend WithEvents nudVAT As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents btnCopySO As ToolStripButton
    Friend WithEvents mnuCopySO As ToolStripMenuItem
    Friend WithEvents nudDiscountVAT As NumericUpDown
    Friend WithEvents btnSubmit As ToolStripButton
    Friend WithEvents mnuFileSubmit As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents Label8 As Label
    Friend WithEvents cboStatusType As ComboBox
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents btnChangeDocInfo As ToolStripButton
    Friend WithEvents tssSubmit As ToolStripSeparator
    Friend WithEvents tsbHistory As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents tsbPurchaseOrderHistory As ToolStripMenuItem
    Friend WithEvents tsbBookmarks As ToolStripMenuItem
    Friend WithEvents tsbPurchaseHistory As ToolStripMenuItem
    Friend WithEvents tssHistory As ToolStripSeparator
    Friend WithEvents chkBookmark As CheckBox
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents btnAdditionalCosts As ToolStripButton
End Class
End Namespace
