' Declares the controls for part of the form class frmCompanyOptions. These are numbered text box
' sets (txtInv, txtRec, txtPay, txtGL), each with its labels, plus group boxes and two tab pages.
' It also declares point-of-sale check boxes, group boxes and radio buttons, and a customer name
' text box. Only the fields are declared here; each holds Nothing until something assigns a
' control to it.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets a method bound with a Handles clause follow the field. When a new control is
    ''' assigned, the handler moves from the old control to the new one. Friend exposes each control
    ''' to all code in the same assembly.
    ''' </summary>
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' Of this set, this part declares txtInv2 through txtInv5, while the txtRec, txtPay and txtGL
    ''' sets each run from 1 to 6.
    ''' </summary>
    Friend WithEvents txtInv5 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtInv2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv4 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtInv3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRec6 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec1 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtRec5 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtRec2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec4 As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtRec3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPay6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtPay5 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtPay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay4 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtPay3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGL6 As System.Windows.Forms.TextBox
    Friend WithEvents txtGL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtGL5 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtGL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGL4 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtGL3 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' chkDisablePOS is declared beside gbxPOS1 and gbxPOS3. What the check box controls depends on
    ''' how the form wires them together.
    ''' </summary>
    Friend WithEvents chkDisablePOS As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPOSAllowAcctSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowDiscounts As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' If both radio buttons share a parent container and keep AutoCheck on, Windows Forms clears
    ''' one when the other is checked, so at most one is selected.
    ''' </summary>
    Friend WithEvents optPOSCustAcct As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSCashSales As System.Windows.Forms.RadioButton
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
End Class
End Namespace
