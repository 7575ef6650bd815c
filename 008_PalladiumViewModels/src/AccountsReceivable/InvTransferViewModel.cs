/*
 * Backs a form that records and views stock transfers between inventory locations, exposing
 * bindable header fields, a grid of transfer lines, and commands for new, open, previous and next.
 * The constructor runs LoadTheForm, which fills the location and department lists from the data
 * layer and then calls ClearForm to start a blank entry with a fresh document number. Opening or
 * navigating first calls ClearForm(false), which may ask before discarding typed lines, then
 * LoadDocument, which fills the header, lines and serial data and locks the form read-only. The
 * view reports each grid cell edit through GridAfterEdit and gets focus and picker requests back
 * through the public events.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Palladium.Entities;
using Palladium.BusinessService.Inventory;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using DevExpress.Data;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.BusinessService;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Holds the form state that ClearForm resets and LoadDocument fills; the view subscribes to
    /// the events declared below to show pickers and move grid focus.
    /// </summary>
    public class InvTransferViewModel : BaseViewModel
    {
        private string _fileRecordMenuText;
        string _defaultInvLocation;
        /// <summary>
        /// Transfer ID read once in LoadTheForm and passed to every GetNextDocNumber call as the
        /// base for the displayed document number.
        /// </summary>
        private long _nextDocNumber;
        private bool _isDepartmentVisible = true;
        private bool _isSerialLotVisible = true;
        bool _isRecordEnabled = true;
        bool _isBuildDateEnabled = true;
        bool _isFromLocEnabled = true;
        bool _isToLocEnabled = true;
        bool _isDepartmentEnabled = true;
        /// <summary>
        /// Zero for a new entry; set from the loaded document's journal in LoadDocument.
        /// </summary>
        private long _journalID;
        private int _fileCount;
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        SalesDB _salesDB;
        InvTransferDB _invTransferDB;
        CommonAccessDB _commonAccessDB;
        ObservableCollection<string> _fromLocationList;
        ObservableCollection<string> _fromLocationDescList;
        ObservableCollection<string> _toLocationList;
        ObservableCollection<string> _departmentList;
        DateTime _buildDate;
        DateTime _minBuildDate;
        DateTime _maxBuildDate;
        private string _selectedToLocation;
        private string _selectedFromLocation;
        private string _selectedDepartment;
        private string _comment;
        private string _warehouseInfo;
        private string _docNumber;
        /// <summary>
        /// Attachment key for the current record: a generated GUID string while a new transfer is
        /// being entered, replaced by the transfer document ID when a document loads. ClearForm
        /// only generates a new GUID when the current value does not parse as one, so a GUID
        /// survives repeated clears.
        /// </summary>
        private string _tempGuid;
        private string _attachFileLabel;
        private string _attachFileGlyph;
        /// <summary>
        /// Emptied at the start of each GridAfterEdit and set to the unmatched part code just
        /// before PickInventory is called.
        /// </summary>
        string _autoSearch;
        bool _isAllowEditingAmount;
        bool _isRecordInProgress;
        /// <summary>
        /// Read once at load from the default salesperson and department settings; when true,
        /// ClearForm preselects the user's default department.
        /// </summary>
        bool _isARDefDept;
        bool _isCommentReadOnly;
        bool _isAllowEditingGrid = false;
        bool _isSNLotCancelled;
        decimal _total;
        ObservableCollection<InvTransferDocDTEntity> _invTransferDocDTEntities;
        ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        /// <summary>
        /// Rebuilt for each serial-type row in LoadDocument and handed to that row as its
        /// UserSerialData.
        /// </summary>
        List<SerialNumberEntity> _serialNumbers;

      

        InvEntity _invList;
        InvExtEntity _invExtList;
        InvSerialTypeEntity _serialInvTypeData;
        public List<KeyValuePair<string, string>> SerialNumList;
        SerialNumbersPickersViewModel _serialNumbersPickersViewModel;

        
        public string FileRecordMenuText
        {
            get
            {
                return _fileRecordMenuText;
            }
            set
            {
                _fileRecordMenuText = value;
                RaisePropertyChanged(() => FileRecordMenuText);
            }
        }

        public string SelectedToLocation{ 

            get
            {
                return _selectedToLocation; 

            }
            set
            {
                _selectedToLocation = value;
                RaisePropertyChanged(() => SelectedToLocation);
            }
        }
       
        public string SelectedFromLocation
        {

            get
            {
                return _selectedFromLocation;

            }
            set
            {
                _selectedFromLocation = value;
                RaisePropertyChanged(() => SelectedFromLocation);
            }
        } 
        public string SelectedDepartment
        {

            get
            {
                return _selectedDepartment;

            }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        } 
        public string  Comment
        {

            get
            {
                return _comment;

            }
            set
            {
                _comment = value;
                RaisePropertyChanged(() => Comment);
            }
        } 
        public string WarehouseInfo
        {

            get
            {
                return _warehouseInfo;

            }
            set
            {
                _warehouseInfo = value;
                RaisePropertyChanged(() => WarehouseInfo);
            }
        } 

        public string DocNumber
        {

            get
            {
                return _docNumber;

            }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }
       

        public string AttachFileLabel
        {
            get
            {
                return _attachFileLabel;

            }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public string AttachFileGlyph
        {
            get
            {
                return _attachFileGlyph;

            }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// Setting the count also switches the attachment label and glyph: a positive count uses
        /// the formatted label that includes the count and the highlighted paperclip, while zero or
        /// less uses the plain label and glyph.
        /// </summary>
        public int FileCount
        {
            get
            {
                return _fileCount;

            }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = value > 0 ? string.Format(Palladium.Common.Shared.SystemVariables.AttachFilesHot, value) : Palladium.Common.Shared.SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? Palladium.Common.Shared.SystemVariables.GlyphPaperclipHot : Palladium.Common.Shared.SystemVariables.GlyphPaperclip;
            }
        }

        public ObservableCollection<string> FromLocationList
        {

            get
            {
                return _fromLocationList;

            }
            set
            {
                _fromLocationList = value;
                RaisePropertyChanged(() => FromLocationList);
            }
        }

        public ObservableCollection<string> FromLocationDescList
        {

            get
            {
                return _fromLocationDescList;

            }
            set
            {
                _fromLocationDescList = value;
                RaisePropertyChanged(() => FromLocationDescList);
            }
        }
        public ObservableCollection<string> ToLocationList
        {

            get
            {
                return _toLocationList;

            }
            set
            {
                _toLocationList = value;
                RaisePropertyChanged(() => ToLocationList);
            }
        }
        public ObservableCollection<string> DepartmentList
        {

            get
            {
                return _departmentList;

            }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }


        public bool IsDepartmentVisible
        {
            get
            {
                return _isDepartmentVisible;

            }
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        public bool IsSerialLotVisible
        {
            get
            {
                return _isSerialLotVisible;

            }
            set
            {
                _isSerialLotVisible = value;
                RaisePropertyChanged(() => IsSerialLotVisible);
            }
        }

        public bool IsAllowEditingAmount
        {
            get
            {
                return _isAllowEditingAmount;

            }
            set
            {
                _isAllowEditingAmount = value;
                RaisePropertyChanged(() => IsAllowEditingAmount);
            }
        }


        /// <summary>
        /// Acts as the flag that the current entry is editable: ClearForm only asks before
        /// discarding lines while this is true, and LockDownAfterRecord sets it false for loaded
        /// documents. The setter raises a change notification only when the value actually differs.
        /// </summary>
        public bool IsRecordEnabled
        {
            get
            {
                return _isRecordEnabled;

            }
            set
            {
                if (_isRecordEnabled == value)
                {
                    return;
                }
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
            }
        }

        public bool IsCommentReadOnly
        {
            get
            {
                return _isCommentReadOnly;

            }
            set
            {
                _isCommentReadOnly = value;
                RaisePropertyChanged(() => IsCommentReadOnly);
            }
        }
        public bool IsBuildDateEnabled
        {
            get
            {
                return _isBuildDateEnabled;

            }
            set
            {
                _isBuildDateEnabled = value;
                RaisePropertyChanged(() => IsBuildDateEnabled);
            }
        }

        public bool IsFromLocEnabled
        {
            get
            {
                return _isFromLocEnabled;

            }
            set
            {
                _isFromLocEnabled = value;
                RaisePropertyChanged(() => IsFromLocEnabled);
            }
        }
        public bool IsToLocEnabled
        {
            get
            {
                return _isToLocEnabled;

            }
            set
            {
                _isToLocEnabled = value;
                RaisePropertyChanged(() => IsToLocEnabled);
            }
        }
        public bool IsDepartmentEnabled
        {
            get
            {
                return _isDepartmentEnabled;

            }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

        public bool IsAllowEditingGrid
        {
            get
            {
                return _isDepartmentEnabled;

            }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsAllowEditingGrid);
            }
        }


      
        



        public DateTime BuildDate
        {

            get
            {
                return _buildDate;

            }
            set
            {
                _buildDate = value;
                RaisePropertyChanged(() => BuildDate);
            }
        }

        public DateTime MaxBuildDate
        {

            get
            {
                return _maxBuildDate;

            }
            set
            {
                _maxBuildDate = value;
                RaisePropertyChanged(() => MaxBuildDate);
            }
        }

        public DateTime MinBuildDate
        {

            get
            {
                return _minBuildDate;

            }
            set
            {
                _minBuildDate = value;
                RaisePropertyChanged(() => MinBuildDate);
            }
        }
        public decimal Total
        {

            get
            {
                return _total;

            }
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }
      
        public ObservableCollection<InvTransferDocDTEntity> InvTransferDocDTEntities
        {

            get
            {
                return _invTransferDocDTEntities;

            }
            set
            {
                _invTransferDocDTEntities = value;
                RaisePropertyChanged(() => InvTransferDocDTEntities);
            }
        }
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {

            get
            {
                return _serialNumbersEntities;

            }
            set
            {
                _serialNumbersEntities = value;
                RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }
        /// <summary>
        /// Raised by FocusedGridCell so the view can move the grid cursor to a row and to a column
        /// identified by a field's description text.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public event DlgtFocusedGridCell EventFocussedGridCell;

        /// <summary>
        /// The handler shows the picker and returns true only when a document was chosen;
        /// OpenInvTransfer then reads the picked number and the date range back from the same view
        /// model instance.
        /// </summary>
        public delegate bool DlgtOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel);
        public event DlgtOpenInvDocPickerForm EventOpenInvDocPickerForm;

        /// <summary>
        /// Raised after ValidateGridAddNewIfNeeded appends a blank row so the view can focus that
        /// new last row.
        /// </summary>
        public delegate bool DlgtGridLastRowFocus();
        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        /// <summary>
        /// Hands a serial number picker view model to the view; the handler's return value reports
        /// whether the picker was accepted.
        /// </summary>
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;

        public RelayCommand NewAddFormCommand { get; set; }

        public RelayCommand OpenFormCommand { get; set; }


        public RelayCommand PreviousDocNumberCommand { get; set; }


        public RelayCommand NextDocNumberCommand { get; set; }
        /// <summary>
        /// The location collections are created here because LoadTheForm adds to them rather than
        /// replacing them. LoadTheForm is async void and is not awaited, so the constructor returns
        /// before the lists, department and document number are filled.
        /// </summary>
        public InvTransferViewModel()
        {
            _salesDB = new SalesDB();
             _invTransferDB = new InvTransferDB();
    
            _commonAccessDB = new CommonAccessDB();
            FromLocationList = new ObservableCollection<string>();
            FromLocationDescList = new ObservableCollection<string>();
            ToLocationList = new ObservableCollection<string>();
            NewAddFormCommand = new RelayCommand(NewAddForm);
            OpenFormCommand = new RelayCommand(OpenInvTransfer);

            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);

            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            FileCount = 0;
            LoadTheForm();
        }

        /// <summary>
        /// Loads all lookup data in sequence, then ends with a forced ClearForm so the grid gets
        /// its first blank row only after departments and the default department flag are known.
        /// Any exception is shown in the error dialog and leaves the form partially filled.
        /// </summary>
        public async void LoadTheForm()
        {
            try
            {
                // Only in this mode is the document picker range preset, from one month before the
                // session date to the end of the current year; otherwise both picker dates stay at
                // their defaults until a picker sets them.
                if (SystemVariables.IsHybridApplication)
                {
                    PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1); PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                }
                // A record name starting with "R" is shown with "_ " in front of it; any other
                // name is used unchanged.
                FileRecordMenuText = SystemVariables.PL_NameRecord.StartsWith("R") ? "_ "+ SystemVariables.PL_NameRecord : SystemVariables.PL_NameRecord;
                _nextDocNumber = await _invTransferDB.GetTransferID();

                // Locations come back filtered for the current user name and are copied into a
                // list before iterating.
                var locations = new List<InvLocEntity>(await _invTransferDB.GetInvLocations(CommonProperties.PL_oCurrentUser.UserName));
                foreach (var location in locations)
                {
                    // A location is offered when its count is zero, or when its count is positive
                    // and it carries a user name; a negative count never qualifies. The same
                    // locations go into both the from and to lists, and the description list stays
                    // in the same order as FromLocationList.
                    if (location.LocationCount == 0 || (location.LocationCount > 0 && location.UserName != string.Empty))

                    {
                        FromLocationList.Add(location.LocName);
                        FromLocationDescList.Add(location.Desc);
                        ToLocationList.Add(location.LocName);
                    }
                }
                // The user's default location is preselected on both sides only if it survived the
                // filter above; otherwise nothing is selected.
                SelectedFromLocation = FromLocationList.Contains(CommonProperties.PL_oCurrentUser.DefaultInvLocation) ? CommonProperties.PL_oCurrentUser.DefaultInvLocation : null;
                SelectedToLocation = ToLocationList.Contains(CommonProperties.PL_oCurrentUser.DefaultInvLocation) ? CommonProperties.PL_oCurrentUser.DefaultInvLocation : null;

                var Defaultdepartment = await _salesDB.GetDefaultSalesPersonAndDepartment();
                _isARDefDept = Convert.ToBoolean(Defaultdepartment.ARDefDept);

                // Both branches put "- None -" at index 0, so DepartmentList is never empty and
                // LoadDocument can skip index 0 when matching department codes.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    var dept = await _salesDB.GetDepartmentDescription();
                    DepartmentList = new ObservableCollection<string>(dept);
                    DepartmentList.Insert(0, "- None -");
                }
                else
                {
                    DepartmentList = new ObservableCollection<string>();
                    DepartmentList.Insert(0, "- None -");

                    IsDepartmentVisible = false;
                }
                _defaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                SelectedDepartment = DepartmentList.FirstOrDefault();
                // The serial/lot column is hidden only when no serial or lot types are defined at
                // all.
                var serialLotCount = await _invTransferDB.GetSerialLotTypesCount();
                if (serialLotCount == 0)
                {
                    IsSerialLotVisible = false;
                }
                // Whether the user may edit line amounts comes from the same settings record as
                // the default department flag.
                IsAllowEditingAmount = Defaultdepartment.InvAdjustWHTransferCost;
                MinBuildDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                MaxBuildDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
               
                
                // Forced so no discard prompt is shown, which also matters because the line
                // collection is still null at this point.
                ClearForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Returns false only when the user declines to discard. A non-forced call while
        /// IsRecordEnabled is true needs InvTransferDocDTEntities to be non-null, since it scans it
        /// for typed lines. On success it resets header state, date limits and department, replaces
        /// the grid with one blank row, recalculates the total and fetches the next document
        /// number.
        /// </summary>
        public async Task<bool> ClearForm(bool isForceClear)
        {
            if(IsRecordEnabled && !isForceClear)
            {
                // The prompt appears at most once: the first row with a part number triggers it,
                // any answer other than No stops the scan and continues clearing, and No returns
                // false without touching the form.
                for (int row = 0; row < InvTransferDocDTEntities.Count; row++)
                {
                    if(!string.IsNullOrEmpty(InvTransferDocDTEntities.ElementAt(row).PartNumber))
                    {
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) != System.Windows.Forms.DialogResult.No)
                        {
                            break ;
                        }
                        else
                        {
                            return false;
                        }
                    }
               } 

               
            }
            _journalID = 0;
            _isRecordInProgress = false;
            IsCommentReadOnly = false;
            Comment = string.Empty;
            IsBuildDateEnabled = true;
            _isSNLotCancelled = false;
            // ResetDateCombo sets the range from the system minimum and maximum, and the next two
            // lines then replace it with the earliest and maximum allowed dates from the session
            // settings, so those are the limits the date picker ends up with.
            ResetDateCombo();
            MinBuildDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
            MaxBuildDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
            BuildDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
           
            // Chained assignment: all three header controls are re-enabled together after a locked
            // document.
            IsFromLocEnabled =  IsToLocEnabled = IsDepartmentEnabled = true;

            // When the flag is off, the department chosen before clearing stays selected.
            if (_isARDefDept)
            {
                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                {

                    foreach (var department in DepartmentList)
                    {
                        // The first four characters of each entry are compared with the user's
                        // default department code; entries shorter than four characters, such as a
                        // short placeholder, are skipped. If several entries match, the last one
                        // wins, and if none matches the earlier selection remains.
                        if (department.ToString().Length >= 4 && department.Substring(0, 4) == Convert.ToString(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                        {
                            SelectedDepartment = department;
                        }
                    }
                }
                else if (DepartmentList != null)
                {

                    SelectedDepartment = DepartmentList.FirstOrDefault();
                }
            }
            // A new collection is assigned rather than cleared so the bound grid receives a
            // property change for the whole list.
            InvTransferDocDTEntities = new ObservableCollection<InvTransferDocDTEntity>();
            InvTransferDocDTEntities.Add(new InvTransferDocDTEntity());
            IsAllowEditingGrid = true;
            FocusedGridCell(InvTransferDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.PartNumber, true));
            WarehouseInfo = string.Empty;
            IsRecordEnabled = true;
            // With only the blank row left this sets Total to zero.
            CalcTotals();
            // Awaited last, so DocNumber is briefly stale while the rest of the form is already
            // cleared.
            DocNumber = await GetNextDocNumber();
            Guid temp;

            if (!Guid.TryParse(_tempGuid, out temp))
            {
                _tempGuid = Guid.NewGuid().ToString();
            }

            return true;
        }

        /// <summary>
        /// Sets the date limits to the system-wide minimum and maximum values.
        /// </summary>
        public void ResetDateCombo()
        {
            MinBuildDate = SystemVariables.PL_MinDate;
            MaxBuildDate = SystemVariables.PL_MaxDate;
        }

        /// <summary>
        /// Does nothing when no view has subscribed to EventFocussedGridCell.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }

        }

        /// <summary>
        /// Sums Amount over rows that have a positive LineNumber and a part number. For example,
        /// rows numbered 1 and 2 with amounts 10.50 and 4.25 plus an unnumbered row give a total of
        /// 14.75. On error it shows the dialog and force-clears the form without awaiting.
        /// </summary>
        public void CalcTotals()
        {
            try
            {
                decimal val = 0;

                foreach (var row in InvTransferDocDTEntities)
                {
                    if (row.LineNumber > 0 && !string.IsNullOrEmpty(row.PartNumber))
                    {
                        val += row.Amount;
                    }
                }
                Total = val;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }
        }
        /// <summary>
        /// Asks the data layer for the display number built from the stored transfer ID plus an
        /// optional increment; every caller in this class uses the default increment of zero.
        /// </summary>
        public async Task<string> GetNextDocNumber(long addincrement = 0)
        {
           return await _invTransferDB.GetNextDocNumber(addincrement, _nextDocNumber);
        }

        /// <summary>
        /// Only when the clear was not declined does it refresh the attachment count, keyed by the
        /// temporary GUID that ClearForm guarantees.
        /// </summary>
        public async void NewAddForm()
        {
            if (await ClearForm(false))
            {
                SetAttachedFiles(_tempGuid);
            }

        }
        /// <summary>
        /// Counts attachments stored under the given key with an empty second filter argument. Any
        /// exception is swallowed, so FileCount keeps its previous value when the lookup fails.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
               
              FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "");
               
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Clears first so a declined discard leaves the current entry untouched. The picker is
        /// built for transfer orders and seeded with the last used date range.
        /// </summary>
        public async void OpenInvTransfer()
        {
            if(! await ClearForm(false))
            {
                return;
            }
            var invDocPickerViewModel = new InvDocPickerViewModel(Palladium.Common.Enums.DocTypeToFind.TransferOrder, PickerStartDate, PickerEndDate, true);

            if (EventOpenInvDocPickerForm != null)
            {
                var isPick = EventOpenInvDocPickerForm(invDocPickerViewModel);
                // The dates are copied back before checking the result, so even a cancelled picker
                // remembers the range chosen for the next open.
                PickerStartDate = invDocPickerViewModel.StartDate;
                PickerEndDate = invDocPickerViewModel.EndDate;
                if (!isPick)
                {
                    return;
                }
            }

            // Reached when a document was picked or when no view handles the picker event, in
            // which case the picker's default PickedDocNumber is used. LoadDocument is async void
            // and is not awaited, so the attachment count below is requested while the document is
            // still loading.
            LoadDocument(invDocPickerViewModel.PickedDocNumber);
            SetAttachedFiles(invDocPickerViewModel.PickedDocNumber);
        }

        /// <summary>
        /// Fills the header from the document record, rebuilds the grid from its detail lines,
        /// attaches serial data to serial-type lines, then locks the form. The detail lines are
        /// loaded even when the header lookup returns null. Any error is shown and the form is
        /// force-cleared.
        /// </summary>
        public async void LoadDocument(string docNumber)
        {
            try
            {
                var invtransferDocumentEntity = new InvTransferDocEntity();
                invtransferDocumentEntity = await _invTransferDB.GetInvTransferDocument(docNumber); 
                if (invtransferDocumentEntity != null)
                {
                    // A location the current user cannot see, because it was filtered out in
                    // LoadTheForm, is shown as no selection instead of the stored value.
                    SelectedFromLocation = FromLocationList != null ? (FromLocationList.Contains(invtransferDocumentEntity.FromLocation) ? invtransferDocumentEntity.FromLocation : null) : null;
                    DocNumber = invtransferDocumentEntity.TransferDocID;
                    _tempGuid = invtransferDocumentEntity.TransferDocID;
                    _journalID = invtransferDocumentEntity.JournalID;
                    // The minimum date is lowered only for an older document, so its journal date
                    // can be shown even when it falls before the current lower limit.
                    if(invtransferDocumentEntity.JournalDate < BuildDate)
                    {
                        MinBuildDate = invtransferDocumentEntity.JournalDate;
                    }
                    BuildDate = invtransferDocumentEntity.JournalDate;
                    SelectedToLocation = ToLocationList != null ? (ToLocationList.Contains(invtransferDocumentEntity.ToLocation) ? invtransferDocumentEntity.ToLocation : null) : null;
                    Comment = invtransferDocumentEntity.Comment;
                    Total = invtransferDocumentEntity.Total;
                    if (invtransferDocumentEntity.Department != null)
                    {
                        if (DepartmentList != null)
                        {
                            // Starts at 1 to skip the "- None -" entry and matches the stored
                            // department code against the first four characters of each
                            // description; the last matching entry is selected.
                            for (int row = 1; row < DepartmentList.Count; row++)
                            {
                                if (DepartmentList[row].Substring(0, 4) == invtransferDocumentEntity.Department.ToString())
                                {
                                    SelectedDepartment = DepartmentList[row];
                                }
                            }
                        }
                    }
                    else
                    {
                        // A document without a department selects the first entry, which is "-
                        // None -".
                        if (DepartmentList != null)
                            SelectedDepartment = DepartmentList.First();
                    }
                }

                InvTransferDocDTEntities = new ObservableCollection<InvTransferDocDTEntity>();
                var invDocDTEntityList =
                    new List<InvTransferDocDTEntity>(await _invTransferDB.GetInvTransferDTDocument(docNumber)).ToList();
                if (invDocDTEntityList != null)
                {
                    foreach (var invDocDTEntity in invDocDTEntityList)
                    {
                        var invtransferDocDTEntity = new InvTransferDocDTEntity();
                        invtransferDocDTEntity.PartNumber = invDocDTEntity.PartNumber;
                        invtransferDocDTEntity.Qty = invDocDTEntity.Qty;
                        invtransferDocDTEntity.Description = invDocDTEntity.Description;
                        invtransferDocDTEntity.UnitCost = invDocDTEntity.UnitCost;
                        invtransferDocDTEntity.Amount = invDocDTEntity.Amount;
                        invtransferDocDTEntity.IsSerialType = invDocDTEntity.IsSerialType;
                     
                        // A line is treated as serial-type only when both the serial flag and the
                        // method flag are set; this overrides the copy made just above.
                        if(invDocDTEntity.IsSerialType && invDocDTEntity.IsMethod)
                        {
                            invtransferDocDTEntity.IsSerialType = invDocDTEntity.IsSerialType;
                        }
                        else
                        {
                            invtransferDocDTEntity.IsSerialType = false;
                        }
                        InvTransferDocDTEntities.Add(invtransferDocDTEntity);
                     

                    }
                }

        

                // Serial data is fetched by document number and row + 1, so the query assumes
                // detail lines are numbered from 1 in the same order as the grid rows.
                for (int row = 0; row < InvTransferDocDTEntities.Count; row++)
                {
                    if (InvTransferDocDTEntities.ElementAt(row).IsSerialType)
                    {
                        var serialNumbersEntites = new List<SerialNumberEntity>(await _invTransferDB.GetInvTransferDocSerialDataByDocNumber(docNumber, row + 1));
                        
                        _serialNumbers = new List<SerialNumberEntity>();
                        foreach (var entity in serialNumbersEntites)
                        {
                            var serialNumberEntity = new SerialNumberEntity();
                            serialNumberEntity.LineNumber = row + 1;
                            serialNumberEntity.SerialNumber = entity.SerialNumber;
                            serialNumberEntity.Quantity = entity.Quantity;
                            serialNumberEntity.Unit = entity.Unit;
                            serialNumberEntity.IsExpiryDateExists = entity.IsExpiryDateExists;
                            if (entity.IsExpiryDateExists)
                            {
                                serialNumberEntity.ExpiryDate = entity.ExpiryDate;
                            }
                            serialNumberEntity.SerialLotType = entity.SerialLotType;
                            serialNumberEntity.IsDimensionExists = entity.IsDimensionExists;
                            serialNumberEntity.Dimension = entity.Dimension;
                            _serialNumbers.Add(serialNumberEntity);
                        }
                        // A serial-type line with any stored serial records shows "Assigned"; one
                        // with none shows "Unassigned".
                        if (_serialNumbers.Count > 0)
                        {
                            InvTransferDocDTEntities.ElementAt(row).UserSerialData = _serialNumbers;
                            InvTransferDocDTEntities.ElementAt(row).SerialLotType = "Assigned";
                        }
                        else if (InvTransferDocDTEntities.ElementAt(row).IsSerialType)
                        {
                            InvTransferDocDTEntities.ElementAt(row).SerialLotType = "Unassigned";
                        }
                    }

                }

                // Loaded transfers are view-only; setting IsRecordEnabled false here also means
                // the next ClearForm(false) clears without asking.
                LockDownAfterRecord();
                if (InvTransferDocDTEntities.Count > 0)
                {
                    FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.PartNumber, true));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }
        }
        /// <summary>
        /// Makes the comment read-only and disables the date, locations, department, grid editing
        /// and record flags in one chained assignment.
        /// </summary>
        public void LockDownAfterRecord()
        {
            IsCommentReadOnly = true;
            IsBuildDateEnabled = IsFromLocEnabled = IsToLocEnabled = IsDepartmentEnabled = IsAllowEditingGrid  =  IsRecordEnabled =  false;
        }
        private void NavigatePreviousDocNumber()
        {
            Navigate(true);
        }

        private void NavigateNextDocNumber()
        {
            Navigate(false);
        }


        /// <summary>
        /// Navigates to the neighbouring transfer document in the given direction. Any exception,
        /// including a failed lookup when no further document exists, ends in the information
        /// message instead of the error dialog.
        /// </summary>
        private async void Navigate(bool isPrevious)
        {
            try
            {
                var navigatedDocNumber = string.Empty;
                // The neighbour is looked up before clearing because ClearForm replaces DocNumber
                // with the next new number, which would lose the starting point.
                navigatedDocNumber = await _invTransferDB.NavigateDocumentByNumberInvTransfer(DocNumber, isPrevious);
                if (!await ClearForm(false))
                {
                    return;
                }
                LoadDocument(navigatedDocNumber);
                // The attachment count is keyed by the navigated document number, which
                // LoadDocument also stores in _tempGuid.
                SetAttachedFiles(navigatedDocNumber);
            }
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.NoFurtherDocumentMessage, "Inventory Transfer"), SystemVariables.ApplicationProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        /// <summary>
        /// Appends a blank row only when every existing row has both a part number and a non-zero
        /// quantity, so at most one incomplete row exists at a time; it returns at the first
        /// incomplete row it finds.
        /// </summary>
        public void ValidateGridAddNewIfNeeded()
        {
            for (int row = 0; row < InvTransferDocDTEntities.Count; row++)
            {
                if (string.IsNullOrEmpty(InvTransferDocDTEntities.ElementAt(row).PartNumber) || InvTransferDocDTEntities.ElementAt(row).Qty == 0)
                {
                    return;
                }
            }

            InvTransferDocDTEntities.Add(new InvTransferDocDTEntity());
            if (EventGridLastrowFocus != null)
            {
                EventGridLastrowFocus();
            }
        }

        /// <summary>
        /// Handles a finished cell edit for the named field on the given row, then recalculates
        /// that row's Amount from quantity and unit cost for every field except Amount itself.
        /// isCancelAssign skips the serial checks after a quantity edit, and isSerialLot suppresses
        /// the quantity mismatch warning. Errors show the dialog, blank the row and focus its Qty
        /// cell.
        /// </summary>
        public async void GridAfterEdit(string fieldName, int row, bool isCancelAssign = false, bool isSerialLot = false)
        {
            _autoSearch = string.Empty;
            try
            {
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.PartNumber, true)) == 0)
                {
                    string code = InvTransferDocDTEntities.ElementAt(row).PartNumber;
                    
                    // The row is replaced with a fresh entity before the lookup, so the old
                    // description, cost and serial data are dropped whatever the outcome.
                    InvTransferDocDTEntities[row] = new InvTransferDocDTEntity();
                    
                    // An emptied part cell just clears the row and refreshes the total.
                    if (string.IsNullOrEmpty(code))
                    {
                        CalcTotals();
                        return;
                    }
                    
                    try
                    {
                        string part = string.Empty;

                        // The lookup uses both selected locations, so changing a location
                        // afterwards does not refresh lines that were already entered.
                        _invList = await _invTransferDB.GetInventoryDataInvTransfer(code, SelectedFromLocation, SelectedToLocation);

                        decimal priceToUse;

                        if (_invList != null)

                        {
                            // An inactive part is rejected with the not-active warning and the row
                            // is left blank with focus on its part cell.
                            if (_invList.IsInactive)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ToLocationNotActive, code), SystemVariables.ApplicationProductName,
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                InvTransferDocDTEntities[row] = new InvTransferDocDTEntity();
                                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.PartNumber, true));
                                return;
                            }

                            InvTransferDocDTEntities.ElementAt(row).PartNumber = _invList.PartNumber;
                            part = _invList.PartNumber;
                            InvTransferDocDTEntities.ElementAt(row).Qty = 1;
                            InvTransferDocDTEntities.ElementAt(row).Description = _invList.Desc;
                            // As in LoadDocument, the line is serial-type only when both flags are
                            // set, and only then is it marked "Unassigned" for serial entry.
                            if (_invList.IsSerialType & _invList.IsMethod)
                            {
                                InvTransferDocDTEntities.ElementAt(row).SerialLotType = "Unassigned";
                                InvTransferDocDTEntities.ElementAt(row).IsSerialType = _invList.IsSerialType;
                            }
                            else
                            {
                                InvTransferDocDTEntities.ElementAt(row).IsSerialType = false;
                            }

                            InvTransferDocDTEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;
                            // Fallback unit cost is the last purchase price per unit divided by
                            // the buy-to-stock factor, rounded to 4 places; for example 12.00
                            // divided by 12 gives 1.0000. A zero factor throws, and the outer
                            // handler then shows the error and blanks the row.
                            priceToUse = Math.Round(_invList.LastPPUnit / _invList.BuyToStock, 4);
                        }
                        else
                        {
                            // An unknown code clears the row, keeps the typed code in _autoSearch
                            // and hands over to the inventory picker.
                            InvTransferDocDTEntities[row] = new InvTransferDocDTEntity();
                            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.PartNumber, true));
                            _autoSearch = code;
                            PickInventory();
                            return;
                        }

                        InvTransferDocDTEntities.ElementAt(row).UserSerialData = null;
                        // Location-specific stock data is read only for the from location, since
                        // cost follows the source of the transfer.
                        _invExtList = await _invTransferDB.GetInventoryExtData(part, SelectedFromLocation);

                        if (_invExtList != null)
                        {
                            decimal loc_OnHand = _invExtList.OnHand;
                            // With no stock on hand the fallback price is used; otherwise the
                            // average cost is value divided by quantity on hand, rounded to 4
                            // places, for example 250 divided by 8 gives 31.2500. If no extension
                            // record exists, UnitCost keeps the fresh entity's value.
                            if (loc_OnHand <= 0)
                            {
                                InvTransferDocDTEntities.ElementAt(row).UnitCost = priceToUse;
                            }
                            else
                            {
                                InvTransferDocDTEntities.ElementAt(row).UnitCost = Math.Round(_invExtList.Value / loc_OnHand, 4);
                            }
                        }
                        // Quantity was just set to 1, so the amount starts equal to the unit cost;
                        // the final block below recalculates it rounded to 2 places.
                        InvTransferDocDTEntities.ElementAt(row).Amount = InvTransferDocDTEntities.ElementAt(row).UnitCost;
                       
                        if (InvTransferDocDTEntities.ElementAt(row).IsSerialDimension)
                        {
                            RefreshSerialNumbers(row);
                        }
                        ValidateGridAddNewIfNeeded();
                    }
                    catch (Exception ex)
                    {
                        throw (ex);
                    }
                }

                // A zero quantity becomes 1 and a negative one is made positive before rounding to
                // 4 places, so -2.5 becomes 2.5.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.Qty, true)) == 0)
                {
                    if (InvTransferDocDTEntities.ElementAt(row).Qty == 0)
                        InvTransferDocDTEntities.ElementAt(row).Qty = 1;

                    if (InvTransferDocDTEntities.ElementAt(row).Qty < 0)
                        InvTransferDocDTEntities.ElementAt(row).Qty = InvTransferDocDTEntities.ElementAt(row).Qty * -1;

                    InvTransferDocDTEntities.ElementAt(row).Qty = Math.Round(InvTransferDocDTEntities.ElementAt(row).Qty, 4);
                    // Serial checks run only for serial-type lines and not when the caller is
                    // cancelling an assignment.
                    if (!isCancelAssign && InvTransferDocDTEntities.ElementAt(row).IsSerialType)
                    {
                        List<SerialNumberEntity> serialNumList = new List<SerialNumberEntity>();
                        serialNumList = InvTransferDocDTEntities.ElementAt(row).UserSerialData;
                        if (serialNumList != null)
                        {
                            var serialAssignQty = serialNumList.Sum(s=> s.Quantity);
                            // When serials were already assigned and their summed quantity differs
                            // from the new line quantity, the user is warned and the serial entry
                            // is refreshed; for example, quantity 5 against 3 assigned gives the
                            // increased warning. A line with no serial data at all goes straight
                            // to the refresh.
                            if (!isSerialLot && serialAssignQty > 0 && InvTransferDocDTEntities.ElementAt(row).Qty != serialAssignQty)
                            {
                                if(InvTransferDocDTEntities.ElementAt(row).Qty > serialAssignQty)
                                {
                                  System.Windows.Forms.MessageBox.Show(SystemVariables.QuantityIncreasedMessage, SystemVariables.ApplicationProductName,
                                               MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                } 
                                else if(InvTransferDocDTEntities.ElementAt(row).Qty < serialAssignQty)
                                {
                                    System.Windows.Forms.MessageBox.Show(SystemVariables.QuantityDecreasedMessage, SystemVariables.ApplicationProductName,
                                               MessageBoxButtons.OK, MessageBoxIcon.Warning);

                                }
                                RefreshSerialNumbers(row);
                            }
                        }
                        else
                        {
                            RefreshSerialNumbers(row);
                        }
                    }
                }

                // A negative unit cost is made positive; zero stays zero.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.UnitCost, true)) == 0)
                {
                    if (InvTransferDocDTEntities.ElementAt(row).UnitCost <= 0)
                        InvTransferDocDTEntities.ElementAt(row).UnitCost = InvTransferDocDTEntities.ElementAt(row).UnitCost * -1;
                }

                // An edited amount is made positive and then drives the unit cost, rounded to 4
                // places; for example an amount of 10 over a quantity of 3 gives 3.3333. A zero
                // quantity throws on division and the catch sets the unit cost to 0.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.Amount, true)) == 0)
                {
                    if (InvTransferDocDTEntities.ElementAt(row).Amount <= 0)
                        InvTransferDocDTEntities.ElementAt(row).Amount = InvTransferDocDTEntities.ElementAt(row).Amount * -1;

                    try
                    {
                        InvTransferDocDTEntities.ElementAt(row).UnitCost =
                                   Math.Round(InvTransferDocDTEntities.ElementAt(row).Amount / InvTransferDocDTEntities.ElementAt(row).Qty,4);
                    }
                    catch (Exception)
                    {
                        InvTransferDocDTEntities.ElementAt(row).UnitCost = 0;
                    }
                }

                // Runs after every branch above except an Amount edit, so a part, quantity or unit
                // cost change always recomputes the amount; for example quantity 3 at 3.3333 gives
                // 9.9999, stored as 10.00 after rounding to 2 places.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.Amount, true)) != 0)
                {
                    InvTransferDocDTEntities.ElementAt(row).Amount =
                             Math.Round(InvTransferDocDTEntities.ElementAt(row).Qty * InvTransferDocDTEntities.ElementAt(row).UnitCost,2);
                }




            }
            catch (Exception ex)
            {
                // The row is replaced with a blank entity, so a failed edit discards that whole
                // line rather than just the edited cell.
                ErrorDialog.ShowDialog(ex);
                InvTransferDocDTEntities[row] = new InvTransferDocDTEntity();
                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(InvTransferFieldName.Qty, true));
            }
        }

        public void RefreshSerialNumbers(int row)
        {
           
        }

        public void PickInventory()
        {

        }

    }
}
