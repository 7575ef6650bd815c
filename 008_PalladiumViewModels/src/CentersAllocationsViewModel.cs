/*
 * Drives the window that splits each line of one journal entry across cost centers, either one
 * line at a time (Whole) or with one shared percentage list applied to every line
 * (Proportionally). LoadTheForm reads the journal lines and any saved allocations through
 * CenterAllocationDB. It keeps a Centers model in _centers alongside the bindable grid
 * collections, and selecting a line copies that line's allocations into AllocationList.
 * PickCenter, AfterEditAmount, AfterEditPercent and DeleteAllocation recompute amounts or
 * percents, store the rows back into _centers and refresh the totals. Record turns the model into
 * debit or credit rows and saves them, and Remove deletes saved ones. The picker, closing and row
 * focus are handed to the view through events.
 */
namespace Palladium.ViewModels
{
    using Palladium.CustomControls;
    using GalaSoft.MvvmLight.CommandWpf;
    using Palladium.Common.Helpers;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Text;
    using System.Windows;
    using System.Collections.Concurrent;
    using System.Threading.Tasks;
    using System.Windows.Threading;

    /// <summary>
    /// Provides methods to manage center allocations
    /// </summary>
    public class CentersAllocationsViewModel : BaseViewModel
    {
        #region Variables
        /// <summary>
        /// Created in the constructor; every database read and write in this class goes through it,
        /// and each call passes the journal entry and the last-year flag.
        /// </summary>
        private CenterAllocationDB _centersAllocDB;
        private long _journalEntry;
        /// <summary>
        /// Also passed to the picker event.
        /// </summary>
        private bool _isUseLastYear;                // Keep track of form open type
        /// <summary>
        /// Set from the constructor's full-allocation argument and cleared when loading fails or a
        /// record succeeds. It decides whether Remove reloads or closes, and whether BeforeClose
        /// insists on a complete allocation.
        /// </summary>
        private bool _isCenterAllocFull;            // Keep track of allocated type
        /// <summary>
        /// Taken from the constructor's last argument and read only by
        /// CheckAllocatedFull_LoadAllocation.
        /// </summary>
        private bool _isCenterCalledByAuto;
        /// <summary>
        /// In-memory model of the journal lines and their center allocations. It is rebuilt by
        /// LoadTheForm and CheckAllocatedFull_LoadAllocation, edited through SaveFormToObject and
        /// Record, and read when Record builds the rows to save.
        /// </summary>
        private Centers _centers;
        /// <summary>
        /// Set only by Adjust and passed to RecordCenters, so the repository learns whether the
        /// save follows an Adjust.
        /// </summary>
        private bool _isAdjusting;
        /// <summary>
        /// Public so the picker handler can write the chosen center's description and ID.
        /// OpenPickCenterForm clears both before raising the event, and PickCenter reads them
        /// afterwards.
        /// </summary>
        public string PickedCenters;
        public Guid? PickedCenterID;
        #endregion

        #region Command

        /// <summary>
        ///     This property holds the adjust button and calls the operation that is needed.
        /// </summary>
        public RelayCommand AdjustCommand { get; set; }

        /// <summary>
        ///     This property holds the record button and calls the operation that is needed.
        /// </summary>
        public RelayCommand RecordCommand { get; set; }

        /// <summary>
        ///     This property holds the remove button and calls the operation that is needed.
        /// </summary>
        public RelayCommand RemoveCommand { get; set; }

        /// <summary>
        ///     This property holds the pick center button and calls the operation that is needed.
        /// </summary>
        public RelayCommand PickCenterCommand { get; set; }

        /// <summary>
        ///     This property holds the delete allocation button and calls the operation that is needed.
        /// </summary>
        public RelayCommand DeleteAllocationCommand { get; set; }

        /// <summary>
        ///     This property holds the close button and calls the operation that is needed.
        /// </summary>
        public RelayCommand CloseFormCommand { get; set; }
        #endregion

        #region Events

        /// <summary>
        ///     This object is used to create an event for opening the centers picker.
        /// </summary>
        public event DlgtOpenCentersPickerForm EventOpenCentersPickerForm;

        /// <summary>
        ///     This object is used to create an event for the Close operation.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        ///     This object is used to create an event for focusing a grid row.
        /// </summary>
        public event DlgtFocusedGridCell EventFocussedGridCell;
        #endregion

        #region properties
        private ObservableCollection<string> _allocationTypesList;
        /// <summary>
        /// Filled once in the constructor with the descriptions of every CentersAllocationType
        /// value. The selected type is compared against these description strings throughout the
        /// class.
        /// </summary>
        public ObservableCollection<string> AllocationTypesList
        {
            get { return _allocationTypesList; }
            set { _allocationTypesList = value; RaisePropertyChanged(() => this.AllocationTypesList); }
        }

        private string _selectedAllocationType;
        /// <summary>
        /// Assigning this also reapplies the form's enable flags through ChangeSelectedAllocation,
        /// so it is not a plain data change.
        /// </summary>
        public string SelectedAllocationType
        {
            get { return _selectedAllocationType; }
            set
            {
                _selectedAllocationType = value;
                RaisePropertyChanged(() => this.SelectedAllocationType);

                ChangeSelectedAllocation();
            }
        }

