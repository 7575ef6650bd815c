' Declares the controls and a few fields of a Windows Forms window for editing a customer. The
' DesignerGenerated attribute marks it as code the Windows Form Designer writes and maintains.
' Each control is held in a Friend WithEvents field, so handlers can attach with Handles clauses
' and other code in the assembly can reach the control directly. Delivery hours are held as
' separate from and to pickers for each weekday. A string-to-Boolean dictionary and a list of
' strings are declared alongside the controls as shared state for the form's other members.
Imports DevExpress.XtraBars
Imports C1.Win.C1Chart
Imports C1.C1Excel
Imports Palladium.BusinessService
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.BusinessService.HelperService


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblContact2 As System.Windows.Forms.Label
    Friend WithEvents txtContact2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailOso As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pnlNationalAccounts As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cboNAPrintMethod As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Labels with a Req suffix are plain Label controls, so any required marking they give comes
    ''' only from their text and visibility and does not by itself stop a value being left blank.
    ''' </summary>
    Friend WithEvents lblSalesPersonReq As System.Windows.Forms.Label
    Friend WithEvents lblContPriceReq As System.Windows.Forms.Label
    Friend WithEvents lblTradeDiscReq As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDeliveryMethodReq As System.Windows.Forms.Label
    Friend WithEvents tpgPrices As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This grid is the ComponentOne C1FlexGrid type, not a standard Windows Forms grid, so
    ''' handling its rows and cells goes through that library's API rather than DataGridView's.
    ''' </summary>
    Friend WithEvents flxItemCustomers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tbarCustomerPrice As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCustomerPriceNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCustomerPriceDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblPhoneReq As System.Windows.Forms.Label
    Friend WithEvents lblCityReq As System.Windows.Forms.Label
    Friend WithEvents lblStreet1Req As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblDelMethod As System.Windows.Forms.Label
    Friend WithEvents cboDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCustomerItems As System.Windows.Forms.Button
    Friend WithEvents btnLinkedIn As Button
    Friend WithEvents btnFacebook As Button
    Friend WithEvents Label50 As Label
    Friend WithEvents Label51 As Label
    ''' <summary>
    ''' These check boxes and the labels declared after them form matched sets numbered 13 to 18,
    ''' and each number appears on both a chkField and an lblField control.
    ''' </summary>
    Friend WithEvents chkField16 As CheckBox
    Friend WithEvents chkField15 As CheckBox
    Friend WithEvents chkField14 As CheckBox
    Friend WithEvents chkField13 As CheckBox
    Friend WithEvents chkField18 As CheckBox
    Friend WithEvents chkField17 As CheckBox
    Friend WithEvents lblField18 As Label
    Friend WithEvents lblField17 As Label
    Friend WithEvents lblField16 As Label
    Friend WithEvents lblField15 As Label
    Friend WithEvents lblField13 As Label
    Friend WithEvents lblField14 As Label
    Friend WithEvents tpgEnquiry As TabPage
    Friend WithEvents Label47 As Label
    ''' <summary>
    ''' DateTimePicker.Value always carries a date as well as a time, so comparing a to picker with
    ''' a from picker as delivery hours means comparing their TimeOfDay parts.
    ''' </summary>
    Friend WithEvents dtpDelToSat As DateTimePicker
    Friend WithEvents dtpDelToFri As DateTimePicker
    Friend WithEvents dtpDelToThu As DateTimePicker
    Friend WithEvents dtpDelToWed As DateTimePicker
    Friend WithEvents dtpDelToTue As DateTimePicker
    Friend WithEvents dtpDelToMon As DateTimePicker
    Friend WithEvents dtpDelToSun As DateTimePicker
    Friend WithEvents Label48 As Label
    Friend WithEvents dtpDelFromSat As DateTimePicker
    Friend WithEvents dtpDelFromFri As DateTimePicker
    Friend WithEvents dtpDelFromThu As DateTimePicker
    Friend WithEvents dtpDelFromWed As DateTimePicker
    Friend WithEvents dtpDelFromTue As DateTimePicker
    Friend WithEvents dtpDelFromMon As DateTimePicker
    Friend WithEvents chkDelSat As CheckBox
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents txtDocPassword As TextBox
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents txtWebstoreEmail As TextBox
    Friend WithEvents Label54 As Label
    Friend WithEvents chkSynctowebstore As CheckBox
    Friend WithEvents lblWebstoreEmailReq As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents lblCustPin As Label
    Friend WithEvents txtCustPin As TextBox
    Friend WithEvents lblTPINReq As Label


    ''' <summary>
    ''' Dim at class level makes this field Private, and it holds Nothing until a dictionary is
    ''' assigned, so any lookup before then raises a NullReferenceException.
    ''' </summary>
    Dim dicMandatoryFields As Dictionary(Of String, Boolean)

    'Added to define customer naming parameters
    ''' <summary>
    ''' The segment counts are Integers and start at 0 until they are set.
    ''' </summary>


    Friend oFileList As List(Of clFile)
    ''' <summary>
    ''' Holds a List(Of String) reference that stays Nothing until assigned, and Friend access lets
    ''' any type in the same assembly read or replace it.
    ''' </summary>
    Friend strChildren As List(Of String)
    'added for kenya integration
    ' Kenya
    'added to implement zambia integrtion
    'ZAMBIA INTEGRATION

    Public CustomerImage As Image

End Class
End Namespace
