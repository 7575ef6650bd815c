' Declares, for one part of the pricelist form, its designer-created controls and its form-level
' state fields. One group of controls sets a markup by price level and amount, with a search by
' number or description. A second group links to another pricelist: pick the pricelist and its
' date, choose items or categories in two grids, set a price level, level type and rounding
' choice, and apply filter checkboxes. The fields hold the selected pricelist, save and new flags,
' promotional and cash pricing values, and flags that steer checkbox and selection handling.
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise.Common
Imports NorreLio.PallComLib

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets handler methods elsewhere in the partial class bind to them
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents numMarkupPrice As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents cboPriceLevel As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents gbSearch As GroupBox
    Friend WithEvents optMarkupSearchByDesc As RadioButton
    Friend WithEvents optMarkupSearchByNumber As RadioButton
    Friend WithEvents txtMarkupOnCostByItemSearch As TextBox
    Friend WithEvents optLinkToOtherPricelist As RadioButton
    Friend WithEvents gbLinkToOtherPricelist As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents gbItemSelectionMaster As GroupBox
    Friend WithEvents gbSelectPricelist As GroupBox
    Friend WithEvents lblSelectPricelist As Label
    Friend WithEvents cboLinkPricelist As ComboBox
    Friend WithEvents gbItemSelectionChild As GroupBox
    Friend WithEvents optLinkAllItems As RadioButton
    Friend WithEvents optLinkSpecificItems As RadioButton
    Friend WithEvents optLinkByItems As RadioButton
    Friend WithEvents optLinkByCategory As RadioButton
    Friend WithEvents Label16 As Label
    Friend WithEvents numLinkMarkupPrice As NumericUpDown
    Friend WithEvents Label15 As Label
    Friend WithEvents cboLinkPriceLevel As ComboBox
    Friend WithEvents lblLinkPriceLevel As Label
    Friend WithEvents cboLinkPriceLevelType As ComboBox
    Friend WithEvents lblLinkPriceLevelType As Label
    Friend WithEvents gbLinkRoundPrices As GroupBox
    Friend WithEvents optLinkPTThreeZeroOne As RadioButton
    Friend WithEvents optLinkPTZeroOne As RadioButton
    Friend WithEvents optLinkPTZeroFive As RadioButton
    Friend WithEvents optLinkPTFiveZero As RadioButton
    Friend WithEvents optLinkWholeNumber As RadioButton
    Friend WithEvents chkLinkZeroQty As CheckBox
    Friend WithEvents chkLinkPriceIncreaseOnly As CheckBox
    Friend WithEvents chkLinkStockReceive As CheckBox
    Friend WithEvents gbLinkSearch As GroupBox
    Friend WithEvents txtLinkSearch As TextBox
    Friend WithEvents optLinkSearchByDesc As RadioButton
    Friend WithEvents optLinkSearchByNumber As RadioButton
    ''' <summary>
    ''' Two grids that list the items and the categories offered for linking.
    ''' </summary>
    Friend WithEvents flxLinkByItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxLinkByCategory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboLinkPricelistDates As ComboBox
    Friend WithEvents lblLinkPricelistDates As Label
    Friend WithEvents gbNoPricelistsAvailable As GroupBox
    Friend WithEvents Label12 As Label

#Region "Variables"

    Friend TransactionType As ValueBased      'SA-1671(Product milestone 5)
    Public strSelectedPriceList As String
    ''' <summary>
    ''' As a Const, this name is fixed at compile time and shared by every instance of the form.
    ''' </summary>
    Private Const DefaultPricelist As String = "REGULAR"
    Public bSave As Boolean
    Public bNew As Boolean

    ''' <summary>
    ''' Promotional pricing is kept as a status flag, a start and end date and a price; without
    ''' initializers the dates and price hold their type defaults until assigned.
    ''' </summary>
    Private promotionalStatus As Boolean

    Private promotionalStartDate As Date

    Private promotionalEndDate As Date

    Private promotionalPrice As Decimal

    Private cashStatus As Boolean

    Private cashPrice As Decimal

    ''' <summary>
    ''' Neither public list has an initializer, so each is Nothing until assigned.
    ''' </summary>
    Public lstMarkupRows As List(Of String)

    Public lstBasePricelistData As List(Of BasePricelistData)

    ''' <summary>
    ''' These Boolean flags start False because they have no initializer.
    ''' </summary>
    Private IsRequiredToUnselectAllCheckbox As Boolean
    Private IsRequiredToUnselectAllCheckboxForLinkItems As Boolean
    Private IsRequiredToUnselectAllCheckboxForLinkCategory As Boolean
    Private IsRequiredToCallSelectionChange As Boolean

    Private _intPricelistType As Integer

    Private _uidLinkPriceBaseId As Guid

#End Region

End Class
End Namespace
