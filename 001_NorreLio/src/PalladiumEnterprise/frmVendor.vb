' Declares the control fields of a Windows Forms form, mostly labels, text boxes, combo boxes,
' check boxes, buttons and group boxes plus one C1FlexGrid, along with three non-control fields
' holding a name string, a map of Boolean flags keyed by string, and a list of clFile values.
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports MimeKit
Imports System.Windows.Media.Animation
Imports OpenPop.Mime
Imports Palladium.BusinessObjects
Imports Palladium.Constants
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control field is declared WithEvents, so any method with a Handles clause naming it is
    ''' attached to whichever instance the field holds, and assigning a new control to the field
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents lstWTExempt As System.Windows.Forms.ListBox
    Friend WithEvents cboWTTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboWTTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkWithHoldTax As System.Windows.Forms.CheckBox
    Friend WithEvents lblWTTaxReq As System.Windows.Forms.Label
    ''' <summary>
    ''' The only grid here comes from the ComponentOne C1FlexGrid library rather than from Windows
    ''' Forms.
    ''' </summary>
    Friend WithEvents flxItemVendors As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblCoRegReq As System.Windows.Forms.Label
    Friend WithEvents lblPostReq As System.Windows.Forms.Label
    Friend WithEvents lblProvReq As System.Windows.Forms.Label
    Friend WithEvents gbxInvWorkflow As System.Windows.Forms.GroupBox
    Friend WithEvents chkInvWorkflowPO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvWorkflowGRV As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvWorkflowNew As System.Windows.Forms.CheckBox
    Friend WithEvents btnWebsite As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents cmdProvince As System.Windows.Forms.Button
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblCityReq As System.Windows.Forms.Label
    Friend WithEvents gbxBuyer As System.Windows.Forms.GroupBox
    Friend WithEvents cboBuyer As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEComERPPasswordReq As System.Windows.Forms.Label
    Friend WithEvents lblEComERPAccountNoReq As System.Windows.Forms.Label
    Friend WithEvents lblEComERPUrlReq As System.Windows.Forms.Label
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents grpPrepaymentAcc As System.Windows.Forms.GroupBox
    Friend WithEvents grpAccPayables As System.Windows.Forms.GroupBox
    Friend WithEvents txtAcctAPc As System.Windows.Forms.TextBox
    Friend WithEvents txtDescAPc As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindAPc As System.Windows.Forms.Button
    Friend WithEvents cmdFindPrePayc As System.Windows.Forms.Button
    Friend WithEvents txtDescPrePayc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctPrePayc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocPassword As System.Windows.Forms.TextBox

    ''' <summary>
    ''' None of these three fields has an initializer, so each is Nothing until assigned; reading a
    ''' key from dicMandatoryFields or adding to oFileList before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private strVendNameInDB As String
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Declared Friend rather than Private, so any code in the same assembly can read the list or
    ''' replace it.
    ''' </summary>
    Friend oFileList As List(Of clFile)
End Class
End Namespace
