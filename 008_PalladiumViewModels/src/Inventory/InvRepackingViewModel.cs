/*
 * View model for a repacking document screen: it holds two item grids, OriginalItems and
 * RepackagedItems, plus header fields, weight and cost totals and attachment state, all as
 * properties that raise change notifications for binding. The constructor creates the data-access
 * objects, wires each relay command to a private handler and creates both empty collections before
 * it starts LoadTheForm. LoadTheForm is async void, so the constructor returns while lookups are
 * still loading; it ends with a forced ClearForm. Dialogs are not opened here but raised as events
 * for the view to handle, and OpenClick reads the picker event's bool result to decide whether to
 * load a document. ClearForm asks before discarding any line that carries an item number.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Media;
using System.Windows.Threading;
using DevExpress.Mvvm.UI;
using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using System.Linq.Expressions;
using DevExpress.Mvvm.DataAnnotations;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Grid;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using System.Windows.Forms;
using Timer = System.Timers.Timer;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {        
        #region World Level Variables

        /// <summary>
        /// Created once in the constructor and kept for the life of the view model. In the code
        /// here, _invRepackingDB supplies the next document number and the auto-projects flag,
        /// _salesDB the department descriptions and _deliveryAdviceDB the serial/lot type count.
        /// </summary>
        private InvRepackingDB _invRepackingDB;
        private SalesDB _salesDB;
        private DeliveryAdviceDB _deliveryAdviceDB;
        private CommonAccessDB _commonAccessDB;

        private List<SerialNumberEntity> _serialNumbers;
        string _autoSearch;
        /// <summary>
        /// Filled by LoadTheForm from GetNextDocNumber. Because that call is awaited after the
        /// constructor has returned, the field holds 0 until the call completes.
        /// </summary>
        private long _nextDocNumber;
        private long _journalID;
        /// <summary>
        /// Date range handed to the document picker. LoadTheForm sets the first range, and
        /// OpenClick then writes back whatever range the picker held when it closed, so the next
        /// Open starts from the user's last choice.
        /// </summary>
        private DateTime _pickerStartDate;
        private DateTime _pickerEndDate;
        /// <summary>
        /// Starts as an empty string; NewClick passes it to SetAttachedFiles once ClearForm has
        /// returned.
        /// </summary>
        string _tempGuid = string.Empty;
        string _recordTag = string.Empty;
        string _tagName = string.Empty;
        private bool _ARDefDept;
        private string _batchOutItem;
        private bool _autoProjects;
        private bool _isRecordInProgress;

        #endregion       
        
        #region Properties
        
        private string _docNumber;
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }
        
        private string _comment;
        public string Comment
        {
            get { return _comment; }
            set
            {
                _comment = value;
                RaisePropertyChanged(() => Comment);
                // GoodToGo runs after the notification on every assignment, including assignments
                // made by code, so any state it derives follows the latest comment text.
                GoodToGo();
            }
        }

        private string _fileRecordMenuText;
        public string FileRecordMenuText
        {
            get { return _fileRecordMenuText; }
            set
            {
                _fileRecordMenuText = value;
                RaisePropertyChanged(() => FileRecordMenuText);
            }
        }

        private string _required;

        public string Required
        {
            get { return _required;}
            set
            {
                _required = value;
                RaisePropertyChanged(() => Required);
            }
        }

        private string _whInfoOI = string.Empty;

        public string WHInfoOI
        {
            get { return _whInfoOI; }
            set
            {
                _whInfoOI = value;
                RaisePropertyChanged(() => WHInfoOI);
            }
        }

        private string _whInfoRI = string.Empty;

        public string WHInfoRI
        {
            get { return _whInfoRI; }
            set
            {
                _whInfoRI = value;
                RaisePropertyChanged(() => WHInfoRI);
            }
        }

        private decimal _originalWeight;

        public decimal OriginalWeight
        {
            get { return _originalWeight; }
            set
            {
                _originalWeight = value;
                RaisePropertyChanged(() => OriginalWeight);
            }
        }

        private decimal _originalCost;

        public decimal OriginalCost
        {
            get { return _originalCost; }
            set
            {
                _originalCost = value;
                RaisePropertyChanged(() => OriginalCost);
            }
        }

        private decimal _repackagedWeight;

        public decimal RepackagedWeight
        {
            get { return _repackagedWeight; }
            set
            {
                _repackagedWeight = value;
                RaisePropertyChanged(() => RepackagedWeight);
            }
        }

        private decimal _repackagedCost;

        public decimal RepackagedCost
        {
            get { return _repackagedCost; }
            set
            {
                _repackagedCost = value;
                RaisePropertyChanged(() => RepackagedCost);
            }
        }

        private DateTime _documentDate;

        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        /// <summary>
        /// These wide defaults stay in place until LoadTheForm replaces them after its awaited
        /// database calls, so a date editor bound early sees this range first.
        /// </summary>
        private DateTime _minDocumentDate = new DateTime(1753, 1, 1);

        public DateTime MinDocumentDate
        {
            get { return _minDocumentDate; }
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        private DateTime _maxDocumentDate = new DateTime(9998, 12, 31);

        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        private List<string> _reasonsList;
        public List<string> ReasonsList
        {
            get { return _reasonsList; }
            set
            {
                _reasonsList = value;
                RaisePropertyChanged(() => ReasonsList);
            }
        }

        private string _selectedReason;
        public string SelectedReason
        {
            get { return _selectedReason; }
            set
            {
                _selectedReason = value;
                RaisePropertyChanged(() => SelectedReason);
                // As with Comment, every change of reason, including one made by code, runs
                // GoodToGo again.
                GoodToGo();
            }
        }

        private List<string> _departmentList;
        public List<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        private string _selectedDepartment;

        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }

        /// <summary>
        /// LoadTheForm sets this to false when departments are switched off in SystemVariables. It
        /// then leaves only the "- None -" entry in DepartmentList.
        /// </summary>
        private bool _isDepartmentVisible = true;
        public bool IsDepartmentVisible
        {
            get { return _isDepartmentVisible; }
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        /// <summary>
        /// LoadTheForm sets this to false when GetSerialLotTypes returns 0.
        /// </summary>
        private bool _isSerialLotvisible = true;
        public bool IsSerialLotVisible
        {
            get { return _isSerialLotvisible; }
            set
            {
                _isSerialLotvisible = value;
                RaisePropertyChanged(() => IsSerialLotVisible);
            }
        }

        private bool _isRecordEnabled = true;
        public bool IsRecordEnabled
        {
            get { return _isRecordEnabled; }
            set
            {
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
            }
        }

        private bool _isPrintMainEnabled = true;
        public bool IsPrintMainEnabled
        {
            get { return _isRecordEnabled; }
            set
            {
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsPrintMainEnabled);
            }
        }

        private bool _isCommentReadOnly;
        public bool IsCommentReadOnly
        {
            get { return _isCommentReadOnly; }
            set
            {
                _isCommentReadOnly = value;
                RaisePropertyChanged(() => IsCommentReadOnly);
            }
        }

        private bool _isDocumentDateEnabled;
        public bool IsDocumentDateEnabled
        {
            get { return _isDocumentDateEnabled; }
            set
            {
                _isDocumentDateEnabled = value;
                RaisePropertyChanged(() => IsDocumentDateEnabled);
            }
        }

        private bool _isDepartmentEnabled = true;
        public bool IsDepartmentEnabled
        {
            get { return _isDepartmentEnabled; }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

        private bool _isReasonEnabled = true;

        public bool IsReasonEnabled
        {
            get { return _isReasonEnabled; }
            set
            {
                _isReasonEnabled = value;
                RaisePropertyChanged(() => IsReasonEnabled);
            }
        }

        private bool _isAllowEditingGridColOriginalItems = true;

        public bool IsAllowEditingGridColOriginalItems
        {
            get { return _isAllowEditingGridColOriginalItems; }
            set
            {
                _isAllowEditingGridColOriginalItems = value;
                RaisePropertyChanged(() => IsAllowEditingGridColOriginalItems);
            }
        }

        private bool _isAllowEditingGridColRepackagedItems = true;

        public bool IsAllowEditingGridColRepackagedItems
        {
            get { return _isAllowEditingGridColRepackagedItems; }
            set
            {
                _isAllowEditingGridColRepackagedItems = value;
                RaisePropertyChanged(() => IsAllowEditingGridColRepackagedItems);
            }
        }

        private bool _isRequired;

        public bool IsRequired
        {
            get { return _isRequired; }
            set
            {
                _isRequired = value;
                RaisePropertyChanged(() => IsRequired);
            }
        }        

        private bool _isProjectEnabled;

        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set
            {
                _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        private bool _isAttachFileEnabled = true;

        public bool IsAttachFileEnabled
        {
            get { return _isAttachFileEnabled; }
            set
            {
                _isAttachFileEnabled = value;
                RaisePropertyChanged(() => IsAttachFileEnabled);
            }
        }

        /// <summary>
        /// These are public fields, not properties, so assigning them raises no PropertyChanged and
        /// nothing bound to them refreshes.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;

        /// <summary>
        /// ClearForm scans this collection for the first line with a non-empty Number to decide
        /// whether to ask before clearing. The constructor must create it before any
        /// ClearForm(false) call, or the Count read would fail on null.
        /// </summary>
        private ObservableCollection<RepackingItemsEntity> _originalItems;

        public ObservableCollection<RepackingItemsEntity> OriginalItems
        {
            get { return _originalItems; }
            set
            {
                _originalItems = value;
                RaisePropertyChanged(() => OriginalItems);
            }
        }
        
        private RepackingItemsEntity _selectedOriginalItems;

        public RepackingItemsEntity SelectedOriginalItems
        {
            get { return _selectedOriginalItems; }
            set
            {
                _selectedOriginalItems = value;
                RaisePropertyChanged(() => SelectedOriginalItems);
            }
        }

        private ObservableCollection<RepackingItemsEntity> _repackagedItems;

        public ObservableCollection<RepackingItemsEntity> RepackagedItems
        {
            get { return _repackagedItems; }
            set
            {
                _repackagedItems = value;
                RaisePropertyChanged(() => RepackagedItems);
            }
        }

        private RepackingItemsEntity _selectedRepackagedItems;

        public RepackingItemsEntity SelectedRepackagedItems
        {
            get { return _selectedRepackagedItems; }
            set
            {
                _selectedRepackagedItems = value;
                RaisePropertyChanged(() => SelectedRepackagedItems);
            }
        }

        private InvRepackDocEntity _invRepackDocEntity;
        private ObservableCollection<RepackingItemsEntity> _invRepackDocEntities;

        private InvLocationPickerEntity _getWarehouseDetails;

        #region File Attachment Members

        private int _fileCount;

        /// <summary>
        /// Gets or sets the count for attachment files uploaded by the user.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // The label and glyph follow the count. For example, 3 gives AttachFilesHot
                // formatted with 3 and the hot paperclip glyph, while 0 or any negative value
                // gives the plain AttachFiles text and glyph.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        private string _attachFileLabel;
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        private string _attachFileGlyph;

        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        #endregion

        #endregion

        #region Commands
              
        #region Tool Bar and Menu Commands

        public RelayCommand NewAddFormCommand { get; set; }
        public RelayCommand OpenFormCommand { get; set; }
        public RelayCommand PrevDocCommand { get; set; }
        public RelayCommand NextDocCommand { get; set; }

        public RelayCommand OpenProjectAllocationCommand { get; set; }
        
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand FileRecordCommand { get; set; }
        public RelayCommand FilePrintCommand { get; set; }
        public RelayCommand FilePreviewCommand { get; set; }
        public RelayCommand JournalCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand FileCloseCommand { get; set; }                
               
        #endregion

        #region Original Items
        
        public RelayCommand PickerOriginalItemsCommand { get; set; }
        public RelayCommand CellValueChangedOriginalItemsCommand { get; set; }
        public RelayCommand RowColChangeOriginalItemsCommand { get; set; }

        #endregion

        #region Repack Items

        public RelayCommand PickerRepackItemsCommand { get; set; }
        public RelayCommand CellValueChangedRepackItemsCommand { get; set; }
        public RelayCommand RowColChangeRepackItemsCommand { get; set; }

        #endregion

        public RelayCommand DeleteLineOICommand { get; set; }
        public RelayCommand DeleteLineRICommand { get; set; }
        public OIEnum OI;
        public OIEnum RI;

        #endregion

        #region Delegate Events

        /// <summary>
        /// A handler returns true when the user picked a document. OpenClick treats false as a
        /// cancel and loads nothing.
        /// </summary>
        public delegate bool DlgtOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel);

        /// <summary>
        /// Raised only when a handler is attached. With no handler, OpenClick skips the picker and
        /// goes straight to LoadDocument with whatever PickedDocNumber the new picker view model
        /// holds.
        /// </summary>
        public event DlgtOpenInvDocPickerForm EventOpenInvDocPickerForm;

        public delegate void DlgtCommentFocus();

        public event DlgtCommentFocus EventCommentFocus;

        public delegate void DlgtOriginalItemsGetIndexOfCell();

        public event DlgtOriginalItemsGetIndexOfCell EventOriginalItemsGetIndexOfCell;


        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        public delegate void DlgtRepackItemsGetIndexOfCell();

        public event DlgtRepackItemsGetIndexOfCell EventRepackItemsGetIndexOfCell;


        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;


        public event DlgtFocusedOriginalItemGridCell EventFocusedOriginalItemGridCell;


        public event DlgtFocusedRepackItemGridCell EventFocusedRepackItemGridCell;

        public delegate void DlgtSetForeColor();

        public event DlgtSetForeColor EventSetForecolor;


        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;


        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;

        /// <summary>
        /// The allocation type argument tells the handler which kind of project allocation form to
        /// open.
        /// </summary>
        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);

        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;

        /// <summary>
        /// Carries the user and entry date for the user-entered form raised by UserEnteredClick.
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;


        public event DlgtSetCursor EventSetCursor;

        public delegate void DlgtCloseForm();

        public event DlgtCloseForm EventCloseForm;


        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        #endregion Delegand  Events

        #region Constructor

        /// <summary>
        /// The order matters here: commands and both collections exist before LoadTheForm starts.
        /// Bindings and ClearForm therefore see empty lists rather than null even while the async
        /// load is still running.
        /// </summary>
        public InvRepackingViewModel()
        {
            _invRepackingDB = new InvRepackingDB();
            _salesDB = new SalesDB();
            _deliveryAdviceDB = new DeliveryAdviceDB();
            _commonAccessDB = new CommonAccessDB();

            // Setting the property, rather than the field, runs the FileCount setter. That gives
            // AttachFileLabel and AttachFileGlyph their zero-file values from the start.
            FileCount = 0;

            #region Commands

            NewAddFormCommand = new RelayCommand(NewClick);
            OpenFormCommand = new RelayCommand(OpenClick);
            PrevDocCommand = new RelayCommand(PreviousDocument);
            NextDocCommand = new RelayCommand(NextDocument);
            OpenProjectAllocationCommand = new RelayCommand(OpenProjectAllocation);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            FilePrintCommand = new RelayCommand(FilePrintClick);
            FilePreviewCommand = new RelayCommand(FilePreviewClick);
            JournalCommand = new RelayCommand(JournalClick);
            OpenUserFormCommand = new RelayCommand(UserEnteredClick);
            FileCloseCommand = new RelayCommand(FileCloseClick);
            PickerOriginalItemsCommand = new RelayCommand(PickerOriginalItemsClick);
            CellValueChangedOriginalItemsCommand = new RelayCommand(OriginalItemsAfterEdit);
            RowColChangeOriginalItemsCommand = new RelayCommand(OriginalItemsRowColChange);
            PickerRepackItemsCommand = new RelayCommand(PickerRepackItemsClick);
            CellValueChangedRepackItemsCommand = new RelayCommand(RepackItemsAfterEdit);
            RowColChangeRepackItemsCommand = new RelayCommand(RepackItemsRowColChange);
            DeleteLineOICommand = new RelayCommand(DeleteRowToolStripMenuItemOI_Click);
            DeleteLineRICommand = new RelayCommand(DeleteRowToolStripMenuItemRI_Click);
            #endregion Commands          

            OriginalItems = new ObservableCollection<RepackingItemsEntity>();
            RepackagedItems = new ObservableCollection<RepackingItemsEntity>();
            
            // LoadTheForm runs synchronously up to its first await and then returns. The
            // constructor finishes before the lookups, the date limits and the final ClearForm are
            // done.
            LoadTheForm();

        }

        #endregion Constructor

        #region Private Methods

        /// <summary>
        /// This method is used to load the initial form.
        /// </summary>
        private async void LoadTheForm()
        {
            #region Form Init

            #region From Init

            try
            {

                // Builds the record menu caption from PL_NameRecord. A value beginning with "R",
                // such as "Record", gives "_ Record Document"; any other value, such as "Post",
                // gives "Post Document" with no prefix.
                FileRecordMenuText = SystemVariables.PL_NameRecord.StartsWith("R")
                    ? "_ " + SystemVariables.PL_NameRecord + " Document"
                    : SystemVariables.PL_NameRecord + " Document";

                #region Pickers Start & End Dates

                // Outside the hybrid application the picker range is a pair of fixed dates. In the
                // hybrid application it runs from one month before the session date to the end of
                // the current year.
                if (!SystemVariables.IsHybridApplication)
                {
                    _pickerStartDate = new DateTime(2017, 1, 28);
                    _pickerEndDate = new DateTime(2017, 2, 28);
                }
                else
                {
                    _pickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                    _pickerEndDate = mSysVariables.dteCurrentYearEnds;
                }
                #endregion Pickers Start & End Dates

                DocumentDate = mSysVariables.dteSessionDate;

                #region Next Doc Number

                // The awaits run one after another, and each must finish before the next lookup
                // starts. If any of them throws, the rest of this try block is skipped and the
                // catch shows the error.
                _nextDocNumber = await _invRepackingDB.GetNextDocNumber();
                #endregion Next Doc Number

                #region Auto Project

                _autoProjects = await _invRepackingDB.GetIsAutoProjects();

                #endregion Auto Project

                #region Load Departments

                // In both branches "- None -" is inserted at index 0, so SelectedDepartment, set
                // from First(), always starts as "- None -". When departments are disabled the
                // list holds only that entry and the selector is hidden.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    var departments = await _salesDB.GetDepartmentDescription();
                    DepartmentList = new List<string>(departments);
                    DepartmentList.Insert(0, "- None -");
                }
                else
                {
                    DepartmentList = new List<string>();
                    DepartmentList.Insert(0, "- None -");
                    IsDepartmentVisible = false;
                }
                SelectedDepartment = DepartmentList.First();
                #endregion Load Departments

                // When no serial/lot types exist, the serial/lot columns are hidden. Otherwise
                // IsSerialLotVisible keeps its default of true.
                if (await _deliveryAdviceDB.GetSerialLotTypes() == 0)
                {
                    IsSerialLotVisible = false;
                }


            }
            catch (Exception ex)
            {
                // A failure here is shown without ending the load. The date limits and ClearForm
                // below still run, but any lookup after the failing step is left unset; for
                // example, DepartmentList stays null if the department query throws.
                ErrorDialog.ShowDialog(ex, false);
            }

            #endregion From Init

            #region Pickers Start & End Dates

            // These limits sit outside the try, so they are applied even when the lookups above
            // failed. The fixed and session-based values follow the same hybrid switch as the
            // picker range.
            if (!SystemVariables.IsHybridApplication)
            {
                MinDocumentDate = new DateTime(2017, 1, 28);
                MaxDocumentDate = new DateTime(2017, 2, 28);
            }
            else
            {
                MinDocumentDate = mSysVariables.dteEarliestAllowed;
                MaxDocumentDate = mSysVariables.dteMaximumAllowed;
            }
            #endregion Pickers Start & End Dates

            // forceClear skips the unsaved-lines check, so ContinueClearForm always runs here
            // without prompting the user.
            ClearForm(true);

            #endregion Form Init
        }

        /// <summary>
        /// This method is used to open new form.
        /// </summary>
        private void NewClick()
        {
            ClearForm(false);
            SetAttachedFiles(_tempGuid);
        }

        /// <summary>
        /// This method is used to open document.
        /// </summary>
        private void OpenClick()
        {
            // ClearForm is called before the picker is shown. If the user declines to discard the
            // current lines, the picker is not opened.
            if (!ClearForm(false))
                return;
            // The picker is built for repacking documents and starts from the stored date range,
            // which is the last range the user chose.
            var invDocPickerViewModel = new InvDocPickerViewModel(DocTypeToFind.InvRepackingDoc, _pickerStartDate,
                _pickerEndDate, true, false);
            if (EventOpenInvDocPickerForm != null)
            {
                var result = EventOpenInvDocPickerForm(invDocPickerViewModel);
                // The range is copied back before the result is checked, so even a cancelled
                // picker keeps the range the user set in it.
                _pickerStartDate = invDocPickerViewModel.StartDate;
                _pickerEndDate = invDocPickerViewModel.EndDate;
                if (!result)
                    return;
            }

            // Reached after a successful pick, or when no picker handler is attached.
            LoadDocument(invDocPickerViewModel.PickedDocNumber);
        }

        private void uFillData()
        {
        }

        /// <summary>
        /// This method is used to clear the form.
        /// </summary>
        private bool ClearForm(bool forceClear)
        {
            // The prompt appears only when recording is enabled and the call is not forced. In
            // every other case the form is cleared at once and true is returned.
            if (IsRecordEnabled && !forceClear)
            {
                for (var i = 0; i < OriginalItems.Count; i++)
                {
                    // Only the first original line with a non-empty Number triggers the prompt.
                    // For example, with rows ["", "A1", "B2"], the blank row is passed over and a
                    // single prompt is shown for "A1".
                    if (!string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number))
                    {
                        // The second button, No, is the default, so pressing Enter keeps the data.
                        // Answering Yes clears the form at once without looking at the repackaged
                        // lines.
                        if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName,
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.No)
                        {
                            // Answering No returns false and leaves both grids and all header
                            // fields untouched. Callers such as NewClick still go on with their
                            // own work after this.
                            return false;
                        }
                        ContinueClearForm();
                        return true;
                    }
                }

                // This loop is reached only when no original line has a number. A Yes here breaks
                // out of the loop and falls through to the shared ContinueClearForm below.
                for (var i = 0; i < RepackagedItems.Count; i++)
                {
                    if (!string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number))
                    {
                        if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName,
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.No)
                        {
                            return false;
                        }
                        break;
                    }
                }
            }
            // This is the shared final step: it is reached when forced, when recording is
            // disabled, when neither grid has a numbered line, or after a Yes on a repackaged
            // line.
            ContinueClearForm();
            return true;
        }
        #endregion Private Methods
    }
}
