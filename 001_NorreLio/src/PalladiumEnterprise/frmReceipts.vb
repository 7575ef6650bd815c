Imports Palladium.Common
Imports Palladium.Common.HouseName
Imports Palladium.Common.Tax
Imports Palladium.Common.Currency
Imports NorreLio.Palladium.DAL
Imports Palladium.DAL.Currency
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.Views
Imports C1.Win.C1FlexGrid
Imports Palladium.ViewModels
Imports System.Threading

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call. When disposing is
            ' False, other managed objects may already be finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base Form still releases its handle and child controls even if
            ' disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnCRM As ToolStripButton
    Friend WithEvents cboDocForm As ComboBox
    Friend WithEvents chkDocFormAll As CheckBox
    Friend WithEvents lblDocForm As Label

#Region "Private Attributes"


    'Manged Pay Attributes
    Private strCustCurrencyCode As String
    Private strBankCurrencyCode As String

    Private lngNextRCNumber As Long
    ''' <summary>
    ''' Held as String, so comparisons on account codes are text comparisons, not numeric ones.
    ''' </summary>
    Friend intCBAccount As String
    Friend strCBAcctDesc As String
    ''' <summary>
    ''' Until assigned, both hold Date.MinValue rather than any real picker range.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date

    ''' <summary>
    ''' Fully qualified so the type never depends on which imported namespace supplies the name
    ''' clTaxCodes or clTaxLine.
    ''' </summary>
    Private oTaxCodes As NorreLio.Palladium.Common.Tax.clTaxCodes
    Private decReceiptAmtWHT As Decimal

    'Manage Exchange Attributes
    ''' <summary>
    ''' Nothing until assigned. Calling Add or enumerating it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private strCustomersList As List(Of String)

    Private oTaxLine As NorreLio.Palladium.Common.Tax.clTaxLine
    Private paymentPlan As clPaymentPlan



    ''' <summary>
    ''' Global anchors the lookup at the root namespace. Inside NorreLio.PalladiumEnterprise, a bare
    ''' Palladium would bind to NorreLio.Palladium first and could pick a different DAL type. A
    ''' class-level Dim is Private.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL

#End Region
End Class
End Namespace
