/*
 * Drives an interest billing screen. It lists customers with a non-zero amount as at a billing
 * date and lets the user tick some. For each ticked customer it works out interest on overdue
 * transactions, files a one-line sales invoice for the total through a SalesViewModel, and writes
 * a tracking header with per-transaction detail rows through InterestBillingDB. Setting
 * BillingDate, or running the HP command, reloads the customer grid; selecting a customer loads
 * that customer's earlier runs, which can be opened read-only in a second view. Windows open and
 * close by raising events the view subscribes to. Each row's ImageIndex (0 ready, 1 done, 2
 * failed) lets a run that stopped on an error resume with the rows still ready.
 */
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using PLCommon = NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using System.Windows.Forms;


namespace Palladium.ViewModels.AccountsReceivable
{

    /// <summary>
    /// Holds both the run screen's state and the read-only view of a stored run. Several values
    /// come in pairs: the plain value drives billing, and the ...View value only shows a stored run
    /// loaded by OpenInterestBillingView.
    /// </summary>
    public class InterestBillingViewModel : BaseViewModel
    {
        #region Properties
        private ObservableCollection<string> _deliveryMethods;
        /// <summary>
        /// Index 0 is the customer-own option added in the constructor, and SetInitialValues
        /// appends four more. InterestBillingRun picks its print and email flags by the selected
        /// index, so the order of the entries matters.
        /// </summary>
        public ObservableCollection<string> DeliveryMethods
        {
            get { return _deliveryMethods; }
            set
            {
                _deliveryMethods = value;
                RaisePropertyChanged(() => DeliveryMethods);
            }
        }

        private ObservableCollection<string> _fromDateOptions;
        /// <summary>
        /// After SetInitialValues this holds exactly two entries: index 0 "Last Run Date" and index
        /// 1 "Custom Date". Other code tests them both by index and by literal text, so renaming or
        /// reordering them changes run behaviour.
        /// </summary>
        public ObservableCollection<string> FromDateOptions
        {
            get { return _fromDateOptions; }
            set
            {
                _fromDateOptions = value;
                RaisePropertyChanged(() => FromDateOptions);
            }
        }

        private ObservableCollection<CustomerTransactionEntity> _customersList;
        /// <summary>
        /// Customers from the last FillCustomerData query, with zero-amount rows removed. Rebuilt
        /// by each RunDateValueChanged call.
        /// </summary>
        public ObservableCollection<CustomerTransactionEntity> CustomersList
        {
            get { return _customersList; }
            set
            {
                _customersList = value;
                RaisePropertyChanged(() => CustomersList);
            }
        }

        private ObservableCollection<IntBillTrackingEntity> _runTransList;
        /// <summary>
        /// Earlier interest billing runs of SelectedCustomer, filled by CustomerSelectionChange.
        /// The selected item here feeds OpenInterestBillingView.
        /// </summary>
        public ObservableCollection<IntBillTrackingEntity> RunTransList
        {
            get { return _runTransList; }
            set
            {
                _runTransList = value;
                RaisePropertyChanged(() => RunTransList);
            }
        }

        private ObservableCollection<IntBillTrackingDTEntity> _trackingDataDTList;
        /// <summary>
        /// Per-transaction detail of the stored run opened by OpenInterestBillingView.
        /// </summary>
        public ObservableCollection<IntBillTrackingDTEntity> TrackingDataDTList
        {
            get { return _trackingDataDTList; }
            set
            {
                _trackingDataDTList = value;
                RaisePropertyChanged(() => TrackingDataDTList);
            }
        }

        /// <summary>
        /// Backed by _selectedRunTrans in the fields region. It must be set before
        /// OpenInterestBillingView runs, because that method reads IntBillTrackID from it without a
        /// null test.
        /// </summary>
        public IntBillTrackingEntity SelectedRunTrans
        {
            get { return _selectedRunTrans; }
            set
            {
                _selectedRunTrans = value;
                RaisePropertyChanged(() => SelectedRunTrans);
            }
        }

        private ObservableCollection<CustomerTransactionEntity> _customersListBinding;
        /// <summary>
        /// The grid-bound copy of CustomersList. Row ticks, status text and ImageIndex are read and
        /// written on this collection, and InterestBillingRun walks this one, not CustomersList.
        /// </summary>
        public ObservableCollection<CustomerTransactionEntity> CustomersListBinding
        {
            get { return _customersListBinding; }
            set
            {
                _customersListBinding = value;
                RaisePropertyChanged(() => CustomersListBinding);
            }
        }
        private List<SalesEntity> salesEntityList;

        /// <summary>
        /// Detail rows loaded for the stored-run view, before they are wrapped in
        /// TrackingDataDTList.
        /// </summary>
        private List<IntBillTrackingDTEntity> intBillTrackingDTEntity;

        private CustomerTransactionEntity _selectedCustomer;
        /// <summary>
        /// The setter starts CustomerSelectionChange before raising the change notice. That method
        /// is async void, so RunTransList can be replaced after this setter has returned.
        /// CustomerDoubleClick also reads this property and needs it non-null.
        /// </summary>
        public CustomerTransactionEntity SelectedCustomer
        {
            get { return _selectedCustomer; }
            set
            {
                _selectedCustomer = value;
                CustomerSelectionChange();
                RaisePropertyChanged(() => SelectedCustomer);
            }
        }

        private decimal _interestRate;
        /// <summary>
        /// Within this class it is set only from a stored run in OpenInterestBillingView. A live
        /// run uses each customer's rate, or each payment plan's rate, instead.
        /// </summary>
        public decimal InterestRate
        {
            get { return _interestRate; }
            set
            {
                _interestRate = value;
                RaisePropertyChanged(() => InterestRate);
            }
        }


        private string _cancelButtonText;
        /// <summary>
        /// Reads "Cancel" until a run finishes without error, then "Exit".
        /// </summary>
        public string CancelButtonText
        {
            get { return _cancelButtonText; }
            set
            {
                _cancelButtonText = value;
                RaisePropertyChanged(() => CancelButtonText);
            }
        }

        private string _runButtonText;

        /// <summary>
        /// Starts as "Run" and becomes "Continue" after a customer fails. The same command then
        /// resumes with the rows still marked ready.
        /// </summary>
        public string RunButtonText
        {
            get { return _runButtonText; }
            set
            {
                _runButtonText = value;
                RaisePropertyChanged(() => RunButtonText);
            }
        }


        private string _taxCode;
        /// <summary>
        /// Tax code put on the invoice line and on the tracking header. InterestBillingRun requires
        /// it only while _isTaxesSetup is true. SetInitialValues fills it from the current user's
        /// stored default.
        /// </summary>
        public string TaxCode
        {
            get { return _taxCode; }
            set
            {
                _taxCode = value;
                RaisePropertyChanged(() => TaxCode);
            }
        }

        private string _taxCodeView;
        /// <summary>
        /// Read-only copy of a stored run's tax code for the stored-run view.
        /// </summary>
        public string TaxCodeView
        {
            get { return _taxCodeView; }
            set
            {
                _taxCodeView = value;
                RaisePropertyChanged(() => TaxCodeView);
            }
        }





        private string _customerLable;
        public string CustomerLable
        {
            get { return _customerLable; }
            set
            {
                _customerLable = value;
                RaisePropertyChanged(() => CustomerLable);
            }
        }

        private string _titleName;
        /// <summary>
        /// Built by HPInterestChecked from Title plus a mode suffix.
        /// </summary>
        public string TitleName
        {
            get { return _titleName; }
            set
            {
                _titleName = value;
                RaisePropertyChanged(() => TitleName);
            }
        }




        #region Popup Properties

        private string _serviceItem;
        /// <summary>
        /// Part number billed as the interest line. InterestBillingRun refuses to start while it is
        /// null or empty, and its tax names feed the item exemptions.
        /// </summary>
        public string ServiceItem
        {
            get { return _serviceItem; }
            set
            {
                _serviceItem = value;
                RaisePropertyChanged(() => ServiceItem);
            }
        }

        private string _serviceItemView;
        public string ServiceItemView
        {
            get { return _serviceItemView; }
            set
            {
                _serviceItemView = value;
                RaisePropertyChanged(() => ServiceItemView);
            }
        }

        private string _selectedDateOption;
        /// <summary>
        /// Setting this reads FromDateOptions[1], so FromDateOptions must already hold two entries;
        /// that is why SetInitialValues fills the list before assigning this. Both branches rebuild
        /// the tooltip, and only the custom branch shows the custom date picker.
        /// </summary>
        public string SelectedDateOption
        {
            get { return _selectedDateOption; }
            set
            {
                _selectedDateOption = value;
                if (_selectedDateOption == FromDateOptions[1])
                {
                    CustomDateVisiblity = true;
                    FromDateChangeTT();
                }
                else
                {
                    CustomDateVisiblity = false;
                    FromDateChangeTT();
                }
                RaisePropertyChanged(() => SelectedDateOption);
            }
        }