        private ObservableCollection<CenterLinesEntity> _centerLinesList;
        /// <summary>
        /// Grid rows for the journal lines, built by LoadTheForm in parallel with the CenterLines
        /// objects in _centers and matched to them by JournalLineNo.
        /// </summary>
        public ObservableCollection<CenterLinesEntity> CenterLinesList
        {
            get { return _centerLinesList; }
            set { _centerLinesList = value; RaisePropertyChanged(() => this.CenterLinesList); }
        }
        private CenterLinesEntity _selectedCenterLines;
        /// <summary>
        /// Changing the selected journal line reloads AllocationList from that line's allocations
        /// in _centers through ChangeSelectedJournal.
        /// </summary>
        public CenterLinesEntity SelectedCenterLine
        {
            get { return _selectedCenterLines; }
            set
            {
                _selectedCenterLines = value;
                RaisePropertyChanged(() => this.SelectedCenterLine);

                ChangeSelectedJournal();
            }
        }

        private ObservableCollection<CenterLineEntity> _allocationList;
        /// <summary>
        /// Assigning this recomputes the totals through CalcForm, which sums the new list straight
        /// away.
        /// </summary>
        public ObservableCollection<CenterLineEntity> AllocationList
        {
            get { return _allocationList; }
            set { _allocationList = value; RaisePropertyChanged(() => this.AllocationList); CalcForm(); }
        }
        private CenterLineEntity _selectedAllocation;
        /// <summary>
        /// This is the row that PickCenter writes the picked center into and that the two
        /// after-edit methods recalculate. AfterEditPercent returns early when it is null.
        /// </summary>
        public CenterLineEntity SelectedAllocation
        {
            get { return _selectedAllocation; }
            set
            {
                _selectedAllocation = value;
                RaisePropertyChanged(() => this.SelectedAllocation);
            }
        }

        /// <summary>
        /// Journal Entry 
        /// </summary>
        public long JournalEntry
        {
            get { return _journalEntry; }
            set
            {
                _journalEntry = value;
                RaisePropertyChanged(() => this.JournalEntry);
            }
        }

        private decimal _totalPercentLabel;
        /// <summary>
        /// Text view of the summed percent. The setter parses with Convert.ToDecimal under the
        /// current culture, and the getter formats with grouping and two decimals, so a stored
        /// 1234.5 reads back as 1,234.50. Record compares the underlying decimal, not this text.
        /// </summary>
        public string TotalPercentLabel
        {
            get { return _totalPercentLabel.ToString("#,##0.00"); }
            set
            {
                _totalPercentLabel = Convert.ToDecimal(value);
                RaisePropertyChanged(() => this.TotalPercentLabel);
            }
        }

        private decimal _totalAmount;
        /// <summary>
        /// Uses the same string-over-decimal pattern as TotalPercentLabel. CalcForm only updates it
        /// under Whole when a journal line is selected.
        /// </summary>
        public string TotalAmount
        {
            get { return _totalAmount.ToString("#,##0.00"); }
            set
            {
                _totalAmount = Convert.ToDecimal(value);
                RaisePropertyChanged(() => this.TotalAmount);
            }
        }

        private bool _showAdjustRemove;
        /// <summary>
        /// True in adjust mode, when saved allocations exist and are shown read-only.
        /// </summary>
        public bool ShowAdjustRemove
        {
            get { return _showAdjustRemove; }
            set
            {
                _showAdjustRemove = value;
                RaisePropertyChanged(() => this.ShowAdjustRemove);
            }
        }

        private bool _showRecord;
        /// <summary>
        /// True while allocations can be entered. ValidateGridAddNewIfNeeded adds blank rows only
        /// in this state, and Remove does nothing in it.
        /// </summary>
        public bool ShowRecord
        {
            get { return _showRecord; }
            set
            {
                _showRecord = value;
                RaisePropertyChanged(() => this.ShowRecord);
            }
        }

        private bool _allowEditingAllocation;
        public bool AllowEditingAllocation
        {
            get { return _allowEditingAllocation; }
            set
            {
                // Whatever is assigned, the flag is forced to false when no journal line is
                // selected under Whole, because in that mode the grid holds a single line's
                // allocations and there is none to hold.
                _allowEditingAllocation = SelectedCenterLine == null 
                    && SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole) 
                    ? false : value;
                RaisePropertyChanged(() => this.AllowEditingAllocation);
            }
        }

        private bool _allowEditingAllocationAmount;
        public bool AllowEditingAllocationAmount
        {
            get { return _allowEditingAllocationAmount; }
            set
            {
                _allowEditingAllocationAmount = value;
                RaisePropertyChanged(() => this.AllowEditingAllocationAmount);
            }
        }

        private bool _enableJournals;
        public bool EnableJournals
        {
            get { return _enableJournals; }
            set { _enableJournals = value; RaisePropertyChanged(() => this.EnableJournals); }
        }

