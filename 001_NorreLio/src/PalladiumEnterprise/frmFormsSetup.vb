' Declares the controls and fields of a Windows Forms setup form. The controls are a
' label-document section and three parallel groups (BT, BTO, BTR), each group with a check box,
' combo box, text box and find button. WithEvents lets methods of this class handle the controls'
' events through Handles clauses.
Imports NorreLio.PC.BusinessService
Imports NorreLio.PC.DataAccess.Repository
Imports NorreLio.PC.Entities
Imports NorreLio.PC.ViewModels
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblLabelDocPrinter As System.Windows.Forms.Label
    Friend WithEvents cboLabelDocPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents txtLabelDocForm As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindLabelDoc As System.Windows.Forms.Button
    Friend WithEvents txtLabelDocName As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents tsLabelDoc As System.Windows.Forms.ToolStrip
    Friend WithEvents btnLabelDocNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLabelDocEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLabelDocDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLabelDocSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLabelDocCancel As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ComponentOne FlexGrid rather than a standard DataGridView, so its rows and cells follow
    ''' the C1FlexGrid API.
    ''' </summary>
    Friend WithEvents flxLabelDoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblInvBT_IP As Label
    Friend WithEvents chkInvBT As CheckBox
    Friend WithEvents cboInvBT As ComboBox
    Friend WithEvents cmdFindInvBT As Button
    Friend WithEvents txtInvBT As TextBox
    Friend WithEvents lblIBTDelivaryAdvice_ID As Label
    Friend WithEvents lblBranchTransferOrder As Label
    Friend WithEvents cmdFindInvBTO As Button
    Friend WithEvents txtInvBTO As TextBox
    Friend WithEvents lblBTO As Label
    Friend WithEvents cboInvBTO As ComboBox
    Friend WithEvents chkInvBTO As CheckBox
    Friend WithEvents cmdFindInvBTR As Button
    Friend WithEvents txtInvBTR As TextBox
    Friend WithEvents lblBTR As Label
    Friend WithEvents lblInvBTR_IP As Label
    Friend WithEvents chkInvBTR As CheckBox
    Friend WithEvents cboInvBTR As ComboBox

    ''' <summary>
    ''' Dim at class level declares Private fields, so these three collection objects and the flags
    ''' below are reachable only from within this class.
    ''' </summary>
    Dim oForms As clFormsSets
    Dim oFormDocSets As clFormDocSets
    Dim oFormLabelDocSets As clFormLabelDocSets
    ''' <summary>
    ''' A Boolean field starts as False, so the flag reads as unset until code assigns it.
    ''' </summary>
    Dim blnGlobalSetsLoaded As Boolean
    Private blnAPToMDap As Boolean
    Private SetPTbL As Boolean
    ''' <summary>
    ''' Declared As Object, so any member use on these two fields is late-bound, and both hold
    ''' Nothing until assigned.
    ''' </summary>
    Dim strInstalledPrinters As Object
    Dim selectedPrinterIndex As Object
End Class
End Namespace