        private string _selectedDeliveryMethod;
        /// <summary>
        /// Its index in DeliveryMethods, not its text, chooses the print and email flags stored
        /// with each run.
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
            }
        }

        private string _invoiceNotes;
        /// <summary>
        /// Copied into the notes of each filed invoice; a null value becomes an empty string.
        /// </summary>
        public string InvoiceNotes
        {
            get { return _invoiceNotes; }
            set
            {
                _invoiceNotes = value;
                RaisePropertyChanged(() => InvoiceNotes);
            }
        }

        private string _toolTipFromDate;
        /// <summary>
        /// Filled only by FromDateChangeTT.
        /// </summary>
        public string ToolTipFromDate
        {
            get { return _toolTipFromDate; }
            set
            {
                _toolTipFromDate = value;
                RaisePropertyChanged(() => ToolTipFromDate);
            }
        }

        private string _customer;
        public string Customer
        {
            get { return _customer; }
            set
            {
                _customer = value;
                RaisePropertyChanged(() => Customer);
            }
        }

        private string _customerDesc;
        public string CustomerDesc
        {
            get { return _customerDesc; }
            set
            {
                _customerDesc = value;
                RaisePropertyChanged(() => CustomerDesc);
            }
        }

        private string _userName;
        public string UserName
        {
            get { return _userName; }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserName);
            }
        }

        private string _method;
        /// <summary>
        /// Set from the stored run's CompoundedInt flag to either the standard or the compounded
        /// wording.
        /// </summary>
        public string Method
        {
            get { return _method; }
            set
            {
                _method = value;
                RaisePropertyChanged(() => Method);
            }
        }

        private string _calculted;
        /// <summary>
        /// States whether the stored run counted interest from the invoice date or from the due
        /// date.
        /// </summary>
        public string Calculted
        {
            get { return _calculted; }
            set
            {
                _calculted = value;
                RaisePropertyChanged(() => Calculted);
            }
        }





        private string _fromDateOption;
        /// <summary>
        /// Label for the stored-run view. OpenInterestBillingView first copies the screen's current
        /// option into it, then replaces it with "Custom" or "Last Run" from the stored record.
        /// </summary>
        public string FromDateOption
        {
            get { return _fromDateOption; }
            set
            {
                _fromDateOption = value;
                RaisePropertyChanged(() => FromDateOption);
            }
        }


        private DateTime _billingDate;
        /// <summary>
        /// Changing the billing date reloads the customer grid through RunDateValueChanged, after
        /// the change notice is raised. While InterestBillingRun is working, this value also
        /// replaces the session date until the run ends.
        /// </summary>
        public DateTime BillingDate
        {
            get { return _billingDate; }
            set
            {
                _billingDate = value;
                RaisePropertyChanged(() => BillingDate);
                RunDateValueChanged();
            }
        }

        private DateTime _fromDateView;
        /// <summary>
        /// The View dates and their min and max limits receive the same stored value, which pins
        /// each picker to that date.
        /// </summary>
        public DateTime FromDateView
        {
            get { return _fromDateView; }
            set
            {
                _fromDateView = value;
                RaisePropertyChanged(() => FromDateView);
            }
        }

        private DateTime _fromDateViewMinValue;
        public DateTime FromDateViewMinValue
        {
            get { return _fromDateViewMinValue; }
            set
            {
                _fromDateViewMinValue = value;
                RaisePropertyChanged(() => FromDateViewMinValue);
            }
        }

        private DateTime _fromDateViewMaxValue;
        public DateTime FromDateViewMaxValue
        {
            get { return _fromDateViewMaxValue; }
            set
            {
                _fromDateViewMaxValue = value;
                RaisePropertyChanged(() => FromDateViewMaxValue);
            }
        }

        private DateTime _billingDateView;
        public DateTime BillingDateView
        {
            get { return _billingDateView; }
            set
            {
                _billingDateView = value;
                RaisePropertyChanged(() => BillingDateView);
            }
        }

        private DateTime _billingDateViewMinValue;
        public DateTime BillingDateViewMinValue
        {
            get { return _billingDateViewMinValue; }
            set
            {
                _billingDateViewMinValue = value;
                RaisePropertyChanged(() => BillingDateViewMinValue);
            }
        }

        private DateTime _billingDateViewMaxValue;
        public DateTime BillingDateViewMaxValue
        {
            get { return _billingDateViewMaxValue; }
            set
            {
                _billingDateViewMaxValue = value;
                RaisePropertyChanged(() => BillingDateViewMaxValue);
            }
        }

        private DateTime _billingDateMinValue;
        /// <summary>
        /// Limits for the billing date picker, taken in SetInitialValues from the earliest and the
        /// maximum allowed session dates.
        /// </summary>
        public DateTime BillingDateMinValue
        {
            get { return _billingDateMinValue; }
            set
            {
                _billingDateMinValue = value;
                RaisePropertyChanged(() => BillingDateMinValue);
            }
        }

        private DateTime _billingDateMaxValue;
        public DateTime BillingDateMaxValue
        {
            get { return _billingDateMaxValue; }
            set
            {
                _billingDateMaxValue = value;
                RaisePropertyChanged(() => BillingDateMaxValue);
            }
        }


        private DateTime _fromDateMinValue;
        public DateTime FromDateMinValue
        {
            get { return _fromDateMinValue; }
            set
            {
                _fromDateMinValue = value;
                RaisePropertyChanged(() => FromDateMinValue);
            }
        }


        private DateTime _fromDateMaxValue;
        public DateTime FromDateMaxValue
        {
            get { return _fromDateMaxValue; }
            set
            {
                _fromDateMaxValue = value;
                RaisePropertyChanged(() => FromDateMaxValue);
            }
        }



        private DateTime _systemDate;
        /// <summary>
        /// Date a stored run was made; its min and max limits are pinned to the same value.
        /// </summary>
        public DateTime SystemDate
        {
            get { return _systemDate; }
            set
            {
                _systemDate = value;
                RaisePropertyChanged(() => SystemDate);
            }
        }


        private DateTime _systemDateMinValue;
        public DateTime SystemDateMinValue
        {
            get { return _systemDateMinValue; }
            set
            {
                _systemDateMinValue = value;
                RaisePropertyChanged(() => SystemDateMinValue);
            }
        }


        private DateTime _systemDateMaxValue;
        public DateTime SystemDateMaxValue
        {
            get { return _systemDateMaxValue; }
            set
            {
                _systemDateMaxValue = value;
                RaisePropertyChanged(() => SystemDateMaxValue);
            }
        }


        private DateTime _fromDate;
        /// <summary>
        /// Start of custom interest periods. In custom mode an item's interest date is the later of
        /// this value and its due or invoice date. It is also saved as IntFromDate on every
        /// tracking header and passed to GetRecCount before a custom run.
        /// </summary>
        public DateTime FromDate
        {
            get { return _fromDate; }
            set
            {
                _fromDate = value;
                RaisePropertyChanged(() => FromDate);
            }
        }


        private bool _customDateVisiblity;
        /// <summary>
        /// Shows the custom from-date picker; set by SelectedDateOption and
        /// FromDateSelectionChanged.
        /// </summary>
        public bool CustomDateVisiblity
        {
            get { return _customDateVisiblity; }
            set
            {
                _customDateVisiblity = value;
                RaisePropertyChanged(() => CustomDateVisiblity);
            }
        }

        private bool _customDateVisiblityView;
        public bool CustomDateVisiblityView
        {
            get { return _customDateVisiblityView; }
            set
            {
                _customDateVisiblityView = value;
                RaisePropertyChanged(() => CustomDateVisiblityView);
            }
        }


        private bool _isFromInvoiceDateChecked;
        /// <summary>
        /// Setting either basis flag rebuilds the tooltip, which reads FromDateOptions, so the
        /// options list must exist before either flag is assigned.
        /// </summary>
        public bool IsFromInvoiceDateChecked
        {
            get { return _isFromInvoiceDateChecked; }
            set
            {
                _isFromInvoiceDateChecked = value;
                RaisePropertyChanged(() => IsFromInvoiceDateChecked);
                FromDateChangeTT();
            }
        }

        private bool _isFromInvoiceDueDateCheked;
        /// <summary>
        /// The run reads this flag, not IsFromInvoiceDateChecked. When it is true, interest starts
        /// from the due date; otherwise it starts from the journal date. SetInitialValues sets it
        /// true by default.
        /// </summary>
        public bool IsFromInvoiceDueDateCheked
        {
            get { return _isFromInvoiceDueDateCheked; }
            set
            {
                _isFromInvoiceDueDateCheked = value;
                RaisePropertyChanged(() => IsFromInvoiceDueDateCheked);
                FromDateChangeTT();
            }
        }

        private bool _isTaxCodeEnable = true;
        /// <summary>
        /// Starts true; SetInitialValues clears it when no tax codes exist.
        /// </summary>
        public bool IsTaxCodeEnable
        {
            get { return _isTaxCodeEnable; }
            set
            {
                _isTaxCodeEnable = value;
                RaisePropertyChanged(() => IsTaxCodeEnable);
            }
        }

        private bool _ignoreInterestEnable;
        /// <summary>
        /// Enable flags for the two ignore options. HPInterestChecked turns both off in compounded
        /// mode.
        /// </summary>
        public bool IgnoreInterestEnable
        {
            get { return _ignoreInterestEnable; }
            set
            {
                _ignoreInterestEnable = value;
                RaisePropertyChanged(() => IgnoreInterestEnable);
            }
        }

        private bool _ignoreCreditEnable;
        public bool IgnoreCreditEnable
        {
            get { return _ignoreCreditEnable; }
            set
            {
                _ignoreCreditEnable = value;
                RaisePropertyChanged(() => IgnoreCreditEnable);
            }
        }

        private bool _isHPInterestChecked;
        /// <summary>
        /// Switches between standard interest on overdue transactions and the payment-plan mode
        /// handled through ProcessIS. The setter does nothing else; HPInterestCheckedCommand must
        /// run for the title and the customer list to follow.
        /// </summary>
        public bool IsHPInterestChecked
        {
            get { return _isHPInterestChecked; }
            set
            {
                _isHPInterestChecked = value;
                RaisePropertyChanged(() => IsHPInterestChecked);
            }
        }

        private bool _isIgnoreInterestChecked;
        /// <summary>
        /// When true, a negative interest total for a customer is raised to zero, so that customer
        /// gets no invoice and shows "No Interest Charged".
        /// </summary>
        public bool IsIgnoreInterestChecked
        {
            get { return _isIgnoreInterestChecked; }
            set
            {
                _isIgnoreInterestChecked = value;
                RaisePropertyChanged(() => IsIgnoreInterestChecked);
            }
        }

        private bool _isIgnoreCreditChecked;
        /// <summary>
        /// When true, SetCustomer is told to ignore credit, and the sales form's credit-limit check
        /// is switched off for the interest invoice.
        /// </summary>
        public bool IsIgnoreCreditChecked
        {
            get { return _isIgnoreCreditChecked; }
            set
            {
                _isIgnoreCreditChecked = value;
                RaisePropertyChanged(() => IsIgnoreCreditChecked);
            }
        }

        private bool _firstRowVisibility;
        /// <summary>
        /// These visibility flags start true. They are cleared once a run finishes without an
        /// error, which hides the run controls and the tick column.
        /// </summary>
        public bool FirstRowVisibility
        {
            get { return _firstRowVisibility; }
            set
            {
                _firstRowVisibility = value;
                RaisePropertyChanged(() => FirstRowVisibility);
            }
        }

        private bool _selectButtonandLableVisibility;
        public bool SelectButtonandLableVisibility
        {
            get { return _selectButtonandLableVisibility; }
            set
            {
                _selectButtonandLableVisibility = value;
                RaisePropertyChanged(() => SelectButtonandLableVisibility);
            }
        }

        private bool _isRunButtonVisible;
        public bool IsRunButtonVisible
        {
            get { return _isRunButtonVisible; }
            set
            {
                _isRunButtonVisible = value;
                RaisePropertyChanged(() => IsRunButtonVisible);
            }
        }

        private bool _isChechBoxColumnVisible;
        public bool IsChechBoxColumnVisible
        {
            get { return _isChechBoxColumnVisible; }
            set
            {
                _isChechBoxColumnVisible = value;
                RaisePropertyChanged(() => IsChechBoxColumnVisible);
            }
        }

        #endregion Popup Properties

        #endregion Properties

        #region Fileds

        /// <summary>
        /// Source of every interest billing query and of the final UpdateInvFromInterestBilling
        /// write.
        /// </summary>
        private readonly InterestBillingDB _interestBillingDB;

        /// <summary>
        /// Number of tax codes found at start-up. Zero makes the tax code optional and disables its
        /// field.
        /// </summary>
        public int TaxCodeCount;

        private string Title;
        /// <summary>
        /// False when no tax codes exist; InterestBillingRun then allows an empty TaxCode.
        /// </summary>
        private bool _isTaxesSetup = true;
        private bool _gridCheckBoxVisibility;
        private IntBillTrackingEntity _selectedRunTrans;
        /// <summary>
        /// Header of the stored run shown by OpenInterestBillingView.
        /// </summary>
        private IntBillTrackingEntity intBillTrackingEntity;
        private IntBillTrackingDTEntity _intBillTrackingDTEntity;
        /// <summary>
        /// First holds the current user's stored tax code and service item. During a run it is
        /// replaced by each billed customer's new tracking header.
        /// </summary>
        private IntBillTrackingEntity _intBillTrackingEntity;
        /// <summary>
        /// Created once in SetInitialValues. Each billed customer appends its detail rows, and the
        /// header totals written for each customer are sums over the whole list.
        /// </summary>
        private List<IntBillTrackingDTEntity> _intBillTrackingDTEntityList;
        private NorreLio.Palladium.Common.Tax.clTaxCodes oTaxCodes;
        private InterestItemEntity interestItemE;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Scratch counter for SelectAllRows, reset to zero at the end of each call.
        /// </summary>
        int _checkedItemCount = 0;
        /// <summary>
        /// Sales invoice editor, built fresh for each billed customer and closed afterwards.
        /// </summary>
        private SalesViewModel salesViewModel;
        private InvoiceNotesViewModel invoiceNotesViewModel;
        #endregion Fields


        #region Constructors

        /// <summary>
        /// Sets the run-screen defaults, creates the data objects, seeds DeliveryMethods with its
        /// customer-own entry and wires each command before SetInitialValues runs. SetInitialValues
        /// is async void, so the constructor returns before the tax codes, user defaults and
        /// customers have loaded.
        /// </summary>
        public InterestBillingViewModel()
        {
            FirstRowVisibility = SelectButtonandLableVisibility = IsRunButtonVisible = true;
            CancelButtonText = "Cancel";
            RunButtonText = "Run";
            _interestBillingDB = new InterestBillingDB();
            _commonAccessDB = new CommonAccessDB();
            DeliveryMethods = new ObservableCollection<string>();
            // Index 0 means each customer's own stored delivery method, looked up per customer
            // during the run.
            DeliveryMethods.Add(SystemVariables.PL_NameCustomer + " Delivery Method");
            TaxCodePickerCommand = new RelayCommand(OpenTaxCodePicker);
            InventoryPickerCommand = new RelayCommand(OpenInventoryPicker);
            CloseInterestBillingFormCommand = new RelayCommand(CloseInterestBillingForm);
            HPInterestCheckedCommand = new RelayCommand(HPInterestChecked);
            FromDateSelectionChangedCommand = new RelayCommand(FromDateSelectionChanged);
            InvoiceNotesCommand = new RelayCommand(OpenInvoiceNotes);
            SelectAllCommand = new RelayCommand(SelectAllRows);
            InterestBillingViewCommand = new RelayCommand(OpenInterestBillingView);
            IBViewOkCommand = new RelayCommand(CloseIBView);
            InterestBillingRunCommand = new RelayCommand(InterestBillingRun);
            CustomerDoubleClickCommand = new RelayCommand(CustomerDoubleClick);
            SetInitialValues();
        }

       

        #endregion Constructors

        #region Delgates

        public delegate void DlgtOpenTaxCodePicker();
        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;

        public delegate void DlgtOpenInventoryPicker();
        public event DlgtOpenInventoryPicker EventOpenInventoryPicker;

        public delegate void DlgtCloseInterestBillingForm();
        public event DlgtCloseInterestBillingForm EventCloseInterestBillingForm;

        public delegate void DlgtOpenInvoiceNotes();
        public event DlgtOpenInvoiceNotes EventOpenInvoiceNotes;

        public delegate void DlgtOpenInterestBillingView();
        public event DlgtOpenInterestBillingView EventOpenInterestBillingView;

        public delegate void DlgtCloseIBView();
        public event DlgtCloseIBView EventCloseIBView;

        public delegate void DlgtCloseInvoiceNotesForm();
        public event DlgtCloseInvoiceNotesForm EventCloseInvoiceNotesForm;

        public delegate void DlgtOpenSalesPickerForm(SalesViewModel salesViewModel);
        public event DlgtOpenSalesPickerForm EventOpenSalesPickerForm;

        #endregion Delegates

        #region Commands

        public RelayCommand TaxCodePickerCommand { get; set; }
        public RelayCommand InventoryPickerCommand { get; set; }
        public RelayCommand CloseInterestBillingFormCommand { get; set; }
        public RelayCommand HPInterestCheckedCommand { get; set; }
        public RelayCommand FromDateSelectionChangedCommand { get; set; }
        public RelayCommand InvoiceNotesCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }
        public RelayCommand InterestBillingViewCommand { get; set; }
        public RelayCommand IBViewOkCommand { get; set; }
        public RelayCommand InterestBillingRunCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand CustomerDoubleClickCommand { get; set; }

        #endregion Commands


        #region Methods
        /// <summary>
        /// Fills the option lists and defaults, then loads the tax code count, the user's defaults
        /// and the customers. It is async void, so callers cannot await it, and an exception thrown
        /// after an await does not reach them.
        /// </summary>
        public async void SetInitialValues()
        {
            TitleName = Title = "Interest Billing";
            IsChechBoxColumnVisible = true;
            FromDateOptions = new ObservableCollection<string>();
            FromDateOptions.Add("Last Run Date");
            FromDateOptions.Add("Custom Date");
            DeliveryMethods.Add("Print Batches");
            DeliveryMethods.Add("Email Batches");
            DeliveryMethods.Add("Both Print & Email Batches");
            DeliveryMethods.Add("No Distribution");

            // With the constructor's entry plus these four, DeliveryMethods holds five items, so
            // index 4 is "No Distribution".
            SelectedDeliveryMethod = DeliveryMethods.ElementAt(4);
            // Must come after the FromDateOptions fill, because the setter compares against index
            // 1 and rebuilds the tooltip.
            SelectedDateOption = FromDateOptions[0];
            IsIgnoreInterestChecked = IsIgnoreCreditChecked = true;
            IgnoreCreditEnable = IgnoreInterestEnable = true;
            IsFromInvoiceDueDateCheked = true;
            FromDate = PLCommon.mSysVariables.dteSessionDate;
            FromDateMinValue = PLCommon.mSysVariables.dteEarliestAllowed;
            FromDateMaxValue = PLCommon.mSysVariables.dteMaximumAllowed;
            // Assigning BillingDate starts a customer reload through its setter.
            // RunDateValueChanged is called again at the end, after the tax and user lookups.
            BillingDate = PLCommon.mSysVariables.dteSessionDate;
            BillingDateMinValue = PLCommon.mSysVariables.dteEarliestAllowed;
            BillingDateMaxValue = PLCommon.mSysVariables.dteMaximumAllowed;
            // The count decides whether a tax code is mandatory for a run and whether its field
            // stays enabled.
            TaxCodeCount = await _interestBillingDB.GetTaxCodeCount();
            _intBillTrackingDTEntityList = new List<IntBillTrackingDTEntity>();
            if (TaxCodeCount > 0)
            {
                _isTaxesSetup = true;
            }
            else
            {
                _isTaxesSetup = IsTaxCodeEnable = false;
            }
            _intBillTrackingEntity = new IntBillTrackingEntity();
            // Loads the user's last used tax code and service item. If there is no record, both
            // stay null and a run will demand a service item.
            _intBillTrackingEntity = await _interestBillingDB.GetTaxCodeForUser(CommonProperties.PL_oCurrentUser.UserName);
            if (_intBillTrackingEntity != null)
            {
                TaxCode = _intBillTrackingEntity.TaxCode;
                ServiceItem = _intBillTrackingEntity.PartNumber;
            }
            RunDateValueChanged();
            // Copies whatever CustomersList holds at this moment into the grid collection. Each
            // RunDateValueChanged call refreshes CustomersListBinding again once its own query
            // completes.
            CustomersListBinding = new ObservableCollection<CustomerTransactionEntity>(CustomersList);
        }

        /// <summary>
        /// Handler for the date option selection command. Choosing Custom Date seeds FromDate with
        /// BillingDate. In standard mode that gives overdue items a zero-day period until an
        /// earlier date is picked, because the later of FromDate and the item date is then
        /// BillingDate.
        /// </summary>
        public void FromDateSelectionChanged()
        {
            if (SelectedDateOption == FromDateOptions[1])
            {
                CustomDateVisiblity = true;
                FromDate = BillingDate;
            }
            else
            {
                CustomDateVisiblity = false;
            }
        }

        /// <summary>
        /// Called from HPInterestCheckedCommand after the checkbox changes. Compounded mode
        /// disables both ignore options but keeps their ticked values. Standard mode re-enables and
        /// re-ticks both. Either way the customers are reloaded for the new mode.
        /// </summary>
        public void HPInterestChecked()
        {
            if (IsHPInterestChecked)
            {
                TitleName = Title + "- Compounded";
                IgnoreCreditEnable = IgnoreInterestEnable = false;
            }
            else
            {
                TitleName = Title + " - Standard";
                IgnoreCreditEnable = IgnoreInterestEnable = IsIgnoreInterestChecked = IsIgnoreCreditChecked = true;
            }
            RunDateValueChanged();
            // Same copy as in SetInitialValues; RunDateValueChanged refreshes the grid copy itself
            // once its query returns.
            CustomersListBinding = new ObservableCollection<CustomerTransactionEntity>(CustomersList);
        }

        /// <summary>
        /// Reloads customers for the current mode and billing date and keeps only rows whose Amount
        /// is not zero. It marks each row "Ready" with ImageIndex 0, the only index
        /// InterestBillingRun processes. Being async void, several calls can overlap, and the last
        /// one to finish decides the lists.
        /// </summary>
        public async void RunDateValueChanged()
        {
            IEnumerable<CustomerTransactionEntity> customerTransactionEntity = await _interestBillingDB.FillCustomerData(IsHPInterestChecked, BillingDate);
            CustomersList = new ObservableCollection<CustomerTransactionEntity>(customerTransactionEntity);
            CustomersList = new ObservableCollection<CustomerTransactionEntity>(CustomersList.Where(a => a.Amount != 0));
            CustomersListBinding = new ObservableCollection<CustomerTransactionEntity>(CustomersList);
            foreach (var customerTransactionEntitys in CustomersList)
            {
                customerTransactionEntitys.Status = "Ready";
                customerTransactionEntitys.ImageIndex = 0;
            }
        }

        /// <summary>
        /// Loads earlier runs for the selected customer's number. With no selection it empties the
        /// current list instead of replacing it, and does nothing if no list was ever loaded.
        /// </summary>
        public async void CustomerSelectionChange()
        {
            if (SelectedCustomer != null)
            {
                IEnumerable<IntBillTrackingEntity> intBillTrackingEntity = await _interestBillingDB.GetIntBillTrackingData(SelectedCustomer.Number);
                RunTransList = new ObservableCollection<IntBillTrackingEntity>(intBillTrackingEntity);
            }
            else
            {
                if (RunTransList != null)
                {
                    RunTransList.Clear();
                }
            }
        }

        /// <summary>
        /// Whole months from Date1 to Date2: the month difference, less one when Date2's day of
        /// month is earlier than Date1's. Example: from the 31st of month 1 to the 15th of month 3
        /// gives 2, and 15 &lt; 31 takes one off, giving 1. A negative result means Date2 comes
        /// first.
        /// </summary>
        public int AccountingPeriod(DateTime Date1, DateTime Date2)
        {
            int AccountingPeriodcopy = 0;
            AccountingPeriodcopy = ((Date2.Year - Date1.Year) * 12) + (Date2.Month - Date1.Month);
            if (Date2.Day < Date1.Day)
            {
                AccountingPeriodcopy -= 1;
            }
            return AccountingPeriodcopy;
        }

        /// <summary>
        /// Fills the stored-run view from SelectedRunTrans: header fields first, then detail rows.
        /// Only then does it raise EventOpenInterestBillingView, so the window opens with its data
        /// in place. SelectedRunTrans must not be null.
        /// </summary>
        public async void OpenInterestBillingView()
        {
            CustomerLable = SystemVariables.PL_NameCustomer + ":";
            intBillTrackingEntity = new IntBillTrackingEntity();
            intBillTrackingEntity = await _interestBillingDB.GetTrackingData(SelectedRunTrans.IntBillTrackID);
            if (intBillTrackingEntity != null)
            {
                // Giving the value, minimum and maximum the same date fixes the picker to the
                // stored date.
                SystemDate = SystemDateMaxValue = SystemDateMinValue = intBillTrackingEntity.SystemDate.GetValueOrDefault();
                // Whether the custom from-date is shown follows the screen's current option, while
                // the label set below follows the stored record's Custom flag.
                if (SelectedDateOption == "Custom Date")
                {
                    FromDateView = FromDateViewMaxValue = FromDateViewMinValue = intBillTrackingEntity.IntFromDate;
                    CustomDateVisiblityView = true;
                }
                FromDateOption = SelectedDateOption;
                BillingDateView = BillingDateViewMaxValue = BillingDateViewMinValue = intBillTrackingEntity.IntRunDate;
                Customer = intBillTrackingEntity.CustName;
                CustomerDesc = intBillTrackingEntity.CustDesc;
                InterestRate = intBillTrackingEntity.IntRate;
                TaxCodeView = intBillTrackingEntity.TaxCode;
                ServiceItemView = intBillTrackingEntity.PartNumber;
                if (intBillTrackingEntity.InvDueDate)
                {
                    Calculted = "From Invoice Due Date";
                }
                else
                {
                    Calculted = "From Invoice Date";
                }
                if (intBillTrackingEntity.CompoundedInt)
                {
                    Method = "Compounded Interest";
                }
                else
                {
                    Method = "Standard Interest";
                }
                if (intBillTrackingEntity.Custom)
                {
                    FromDateOption = "Custom";
                }
                else
                {
                    FromDateOption = "Last Run";
                }
                UserName = intBillTrackingEntity.UserName;
            }
            intBillTrackingDTEntity = new List<IntBillTrackingDTEntity>();
            // Detail rows are loaded even when the header lookup returned null.
            intBillTrackingDTEntity = (await _interestBillingDB.GetTrackingDataDTForGrid(SelectedRunTrans.IntBillTrackID)).ToList();
            if (intBillTrackingDTEntity != null)
            {
                TrackingDataDTList = new ObservableCollection<IntBillTrackingDTEntity>(intBillTrackingDTEntity);
            }
            if (EventOpenInterestBillingView != null)
            {
                EventOpenInterestBillingView();
            }
        }

        /// <summary>
        /// This and the open and close methods that follow raise their event only when a handler is
        /// attached; with none attached they do nothing.
        /// </summary>
        public void OpenTaxCodePicker()
        {
            if (EventOpenTaxCodePicker != null)
            {
                EventOpenTaxCodePicker();
            }
        }
        public void OpenInventoryPicker()
        {
            if (EventOpenInventoryPicker != null)
            {
                EventOpenInventoryPicker();
            }
        }

        public void CloseInterestBillingForm()
        {
            if (EventCloseInterestBillingForm != null)
            {
                EventCloseInterestBillingForm();
            }
        }
        public void OpenInvoiceNotes()
        {
            if (EventOpenInvoiceNotes != null)
            {
                EventOpenInvoiceNotes();
            }
        }

        public void CloseIBView()
        {
            if (EventCloseIBView != null)
            {
                EventCloseIBView();
            }
        }

        /// <summary>
        /// Builds the tooltip from the basis flag and the date option. Example: due-date basis with
        /// Last Run Date ends "...Later of Invoice Due Date or Last Run Date"; invoice-date basis
        /// with Custom Date ends "...Later of Invoice Date or From Date". FromDateOptions must be
        /// filled before this runs.
        /// </summary>
        public void FromDateChangeTT()
        {
            string FirstPartString = string.Empty;
            string SecondPartString = string.Empty;
            if (IsFromInvoiceDueDateCheked)
            {
                FirstPartString = "Invoice Due Date";
            }
            else
            {
                FirstPartString = "Invoice Date";
            }
            if (SelectedDateOption == FromDateOptions[0])
            {
                SecondPartString = "Last Run Date";
            }
            else
            {
                SecondPartString = "From Date";
            }
            ToolTipFromDate = "Calculate Interest on the Number of Days based from Later of " + FirstPartString + " or " + SecondPartString;
        }

        /// <summary>
        /// Bills every ticked customer whose row is ready. It validates first and shows any failure
        /// without touching any row. For each customer it then gathers transactions and a rate,
        /// computes interest, files an invoice through a SalesViewModel and saves tracking data. An
        /// error marks the current row failed and stops the run; billed rows keep ImageIndex 1.
        /// Only a pass with no error hides the run controls.
        /// </summary>
        public async void InterestBillingRun()
        {
            bool isIS = false;
            try
            {
                // The check that FromDate is not after BillingDate applies only while the first
                // delivery option is selected.
                if (SelectedDeliveryMethod == DeliveryMethods.ElementAt(0))
                {
                    if (FromDate > BillingDate)
                    {
                        throw new PLCommon.InvalidUserOperationException(ExceptionMessage.DateValidation);
                    }
                }
                if (string.IsNullOrEmpty(ServiceItem))
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.ServiceItemValidation);
                }
                if (string.IsNullOrEmpty(TaxCode) && _isTaxesSetup)
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.TaxCodeValidation);
                }
                // At least one grid row must be ticked.
                if (CustomersListBinding.Where(a => a.IsRowSelected).Count() == 0)
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(ExceptionMessage.CustomerValidation);
                }
                // For a custom date, if GetRecCount for FromDate returns more than zero, the user
                // must confirm. Answering No ends the run with nothing changed.
                if (SelectedDateOption == FromDateOptions.ElementAt(1))
                {
                    int recCount = await _interestBillingDB.GetRecCount(FromDate);
                    if (recCount > 0)
                    {
                        if (MessageBox.Show(ExceptionMessage.RecCountValidation, SystemVariables.ApplicationProductName,
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        {
                            return;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Validation errors and a failed count lookup are shown here. They end the run
                // before the session date is touched.
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
            // The global session date is swapped for BillingDate while invoices are created. The
            // finally block restores it, including after an early return or an error.
            DateTime _oldSessionDate = PLCommon.mSysVariables.dteSessionDate;
            PLCommon.mSysVariables.dteSessionDate = BillingDate;
            // Index of the row being processed, so the outer catch can mark that row.
            int currentIndex = 0;
            // The exemption lists are created once per run; every processed customer adds its item
            // tax names and customer tax names to them.
            NorreLio.Palladium.Common.Tax.clTaxExemptions oItemExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
            NorreLio.Palladium.Common.Tax.clTaxExemptions oCustomerExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
            try
            {
                foreach (var customerTransactionEntityDel in CustomersListBinding)
                {
                    currentIndex = CustomersListBinding.IndexOf(customerTransactionEntityDel);
                    // Only ticked rows at ImageIndex 0 are billed. Done and failed rows are
                    // skipped, which is what lets Continue resume the run.
                    if (customerTransactionEntityDel.ImageIndex == 0 && customerTransactionEntityDel.IsRowSelected)
                    {
                        ObservableCollection<InterestItemEntity> intItems = new ObservableCollection<InterestItemEntity>();
                        decimal intRate;
                        PaymentPlanEntity paymentPlan = new PaymentPlanEntity();
                        NorreLio.Palladium.Common.Tax.clTaxCodes oTaxCodes;
                        try
                        {
                            // GetConnection runs first so that connect is ready to pass by
                            // reference to the tax code table.
                            GetConnection();
                            oTaxCodes = new NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.TaxSales, ref connect);
                            // Standard mode uses the customer's interest rate. The other mode uses
                            // the payment plan's penalty rate and copies the plan's installment
                            // figures for ProcessIS.
                            if (!IsHPInterestChecked)
                            {
                                intRate = await _interestBillingDB.GetIntRate(customerTransactionEntityDel.Number);
                            }
                            else
                            {
                                PaymentPlanEntity paymentPlanEntity = new PaymentPlanEntity();
                                paymentPlanEntity = await _interestBillingDB.GetPaymentPlanData(customerTransactionEntityDel.Number);
                                paymentPlan.InvoiceNr = paymentPlanEntity.InvoiceNr;
                                if (!paymentPlan.IsForeign)
                                {
                                    paymentPlan.Deposit = paymentPlanEntity.Deposit;
                                    paymentPlan.InstallmentAmount = paymentPlanEntity.InstallmentAmount;
                                    paymentPlan.LastInstallment = paymentPlanEntity.LastInstallment;
                                    paymentPlan.FcPrtn = paymentPlanEntity.FcPrtn;
                                    paymentPlan.FcLastPrtn = paymentPlanEntity.FcLastPrtn;
                                }
                                else
                                {
                                    paymentPlan.Deposit = paymentPlanEntity.DepositF;
                                    paymentPlan.InstallmentAmount = paymentPlanEntity.InstallmentAmountF;
                                    paymentPlan.LastInstallment = paymentPlanEntity.LastInstallmentF;
                                    paymentPlan.FcPrtn = paymentPlanEntity.FcPrtnF;
                                    paymentPlan.FcLastPrtn = paymentPlanEntity.FcLastPrtnF;
                                }
                                paymentPlan.InterestRate = paymentPlanEntity.InterestRate;
                                paymentPlan.InstallmentPeriod = paymentPlanEntity.InstallmentPeriod;
                                paymentPlan.FirstInstallmentDate = paymentPlanEntity.FirstInstallmentDate;
                                paymentPlan.OverdueInterest = paymentPlanEntity.PenaltyInterestRate;
                                intRate = paymentPlan.OverdueInterest;
                            }
                            // Parameters for the transaction lookups. IsHPInterestItem selects
                            // which set of transactions GetInterestBillingCustomerTransactions
                            // returns; it is switched on only for the first query in payment-plan
                            // mode.
                            IBRunEntity iBRunEntity = new IBRunEntity();
                            iBRunEntity.IsHPChecked = IsHPInterestChecked;
                            iBRunEntity.IsPLCompoundedInterest = SystemVariables.PL_CompoundedInterest;
                            iBRunEntity.AsAt = BillingDate;
                            iBRunEntity.AsAt2 = BillingDate;
                            iBRunEntity.CustName = customerTransactionEntityDel.Number;
                            iBRunEntity.DocNum = IsHPInterestChecked ? string.Empty : paymentPlan.InvoiceNr;
                            iBRunEntity.IsHPInterestItem = false;
                            IEnumerable<InterestItemEntity> intTrans = new List<InterestItemEntity>();
                            if (IsHPInterestChecked)
                            {
                                iBRunEntity.IsHPInterestItem = true;
                                // In payment-plan mode every overdue plan transaction overwrites
                                // the same hpIntItem. The last overdue one in query order supplies
                                // the ID, date, amount and document number, and the single item is
                                // added once after the loop.
                                List<InterestItemEntity> del = ((await _interestBillingDB.GetInterestBillingCustomerTransactions(iBRunEntity))).ToList();
                                InterestItemEntity hpIntItem = new InterestItemEntity();
                                foreach (var oTrans in del)
                                {

                                    var transDate = oTrans.JournalDate.GetValueOrDefault();
                                    var dueDate = oTrans.DueDate;
                                    if (dueDate < BillingDate)
                                    {
                                        hpIntItem.ID = oTrans.ID;
                                        // Interest start date. With Last Run Date and a stored
                                        // InterestDate, it is that stored date. Otherwise it is
                                        // the due date or the journal date, by the basis flag,
                                        // raised to FromDate in custom mode. Example: custom mode,
                                        // due-date basis, due on the 10th and FromDate on the 1st
                                        // of the next month; the later date, FromDate, is used.
                                        if (oTrans.InterestDate != null && FromDateOptions.IndexOf(SelectedDateOption) == 0)
                                        {
                                            hpIntItem.InterestDate = oTrans.InterestDate;
                                        }
                                        else if (IsFromInvoiceDueDateCheked)
                                        {
                                            if (FromDateOptions.IndexOf(SelectedDateOption) == 1)
                                            {
                                                hpIntItem.InterestDate = (dueDate < FromDate) ? FromDate : dueDate;
                                            }
                                            else
                                            {
                                                hpIntItem.InterestDate = dueDate;
                                            }
                                        }
                                        else if (FromDateOptions.IndexOf(SelectedDateOption) == 1)
                                        {
                                            hpIntItem.InterestDate = (transDate < FromDate) ? FromDate : transDate;
                                        }
                                        else
                                        {
                                            hpIntItem.InterestDate = transDate;
                                        }
                                        hpIntItem.Amount = oTrans.Amount;
                                        hpIntItem.DocNumber = oTrans.DocNumber;
                                    }
                                }
                                // The plan item's amount is replaced by the ProcessIS result: the
                                // expected installments less the summed amount. In this mode,
                                // interest on that item is charged on arrears rather than on the
                                // transaction amount.
                                hpIntItem.Amount = await ProcessIS(paymentPlan, customerTransactionEntityDel.Number, hpIntItem.InterestDate);
                                intItems.Add(hpIntItem);
                                intTrans = new List<InterestItemEntity>();
                                // The flag is reset so the next query returns the customer's
                                // ordinary transactions, which are billed in both modes.
                                iBRunEntity.IsHPInterestItem = false;
                            }
                            intTrans = ((await _interestBillingDB.GetInterestBillingCustomerTransactions(iBRunEntity))).ToList();
                            foreach (var oTrans in intTrans)
                            {
                                var transDate = oTrans.JournalDate.GetValueOrDefault();
                                var dueDate = oTrans.DueDate;
                                // Only transactions already past their due date on BillingDate
                                // earn interest.
                                if (dueDate < BillingDate)
                                {
                                    InterestItemEntity newRow = new InterestItemEntity();
                                    newRow.ID = oTrans.ID;
                                    if (oTrans.InterestDate != null && FromDateOptions.IndexOf(SelectedDateOption) == 0)
                                    {
                                        newRow.InterestDate = oTrans.InterestDate;
                                    }
                                    else if (IsFromInvoiceDueDateCheked)
                                    {
                                        if (FromDateOptions.IndexOf(SelectedDateOption) == 1)
                                        {
                                            newRow.InterestDate = (dueDate < FromDate) ? FromDate : dueDate;
                                        }
                                        else
                                        {
                                            newRow.InterestDate = dueDate;
                                        }
                                    }
                                    else if (FromDateOptions.IndexOf(SelectedDateOption) == 1)
                                    {
                                        newRow.InterestDate = (transDate < FromDate) ? FromDate : transDate;
                                    }
                                    else
                                    {
                                        newRow.InterestDate = transDate;
                                    }
                                    newRow.Amount = oTrans.Amount;
                                    newRow.DocNumber = oTrans.DocNumber;
                                    intItems.Add(newRow);
                                }
                            }
                            // Tax names linked to the service item and to the customer feed the
                            // exemption lists used by each tax line.
                            IEnumerable<string> oTaxInvForPart = await _commonAccessDB.GetTaxInvName(ServiceItem);
                            foreach (var oItem in (oTaxInvForPart).ToList())
                            {
                                oItemExemptions.Add(oItem);
                            }

                            IEnumerable<string> oTaxCustomer = await _commonAccessDB.GetTaxName(customerTransactionEntityDel.Number);
                            foreach (var oItem in (oTaxCustomer).ToList())
                            {
                                oCustomerExemptions.Add(oItem);
                            }

                        }
                        catch (Exception e)
                        {
                            // Any failure while gathering data goes to the outer catch, which
                            // marks this row failed and stops the run.
                            throw e;
                        }
                        decimal? interestAmount = 0;
                        foreach (InterestItemEntity intItem in intItems)
                        {
                            // intRate is a percentage, so 12 becomes 0.12.
                            decimal decPercentRate = intRate * (decimal)0.01;
                            double intDays = 0;
                            // In payment-plan mode intDays holds a calendar month difference that
                            // ignores the day of month. Any positive count charges one flat rate
                            // on the amount: rate 2 on an amount of 500 gives 10, whatever the
                            // number of months. InterestDays stores this month count, not days, in
                            // this mode.
                            if (IsHPInterestChecked)
                            {
                                DateTime dt1 = Convert.ToDateTime(intItem.InterestDate);
                                intDays = ((BillingDate.Year - dt1.Year) * 12) + BillingDate.Month - dt1.Month;
                                if (intDays <= 0)
                                {
                                    intDays = 0;
                                    intItem.InterestAmount = 0;
                                }
                                else
                                {
                                    intItem.InterestAmount = intItem.Amount * decPercentRate;
                                }
                            }
                            else
                            {
                                // Standard mode is simple daily interest on a 365-day year, with
                                // days truncated to whole days and never below zero. Example:
                                // amount 1000, rate 12 and 30 days give 1000 × 0.12 × 30 / 365 =
                                // 9.863.
                                TimeSpan tmpSpan = BillingDate - Convert.ToDateTime(intItem.InterestDate);
                                intDays = tmpSpan.TotalDays;
                                if (intDays < 0) { intDays = 0; }
                                intItem.InterestAmount = ((intItem.Amount * decPercentRate) * (decimal)(int)intDays) / 365;
                            }
                            interestAmount = interestAmount + intItem.InterestAmount;
                            intItem.InterestDays = (int)intDays;
                            // When taxes are set up, a tax line with TaxCode supplies the VAT and
                            // the inclusive amount. A line the tax table rejects, or no tax setup
                            // at all, leaves the inclusive amount equal to the interest and
                            // InterestVAT unset.
                            if (!oTaxCodes.TaxNotSetup)
                            {
                                NorreLio.Palladium.Common.Tax.clTaxLine TaxLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref oTaxCodes, ref oCustomerExemptions, ref oItemExemptions);
                                TaxLine.InputLineAmount = Convert.ToDecimal(intItem.InterestAmount);
                                TaxLine.InputTaxCode = TaxCode;
                                if (!(TaxLine.LineNotValid))
                                {
                                    intItem.InterestVAT = TaxLine.ReturnTotalTax();
                                    intItem.InterestAmtIncl = TaxLine.ReturnTotal();
                                }
                                else
                                {
                                    intItem.InterestAmtIncl = intItem.InterestAmount;
                                }
                            }
                            else
                            {
                                intItem.InterestAmtIncl = intItem.InterestAmount;
                            }
                        }
                        // The customer's total is rounded to cents only after the unrounded item
                        // amounts are summed; 9.863 + 4.931 becomes 14.79.
                        interestAmount = Math.Round(Convert.ToDecimal(interestAmount), 2);
                        if (IsIgnoreInterestChecked)
                        {
                            if (interestAmount < 0)
                            {
                                interestAmount = 0;
                            }
                        }
                        // A zero total skips the invoice and marks the row done with "No Interest
                        // Charged".
                        if (interestAmount != 0)
                        {
                            salesViewModel = new SalesViewModel(Common.Enums.ARSalesType.InvoiceSales, false, true, false, "", false);
                            salesViewModel.Title = "Sales Invoice";
                            // Unlike the other events, this one is raised without a null check, so
                            // the view must attach a handler before a run bills anyone.
                            EventOpenSalesPickerForm(salesViewModel);
                            await salesViewModel.Load();
                            // The in-progress flag is set before the invoice is built and cleared
                            // on both outcomes of FileRecordClick below.
                            SystemVariables.PL_InterestBillingInProgress = true;

                            invoiceNotesViewModel = new InvoiceNotesViewModel();
                            salesViewModel.SelectedPayment = PLCommon.mEnums.PL_PurchSalesPaidBy.Cash.ToString();
                            salesViewModel.CustName = customerTransactionEntityDel.Number;
                            await salesViewModel.SetCustomer(false, IsIgnoreCreditChecked, true);
                            // A null CustName after SetCustomer is treated as the customer being
                            // refused, which fails this row.
                            if (salesViewModel.CustName == null)
                            {
                                throw new PLCommon.InvalidUserOperationException(ExceptionMessage.CustomerIBValidation);
                            }
                            if (IsIgnoreCreditChecked)
                            {
                                salesViewModel._isUseCreditLimit = false;
                            }
                            salesViewModel.DocumentDate = salesViewModel.RequiredDatePicker = BillingDate;
                            if (isIS)
                            {
                                return;
                            }
                            if (IsHPInterestChecked)
                            {
                                // The reference shows the rate used; a rate of 12 gives "INTEREST
                                // (12% APR)".
                                salesViewModel.Reference = "OVERDUE INTEREST (" + intRate + "% APR)";
                            }
                            else
                            {
                                salesViewModel.Reference = "INTEREST (" + intRate + "% APR)";
                            }
                            // The invoice holds a single line at index 0. Each field is set and
                            // then passed to GridAfterEdit under its column name, in the order
                            // Number, Description, Price, TaxCode, so the item number is processed
                            // before the description and price are set.
                            salesViewModel.SalesEntities.Clear();
                            SalesEntity salesEntity = new SalesEntity();
                            int sf = salesViewModel.SalesEntities.Count();
                            salesViewModel.SalesEntities.Add(salesEntity);
                            salesEntity.Number = ServiceItem;
                            salesViewModel.GridAfterEdit("Number", sf, false, false, false, false, false, false, false, false);
                            if (IsHPInterestChecked)
                            {
                                salesViewModel.SalesEntities.ElementAt(sf).Description = "INTEREST ON ACCOUNT ARREARS";
                                salesViewModel.AdditionalInfo = SystemVariables.PL_HPAddInfoOverdueInterest;
                            }
                            else
                            {
                                salesViewModel.SalesEntities.ElementAt(sf).Description = "INTEREST ON ACCOUNT BALANCES";
                                salesViewModel.AdditionalInfo = "INTEREST BILLING";
                            }
                            salesViewModel.GridAfterEdit("Description", sf, false, false, false, false, false, false, false, false);
                            if (interestAmount < 0)
                            {
                                salesViewModel.SalesEntities.ElementAt(sf).Qty = -1;
                            }
                            salesViewModel.SalesEntities.ElementAt(sf).Price = Convert.ToDecimal(interestAmount);
                            salesViewModel.GridAfterEdit("Price", sf, false, false, false, false, false, false, false, false);
                            // Only a null TaxCode skips the line's tax code; an empty one is still
                            // passed on.
                            if (TaxCode != null)
                            {
                                salesViewModel.SalesEntities.ElementAt(sf).TaxCode = TaxCode;
                                salesViewModel.GridAfterEdit("TaxCode", sf, false, false, false, false, false, false, false, false);
                            }
                            salesViewModel.Notes = (InvoiceNotes != null) ? InvoiceNotes : string.Empty;
                            // FileRecordClick files the invoice. If the form still reports
                            // IsRecordEnabled afterwards, the invoice is treated as not filed and
                            // the row fails.
                            salesViewModel.FileRecordClick();
                            if (salesViewModel.IsRecordEnabled)
                            {
                                SystemVariables.PL_InterestBillingInProgress = false;
                                throw new PLCommon.InvalidUserOperationException(ExceptionMessage.InterestBillingInProgress);
                            }
                            else
                            {
                                SystemVariables.PL_InterestBillingInProgress = false;
                                try
                                {
                                    // The row becomes done. Its status shows the new invoice's
                                    // document number, and CustomInvAmount holds the invoice
                                    // total.
                                    customerTransactionEntityDel.ImageIndex = 1;
                                    customerTransactionEntityDel.CustomInvAmount = salesViewModel.Total;
                                    customerTransactionEntityDel.Status = salesViewModel.DocNumber;
                                    customerTransactionEntityDel.IntDate = BillingDate;
                                    // DoEvents lets the message loop repaint the grid between
                                    // customers during the long run.
                                    System.Windows.Forms.Application.DoEvents();

                                    bool doEmail = true;
                                    bool doPrint = true;

                                    // The print and email flags come from the index of the chosen
                                    // delivery option. Index 0 looks up the customer's own method:
                                    // 0 is print only, 1 is email only, 2 is neither, and any
                                    // other value keeps both true. Here the flags are only stored
                                    // on the tracking header.
                                    switch (DeliveryMethods.IndexOf(SelectedDeliveryMethod))
                                    {
                                        case 0:
                                            switch ((await _interestBillingDB.GetDelMethod(customerTransactionEntityDel.Number)))
                                            {
                                                case 0:
                                                    doPrint = true;
                                                    doEmail = false;
                                                    break;
                                                case 1:
                                                    doPrint = false;
                                                    doEmail = true;
                                                    break;
                                                case 2:
                                                    doPrint = false;
                                                    doEmail = false;
                                                    break;
                                            }
                                            break;
                                        case 1:
                                            doPrint = true;
                                            doEmail = false;
                                            break;
                                        case 2:
                                            doPrint = false;
                                            doEmail = true;
                                            break;
                                        case 3:
                                            doPrint = false;
                                            doEmail = false;
                                            break;
                                        default:
                                            doPrint = true;
                                            doEmail = true;
                                            break;
                                    }
                                    // One detail row per interest item, with the excluding, tax
                                    // and including amounts each rounded to cents separately.
                                    foreach (var intTransItem in intItems)
                                    {
                                        _intBillTrackingDTEntity = new IntBillTrackingDTEntity();
                                        _intBillTrackingDTEntity.ID = intTransItem.ID;
                                        _intBillTrackingDTEntity.IntFromDate = intTransItem.InterestDate;
                                        _intBillTrackingDTEntity.DocNumber = intTransItem.DocNumber;
                                        _intBillTrackingDTEntity.DocAmount = intTransItem.Amount;
                                        _intBillTrackingDTEntity.IntDays = intTransItem.InterestDays;
                                        _intBillTrackingDTEntity.IntAmtExcl = Math.Round(Convert.ToDecimal(intTransItem.InterestAmount), 2);
                                        _intBillTrackingDTEntity.IntAmtTax = Math.Round(Convert.ToDecimal(intTransItem.InterestVAT), 2);
                                        _intBillTrackingDTEntity.IntAmtIncl = Math.Round(Convert.ToDecimal(intTransItem.InterestAmtIncl), 2);
                                        _intBillTrackingDTEntity.RunDate = BillingDate;
                                        _intBillTrackingDTEntityList.Add(_intBillTrackingDTEntity);
                                    }
                                    // The header records today's date as its system date, plus
                                    // FromDate, BillingDate, the rate and the list totals.
                                    // CompoundedInt comes from the system setting, not from the
                                    // mode checkbox.
                                    _intBillTrackingEntity = new IntBillTrackingEntity();
                                    _intBillTrackingEntity.IsPrinted = doPrint;
                                    _intBillTrackingEntity.IsEmailed = doEmail;
                                    _intBillTrackingEntity.DocNumber = salesViewModel.DocNumber;
                                    _intBillTrackingEntity.SystemDate = DateTime.Today;
                                    _intBillTrackingEntity.IntFromDate = FromDate;
                                    _intBillTrackingEntity.IntRunDate = BillingDate;
                                    _intBillTrackingEntity.CustName = customerTransactionEntityDel.Number;
                                    _intBillTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    _intBillTrackingEntity.IntRate = intRate;
                                    _intBillTrackingEntity.IntSubTotal = Convert.ToDecimal(_intBillTrackingDTEntityList.Sum(x => x.IntAmtExcl));
                                    _intBillTrackingEntity.IntVAT = Convert.ToDecimal(_intBillTrackingDTEntityList.Sum(x => x.IntAmtTax));
                                    _intBillTrackingEntity.IntTotal = Convert.ToDecimal(_intBillTrackingDTEntityList.Sum(x => x.IntAmtIncl));
                                    _intBillTrackingEntity.TaxCode = TaxCode;
                                    _intBillTrackingEntity.PartNumber = ServiceItem;
                                    _intBillTrackingEntity.InvDueDate = IsFromInvoiceDueDateCheked;
                                    _intBillTrackingEntity.CompoundedInt = SystemVariables.PL_CompoundedInterest;
                                    if (SelectedDateOption == "Custom Date")
                                    {
                                        _intBillTrackingEntity.Custom = true;
                                    }
                                    else
                                    {
                                        _intBillTrackingEntity.Custom = false;
                                    }
                                    _intBillTrackingEntity.IntBillTrackingDTEntityList = _intBillTrackingDTEntityList;
                                    // The header and its detail list are saved in one call.
                                    await _interestBillingDB.UpdateInvFromInterestBilling(_intBillTrackingEntity);
                                }
                                catch (Exception)
                                {
                                }
                            }
                            // The sales form is closed after a filed invoice whether or not the
                            // tracking save succeeded. Any exception in that save is caught and
                            // not rethrown, so the row stays marked done.
                            salesViewModel.CloseForm();
                        }
                        else
                        {
                            customerTransactionEntityDel.ImageIndex = 1;
                            customerTransactionEntityDel.CustomInvAmount = 0;
                            customerTransactionEntityDel.Status = "No Interest Charged";
                            System.Windows.Forms.Application.DoEvents();
                        }
                    }
                }
                // After all customers, the run history for the selected customer is reloaded so
                // the new run appears.
                if (CustomersListBinding != null)
                {
                    CustomerSelectionChange();
                }
            }
            catch (Exception Exc)
            {
                // Marks the failing row with ImageIndex 2 and the error text, and switches the
                // button to Continue. The return skips the end-of-run layout, so the remaining
                // ready rows can still be run.
                CustomersListBinding.ElementAt(currentIndex).ImageIndex = 2;
                CustomersListBinding.ElementAt(currentIndex).Status = Exc.Message;
                RunButtonText = "Continue";
                return;
            }
            finally
            {
                PLCommon.mSysVariables.dteSessionDate = _oldSessionDate;
            }
            // Reached only when every row was handled without an error. The run controls and the
            // tick column are hidden, and Cancel becomes Exit.
            IsRunButtonVisible = false;
            FirstRowVisibility = false;
            SelectButtonandLableVisibility = false;
            IsChechBoxColumnVisible = false;
            CancelButtonText = "Exit";
        }

        /// <summary>
        /// Same whole-month count as AccountingPeriod, used by ProcessIS.
        /// </summary>
        private int nAccountingPeriod(DateTime date1, DateTime date2)
        {
            int accountingCopy = 0;
            accountingCopy = ((date2.Year - date1.Year) * 12) + (date2.Month - date1.Month);
            if (date2.Day < date1.Day)
                accountingCopy -= 1;
            return accountingCopy;
        }

        /// <summary>
        /// Returns the installment arrears of a payment plan as at BillingDate: the installments
        /// expected for the elapsed whole months, less the amount summed by GetSumOfAllPeriodIB net
        /// of the deposit. It returns 0 when under one whole month has passed since the first
        /// installment, when nothing is in arrears, or when a lookup fails; a failure is shown
        /// here.
        /// </summary>
        private async Task<decimal> ProcessIS(PaymentPlanEntity paymentPlan, string custName, DateTime? lastRunDate)
        {
            decimal ISInterestAmount = 0;

            int periodToProcess = nAccountingPeriod(paymentPlan.FirstInstallmentDate, BillingDate);
            if (periodToProcess < 1)
            {
                return ISInterestAmount;
            }
            try
            {
                string CustTransactionId = string.Empty;
                decimal installmentPeriod = (decimal)paymentPlan.InstallmentPeriod;
                decimal installmentAmount = paymentPlan.InstallmentAmount;
                decimal lastInstallment = paymentPlan.LastInstallment;
                DateTime firstInstallmentDate = paymentPlan.FirstInstallmentDate;
                CustTransactionId = Convert.ToString(await _interestBillingDB.GetCustomerTransactionId(custName, paymentPlan.InvoiceNr));
                decimal totalInstAmount = 0;
                decimal totalIBAmount = 0;
                // dtm2 is the day before the boundary reached periodToProcess months after the
                // first installment, and it is the cut-off for the summed amount. Example: 3
                // periods from a first installment on the 5th give the 4th, three months later.
                DateTime dtm2 = firstInstallmentDate.AddMonths(periodToProcess);
                dtm2 = dtm2.AddDays(-1);
                totalIBAmount = await _interestBillingDB.GetSumOfAllPeriodIB(custName, CustTransactionId, dtm2) - paymentPlan.Deposit;
                // Expected installments are periods × installment while within InstallmentPeriod;
                // past that, all but one period at the installment amount plus the last
                // installment. Example: installment 100 and 5 periods within the plan give 500. A
                // summed amount of 450 less a deposit of 50 gives 400, so 100 is in arrears.
                totalInstAmount = ((decimal)periodToProcess <= installmentPeriod) ? ((decimal)periodToProcess * installmentAmount) : (((decimal)periodToProcess - 1) * installmentAmount + lastInstallment);
                if ((totalInstAmount - totalIBAmount) > 0)
                {
                    ISInterestAmount = (totalInstAmount - totalIBAmount);
                }
            }
            catch (Exception Exc)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(Exc, false);
            }
            return ISInterestAmount;
        }

        /// <summary>
        /// Toggles the tick on the double-clicked row; SelectedCustomer must be set.
        /// </summary>
        public void CustomerDoubleClick()
        {
            if (!SelectedCustomer.IsRowSelected)
            {
                SelectedCustomer.IsRowSelected = true;
            }
            else
            {
                SelectedCustomer.IsRowSelected = false;
            }
        }

        /// <summary>
        /// Ticks every row unless all rows are already ticked, in which case it clears them all. An
        /// empty grid counts as all ticked, and nothing changes.
        /// </summary>
        public void SelectAllRows()
        {
            if (CustomersListBinding != null)
            {
                foreach (var e in CustomersListBinding)
                {
                    if (e.IsRowSelected)
                        _checkedItemCount++;
                }

                if (_checkedItemCount == CustomersListBinding.Count())
                {
                    foreach (var e in CustomersListBinding)
                    {
                        if (e.IsRowSelected)
                            e.IsRowSelected = false;
                    }
                }
                else
                {
                    foreach (var e in CustomersListBinding)
                    {
                        if (!e.IsRowSelected)
                            e.IsRowSelected = true;
                    }
                }
            }
            _checkedItemCount = 0;
        }
        /// <summary>
        /// Raises the close event for the invoice notes window when a handler is attached.
        /// </summary>
        public void CloseInvoiceNotes()
        {
            if (EventCloseInvoiceNotesForm != null)
            {
                EventCloseInvoiceNotesForm();
            }
        }
        #endregion Methods
    }
}
