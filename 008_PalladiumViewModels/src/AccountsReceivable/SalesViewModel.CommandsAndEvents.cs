/*
 * Declares the bindable state, the command slots and the outgoing events of the sales view model,
 * which is the surface a WPF view binds to and listens on. Properties with backing fields store
 * the new value first and then raise PropertyChanged through MvvmLight's expression-based
 * RaisePropertyChanged, so a bound control rereads the getter only after the field holds the new
 * value. The RelayCommand properties are plain settable slots, and a bound control has nothing to
 * execute until a command is assigned. The events are field-like, so each handler list stays null
 * until the first subscriber attaches, and any raise has to test for null first.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using System.Data.SqlClient;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using DevExpress.Data.Filtering;
using System.Dynamic;
using Palladium.ViewModels;
using System.Data.SqlTypes;
using DevExpress.Spreadsheet;
using Palladium.Entities.AccountsPayable;
using System.Windows.Controls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {

        #region Public Properties
        /// <summary>
        /// The setter stores and notifies without an equality check, so assigning the same instance
        /// again still raises PropertyChanged and every bound control refreshes.
        /// </summary>
        public Palladium.Entities.KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity
        {
            get
            {
                return this._kenyaCountryTransactionHelperEntity;
            }

            set
            {
                this._kenyaCountryTransactionHelperEntity = value;
                // The lambda form lets MvvmLight take the property name from the expression tree,
                // so renaming the property keeps the notification in step with it; the cost is an
                // expression built on each set.
                this.RaisePropertyChanged(() => this.KenyaCountryTransactionHelperEntity);
            }
        }

        /// <summary>
        /// This auto-property raises no PropertyChanged, so a value set from code after the view
        /// has bound is not pushed to the UI; a binding only picks it up when it first evaluates or
        /// is refreshed.
        /// </summary>
        public string ReturnsInvoiceNo { get; set; }

        /// <summary>
        /// Like ReturnsInvoiceNo, changing this flag raises no notification, so code that toggles
        /// it later cannot rely on a bound control reacting.
        /// </summary>
        public bool IsForeign { get; set; }

        public bool IsEnabledReceipt
        {
            get { return this._isEnabledReceipt; }
            set
            {
                // The field is written before the notification so that handlers reading
                // IsEnabledReceipt during the event see the new value; swapping these two lines
                // would hand listeners the old state.
                this._isEnabledReceipt = value;
                RaisePropertyChanged(() => IsEnabledReceipt);
            }
        }
        /// <summary>
        /// This flag is set independently of IsEnabledReceipt, and neither setter touches the
        /// other, so a receipt control can be shown but disabled, or enabled but hidden.
        /// </summary>
        public bool IsVisibleReceipt
        {
            get
            {
                return this._isVisibleReceipt;
            }
            set
            {
                this._isVisibleReceipt = value;
                RaisePropertyChanged(() => IsVisibleReceipt);
            }
        }

        /// <summary>
        /// Any string, including null, is stored and announced; a bound text control renders null
        /// as empty.
        /// </summary>
        public string ReceiptLabel
        {
            get { return this._receiptLabel; }
            set
            {
                this._receiptLabel = value;
                RaisePropertyChanged(() => ReceiptLabel);
            }
        }

        /// <summary>
        /// The setter has no range check, so zero or negative counts pass straight through to the
        /// binding; each set raises PropertyChanged even when the count is unchanged.
        /// </summary>
        public int ReceiptCount
        {
            get { return this._receiptCount; }
            set
            {
                this._receiptCount = value;
                RaisePropertyChanged(() => ReceiptCount);
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// None of the command slots has an initializer, and each has a public setter that raises
        /// no PropertyChanged, so a command assigned after the view has bound is not seen by it;
        /// the bound control keeps the null command it read first.
        /// </summary>
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand NewAddFormCommand { get; set; }
        public RelayCommand OpenFormCommand { get; set; }
        public RelayCommand OpenEditFormCommand { get; set; }
        public RelayCommand OpenDocumentCommand { get; set; }
        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand PickInventoryItemByEnterCommand { get; set; }
        public RelayCommand FileRecordCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand OpenAccountBalanceCommand { get; set; }
        public RelayCommand OpenOrdersCommand { get; set; }
        public RelayCommand OpenQuotesCommand { get; set; }
        public RelayCommand OpenAvailableCreditCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand DeliveryNoteCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand BuyoutCostCommand { get; set; }
        public RelayCommand ExcelOrderImportCommand { get; set; }
        public RelayCommand DeliveryCostCommand { get; set; }
        public RelayCommand DocumentInfoCommand { get; set; }
        public RelayCommand OpenProjectAllocationCommand { get; set; }
        public RelayCommand OpenInventoryUpsellCommand { get; set; }
        public RelayCommand SalesCentersCommand { get; set; }
        public RelayCommand PreviousCustomerCommand { get; set; }
        public RelayCommand NextCustomerCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand LineDocumentCommand { get; set; }
        public RelayCommand RecallCommand { get; set; }
        public RelayCommand SalesReserveMenuClickCommand { get; set; }
        public RelayCommand SalesReserveUseMenuClickCommand { get; set; }
        public RelayCommand RemoveFileDocumentClickCommand { get; set; }
        public RelayCommand OpenItemWeightCommand { get; set; }
        public RelayCommand ConvertDocumentClickCommand { get; set; }
        public RelayCommand RecallBulkClickCommand { get; set; }
        public RelayCommand SaveSalesCommand { get; set; }
        public RelayCommand DocumentConvertingInViewClickCommand { get; set; }
        public RelayCommand ReceiptAccountChangeButtonClickCommand { get; set; }
        public RelayCommand SplitPaymentButtonClickCommand { get; set; }
        public RelayCommand OpenCreditFormCommand { get; set; }
        /// <summary>
        /// This is the only generic command in the list: its Execute and CanExecute take a bool, so
        /// it is the one command whose behaviour depends on the parameter the view supplies.
        /// </summary>
        public RelayCommand<bool> CheckContainersCommand { get; set; }
        public RelayCommand SalesHistoryCommand { get; set; }
        public RelayCommand SalesOrderHistoryCommand { get; set; }
        public RelayCommand SalesQuoteHistoryCommand { get; set; }
        public RelayCommand BookmarksCommand { get; set; }
        public RelayCommand ConvertDeliveryAdviceClickCommand { get; set; }
        public RelayCommand OpenPriceStockCheckCommand { get; set; }
        public RelayCommand OpenViewImagesCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand OpenPODFileBrowserCommand { get; set; }
        public RelayCommand ApplyToCreditNoteCommand { get; set; }
        public RelayCommand ChangeCustomerCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand NewLineAddCommand { get; set; }
        public RelayCommand OpenItemImportCommand { get; set; }
        public RelayCommand LocationCommand { get; set; }
        public RelayCommand FormSetupCommand { get; set; }
        public RelayCommand RevisionNumberDetailsCommand { get; set; }
        public RelayCommand ExchangeRateCommand { get; set; }
        public RelayCommand OpenImportFormCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand JournalReportCommand { get; set; }
        public RelayCommand ItemEnquiriesCommand { get; set; }
        public RelayCommand ValidateCommand { get; set; }
        public RelayCommand OpenReceiptDocCommand { get; set; }
        public RelayCommand OpenCRMCommand { get; set; }

        #endregion

        #region Declaration of events

        /// <summary>
        /// Subscribing and unsubscribing go through the compiler-generated add and remove
        /// accessors. Raising an event calls its handlers in the order they were attached and stops
        /// at the first handler that throws, so later subscribers are skipped when an earlier one
        /// fails.
        /// </summary>
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;
        public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;
        public event DlgtOpenInventoryUpsellForm EventOpenInventoryUpsellForm;
        public event DlgtGridLastRowFocus EventGridLastrowFocus;
        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        public event DlgtOpenSalesDocumentPickerForm EventOpenSalesDocumentPickerForm;
        public event DlgtOpenSalesDocInfoForm EventOpenSalesDocInfoForm;
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtFocusedGridCell EventFocussedGridCell;
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtSendKeys EventSendKeys;
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;
        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;
        public event DlgtOpenSalesPrice EventOpenSalesPrice;
        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;
        public event DlgtOpenAccountBalance EventOpenAccountBalance;
        public event DlgtOpenOrdersCommand EventOpenOrders;
        public event DlgtOpenQuotesCommand EventOpenQuotes;
        public event DlgtOpenAvailableCreditCommand EventOpenAvailableCredit;
        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;
        public event DlgtOpenInvItemContainers EventOpenInvItemContainers;
        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;
        public event DlgtOpenDocumentRefChangeForm EventOpenDocumentRefChangeForm;
        public event DlgtOpenPurchasesCopySO EventOpenPurchasesCopySO;
        public event DlgtOpenOptDocLines EventOpenOptDocLines;
        public event DlgtOpenSalesREPickerForm EventOpenSalesREPickerForm;
        public event DlgtOpenSalesReserveForm EventOpenSalesReserveForm;
        public event DlgtOpenSalesReserveUseForm EventOpenSalesReserveUseForm;
        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;
        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;
        public event DlgtOpenSalesREBulkForm EventOpenSalesREBulkForm;
        public event DlgtOpenSalesForm EventOpenSalesForm;
        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;
        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;
        public event DlgtOpenMandatoryFieldsForm EventOpenMandatoryFieldsForm;
        public event DlgtOpenPaymentPlanForm EventOpenPaymentPlanForm;
        public event DlgtOpenSalesInvoiceItemDetails EventOpenSalesInvoiceItemDetails;
        public event DlgtOpenInvJournalCodes EventOpenInvJournalCodes;
        public event DlgtOpenPriceCheck EventOpenPriceCheck;
        public event DlgtOpenImagesForm EventOpenImagesForm;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtOpenPickTicketsForm EventOpenPickTicketsForm;
        public event DlgtOpenSalesDimensionsForm EventOpenSalesDimensionsForm;
        public event DlgtOpenBackOrderForm EventOpenBackOrderForm;
        public event DlgtEnableNotes EventEnableNotes;
        public event DlgtOpenSalesItemImport EventOpenSalesItemImport;
        public event DlgtOpenSalesExcelOrderImport EventOpenSalesExcelOrderImport;
        public event DlgtOpenImportForm EventOpenImportForm;
        /// <summary>
        /// Attaching the same handler twice makes it run twice per raise, and each removal detaches
        /// only one of those copies, so a view that resubscribes on reload has to unsubscribe
        /// first.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenInventoryUpsellsForm EventOpenInventoryUpsellsForm;
        public event DlgtHideSalesGridRow EventHideSalesGridRow;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        public event DlgtOpenCentersAllocations EventOpenCentersAllocations;
        public event DlgtOpenCentersAllocMenu EventOpenCentersAllocMenu;
        public event DlgtPrintDataSource EventPrintDataSource;
        public event DlgtOpenCashBankForm EventOpenCashBankForm;
        public event DlgtOpenInvLocBinPickForm EventOpenInvLocBinPickForm;
        public event DlgtOpenSalesViewForm EventOpenSalesViewForm;
        public event DlgtOpenWHCompareForm EventOpenWHCompareForm;
        /// <summary>
        /// The two progress events are separate fields: a view has to attach to each one it needs,
        /// because attaching to one does not attach it to the other.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;
        /// <summary>
        /// The delegate type of each event fixes the arguments a raise passes. Where such a
        /// delegate returns a value and several handlers are attached, the raiser receives only the
        /// last handler's result.
        /// </summary>
        public event DlgtEventOpenAddLPO EventOpenAddLPO;
        public event DlgtEventOpenDocumentViewer EventOpenDocumentViewer;

        #endregion
    }
}
