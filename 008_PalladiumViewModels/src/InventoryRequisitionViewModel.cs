/*
 * View model behind the inventory requisition window, where component lines are issued against a
 * process or invoice job. It holds the header fields (job number, technician, owner, document
 * number and date), the grid of component lines and the enabled state of buttons, all as
 * change-notified properties for binding. The constructor creates the repository objects and wires
 * each relay command to its handler. It then starts async loads of the job number list and the
 * negative-inventory company option, and optionally opens on a given job. Once the list has
 * loaded, choosing a job number fills the technician and owner and replaces the grid with that
 * job's lines. Most loaders are async void, so they finish after the calling code returns and
 * report their own errors through ErrorDialog.
 */
#region

using System.Linq;
using System.Transactions;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository.Workshop;
using System.Collections.Generic;
using System;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;
using GrapeCity.ActiveReports;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.AccountsReceivable;
using System.Data.SqlClient;
using System.Data;
using Palladium.DataAccess.Repository.Inventory;
using System.Data.Common;
using Environment = System.Environment;
using Palladium.Reports;
using Microsoft.VisualBasic;
#endregion

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        #region private variables
        private int _buyoutItemSelected;
        private bool _isEnabledIssueDate;
        private List<SerialNumberEntity> _serialNumbers;
        private SerialNumberEntity _serialNumber;
        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        private SalesDB _salesDB;
        private ObservableCollection<string> _processJobNumbersList;
        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        /// <summary>
        /// Last requisition number read by GetNextDocNumberForInventoryIssue. GetNextDocNumber uses
        /// it as the base whenever its nextDocNumber argument is zero.
        /// </summary>
        private long _nextDocNumber;
        private InventoryRequisitionDB _inventoryRequisitionDB;
        private CreateQuotationDB _createQuotationDB;
        private CommonAccessDB _commonAccessDB;
        private ServiceableItemsDB _serviceableItemsDB;
        private string _technicianName;
        private string _ownerCode;
        private DateTime _documentDate;
        private string _docNumber;
        /// <summary>
        /// Set to true by LoadJobNumbers only after ProcessJobNumbersList has been rebuilt. Until
        /// then the SelectedProcessJobNumber setter stores a value but loads nothing for it.
        /// </summary>
        private bool _isAutoCompleteJobNumber;
        private int _fileCount;
        private string _attachFileLabel;
        private string _attachFileGlyph;
        private bool _isEnabledRecordBtn;
        /// <summary>
        /// A fresh GUID string is created once for each view model instance in the constructor.
        /// </summary>
        private string _tempGuid;
        /// <summary>
        /// Process jobs returned by the requisition query. LoadSelectedProcessJobDetails looks up
        /// "PJB-" numbers here rather than calling the repository again.
        /// </summary>
        private ObservableCollection<ProcessDocEntity> _processDocList;
        private ObservableCollection<WorkshopWIPCompDTEntity> _inventoryRequisitionEntities;
        private WorkshopWIPCompDTEntity _selectedInventoryRequisitionEntity;
        private bool _isOverUnder;
        private bool _isRecordInProgress;
        private bool _isScaleRead;
        private bool _isEnabledAddBtn;
        private bool _isEnabledDeleteBtn;
        private bool _isRequisitionGridEnabled;
        private bool _isEnabledAttachFile;
        private bool _isLoadComponent;
        private long _journalID;
        private bool _isJobNumberEnabled;
        private bool _isBuyoutCostEnabled;
        private bool _isEnabledBin;
        private bool _isEnabledLocation;
        /// <summary>
        /// Has a single member; the constructor sets EnumCurrentQtyType to it.
        /// </summary>
        private enum EnumQtyType { QtyOnHand }
        private EnumQtyType EnumCurrentQtyType;
        /// <summary>
        /// Company option for negative inventory. It stays false until the async LoadNegQtyOption
        /// call completes.
        /// </summary>
        private bool _isAllowNegInv;
        private int _rowId;
        private bool IsFromInvoiceJob;
        private string _transTypeForReportPath = "WSWIP";
        /// <summary>
        /// Starts empty rather than null. The setter loads details only for a non-null value, so
        /// the StartsWith calls in LoadSelectedProcessJobDetails never receive null through that
        /// path.
        /// </summary>
        private string _selectedProcessJobNumber = string.Empty;
        /// <summary>
        /// These lists are created empty at construction, so code reading them never gets null from
        /// the start.
        /// </summary>
        private List<InvExtBinEntity> _listInvBinExt = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtTemp = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtRowid = new List<InvExtBinEntity>();
        #endregion

        #region public variables
        public arJournalEnt _arJEReports;
        ObservableCollection<SalesEntity> _processDocListFromIJB; //#43870
        /// <summary>
        /// Set to the inventory requisition type in the constructor. OpenUserForm passes it to
        /// GetWSUserData together with DocNumber.
        /// </summary>
        public WSTransactionType _transactionType;
        /// <summary>
        /// Date range for document pickers. In hybrid mode it runs from one month before the
        /// session date to the end of the current year.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        public string DefaultInvLocation;
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;
        public GrapeCity.ActiveReports.Document.PageDocument report;
        public ContractBillingDB _contractBillingDB;
        /// <summary>
        /// OpenUserForm throws InvalidUserOperationException unless this is true, so the entered-by
        /// details are only looked up for posted documents.
        /// </summary>
        public bool IsPosted;
        public RequisitionHelperEntity RequisitionHelperEntityForInvoiceJob;
        public bool IsAdjustWithoutChangeInQty;
        public bool IsPJBToIJB;
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities { get { return _serialNumbersEntities; } set { _serialNumbersEntities = value; RaisePropertyChanged(() => SerialNumbersEntities); } }
        public ObservableCollection<string> ProcessJobNumbersList { get { return _processJobNumbersList; } set { _processJobNumbersList = value; RaisePropertyChanged(() => ProcessJobNumbersList); } }
        public ObservableCollection<Palladium.Entities.SalesEntity> ProcessDocListFromIJB { get { return _processDocListFromIJB; } set { _processDocListFromIJB = value; RaisePropertyChanged(() => ProcessDocListFromIJB); } }//#43870
        public string SelectedProcessJobNumber
        {
            get { return _selectedProcessJobNumber; }
            set
            {
                _selectedProcessJobNumber = value;
                RaisePropertyChanged("SelectedProcessJobNumber");

                // The flag is set only after LoadJobNumbers has filled the list, so a job number
                // assigned before that is stored and shown but loads no technician, owner or
                // parts. A window opened from a job gets those from its caller and from the
                // view's LoadJobComponents call instead.
                if (_isAutoCompleteJobNumber)
                {
                    var selectedRec = ProcessJobNumbersList.Where(x => x == value).FirstOrDefault();
                    if (!string.IsNullOrEmpty(value) || !string.IsNullOrWhiteSpace(value))
                    {
                        // LoadSelectedProcessJobDetails reads SelectedProcessJobNumber itself, not
                        // value. Each call replaces the grid when its own query returns, so after
                        // quick successive selections the grid shows whichever load finished last.
                        LoadSelectedProcessJobDetails();
                    }
                }
            }
        }
        public ObservableCollection<WorkshopWIPCompDTEntity> InventoryRequisitionEntities { get { return _inventoryRequisitionEntities; } set { _inventoryRequisitionEntities = value; RaisePropertyChanged(() => InventoryRequisitionEntities); } }

        /// <summary>
        /// Property is used to set and get the selectd item of the grid
        /// </summary>
        public WorkshopWIPCompDTEntity SelectedInventoryRequisitionEntity
        {
            get { return _selectedInventoryRequisitionEntity; }
            set
            {
                _selectedInventoryRequisitionEntity = value;
                RaisePropertyChanged(() => SelectedInventoryRequisitionEntity);
                if (_selectedInventoryRequisitionEntity != null)
                {
                    // Delete is enabled only for rows added in this session; rows loaded from the
                    // job disable it. A null selection leaves the button in its previous state.
                    IsEnabledDeleteBtn = _selectedInventoryRequisitionEntity.IsNewAddedRecord ? true : false;
                }
            }
        }

        
        /// <summary>
        /// Property is used to get or set the name of the technician
        /// </summary>
        public string TechnicianName
        {
            get { return _technicianName; }
            set
            {
                _technicianName = value;
                RaisePropertyChanged(() => TechnicianName);
            }
        }

        /// <summary>
        /// Property is used to get or set the owner code
        /// </summary>
        public string OwnerCode
        {
            get { return _ownerCode; }
            set
            {
                _ownerCode = value;
                RaisePropertyChanged(() => OwnerCode);
            }
        }
        /// <summary>
        /// Initialised from the session date in the constructor.
        /// </summary>
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }

        public bool IsEnabledIssueDate { get { return _isEnabledIssueDate; } set { _isEnabledIssueDate = value; RaisePropertyChanged(() => IsEnabledIssueDate); } }//Issue:44010
        /// <summary>
        /// The setter also updates the label and glyph. For a value of 3, AttachFilesHot is
        /// formatted with 3 and the highlighted paperclip is shown; 0 or a negative value gives the
        /// plain label and glyph.
        /// </summary>
        public int FileCount
        {
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
            get { return _fileCount; }
        }
        public string AttachFileLabel
        {
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
            get { return _attachFileLabel; }
        }
        public string AttachFileGlyph
        {
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
            get { return _attachFileGlyph; }
        }
        public bool IsEnabledRecordBtn { set { _isEnabledRecordBtn = value; RaisePropertyChanged(() => IsEnabledRecordBtn); } get { return _isEnabledRecordBtn; } }
        public bool IsEnabledAddBtn { set { _isEnabledAddBtn = value; RaisePropertyChanged(() => IsEnabledAddBtn); } get { return _isEnabledAddBtn; } }
        public bool IsJobNumberEnabled { set { _isJobNumberEnabled = value; RaisePropertyChanged(() => IsJobNumberEnabled); } get { return _isJobNumberEnabled; } }
        public bool IsEnabledDeleteBtn { set { _isEnabledDeleteBtn = value; RaisePropertyChanged(() => IsEnabledDeleteBtn); } get { return _isEnabledDeleteBtn; } }
        public bool IsRequisitionGridEnabled { set { _isRequisitionGridEnabled = value; RaisePropertyChanged(() => IsRequisitionGridEnabled); } get { return _isRequisitionGridEnabled; } }
        public bool IsEnabledAttachFile { set { _isEnabledAttachFile = value; RaisePropertyChanged(() => IsEnabledAttachFile); } get { return _isEnabledAttachFile; } }
        public bool IsBuyoutCostEnabled { set { _isBuyoutCostEnabled = value; RaisePropertyChanged(() => IsBuyoutCostEnabled); } get { return _isBuyoutCostEnabled; } }
        /// <summary>
        /// Set from the bin option in the constructor. Unlike most flags here it raises no change
        /// notification.
        /// </summary>
        public bool IsEnabledBin { set { _isEnabledBin = value; } get { return _isEnabledBin; } }
        public bool IsEnabledLocation { set { _isEnabledLocation = value; } get { return _isEnabledLocation; } }
        public List<KeyValuePair<string, string>> SerialNumList;
        public List<BuyoutCostEntity> BuyoutCostList;
        /// <summary>
        /// Set to true by the constructor whenever it is given a non-empty job number.
        /// </summary>
        public bool IsOpenFromProcessJob;
        #endregion

        #region events
        /// <summary>
        /// Through these delegates the view model asks the view to open or close windows. As
        /// OpenUserEntered shows, nothing happens when no handler is attached.
        /// </summary>
        public event DlgtOpenWorkshopPickerQuotation EventOpenWorkshopDocPickerQuotation;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtFocusedGridCell EventFocussedGridCell;
        public event DlgtCloseInvReqForm EventCloseInvReqForm;
        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtOpenInvLocBinForm EventOpenInvLocBinForm;
        public event DlgtOpenActiveReportView EventOpenActiveReportView;
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;
        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        #endregion

        #region commands
        /// <summary>
        /// Commands are created in the constructor and bound by the view; each one runs the handler
        /// named when its RelayCommand is built.
        /// </summary>
        public RelayCommand OpenJobPickerClickCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand ClearFormCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand AddComponentsClickCommand { get; set; }
        public RelayCommand DeleteComponentsClickCommand { get; set; }
        public RelayCommand FileRecordClickCommand { get; set; }
        public RelayCommand OpenFormCommand { get; set; }
        public RelayCommand BuyoutCostCommand { get; set; }
        public RelayCommand SerialLotButtonClickCommand { get; set; }
        public RelayCommand ViewJournalEntryClickCommand { get; set; }
        public RelayCommand AutoIssueClickCommand { get; set; }
        public RelayCommand BinCodeButtonClickCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand LocationButtonClickCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        #endregion

        #region constructor
        /// <summary>
        /// jobNumber opens the window on that job. isPJBToIJB and isEnabledRecordButton decide
        /// whether the latest requisition for that job is fetched and shown locked: this happens
        /// only when both are false.
        /// </summary>
        public InventoryRequisitionViewModel(string jobNumber = "", bool isPJBToIJB = false, bool isEnabledRecordButton = false)
        {
            try
            {
                IsPJBToIJB = isPJBToIJB;
                IsEnabledBin = SystemVariables.PL_BinAllow;
                IsEnabledLocation = true;

                // Outside the hybrid application, fixed values are used for the session date, the
                // picker range and the default location. The session date is written into
                // mSysVariables, so later reads of it see the fixed value.
                if (!SystemVariables.IsHybridApplication)
                {
                    mSysVariables.dteSessionDate = new DateTime(2017, 02, 28);
                    this.PickerStartDate = new DateTime(2017, 01, 28);
                    this.PickerEndDate = new DateTime(2017, 02, 28);
                    this.DefaultInvLocation = "DEFAULT";
                }
                else
                {
                    // AddMonths clamps to the end of the shorter month. A session date on the 31st
                    // becomes the 30th when the previous month has 30 days.
                    this.PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                    this.PickerEndDate = mSysVariables.dteCurrentYearEnds;
                    this.DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                }

                _transactionType = WSTransactionType.TRAN_TYPE_IR;
                // This is assigned after the branch above, so in non-hybrid mode it picks up the
                // date that was just written.
                DocumentDate = mSysVariables.dteSessionDate;
                // Going through the setter initialises AttachFileLabel and AttachFileGlyph as well
                // as the count.
                FileCount = 0;
                _tempGuid = Guid.NewGuid().ToString();
                EnumCurrentQtyType = EnumQtyType.QtyOnHand;
                IsFromInvoiceJob = false;

                _inventoryRequisitionDB = new InventoryRequisitionDB();
                _createQuotationDB = new CreateQuotationDB();
                _commonAccessDB = new CommonAccessDB();
                _serviceableItemsDB = new ServiceableItemsDB();
                _salesDB = new SalesDB();
                this._contractBillingDB = new ContractBillingDB();
                #region RelayCommands
                // These collections are created empty so the Contains check below and the bound
                // grid have a list before any load completes.
                this.ProcessJobNumbersList = new ObservableCollection<string>();
                this.InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
                OpenJobPickerClickCommand = new RelayCommand(OpenJobPickerClick);
                OpenFileBrowserCommand = new RelayCommand(FileAttachTransaction);
                ClearFormCommand = new RelayCommand(NewButtonClick);
                PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
                NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
                CellValueChangedCommand = new RelayCommand(CellValueChanged);
                AddComponentsClickCommand = new RelayCommand(AddComponentsClick);
                DeleteComponentsClickCommand = new RelayCommand(DeleteComponentsClick);
                FileRecordClickCommand = new RelayCommand(FileRecordClick);
                OpenFormCommand = new RelayCommand(OpenFormClick);
                BuyoutCostCommand = new RelayCommand(BuyoutCost);

                SerialLotButtonClickCommand = new RelayCommand(SerialLotButtonClick);
                ViewJournalEntryClickCommand = new RelayCommand(ViewJournalEntryClick);
                AutoIssueClickCommand = new RelayCommand(AutoIssueClick);
                BinCodeButtonClickCommand = new RelayCommand(BinCodeButtonClick);
                PrintCommand = new RelayCommand(PrintData);
                PreviewCommand = new RelayCommand(PreviewData);
                LocationButtonClickCommand = new RelayCommand(LocationButtonClick);
                #endregion

                CloseFormCommand = new RelayCommand(CloseForm);        //#37161

                OpenUserFormCommand = new RelayCommand(OpenUserForm);  //#42253
                // call method sync to get the job number list and set the auto complete
                LoadJobNumbers();

                // LoadJobNumbers may still be awaiting its query at this point. If it finishes
                // later, it replaces this collection with one built only from the query, and a job
                // number added here is dropped unless the query also returns it.
                if (this.ProcessJobNumbersList != null && !string.IsNullOrEmpty(jobNumber) && !this.ProcessJobNumbersList.Contains(jobNumber))
                {
                    this.ProcessJobNumbersList.Add(jobNumber);
                }

                // Fire-and-forget call; _isAllowNegInv stays false until it completes.
                LoadNegQtyOption();

                ClearForm();

                if (!string.IsNullOrEmpty(jobNumber))
                {
                    // The flag is set before the job number is assigned, so it is already true by
                    // the time the setter runs.
                    IsOpenFromProcessJob = true;
                    this.SelectedProcessJobNumber = jobNumber;

                    //#31081 - Enable the REC button in the IJB to PJB window //Issue #12697
                    if (!IsPJBToIJB && !isEnabledRecordButton)
                    {
                        // If a requisition exists for the job, its number is shown and the form is
                        // locked.
                        GetIRDocNumberByProcessJobNumber(this.SelectedProcessJobNumber);
                    }

                }
            }
            catch (Exception ex)
            {
                // Errors raised in the constructor are shown rather than thrown, so the view model
                // is still created. The async void loaders it starts report their own errors.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fetches who entered the current document and when, for the user-entered form. An
        /// unposted document or a null lookup result becomes an exception that is shown in the
        /// catch below. A missing SystemDate is passed on as default(DateTime).
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                if (!IsPosted)
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);

                var data = await _createQuotationDB.GetWSUserData(_transactionType, DocNumber);
                if (data == null)
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);

                OpenUserEntered(data.UserName, data.SystemDate.GetValueOrDefault());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The event is raised only when the view has subscribed to it.
        /// </summary>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// Get's IR Number by PJ Number and display it on the screen
        /// </summary>
        /// <param name="jobNumber"></param>
        private async void GetIRDocNumberByProcessJobNumber(string jobNumber)
        {
            try
            {
                var data = await _inventoryRequisitionDB.GetLatestIRnumberByProcessJob(jobNumber);

                // A null result leaves DocNumber and the form state unchanged.
                if (data != null)
                {
                    DocNumber = data.WIPDocID;
                    LockDownAfterRecord();

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region private methods
        /// <summary>
        /// Sync method used to call aynscronously fo getting the job numbers for requisition
        /// </summary>
        private async void LoadJobNumbers()
        {
            try
            {
                var lstJobNumbers = await _inventoryRequisitionDB.GetJobNumbersForRequisition();
                _processDocList = new ObservableCollection<ProcessDocEntity>(lstJobNumbers);
                
                if (_processDocList != null)
                {
                    // A new collection is built from the ProcessDocID values, replacing the one
                    // the constructor created and raising change notification for the
                    // auto-complete list.
                    ProcessJobNumbersList = new ObservableCollection<string>(_processDocList.Select((x) => x.ProcessDocID));
                    // The flag is set after the list is assigned, so a job number chosen from then
                    // on finds its process job in _processDocList.
                    _isAutoCompleteJobNumber = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void LoadNegQtyOption()
        {
            try
            {
                this._isAllowNegInv = await _salesDB.GetNegInvFromCompanyOption();
            }
            catch (Exception ex)
            {

                // This method is async void, so the constructor's try block does not see this
                // exception. It is reported here instead.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sync method used to call aynscronously fo getting the data of the selected job number
        /// </summary>
        /// <param name="processJobNumber"></param>
        private async void LoadSelectedProcessJobDetails(string processJobNumber = "")
        {
            try
            {
                var processJob = new ProcessDocEntity();
                var processInvoiceJob = new WSInvoiceDocEntity();
                #region PROCESS JOB 
                // The prefix decides where the header fields come from: "PJB-" numbers from the
                // cached list with no database call, and "IJB-" numbers from the repository. Any
                // other prefix leaves the technician and owner unchanged but still loads the grid
                // below.
                if (SelectedProcessJobNumber.StartsWith("PJB-"))
                {
                    processJob = _processDocList.Where((x) => x.ProcessDocID == SelectedProcessJobNumber).FirstOrDefault();
                    if (processJob != null)
                    {
                        TechnicianName = processJob.Technician;
                        OwnerCode = processJob.OwnerCode;
                    }
                }
                else if (SelectedProcessJobNumber.StartsWith("IJB-"))
                {
                    processInvoiceJob = await _inventoryRequisitionDB.GetInvoiceDocIDDetailData(SelectedProcessJobNumber);

                    if (processInvoiceJob != null)
                    {
                        TechnicianName = processInvoiceJob.Technician;
                        OwnerCode = processInvoiceJob.OwnerCode;
                    }
                }
                #endregion
                // The component lines are loaded for every job number, whatever its prefix.
                var result = await _inventoryRequisitionDB.GetProcessDocDTDataForRequisition(SelectedProcessJobNumber);
                // A new collection replaces the old one rather than clearing it, so the grid
                // rebinds through the property change.
                InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(result);

                if (InventoryRequisitionEntities != null && InventoryRequisitionEntities.Count > 0)
                {
                    foreach (WorkshopWIPCompDTEntity workshopWIPCompDTEntity in InventoryRequisitionEntities)
                    {
                        // Convert.ToByte throws OverflowException for an ItemType outside 0 to
                        // 255. That exception ends the loop and is shown by the catch below.
                        workshopWIPCompDTEntity.TypeDesc = CommonFunctions.GetItemTypeDiscription(Convert.ToByte(workshopWIPCompDTEntity.ItemType));
                    }
                }

                // Add and Delete are enabled after any load that does not throw, even one that
                // returns no lines. Selecting a row later narrows Delete to rows added in this
                // session.
                IsEnabledAddBtn = true;
                IsEnabledDeleteBtn = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The repository's IRNumber is stored in _nextDocNumber first, because GetNextDocNumber
        /// reads that field when it is called with no arguments.
        /// </summary>
        private async void GetNextDocNumberForInventoryIssue()
        {
            try
            {
                this._nextDocNumber = (await _createQuotationDB.GetNextDocNumberNumber()).IRNumber;
                this.DocNumber = GetNextDocNumber();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// A nextDocNumber of zero means the stored _nextDocNumber is used. addIncrement is passed
        /// unchanged to CommonFunctions.GetNextDocNumberWorkshop, and only the first element of its
        /// result is returned. On any exception the error is shown and an empty string is returned.
        /// </summary>
        public string GetNextDocNumber(long addIncrement = 0, long nextDocNumber = 0)
        {
            try
            {
                var helperEntity = new SalesHelperEntity { NextRequisitionNumber = nextDocNumber == 0 ? _nextDocNumber : nextDocNumber, DocumentType = SystemVariables.WInventoryRequisitionNumber, RequisitionNumber = SystemVariables.WInventoryRequisitionNumber.ToUpper(), IRNumber = CommonProperties.PL_oCurrentUser.WSWIPNumber, TransactionType = (byte)WSTransactionType.TRAN_TYPE_IR };
                var nextDocNumberList = CommonFunctions.GetNextDocNumberWorkshop(helperEntity, addIncrement);
                return Convert.ToString(nextDocNumberList[0]);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            return string.Empty;
        }

        /// <summary>
        /// Async function to get the attached file count of this document and display in the UI
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                // Going through the setter also refreshes the attach label and glyph for the new
                // count.
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Async method invoked on clickof the new button
        /// </summary>
        private async void NewButtonClick()
        {
            try
            {
                // Unlike the other handlers, this one shows no dialog. An exception rethrown from
                // this async void method surfaces on the caller's synchronization context.
                await this.ClearForm(false);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Navigate to the previous document number
        /// </summary>
        private void NavigatePreviousDocNumber()
        {
            // The parameterless call is the previous-document direction; NavigateNextDocNumber
            // passes false.
            Navigate();
        }

        /// <summary>
        /// Navigate to the next document number
        /// </summary>
        private void NavigateNextDocNumber()
        {
            Navigate(false);
        }
        #endregion
    }
}
