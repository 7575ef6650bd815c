using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {

        #region Properties

        //TTP 1104 - Lock Doc Number Field 
        public bool IsAddInfoAndRefReadOnly
        {
            // Bound as a read-only switch; the default field value false leaves the fields
            // editable until something sets it.
            get { return _isAddInfoAndRefReadOnly; }
            // The setter has no equality check, so every assignment raises a change notification,
            // even when the value is the same, and bound controls refresh each time.
            set
            {
                // The field is assigned before the notification is raised, because listeners read
                // the getter when notified and would see the old value if the order were swapped.
                _isAddInfoAndRefReadOnly = value;
                // The lambda form names the property at compile time, so renaming it keeps the
                // notification in step with bindings; a string name would quietly stop matching.
                RaisePropertyChanged(() => IsAddInfoAndRefReadOnly);
            }
        }

        /// <summary>
        /// Visibility and enablement of the create-PO action are separate flags, so the button can
        /// be shown while disabled or hidden while enabled.
        /// </summary>
        public bool IsCreatePOVisible
        {
            get { return _isCreatePOVisible; }
            set
            {
                // The stored value is exactly what was assigned; no other property is recalculated
                // from it here.
                _isCreatePOVisible = value;
                RaisePropertyChanged(() => IsCreatePOVisible);
            }
        }
        //TTP 1104 - Lock Doc Number Field 

        //TTP 982 - Create PO from Sales Screen
        public bool IsCreatePOEnabled
        {
            // This flag is set independently of IsCreatePOVisible; neither setter changes the
            // other.
            get { return _isCreatePOEnabled; }
            set
            {
                // As with visibility, changing this flag raises only its own notification and no
                // dependent property is refreshed.
                _isCreatePOEnabled = value;
                RaisePropertyChanged(() => IsCreatePOEnabled);
            }
        }
        //TTP 982 - Create PO from Sales Screen

        //TTSP-43 - CR2035-Disassembly Process
        public ObservableCollection<ServiceableItemTypeOptFieldsEntity> ServiceableItemTypeFieldEntities
        {
            // Bindings hold this exact instance, so changes made to it show up on screen without
            // going through the setter.
            get { return _serviceableItemTypeFieldEntities; }
            // Null is accepted and passed on as is, so bindings then see no collection at all
            // rather than an empty one.
            set
            {
                // Assigning here replaces the whole collection and notifies bindings of the new
                // instance. Items added to or removed from the current collection are announced by
                // ObservableCollection itself, not by this setter.
                _serviceableItemTypeFieldEntities = value;
                RaisePropertyChanged(() => ServiceableItemTypeFieldEntities);
            }
        }
        //TTSP-43 - CR2035-Disassembly Process

        //TTSP-131 CashGuard Closing and Balance Forward Logic
        public bool IsEnabledReceipt
        {
            // This enabled flag and IsVisibleReceipt are independent, so a receipt control can be
            // visible but disabled.
            get { return _isEnabledReceipt; }
            set
            {
                // Only this property's change is raised; views bound to other receipt properties
                // are not refreshed by it.
                _isEnabledReceipt = value;
                RaisePropertyChanged(() => IsEnabledReceipt);
            }
        }
        //TTSP-131 CashGuard Closing and Balance Forward Logic

        //TTSP-131 CashGuard Closing and Balance Forward Logic
        public bool IsVisibleReceipt
        {
            // Setting visibility does not touch IsEnabledReceipt; callers set both when both
            // should change.
            get { return _isVisibleReceipt; }
            set
            {
                // Raising only this property's name means other receipt bindings keep their
                // current state.
                _isVisibleReceipt = value;
                RaisePropertyChanged(() => IsVisibleReceipt);
            }
        }
        //TTSP-131 CashGuard Closing and Balance Forward Logic

        //TTP 949 - Cashguard-dn label and Check registered on row (Receipt Count)
        public string ReceiptLabel
        {
            // The label text is shown exactly as assigned; null or empty is passed to the binding
            // without substitution.
            get { return _receiptLabel; }
            set
            {
                // The notification fires on every set, so a repeated identical label still
                // refreshes the bound control.
                _receiptLabel = value;
                RaisePropertyChanged(() => ReceiptLabel);
            }
        }
        //TTP 949 - Cashguard-dn label and Check registered on row (Receipt Count)


        //TTP 634 - Number of receit genereted - Cashguard
        public int ReceiptCount
        {
            // No range check is made: zero, negative or any other int is stored and shown exactly
            // as assigned.
            get { return _receiptCount; }
            set
            {
                // The count is only stored here; nothing in this setter derives it from receipts,
                // so callers keep it consistent.
                _receiptCount = value;
                RaisePropertyChanged(() => ReceiptCount);
            }
        }

        #endregion


        #region Event Delegates

        /// <summary>
        /// Declaring a delegate for the SendKeys event.
        /// </summary>

        public event DlgtSendKeys EventSendKeys;

        /// <summary>
        /// Declaring a delegate for the Workshop picker event.
        /// </summary>

        public event DlgtOpenWorkshopPicker EventOpenWorkshopDocPicker;

        /// <summary>
        /// Declaring a delegate for the Workshop picker Quotation event.
        /// </summary>

        public event DlgtOpenWorkshopPickerQuotation EventOpenWorkshopDocPickerQuotation;

        /// <summary>
        /// Declaring a delegate for the OpenInventoryPickerForm event.
        /// </summary>
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        /// <summary>
        /// Declaring a delegate for the GetIndexOfCell event.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        /// <summary>
        /// Declaring a delegate for the Tax Code picker event.
        /// </summary>

        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;

        /// <summary>
        /// Declaring a delegate for the OpenCustomerPickerForm event.
        /// </summary>
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// Declaring a delegate for the Focuesed Grid Cell event.
        /// </summary>

        public event DlgtFocusedGridCell EventFocussedGridCell;

        /// <summary>
        /// Declaring a delegate for the ExtendedDescription event.
        /// </summary>

        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;

        /// <summary>
        /// Declaring a delegate for the OpenInventoryLocationPicker event.
        /// </summary>
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;

        /// <summary>
        /// Declaring a delegate for the OpenAccountBalance event.
        /// </summary>

        public event DlgtOpenAccountBalance EventOpenAccountBalance;

        /// <summary>
        /// Declaring a delegate for the OpenOrders event.
        /// </summary>

        public event DlgtOpenOrdersCommand EventOpenOrders;

        /// <summary>
        /// Declaring a delegate for the OpenQuotes event.
        /// </summary>

        public event DlgtOpenQuotesCommand EventOpenQuotes;

        /// <summary>
        /// Declaring a delegate for the OpenAvailableCredit event.
        /// </summary>

        public event DlgtOpenAvailableCreditCommand EventOpenAvailableCredit;

        /// <summary>
        /// Declaring a delegate for the Open File Browser event.
        /// </summary>

        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;

        /// <summary>
        /// Declaring a delegate for the Open Images event.
        /// </summary>

        public event DlgtOpenImagesForm EventOpenImagesForm;

        /// <summary>
        /// Declaring a delegate for the Open Sales Item Import event.
        /// </summary>
        public event DlgtOpenSalesItemImport EventOpenSalesItemImport;

        /// <summary>
        /// Declaring a delegate for the Open BuyoutCost event.
        /// </summary>

        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;

        /// <summary>
        /// Declaring a delegate for the Open Item Weight event.
        /// </summary>

        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;

        /// <summary>
        /// Declaring a delegate for the Open Delivery Cost  event.
        /// </summary>

        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;

        /// <summary>
        /// Declaring an event delegate for OpenTaxLinePicker
        /// </summary> 

        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;

        /// <summary>
        /// Declare an event delegate for OpenSalesPrice
        /// </summary> 

        public event DlgtOpenSalesPrice EventOpenSalesPrice;

        /// <summary>
        /// Declare an event delegate for OpenCreateQuotationDimensionsForm
        /// </summary> 

        public event DlgtOpenSalesDimensionsForm EventOpenSalesDimensionsForm;

        /// <summary>
        /// Declare an event delegate for OpenCreateQuotationReasonCodeForm
        /// </summary> 

        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;

        /// <summary>
        /// Declare an event delegate for OpenCreateQuotationIssueForm
        /// </summary> 

        public event DlgtOpenInventoryIssueForm EventOpenInventoryIssueForm;

        ///TTP 945- Work Invoice Updation of Inventory Issue Transaction          
        public event DlgtOpenInventoryIssueFormOnIssueWork EventOpenInventoryIssueFormOnIssueWork;

        /// <summary>
        /// Declare an event delegate for Open Split Payment
        /// </summary> 

        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;

        /// <summary>
        /// Declare an event delegate for OpenAccountPickerForm
        /// </summary> 

        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;

        /// <summary>
        /// Declare an event delegate for Open Price Check
        /// </summary> 

        public event DlgtOpenPriceCheck EventOpenPriceCheck;

        /// <summary>
        /// Declare an event delegate for Open Payment Plan
        /// </summary> 

        public event DlgtOpenPaymentPlanForm EventOpenPaymentPlanForm;

        /// <summary>
        /// Declare an event delegate for OpenSerialNumbers
        /// </summary> 

        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;

        /// <summary>
        /// Declare an event delegate for Hiding Line
        /// </summary> 

        public event DlgtHideSalesGridRow EventHideSalesGridRow;

        /// <summary>
        /// Declare an event delegate for Open Inventory Journal Codes
        /// </summary> 

        public event DlgtOpenInvJournalCodes EventOpenInvJournalCodes;

        /// <summary>
        /// Declare an event delegate for Open User Entered Form
        /// </summary> 

        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        /// <summary>
        /// Declare an event delegate for Open ActiveReport4 Viewer
        /// </summary> 

        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        /// <summary>
        /// Declare an event delegate for Open Update Workshop
        /// </summary> 

        public event DlgtOpenWorkshopDocDefChgForm EventOpenWorkshopDocDefChgForm;

        /// <summary>
        /// Declare an event delegate for GetJobInstructionDataFromRichEditControl
        /// </summary>
        public event DlgtGetJobInstructionDataFromRichEditControl EventGetJobInstructionDataFromRichEditControl;

        /// <summary>
        /// Declare an event delegate for Focus On Last Row
        /// </summary>
        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        /// <summary>
        /// Declare an event delegate for OpenInvLocBinPickForm
        /// </summary>
        public event DlgtOpenInvLocBinPickForm EventOpenInvLocBinPickForm;

        /// <summary>
        /// Declare an event delegate for OpenActiveReport View
        /// </summary> 

        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        /// <summary>
        /// Declare an event delegate for OpenCreateQuotationViewForm
        /// </summary> 

        public event DlgtOpenSalesViewForm EventOpenCreateQuotationViewForm;

        /// <summary>
        /// Declare an event delegate for OpenAuthorization
        /// </summary> 

        public event DlgtOpenAuthorization EventOpenAuthorization;

        /// <summary>
        /// Declare an event delegate for OpenSalesDocInfoForm
        /// </summary> 

        public event DlgtOpenSalesDocInfoForm EventOpenSalesDocInfoForm;

        /// <summary>
        /// Declare an event delegate for OpenCreateQuotationForm
        /// </summary> 

        public event DlgtOpenSalesForm EventOpenCreateQuotationForm;

        /// <summary>
        /// Declare an event delegate for ViewQuotation
        /// </summary> 

        public event DlgtViewQuotation EventViewQuotation;

        /// <summary>
        /// Declare an event delegate for CloseForm
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// Declare an event delegate for Opening Asset Repair Form 
        /// </summary>
        public event DlgtOpenAssetRepairForm EventOpenAssetRepairForm;

        /// <summary>
        /// Declare an event delegate for Open Document Viewer
        /// </summary>
        public event DlgtEventOpenDocumentViewer EventOpenDocumentViewer;

        /// <summary>
        /// Declare an event delegate for OpenCashguardSettings
        /// </summary>
        public event DlgtOpenCashguardSettings EventOpenCashguardSettings;

        /// <summary>
        /// Declaring a delegate for the CRM User Processing event.
        /// </summary>
        public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;

        /// <summary>
        /// Declare an event delegate for Open Add LPO
        /// </summary>
        public event DlgtEventOpenAddLPO EventOpenAddLPO;

        /// <summary>
        /// A C# event field stays null until a handler subscribes, so code raising it has to check
        /// for null or use a null-conditional call.
        /// </summary>
        public event DlgtOpenCentersAllocations EventOpenCentersAllocations;

        /// <summary>
        /// Same as the allocations event: with no view subscribed, raising it without a null check
        /// throws.
        /// </summary>
        public event DlgtOpenCentersAllocMenu EventOpenCentersAllocMenu;

        /// <summary>
        /// Declare an event delegate for Open Project Allocation Form
        /// </summary>
        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;

        //Attachment for Sales
        public event DlgtOpenOwnerPickerForm EventOpenOwnerPickerForm;
        //Attachment for Sales

        public string ViewQuoteLabel
        {
            // The text is whatever was last assigned; the getter applies no default or formatting.
            get
            {
                return _viewQuoteLabel;
            }
            set
            {
                // Assigning a new caption raises a notification even when the text is unchanged.
                _viewQuoteLabel = value;
                RaisePropertyChanged(() => ViewQuoteLabel);
            }
        }

        ///TTP#353 - Past Quotes Screen - View Quotation
        public bool IsViewQuoteEnabled
        {
            // This flag only gates the view-quotation control through binding; it does not stop
            // the command from being run some other way.
            get { return _isViewQuoteEnabled; }
            set
            {
                // The notification lets bound buttons re-read their enabled state at once.
                _isViewQuoteEnabled = value;
                RaisePropertyChanged(() => IsViewQuoteEnabled);
            }
        }
        ///TTP#353 - Past Quotes Screen - View Quotation

        public bool IsCustFilterLabelVisible
        {
            // Controls only whether the customer filter label is shown; it does not change any
            // filter.
            get { return _isCustFilterLabelVisible; }
            set
            {
                // The notification is raised even when the visibility did not actually change.
                _isCustFilterLabelVisible = value;
                RaisePropertyChanged(() => IsCustFilterLabelVisible);
            }
        }


        //TFS 9021 - Sales Center Enabled only when channel is sales
        public bool IsSalesCenterEnabled
        {
            // This enablement flag is stored as given; whatever decides when the sales centre may
            // be edited has to set it.
            get { return _isSalesCenterEnabled; }
            set
            {
                // The stored value is used as is, with no link to any channel setting inside this
                // property.
                _isSalesCenterEnabled = value;
                RaisePropertyChanged(() => IsSalesCenterEnabled);
            }
        }
        //TFS 9021 - Sales Center Enabled only when channel is sales


        public bool IsProjectEnabled
        {
            // Enablement of the project field is kept separate from IsCentersVisible; setting one
            // leaves the other as it was.
            get { return _isProjectEnabled; }
            set
            {
                // The notification is raised for this property only.
                _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        /// <summary>
        /// Hiding the centres area does not clear or disable any centre values already entered; it
        /// only affects what is shown.
        /// </summary>
        public bool IsCentersVisible
        {
            get { return _isCentersVisible; }
            set
            {
                // The notification is raised for this property only; the centre commands are not
                // re-evaluated by it.
                _isCentersVisible = value;
                RaisePropertyChanged(() => IsCentersVisible);
            }
        }

        #endregion


        #region Command Properties

        //Serviceable Items
        public RelayCommand OpenServiceableItemPickerCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand PickInventoryItemCommand { get; set; }
        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        // ReSharper disable once InconsistentNaming
        public RelayCommand DeleteLineCommand { get; set; }

        /// <summary> 
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand TaxCodeClickCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method
        /// </summary>

        public RelayCommand<bool> OpenCustomerPickerCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method
        /// </summary>

        public RelayCommand CellValueChangedCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        public RelayCommand OpenAccountBalanceCommand { get; set; }


        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand OpenOrdersCommand { get; set; }


        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand OpenQuotesCommand { get; set; }


        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand OpenAvailableCreditCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand OpenFileBrowserCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>

        public RelayCommand ClearFormCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        public RelayCommand OpenWorkshopPickerCommand { get; set; }

        //Workshop to Quote

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        public RelayCommand OpenWorkshopPickerQuotationCommand { get; set; }


        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        public RelayCommand PreviousDocNumberCommand { get; set; }


        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand NextDocNumberCommand { get; set; }

        /// <summary>
        /// Assigning a function to the Method
        /// </summary>

        public RelayCommand AdjustClickCommand { get; set; }

        /// <summary>
        /// Assigning command property to the RelayCommand
        /// </summary>
        public RelayCommand NewLineAddCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand OpenViewImagesCommand { get; set; }

        /// <summary>
        ///Assigning command property to the RelayCommand 
        /// </summary>

        public RelayCommand OpenItemImportCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand BuyoutCostCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand RecordClickCommand { get; set; }

        /// <summary>
        ///  2982: Weight - Calibration 
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand OpenItemWeightCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand ExchangeRateCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand DeliveryCostCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand RemoveFileDocumentClickCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand IssueWorkCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>

        public RelayCommand ConvertDocumentClickCommand { get; set; }

        ///TTSP-133 - Split Payment
        /// <summary>
        ///Assigning a function to the method 
        /// </summary>
        public RelayCommand SplitPaymentButtonClickCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>
        public RelayCommand ReceiptAccountChangeButtonClickCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenPriceStockCheckCommand { get; set; }

        /// <summary>
        ///Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenUserFormCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand ViewJournalEntryClickCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand DocumentInfoCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand RowColChangeCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand PrintCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand PreviewCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand RevisionNumberDetailsCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand EmailCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand ItemEnquiriesCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand CloseFormCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenCRMCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand ViewQuotationCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand SalesCentersCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenProjectAllocationCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand CreatePOCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenOwnerPickerCommand { get; set; }

        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand OpenReceiptDocCommand { get; set; }


        /// <summary>
        /// Assigning a function to the method 
        /// </summary>
        public RelayCommand CashguardSettingsCommand { get; set; }
        #endregion
    }
}