        /// <summary>
        /// Starts true; ChangeSelectedAllocation turns it off for the Proportionally type.
        /// </summary>
        private bool _showTotal = true;
        public bool ShowTotal
        {
            get { return _showTotal; }
            set { _showTotal = value; RaisePropertyChanged(() => this.ShowTotal); }
        }

        private bool _enableAllocMethod;
        /// <summary>
        /// In this class it is only ever set to false, by ChangeSelectedAllocation.
        /// </summary>
        public bool EnableAllocMethod
        {
            get { return _enableAllocMethod; }
            set { _enableAllocMethod = value; RaisePropertyChanged(() => this.EnableAllocMethod); }
        }
        #endregion

        #region CentersAllocationsViewModel Constructor

        /// <summary>
        /// Stores the flags and wires the commands; loading data is left to LoadTheForm or
        /// CheckAllocatedFull_LoadAllocation.
        /// </summary>
        public CentersAllocationsViewModel(long journalEntry, bool isUseLastYear, bool isFullCenterAllocation, bool isSupressNothingToDoMessages)
        {
            this._journalEntry = journalEntry;
            this._isUseLastYear = isUseLastYear;
            this._isCenterAllocFull = isFullCenterAllocation;
            this._isCenterCalledByAuto = isSupressNothingToDoMessages;

            AdjustCommand = new RelayCommand(Adjust);
            RecordCommand = new RelayCommand(Record);
            RemoveCommand = new RelayCommand(Remove);
            PickCenterCommand = new RelayCommand(() => PickCenter());
            DeleteAllocationCommand = new RelayCommand(() => DeleteAllocation());
            CloseFormCommand = new RelayCommand(CloseForm);

            this._centersAllocDB = new CenterAllocationDB();
            // Selecting Whole here runs ChangeSelectedAllocation. With no journal line selected
            // yet, AllowEditingAllocation ends up false.
            GetAllocationTypesList();
        }
        #endregion

        #region Private Methods

        /// <summary>
        ///     This method is used to launch the centers picker form.
        /// </summary>
        private bool OpenPickCenterForm(string gLNumber)
        {
            // Both are cleared first so that a handler which does not set them leaves null rather
            // than the previous pick.
            PickedCenters = null;
            PickedCenterID = null;
            // With no subscriber this returns false, and PickCenter then stops.
            return (EventOpenCentersPickerForm != null && EventOpenCentersPickerForm(_isUseLastYear, gLNumber));
        }

