' Code-behind for a WPF window whose DevExpress document-lines grid is bound to a list of
' TestObject rows. Most of its state lives in form-level flags, settings and counters. On Loaded,
' it creates the data-access object and seeds one placeholder entry in the part-number weight
' list. It then sets a date range and, unless blnGridUpdate was set beforehand, binds a grid
' holding one blank row and calls LoadTheForm. On Closing, it asks for confirmation when the
' document is unposted and at least one grid row has a non-blank strNumbers.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports Palladium.ViewModels
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.BusinessService
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.clDocumentFunctions
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

#Region "Global Variables"
    ''' <summary>
    ''' The view model is created together with the window, so each window instance gets its own.
    ''' </summary>
    Dim crmWinDBCallViewModel As Global.Palladium.ViewModels.CRMWinDBCallViewModel = New Global.Palladium.ViewModels.CRMWinDBCallViewModel
    ''' <summary>
    ''' Friend fields such as this one can be set by other code in the same assembly before or after
    ''' the window is shown.
    ''' </summary>
    Friend strREName As String = ""
    Friend strCustCurrencyCode As String = ""

    Dim blnTemporaryLimitSet As Boolean = False
    Dim blnBuyoutItemSelected = False
    Dim intBuyoutItemsSelected As Integer = 0
    Dim blnBuyoutsPreviouslySelected = False

    Dim blnMatrixType As Boolean = False
    Friend blnAdjustingInv As Boolean = False
    Dim strMatrixType As String = ""
    Dim blnIsForeign As Boolean = False
    Dim strContractPricing As String = ""

    Dim blnQuoteToSo As Boolean = False
    Dim blnSoToInvoice As Boolean = False
    Dim blnQuoteToInvoice As Boolean = False
    Dim blnSONumberInv As Boolean = False

    Dim blnConvertingDA As Boolean = False
    Dim strExistingDANumber As String = ""

    Dim strExistingSOSQNumber As String = ""
    Dim blnFixDocNumber As Boolean = False

    Dim blnAdjusting As Boolean = False
    Dim blnDTLinesChanged As Boolean = False

    ''' <summary>
    ''' Read by the Closing handler: once it is True, the window closes without checking the grid
    ''' for unsaved lines.
    ''' </summary>
    Friend blnPosted As Boolean = False
    Dim blnAdjustCheck As Boolean = False

    Dim blnDocFormSystem As Boolean = False

    Dim blnSNLotCancelled As Boolean = False
    Dim blnTaxCodeChanged As Boolean = False

    Dim blnSPIgnore As Boolean = False

    Dim blnProfitCenterAutoAssign As Boolean = False
    Dim uidProfitCenter As New Guid

    Dim strDefaultSalesPerson As String = ""

    Dim strAutoInv As String = ""
    Dim strAutoSO As String = ""
    Dim strAutoQu As String = ""

    Dim intReqDays As Integer = 0

    Dim blnAutoSMSQuote As Boolean = False
    Dim blnAutoSMSSO As Boolean = False
    Dim blnAutoSMSInv As Boolean = False
    Dim strAutoSMSQuote As String = ""
    Dim strAutoSMSSO As String = ""
    Dim strAutoSMSInv As String = ""

    Dim blnReceiptsEnabled As Boolean = False
    Dim blnLockToSessionDate As Boolean = False

    Dim blnAutoCenters As Boolean = False
    Dim blnCenterAllocPerc As Boolean = False
    Dim blnIncludeOpenOrdersInCL As Boolean = False
    Dim blnSPLineLevel As Boolean = False

    Dim blnAutoProjects As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False

    Friend blnSupressPrintEmailMessages As Boolean = False

    Dim blnAllowDocumentCreditWithVouchers As Boolean = False

    Dim blnBlockOnOverdueORDConvert As Boolean = False   ''Using this code from 6.0
    Dim blnOverCreditLimitConvert As Boolean = False     ''Using this code from 6.0

    Dim decCreditBlockSILimit As Decimal = 0.0
    Dim decCreditBlockSOLimit As Decimal = 0.0
    Dim blnWHAutoAssignPT As Boolean = False
    Dim blnRequestVAT As Boolean = False
    Dim decMinValueForVAT As Decimal = 0
    Dim oAuthorizeTracking As New clAuthorizeTracking
    Dim blnAutoPrintInv As Boolean = False
    Dim blnARClearDocs As Boolean = False
    Dim blnARAllowProcessTotal As Boolean = False

    Dim blnCopyNoUpsell As Boolean = False

    Dim blnGridEntered As Boolean = False

    Dim blnGridInvExists As Boolean = False

    Dim blnCreditBtnSelected As Boolean = False
    Dim strOrigDocNumber As String = ""
    Dim blnCreditRequestConvert As Boolean = False
    Friend blnSalesCycleBilling As Boolean = False
    Friend blnSalesFreehandQuotes As Boolean = False
    Friend strSalesFQDocNumber As String = ""

    Dim blnDiscountLine As Boolean = False
    Dim decOverallDisc As Decimal = 0
    Dim blnUpsellItemLoad As Boolean = False

    Dim strCustomerName As String = ""
    Dim blnIsCODCustomer As Boolean = False


    Dim blnOnAccount As Boolean = False
    Public blnFlag As Boolean = True
    Dim blnAutoInvokeSplitPmt As Boolean = False
    Public blnLoadingInv As Boolean = False
    ''' <summary>
    ''' Public so a caller can set it to True before the window loads; Loaded then skips both the
    ''' grid reset and LoadTheForm.
    ''' </summary>
    Public blnGridUpdate As Boolean = False
    Public strOnAccount As String = "On Account"

    Dim blnLoading As Boolean = False

    ''' <summary>
    ''' Starts as "Cash" and stays that value unless other code replaces it.
    ''' </summary>
    Dim strCustomerDefaultTenderType As String = "Cash"
    Dim lstCODTermNames As New List(Of String)
    Dim blnShowOverdueMessage As Boolean = True
    Dim decOverdueAmount As Decimal = 0.0
    Dim blnIsDiscountSetOnCust As Boolean = False

    Dim intSIDefault As Integer = 0 'Sales invoice default
    Dim intSICopyDefault As Integer = 0 'Sales invoice copy default
    Dim intSODefault As Integer = 0 'Sales Order default
    Dim intSQDefault As Integer = 0 'Sales Quotations
    Dim intCRDefault As Integer = 0 'Sales Adjustment 
    Dim intFHQDefault As Integer = 0 'Sales FreeHand Quote
    Dim blnDocFormDefault As Boolean = False
    Dim strOldCustomerNumber As String = ""
    Dim decQuantityUpsell As Decimal = 1
    Dim intProvider As Integer = -1 ''For Nashua Integration
    Dim strURL As String = ""
    Dim strUsername As String = ""
    Dim strPassword As String = ""
    Dim strMerchantKey As String = ""
    Dim oEnc As New clEncryption
    Dim blnARDefSP As Boolean = False
    Dim blnARDefDept As Boolean = False

    ''* ********************* DimenseLine ************************
    Friend DimensionsList As New List(Of LineDimensionProfile)
    Dim strTempGuid As String = String.Empty
    Dim blnNewLine As Boolean = False
    Dim blnAutoInvokeDA As Boolean = False
    Dim blnMultipleDA As Boolean = False


    Dim blnMultipleSOSQ As Boolean = False

    Dim blnCanChangePrice As Boolean = False
    Dim blnCustNumberChanged As Boolean = False

    Dim blnAuthToChangeDefaultSalesPerson As Boolean = False
    Dim IsLoading As Boolean = False
    Dim blnApplyToAllLines As Boolean = True
    Dim blnAbnormalexit As Boolean = False

    'Added a flag to indicate that this is a customer card save and not product save
    Dim blnCustomerSelected As Boolean = False


    'Code for Rental (Installation Sales)
    Dim nextInstallmentDate = mSysVariables.dteSessionDate
    Dim intDecPlaces As Integer = 0
    Dim intISPeriod As Integer = 0
    Dim intDateStatCalc As Integer = 0
    Dim decISDefDep As Decimal = 0
    Dim decISDefIns As Decimal = 0
    Dim decISDefFinChrge As Decimal = 0
    Dim decISArrPenChrge As Decimal = 0
    Dim strFinChargeService As String = ""
    Dim strInstallSaleTaxCode As String = ""

    Dim RoundOne As Boolean = False

    Dim m_data As New List(Of TestObject)()
    Dim blnActivateProcessingDoc As Boolean = False


    'Get the master file products
    Dim lstPartNumbers As New List(Of frmItemWeightList)

    Private _cRMCount As Integer = 0
    Dim PickedDocumentNumber As String = String.Empty
    Dim strNewAllocatedTaxCode As String = ""

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Replaced wholesale by LoadEmptyGrid; the Closing handler reads the grid's ItemsSource rather
    ''' than this property.
    ''' </summary>
    Public Property TestList As ObservableCollection(Of TestObject)
        Get
            Return _TestList
        End Get
        Set(value As ObservableCollection(Of TestObject))
            _TestList = value
        End Set
    End Property

    ''' <summary>
    ''' Returns early from inside the loop so that a No answer keeps the window open.
    ''' </summary>
    Private Sub winContractBillingInvoices_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Any exception raised by the check, such as a failed cast, is caught and ignored, so the
        ' close goes ahead.
        Try
            'Let us try not to clear the grid when the user clicks on the X on the top right
            If blnPosted = False Then
                'User has not posted. Check if we need to warn the user
                Dim oDetList As ObservableCollection(Of TestObject) = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))

                ' A Nothing ItemsSource or an empty list means there is nothing to warn about, so
                ' the window closes without a prompt.
                If oDetList IsNot Nothing Then
                    ' Rows are scanned in order, and the first row with a non-blank strNumbers
                    ' decides the outcome; later rows are not examined.
                    For i As Integer = 0 To oDetList.Count - 1

                        ' Rows whose strNumbers is Nothing, empty or only whitespace count as
                        ' unused, like the blank row added by LoadEmptyGrid.
                        If String.IsNullOrWhiteSpace(oDetList.Item(i).strNumbers) = False Then
                            ''warn the user
                            If System.Windows.MessageBox.Show("Are you sure you want to discard this transaction?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) = System.Windows.MessageBoxResult.No Then
                                ' Cancelling the event keeps the window open with its lines
                                ' intact.
                                e.Cancel = True
                                Exit Sub
                            Else
                                e.Cancel = False
                                ' Leaving the loop after a Yes makes sure the question is asked
                                ' once, even when several rows are filled in.
                                Exit For
                            End If
                        End If
                    Next

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' A new data-access object is built from the current connection string on every Loaded
        ' event.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        ' This placeholder entry is added before any other items, so consumers of lstPartNumbers
        ' see a blank first choice.
        Dim itemWeight As New frmItemWeightList
        itemWeight.partNumber = ""
        itemWeight.partDescription = ""
        itemWeight.Weight = 0
        itemWeight.Volumetric = 0
        itemWeight.Unit = ""
        lstPartNumbers.Add(itemWeight)
        ' DateAdd moves back one calendar month and clamps the day when it doesn't exist. For
        ' example, a session date of 31 March gives 28 or 29 February. The end date is the current
        ' year's end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds


        ''This is to enable us handle the form invoked after the save of the order
        If blnGridUpdate = False Then
            ' The grid is bound before LoadTheForm runs, so that method works with a grid that
            ' already has its blank row.
            LoadEmptyGrid()
            LoadTheForm()
        End If

    End Sub

    ''' <summary>
    ''' Binds a fresh collection with one default TestObject, which discards any rows the grid
    ''' showed before. Loaded calls it when blnGridUpdate is False; because it is Public, other code
    ''' can call it to clear the lines.
    ''' </summary>
    Public Sub LoadEmptyGrid()
        TestList = New ObservableCollection(Of TestObject)
        Dim ds = New TestObject
        ' One default row is added so the grid opens with a line ready for entry instead of an
        ' empty grid.
        TestList.Add(ds)
        ' Assigning ItemsSource rebinds the grid to the new collection, which replaces the old
        ' rows on screen.
        dgDocItems.ItemsSource = TestList

    End Sub

End Class
End Namespace
