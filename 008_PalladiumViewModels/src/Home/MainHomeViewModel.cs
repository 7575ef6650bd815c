/*
 * Backs the home dashboard: it holds bindable sales and purchase totals, task and approval counts,
 * lost-sales chart rows, efficiency captions, a performance indicator and CRM calendar data, and
 * exposes the commands the view binds to. Setting SelectedEndDate starts the main refresh.
 * FilterData, gated by _isDataLoading, then starts the document-count, user and company
 * lost-sales, and performance-indicator loads; each is an async void call that writes its results
 * back into properties. The selected and range end dates are held one day past the last day
 * included, and every query subtracts that day again. Most navigation commands raise events for a
 * view-layer subscriber, while two open WinForms types looked up by name.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.Home;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Palladium.ViewModels.Home
{
    /// <summary>
    /// Every setter in this class stores the value and then calls BaseViewModel's
    /// RaisePropertyChanged without comparing old and new values, so assigning an equal value still
    /// raises a notification.
    /// </summary>
    public class MainHomeViewModel : BaseViewModel
    {
        #region Declarations

        private double _myPerformanceSectionLabel;
        private double _myPerformanceSectionCountLabel;
        private double _myPerformanceSectionLargeCountLabel;
        private double _landingPageBottomLineLabelStyle;
        private double _myPerfomanceLabel;
        /// <summary>
        /// Set by GetFirstYearDate from the prior-year count; it decides whether RangeStartDate
        /// reaches back to the prior year's start.
        /// </summary>
        private bool _IsLastYearExists = false;

        /// <summary>
        /// Kept equal to IsChartVisible &amp;&amp; IsMainSummaryDisplay by both of those setters; a
        /// direct assignment is overwritten the next time either of them changes.
        /// </summary>
        private bool _isCompanyChartVisible = false;

        private ObservableCollection<DisplayLostSalesDataEntity> _lostSalesData;
        private ObservableCollection<DisplayLostSalesDataEntity> _lostSalesDataCompany;
        /// <summary>
        /// Holds the latest result of MainHomeDB.GetSalesPurchaseDocumentsCount. It is replaced on
        /// every fetch and read only inside GetSalesPurchaseDocumentsCount.
        /// </summary>
        private DisplaySalesPurchaseDocCount displaySalesPurchaseDocCount = new DisplaySalesPurchaseDocCount();
        /// <summary>
        /// Recreated on each document-type click in OpenSalesPurchaseDocuments and handed to the
        /// event subscriber.
        /// </summary>
        private SalesPurchaseDocumentsViewModel salesPurchaseDocumentsViewModel;
        private HelperClasses.LinkedAccount _lastYearLinkedAccounts;
        private DateTime _startDate;
        private DateTime _finishDate;
        private bool _isMainSummaryDisplay = true;
        /// <summary>
        /// User name sent with the dashboard queries. The constructor takes it from the current
        /// user, but GetSalesPurchaseDocumentsCount rewrites it on every call, to "Administrator"
        /// when SystemVariables.IsHybridApplication is false.
        /// </summary>
        private string _currentUserName;
        private decimal _performanceIndicatorValue;
        private UserEntity _userEntity;
        private int _openTask;
        private int _overdueToday;
        private int _inProgressTask;
        private int _overdueTask;
        /// <summary>
        /// The four date fields are typed as object so they can be null. Code converts them with
        /// Convert.ToDateTime before use, and FilterData skips the queries while either selected
        /// date is null.
        /// </summary>
        private object _rangeEndDate;
        /// <summary>
        /// Exclusive bound: one day after the last day the period includes.
        /// </summary>
        private object _selectedEndDate;
        private object _selectedStartDate;
        private object _rangeStartDate;
        private int _outstandingPOApproveCount;
        private int _requisitionApproveCount;
        private string _unReadBulletinCount;
        public bool _isBPToolsMode;
        private bool _isWarningVisible;
        private bool _isChartVisible;
        private int _creditNoteCount;        
        private int _creditRequestApproveCount;        
        private int _journalEntryApproveCount;
        private bool _isPerfIndicatorWarningVisible;
        private string _fASalesInvoiceAmount;
        private string _fASalesInvoiceTotalAmount;
        private string _fASalesOrderAmount;
        private string _fASalesOrderTotalAmount;
        private string _fASalesQuoteAmount;
        private string _fASalesQuoteTotalAmount;
        private string _fAPurchaseInvoiceAmount;
        private string _fAPurchaseInvoiceTotalAmount;
        private string _fAPurchaseOrderAmount;
        private string _fAPurchaseOrderTotalAmount;
        private string _fAPurchaseQuoteAmount;
        private string _fAPurchaseQuoteTotalAmount;
        private decimal _salesInvoiceAmount;
        private decimal _salesInvoiceTotalAmount;
        private decimal _salesOrderAmount;
        private decimal _salesOrderTotalAmount;
        private decimal _salesQuoteAmount;
        private decimal _salesQuoteTotalAmount;
        private decimal _purchaseInvoiceAmount;
        private decimal _purchaseInvoiceTotalAmount;
        private decimal _purchaseOrderAmount;
        private decimal _purchaseOrderTotalAmount;
        private decimal _purchaseQuoteAmount;
        private decimal _purchaseQuoteTotalAmount;
        /// <summary>
        /// Re-entry gate for FilterData. It is set there before loading starts and cleared either
        /// at once when a selected date is null or in the finally block of
        /// GetPerformanceIndicatorData. A FilterData call made while it is true does nothing, so a
        /// date change during a load does not start a second load.
        /// </summary>
        bool _isDataLoading = false;
        /// <summary>
        /// Shown until the FAPurchaseQuoteTotalAmount setter replaces it with the total caption.
        /// </summary>
        private string _dataLoadedText = "Loading...";
        /// <summary>
        /// Default captions; the lost-sales loaders rewrite them with a percentage when their data
        /// contains an "Efficiency %" row.
        /// </summary>
        private string _companyEfficiency = "Company Efficiency";
        private string _myEfficiency = "My Efficiency";
        #endregion

        #region Properties
        /// <summary>
        /// The five double properties starting here only store a value and notify; nothing in this
        /// class assigns them.
        /// </summary>
        public double MyPerformanceSectionLabel
        {
            get { return _myPerformanceSectionLabel; }
            set
            {
                _myPerformanceSectionLabel = value;
                RaisePropertyChanged(() => MyPerformanceSectionLabel);
            }
        }

        public double MyPerformanceSectionCountLabel
        {
            get { return _myPerformanceSectionCountLabel; }
            set
            {
                _myPerformanceSectionCountLabel = value;
                RaisePropertyChanged(() => MyPerformanceSectionCountLabel);
            }
        }

        public double MyPerformanceSectionLargeCountLabel
        {
            get { return _myPerformanceSectionLargeCountLabel; }
            set
            {
                _myPerformanceSectionLargeCountLabel = value;
                RaisePropertyChanged(() => MyPerformanceSectionLargeCountLabel);
            }
        }

        public double LandingPageBottomLineLabelStyle
        {
            get { return _landingPageBottomLineLabelStyle; }
            set
            {
                _landingPageBottomLineLabelStyle = value;
                RaisePropertyChanged(() => LandingPageBottomLineLabelStyle);
            }
        }

        public double MyPerfomanceLabel
        {
            get { return _myPerfomanceLabel; }
            set
            {
                _myPerfomanceLabel = value;
                RaisePropertyChanged(() => MyPerfomanceLabel);
            }
        }

        /// <summary>
        /// The decimal amount properties from here on hold raw values copied from the latest
        /// document-count result. The FA-prefixed string properties carry the same amounts
        /// formatted for display together with their counts.
        /// </summary>
        public decimal SalesInvoiceAmount
        {
            get { return _salesInvoiceAmount; }
            set
            {
                _salesInvoiceAmount = value;
                RaisePropertyChanged(() => SalesInvoiceAmount);
            }
        }

        public decimal SalesInvoiceTotalAmount
        {
            get { return _salesInvoiceTotalAmount; }
            set
            {
                _salesInvoiceTotalAmount = value;
                RaisePropertyChanged(() => SalesInvoiceTotalAmount);
            }
        }

        public decimal SalesOrderAmount
        {
            get { return _salesOrderAmount; }
            set
            {
                _salesOrderAmount = value;
                RaisePropertyChanged(() => SalesOrderAmount);
            }
        }

        public HelperClasses.LinkedAccount LastYearLinkedAccounts
        {
            get { return _lastYearLinkedAccounts; }
            set
            {
                _lastYearLinkedAccounts = value;
                RaisePropertyChanged(() => LastYearLinkedAccounts);
            }
        }

        public decimal SalesOrderTotalAmount
        {
            get { return _salesOrderTotalAmount; }
            set
            {
                _salesOrderTotalAmount = value;
                RaisePropertyChanged(() => SalesOrderTotalAmount);
            }
        }

        public decimal SalesQuoteAmount
        {
            get { return _salesQuoteAmount; }
            set
            {
                _salesQuoteAmount = value;
                RaisePropertyChanged(() => SalesQuoteAmount);
            }
        }

        public decimal SalesQuoteTotalAmount
        {
            get { return _salesQuoteTotalAmount; }
            set
            {
                _salesQuoteTotalAmount = value;
                RaisePropertyChanged(() => SalesQuoteTotalAmount);
            }
        }

        public decimal PurchaseInvoiceAmount
        {
            get { return _purchaseInvoiceAmount; }
            set
            {
                _purchaseInvoiceAmount = value;
                RaisePropertyChanged(() => PurchaseInvoiceAmount);
            }
        }

        public decimal PurchaseInvoiceTotalAmount
        {
            get { return _purchaseInvoiceTotalAmount; }
            set
            {
                _purchaseInvoiceTotalAmount = value;
                RaisePropertyChanged(() => PurchaseInvoiceTotalAmount);
            }
        }

        public decimal PurchaseOrderAmount
        {
            get { return _purchaseOrderAmount; }
            set
            {
                _purchaseOrderAmount = value;
                RaisePropertyChanged(() => PurchaseOrderAmount);
            }
        }

        public decimal PurchaseOrderTotalAmount
        {
            get { return _purchaseOrderTotalAmount; }
            set
            {
                _purchaseOrderTotalAmount = value;
                RaisePropertyChanged(() => PurchaseOrderTotalAmount);
            }
        }

        public decimal PurchaseQuoteAmount
        {
            get { return _purchaseQuoteAmount; }
            set
            {
                _purchaseQuoteAmount = value;
                RaisePropertyChanged(() => PurchaseQuoteAmount);
            }
        }

        public decimal PurchaseQuoteTotalAmount
        {
            get { return _purchaseQuoteTotalAmount; }
            set
            {
                _purchaseQuoteTotalAmount = value;
                RaisePropertyChanged(() => PurchaseQuoteTotalAmount);
            }
        }

        /// <summary>
        /// Chart rows for the current user, rebuilt by GetLostSalesData. The "Efficiency %" row is
        /// removed from this bound collection right after it is assigned, so the view sees that
        /// removal as a collection change.
        /// </summary>
        public ObservableCollection<DisplayLostSalesDataEntity> LostSalesData
        {
            get { return _lostSalesData; }
            set
            {
                _lostSalesData = value;
                RaisePropertyChanged(() => LostSalesData);
            }
        }

        /// <summary>
        /// Company-wide rows from the same repository call, made with "&lt;&lt;ALL&gt;&gt;" as the
        /// user name. GetLostSalesData also reads this collection when it decides chart visibility.
        /// </summary>
        public ObservableCollection<DisplayLostSalesDataEntity> LostSalesDataCompany
        {
            get { return _lostSalesDataCompany; }
            set
            {
                _lostSalesDataCompany = value;
                RaisePropertyChanged(() => LostSalesDataCompany);
            }
        }

        /// <summary>
        /// Updated only when the user's record has a SalesName; otherwise the previous value stays
        /// and IsPerfIndicatorWarningVisible is raised instead.
        /// </summary>
        public decimal PerformanceIndicatorValue
        {
            get { return _performanceIndicatorValue; }
            set
            {
                _performanceIndicatorValue = value;
                RaisePropertyChanged(() => PerformanceIndicatorValue);
            }
        }

        /// <summary>
        /// The task counters come from the same document-count result as the sales and purchase
        /// figures, so they refresh together.
        /// </summary>
        public int OpenTask
        {
            get { return _openTask; }
            set
            {
                _openTask = value;
                RaisePropertyChanged(() => OpenTask);
            }
        }
        public int OverdueToday
        {
            get { return _overdueToday; }
            set
            {
                _overdueToday = value;
                RaisePropertyChanged(() => OverdueToday);
            }
        }
        public int InProgressTask
        {
            get { return _inProgressTask; }
            set
            {
                _inProgressTask = value;
                RaisePropertyChanged(() => InProgressTask);
            }
        }
        public int OverdueTask
        {
            get { return _overdueTask; }
            set
            {
                _overdueTask = value;
                RaisePropertyChanged(() => OverdueTask);
            }
        }
        /// <summary>
        /// Set once in the constructor to the day after mSysVariables.dteCurrentYearEnds, an
        /// exclusive limit like SelectedEndDate.
        /// </summary>
        public object RangeEndDate
        {
            get { return _rangeEndDate; }
            set
            {
                _rangeEndDate = value;
                RaisePropertyChanged(() => RangeEndDate);
            }
        }
        /// <summary>
        /// Chosen by GetFirstYearDate: the current year's start, or the prior year's start when
        /// prior-year data exists. It stays null until that asynchronous call completes.
        /// </summary>
        public object RangeStartDate
        {
            get { return _rangeStartDate; }
            set
            {
                _rangeStartDate = value;
                RaisePropertyChanged(() => RangeStartDate);
            }
        }
        public object SelectedStartDate
        {
            get { return _selectedStartDate; }
            set
            {
                _selectedStartDate = value;
                RaisePropertyChanged(() => SelectedStartDate);
            }
        }

        /// <summary>
        /// Changing this property is what reloads the dashboard. SelectedStartDate has no such
        /// hook, so changing only the start date fetches nothing until the end date is set again.
        /// </summary>
        public object SelectedEndDate
        {
            get { return _selectedEndDate; }
            set
            {
                _selectedEndDate = value;
                RaisePropertyChanged(() => SelectedEndDate);
              
                // Runs after the notification. FilterData returns to this setter at its first
                // await, so the setter does not wait for the loads.
                FilterData();
            }
        }

        public int OutstandingPOApproveCount
        {
            get { return _outstandingPOApproveCount; }
            set
            {
                _outstandingPOApproveCount = value;
                RaisePropertyChanged(() => OutstandingPOApproveCount);
            }
        }

        public int RequisitionApproveCount
        {
            get { return _requisitionApproveCount; }
            set
            {
                _requisitionApproveCount = value;
                RaisePropertyChanged(() => RequisitionApproveCount);
            }
        }

        /// <summary>
        /// Holds the whole caption text, not a number: GetBulletinCount writes "Unread Bulletins: "
        /// followed by a count.
        /// </summary>
        public string UnReadBulletinCount
        {
            get { return _unReadBulletinCount; }
            set
            {
                _unReadBulletinCount = value;
                RaisePropertyChanged(() => UnReadBulletinCount);
            }
        }

        public bool IsWarningVisible
        {
            get { return _isWarningVisible; }
            set
            {
                _isWarningVisible = value;
                RaisePropertyChanged(() => IsWarningVisible);
            }
        }

        /// <summary>
        /// Both lost-sales loaders write this flag, so whichever of them finishes last decides the
        /// final value.
        /// </summary>
        public bool IsChartVisible
        {
            get { return _isChartVisible; }
            set
            {
                _isChartVisible = value;
                RaisePropertyChanged(() => IsChartVisible);
                // Keeps IsCompanyChartVisible as the conjunction of this flag and
                // IsMainSummaryDisplay; the IsMainSummaryDisplay setter applies the same rule from
                // its side.
                if (_isChartVisible && IsMainSummaryDisplay)
                {
                    IsCompanyChartVisible = true;
                }
                else
                {
                    IsCompanyChartVisible = false;
                }
            }
        }

        /// <summary>
        /// Starts as true and is then set from the user's MainSummary flag in the constructor.
        /// </summary>
        public bool IsMainSummaryDisplay
        {
            get { return _isMainSummaryDisplay; }
            set
            {
                _isMainSummaryDisplay = value;
                RaisePropertyChanged(() => IsMainSummaryDisplay);
                // Same rule as in IsChartVisible. For example, a visible chart with the summary
                // turned off gives a hidden company chart.
                if (IsChartVisible && _isMainSummaryDisplay)
                {
                    IsCompanyChartVisible = true;
                }
                else
                {
                    IsCompanyChartVisible = false;
                }
            }
        }

        public bool IsCompanyChartVisible
        {
            get { return _isCompanyChartVisible; }
            set
            {
                _isCompanyChartVisible = value;
                RaisePropertyChanged(() => IsCompanyChartVisible);
            }
        }

        public int CreditNoteCount
        {
            get { return _creditNoteCount; }
            set
            {
                _creditNoteCount = value;
                RaisePropertyChanged(() => CreditNoteCount);
            }
        }
       
        public int CreditRequestApproveCount
        {
            get { return _creditRequestApproveCount; }
            set
            {
                _creditRequestApproveCount = value;
                RaisePropertyChanged(() => CreditRequestApproveCount);
            }
        }

        /// <summary>
        /// Raised when the current user's record has no SalesName; in that case no indicator value
        /// is fetched.
        /// </summary>
        public bool IsPerfIndicatorWarningVisible
        {
            get { return _isPerfIndicatorWarningVisible; }
            set
            {
                _isPerfIndicatorWarningVisible = value;
                RaisePropertyChanged(() => IsPerfIndicatorWarningVisible);
            }
        }

        /// <summary>
        /// The FA strings are built in GetSalesPurchaseDocumentsCount as the currency-formatted
        /// amount followed by the document count in parentheses; a count of 4 makes the text end in
        /// " (4)".
        /// </summary>
        public string FASalesInvoiceAmount
        {
            get { return _fASalesInvoiceAmount; }
            set
            {
                _fASalesInvoiceAmount = value;
                RaisePropertyChanged(() => FASalesInvoiceAmount);
            }
        }

        public string FASalesInvoiceTotalAmount
        {
            get { return _fASalesInvoiceTotalAmount; }
            set
            {
                _fASalesInvoiceTotalAmount = value;
                RaisePropertyChanged(() => FASalesInvoiceTotalAmount);
            }
        }

        public string FASalesOrderAmount
        {
            get { return _fASalesOrderAmount; }
            set
            {
                _fASalesOrderAmount = value;
                RaisePropertyChanged(() => FASalesOrderAmount);
            }
        }

        public string FASalesOrderTotalAmount
        {
            get { return _fASalesOrderTotalAmount; }
            set
            {
                _fASalesOrderTotalAmount = value;
                RaisePropertyChanged(() => FASalesOrderTotalAmount);
            }
        }

        public string FASalesQuoteAmount
        {
            get { return _fASalesQuoteAmount; }
            set
            {
                _fASalesQuoteAmount = value;
                RaisePropertyChanged(() => FASalesQuoteAmount);
            }
        }

        public string FASalesQuoteTotalAmount
        {
            get { return _fASalesQuoteTotalAmount; }
            set
            {
                _fASalesQuoteTotalAmount = value;
                RaisePropertyChanged(() => FASalesQuoteTotalAmount);
            }
        }

        public string FAPurchaseInvoiceAmount
        {
            get { return _fAPurchaseInvoiceAmount; }
            set
            {
                _fAPurchaseInvoiceAmount = value;
                RaisePropertyChanged(() => FAPurchaseInvoiceAmount);
            }
        }

        public string FAPurchaseInvoiceTotalAmount
        {
            get { return _fAPurchaseInvoiceTotalAmount; }
            set
            {
                _fAPurchaseInvoiceTotalAmount = value;
                RaisePropertyChanged(() => FAPurchaseInvoiceTotalAmount);
            }
        }

        public string FAPurchaseOrderAmount
        {
            get { return _fAPurchaseOrderAmount; }
            set
            {
                _fAPurchaseOrderAmount = value;
                RaisePropertyChanged(() => FAPurchaseOrderAmount);
            }
        }

        public string FAPurchaseOrderTotalAmount
        {
            get { return _fAPurchaseOrderTotalAmount; }
            set
            {
                _fAPurchaseOrderTotalAmount = value;
                RaisePropertyChanged(() => FAPurchaseOrderTotalAmount);
            }
        }

        public string FAPurchaseQuoteAmount
        {
            get { return _fAPurchaseQuoteAmount; }
            set
            {
                _fAPurchaseQuoteAmount = value;
                RaisePropertyChanged(() => FAPurchaseQuoteAmount);
            }
        }

        public string FAPurchaseQuoteTotalAmount
        {
            get { return _fAPurchaseQuoteTotalAmount; }
            set
            {
                _fAPurchaseQuoteTotalAmount = value;
                RaisePropertyChanged(() => FAPurchaseQuoteTotalAmount);
                // This is the last FA string assigned in GetSalesPurchaseDocumentsCount, so
                // replacing the "Loading..." caption here signals that all formatted totals are
                // filled in. If those assignments are reordered, the caption can change before the
                // other strings are set.
                DataLoadedText = " Total : ";
            }
        }

        public string DataLoadedText
        {
            get { return _dataLoadedText; }
            set
            {
                _dataLoadedText = value;
                RaisePropertyChanged(() => DataLoadedText);
            }
        }

        /// <summary>
        /// Set to today's date in the constructor; nothing else in this class reads or writes it.
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public string CompanyEfficiency
        {
            get { return _companyEfficiency; }
            set
            {
                _companyEfficiency = value;
                RaisePropertyChanged(() => CompanyEfficiency);
            }
        }
        public string MyEfficiency
        {
            get { return _myEfficiency; }
            set
            {
                _myEfficiency = value;
                RaisePropertyChanged(() => MyEfficiency);
            }
        }

        public int JournalEntryApproveCount
        {
            get { return _journalEntryApproveCount; }
            set
            {
                _journalEntryApproveCount = value;
                RaisePropertyChanged(() => JournalEntryApproveCount);
            }
        }
        #endregion

        #region Delegates
        /// <summary>
        /// The dashboard does not open most of its target screens itself. Each delegate type
        /// defines the payload of an event that a view-layer subscriber handles. Each Open method
        /// checks the event for null before raising it, so with no subscriber a click does nothing.
        /// </summary>
        public delegate void DlgtOpenSalesPurchaseDocuments
        (
            SalesPurchaseDocumentsViewModel salesPurchaseDocumentsViewModel
        );

        public delegate void DlgtOpenTop20TransactionsForm(Top20Enums top20Transactions);

        public delegate void DlgtOpenTransactionsForm();

        public delegate void DlgtOpenMyStatisticsForm();

        public delegate void DlgtOpenCompanyPerformanceForm();

        public delegate void DlgtOpenCompanyBulletins();

        public delegate void DlgtOpenFileCabinet();

        public delegate void DlgtOpenBusinessIntelligence();

        public delegate void DlgtOpenTaskList(ActionStatusEnums taskStatusEnums);

        /// <summary>
        /// Carries one of the view names "Day", "Week" or "Month", or the navigation words "Next"
        /// and "Previous"; these strings are fixed in the click handlers.
        /// </summary>
        public delegate void DlgtChangeCalenarView(string viewType);

        #endregion

        public event DlgtOpenSalesPurchaseDocuments EventOpenSalesPurchaseDocuments;

        public event DlgtOpenTop20TransactionsForm EventOpenTop20TransactionsForm;

        public event DlgtOpenTransactionsForm EventOpenTransactionsForm;

        public event DlgtOpenMyStatisticsForm EventOpenMyStatisticsForm;

        public event DlgtOpenCompanyPerformanceForm EventOpenCompanyPerformanceForm;

        public event DlgtOpenCompanyBulletins EventOpenCompanyBulletins;

        public event DlgtOpenFileCabinet EventOpenFileCabinet;

        public event DlgtOpenBusinessIntelligence EventOpenBusinessIntelligence;

        public event DlgtOpenTaskList EventOpenTaskList;

        public event DlgtChangeCalenarView EventChangeCalenarView;

        #region Relay Commands

        /// <summary>
        /// Typed command: the view's command parameter reaches the handler as a
        /// SalesPurchaseDocEnums value, which chooses the document list that opens.
        /// </summary>
        public RelayCommand<SalesPurchaseDocEnums> MySalesPurchaseDocCommand
        {
            get; set;
        }

        /// <summary>
        /// The command parameter picks the top-20 category passed through
        /// EventOpenTop20TransactionsForm.
        /// </summary>
        public RelayCommand<Top20Enums> Top20TransCommand
        {
            get; set;
        }

        public RelayCommand TransactionsCommand
        {
            get; set;
        }

        public RelayCommand MyStatisticsCommand
        {
            get; set;
        }

        public RelayCommand CompanyPerformanceCommand
        {
            get; set;
        }
        public RelayCommand FileCabinetCommand
        {
            get; set;
        }
        public RelayCommand CompanyBulletinsCommand
        {
            get; set;
        }
        public RelayCommand BusinessIntelligenceCommand
        {
            get; set;
        }
        public RelayCommand ApproveDocumentsCommand
        {
            get; set;
        }
        public RelayCommand CreditNoteApprovalCommand
        {
            get; set;
        }
        /// <summary>
        /// The command parameter selects the task status passed through EventOpenTaskList.
        /// </summary>
        public RelayCommand<ActionStatusEnums> MyTaskCommand
        {
            get; set;
        }
        /// <summary>
        /// Each calendar command raises EventChangeCalenarView with a fixed word and then reloads
        /// the calendar data.
        /// </summary>
        public RelayCommand DayViewCommand { get; set; }
        public RelayCommand WeekViewCommand { get; set; }
        public RelayCommand MonthViewCommand { get; set; }
        public RelayCommand NextCommand { get; set; }
        public RelayCommand PreviousCommand { get; set; }

        #endregion

        #region Constructors

        /// <summary>
        /// Order matters here. Commands are created first so bindings have targets.
        /// _currentUserName is set before the dates. SelectedStartDate is assigned before
        /// SelectedEndDate, because the SelectedEndDate setter starts FilterData, which needs both
        /// dates.
        /// </summary>
        public MainHomeViewModel()
        {
            //Relay Commands
            MySalesPurchaseDocCommand = new RelayCommand<SalesPurchaseDocEnums>(OpenSalesPurchaseDocuments);
            Top20TransCommand = new RelayCommand<Top20Enums>(OpenTop20TransactionsForm);
            TransactionsCommand = new RelayCommand(OpenTransactionsForm);
            MyStatisticsCommand = new RelayCommand(OpenMyStatistics);
            CompanyPerformanceCommand = new RelayCommand(OpenCompanyPerformanceDashboard);
            FileCabinetCommand = new RelayCommand(OpenFileCabinet);
            CompanyBulletinsCommand = new RelayCommand(OpenCompanyBulletins);
            BusinessIntelligenceCommand = new RelayCommand(OpenBusinessIntelligence);
            ApproveDocumentsCommand = new RelayCommand(OpenApproveDocumentsForm);
            CreditNoteApprovalCommand = new RelayCommand(OpenCreditNote); 
            MyTaskCommand = new RelayCommand<ActionStatusEnums>(OpenTaskList);
            DayViewCommand = new RelayCommand(DayViewClick);
            WeekViewCommand = new RelayCommand(WeekViewClick);
            MonthViewCommand = new RelayCommand(MonthViewClick);
            NextCommand = new RelayCommand(NextClick);
            PreviousCommand = new RelayCommand(PreviousClick);
            //Declaration

            _currentUserName = CommonProperties.PL_oCurrentUser.UserName;
            // One day past the year end, matching the exclusive end convention of SelectedEndDate.
            RangeEndDate = mSysVariables.dteCurrentYearEnds.AddDays(1);
            // First day of the session month.
            SelectedStartDate = new DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1);
            // Day after the last day of the session month. For a 30-day month, the start is day 1,
            // this value is day 1 of the next month, and the queries receive day 30 after their
            // AddDays(-1). DaysInMonth gives 29 for February in a leap year.
            SelectedEndDate = new DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, DateTime.DaysInMonth(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month)).AddDays(1);
            StartDate = DateTime.Now.Date;
            // Assigned after the dates. IsChartVisible is still false at this point, because only
            // the loaders set it after their awaits, so IsCompanyChartVisible becomes false here
            // whatever the flag is.
            IsMainSummaryDisplay = CommonProperties.PL_oCurrentUser.MainSummary;
            // Both calls are async void and are not awaited. The constructor returns while the
            // range start and the calendar data are still loading, and their errors are shown
            // through ErrorDialog rather than thrown to the caller.
            GetFirstYearDate();
            BindCRMCalendarData();
        }

        #endregion
        
        /// <summary>
        /// Runs the dashboard loads for the selected period. The loaders are async void and are
        /// started one after another without being awaited, so they run concurrently and can finish
        /// in any order. Only GetPerformanceIndicatorData releases the gate, so further calls are
        /// ignored until it finishes.
        /// </summary>
        private async void FilterData()
        {
            try
            {
                if (!_isDataLoading)
                {
                    _isDataLoading = true;

                    // Yields back to the caller, the SelectedEndDate setter, before any loading
                    // begins.
                    await Task.Delay(100);

                    // Called before the null check below, but it does its own check and returns
                    // early if a date is missing. Its synchronous part, which rewrites
                    // _currentUserName, runs before its first await, so the lost-sales and
                    // indicator calls below receive the rewritten name.
                    GetSalesPurchaseDocumentsCount();

                    if (SelectedEndDate != null && SelectedStartDate != null)
                    {
                        // Every query gets SelectedEndDate minus one day, which turns the
                        // exclusive bound back into the last included day.
                        GetLostSalesData(Convert.ToDateTime(SelectedStartDate), Convert.ToDateTime(SelectedEndDate).AddDays(-1), _currentUserName);
                        // Company figures use the same repository call with "<<ALL>>" in place of
                        // a user name.
                        GetLostSalesDataCompany(Convert.ToDateTime(SelectedStartDate), Convert.ToDateTime(SelectedEndDate).AddDays(-1), "<<ALL>>");
                        // The finally block of this call clears _isDataLoading. Moving that reset
                        // elsewhere would change when FilterData accepts its next request.
                        GetPerformanceIndicatorData(Convert.ToDateTime(SelectedStartDate), Convert.ToDateTime(SelectedEndDate).AddDays(-1), _currentUserName);
                    }
                    else
                    {
                        // No query was started, so nothing else would clear the gate; it is
                        // released here.
                        _isDataLoading = false;
                    }
                }

            }
            catch (Exception ex)
            {
                // Failures here are rethrown instead of going to ErrorDialog. From an async void
                // method they surface on the synchronization context, not in the setter that
                // called it.
                throw ex;
            }
            
        }

        /// <summary>
        /// Builds the unread-bulletin caption from the RTF text returned by
        /// CompanyBulletinsDB.GetBulletin.
        /// </summary>
        private async void GetBulletinCount()
        {
            try
            {
                await Task.Delay(100);

                string rtfString = await new CompanyBulletinsDB().GetBulletin();

                if (!string.IsNullOrEmpty(rtfString))
                {
                    // A WinForms RichTextBox parses the RTF so its plain-text Lines can be
                    // counted. The caption therefore reports lines of bulletin text; for example,
                    // three lines give "Unread Bulletins: 3".
                    RichTextBox rtfBox = new RichTextBox();
                    rtfBox.Rtf = rtfString;
                    UnReadBulletinCount = "Unread Bulletins: " + rtfBox.Lines.Count().ToString();
                }
                else
                {
                    // Null or empty RTF counts as zero.
                    UnReadBulletinCount = "Unread Bulletins: 0";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fetches one DisplaySalesPurchaseDocCount for the selected period and spreads its fields
        /// into the formatted strings, the raw amounts, and the task and approval counts. It is
        /// also called again after the approval dialog closes.
        /// </summary>
        public async void GetSalesPurchaseDocumentsCount()
        {
            try
            {
                // The user name for this query and for the later FilterData queries depends on
                // deployment mode: non-hybrid uses "Administrator" and hybrid uses the signed-in
                // user's name. The choice persists in _currentUserName.
                if (SystemVariables.IsHybridApplication == false)
                {
                    _currentUserName = "Administrator";
                }
                else
                {
                    _currentUserName = CommonProperties.PL_oCurrentUser.UserName;
                }

                // Returns before any fetch when a date is missing, leaving the previous figures in
                // place.
                if (SelectedStartDate == null || SelectedEndDate == null)
                {
                    return;
                }
                    await Task.Delay(100);

                // Same exclusive-end adjustment as in FilterData: the last day of the period is
                // SelectedEndDate minus one day.
                displaySalesPurchaseDocCount = await new MainHomeDB().GetSalesPurchaseDocumentsCount(_currentUserName, Convert.ToDateTime(SelectedStartDate), Convert.ToDateTime(SelectedEndDate).AddDays(-1));

                // A null result leaves every bound value unchanged, including the "Loading..."
                // caption.
                if (displaySalesPurchaseDocCount != null)
                {
                    // Each string is the amount formatted with the home currency code, then a
                    // space and the count in parentheses. Invoice, order and quote each have a
                    // plain and a Total pair, for both sales and purchases.
                    FASalesInvoiceAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesInvoiceAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesInvoiceCount) + ")";
                    FASalesInvoiceTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesInvoiceTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesInvoiceTotalCount) + ")";
                    FASalesOrderAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesOrderAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesOrderCount) + ")";
                    FASalesOrderTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesOrderTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesOrderTotalCount) + ")";
                    FASalesQuoteAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesQuoteAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesQuoteCount) + ")";
                    FASalesQuoteTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.SalesQuoteTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.SalesQuoteTotalCount) + ")";
                    FAPurchaseInvoiceAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseInvoiceAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseInvoiceCount) + ")";
                    FAPurchaseInvoiceTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseInvoiceTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseInvoiceTotalCount) + ")";
                    FAPurchaseOrderAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseOrderAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseOrderCount) + ")";
                    FAPurchaseOrderTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseOrderTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseOrderTotalCount) + ")";
                    FAPurchaseQuoteAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseQuoteAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseQuoteCount) + ")";
                    FAPurchaseQuoteTotalAmount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(displaySalesPurchaseDocCount.PurchaseQuoteTotalAmount, SystemVariables.PL_HomeCurrencyCode) + " (" + Convert.ToString(displaySalesPurchaseDocCount.PurchaseQuoteTotalCount) + ")";                
                    // The raw decimals are kept alongside the formatted strings.
                    SalesInvoiceAmount = displaySalesPurchaseDocCount.SalesInvoiceAmount;
                    SalesInvoiceTotalAmount = displaySalesPurchaseDocCount.SalesInvoiceTotalAmount;
                    SalesOrderAmount = displaySalesPurchaseDocCount.SalesOrderAmount;
                    SalesOrderTotalAmount = displaySalesPurchaseDocCount.SalesOrderTotalAmount;
                    SalesQuoteAmount = displaySalesPurchaseDocCount.SalesQuoteAmount;
                    SalesQuoteTotalAmount = displaySalesPurchaseDocCount.SalesQuoteTotalAmount;
                    PurchaseInvoiceAmount = displaySalesPurchaseDocCount.PurchaseInvoiceAmount;
                    PurchaseInvoiceTotalAmount = displaySalesPurchaseDocCount.PurchaseInvoiceTotalAmount;
                    PurchaseOrderAmount = displaySalesPurchaseDocCount.PurchaseOrderAmount;
                    PurchaseOrderTotalAmount = displaySalesPurchaseDocCount.PurchaseOrderTotalAmount;
                    PurchaseQuoteAmount = displaySalesPurchaseDocCount.PurchaseQuoteAmount;
                    PurchaseQuoteTotalAmount = displaySalesPurchaseDocCount.PurchaseQuoteTotalAmount;
                    // The same call returns the task and approval counters, so they refresh
                    // whenever the document counts do.
                    OpenTask = displaySalesPurchaseDocCount.OpenTask;
                    OverdueToday = displaySalesPurchaseDocCount.OverdueToday;
                    InProgressTask = displaySalesPurchaseDocCount.InProgressTask;
                    OverdueTask = displaySalesPurchaseDocCount.OverdueTask;
                    OutstandingPOApproveCount = displaySalesPurchaseDocCount.OutstandingPOApproveCount;
                    RequisitionApproveCount = displaySalesPurchaseDocCount.RequisitionApproveCount;
                    CreditNoteCount = displaySalesPurchaseDocCount.CreditNoteCount;
                    CreditRequestApproveCount = displaySalesPurchaseDocCount.CreditRequestApproveCount;
                    JournalEntryApproveCount = displaySalesPurchaseDocCount.JournalEntryApproveCount;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the current user's lost-sales rows and moves the efficiency row into the
        /// MyEfficiency caption. It then chooses between the chart and the no-data warning, using
        /// this data and whatever company data is loaded at that moment.
        /// </summary>
        private async void GetLostSalesData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            try
            {
                await Task.Delay(100);

                bool _isShowChart = false;
                var salesData = await new MainHomeDB().GetLostSalesData(startDate, finishDate, currentUserName);
                // Assigning a new collection replaces the bound list with a single notification.
                LostSalesData = new ObservableCollection<DisplayLostSalesDataEntity>(salesData);
               

                if (LostSalesData.Count > 0)
                {
                    // Any row with SalesDocCount above zero turns the chart on. Rows after the
                    // efficiency row are not examined, because the loop stops there.
                    foreach (var item in LostSalesData)
                    {
                        if (item.SalesDocCount > 0)
                        {
                            _isShowChart = true;
                        }
                        // Matches the exact text "Efficiency %" and uses its count as the
                        // percentage; a count of 85 gives "My Efficiency 85%". Without such a row,
                        // the caption keeps its previous text.
                        if (item.SalesDoc == "Efficiency %")
                        {
                            MyEfficiency = "My Efficiency " + item.SalesDocCount.ToString() + "%";
                            // The break right after Remove is required, because continuing a
                            // foreach over an ObservableCollection after removing from it throws
                            // InvalidOperationException.
                            LostSalesData.Remove(item);
                            break;
                        }
                    }
                }

                if (LostSalesData != null)
                {
                    // Company rows count too, but only if GetLostSalesDataCompany has already
                    // finished, since FilterData starts both to run concurrently.
                    if (LostSalesDataCompany != null &&LostSalesDataCompany.Count > 0)
                    {
                        foreach (var item in LostSalesDataCompany)
                        {
                            if (item.SalesDocCount > 0)
                            {
                                _isShowChart = true;
                            }
                        }
                    }

                    // Warning and chart are mutually exclusive here; setting IsChartVisible also
                    // recomputes IsCompanyChartVisible.
                    if (!_isShowChart)
                    {
                        IsWarningVisible = true;
                        IsChartVisible = false;
                    }
                    else
                    {
                        IsWarningVisible = false;
                        IsChartVisible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Company counterpart of GetLostSalesData: FilterData passes it "&lt;&lt;ALL&gt;&gt;", and
        /// it writes CompanyEfficiency and LostSalesDataCompany. Its chart decision looks only at
        /// company rows, so if it finishes after the user load it can replace that load's choice.
        /// </summary>
        private async void GetLostSalesDataCompany(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            try
            {
                await Task.Delay(100);

                bool _isShowChart = false;
                var salesData = await new MainHomeDB().GetLostSalesData(startDate, finishDate, currentUserName);
                LostSalesDataCompany = new ObservableCollection<DisplayLostSalesDataEntity>(salesData);

                if (LostSalesDataCompany.Count > 0)
                {
                    foreach (var item in LostSalesDataCompany)
                    {
                        if (item.SalesDocCount > 0)
                        {
                            _isShowChart = true;
                        }
                        if (item.SalesDoc == "Efficiency %")
                        {
                            // Same exact-match extraction; a count of 70 gives "Company Efficiency
                            // 70%".
                            CompanyEfficiency = "Company Efficiency " + item.SalesDocCount.ToString() + "%";
                            // The break is again needed right after removing from the collection
                            // being enumerated.
                            LostSalesDataCompany.Remove(item);
                            break;
                        }
                    }
                }

                if (LostSalesDataCompany != null)
                {
                    if (!_isShowChart)
                    {
                        IsWarningVisible = true;
                        IsChartVisible = false;
                    }
                    else
                    {
                        IsWarningVisible = false;
                        IsChartVisible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        // Get Performance Indicator Data
        private async void GetPerformanceIndicatorData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            // Looks up the user record first, and fetches the indicator only for users with a
            // SalesName. The finally block clears _isDataLoading on success, on failure and when
            // the user is null.
            try
            {
                await Task.Delay(100);

                // Check whether SalesName contains value or not
                _userEntity = new UserEntity();
                // Replaces the placeholder UserEntity created just above. A null result skips both
                // the indicator fetch and the warning update.
                _userEntity = await new UserDB().GetUserDataByUserName(currentUserName);

                if (_userEntity != null)
                {
                    // A null or empty SalesName means the warning is shown and
                    // PerformanceIndicatorValue keeps its last value.
                    if (_userEntity.SalesName == null || _userEntity.SalesName.Length == 0)
                    {
                        IsPerfIndicatorWarningVisible = true;
                    }
                    else
                    {
                        PerformanceIndicatorValue = await new MainHomeDB().GetPerformanceIndicatorData(startDate, finishDate, currentUserName);
                        IsPerfIndicatorWarningVisible = false;
                    }
                
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Re-opens FilterData's gate; without this, later date changes would never reload
                // the dashboard.
                _isDataLoading = false;
            }
        }

        /// <summary>
        /// Builds a fresh documents view model for the chosen type and the current period, turning
        /// the exclusive end back into the last included day, then hands it to the subscriber. The
        /// view model is created even when no handler is attached.
        /// </summary>
        private void OpenSalesPurchaseDocuments(SalesPurchaseDocEnums salesPurchaseDocType)
        {
            salesPurchaseDocumentsViewModel = new SalesPurchaseDocumentsViewModel(salesPurchaseDocType, Convert.ToDateTime(SelectedStartDate), Convert.ToDateTime(SelectedEndDate).AddDays(-1));

            if (EventOpenSalesPurchaseDocuments != null)
            {
                EventOpenSalesPurchaseDocuments(salesPurchaseDocumentsViewModel);
            }
        }

        private void OpenTop20TransactionsForm(Top20Enums top20Transactions)
        {
            if (EventOpenTop20TransactionsForm != null)
            {
                EventOpenTop20TransactionsForm(top20Transactions);
            }
        }

        private void OpenTransactionsForm()
        {
            if (EventOpenTransactionsForm != null)
            {
                EventOpenTransactionsForm();
            }
        }

        private void OpenMyStatistics()
        {
            if (EventOpenMyStatisticsForm != null)
            {
                EventOpenMyStatisticsForm();
            }
        }

        /// <summary>
        /// Access is gated on the user's BITab flag. Without it, a message box with the Hand icon
        /// is shown and no event is raised.
        /// </summary>
        private void OpenBusinessIntelligence()
        {
            try
            {
                if (CommonProperties.PL_oCurrentUser.BITab == true)
                {
                    if (EventOpenBusinessIntelligence != null)
                    {
                        EventOpenBusinessIntelligence();
                    }
                }
                else
                {
                    MessageBox.Show("If you require access to this features," + Environment.NewLine + "Please contact your Administrator.", "Invalid Permissions", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenCompanyBulletins()
        {
            try
            {
                // The handler runs inside the try block, so an exception thrown by the subscriber
                // is caught and shown through ErrorDialog.
                if (EventOpenCompanyBulletins != null)
                {
                    EventOpenCompanyBulletins();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenFileCabinet()
        {
            try
            {
                if (EventOpenFileCabinet != null)
                {
                    EventOpenFileCabinet();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenCompanyPerformanceDashboard()
        {
            try
            {
                if (EventOpenCompanyPerformanceForm != null)
                {
                    EventOpenCompanyPerformanceForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the approval form without an event: the WinForms type is found by name through
        /// CommonFunction.GetPalladiumWinForm and created with its parameterless constructor. If
        /// the lookup returns null, nothing happens.
        /// </summary>
        private void OpenApproveDocumentsForm()
        {
            try
            {
                var type = CommonFunction.GetPalladiumWinForm("FrmPODocsAwaitingApproval");
                if (type != null)
                {
                    // Activator.CreateInstance needs a public parameterless constructor, and the
                    // cast requires the type to derive from Form.
                    Form form = (Form)Activator.CreateInstance(type);
                    form.TopLevel = true;
                    // ShowDialog blocks until the user closes the form, so the call below runs
                    // only afterwards.
                    form.ShowDialog();

                    // Reloads the counts, approval counters included, once the dialog has closed;
                    // the lost-sales and indicator loads are not run again.
                    GetSalesPurchaseDocumentsCount();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Looks up a type by name as the approval path does, but instead of showing a form it
        /// creates an instance and calls that instance's public OpenCN method through reflection,
        /// with no arguments.
        /// </summary>
        private void OpenCreditNote()
        {
            try
            {
                var formType = CommonFunction.GetPalladiumWinForm("clWPFOptions");

                if (formType != null)
                {
                    object formInstance = Activator.CreateInstance(formType);
                    // GetMethod(string) finds only public methods and returns null when none
                    // matches. If OpenCN is overloaded, it throws AmbiguousMatchException, which
                    // the catch below shows.
                    MethodInfo openCreditNotes = formType.GetMethod("OpenCN");

                    if (openCreditNotes != null)
                    {
                        // Exceptions raised inside OpenCN arrive wrapped in
                        // TargetInvocationException, so ErrorDialog receives the wrapper. Counts
                        // are not refreshed after this call.
                        openCreditNotes.Invoke(formInstance, null);
                    }
                }
         
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void OpenTaskList(ActionStatusEnums taskStatusEnums)
        {
            try
            {
                if (EventOpenTaskList != null)
                {
                    EventOpenTaskList(taskStatusEnums);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Each calendar handler follows the same order: notify the view with a fixed word, then
        /// reload jobs and resources. The reload takes no range or view argument, so navigation
        /// changes only what the view displays, not the data fetched.
        /// </summary>
        private void PreviousClick()
        {
            try
            {
                if (EventChangeCalenarView != null)
                {
                    EventChangeCalenarView("Previous");
                }
                BindCRMCalendarData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void NextClick()
        {
            try
            {
                if (EventChangeCalenarView != null)
                {
                    EventChangeCalenarView("Next");
                }
                BindCRMCalendarData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void MonthViewClick()
        {
            try
            {
                if (EventChangeCalenarView != null)
                {
                    EventChangeCalenarView("Month");
                }
                BindCRMCalendarData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void WeekViewClick()
        {
            try
            {
                if (EventChangeCalenarView != null)
                {
                    EventChangeCalenarView("Week");
                }
                BindCRMCalendarData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void DayViewClick()
        {
            try
            {

                if (EventChangeCalenarView != null)
                {
                    EventChangeCalenarView("Day");
                }
                BindCRMCalendarData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #region CRM DashBorad

        /// <summary>
        /// Calendar entries, replaced as a whole by BindCRMCalendarData.
        /// </summary>
        private ObservableCollection<CRMCalendarEntity> _jobDetails;
        public ObservableCollection<CRMCalendarEntity> JobDetails
        {
            get { return _jobDetails; }
            set
            {
                _jobDetails = value;
                RaisePropertyChanged(() => JobDetails);
            }
        }

        /// <summary>
        /// Users offered as calendar resources, from GetUserListCalendar; this list is not filtered
        /// by admin status.
        /// </summary>
        private ObservableCollection<CRMUserEntity> _resourceDetails;
        public ObservableCollection<CRMUserEntity> ResourceDetails
        {
            get { return _resourceDetails; }
            set
            {
                _resourceDetails = value;
                RaisePropertyChanged(() => ResourceDetails);
            }
        }
        /// <summary>
        /// Loads calendar entries and the resource list, and is called from the constructor and
        /// after every calendar command. Admins see every entry the repository returns. Other users
        /// see only entries whose AssignTo equals their user name exactly, using ordinal,
        /// case-sensitive string equality.
        /// </summary>
        public async void BindCRMCalendarData()
        {
            try
            {
                var crmCalendar = new DataAccess.Repository.CRM.CRMCalendarDB();

                if (CommonProperties.PL_oCurrentUser.IsAdmin == true)
                {
                    // IsAdmin is also passed to the repository, in both branches.
                    var jobData = await crmCalendar.GetCRMCalendarDetails(CommonProperties.PL_oCurrentUser.UserName, CommonProperties.PL_oCurrentUser.IsAdmin);
                    JobDetails = new ObservableCollection<CRMCalendarEntity>(jobData);
                }
                else
                {
                    var jobData = await crmCalendar.GetCRMCalendarDetails(CommonProperties.PL_oCurrentUser.UserName, CommonProperties.PL_oCurrentUser.IsAdmin);
                    ObservableCollection<CRMCalendarEntity> _jobDetails= new ObservableCollection<CRMCalendarEntity>(jobData);
                    // The local _jobDetails shadows the field of the same name; the field itself
                    // is written only through the JobDetails setter.
                    JobDetails = new ObservableCollection<CRMCalendarEntity>(_jobDetails.Where(x => x.AssignTo == CommonProperties.PL_oCurrentUser.UserName));
                }

                // Resources are requested after the jobs have been awaited, so JobDetails updates
                // first.
                var resourceData = await crmCalendar.GetUserListCalendar();
                ResourceDetails = new ObservableCollection<CRMUserEntity>(resourceData);
                crmCalendar = null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Sets RangeStartDate based on the prior-year count. A count of 0 keeps the range inside
        /// the current year, and any other value opens it back to mSysVariables.dteLYStarted.
        /// </summary>
        public async void GetFirstYearDate()
        {
            try
            {
             
                int _getlastyearcount = await new DataAccess.Repository.CRM.CRMCalendarDB().GetLastYearCount();
                if (_getlastyearcount == 0)
                    _IsLastYearExists = false;
                else
                    _IsLastYearExists = true;
                // For example, a count of 12 sets RangeStartDate to dteLYStarted, while 0 sets it
                // to dteCurrentYearBegan.
                if (!_IsLastYearExists)
                    RangeStartDate = mSysVariables.dteCurrentYearBegan;
                else
                    RangeStartDate = mSysVariables.dteLYStarted;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