        /// <summary>
        /// Close form
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null) EventCloseForm();
        }

        private void GetAllocationTypesList()
        {
            try
            {
                AllocationTypesList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CentersAllocationType>());
                SelectedAllocationType = CommonFunctions.GetDescription(CentersAllocationType.Whole);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Rebuilds the form from the database. Each journal line becomes both a CenterLines in
        /// _centers and a CenterLinesEntity in the grid, with the line's amount placed in the field
        /// for its account type. If there are no lines, a line has an unsupported type or the query
        /// fails, it shows the error, clears _isCenterAllocFull and returns false.
        /// </summary>
        public async Task<bool> LoadTheForm()
        {
            try
            {
                _centers = new Centers();

                _centers.CenterLinesList = new List<CenterLines>();

                CenterLinesList = new ObservableCollection<CenterLinesEntity>();
                JournalEntry = this._journalEntry;

                ShowAdjustRemove = false;
                ShowRecord = true;
                AllowEditingAllocation = false;

                var centerLinesList = new List<CenterLinesEntity>(await _centersAllocDB.GetCentersJournalData(this._journalEntry, this._isUseLastYear));

                // Validate
                if (centerLinesList.Count == 0)
                {
                    throw new CentersAllocationException(ExceptionMessage.CenterAllocatableAnmountNotExist);
                }

                foreach (var row in centerLinesList)
                {
                    var newCenterLine = new CenterLines
                    {
                        JournalLineNo = row.JournalLineNo,
                        AcctNumber = row.AcctNumber,
                        AcctDescription = row.AcctDescription,

                        AccountType = (AccountTypeEnum)row.AccountType
                    };

                    var newCenterLinesEntity = new CenterLinesEntity
                    {
                        JournalLineNo = row.JournalLineNo,
                        AcctNumber = row.AcctNumber,
                        AcctDescription = row.AcctDescription,

                        AccountType = row.AccountType
                    };

                    // The account type picks which amount field receives the row's Amount; an
                    // Expense row of 500 sets only Expense to 500. For Liability the grid entity
                    // stores the amount in Asset, which is where GetTotalAmount reads it for both
                    // Asset and Liability.
                    switch ((AccountTypeEnum)row.AccountType)
                    {
                        case AccountTypeEnum.Revenue:
                            newCenterLine.Revenue = row.Amount;
                            newCenterLinesEntity.Revenue = row.Amount;

                            break;
                        case AccountTypeEnum.Expense:
                            newCenterLine.Expense = row.Amount;
                            newCenterLinesEntity.Expense = row.Amount;

                            break;
                        case AccountTypeEnum.Asset:
                            newCenterLine.Asset = row.Amount;
                            newCenterLinesEntity.Asset = row.Amount;

                            break;
                        case AccountTypeEnum.Liability:
                            newCenterLine.Liability = row.Amount;
                            newCenterLinesEntity.Asset = row.Amount;

                            break;

                        default:
                            // Any other account type aborts the whole load; the catch shows the
                            // error and returns false.
                            throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.CentersInvalidAcctType);
                    }

                    CenterLinesList.Add(newCenterLinesEntity);
                    _centers.CenterLinesList.Add(newCenterLine);
                }

                // Get centers that are already allocated
                GetAllocatedTransaction();

                // GetAllocatedTransaction is async void and is not awaited. This true is therefore
                // returned once the journal lines are in place, possibly before the saved
                // allocations arrive, and errors in that call are handled there.
                return true;
            }
            catch (Exception ex)
            {
                _isCenterAllocFull = false;

                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

        /// <summary>
        /// Loads the journal's saved allocations. With none, the form stays in record mode; with
        /// some, SetCenters attaches them to _centers and the form switches to adjust mode. In both
        /// cases Whole and the first journal line are then selected, which loads that line's
        /// allocations into AllocationList.
        /// </summary>
        async private void GetAllocatedTransaction()
        {
            try
            {
                var allocatedCenters = new List<CentersPartialEntity>(await _centersAllocDB.GetCentersAllocatedTransaction(this._journalEntry, this._isUseLastYear));
                

                // Validate
                if (allocatedCenters.Count == 0)
                {
                    ShowAdjustRemove = false;

                    if (CenterLinesList != null)
                    {
                        if (CenterLinesList.Count > 0)
                        {
                            // The type is set before the line because ChangeSelectedJournal and
                            // CalcForm, which the line assignment triggers, read the type.
                            SelectedAllocationType = CommonFunctions.GetDescription(CentersAllocationType.Whole);
                            SelectedCenterLine = CenterLinesList.FirstOrDefault();
                        }                        
                    }
                }
                else
                {
                    // SetCenters must run before the first line is selected below; otherwise
                    // ChangeSelectedJournal would copy a line with no allocations attached.
                    SetCenters(allocatedCenters);
                    ShowRecord = false;
                    ShowAdjustRemove = true;
                    AllowEditingAllocation = false;

                    if (CenterLinesList != null)
                    {
                        if (CenterLinesList.Count > 0)
                        {
                            SelectedAllocationType = CommonFunctions.GetDescription(CentersAllocationType.Whole);
                            SelectedCenterLine = CenterLinesList.FirstOrDefault();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure drops full-allocation mode, shows the error and closes the form.
                _isCenterAllocFull = false;
                ErrorDialog.ShowDialog(ex);
                CloseForm();
            }
        }

       /// <summary>
       /// Attaches each saved allocation to its journal line in _centers. The center description is
       /// built from the non-empty levels, and the percent is derived from the line amount.
       /// </summary>
       private void SetCenters(List<CentersPartialEntity> allocatedCenters)
        {
            try
            {
                CenterLineEntity newEntity;
                StringBuilder sb;
                decimal accountTypeAmount;


                foreach (var row in allocatedCenters)
                {
                    newEntity = new CenterLineEntity();

                    sb = new StringBuilder();
                    // Levels are joined with backslashes and empty levels are skipped; Level1 A,
                    // Level2 B, an empty Level3 and Level4 D give A\B\D.
                    sb.Append(row.Level1);

                    if (!String.IsNullOrEmpty(row.Level2))
                    {
                        sb.Append("\\");
                        sb.Append(row.Level2);
                    }

                    if (!String.IsNullOrEmpty(row.Level3))
                    {
                        sb.Append("\\");
                        sb.Append(row.Level3);
                    }

                    if (!String.IsNullOrEmpty(row.Level4))
                    {
                        sb.Append("\\");
                        sb.Append(row.Level4);
                    }

                    if (!String.IsNullOrEmpty(row.Level5))
                    {
                        sb.Append("\\");
                        sb.Append(row.Level5);
                    }

                    newEntity.CenterDesc = sb.ToString();
                    newEntity.Amount = row.Amount;

                    // The saved row's LineNumber is matched to a journal line in _centers, so
                    // _centers must already hold the journal lines.
                    var selectedJournal = this._centers.LineByJournal(row.LineNumber);

                    switch (selectedJournal.AccountType)
                    {
                        case AccountTypeEnum.Revenue:
                            accountTypeAmount = selectedJournal.Revenue;
                            break;
                        case AccountTypeEnum.Expense:
                            accountTypeAmount = selectedJournal.Expense;
                            break;
                        case AccountTypeEnum.Asset:
                            accountTypeAmount = selectedJournal.Asset;
                            break;
                        case AccountTypeEnum.Liability:
                            accountTypeAmount = selectedJournal.Liability;
                            break;

                        default:
                            accountTypeAmount = decimal.Zero;
                            break;
                    }

                    // Math.Round with no digits argument gives a whole percent and rounds
                    // midpoints to even; 333.33 of 1,000.00 is 33.333 and is stored as 33. A zero
                    // line amount, which includes the default branch, makes the decimal division
                    // throw DivideByZeroException, and that exception reaches the caller.
                    newEntity.Percent = Math.Round(newEntity.Amount / accountTypeAmount * 100);
                    newEntity.CenterID = row.CenterID;

                    selectedJournal.Add(newEntity);

                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Switches from adjust mode back to record mode so the saved allocations can be edited. It
        /// sets the flag that RecordCenters receives and offers a blank row for a new center.
        /// </summary>
        private void Adjust()
        {
            ShowAdjustRemove = false;
            ShowRecord = true;

            AllowEditingAllocation = true;

            _isAdjusting = true;

            ValidateGridAddNewIfNeeded();
        }

        #region Validations

        /// <summary>
        /// Adds a blank row only when every existing row has a center and a nonzero percent, and
        /// under Whole also a nonzero amount. Because a blank row has no center, repeated calls
        /// never add a second one, and an empty list gets one row.
        /// </summary>
        private void ValidateGridAddNewIfNeeded()
        {
            try
            {
                // In adjust mode the grid is read-only, so no blank row is offered.
                if (!ShowRecord) return;

                // check if any row is filled incompletely
                if (AllocationList.Any(a => string.IsNullOrEmpty(a.CenterDesc) || a.Percent == decimal.Zero))
                    return;

                if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole))
                {
                    // check if any row is filled incompletely
                    if (AllocationList.Any(a => a.Amount == decimal.Zero))
                        return;
                }

                AllocationList.Add(new CenterLineEntity());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        /// <summary>
        ///     This method is used to remove all the center allocations of the journal entry.
        /// </summary>
        private async void Remove()
        {
            try
            {
                // Only saved allocations can be removed, which is the adjust state where
                // ShowRecord is false.
                if (ShowRecord) return;

                if (MessageBox.Show(SystemVariables.RemoveAllcationConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                    return;

                await this._centersAllocDB.RemoveCentersAllocations(this._journalEntry, this._isUseLastYear);

                // In full-allocation mode the journal is reloaded so the user can allocate again,
                // since no saved allocations remain; otherwise the form closes.
                if (_isCenterAllocFull)
                {
                    // Try loading all the unallocated centers
                    await LoadTheForm();
                }
                else
                {
                    CloseForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///     This method is used to record the center allocations.
        /// </summary>
        private async void Record()
        {
            if (SelectedAllocationType == null) return;

            try
            {

                // Under Whole the per-line allocations were already stored in _centers while they
                // were edited, so only the model's completeness check runs. When that check
                // throws, its message is shown and nothing is saved.
                if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole))
                {
                    try
                    {
                        _centers.CheckGoodToGoUNSAFE();

                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                        return;
                    }

                }
                else
                {
                    // The label's underlying total is compared with 100 as a number, so the
                    // display format does not affect the check.
                    if (_totalPercentLabel != 100)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CentersPartialAllocation);
                    }

                    // Under Proportionally the single AllocationList applies to every journal
                    // line. _centers is rebuilt from the grid lines, each line gets its own copy
                    // of every named allocation with its percent, and CalcAmountsInEachObject then
                    // works out the amounts.
                    var helper = new AcctLegend();

                    _centers.CenterLinesList.Clear();

                    foreach (var row in CenterLinesList)
                    {
                        var newCenterLine = new CenterLines
                            {
                                JournalLineNo = row.JournalLineNo,
                                AcctNumber = row.AcctNumber,
                                AcctDescription = row.AcctDescription,

                                Revenue = row.Revenue,
                                Expense = row.Expense,

                                AccountType = (AccountTypeEnum)row.AccountType
                            };

                        // The legend check with argument 1 puts the row's Amount into Asset, and
                        // with argument 2 into Liability; otherwise neither field is set.
                        if (helper.IsCorrectAccount(row.AcctNumber, 1))
                        {
                            newCenterLine.Asset = row.Amount;
                        }
                        else if (helper.IsCorrectAccount(row.AcctNumber, 2))
                        {
                            newCenterLine.Liability = row.Amount;
                        }

                        _centers.CenterLinesList.Add(newCenterLine);

                        foreach (var centerRow in AllocationList)
                        {
                            if (!string.IsNullOrEmpty(centerRow.CenterDesc))
                            {
                                // A fresh entity is made per journal line so lines do not share
                                // allocation objects. Only the description, percent and ID are
                                // copied.
                                var newCenterLineEntity = new CenterLineEntity
                                {
                                    CenterDesc = centerRow.CenterDesc,
                                    Percent = centerRow.Percent,
                                    CenterID = centerRow.CenterID
                                };

                                _centers.LineByJournal(row.JournalLineNo).Add(newCenterLineEntity);
                            }
                        }
                    }

                    _centers.CalcAmountsInEachObject();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // Second stage: flattens _centers into one CenterEntEntity per allocation and saves
            // them all in a single RecordCenters call.
            try
            {
                var centerEntities = new List<CenterEntEntity>();

                CenterEntEntity centerEnt;

                foreach (var helperLine in _centers.CenterLinesList)
                {
                    foreach (var row in helperLine.CenterLineList)
                    {
                        centerEnt = new CenterEntEntity();

                        // CenterID.Value throws if an allocation has no center ID; the catch below
                        // shows the error, and nothing is saved.
                        centerEnt.CenterID = row.CenterID.Value;
                        centerEnt.JourID = _journalEntry;
                        centerEnt.LineNumber = helperLine.JournalLineNo;
                        centerEnt.Amount = row.Amount;

                        // The sign of the amount decides the side. For Liability and Revenue a
                        // positive amount is a credit and a negative one a debit, and for Asset
                        // and Expense it is the reverse; both sides are stored as positive
                        // numbers. A Revenue allocation of -120.00 becomes Debits 120.00, and an
                        // Expense allocation of 80.00 becomes Debits 80.00. A zero amount or any
                        // other account type stops the save with an error.
                        switch (helperLine.AccountType)
                        {
                            case AccountTypeEnum.Liability:
                            case AccountTypeEnum.Revenue:

                                if (row.Amount > decimal.Zero)
                                {
                                    centerEnt.Credits = row.Amount;
                                }
                                else if (row.Amount < decimal.Zero)
                                {
                                    centerEnt.Debits = row.Amount * -1;
                                }
                                else
                                {
                                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.CenterAllocationAccountNotZero);
                                }

                                break;
                            case AccountTypeEnum.Asset:
                            case AccountTypeEnum.Expense:

                                if (row.Amount > decimal.Zero)
                                {
                                    centerEnt.Debits = row.Amount;
                                }
                                else if (row.Amount < decimal.Zero)
                                {
                                    centerEnt.Credits = row.Amount * -1;
                                }
                                else
                                {
                                    throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.CenterAllocationAccountNotZero);
                                }

                                break;

                            default:
                                throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.CenterAllocationEquityAcctType);
                        }

                        // The comment is the user name and today's date in the current culture's
                        // short format, cut to its first 50 characters.
                        centerEnt.Comment = CommonProperties.PL_oCurrentUser.UserName + " - " + DateTime.Today.ToShortDateString();

                        if (centerEnt.Comment.Length > 50)
                        {
                            centerEnt.Comment = centerEnt.Comment.Substring(0, 50);
                        }

                        centerEntities.Add(centerEnt);
                    }
                }

                await this._centersAllocDB.RecordCenters(centerEntities, this._isUseLastYear, _isAdjusting);

                // Full-allocation mode is cleared before closing, so BeforeClose no longer insists
                // on completion.
                _isCenterAllocFull = false;
                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///     This method is used to apply the selected allocation type to the form.
        /// </summary>
        private void ChangeSelectedAllocation()
        {
            // Proportionally disables journal selection and hides the total, since one allocation
            // list covers every line. Other types re-enable journals but leave ShowTotal as it is.
            if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Proportionally))
            {
                EnableJournals = false;
                AllowEditingAllocation = true;
                ShowTotal = false;
            }
            else
            {
                EnableJournals = true;
            }

            // This overrides the assignment above, so editing follows ShowRecord; under Whole with
            // no selected line the setter still forces false.
            AllowEditingAllocation = this.ShowRecord;

            EnableAllocMethod = false;
        }

        /// <summary>
        ///     This method is used to pick a center for the selected allocation.
        /// </summary>
        private void PickCenter()
        {
            try
            {
                var gLNumber = string.Empty;
                // The selected line's account number is passed to the picker; with no line
                // selected, an empty string is passed.
                if (SelectedCenterLine != null && SelectedCenterLine.AcctNumber.Length > 0)
                {
                    gLNumber = SelectedCenterLine.AcctNumber;
                }

                if (!OpenPickCenterForm(gLNumber)) return;

                // Picking a center that is already in the grid just selects that row instead of
                // adding a duplicate.
                var existingCenter = AllocationList.Where(a => a.CenterDesc == PickedCenters).FirstOrDefault();
                if (existingCenter != null)
                {
                    SelectedAllocation = existingCenter;
                    return;
                }

                // The pick is written into the current row, normally the blank trailing one, so
                // SelectedAllocation must be set at this point.
                SelectedAllocation.CenterDesc = PickedCenters;
                SelectedAllocation.CenterID = PickedCenterID;

                // Delete the empty rows
                // Need to Convert ObservableCollection to List for eumeration
                foreach (var item in new ObservableCollection<CenterLineEntity>(AllocationList.Where(a => a.CenterDesc == null)))
                {
                    AllocationList.Remove(item);
                }

                // The last remaining row, which is the row just filled when it was the trailing
                // blank, receives the remainder computed below.
                var percent = AllocationList.LastOrDefault();
                var allRowPercentSum = AllocationList.Where(a => a != percent).Sum(a => a.Percent);

                // The last row takes whatever is left of 100, rounded to a whole number; for
                // example rows at 30 and 45 give it 25. If the other rows already total 100 or
                // more it gets 0.
                percent.Percent = allRowPercentSum < 100 ? Math.Round(100 - allRowPercentSum) : 0;

                if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole))
                {
                    if (SelectedCenterLine != null)
                    {
                        var totalAmount = GetTotalAmount();
                        // Under Whole the amount follows from the line total, rounded to cents; a
                        // total of 1,000.00 at 25 percent gives 250.00.
                        percent.Amount = Math.Round(totalAmount * (percent.Percent / 100), 2);                        
                    }
                }

                // SaveFormToObject stores only rows that have a description, so the blank row
                // added next never reaches _centers. The focus event then receives the new row
                // count.
                SaveFormToObject();
                ValidateGridAddNewIfNeeded();

                if (this.EventFocussedGridCell != null) this.EventFocussedGridCell(AllocationList.Count);

                CalcForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handles an edited amount. Under Whole with a nonzero line total, the amount takes the
        /// sign of the total and the percent is derived from it; a zero total returns before
        /// anything is saved. Under other types the method only saves, tops up the blank row and
        /// recalculates.
        /// </summary>
        public void AfterEditAmount()
        {
            try
            {
                if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole))
                {
                    var totalAmount = GetTotalAmount();

                    if (totalAmount == decimal.Zero)
                    {
                        return;
                    }

                    // With a total of -500.00, an entered 200.00 becomes -200.00, and -200 divided
                    // by -500 gives a percent of 40.00.
                    if (totalAmount > 0 && SelectedAllocation.Amount < 0)
                        SelectedAllocation.Amount = SelectedAllocation.Amount * -1;
                    else if (totalAmount < 0 && SelectedAllocation.Amount > 0)
                        SelectedAllocation.Amount = SelectedAllocation.Amount * -1;

                    SelectedAllocation.Percent = Math.Round(SelectedAllocation.Amount / totalAmount * 100, 2);
                }

                SaveFormToObject();
                ValidateGridAddNewIfNeeded();

                CalcForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handles an edited percent: clamps it to the range 0 to 100, sets the amount from the
        /// line total rounded to cents, then saves and recalculates. With a zero line total it
        /// returns after clamping, without saving.
        /// </summary>
        public void AfterEditPercent()
        {
            try
            {
                if (SelectedAllocation == null) return;

                if (SelectedAllocation.Percent < decimal.Zero)
                    SelectedAllocation.Percent = decimal.Zero;
                else if (SelectedAllocation.Percent > decimal.Parse("100"))
                    SelectedAllocation.Percent = decimal.Parse("100");

                var totalAmount = GetTotalAmount();

                if(totalAmount == decimal.Zero) return;

                // A total of 1,234.56 at 12.5 percent gives 154.32.
                SelectedAllocation.Amount = Math.Round(totalAmount * SelectedAllocation.Percent / 100, 2);

                SaveFormToObject();
                ValidateGridAddNewIfNeeded();

                CalcForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected row and re-adds a blank row if the grid is now complete. It then
        /// stores the remaining named rows and refreshes the totals.
        /// </summary>
        private void DeleteAllocation()
        {
            try
            {
                if (SelectedAllocation == null) return;

                AllocationList.Remove(SelectedAllocation);
                
                ValidateGridAddNewIfNeeded();
                SaveFormToObject();
                CalcForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Turns the model's throwing completeness check into a yes or no answer; any exception
        /// counts as not full.
        /// </summary>
        private bool CheckAllocatedFull()
        {
            try
            {
                _centers.CheckGoodToGoUNSAFE();

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Shows the selected journal line's allocations. The collection is new but holds the same
        /// entity objects as the model, so field edits in the grid change _centers directly. Rows
        /// that are added or removed reach the model only through SaveFormToObject.
        /// </summary>
        private void ChangeSelectedJournal()
        {
            try
            {
                if (SelectedCenterLine == null)
                {
                    AllowEditingAllocation = false;
                    AllocationList = null;
                }
                else
                {
                    AllowEditingAllocation = this.ShowRecord;

                    var tmpEntity = this._centers.LineByJournal(SelectedCenterLine.JournalLineNo);

                    AllocationList = new ObservableCollection<CenterLineEntity>(tmpEntity.CenterLineList);
                    ValidateGridAddNewIfNeeded();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Under Whole, replaces the selected line's allocation list in _centers with the grid rows
        /// that have a description. Under other types nothing is stored here, because Record builds
        /// the model from the grid itself.
        /// </summary>
        private void SaveFormToObject()
        {
            try
            {
                if (SelectedAllocationType != CommonFunctions.GetDescription(CentersAllocationType.Whole))
                    return;

                if (SelectedCenterLine == null) return;

                var entityRow = this._centers.LineByJournal(SelectedCenterLine.JournalLineNo);
                entityRow.CenterLineList = new System.Collections.Generic.List<CenterLineEntity>(AllocationList.Where(a => !String.IsNullOrEmpty(a.CenterDesc)));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        /// <summary>
        /// Refreshes the totals from AllocationList. Under Whole with a selected line, a zero line
        /// total leaves both labels unchanged. When the amounts add up exactly to the line total
        /// the percent shows 100 whatever the row percents sum to; amounts of 1.00, 1.00 and 1.00
        /// on a 3.00 line carry 33.33 percent each, which sums to 99.99, yet 100.00 is shown.
        /// </summary>
        private void CalcForm()
        {
            var totalAmount = AllocationList.Sum(a => a.Amount);
            var percentTotal = AllocationList.Sum(a => a.Percent);

            if (SelectedAllocationType == CommonFunctions.GetDescription(CentersAllocationType.Whole) && SelectedCenterLine != null)
            {
                var tmpAmt = GetTotalAmount();

                if (tmpAmt == decimal.Zero) return;

                TotalAmount = totalAmount.ToString();

                if (totalAmount == tmpAmt)
                {
                    percentTotal = 100;
                }
            }
            TotalPercentLabel = percentTotal.ToString();
        }

        /// <summary>
        /// Reads the selected line's amount for its account type, so SelectedCenterLine must not be
        /// null. Liability and Asset both read Asset, where LoadTheForm stores either type's amount
        /// on the grid entity. Unknown types give 0, which the callers treat as nothing to compute.
        /// </summary>
        private decimal GetTotalAmount()
        {
            switch ((AccountTypeEnum)SelectedCenterLine.AccountType)
            {
                case AccountTypeEnum.Liability:
                case AccountTypeEnum.Asset:
                    return SelectedCenterLine.Asset;
                case AccountTypeEnum.Revenue:
                    return SelectedCenterLine.Revenue;
                case AccountTypeEnum.Expense:
                    return SelectedCenterLine.Expense;

                default:
                    return 0.00m;
            }
        }

        /// <summary>
        /// Loads the journal into a fresh _centers model without touching the grid and returns a
        /// flag. It returns false when there are no journal lines, a line has an unsupported
        /// account type or anything throws, and true when nothing is allocated yet. Otherwise it
        /// returns false only if full-allocation mode and the auto flag are both set and the loaded
        /// allocations pass the completeness check.
        /// </summary>
        public async Task<bool> CheckAllocatedFull_LoadAllocation()
        {
            try
            {
                _centers = new Centers();
                JournalEntry = this._journalEntry;

                var centerLinesList = new List<CenterLinesEntity>(await _centersAllocDB.GetCentersJournalData(this._journalEntry, this._isUseLastYear));

                // No records, still not full
                if (centerLinesList.Count == 0)
                {
                    return false;
                }

                foreach (var row in centerLinesList)
                {
                    var newCenterLine = new CenterLines
                    {
                        JournalLineNo = row.JournalLineNo,
                        AcctNumber = row.AcctNumber,
                        AcctDescription = row.AcctDescription,

                        AccountType = (AccountTypeEnum)row.AccountType
                    };

                    switch ((AccountTypeEnum)row.AccountType)
                    {
                        case AccountTypeEnum.Revenue:
                            newCenterLine.Revenue = row.Amount;
                            break;
                        case AccountTypeEnum.Expense:
                            newCenterLine.Expense = row.Amount;
                            break;
                        case AccountTypeEnum.Asset:
                            newCenterLine.Asset = row.Amount;
                            break;
                        case AccountTypeEnum.Liability:
                            newCenterLine.Liability = row.Amount;
                            break;

                        default:
                            return false;
                    }

                    _centers.CenterLinesList.Add(newCenterLine);
                }


                // Also, load allocated centers
                var allocatedCenters = new List<CentersPartialEntity>(await _centersAllocDB.GetCentersAllocatedTransaction(this._journalEntry, this._isUseLastYear));

                // No records, still not full
                if (allocatedCenters.Count == 0)
                {
                    return true;
                }

                // Attaching the saved allocations lets CheckAllocatedFull judge them below.
                SetCenters(allocatedCenters);

                // At this point, all allocations should be full.
                // User must have not allocated all, and now must be saving
                if (_isCenterAllocFull && this._isCenterCalledByAuto && CheckAllocatedFull())
                {
                    return false;
                }

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Takes whether the form is closing through OK. In full-allocation mode, a close without
        /// OK while the allocation is incomplete shows a reminder and returns false; every other
        /// case returns true.
        /// </summary>
        public bool BeforeClose(bool isOk)
        {
            if (_isCenterAllocFull && !isOk && !CheckAllocatedFull())
            {
                MessageBox.Show(ExceptionMessage.CompleteReminderAllocation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                return false;
            }

            return true;            
        }

        #region delegates

        /// <summary>
        /// The handler receives the last-year flag and an account number and returns whether a
        /// center was picked. PickCenter then reads the choice from PickedCenters and
        /// PickedCenterID.
        /// </summary>
        public delegate bool DlgtOpenCentersPickerForm(bool isUseLastYear, string gLNumber);
        public delegate void DlgtCloseForm();
        /// <summary>
        /// After a pick, PickCenter passes AllocationList.Count.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row);
        #endregion
    }



}
