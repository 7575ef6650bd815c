' Holds the state of an inventory picker form: search mode, customer, vendor and employee filters,
' price list, category selections, paging and the items picked when the form is used to select a
' query. The constructor stores the caller's options and clears the shared InteropHelper cache.
' The closing handler can refuse a Cancel close and keep the form open.
Imports NorreLio.PalladiumEnterprise.SortOrder
Imports NorreLio.PalladiumEnterprise.Models
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.mEnum
Imports NorreLio.PalladiumEnterprise.Enumerations
Imports NorreLio.Palladium.Status.ReturnCodes
Imports RennoLia
Imports NorreLio.Palladium.Utilities
Imports System.Windows.Forms
Imports System.Linq.Expressions
Imports System.Runtime.Hosting
Imports System.Runtime.Remoting.Proxies
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.ConvertEx
Imports System.Drawing
Imports Palladium.ViewModels
Imports Palladium.Entities
Imports Palladium.Controls
Imports NorreLio.Palladium.Controls
Imports C1.C1Excel
Imports Microsoft.Office.Interop
Imports PallComLibSt.Settings
Imports System.ComponentModel
Imports NorreLio.Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
  Inherits System.Windows.Forms.Form

  Private blnVoucherTabVisible As Boolean = False
  Public blnFormLoading As Boolean = True
  Private strFilterCustName As String = ""
  Private strFilterVendName As String = ""
  Private strFilterEmpName As String = ""
  Private blnFilterCustomer As Boolean = False
  Private blnFilterVendor As Boolean = False
  Private blnFilterEmployee As Boolean = False
  ''' <summary>
  ''' Starts empty; the constructor overwrites it with the SearchString argument.
  ''' </summary>
  Public strOptionalSearch As String = ""
  Friend blnSalesFreehandQuotes As Boolean = False
  Friend blCustomerPicker As Boolean = False
  Friend strNewVendNumber As String = ""
  ''' <summary>
  ''' The constructor sets this to "REGULAR" when the caller passes no price list.
  ''' </summary>
  Private mStrPriceList As String = ""
  Private strVendorSelected As String = ""
  Private strEmpSelected As String = ""

