' Declares one partial part of a Windows Forms class: the controls of a sales delivery advice form
' and the private state fields the class keeps for each form instance. Controls are declared
' Friend WithEvents, so Handles clauses in the class can bind to their events. The DECLARATIONS
' region holds data access, tax, serial number, delivery and settings values that live as long as
' the form.
Imports System
Imports Excel = Microsoft.Office.Interop.Excel

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.SBO
Imports NorreLio.Palladium.Common.Email.clSendEmail

Imports System.Drawing.Color


Imports Palladium.Controls.Validation
Imports System.Windows.Automation
Imports NorreLio.Palladium.Common.Classes

Imports NorreLio.PalladiumEnterprise.CostsOtherCharges

Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDeliveryMethod As System.Windows.Forms.Label
    Friend WithEvents cboRevisionNumbers As System.Windows.Forms.ComboBox
    Friend WithEvents btnRevisionNumberDetails As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The requested date uses the project's ExtendedDateTimePicker, while the document date uses
    ''' the standard DateTimePicker, so the two pickers need not share properties or events.
    ''' </summary>
    Friend WithEvents dtpRequested As Global.Palladium.Controls.ExtendedDateTimePicker
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPOD As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents btnLoadBOM As System.Windows.Forms.Button
    Friend WithEvents tpgItems As System.Windows.Forms.TabPage
    ''' <summary>
    ''' flxSales is a ComponentOne C1FlexGrid, so its rows and cells are read through that library's
    ''' grid API, not through a DataGridView.
    ''' </summary>
    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgOptions As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Numbered fields 1 to 12 are combo boxes and 13 and 14 are date pickers, each with a label of
    ''' the same number.
    ''' </summary>
    Friend WithEvents lblField14 As System.Windows.Forms.Label
    Friend WithEvents lblField13 As System.Windows.Forms.Label
    Friend WithEvents dtpField14 As DateTimePicker
    Friend WithEvents dtpField13 As DateTimePicker
    Friend WithEvents cboField12 As ComboBox
    Friend WithEvents cboField11 As ComboBox
    Friend WithEvents cboField10 As ComboBox
    Friend WithEvents cboField9 As ComboBox
    Friend WithEvents cboField8 As ComboBox
    Friend WithEvents cboField7 As ComboBox
    Friend WithEvents cboField6 As ComboBox
    Friend WithEvents cboField5 As ComboBox
    Friend WithEvents cboField4 As ComboBox
    Friend WithEvents cboField3 As ComboBox
    Friend WithEvents cboField2 As ComboBox
    Friend WithEvents cboField1 As ComboBox
    Friend WithEvents lblField12 As Label
    Friend WithEvents lblField11 As Label
    Friend WithEvents lblField10 As Label
    Friend WithEvents lblField9 As Label
    Friend WithEvents lblField8 As Label
    Friend WithEvents lblField7 As Label
    Friend WithEvents lblField6 As Label
    Friend WithEvents lblField5 As Label
    Friend WithEvents lblField4 As Label
    Friend WithEvents lblField3 As Label
    Friend WithEvents lblField2 As Label
    Friend WithEvents lblField1 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents txtNotes As TextBox

#Region "DECLARATIONS"

    ''' <summary>
    ''' These are instance fields, so two open copies of the form never share tax codes, serial
    ''' numbers or delivery costs.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Private oTaxCodes As clTaxCodes
    Private intDeliveryMethod As Settings.mEnums.PL_DelMethod
    Private strTaxCode As String
    Private oCustomerExemptions As clTaxExemptions
    ''' <summary>
    ''' Declared as Long rather than Integer, so the next number can go past the Int32 maximum.
    ''' </summary>
    Private lngNextDANumber As Long
    Private dteAdjJournalDate As Date
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    Private oSerialNumbers As clSerialNumbers
    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts
    ''' <summary>
    ''' Maps string keys to Boolean flags; the indexer throws on a missing key and Add throws on a
    ''' duplicate, so reads and inserts must check the key first.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, System.Boolean)
    Private PartialBackorders As Settings.mEnums.PL_ARPartialBackorders
    Private blnCreditHold As Boolean
    Private dtDeliveryCosts As DataTable
    Private intDecPlaces As Integer 'used to roundup purposes not to have diffrent prices than the source doc
    ''' <summary>
    ''' intModule is the only Public member in this part of the class, so code outside the class can
    ''' set it on a form instance.
    ''' </summary>
    Public intModule As Integer

    Private ConfirmDeliveryDateOnSaleDocumentRequired As Settings.mEnums.PL_ARConfirmDeliveryDateOnSale 'Shows the date construct
    'BOM


#End Region

End Class
End Namespace
