#Region "EVOLUTION IMPORTS"
Imports Palladium.DAL
#End Region

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Every control field is Friend, so any code in the same assembly can reach it. Renaming or
    ''' removing one means checking for callers outside this form as well.
    ''' </summary>
    ''' <summary>
    ''' WithEvents turns each of these fields into a property. Assigning a new control detaches the
    ''' Handles-clause handlers from the old instance and attaches them to the new one. Changing a
    ''' field to a plain declaration would break every Handles clause that names it.
    ''' </summary>
    ''' <summary>
    ''' The numbers in the ColumnHeader names carry no order. A ListView shows its columns in the
    ''' order they are added to its Columns collection, not by name or by the order they are
    ''' declared here.
    ''' </summary>
    ''' <summary>
    ''' These two context menus and the one above differ only by suffix. Each has its own insert and
    ''' delete items, and a handler bound to one menu's item never fires for an item on another
    ''' menu.
    ''' </summary>
    ''' <summary>
    ''' cboAccountAR and cboAccountAP are separate controls from cboAcctARc and cboAcctAPc further
    ''' down. Nothing in these declarations links the two pairs, so a value chosen in one pair does
    ''' not appear in the other unless code copies it across.
    ''' </summary>
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblWizGLData As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The lblTransfer labels are declared out of numeric order. Declaration order has no effect on
    ''' where they appear. Position and parent come from the properties set on each label and the
    ''' container it is added to.
    ''' </summary>
    Friend WithEvents lblTransfer23 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer22 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer21 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer19 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer04 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer03 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer20 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer18 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer17 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer16 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer15 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer14 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer13 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer12 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer11 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer10 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer09 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer08 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer07 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer06 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer05 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer02 As System.Windows.Forms.Label
    Friend WithEvents lblTransfer01 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDataSourceName As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents flxProjects As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents proStatusBar As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlNavigation As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents flxAccountSetInv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents flxAccountSetServ As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents flxUnassignedAS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents btnAssignAS As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblVendors As System.Windows.Forms.Label
    Friend WithEvents lblCustomers As System.Windows.Forms.Label
    Friend WithEvents lblGLAccounts As System.Windows.Forms.Label
    Friend WithEvents lblVendorInvoices As System.Windows.Forms.Label
    Friend WithEvents lblCustomerInvoices As System.Windows.Forms.Label
    Friend WithEvents lblGLTransactions As System.Windows.Forms.Label
    Friend WithEvents lblMasterfiles As System.Windows.Forms.Label
    Friend WithEvents lblSalesPersons As System.Windows.Forms.Label
    Friend WithEvents lblInventory As System.Windows.Forms.Label
    Friend WithEvents lblOpenItems As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label

#Region "DIM VARIABLES"
    ''' <summary>
    ''' Like any Integer field, intWizardStep holds 0 until code assigns it.
    ''' </summary>
    ''' <summary>
    ''' All the Boolean fields in this region start as False. Until code sets one, a check on it
    ''' reads False rather than failing, so a missing assignment shows up as a silently false
    ''' condition, not an error.
    ''' </summary>
    ''' <summary>
    ''' strDataSourceName holds Nothing until it is assigned. Calling a String instance method on it
    ''' before then, such as Trim or Length, throws NullReferenceException.
    ''' </summary>
    ''' <summary>
    ''' oAcctLegend holds Nothing until an instance is assigned. Any member reached through it
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private oAcctLegend As clAcctLegend

    ''' <summary>
    ''' A class-level Dim is Private, so dal is visible only inside this class. The Global prefix
    ''' resolves Palladium from the root namespace, so the name cannot bind to a Palladium namespace
    ''' nested under NorreLio or NorreLio.PalladiumEnterprise. The field holds Nothing until a DAL
    ''' instance is assigned.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
#End Region

End Class
End Namespace