#Region "Public Properties"


  Private WithEvents _pickercontrol As WinPickerControl

  'To have selected items, when picker is used to select query (eg gift cards)
  Private _selectedItems As New List(Of SelectedItem)
  ''' <summary>
  ''' The setter swaps the whole list reference, so a caller still holding the old list will not see
  ''' items added to the new one.
  ''' </summary>
  Public Property SelectedItems As List(Of SelectedItem)
    Get
      Return _selectedItems
    End Get
    Set(ByVal value As List(Of SelectedItem))
      _selectedItems = value
    End Set
  End Property

  'To show what's in 'selectedItems' list, when picker is used to select query (eg gift cards)
  Public Property ShowList() As Boolean
    Get
      Return _showList
    End Get
    Set(ByVal value As Boolean)
      _showList = value
    End Set
  End Property

  Private _isDirty As Boolean = False
  ''' <summary>
  ''' Only stored here; nothing in this code sets or reads it.
  ''' </summary>
  Public Property IsDirty() As Boolean
    Get
      Return _isDirty
    End Get
    Set(ByVal value As Boolean)
      _isDirty = value
    End Set
  End Property

  Dim blnCancelOverride As Boolean = False
  Dim blnShowItemCost As Boolean = False

  ''' <summary>
  ''' Read from the session date when the form instance is created, not when a price list is later
  ''' chosen.
  ''' </summary>
  Public dteCurrentPricelist As Date = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
  ''' <summary>
  ''' These "&lt;&lt;ALL ...&gt;&gt;" captions go with index 0 in the ind* fields below, the
  ''' starting "no filter" state for each level.
  ''' </summary>
  Public strCurrentCategory As String = "<<ALL Categories>>"
  Public strCurrentSubCategory As String = "<<ALL Sub Categories>>"
  Public strCurrentGroupSubCategory As String = "<<ALL Sub Category Groups>>"
  Public indCurrentCategory As Integer = 0
  Public indCurrentSubCategory As Integer = 0
  Public indCurrentGroupSubCategory As Integer = 0
  Private pageSize As Integer = 23
  Private intRowCount As Integer = 5000

  ''' <summary>
  ''' These start empty for each form instance, unlike the shared InteropHelper lists that the
  ''' constructor resets.
  ''' </summary>
  Private Filteredlists As New List(Of tblInv)
  Private FilteredInvVendlists As New List(Of tblInvVend)
  Private FilteredInvCustlists As New List(Of tblInvCust)

#End Region
  Dim iCustVend As Short = 0
  Dim iCatIndex As Short = 0
  Dim iSubCatIndex As Short = 0
  Dim iSubCatGroupIndex As Short = 0
  Dim strCat As String = ""
  Dim strSubCat As String = ""
  Dim strSubCatGroup As String = ""
  Dim iWorking As Boolean = False
  Dim iWorkingCount As Boolean = False
  Private strColumnName As String = ""
  Private strColumnOrder As String = ""
  Private strSortColumnName As String = ""
  Dim strVendor As String = ""
  Dim strEmployee As String = ""
  Dim strLocation As String = ""
  Dim blnIsFirstRun As Boolean = True
  Private iPageNum As Short = 1

  Private blIgnoreIndexChange = False

#Region "Old Picker"

  ''' <summary>
  ''' Every argument after ToFind is optional, so a caller can open a plain picker by passing only
  ''' the find type. Any exception goes to the error dialog instead of the caller, so the form can
  ''' still be built only partly set up.
  ''' </summary>
  Public Sub New(ByVal ToFind As InvTypeFind, Optional ByVal VendorName As String = "", Optional ByVal SearchString As String = "", Optional ByVal blnShowVouchersTab As Boolean = False, Optional ByVal strPriceList As String = "REGULAR", Optional strCustomerName As String = "", Optional ByVal isCustomerFilter As Boolean = False, Optional ByVal isVendorFilter As Boolean = False, Optional ByVal DefLocName As String = "", Optional ByVal isEmpFilter As Boolean = False, Optional ByVal strEmpName As String = "")
    Try
      ' Must run first: numPageNumber and the other designer controls exist only after this call.
      Call InitializeComponent()
      mStrPriceList = strPriceList
      invToFind = ToFind
      strOptionalSearch = SearchString
      blnVoucherTabVisible = blnShowVouchersTab
      strFilterCustName = strCustomerName
      strFilterVendName = VendorName
      strFilterEmpName = strEmpName
      blnFilterCustomer = isCustomerFilter
      blnFilterVendor = isVendorFilter
      blnFilterEmployee = isEmpFilter
      strDefLocName = DefLocName
      ' InteropHelper is shared, so results cached by an earlier picker would otherwise show up in
      ' this one.
      InteropHelper.blCache = False
      InteropHelper.lists = Nothing
      InteropHelper.Filteredlists = Nothing
      InteropHelper.dtLists = Nothing
      ' Each new picker opens at page 1, whatever page the last one was on.
      numPageNumber.Value = 1
    Catch ex As Exception
      mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
    End Try
  End Sub


#End Region

#Region " Form Events "

  Private Sub frmInvPickerNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    Try
      ' `And` does not short-circuit, so all three parts are evaluated. For example, pressing
      ' Cancel with "abc" in the search box while blnIsFirstRun is True keeps the form open. With
      ' an empty search box the form closes.
      If Me.DialogResult = Windows.Forms.DialogResult.Cancel And txtSearch.Text.Length > 0 And blnIsFirstRun Then
        ' Flags that the Cancel was overridden, so other code can tell this close apart from a
        ' real one.
        blnCancelOverride = True
        e.Cancel = True
      End If
    Catch ex As Exception
      mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
    End Try
  End Sub
#End Region

End Class
End Namespace
