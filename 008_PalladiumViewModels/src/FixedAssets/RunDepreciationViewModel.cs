/*
 * Drives a depreciation run screen: for the chosen date it either rebuilds already recorded
 * depreciation from history or calculates new amounts per asset for up to five method slots plus a
 * GL view, and then records, reverses, prints or previews them. LoadTimeSettings loads the company
 * option that selects Monthly or Daily arithmetic, sets up pending history and picks the start
 * date. Each date change runs validation, which clears the grids and consults view events.
 * Calculation fills per-slot row lists and _depreciationHistory; RecordDepreciationClick saves
 * that history and passes CalculationMethodGL to a journal-entry form found by reflection.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows;
using Palladium.CustomControls;
using GrapeCity.ActiveReports;

namespace Palladium.ViewModels.FixedAssets
{
    /// <summary>
    /// Exposes bindable state for the screen; the property setters raise change notifications so
    /// bound controls refresh. The view takes part through the public events, which this class
    /// raises after a null check on each one, so a view may leave any of them unhandled.
    /// </summary>
    public class RunDepreciationViewModel : BaseViewModel
    {
        #region Fields
        /// <summary>
        /// Company option rows loaded by LoadTimeSettings; only the row at index 0 is used, and it
        /// is copied into _companyOptionEntity.
        /// </summary>
        private ObservableCollection<CoOptEntity> AllCompanyOptions;
        /// <summary>
        /// Backing lists for the five method-slot grids. After a run or a view they hold master
        /// rows produced by GetMasterDetailsDepreciationData, one per date, asset type and account,
        /// with the individual rows in each master's DepreciationList.
        /// </summary>
        private ObservableCollection<DepreciationEntity> _calculationMethod1;
        private ObservableCollection<DepreciationEntity> _calculationMethod2;
        private ObservableCollection<DepreciationEntity> _calculationMethod3;
        private ObservableCollection<DepreciationEntity> _calculationMethod4;
        private ObservableCollection<DepreciationEntity> _calculationMethod5;
        /// <summary>
        /// Backing list for the GL grid. It receives rows only from slots whose UpdateGLCode flag
        /// is set, and OpenVBFormJournalEntry reads it when Record or Reverse opens the journal
        /// entry, so it has to be filled before those commands run.
        /// </summary>
        private ObservableCollection<DepreciationEntity> _calculationMethodGL;
        /// <summary>
        /// Assets returned by GetDepreciatableAssets. Calculate, ViewExistingDepreciation and
        /// ReverseDepreciationClick replace it; RecordDepreciationClick uses the last loaded set to
        /// stamp each asset's last depreciation date.
        /// </summary>
        private ObservableCollection<DepreciatableAssetEntity> _depreciatableAssets;
        /// <summary>
        /// Repositories created in the constructor; the database reads and writes of this class go
        /// through these three objects.
        /// </summary>
        private CompanyOptionsDB _companyOptionsDB;
        private AssetDB _assetDB;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// First company option row. Its DepreciationCalculationMethod value chooses between the
        /// Monthly and Daily arithmetic in the calculation helpers and in date validation; it is
        /// null until LoadTimeSettings has loaded it.
        /// </summary>
        private CoOptEntity _companyOptionEntity;
        private string _depreciationDateLabelToolTip;
        private string _depreciationDateToolTip;
        /// <summary>
        /// Button enablement flags. The commands are built without CanExecute, so a handler that
        /// changes screen state sets these flags itself.
        /// </summary>
        private bool _isRecordButtonEnable;
        private bool _isReverseButtonEnable;
        private bool _isPrintEnable;
        private bool _isPreviewEnable;
        private bool _isRunButtonEnable;
        /// <summary>
        /// Selected run date. It is set to null when the next date would pass the maximum allowed
        /// date, and Run is disabled at the same time.
        /// </summary>
        private DateTime? _depreciationDate;
        /// <summary>
        /// Picker range, set once in LoadTimeSettings from the system's earliest and maximum
        /// allowed dates.
        /// </summary>
        private DateTime _depreciationDateMinValue;
        private DateTime _depreciationDateMaxValue;
        /// <summary>
        /// Header text for each slot's grid, copied from system settings in LoadTimeSettings.
        /// </summary>
        private string _depreciationMethod1Header;
        private string _depreciationMethod2Header;
        private string _depreciationMethod3Header;
        private string _depreciationMethod4Header;
        private string _depreciationMethod5Header;
        /// <summary>
        /// Summary visibility for the five grids; switched on after a run or a view fills them and
        /// off whenever they are cleared, reversed or first loaded.
        /// </summary>
        private bool _isMethod1ShowSummery;
        private bool _isMethod2ShowSummery;
        private bool _isMethod3ShowSummery;
        private bool _isMethod4ShowSummery;
        private bool _isMethod5ShowSummery;
        /// <summary>
        /// Pending history for the current run or view, keyed as asset code, a '|' and the date in
        /// yyyyMMdd form, each entry holding one amount per method slot. BuildDepreciationHistory
        /// fills it, Calculate and ViewExistingDepreciation clear it first, and
        /// RecordDepreciationClick saves its entries.
        /// </summary>
        private Dictionary<string, DepreciationHistoryEntity> _depreciationHistory;
        /// <summary>
        /// Latest recorded depreciation date, taken as the largest MaxDate among the history rows.
        /// It stays at DateTime.MinValue while no history exists, so any session date counts as
        /// later than it.
        /// </summary>
        public DateTime LastDepreciationDate = new DateTime();
        /// <summary>
        /// Distinct recorded dates, rebuilt by BlockoutDatesInDepreciationDate just before
        /// EventDisableDates is raised so a handler can read the dates to block.
        /// </summary>
        public ObservableCollection<DateTime> DepreciationDates;
        /// <summary>
        /// Report instance filled by PrintClick and PreviewClick. It is public so the handler of
        /// EventOpenActiveReportViewer can reach the prepared report.
        /// </summary>
        public arAssetDepreciationOnDate arAssetDepreciationOnDateReport;
        /// <summary>
        /// The answer is read as whether the selected date already has recorded depreciation; true
        /// leads to showing stored figures instead of allowing a new run.
        /// </summary>
        public delegate bool DlgtDepDateValidation();
        public delegate void DlgtDisableDates();
        public delegate bool DlgtClearDisableDates();
        public delegate bool DlgtSetMinMaxValueToDate();
        /// <summary>
        /// Delegate for the event that asks the view to show the prepared preview report.
        /// </summary>
        public delegate void DlgtOpenActiveReportViewer();
        /// <summary>
        /// Receives a status text for the progress display; the code passes an empty string when
        /// the work ends or fails.
        /// </summary>
        public delegate void DlgtOpenUpdateCloseProgressStatus(string status);
        

        #endregion
        #region properties

        /// <summary>
        /// CalculationMethod1
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethod1
        {
            // Replacing the collection raises a change notification so the grid rebinds;
            // ClearDepreciationClick instead empties the existing instance in place.
            get { return _calculationMethod1; }
            set { _calculationMethod1 = value; RaisePropertyChanged(() => CalculationMethod1); }
        }

        /// <summary>
        /// CalculationMethod2
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethod2
        {
            get { return _calculationMethod2; }
            set { _calculationMethod2 = value; RaisePropertyChanged(() => CalculationMethod2); }
        }

        /// <summary>
        /// CalculationMethod3
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethod3
        {
            get { return _calculationMethod3; }
            set { _calculationMethod3 = value; RaisePropertyChanged(() => CalculationMethod3); }
        }

        /// <summary>
        /// CalculationMethod4
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethod4
        {
            get { return _calculationMethod4; }
            set { _calculationMethod4 = value; RaisePropertyChanged(() => CalculationMethod4); }
        }

        /// <summary>
        /// CalculationMethod5
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethod5
        {
            get { return _calculationMethod5; }
            set { _calculationMethod5 = value; RaisePropertyChanged(() => CalculationMethod5); }
        }

        /// <summary>
        /// CalculationMethodGL
        /// </summary>
        public ObservableCollection<DepreciationEntity> CalculationMethodGL
        {
            // Replaced after grouping in Calculate and ViewExistingDepreciation;
            // ReverseDepreciationClick treats an empty list as nothing recorded for the selected
            // date.
            get { return _calculationMethodGL; }
            set { _calculationMethodGL = value; RaisePropertyChanged(() => CalculationMethodGL); }
        }

        /// <summary>
        /// DepreciatableAssets
        /// </summary>
        public ObservableCollection<DepreciatableAssetEntity> DepreciatableAssets
        {
            // RecordDepreciationClick reads whatever set was loaded last, so the assets it stamps
            // are those of the latest run, view or reversal.
            get { return _depreciatableAssets; }
            set { _depreciatableAssets = value; RaisePropertyChanged(() => DepreciatableAssets); }
        }


        /// <summary>
        /// DepreciationDateLabelToolTip
        /// </summary>
        public string DepreciationDateLabelToolTip
        {
            // Set only when the company option is Monthly; in Daily mode it keeps its default.
            get { return _depreciationDateLabelToolTip; }
            set { _depreciationDateLabelToolTip = value; RaisePropertyChanged(() => DepreciationDateLabelToolTip); }
        }

        /// <summary>
        /// DepreciationDateToolTip
        /// </summary>
        public string DepreciationDateToolTip
        {
            get { return _depreciationDateToolTip; }
            set { _depreciationDateToolTip = value; RaisePropertyChanged(() => DepreciationDateToolTip); }
        }


        /// <summary>
        /// IsRecordButtonEnable
        /// </summary>
        public bool IsRecordButtonEnable
        {
            // Turned on only when Calculate finishes its grouping, and off by Run, Clear, Record
            // and Reverse, so one calculation can be recorded once.
            get { return _isRecordButtonEnable; }
            set { _isRecordButtonEnable = value; RaisePropertyChanged(() => IsRecordButtonEnable); }
        }

        /// <summary>
        /// IsReverseButtonEnable
        /// </summary>
        public bool IsReverseButtonEnable
        {
            // On while the selected date shows recorded depreciation; off after a reversal, when
            // the date is not recorded, or when clearing a recorded date.
            get { return _isReverseButtonEnable; }
            set { _isReverseButtonEnable = value; RaisePropertyChanged(() => IsReverseButtonEnable); }
        }

        /// <summary>
        /// IsPrintEnable
        /// </summary>
        public bool IsPrintEnable
        {
            // Print and Preview follow Reverse: they are switched on and off together with it in
            // validation, viewing, clearing and reversal.
            get { return _isPrintEnable; }
            set { _isPrintEnable = value; RaisePropertyChanged(() => IsPrintEnable); }
        }

        /// <summary>
        /// IsPreviewEnable
        /// </summary>
        public bool IsPreviewEnable
        {
            get { return _isPreviewEnable; }
            set { _isPreviewEnable = value; RaisePropertyChanged(() => IsPreviewEnable); }
        }

        /// <summary>
        /// IsRunButtonEnable
        /// </summary>
        public bool IsRunButtonEnable
        {
            // Run is switched off when the date is null or already recorded, and on when an
            // unrecorded date is selected.
            get { return _isRunButtonEnable; }
            set { _isRunButtonEnable = value; RaisePropertyChanged(() => IsRunButtonEnable); }
        }


        /// <summary>
        /// DepreciationDateMinValue
        /// </summary>
        public DateTime DepreciationDateMinValue
        {
            // Earliest selectable date, set from the earliest allowed system date in
            // LoadTimeSettings.
            get { return _depreciationDateMinValue; }
            set { _depreciationDateMinValue = value; RaisePropertyChanged(() => DepreciationDateMinValue); }
        }

        /// <summary>
        /// DepreciationDate
        /// </summary>
        public DateTime? DepreciationDate
        {
            get { return _depreciationDate; }
            set
            {
                // Only a real change triggers validation. Validation may assign a corrected date
                // back here, which re-enters the setter; the chain stops once the assigned value
                // equals the stored one, as when a month-end date is written again.
                if (_depreciationDate != value)
                {
                    _depreciationDate = value;
                    RaisePropertyChanged(() => DepreciationDate);
                    // Runs validation synchronously after the change notification, so each date
                    // change clears the grids and re-evaluates Run, Reverse, Print and Preview.
                    DepreciationDateValidation();
                }
            }
        }

        /// <summary>
        /// DepreciationDateMaxValue
        /// </summary>
        public DateTime DepreciationDateMaxValue
        {
            // Latest selectable date, set from the same maximum allowed system date that Record,
            // Reverse and validation compare the next day against.
            get { return _depreciationDateMaxValue; }
            set { _depreciationDateMaxValue = value; RaisePropertyChanged(() => DepreciationDateMaxValue); }
        }


        /// <summary>
        /// DepreciationMethod1
        /// </summary>
        public string DepreciationMethod1Header
        {
            // Header text for slot 1, copied from system settings in LoadTimeSettings; slots 2 to
            // 5 follow the same pattern.
            get { return _depreciationMethod1Header; }
            set { _depreciationMethod1Header = value; RaisePropertyChanged(() => DepreciationMethod1Header); }
        }

        /// <summary>
        /// DepreciationMethod2
        /// </summary>
        public string DepreciationMethod2Header
        {
            get { return _depreciationMethod2Header; }
            set { _depreciationMethod2Header = value; RaisePropertyChanged(() => DepreciationMethod2Header); }
        }

        /// <summary>
        /// DepreciationMethod3
        /// </summary>
        public string DepreciationMethod3Header
        {
            get { return _depreciationMethod3Header; }
            set { _depreciationMethod3Header = value; RaisePropertyChanged(() => DepreciationMethod3Header); }
        }

        /// <summary>
        /// DepreciationMethod4
        /// </summary>
        public string DepreciationMethod4Header
        {
            get { return _depreciationMethod4Header; }
            set { _depreciationMethod4Header = value; RaisePropertyChanged(() => DepreciationMethod4Header); }
        }

        /// <summary>
        /// DepreciationMethod5
        /// </summary>
        public string DepreciationMethod5Header
        {
            get { return _depreciationMethod5Header; }
            set { _depreciationMethod5Header = value; RaisePropertyChanged(() => DepreciationMethod5Header); }
        }



        /// <summary>
        /// IsMethod1ShowSummery
        /// </summary>
        public bool IsMethod1ShowSummery
        {
            // Shows the slot 1 summary; the code always sets it together with the other four
            // slots.
            get { return _isMethod1ShowSummery; }
            set { _isMethod1ShowSummery = value; RaisePropertyChanged(() => IsMethod1ShowSummery); }
        }

        /// <summary>
        /// IsMethod2ShowSummery
        /// </summary>
        public bool IsMethod2ShowSummery
        {
            get { return _isMethod2ShowSummery; }
            set { _isMethod2ShowSummery = value; RaisePropertyChanged(() => IsMethod2ShowSummery); }
        }

        /// <summary>
        /// IsMethod3ShowSummery
        /// </summary>
        public bool IsMethod3ShowSummery
        {
            get { return _isMethod3ShowSummery; }
            set { _isMethod3ShowSummery = value; RaisePropertyChanged(() => IsMethod3ShowSummery); }
        }

        /// <summary>
        /// IsMethod4ShowSummery
        /// </summary>
        public bool IsMethod4ShowSummery
        {
            get { return _isMethod4ShowSummery; }
            set { _isMethod4ShowSummery = value; RaisePropertyChanged(() => IsMethod4ShowSummery); }
        }

        /// <summary>
        /// IsMethod5ShowSummery
        /// </summary>
        public bool IsMethod5ShowSummery
        {
            get { return _isMethod5ShowSummery; }
            set { _isMethod5ShowSummery = value; RaisePropertyChanged(() => IsMethod5ShowSummery); }
        }
        #endregion

        #region Events
        /// <summary>
        /// Raised after DepreciationDates is rebuilt so the view can block the recorded dates.
        /// </summary>
        public event DlgtDisableDates EventDisableDates;
        /// <summary>
        /// Queried rather than just raised: its boolean answer decides whether the selected date is
        /// treated as already recorded.
        /// </summary>
        public event DlgtDepDateValidation EventDepDateValidation;
        /// <summary>
        /// Raised before recorded dates are reloaded so the view can lift the earlier blocks.
        /// </summary>
        public event DlgtClearDisableDates EventClearDisableDates;
        /// <summary>
        /// Raised after a reversal so the view can reset the date picker's range.
        /// </summary>
        public event DlgtSetMinMaxValueToDate EventSetMinMaxValueToDate;
        /// <summary>
        /// Raised by PreviewClick once the report has its data and labels.
        /// </summary>
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        /// <summary>
        /// Raised with a status text while calculating or viewing, and with an empty string on
        /// completion or error.
        /// </summary>
        public event DlgtOpenUpdateCloseProgressStatus EventOpenUpdateCloseProgressStatus;
        #endregion

        #region Commands

        /// <summary>
        /// Commands are built with only an action, so the buttons' enabled state comes from the
        /// Is*Enable flags, not from CanExecute.
        /// </summary>
        public RelayCommand RunDepreciationCommand { get; set; }
        public RelayCommand ClearDepreciationCommand { get; set; }
        public RelayCommand RecordDepreciationCommand { get; set; }
        public RelayCommand ReverseDepreciationCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }

        #endregion
        #region Constructor
        /// <summary>
        /// Creates repositories, empty grid lists and commands only; no data is loaded here, so
        /// LoadTimeSettings has to be called before the date or Run is used.
        /// </summary>
        public RunDepreciationViewModel()
        {
            _companyOptionsDB = new CompanyOptionsDB();
            _assetDB = new AssetDB();
            _commonAccessDB = new CommonAccessDB();
            CalculationMethod1 = new ObservableCollection<DepreciationEntity>();
            CalculationMethod2 = new ObservableCollection<DepreciationEntity>();
            CalculationMethod3 = new ObservableCollection<DepreciationEntity>();
            CalculationMethod4 = new ObservableCollection<DepreciationEntity>();
            CalculationMethod5 = new ObservableCollection<DepreciationEntity>();
            CalculationMethodGL = new ObservableCollection<DepreciationEntity>();
            // Record, Reverse, Print and Preview handlers are async void and report their own
            // failures through ErrorDialog instead of to the command.
            this.RunDepreciationCommand = new RelayCommand(RunDepreciationClick);
            this.ClearDepreciationCommand = new RelayCommand(ClearDepreciationClick);
            this.RecordDepreciationCommand = new RelayCommand(RecordDepreciationClick);
            this.ReverseDepreciationCommand = new RelayCommand(ReverseDepreciationClick);
            this.PrintCommand = new RelayCommand(PrintClick);
            this.PreviewCommand = new RelayCommand(PreviewClick);
        }
        #endregion

        #region Command Methods
        /// <summary>
        /// RunDepreciationClick
        /// </summary>
        private void RunDepreciationClick()
        {
            // Run is disabled so the same date cannot be calculated twice. Record is enabled once
            // the calculation has finished.
            IsRunButtonEnable = false;
            IsRecordButtonEnable = false;
            // Calculation reads DepreciationDate, _companyOptionEntity and _depreciationHistory,
            // all of which LoadTimeSettings prepares.
            Calculate();
        }


        /// <summary>
        /// ClearDepreciationClick
        /// </summary>
        private void ClearDepreciationClick()
        {
            // Empties each grid list in place when it is not null, so the bound grids update
            // without new collections.
            if(CalculationMethod1 != null)
            {
                CalculationMethod1.Clear();
            }
            if (CalculationMethod2 != null)
            {
                CalculationMethod2.Clear();
            }
            if (CalculationMethod3 != null)
            {
                CalculationMethod3.Clear();
            }
            if (CalculationMethod4 != null)
            {
                CalculationMethod4.Clear();
            }
            if (CalculationMethod5 != null)
            {
                CalculationMethod5.Clear();
            }
            if(CalculationMethodGL != null)
            {
                CalculationMethodGL.Clear();
            }
            // Asks the view whether the selected date is already recorded. If so, the actions on
            // recorded figures are switched off here and DepreciationDateValidation switches them
            // back on after reloading; if not and a date exists, Run is switched on.
            if (EventDepDateValidation != null && EventDepDateValidation())
            {
                IsReverseButtonEnable = IsPrintEnable = IsPreviewEnable = false;
            }
            else if(DepreciationDate.HasValue)
            {
                IsRunButtonEnable = true;
            }
            // Cleared grids leave nothing to record, so Record and every summary are switched off
            // in both cases.
            IsRecordButtonEnable = false;
            IsMethod1ShowSummery= IsMethod2ShowSummery = IsMethod3ShowSummery = IsMethod4ShowSummery = IsMethod5ShowSummery = false;
        }

        /// <summary>
        /// RecordDepreciationClick
        /// </summary>
        private async void RecordDepreciationClick()
        {
            // Steps run in a fixed order: journal entry from the GL grid, saving new history,
            // updating asset dates, then reset and moving the date on. A failure at any step stops
            // the remaining ones and is shown by ErrorDialog.
            try
            {
                // Opened first because the later ClearDepreciationClick empties
                // CalculationMethodGL, which the journal entry is built from. If the form call
                // throws, nothing is saved.
                OpenVBFormJournalEntry(false);
                // Loads the stored history once so each pending entry can be checked against it in
                // memory.
                var depreciationHistoryListData = await _assetDB.GetHistorySearchItems();
                ObservableCollection<DepreciationHistoryEntity> depreciationHistoryList = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryListData);
                foreach (KeyValuePair<string, DepreciationHistoryEntity> depreciationHist in _depreciationHistory)
                {
                    // A pending entry is saved only when no stored row has the same asset code and
                    // date; an entry for an existing pair is left unsaved rather than merged, so
                    // recording the same date twice does not duplicate history.
                    if(depreciationHistoryList.Where(x => x.strAssetCode == depreciationHist.Value.strAssetCode && x.dteDepreciationDate == depreciationHist.Value.dteDepreciationDate).FirstOrDefault() == null)
                    {
                        await _assetDB.DepreciationDataSave(depreciationHist.Value);
                    }
                }
                ObservableCollection<AssetUpdateSetCustomEntity> assetUpdateSetCustomEntities = new ObservableCollection<AssetUpdateSetCustomEntity>();
                // Each asset from the last load gets the selected date as its last depreciation
                // date, including assets that produced no amount; the list goes to the database in
                // one UpdateAssetList call.
                if (DepreciatableAssets != null && DepreciatableAssets.Count > 0)
                {
                    foreach (var depreciatableAsset in DepreciatableAssets)
                    {
                        AssetUpdateSetCustomEntity assetUpdateSetCustomEntity = new AssetUpdateSetCustomEntity();
                        assetUpdateSetCustomEntity.assetCode = depreciatableAsset.AssetCode;
                        assetUpdateSetCustomEntity.lastDepreciationDate = DepreciationDate.Value;
                        assetUpdateSetCustomEntities.Add(assetUpdateSetCustomEntity);
                    }
                    await _assetDB.UpdateAssetList(assetUpdateSetCustomEntities);
                }
                // Run is re-enabled before clearing; ClearDepreciationClick and the date change
                // below may switch it again.
                IsRunButtonEnable = true;
                IsRecordButtonEnable = false;
                ClearDepreciationClick();

                // Moves to the next day unless that passes the maximum allowed date. Example: with
                // a maximum of 30 June and 30 June just recorded, 1 July is beyond it, so the date
                // is cleared and Run disabled; with 29 June recorded the date becomes 30 June and
                // the setter validates it.
                if (DepreciationDate.Value.AddDays(1) > mSysVariables.dteMaximumAllowed)
                {
                    DepreciationDate = null;
                    IsRunButtonEnable = false;
                }
                else
                {
                    DepreciationDate = DepreciationDate.Value.AddDays(1);
                    IsRunButtonEnable = true;
                }

                // Reloads the recorded dates so the date just saved becomes blocked in the picker.
                BlockoutDatesInDepreciationDate();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }          
        }

        /// <summary>
        /// ReverseDepreciationClick
        /// </summary>
        private async void ReverseDepreciationClick()
        {
            try
            {
                // An empty GL grid means nothing is shown for the date to reverse; the exception
                // goes to the catch below and is displayed.
                if (CalculationMethodGL != null && CalculationMethodGL.Count == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NoDepExistForSelDate);
                }
                // Nothing is changed unless the user answers Yes.
                if (MessageBox.Show(ExceptionMessage.ProcessDepReverseTrans, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    // The journal entry is opened with isReverse set, so the GL totals go in with
                    // debit and credit swapped, before any history is deleted.
                    OpenVBFormJournalEntry(true);
                    AssetEntity assetEntity = new AssetEntity();
                    // Reloads the assets so each one's history for the selected date can be looked
                    // up.
                    var depreciatableAssetData = await _assetDB.GetDepreciatableAssets();
                    DepreciatableAssets = new ObservableCollection<DepreciatableAssetEntity>(depreciatableAssetData);
                    if (DepreciatableAssets != null && DepreciatableAssets.Count > 0)
                    {
                        foreach (var depreciatableAsset in DepreciatableAssets)
                        {
                            DepreciationHistoryEntity depreciationHistoryEntity = new DepreciationHistoryEntity();
                            depreciationHistoryEntity.dteDepreciationDate = DepreciationDate;
                            depreciationHistoryEntity.strAssetCode = depreciatableAsset.AssetCode;
                            // Queries history by asset code and the selected date.
                            var depreciationHistoryData = await _assetDB.GetHistorySearchItemsToInsert(depreciationHistoryEntity);
                            ObservableCollection<DepreciationHistoryEntity> depHistory = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryData); 
                            if (depHistory != null && depHistory.Count > 0)
                            {
                                // Before deleting, an audit row is written with the current user
                                // and time, the five old slot amounts from the first matching
                                // history row, and zero as each new amount; Type is set to 2.
                                DepreciationHistoryTrackingEntity depreciationHistoryTracking = new DepreciationHistoryTrackingEntity();
                                depreciationHistoryTracking.EditedDateTime = DateTime.Now;
                                depreciationHistoryTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                depreciationHistoryTracking.AssetCode = depHistory[0].strAssetCode;
                                depreciationHistoryTracking.DepreciationDate = DepreciationDate;
                                depreciationHistoryTracking.OtherValue1_OldValue = depHistory[0].decOtherValue1;
                                depreciationHistoryTracking.OtherValue1_NewValue = 0;
                                depreciationHistoryTracking.OtherValue2_OldValue = depHistory[0].decOtherValue2;
                                depreciationHistoryTracking.OtherValue2_NewValue = 0;
                                depreciationHistoryTracking.OtherValue3_OldValue = depHistory[0].decOtherValue3;
                                depreciationHistoryTracking.OtherValue3_NewValue = 0;
                                depreciationHistoryTracking.OtherValue4_OldValue = depHistory[0].decOtherValue4;
                                depreciationHistoryTracking.OtherValue4_NewValue = 0;
                                depreciationHistoryTracking.OtherValue5_OldValue = depHistory[0].decOtherValue5;
                                depreciationHistoryTracking.OtherValue5_NewValue = 0;
                                depreciationHistoryTracking.Type = 2;
                                await _assetDB.InsertDepreciationHistoryTrackingOldNew(depreciationHistoryTracking);
                                // Deletes only the first matching history row, by its id, after
                                // its audit row has been inserted.
                                await _assetDB.DeleteDepreciationHistoy(depHistory[0].lngID);
                            }
                        }
                    }
                    // Clears the grids in place as ClearDepreciationClick does, but without asking
                    // the view about the date.
                    if (CalculationMethod1 != null)
                    {
                        CalculationMethod1.Clear();
                    }
                    if (CalculationMethod2 != null)
                    {
                        CalculationMethod2.Clear();
                    }
                    if (CalculationMethod3 != null)
                    {
                        CalculationMethod3.Clear();
                    }
                    if (CalculationMethod4 != null)
                    {
                        CalculationMethod4.Clear();
                    }
                    if (CalculationMethod5 != null)
                    {
                        CalculationMethod5.Clear();
                    }
                    if (CalculationMethodGL != null)
                    {
                        CalculationMethodGL.Clear();
                    }

                    IsMethod1ShowSummery = IsMethod2ShowSummery = IsMethod3ShowSummery = IsMethod4ShowSummery = IsMethod5ShowSummery = false;
                    // Reloads blocked dates and LastDepreciationDate now that the reversed date is
                    // free again.
                    BlockoutDatesInDepreciationDate();
                    IsRunButtonEnable = true;
                    // After a reversal only Run is available until a new date is validated.
                    IsRecordButtonEnable = IsPreviewEnable = IsPrintEnable = IsReverseButtonEnable = false;
                    // Lets the view reset the picker range after the recorded dates change.
                    if (EventSetMinMaxValueToDate != null)
                    {
                        EventSetMinMaxValueToDate();
                    }
                    // Picks the next date with the same rule as LoadTimeSettings, from
                    // LastDepreciationDate and the session date. Example: last 31 March with
                    // session 15 March gives 1 April; last 31 March with session 15 April gives 15
                    // April.
                    if (mSysVariables.dteSessionDate <= LastDepreciationDate)
                    {
                        if (LastDepreciationDate == mSysVariables.dteMaximumAllowed)
                        {
                            DepreciationDate = null;
                            IsRunButtonEnable = false;
                        }
                        else
                        {
                            DepreciationDate = LastDepreciationDate.AddDays(1);
                            IsRunButtonEnable = true;
                        }
                    }
                    else if (LastDepreciationDate != mSysVariables.dteSessionDate)
                    {
                        DepreciationDate = mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        DepreciationDate = mSysVariables.dteSessionDate.AddDays(1);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }          
        }

        /// <summary>
        /// PrintClick
        /// </summary>
        private async void PrintClick()
        {
            try
            {
                // Builds a fresh report and typed dataset on each print.
                arAssetDepreciationOnDateReport = new arAssetDepreciationOnDate();
                dsAssetDepreciation dsAssetDepreciationDataSet = new dsAssetDepreciation();
                // The typed dataset's own tables with these names are removed so the fetched
                // tables can be added under the same names; DataTableCollection.Add rejects a
                // duplicate table name.
                dsAssetDepreciationDataSet.Tables.Remove("tblAssets");
                dsAssetDepreciationDataSet.Tables.Remove("tblDepreciationHistory");
                dsAssetDepreciationDataSet.Tables.Remove("tblCoOptsN");

                // Shows a warning when no date is selected; the method does not return here and
                // continues with the queries.
                if (!DepreciationDate.HasValue)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, 
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                }

                DataTable dtSendingAssets = new DataTable();
                // Report data comes from three queries: assets and history for the selected date,
                // and the tblCoOptsN table. Each result is renamed to the table name the report
                // expects.
                dtSendingAssets = await _assetDB.GetDepreciationListReportAssets(DepreciationDate);
                dtSendingAssets.TableName = "tblAssets";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingAssets);

                DataTable dtSendingHistory = new DataTable();
                dtSendingHistory = await _assetDB.GetDepreciationListReportDataHistory(DepreciationDate);
                dtSendingHistory.TableName = "tblDepreciationHistory";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingHistory);

                DataTable dtSendingCoOptsN = new DataTable();
                dtSendingCoOptsN = await _assetDB.GetDepreciationListReportDataCoOptsN();
                dtSendingCoOptsN.TableName = "tblCoOptsN";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingCoOptsN);

                // An empty asset table only produces a warning; the report is still run.
                if (dsAssetDepreciationDataSet.Tables["tblAssets"].Rows.Count == 0)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                }
                // Merges into the report's own dataset with preserveChanges true;
                // MissingSchemaAction.Ignore drops columns or tables that the report's schema does
                // not define.
                arAssetDepreciationOnDateReport.DsAssetDepreciation1.Merge(dsAssetDepreciationDataSet, true, MissingSchemaAction.Ignore);
                // Sets the header and footer fields: company name, configured footer and the
                // selected date in short format.
                arAssetDepreciationOnDateReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                arAssetDepreciationOnDateReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                arAssetDepreciationOnDateReport.StartDate.Value = DepreciationDate.Value.ToShortDateString();
                // dtDepreciateDate falls back to DateTime.MinValue when the date is null.
                arAssetDepreciationOnDateReport.dtDepreciateDate = !DepreciationDate.HasValue ? DateTime.MinValue : DepreciationDate.Value;

                // Runs the report and prints the rendered document directly, without the preview
                // viewer.
                arAssetDepreciationOnDateReport.Run(false);
                arAssetDepreciationOnDateReport.Document.Print(false, false);

                
                // Drops the report reference and forces a garbage collection after printing; any
                // error from this cleanup is ignored so it cannot surface as a print failure.
                try
                {
                    if (arAssetDepreciationOnDateReport != null)
                    {
                        arAssetDepreciationOnDateReport = null;
                    }

                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// PreviewClick
        /// </summary>
        public async void PreviewClick()
        {
            try
            {
                arAssetDepreciationOnDateReport = new arAssetDepreciationOnDate();
                dsAssetDepreciation dsAssetDepreciationDataSet = new dsAssetDepreciation();
                dsAssetDepreciationDataSet.Tables.Remove("tblAssets");
                dsAssetDepreciationDataSet.Tables.Remove("tblDepreciationHistory");
                dsAssetDepreciationDataSet.Tables.Remove("tblCoOptsN");

                if (!DepreciationDate.HasValue)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, 
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                }

                DataTable dtSendingAssets = new DataTable();
                dtSendingAssets = await _assetDB.GetDepreciationListReportAssets(DepreciationDate);
                dtSendingAssets.TableName = "tblAssets";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingAssets);
                
                DataTable dtSendingHistory = new DataTable();
                dtSendingHistory = await _assetDB.GetDepreciationListReportDataHistory(DepreciationDate);
                dtSendingHistory.TableName = "tblDepreciationHistory";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingHistory);
                
                DataTable dtSendingCoOptsN = new DataTable();
                dtSendingCoOptsN = await _assetDB.GetDepreciationListReportDataCoOptsN();
                dtSendingCoOptsN.TableName = "tblCoOptsN";
                dsAssetDepreciationDataSet.Tables.Add(dtSendingCoOptsN);

                if (dsAssetDepreciationDataSet.Tables["tblAssets"].Rows.Count == 0)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                }

                arAssetDepreciationOnDateReport.DsAssetDepreciation1.Merge(dsAssetDepreciationDataSet, true, MissingSchemaAction.Ignore);
                arAssetDepreciationOnDateReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                arAssetDepreciationOnDateReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                arAssetDepreciationOnDateReport.StartDate.Value = DepreciationDate.Value.ToShortDateString();
                arAssetDepreciationOnDateReport.dtDepreciateDate = !DepreciationDate.HasValue ? DateTime.MinValue : DepreciationDate.Value;
                // Without a handler the prepared report is not shown.
                if(EventOpenActiveReportViewer != null)
                {
                    EventOpenActiveReportViewer();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// LoadTimeSettings
        /// </summary>
        public async void LoadTimeSettings()
        {
            // Run starts enabled; the date selection below may switch it off.
            IsRunButtonEnable = true;
            // Company options are loaded before the date is set because the tooltip choice and the
            // validation triggered by the date assignment read _companyOptionEntity. An empty
            // result makes the index 0 read throw.
            var companyOptionData = await _companyOptionsDB.GetCompanyOptions();
            AllCompanyOptions = new ObservableCollection<CoOptEntity>(companyOptionData);
            _companyOptionEntity = new CoOptEntity();
            _companyOptionEntity = AllCompanyOptions[0];
            // Monthly mode restricts run dates to month ends and the tooltips say so; in Daily
            // mode they stay unset.
            if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
            {
                DepreciationDateLabelToolTip = "Depreciation Run Date can only be the end of the month using the Monthly Depreciation Calculation Method";
                DepreciationDateToolTip = "Depreciation Run Date can only be the end of the month using the Monthly Depreciation Calculation Method";
            }
            // Refreshing the blocked dates also sets LastDepreciationDate. The date choice below
            // depends on it, so it is read here before the choice is made.
            BlockoutDatesInDepreciationDate();
            // Reads the largest MaxDate directly with an await; without history
            // LastDepreciationDate keeps its current value.
            var lastHistoriesData = await _assetDB.GetHistorySearchItems();
            if (lastHistoriesData.Any())
            {
                LastDepreciationDate = lastHistoriesData.Max(x => x.MaxDate);
            }

            // Nothing is calculated or shown yet, so Record, Reverse, Print and Preview start
            // disabled.
            IsRecordButtonEnable = IsReverseButtonEnable = IsPrintEnable = IsPreviewEnable = false;

            // The picker range comes from the system's earliest and maximum allowed dates.
            DepreciationDateMinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
            DepreciationDateMaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;

            // Start date rule: if the session date is on or before the last recorded date, use the
            // day after it, or no date when the last date is the maximum; otherwise use the
            // session date. Example: last 31 March with session 10 March gives 1 April; with
            // session 20 April it gives 20 April. Each assignment runs validation through the
            // setter.
            if (mSysVariables.dteSessionDate <= LastDepreciationDate)
            {
                // At the maximum allowed date no later run is possible, so the date is cleared and
                // Run disabled.
                if (LastDepreciationDate == mSysVariables.dteMaximumAllowed)
                {
                    DepreciationDate = null;
                    IsRunButtonEnable = false;
                }
                else
                {
                    DepreciationDate = LastDepreciationDate.AddDays(1);
                    IsRunButtonEnable = true;
                }
            }
            else if (NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate != LastDepreciationDate)
            {
                DepreciationDate = mSysVariables.dteSessionDate;
            }
            else
            {
                DepreciationDate = mSysVariables.dteSessionDate.AddDays(1);
            }
            
            // Slot headers come from system settings.
            DepreciationMethod1Header = SystemVariables.PL_NameDepMethod1;
            DepreciationMethod2Header = SystemVariables.PL_NameDepMethod2;
            DepreciationMethod3Header = SystemVariables.PL_NameDepMethod3;
            DepreciationMethod4Header = SystemVariables.PL_NameDepMethod4;
            DepreciationMethod5Header = SystemVariables.PL_NameDepMethod5;

            // Fresh pending-history dictionary used by Calculate, ViewExistingDepreciation,
            // BuildDepreciationHistory and RecordDepreciationClick.
            _depreciationHistory = new Dictionary<string, DepreciationHistoryEntity>();

            IsMethod1ShowSummery = IsMethod2ShowSummery = IsMethod3ShowSummery = IsMethod4ShowSummery = IsMethod5ShowSummery = false;
        }


        /// <summary>
        /// BlockoutDatesInDepreciationDate
        /// </summary>
        public async void BlockoutDatesInDepreciationDate()
        {
            if (EventClearDisableDates != null)
            {
                EventClearDisableDates();
            }
            var depreciationHistoriesData = await _assetDB.GetHistorySearchItems();
            ObservableCollection<DepreciationHistoryEntity> histories = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoriesData);
            // With no history LastDepreciationDate keeps its current value.
            if (histories.Count > 0)
            {
                DateTime maxDepreciationDate = histories.Max(x => x.MaxDate);
                LastDepreciationDate = maxDepreciationDate;
            }
            DepreciationDates = new ObservableCollection<DateTime>();
            // Distinct recorded dates; a history row with a null date makes the Value read below
            // throw.
            var dates = histories.Select(x => x.dteDepreciationDate).Distinct();
            if (dates != null)
            {
                foreach (DateTime? date in dates)
                {
                    DateTime dateTime = date.Value;
                    DateTime dateTimeT = new DateTime();
                    dateTimeT = dateTime;
                    DepreciationDates.Add(dateTimeT);
                }
            }
            if (EventDisableDates != null)
            {
                EventDisableDates();
            }
        }

        /// <summary>
        /// Calculate
        /// </summary>
        public async void Calculate()
        {
            // Local accumulators, one per slot plus GL; helpers add to them and the grids are
            // replaced from them after the asset loop.
            ObservableCollection<DepreciationEntity> calculationsMethod1 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod2 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod3 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod4 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod5 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethodGL = new ObservableCollection<DepreciationEntity>();
            // Pending history is cleared so Record saves only this run's amounts.
            _depreciationHistory.Clear();
            try
            {
                // Requires a selected date; a null date throws here and is shown by the catch.
                DateTime depreciateTo = DepreciationDate.Value;
                // Shared row reference passed to the helpers, which point it at the last row they
                // touch.
                DepreciationEntity calc = new DepreciationEntity();
                AssetEntity assetEntity = new AssetEntity();
                var depreciatableAssetData = await _assetDB.GetDepreciatableAssets();
                DepreciatableAssets = new ObservableCollection<DepreciatableAssetEntity>(depreciatableAssetData);

                // Progress shows the number of calculated assets against the count of all
                // depreciable assets.
                int progressbarValue = 0;
                int progressbarMaximum = DepreciatableAssets.Count;
                if(EventOpenUpdateCloseProgressStatus != null)
                {
                    EventOpenUpdateCloseProgressStatus(SystemVariables.DepreciationCalculationProgressBar);
                }

                // True only for the first asset of the loop; CommonCalculationMethod then appends
                // rows without searching for existing rows to merge into.
                bool firstRun = true;
                foreach (DepreciatableAssetEntity depreciatableAssetEntity in DepreciatableAssets)
                {
                    // Full asset record, giving opening balances, revaluation state, purchase
                    // price, residual value and description to the helpers.
                    assetEntity = await _assetDB.AssetSelect(depreciatableAssetEntity.AssetCode);

                    decimal alreadyDepreciated = 0;
                    // Accumulated depreciation from the slot chosen by the asset type's NBVDisplay
                    // flags, plus that slot's opening balance.
                    alreadyDepreciated = await CalculateTotalAccumulatedDepreciation(assetEntity);

                    // Assets whose depreciable value is fully covered are skipped. Example: value
                    // 10,000 with 10,000 accumulated gives 0 and no rows; with 9,000 accumulated
                    // the slots are calculated. A negative difference is still calculated.
                    if ((assetEntity.DepreciableValue.Value - alreadyDepreciated) != 0)
                    {
                        // Passed as days. The straight-line daily path overwrites its own copy.
                        // The plant-and-machinery daily path counts the elapsed days itself.
                        int days = 1;
                        // Holders for each slot's looked-up method; a slot without a code or
                        // without a matching method adds nothing.
                        DepreciationMethodEntity depreciationMethodEntity = new DepreciationMethodEntity();
                        DepreciationMethodEntity depreciationMethodEntity2 = new DepreciationMethodEntity();
                        DepreciationMethodEntity depreciationMethodEntity3 = new DepreciationMethodEntity();
                        DepreciationMethodEntity depreciationMethodEntity4 = new DepreciationMethodEntity();
                        DepreciationMethodEntity depreciationMethodEntity5 = new DepreciationMethodEntity();

                        // Counts only assets that pass the check above, so skipped assets do not
                        // advance the progress text.
                        progressbarValue = progressbarValue + 1;
                        if (EventOpenUpdateCloseProgressStatus != null)
                        {
                            EventOpenUpdateCloseProgressStatus(SystemVariables.DepreciationCalculationProgressBar + "(" + progressbarValue + " ) of (" + progressbarMaximum + ")");
                        }

                        // Slot 1: the method is looked up by code, the first match is taken, and
                        // CalcMethod selects a helper that receives the slot number, the slot's
                        // UpdateGLCode flag and the slot's own result list. Slots 2 to 5 below
                        // repeat this pattern.
                        if (!string.IsNullOrEmpty(depreciatableAssetEntity.DepreciationCode1))
                        {
                            DepreciationMethodEntity DepreciationMethodEntity = new DepreciationMethodEntity();
                            DepreciationMethodEntity.Code = depreciatableAssetEntity.DepreciationCode1;
                            var depreciationMethodData = await _assetDB.GetDepreciationMethods(DepreciationMethodEntity);
                            // Takes the first method with this code, or null when none is found,
                            // in which case the slot adds nothing.
                            depreciationMethodEntity = depreciationMethodData != null && depreciationMethodData.Count() > 0 ? depreciationMethodData.FirstOrDefault() : null;
                            // Fresh per-slot lists that CommonCalculationMethod fills with the
                            // rows it merges into, for the slot list and the GL list respectively.
                            ObservableCollection<DepreciationEntity> calculationsGL = new ObservableCollection<DepreciationEntity>();
                            ObservableCollection<DepreciationEntity> calculationsNew = new ObservableCollection<DepreciationEntity>();
                            if (depreciationMethodEntity != null)
                            {
                                // MachineryAndHardware and AgricultureplantsNg share the
                                // straight-line style helper; a CalcMethod without a case adds no
                                // rows.
                                switch (depreciationMethodEntity.CalcMethod)
                                {
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.MachineryAndHardware:
                                        // The revaluation flag selects which base value the helper
                                        // uses.
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.AgricultureplantsNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ReducingBalanceMethod:
                                        // Reducing balance is calculated only under the Monthly
                                        // company option; in Daily mode this break leaves the slot
                                        // without rows or history.
                                        if (_companyOptionEntity.DepreciationCalculationMethod != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                        {
                                            break;
                                        }
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            // The slot's opening accumulated depreciation is
                                            // passed in and subtracted inside the reducing-balance
                                            // amount.
                                            CalculateReducingBalanceDepreciationMethodRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: true, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation1.Value);
                                        }
                                        else
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: false, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation1.Value);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateImmediateWriteOffRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateImmediateWriteOffRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    // Plant and machinery reads a per-year percentage table for
                                    // the method code.
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.PlantAndMachineryNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(1, assetEntity, depreciatableAssetEntity.UpdateGLCode1, depreciationMethodEntity, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod1, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                }
                            }
                        }
                        // Slot 2, same dispatch as slot 1 with slot number 2, UpdateGLCode2, the
                        // slot 2 list and OpeningAccumulatedDepreciation2.
                        if (!string.IsNullOrEmpty(depreciatableAssetEntity.DepreciationCode2))
                        {
                            DepreciationMethodEntity DepreciationMethodEntity2 = new DepreciationMethodEntity();
                            DepreciationMethodEntity2.Code = depreciatableAssetEntity.DepreciationCode2;
                            var depreciationMethodData = await _assetDB.GetDepreciationMethods(DepreciationMethodEntity2);
                            depreciationMethodEntity2 = depreciationMethodData != null && depreciationMethodData.Count() > 0 ? depreciationMethodData.FirstOrDefault() : null;
                            ObservableCollection<DepreciationEntity> calculationsGL = new ObservableCollection<DepreciationEntity>();
                            ObservableCollection<DepreciationEntity> calculationsNew = new ObservableCollection<DepreciationEntity>();
                            if (depreciationMethodEntity2 != null)
                            {
                                switch (depreciationMethodEntity2.CalcMethod)
                                {
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.MachineryAndHardware:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.AgricultureplantsNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ReducingBalanceMethod:
                                        if (_companyOptionEntity.DepreciationCalculationMethod != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                        {
                                            break;
                                        }
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: true, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation2.Value);
                                        }
                                        else
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: false, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation2.Value);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateImmediateWriteOffRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateImmediateWriteOffRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.PlantAndMachineryNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(2, assetEntity, depreciatableAssetEntity.UpdateGLCode2, depreciationMethodEntity2, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod2, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                }
                            }
                        }
                        // Slot 3, same dispatch with slot number 3, UpdateGLCode3, the slot 3 list
                        // and OpeningAccumulatedDepreciation3.
                        if (!string.IsNullOrEmpty(depreciatableAssetEntity.DepreciationCode3))
                        {
                            DepreciationMethodEntity DepreciationMethodEntity3 = new DepreciationMethodEntity();
                            DepreciationMethodEntity3.Code = depreciatableAssetEntity.DepreciationCode3;
                            var depreciationMethodData = await _assetDB.GetDepreciationMethods(DepreciationMethodEntity3);
                            depreciationMethodEntity3 = depreciationMethodData != null && depreciationMethodData.Count() > 0 ? depreciationMethodData.FirstOrDefault() : null;
                            ObservableCollection<DepreciationEntity> calculationsGL = new ObservableCollection<DepreciationEntity>();
                            ObservableCollection<DepreciationEntity> calculationsNew = new ObservableCollection<DepreciationEntity>();
                            if (depreciationMethodEntity3 != null)
                            {
                                switch (depreciationMethodEntity3.CalcMethod)
                                {
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.MachineryAndHardware:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.AgricultureplantsNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ReducingBalanceMethod:
                                        if (_companyOptionEntity.DepreciationCalculationMethod != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                        {
                                            break;
                                        }
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, true, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation3.Value);
                                        }
                                        else
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, false, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation3.Value);
                                        }
                                            break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateImmediateWriteOffRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateImmediateWriteOffRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.PlantAndMachineryNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(3, assetEntity, depreciatableAssetEntity.UpdateGLCode3, depreciationMethodEntity3, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod3, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                }
                            }
                        }
                        // Slot 4, same dispatch with slot number 4, UpdateGLCode4, the slot 4 list
                        // and OpeningAccumulatedDepreciation4.
                        if (!string.IsNullOrEmpty(depreciatableAssetEntity.DepreciationCode4))
                        {
                            DepreciationMethodEntity DepreciationMethodEntity4 = new DepreciationMethodEntity();
                            DepreciationMethodEntity4.Code = depreciatableAssetEntity.DepreciationCode4;
                            var depreciationMethodData = await _assetDB.GetDepreciationMethods(DepreciationMethodEntity4);
                            depreciationMethodEntity4 = depreciationMethodData != null && depreciationMethodData.Count() > 0 ? depreciationMethodData.FirstOrDefault() : null;
                            ObservableCollection<DepreciationEntity> calculationsGL = new ObservableCollection<DepreciationEntity>();
                            ObservableCollection<DepreciationEntity> calculationsNew = new ObservableCollection<DepreciationEntity>();
                            if (depreciationMethodEntity4 != null)
                            {
                                switch (depreciationMethodEntity4.CalcMethod)
                                {
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.MachineryAndHardware:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.AgricultureplantsNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ReducingBalanceMethod:
                                        if (_companyOptionEntity.DepreciationCalculationMethod != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                        {
                                            break;
                                        }
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, true, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation4.Value);
                                        }
                                        else
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, false, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation4.Value);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateImmediateWriteOffRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateImmediateWriteOffRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.PlantAndMachineryNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(4, assetEntity, depreciatableAssetEntity.UpdateGLCode4, depreciationMethodEntity4, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod4, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                }
                            }
                        }
                        // Slot 5, same dispatch with slot number 5, UpdateGLCode5, the slot 5 list
                        // and OpeningAccumulatedDepreciation5.
                        if (!string.IsNullOrEmpty(depreciatableAssetEntity.DepreciationCode5))
                        {
                            DepreciationMethodEntity DepreciationMethodEntity5 = new DepreciationMethodEntity();
                            DepreciationMethodEntity5.Code = depreciatableAssetEntity.DepreciationCode5;
                            var depreciationMethodData = await _assetDB.GetDepreciationMethods(DepreciationMethodEntity5);
                            depreciationMethodEntity5 = depreciationMethodData != null && depreciationMethodData.Count() > 0 ? depreciationMethodData.FirstOrDefault() : null;
                            ObservableCollection<DepreciationEntity> calculationsGL = new ObservableCollection<DepreciationEntity>();
                            ObservableCollection<DepreciationEntity> calculationsNew = new ObservableCollection<DepreciationEntity>();
                            if (depreciationMethodEntity5 != null)
                            {
                                switch (depreciationMethodEntity5.CalcMethod)
                                {
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.MachineryAndHardware:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.AgricultureplantsNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateDepreciationOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateDepreciationOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ReducingBalanceMethod:
                                        if (_companyOptionEntity.DepreciationCalculationMethod != (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                        {
                                            break;
                                        }
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, true, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation5.Value);
                                        }
                                        else
                                        {
                                            CalculateReducingBalanceDepreciationMethodRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, false, methodOpeningBalance: assetEntity.OpeningAccumulatedDepreciation5.Value);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculateImmediateWriteOffRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculateImmediateWriteOffRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                    case NorreLio.Palladium.Common.Settings.mEntEnums.PL_DepreciationCalcMethod.PlantAndMachineryNg:
                                        if (assetEntity.IsRevaluationValueActive.Value)
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: true);
                                        }
                                        else
                                        {
                                            CalculatePlantAndMachineryOfRevaluation(5, assetEntity, depreciatableAssetEntity.UpdateGLCode5, depreciationMethodEntity5, days, depreciatableAssetEntity, firstRun, depreciateTo, calc, calculationsNew, calculationsGL, calculationsMethod5, calculationsMethodGL, isRevaluationCheck: false);
                                        }
                                        break;
                                }
                            }
                        }
                    }
                    // Cleared after the first asset whether or not it was calculated, so later
                    // assets use the merge search in CommonCalculationMethod.
                    firstRun = false;
                }
                // Groups each raw list into master rows with totals; replacing the properties
                // refreshes the bound grids.
                CalculationMethod1 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod1));
                CalculationMethod2 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod2));
                CalculationMethod3 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod3));
                CalculationMethod4 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod4));
                CalculationMethod5 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod5));
                CalculationMethodGL = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethodGL));

                IsMethod1ShowSummery = IsMethod2ShowSummery = IsMethod3ShowSummery = IsMethod4ShowSummery = IsMethod5ShowSummery = true;
                // Record becomes available only when a run reaches this point; a failure above
                // leaves it off as RunDepreciationClick set it.
                IsRecordButtonEnable = true;

            }
            catch (Exception ex)
            {
                // Closes the progress display before showing the error; finally sends the empty
                // status again.
                if (EventOpenUpdateCloseProgressStatus != null)
                {
                    EventOpenUpdateCloseProgressStatus("");
                }
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                if (EventOpenUpdateCloseProgressStatus != null)
                {
                    EventOpenUpdateCloseProgressStatus("");
                }
            }
        }
        /// <summary>
        /// Groups rows by transaction date, asset type and account number in first-seen order. Each
        /// master copies the first row's description and IsCredit, holds copies of its rows in
        /// DepreciationList, and carries their summed Credit and Debit. Example: credits of 50 and
        /// 30 on account 100 and a debit of 80 on account 200, same date and type, give two
        /// masters: account 100 with credit 80 and two details, account 200 with debit 80. Null or
        /// empty input returns an empty list.
        /// </summary>
        public ObservableCollection<DepreciationEntity> GetMasterDetailsDepreciationData(ObservableCollection<DepreciationEntity> calculationsMethod)
        {
            ObservableCollection<DepreciationEntity> depreciationEntities = new ObservableCollection<DepreciationEntity>();
            decimal totalCredit = 0;
            decimal totalDebit = 0;
            List<string> tempD = new List<string>();
            if (calculationsMethod != null && calculationsMethod.Count > 0)
            {
                for (int i = 0; i < calculationsMethod.Count; i++)
                {
                    // The composite key string records which groups are already built, so a later
                    // row of the same group does not start another master.
                    if (!tempD.Contains(calculationsMethod[i].TransactionDate + "|" + calculationsMethod[i].AssetType + "|" + calculationsMethod[i].AccountNumber))
                    {
                        DepreciationEntity masterCalcMethod = new DepreciationEntity();
                        masterCalcMethod.AccountDescription = calculationsMethod[i].AccountDescription;
                        masterCalcMethod.TransactionDate = calculationsMethod[i].TransactionDate;
                        masterCalcMethod.AccountNumber = calculationsMethod[i].AccountNumber;
                        masterCalcMethod.AssetType = calculationsMethod[i].AssetType;
                        // These take leftover totals from the previous group; the sums from the
                        // inner loop replace them afterwards.
                        masterCalcMethod.Credit = totalCredit;
                        masterCalcMethod.Debit = totalDebit;
                        masterCalcMethod.IsCredit = calculationsMethod[i].IsCredit;
                        masterCalcMethod.DepreciationList = new List<DepreciationEntity>();
                        tempD.Add(calculationsMethod[i].TransactionDate + "|" + calculationsMethod[i].AssetType + "|" + calculationsMethod[i].AccountNumber);
                        totalDebit = totalCredit = 0;
                        // Scans the whole list for each new group, so the work grows with the
                        // square of the row count.
                        for (int j = 0; j < calculationsMethod.Count; j++)
                        {
                            if (calculationsMethod[j].TransactionDate == calculationsMethod[i].TransactionDate &&
                                calculationsMethod[j].AssetType == calculationsMethod[i].AssetType &&
                                calculationsMethod[j].AccountNumber == calculationsMethod[i].AccountNumber)
                            {
                                // Detail rows take the asset code from each row's Asset object.
                                masterCalcMethod.DepreciationList.Add(new DepreciationEntity
                                {
                                    AccountDescription = calculationsMethod[j].AccountDescription,
                                    TransactionDate = calculationsMethod[j].TransactionDate,
                                    AssetCode =  calculationsMethod[j].Asset.AssetCode,
                                    AssetDescription = calculationsMethod[j].AssetDescription,
                                    AccountNumber = calculationsMethod[j].AccountNumber,
                                    AssetType = calculationsMethod[j].AssetType,
                                    Credit = calculationsMethod[j].Credit,
                                    Debit = calculationsMethod[j].Debit,
                                    IsCredit = calculationsMethod[j].IsCredit
                                });
                                totalCredit = totalCredit + calculationsMethod[j].Credit;
                                totalDebit = totalDebit + calculationsMethod[j].Debit;
                            }
                        }
                        // Totals assigned after summing the group's rows.
                        masterCalcMethod.Credit = totalCredit;
                        masterCalcMethod.Debit = totalDebit;
                        depreciationEntities.Add(masterCalcMethod);
                    }
                }
            }
            return depreciationEntities;
        }
        /// <summary>
        /// Returns the opening accumulated depreciation of the given slot, 1 to 5. It returns 0 for
        /// any other slot number, and 0 for every slot when slot 1's opening value is empty, since
        /// that value gates the switch.
        /// </summary>
        public decimal GetOpeningAccumulatedDepreciation(int methodNo, AssetEntity assetEntity)
        {
            decimal totalAmount = 0;
            if (assetEntity.OpeningAccumulatedDepreciation1.HasValue)
            {
                switch (methodNo)
                {
                    case 1:
                        totalAmount = assetEntity.OpeningAccumulatedDepreciation1.Value;
                        break;
                    case 2:
                        totalAmount = assetEntity.OpeningAccumulatedDepreciation2.Value;
                        break;
                    case 3:
                        totalAmount = assetEntity.OpeningAccumulatedDepreciation3.Value;
                        break;
                    case 4:
                        totalAmount = assetEntity.OpeningAccumulatedDepreciation4.Value;
                        break;
                    case 5:
                        totalAmount = assetEntity.OpeningAccumulatedDepreciation5.Value;
                        break;
                }
            }
            return totalAmount;
        }

        /// <summary>
        /// CalculateDepreciationOfRevaluation
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="assetEntity"></param>
        /// <param name="updateGLCode"></param>
        /// <param name="depreciationMethodEntity"></param>
        /// <param name="days"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="firstRun"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="calc"></param>
        /// <param name="calculationsGL"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsMethodGL"></param>
        public async void CalculateDepreciationOfRevaluation(int methodNo, AssetEntity assetEntity, bool updateGLCode,
            DepreciationMethodEntity depreciationMethodEntity, int days, DepreciatableAssetEntity depreciatableAssetEntity,
            bool firstRun, DateTime depreciateTo, DepreciationEntity calc, ObservableCollection<DepreciationEntity> calculationsGL, 
            ObservableCollection<DepreciationEntity> calculationsNew, ObservableCollection<DepreciationEntity> calculationsMethod, 
            ObservableCollection<DepreciationEntity> calculationsMethodGL, bool isRevaluationCheck)
        {
            try
            {
                // Assets that start after the run date produce nothing.
                if (depreciateTo >= depreciatableAssetEntity.DepreciateFrom)
                {
                    var historyOfAssetData = new DepreciationHistoryEntity() { strAssetCode = depreciatableAssetEntity.AssetCode };
                    // Loads the asset's history rows, then keeps those dated on or before the run
                    // date.
                    var itemsData = await _assetDB.GetHistorySearchItemsToInsert(historyOfAssetData);
                    ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntities =  new ObservableCollection<DepreciationHistoryEntity>(itemsData);
                    int totalCount = depreciationHistoryEntities.Count;
                    decimal totalHistoryAmount = 0;
                    if(depreciationHistoryEntities.Count > 0)
                    {
                        ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntitiesTemp = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryEntities.Where(x => x.dteDepreciationDate <= depreciateTo));
                        DateTime lastDepreciationDate = new DateTime();
                        // Sums this slot's recorded amounts into totalHistoryAmount.
                        TotalHistoryAmount(ref methodNo, ref totalHistoryAmount, ref lastDepreciationDate, depreciationHistoryEntitiesTemp);
                    }

                    decimal DepreciationEachPeriod = 1;

                    // Useful life in years: 100 divided by the percentage, so 20 percent gives 5,
                    // or the method's Years when the percentage is 0.
                    if (depreciationMethodEntity.Percentage != 0)
                    {
                        DepreciationEachPeriod = ((100) / depreciationMethodEntity.Percentage);
                    }
                    else
                    {
                        DepreciationEachPeriod = depreciationMethodEntity.Years;
                    }
                    decimal DepreciationPerDay = 0;

                    #region CalculateByDaysComeIntoEffect

                    // Under Monthly this becomes the life in months, so 5 years gives 60; under
                    // Daily it stays 1 and the day count below is used instead.
                    int totalDaysOfYears = 1;
                    if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                    {
                        //DepreciationCalculation is by months
                        totalDaysOfYears = Convert.ToInt32(DepreciationEachPeriod * 12);
                    }
                    else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                    {
                        //DepreciationCalculation is by days
                        int yearA = depreciatableAssetEntity.DepreciateFrom.Year;
                        // Daily life end: whole years, leftover months and leftover days of the
                        // life are added to DepreciateFrom. Example: 2.5 years from 1 Jan 2021
                        // gives 2 years and 6 months, ending 1 Jul 2023.
                        int wholeNumber = (int)Math.Floor(DepreciationEachPeriod);
                        decimal remaining = DepreciationEachPeriod - wholeNumber;
                        int monthLeft = (int)Math.Floor(Math.Round(remaining, 2) * 12);//must round - not exact
                        decimal dLeft = (Math.Round((remaining), 2) * 12 - monthLeft) * 365;
                        DateTime Period = depreciatableAssetEntity.DepreciateFrom.AddYears(wholeNumber).AddMonths(monthLeft).AddDays(Convert.ToInt32(dLeft));

                        int year = Period.Year;
                        int leapYearCount = 0;
                        // Counts leap years from the start year to the end year inclusive, each
                        // adding one day to the life.
                        for (int i = yearA; i <= year; i++)
                        {
                            if (DateTime.IsLeapYear(i))
                            {
                                leapYearCount++;
                            }
                        }
                        // Example: 5 years from 1 Jan 2021 ends 1 Jan 2026; 2024 is the only leap
                        // year from 2021 to 2026, so days = 1825 + 1 = 1826 and DepreciationPerDay
                        // = 1826 / 5 / 365, about 1.0005.
                        days = Convert.ToInt32(DepreciationEachPeriod * 365) + leapYearCount;

                        DepreciationPerDay = days / DepreciationEachPeriod;
                        DepreciationPerDay = DepreciationPerDay / 365;
                    }
                    #endregion

                    decimal initialDepreciation = 0;
                    // With an initial percentage, that share of the base is due at once and the
                    // remainder spreads over the life.
                    if (depreciationMethodEntity.InitialPercentage != 0)
                    {
                        decimal assetValue = 0;//exclude INitial deprication part
                        decimal initialValue = 0;//Initial depriciation part
                        // The revaluation flag picks the asset's DepreciableValue; otherwise the
                        // depreciable-asset row's value is the base.
                        if (isRevaluationCheck)
                        {
                            initialValue = (depreciationMethodEntity.InitialPercentage * assetEntity.DepreciableValue.Value) / 100;
                            assetValue = assetEntity.DepreciableValue.Value - initialValue;
                        }
                        else
                        {
                            initialValue = (depreciationMethodEntity.InitialPercentage * depreciatableAssetEntity.DepreciableValue) / 100;
                            assetValue = depreciatableAssetEntity.DepreciableValue - initialValue;
                        }
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            // Months elapsed, counting both the start and run months and capped at
                            // the life in months. Example: base 12,000 with 10 percent initial
                            // gives 1,200 plus 10,800 to spread; over a 60-month life, a January
                            // start and a March run give 1,200 + 10,800 / 60 * 3 = 1,740.
                            long totalMonths = Math.Abs(((assetDepreciateFrom.Year - depreciateTo.Year) * 12) + assetDepreciateFrom.Month - depreciateTo.Month) + 1;
                            if (totalMonths > totalDaysOfYears)
                            {
                                totalMonths = totalDaysOfYears;
                            }
                            initialDepreciation = initialDepreciation + (initialValue + (assetValue / totalDaysOfYears) * totalMonths);
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            // Daily: inclusive days elapsed, less one for each 29 February inside
                            // the span, scale DepreciationPerDay; the cumulative is the initial
                            // share plus the remainder divided by the life days times that scaled
                            // count.
                            long totalDaysTemp = (depreciateTo - assetDepreciateFrom).Days + 1;
                            int year = assetDepreciateFrom.Year;
                            int yeatDepreciateTo = depreciateTo.Year;
                            int leapYearCount = 0;
                            for (int i = year; i <= yeatDepreciateTo; i++)
                            {
                                if (DateTime.IsLeapYear(i))
                                {
                                    DateTime leapDate = new DateTime(i, 2, 29);
                                    if (leapDate >= assetDepreciateFrom && leapDate <= depreciateTo)
                                    {
                                        leapYearCount++;
                                    }
                                }
                            }
                            totalDaysTemp = totalDaysTemp - leapYearCount;

                            DepreciationPerDay = DepreciationPerDay * totalDaysTemp;
                            initialDepreciation = initialValue + (assetValue / days * DepreciationPerDay);
                        }
                    }
                    else
                    {
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            long totalMonths = Math.Abs(((assetDepreciateFrom.Year - depreciateTo.Year) * 12) + assetDepreciateFrom.Month - depreciateTo.Month) + 1;
                            if (totalMonths > totalDaysOfYears)
                            {
                                totalMonths = totalDaysOfYears;
                            }
                            // Adds one month's share per elapsed month, so the cumulative is base
                            // times months over life months. Example: 12,000 over 60 months after
                            // 3 months gives 600.
                            for (int i = 1; i <= totalMonths; i++)
                            {
                                if (isRevaluationCheck)
                                {
                                    initialDepreciation = initialDepreciation + (assetEntity.DepreciableValue.Value / totalDaysOfYears);
                                }
                                else
                                {
                                    initialDepreciation = initialDepreciation + (depreciatableAssetEntity.DepreciableValue / totalDaysOfYears);
                                }
                            }
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            long totalDaysTemp = (depreciateTo - assetDepreciateFrom).Days + 1;
                            int year = assetDepreciateFrom.Year;
                            int yeatDepreciateTo = depreciateTo.Year;
                            int leapYearCount = 0;
                            for (int i = year; i <= yeatDepreciateTo; i++)
                            {
                                if (DateTime.IsLeapYear(i))
                                {
                                    DateTime leapDate = new DateTime(i, 2, 29);
                                    if (leapDate >= assetDepreciateFrom && leapDate <= depreciateTo)
                                    {
                                        leapYearCount++;
                                    }
                                }
                            }
                            // Same leap-day adjustment as the initial branch; without revaluation
                            // the result is capped at the row's DepreciableValue.
                            totalDaysTemp = totalDaysTemp - leapYearCount;

                            DepreciationPerDay = DepreciationPerDay * totalDaysTemp;
                            if (isRevaluationCheck)
                            {
                                initialDepreciation = (assetEntity.DepreciableValue.Value / days * DepreciationPerDay);
                            }
                            else
                            {
                                initialDepreciation = (depreciatableAssetEntity.DepreciableValue / days * DepreciationPerDay);
                                if (initialDepreciation > depreciatableAssetEntity.DepreciableValue)
                                {
                                    initialDepreciation = depreciatableAssetEntity.DepreciableValue;
                                }
                            }
                        }
                    }
                    // Turns the cumulative figure into this run's amount. Example: cumulative
                    // 1,740 with 1,560 already recorded and no opening balance gives 180.00 after
                    // rounding to two places.
                    decimal openingAccumulatedBalance = GetOpeningAccumulatedDepreciation(methodNo, assetEntity);
                    initialDepreciation = Math.Round(initialDepreciation - (totalHistoryAmount + openingAccumulatedBalance), 2);
                    // Posts the amount as a credit-side row on DepAccNo and a debit-side row on
                    // ExpAccNo in the slot list.
                    CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                    // The same amount goes to the GL list only for slots flagged to update GL.
                    if (updateGLCode)
                    {
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                    }
                    // Stores the amount in the slot's position of the pending history entry for
                    // this asset and date.
                    CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref initialDepreciation);
                    UpdateMethod(ref calculationsGL, ref calculationsNew, ref calculationsMethod, ref calculationsMethodGL);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// CommonCalculationMethod
        /// </summary>
        /// <param name="assetEntity"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="firstRun"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="calc"></param>
        /// <param name="revaluateAmount"></param>
        public void CommonCalculationMethod(ref AssetEntity assetEntity, ref ObservableCollection<DepreciationEntity> calculationsMethod, ref ObservableCollection<DepreciationEntity> calculationsNew,
            ref DepreciatableAssetEntity depreciatableAssetEntity, ref bool firstRun, ref DateTime depreciateTo, ref DepreciationEntity calc, ref decimal revaluateAmount)
        {
            try
            {
                if (!firstRun)
                {
                    bool IsExistsIn = false;
                    foreach (var item in calculationsMethod)
                    {
                        // Credit side: a matching DepAccNo row gets the amount added and is
                        // recorded in calculationsNew. Stored account numbers pass through
                        // mSysFunctions.GetAccountNumber before comparing.
                        if (item.TransactionDate == depreciateTo && item.Asset.AssetCode == depreciatableAssetEntity.AssetCode &&
                            item.AssetType == depreciatableAssetEntity.Code && mSysFunctions.GetAccountNumber(item.AccountNumber) == depreciatableAssetEntity.DepAccNo)
                        {
                            calc = item;
                            calculationsNew.Add(calc);
                            calc.Credit = calc.Credit + revaluateAmount;
                            IsExistsIn = true;
                        }
                        // Debit side: a matching ExpAccNo row gets the amount added to Debit and
                        // is recorded in calculationsNew.
                        if (item.TransactionDate == depreciateTo && item.Asset.AssetCode == depreciatableAssetEntity.AssetCode &&
                            item.AssetType == depreciatableAssetEntity.Code && mSysFunctions.GetAccountNumber(item.AccountNumber) == depreciatableAssetEntity.ExpAccNo)
                        {
                            calc = item;
                            calculationsNew.Add(calc);
                            calc.Debit = calc.Debit + revaluateAmount;
                            IsExistsIn = true;
                        }
                    }
                    // No match means the asset and date have no rows in this list yet, so a new
                    // pair is appended. Example: for an asset after the first, GL postings of 100
                    // from slot 1 and 50 from slot 2 end as one pair of 150, because the second
                    // call finds the first pair.
                    if (!IsExistsIn)
                    {
                        calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                            depreciatableAssetEntity.AccumulatedAccDesc, true, revaluateAmount, depreciatableAssetEntity);
                        calculationsMethod.Add(calc);
                        calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                            depreciatableAssetEntity.DepreciationDesc, false, revaluateAmount, depreciatableAssetEntity);
                        calculationsMethod.Add(calc);
                    }
                }
                else
                {
                    // First asset: the pair is appended without a search.
                    calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                        depreciatableAssetEntity.AccumulatedAccDesc, true, revaluateAmount, depreciatableAssetEntity);
                    calculationsMethod.Add(calc);
                    calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                        depreciatableAssetEntity.DepreciationDesc, false, revaluateAmount, depreciatableAssetEntity);
                    calculationsMethod.Add(calc);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// TotalHistoryAmount
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="totalHistoryAmount"></param>
        /// <param name="lastDepreciationDate"></param>
        /// <param name="historyOfAssetData"></param>
        public void TotalHistoryAmount(ref int methodNo, ref decimal totalHistoryAmount, ref DateTime lastDepreciationDate, ObservableCollection<DepreciationHistoryEntity> historyOfAssetData)
        {
            try
            {
                int counter = 0;

                foreach (DepreciationHistoryEntity depreciationHistoryEntity in historyOfAssetData)
                {
                    switch (methodNo)
                    {
                        case 1:
                            totalHistoryAmount = totalHistoryAmount + depreciationHistoryEntity.decOtherValue1;
                            break;
                        case 2:
                            totalHistoryAmount = totalHistoryAmount + depreciationHistoryEntity.decOtherValue2;
                            break;
                        case 3:
                            totalHistoryAmount = totalHistoryAmount + depreciationHistoryEntity.decOtherValue3;
                            break;
                        case 4:
                            totalHistoryAmount = totalHistoryAmount + depreciationHistoryEntity.decOtherValue4;
                            break;
                        case 5:
                            totalHistoryAmount = totalHistoryAmount + depreciationHistoryEntity.decOtherValue5;
                            break;
                    }
                    counter = counter + 1;

                    // The final row in enumeration order supplies the date, whatever its value
                    // relative to the others.
                    if (counter == historyOfAssetData.Count)
                    {
                        lastDepreciationDate = depreciationHistoryEntity.dteDepreciationDate.Value;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// CalculateBuildDepreciationHistory
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="revaluateAmount"></param>
        public void CalculateBuildDepreciationHistory(ref int methodNo, ref DateTime depreciateTo, ref DepreciatableAssetEntity depreciatableAssetEntity, ref decimal revaluateAmount)
        {
            try
            {
                switch (methodNo)
                {
                    case 1:
                        BuildDepreciationHistory(depreciateTo, depreciatableAssetEntity.AssetCode, revaluateAmount);
                        break;
                    case 2:
                        BuildDepreciationHistory(depreciateTo, depreciatableAssetEntity.AssetCode, 0, revaluateAmount);
                        break;
                    case 3:
                        BuildDepreciationHistory(depreciateTo, depreciatableAssetEntity.AssetCode, 0, 0, revaluateAmount);
                        break;
                    case 4:
                        BuildDepreciationHistory(depreciateTo, depreciatableAssetEntity.AssetCode, 0, 0, 0, revaluateAmount);
                        break;
                    case 5:
                        BuildDepreciationHistory(depreciateTo, depreciatableAssetEntity.AssetCode, 0, 0, 0, 0, revaluateAmount);
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// UpdateMethod
        /// </summary>
        /// <param name="calculationsGL"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsMethodGL"></param>
        public void UpdateMethod(ref ObservableCollection<DepreciationEntity> calculationsGL, ref ObservableCollection<DepreciationEntity> calculationsNew, ref ObservableCollection<DepreciationEntity> calculationsMethod, ref ObservableCollection<DepreciationEntity> calculationsMethodGL)
        {
            if (calculationsMethod.Count == calculationsNew.Count)
            {
                calculationsMethod = calculationsNew;
            }
            if(calculationsMethodGL.Count == calculationsGL.Count)
            {
                calculationsMethodGL = calculationsGL;
            }
        }

        /// <summary>
        /// CalculateReducingBalanceDepreciationMethodRevaluation
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="assetEntity"></param>
        /// <param name="updateGLCode"></param>
        /// <param name="depreciationMethodEntity"></param>
        /// <param name="totalDaysOfYears"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="firstRun"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="calc"></param>
        /// <param name="calculationsGL"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsMethodGL"></param>
        /// <param name="isRevaluationCheck"></param>
        /// <param name="methodOpeningBalance"></param>
        private async void CalculateReducingBalanceDepreciationMethodRevaluation(int methodNo, AssetEntity assetEntity, bool updateGLCode,
            DepreciationMethodEntity depreciationMethodEntity, int totalDaysOfYears, DepreciatableAssetEntity depreciatableAssetEntity,
            bool firstRun, DateTime depreciateTo, DepreciationEntity calc, ObservableCollection<DepreciationEntity> calculationsGL, ObservableCollection<DepreciationEntity> calculationsNew,
            ObservableCollection<DepreciationEntity> calculationsMethod, ObservableCollection<DepreciationEntity> calculationsMethodGL, bool isRevaluationCheck, decimal methodOpeningBalance)
        {
            try
            {
                if (depreciateTo >= depreciatableAssetEntity.DepreciateFrom)
                {
                    var historyOfAssetData = new DepreciationHistoryEntity() { strAssetCode = depreciatableAssetEntity.AssetCode };
                    var itemsData = await _assetDB.GetHistorySearchItemsToInsert(historyOfAssetData);
                    ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntities = new ObservableCollection<DepreciationHistoryEntity>(itemsData);
                    int totalCount = depreciationHistoryEntities.Count;
                    if (depreciationHistoryEntities.Count > 0)
                    {
                        // Only history on or before the run date counts toward the subtraction.
                        ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntitiesTemp = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryEntities.Where(x => x.dteDepreciationDate <= depreciateTo));
                        decimal totalHistoryAmount = 0;
                        DateTime lastDepreciationDate = new DateTime();
                        TotalHistoryAmount(ref methodNo, ref totalHistoryAmount, ref lastDepreciationDate, depreciationHistoryEntitiesTemp);
                        decimal DepreciationEachPeriod = 1;

                        if (depreciationMethodEntity.Percentage != 0)
                        {
                            DepreciationEachPeriod = (int)((100) / depreciationMethodEntity.Percentage);
                        }
                        else
                        {
                            DepreciationEachPeriod = depreciationMethodEntity.Years;
                        }

                        #region CalculateByDaysComeIntoEffect

                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            //DepreciationCalculation is by months
                            totalDaysOfYears = Convert.ToInt32(DepreciationEachPeriod * 12);
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            //DepreciationCalculation is by days
                            DateTime lastDayOfYear = new DateTime(DateTime.Now.Year, 12, 31);
                            totalDaysOfYears = Convert.ToInt32(DepreciationEachPeriod * lastDayOfYear.DayOfYear);
                        }
                        #endregion

                        decimal initialDepreciation = 0;
                        if (depreciationMethodEntity.InitialPercentage != 0)
                        {
                            decimal assetValue = 0;//exclude INitial deprication part
                            decimal initialValue = 0;//Initial depriciation part
                            // The initial share is taken from the depreciable-asset row's
                            // DepreciableValue, and the remainder is the declining-balance base.
                            initialValue = depreciationMethodEntity.InitialPercentage * depreciatableAssetEntity.DepreciableValue / 100;//revalued
                            assetValue = depreciatableAssetEntity.DepreciableValue - initialValue;
                            // Without revaluation the slot number is passed, so residual value is
                            // not deducted; with revaluation the default 0 is used and the amount
                            // function deducts the asset's ResidualValue.
                            if (!isRevaluationCheck)
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetValue, initialValue, totalHistoryAmount, depreciateTo, assetEntity,
                                depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                methodOpeningBalance, methodNo);
                            }
                            else
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetValue, initialValue, totalHistoryAmount, depreciateTo, assetEntity,
                                depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                methodOpeningBalance);
                            }
                        }
                        else
                        {
                            if (!isRevaluationCheck)
                            {
                                // Without an initial percentage the base is PurchasePrice, or
                                // RevaluationValue when revaluation is active.
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetEntity.PurchasePrice.Value, 0, totalHistoryAmount, depreciateTo, assetEntity,
                                    depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                    methodOpeningBalance, methodNo);
                            }
                            else
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetEntity.RevaluationValue.Value, 0, totalHistoryAmount, depreciateTo, assetEntity,
                                    depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                    methodOpeningBalance);
                            }
                        }

                        // Rounded to two decimal places before posting.
                        initialDepreciation = Math.Round(initialDepreciation, 2);
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew,
                            ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL,
                                ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref initialDepreciation);
                    }
                    else
                    {
                        // No recorded history for this asset: same calculation with a history
                        // total of 0, so only the opening balance is removed inside the amount
                        // function.
                        decimal DepreciationEachPeriod = 1;

                        if (depreciationMethodEntity.Percentage != 0)
                        {
                            DepreciationEachPeriod = Convert.ToDecimal(((100) / depreciationMethodEntity.Percentage));
                        }
                        else
                        {
                            DepreciationEachPeriod = depreciationMethodEntity.Years;
                        }

                        #region CalculateByDaysComeIntoEffect

                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            //DepreciationCalculation is by months
                            int DepreciationEachPeriodByMonths = (int)DepreciationEachPeriod;
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            //DepreciationCalculation is by days
                            DateTime lastDayOfYear = new DateTime(DateTime.Now.Year, 12, 31);
                            totalDaysOfYears = (int)DepreciationEachPeriod * lastDayOfYear.DayOfYear;
                        }
                        #endregion

                        decimal initialDepreciation = 0;
                        if (depreciationMethodEntity.InitialPercentage != 0)
                        {
                            decimal assetValue = 0;//exclude INitial deprication part
                            decimal initialValue = 0;//Initial depriciation part
                            initialValue = (depreciationMethodEntity.InitialPercentage * depreciatableAssetEntity.DepreciableValue) / 100;//revalued
                            assetValue = depreciatableAssetEntity.DepreciableValue - initialValue;
                            if (!isRevaluationCheck)
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetValue, initialValue, 0, depreciateTo, assetEntity,
                                depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                methodOpeningBalance, methodNo);
                            }
                            else
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetValue, initialValue, 0, depreciateTo, assetEntity,
                                depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                methodOpeningBalance);
                            }
                        }
                        else
                        {
                            if (!isRevaluationCheck)
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetEntity.PurchasePrice.Value, 0, 0, depreciateTo, assetEntity,
                                    depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                    methodOpeningBalance, methodNo);
                            }
                            else
                            {
                                initialDepreciation = CalculateReducingBalanceDepreciationAmount(assetEntity.RevaluationValue.Value, 0, 0, depreciateTo, assetEntity,
                                    depreciationMethodEntity, (NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod)_companyOptionEntity.DepreciationCalculationMethod,
                                    methodOpeningBalance);
                            }
                        }

                        initialDepreciation = Math.Round(initialDepreciation, 2);
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew,
                            ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL,
                                ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref initialDepreciation);
                    }
                    UpdateMethod(ref calculationsGL, ref calculationsNew, ref calculationsMethod, ref calculationsMethodGL);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// CalculateReducingBalanceDepreciationAmount
        /// </summary>
        /// <param name="depreciableValue"></param>
        /// <param name="initialValue"></param>
        /// <param name="totalHistoryAmount"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="asset"></param>
        /// <param name="depreciationMethod"></param>
        /// <param name="depreMethod"></param>
        /// <param name="methodOpeningBalance"></param>
        /// <param name="methodNo"></param>
        /// <returns></returns>
        private decimal CalculateReducingBalanceDepreciationAmount(decimal depreciableValue, decimal initialValue, decimal totalHistoryAmount, 
            DateTime depreciateTo, AssetEntity asset, DepreciationMethodEntity depreciationMethod, NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod depreMethod, 
            decimal methodOpeningBalance, int methodNo = 0)
        {
            decimal totalDepreciation = 0;
            

            #region CalculateFromAssetToPreviousYearEndDate
            // Calendar years between start and run date; with the offset below it sets how many
            // earlier periods the loop walks.
            int yearsFinished = depreciateTo.Year - asset.DepreciateFrom.Value.Year;

            int monthsFinished = 0;

            // Offset subtracted in the loop bound: 2 when the run date falls in the calendar year
            // of the current year end, otherwise 1, because the current financial year can start
            // in the previous calendar year.
            if (depreciateTo.Year == mSysVariables.dteCurrentYearEnds.Year)
            {
                monthsFinished = 2;
            }
            else
            {
                monthsFinished = 1;
            }

            DateTime startDay =asset.DepreciateFrom.Value;

            // First period end: the year-end month in the start year, on that month's last day, so
            // a February year end follows leap years.
            DateTime CurrentYEardDate_Ends = new DateTime(startDay.Year, mSysVariables.dteCurrentYearEnds.Month, DateTime.DaysInMonth(startDay.Year, mSysVariables.dteCurrentYearEnds.Month));

            decimal depreciationAmount = 0;
            depreciationAmount = 0;

            // If that end falls before the start date, the first period runs to the next year's
            // end instead.
            if (CurrentYEardDate_Ends < startDay)
            {
                //add 1 year instead of assigning to _dteCurrentYearEnds, since it is // for tempSatrt and tempEnd calcs, no need to save cyewarr at DB
                CurrentYEardDate_Ends = new DateTime(CurrentYEardDate_Ends.Year + 1, CurrentYEardDate_Ends.Month, DateTime.DaysInMonth(CurrentYEardDate_Ends.Year + 1, CurrentYEardDate_Ends.Month));
            }

            // Example, Monthly, 20 percent, base 10,000, start 1 Jul 2021, year ends 30 Jun,
            // current year 1 Jul 2023 to 30 Jun 2024, run 31 Dec 2023: yearsFinished 2, offset 1,
            // so i runs 0 and 1. The 12 months to 30 Jun 2022 give 2,000, leaving 8,000; the next
            // 12 months give 1,600, leaving 6,400.
            for (int i = 0; i <= yearsFinished - monthsFinished; i++)
            {
                // Later periods start the day after the previous end and run a full year.
                if (i > 0)
                {
                    startDay = CurrentYEardDate_Ends.AddDays(1);
                    CurrentYEardDate_Ends = new DateTime(CurrentYEardDate_Ends.Year + 1, CurrentYEardDate_Ends.Month, DateTime.DaysInMonth(CurrentYEardDate_Ends.Year + 1, CurrentYEardDate_Ends.Month));
                }

                if (depreMethod == NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                {
                    if (methodNo != 0)
                    {
                        // Monthly: balance times rate over 12, times the months in the period
                        // counting both ends.
                        depreciationAmount = (depreciableValue * depreciationMethod.Percentage / 100 / 12) * (((CurrentYEardDate_Ends.Year - startDay.Year) * 12) + (CurrentYEardDate_Ends.Month - startDay.Month) + 1);
                    }
                    else {
                        // methodNo 0 applies the rate to the balance less ResidualValue.
                        depreciationAmount = ((depreciableValue - asset.ResidualValue.Value) * depreciationMethod.Percentage / 100 / 12) * (((CurrentYEardDate_Ends.Year - startDay.Year) * 12) + (CurrentYEardDate_Ends.Month - startDay.Month) + 1);

                    }
                    
                }
                else if (depreMethod == NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                {
                    // Daily: the divisor is the day count of the 12 months ending at this period
                    // end, 366 for 1 Jul 2023 to 30 Jun 2024; the multiplier is the days in the
                    // period counting both ends.
                    DateTime prevDayEnd = CurrentYEardDate_Ends.AddYears(-1);
                    prevDayEnd = prevDayEnd.AddDays(1);
                    int totalDays = Convert.ToInt32((CurrentYEardDate_Ends - prevDayEnd).Days + 1);
                    if (methodNo != 0)
                    {
                        depreciationAmount = (depreciableValue * depreciationMethod.Percentage / 100) / totalDays * (((CurrentYEardDate_Ends - startDay).Days + 1));
                    }
                    else {
                        depreciationAmount = ((depreciableValue - asset.ResidualValue.Value) * depreciationMethod.Percentage / 100) / totalDays * (((CurrentYEardDate_Ends - startDay).Days + 1));
                    }
                }

                // The balance shrinks by each period's charge, which makes the next period's
                // charge smaller.
                depreciableValue = depreciableValue - depreciationAmount;
                totalDepreciation += depreciationAmount;

            }
            #endregion

            #region CalculateFromYearBeganToDepreciateTo
            // Current-year part, from the current year start to the run month inclusive.
            // Continuing the example: July to December is 6 months, 6,400 * 20% / 12 * 6 = 640,
            // for a cumulative 4,240.
            if (depreMethod == NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
            {
                if (methodNo != 0)
                {
                    depreciationAmount = ((depreciableValue * depreciationMethod.Percentage / 100) / 12) * (((depreciateTo.Year - mSysVariables.dteCurrentYearBegan.Year) * 12) + (depreciateTo.Month - mSysVariables.dteCurrentYearBegan.Month) + 1);
                }
                else {
                    depreciationAmount = ((depreciableValue - asset.ResidualValue.Value) * depreciationMethod.Percentage / 100 / 12) * (((depreciateTo.Year - mSysVariables.dteCurrentYearBegan.Year) * 12) + (depreciateTo.Month - mSysVariables.dteCurrentYearBegan.Month) + 1);
                }
            }
            else if (depreMethod == NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
            {
                // Daily current year: divides by the current financial year's day count and
                // multiplies by the days from its start to the run date inclusive.
                int totalDays = Convert.ToInt32((mSysVariables.dteCurrentYearEnds - mSysVariables.dteCurrentYearBegan).Days + 1);
                if (methodNo != 0)
                {
                    depreciationAmount = (depreciableValue * depreciationMethod.Percentage / 100) / totalDays * ((depreciateTo - mSysVariables.dteCurrentYearBegan).Days + 1);
                }
                else
                {
                    depreciationAmount = ((depreciableValue - asset.ResidualValue.Value) * depreciationMethod.Percentage / 100) / totalDays * ((depreciateTo - mSysVariables.dteCurrentYearBegan).Days + 1);
                }
            }

            // The current-year charge also reduces the balance before the total is returned.
            depreciableValue = depreciableValue - depreciationAmount;
            totalDepreciation += depreciationAmount;

            #endregion

            // Adds the initial share and removes what is already recorded. Example: 4,240 with
            // 3,600 recorded and no opening balance returns 640, which the caller then rounds.
            totalDepreciation = (totalDepreciation + initialValue) - totalHistoryAmount - methodOpeningBalance;

            return totalDepreciation;
        }

        /// <summary>
        /// CalculateImmediateWriteOffRevaluation
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="assetEntity"></param>
        /// <param name="updateGLCode"></param>
        /// <param name="depreciationMethodEntity"></param>
        /// <param name="days"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="firstRun"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="calc"></param>
        /// <param name="calculationsGL"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsMethodGL"></param>
        /// <param name="isRevaluationCheck"></param>
        private async void CalculateImmediateWriteOffRevaluation(int methodNo, AssetEntity assetEntity, bool updateGLCode, DepreciationMethodEntity depreciationMethodEntity,
            int days, DepreciatableAssetEntity depreciatableAssetEntity, bool firstRun, DateTime depreciateTo, DepreciationEntity calc, ObservableCollection<DepreciationEntity> calculationsGL, 
            ObservableCollection<DepreciationEntity> calculationsNew, ObservableCollection<DepreciationEntity> calculationsMethod, ObservableCollection<DepreciationEntity> calculationsMethodGL,
            bool isRevaluationCheck)
        {
            try
            {
                if (depreciateTo >= depreciatableAssetEntity.DepreciateFrom)
                {
                    var historyOfAssetData = new DepreciationHistoryEntity() { strAssetCode = depreciatableAssetEntity.AssetCode };
                    var itemsData = await _assetDB.GetHistorySearchItemsToInsert(historyOfAssetData);
                    ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntities = new ObservableCollection<DepreciationHistoryEntity>(itemsData);
                    int totalCount = depreciationHistoryEntities.Count;
                    // With history, amounts recorded on or before the run date are subtracted.
                    if (depreciationHistoryEntities.Count > 0)
                    {
                        ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntitiesTemp = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryEntities.Where(x => x.dteDepreciationDate <= depreciateTo));

                        decimal totalHistoryAmount = 0;
                        DateTime lastDepreciationDate = new DateTime();
                        TotalHistoryAmount(ref methodNo, ref totalHistoryAmount, ref lastDepreciationDate, depreciationHistoryEntitiesTemp);
                        // The divisor stays 1 under Monthly, so the full base is taken.
                        int totalMonthsOrDays = 1;

                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            //DepreciationCalculation is by months
                            totalMonthsOrDays = 1;
                        }
                        decimal initialDepreciation = 0;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            if (isRevaluationCheck)
                            {
                                initialDepreciation = (assetEntity.DepreciableValue.Value / (int)totalMonthsOrDays);
                            }
                            else
                            {
                                initialDepreciation = (depreciatableAssetEntity.DepreciableValue / (int)totalMonthsOrDays);
                            }
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            // Daily divides and multiplies by the same inclusive day count, which
                            // leaves the full base.
                            long totalDaysTemp = (depreciateTo - assetDepreciateFrom).Days + 1;
                            DateTime lastDayOfYear = new DateTime(DateTime.Now.Year, 12, 31);
                            if (isRevaluationCheck)
                            {
                                initialDepreciation = ((assetEntity.DepreciableValue.Value / totalDaysTemp) * (totalDaysTemp));
                            }
                            else
                            {
                                initialDepreciation = ((depreciatableAssetEntity.DepreciableValue / totalDaysTemp) * (totalDaysTemp));
                            }
                        }
                        decimal openingAccumulatedBalance = GetOpeningAccumulatedDepreciation(methodNo, assetEntity);
                        // History and opening balance are subtracted and the result rounded to two
                        // places.
                        initialDepreciation = Math.Round(initialDepreciation - (totalHistoryAmount + openingAccumulatedBalance), 2);
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref initialDepreciation);
                    }
                    else
                    {
                        // No recorded history: the same full-base amount, less only the opening
                        // balance.
                        int totalMonthsOrDays = 1;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            //DepreciationCalculation is by months
                            totalMonthsOrDays = 1;
                        }

                        decimal initialDepreciation = 0;

                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            if (isRevaluationCheck)
                            {
                                initialDepreciation = (assetEntity.DepreciableValue.Value / (int)totalMonthsOrDays);
                            }
                            else
                            {
                                initialDepreciation = (depreciatableAssetEntity.DepreciableValue / (int)totalMonthsOrDays);
                            }
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                            // When there is no history, the daily path divides by the month gap. A
                            // run in the same month as depreciate-from counts as one month.
                            long totalMonthsTemp = Math.Max(1, Math.Abs((((assetDepreciateFrom.Year - depreciateTo.Year) * 12) + assetDepreciateFrom.Month - depreciateTo.Month)));
                            if (isRevaluationCheck)
                            {
                                // Dividing and multiplying by the same month count returns the
                                // full base.
                                initialDepreciation = Convert.ToDecimal((assetEntity.DepreciableValue.Value / totalMonthsTemp) * totalMonthsTemp);
                            }
                            else
                            {
                                initialDepreciation = Convert.ToDecimal((depreciatableAssetEntity.DepreciableValue / totalMonthsTemp) * totalMonthsTemp);
                            }
                        }
                        decimal openingAccumulatedBalance = GetOpeningAccumulatedDepreciation(methodNo, assetEntity);
                        // Without history only the opening balance is subtracted before rounding.
                        initialDepreciation = Math.Round(initialDepreciation - openingAccumulatedBalance, 2);
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref initialDepreciation);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref initialDepreciation);
                        UpdateMethod(ref calculationsGL, ref calculationsNew, ref calculationsMethod, ref calculationsMethodGL);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// CalculatePlantAndMachineryOfRevaluation
        /// </summary>
        /// <param name="methodNo"></param>
        /// <param name="assetEntity"></param>
        /// <param name="updateGLCode"></param>
        /// <param name="depreciationMethodEntity"></param>
        /// <param name="days"></param>
        /// <param name="depreciatableAssetEntity"></param>
        /// <param name="firstRun"></param>
        /// <param name="depreciateTo"></param>
        /// <param name="calc"></param>
        /// <param name="calculationsGL"></param>
        /// <param name="calculationsNew"></param>
        /// <param name="calculationsMethod"></param>
        /// <param name="calculationsMethodGL"></param>
        /// <param name="isRevaluationCheck"></param>
        private async void CalculatePlantAndMachineryOfRevaluation(int methodNo, AssetEntity assetEntity, bool updateGLCode, DepreciationMethodEntity depreciationMethodEntity, 
            int days, DepreciatableAssetEntity depreciatableAssetEntity, bool firstRun, DateTime depreciateTo, DepreciationEntity calc, 
            ObservableCollection<DepreciationEntity> calculationsGL, ObservableCollection<DepreciationEntity> calculationsNew,
            ObservableCollection<DepreciationEntity> calculationsMethod, ObservableCollection<DepreciationEntity> calculationsMethodGL, bool isRevaluationCheck)
        {
            try
            {
                // Nothing is calculated when the run date is before DepreciateFrom.
                if (depreciateTo >= depreciatableAssetEntity.DepreciateFrom)
                {
                    var historyOfAssetData = new DepreciationHistoryEntity() { strAssetCode = depreciatableAssetEntity.AssetCode };
                    var itemsData = await _assetDB.GetHistorySearchItemsToInsert(historyOfAssetData);
                    ObservableCollection<DepreciationHistoryEntity> historyData = new ObservableCollection<DepreciationHistoryEntity>(itemsData);
                    int totalCount = historyData.Count;

                    if (historyData.Count > 0)
                    {
                        var depreciationMethodYear = new DepreciationMethodYearEntity() { Code = depreciationMethodEntity.Code };
                        // Year rows are fetched by method code; a year number without a row uses 0
                        // percent, and with several rows for one year the last one wins.
                        ObservableCollection<DepreciationMethodYearEntity> depreciationMethodYearEntities =
                            new ObservableCollection<DepreciationMethodYearEntity>(await _commonAccessDB.GetDepreciationMethodYearData(depreciationMethodYear));

                        DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                        long totalMonths = 1;
                        long totalDaysTemp = 1;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            // Monthly count is the plain month difference without the start month,
                            // so a run in the start month gives 0 months.
                            totalMonths = Math.Abs((((assetDepreciateFrom.Year - depreciateTo.Year) * 12) + assetDepreciateFrom.Month - depreciateTo.Month));
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            // Daily count is whole days between the dates; one is added below to
                            // include both ends.
                            TimeSpan ts = depreciateTo - assetDepreciateFrom;
                            totalDaysTemp = ts.Days;
                        }
                        decimal calculatedDepreciationAmount = 0;
                        decimal depreciationAmountForEachMonth = 0;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            DateTime startOfTheMonth = new DateTime(assetDepreciateFrom.Year, assetDepreciateFrom.Month, 1);
                            DateTime endOfTheMonth = startOfTheMonth.AddMonths(1).AddDays(-1);
                            endOfTheMonth = endOfTheMonth.AddDays(-1);
                            // One iteration per elapsed month.
                            for (int i = 1; i <= totalMonths; i++)
                            {
                                decimal percentage = 0;
                                // Months 1 to 12 use year 1, 13 to 24 year 2, and so on. Example:
                                // base 12,000 with 25 percent in year 1 and 20 percent in year 2
                                // over 14 months: 12 charges of 250 and 2 of 200, total 3,400.
                                int yearNumber = (int)(Math.Ceiling((decimal)i / 12));
                                foreach (DepreciationMethodYearEntity yearData in depreciationMethodYearEntities)
                                {
                                    if (yearData.YearNumber == yearNumber)
                                    {
                                        percentage = yearData.Percentage;
                                    }
                                }
                                // Each month's charge is rounded to two places before summing.
                                depreciationAmountForEachMonth = Math.Round((((depreciatableAssetEntity.DepreciableValue) * (percentage / 100)) / 12), 2);
                                endOfTheMonth = startOfTheMonth.AddMonths(i);
                                endOfTheMonth = endOfTheMonth.AddDays(-1);
                                calculatedDepreciationAmount = calculatedDepreciationAmount + depreciationAmountForEachMonth;
                            }
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime startOfTheDay = assetDepreciateFrom;
                            DateTime endOfTheDay = new DateTime(DateTime.Now.Year, 12, 31);
                            // Inclusive day count, so a run on the start day still charges one
                            // day.
                            int totalDays = (int)totalDaysTemp + 1;
                            for (int i = 1; i <= totalDays; i++)
                            {
                                decimal percentage = 0;
                                // Days are grouped into years using the day-of-year of 31 December
                                // in the current clock year, 365 or 366, which is also the daily
                                // divisor below.
                                int yearNumber = (int)(Math.Ceiling((decimal)i / endOfTheDay.DayOfYear));
                                foreach (DepreciationMethodYearEntity yearData in depreciationMethodYearEntities)
                                {
                                    if (yearData.YearNumber == yearNumber)
                                    {
                                        percentage = yearData.Percentage;
                                    }
                                }
                                // Each day's charge is rounded to two places before summing, so a
                                // small base can round to 0 per day.
                                depreciationAmountForEachMonth = Math.Round((((depreciatableAssetEntity.DepreciableValue) * (percentage / 100)) / endOfTheDay.DayOfYear), 2);
                                startOfTheDay.AddDays(i - 1);
                                calculatedDepreciationAmount = calculatedDepreciationAmount + depreciationAmountForEachMonth;
                            }
                        }
                        // Only history dated on or before the run date is subtracted, together
                        // with the slot's opening balance.
                        ObservableCollection<DepreciationHistoryEntity> depreciationHistoryEntitiesTemp = new ObservableCollection<DepreciationHistoryEntity>(historyData.Where(x => x.dteDepreciationDate <= depreciateTo));
                        decimal totalHistoryAmount = 0;
                        DateTime lastDepreciationDate = new DateTime();
                        TotalHistoryAmount(ref methodNo, ref totalHistoryAmount, ref lastDepreciationDate, depreciationHistoryEntitiesTemp);
                        decimal openingAccumulatedBalance = GetOpeningAccumulatedDepreciation(methodNo, assetEntity);
                        // No further rounding follows; the per-period charges already have two
                        // decimal places.
                        calculatedDepreciationAmount = calculatedDepreciationAmount - (totalHistoryAmount + openingAccumulatedBalance);
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref calculatedDepreciationAmount);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref calculatedDepreciationAmount);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref calculatedDepreciationAmount);
                    }
                    else
                    {

                        // No recorded history: same per-period sum, less only the opening balance.
                        var depreciationMethodYear = new DepreciationMethodYearEntity() { Code = depreciationMethodEntity.Code };
                        ObservableCollection<DepreciationMethodYearEntity> depreciationMethodYearEntities =
                            new ObservableCollection<DepreciationMethodYearEntity>(await _commonAccessDB.GetDepreciationMethodYearData(depreciationMethodYear));

                        DateTime assetDepreciateFrom = depreciatableAssetEntity.DepreciateFrom;
                        long totalMonths = 0;
                        long totalDaysTemp = 0;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            totalMonths = Math.Abs((((assetDepreciateFrom.Year - depreciateTo.Year) * 12) + assetDepreciateFrom.Month - depreciateTo.Month));
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            TimeSpan ts = depreciateTo - assetDepreciateFrom;
                            totalDaysTemp = ts.Days;
                        }
                        decimal calculatedDepreciationAmount = 0;
                        decimal depreciationAmountForEachMonth = 0;
                        if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                        {
                            DateTime startOfTheMonth = new DateTime(assetDepreciateFrom.Year, assetDepreciateFrom.Month, 1);
                            DateTime endOfTheMonth = startOfTheMonth.AddMonths(1).AddDays(-1);
                            endOfTheMonth = endOfTheMonth.AddDays(-1);
                            for (int i = 1; i <= totalMonths; i++)
                            {
                                decimal percentage = 0;
                                int yearNumber = (int)(Math.Ceiling((decimal)i / 12));
                                foreach (DepreciationMethodYearEntity yearData in depreciationMethodYearEntities)
                                {
                                    if (yearData.YearNumber == yearNumber)
                                    {
                                        percentage = yearData.Percentage;
                                    }
                                }
                                depreciationAmountForEachMonth = Math.Round((((depreciatableAssetEntity.DepreciableValue) * (percentage / 100)) / 12), 2);
                                endOfTheMonth = startOfTheMonth.AddMonths(i);
                                endOfTheMonth = endOfTheMonth.AddDays(-1);
                                calculatedDepreciationAmount = calculatedDepreciationAmount + depreciationAmountForEachMonth;
                            }
                        }
                        else if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Daily)
                        {
                            DateTime startOfTheDay = assetDepreciateFrom;
                            DateTime endOfTheDay = new DateTime(DateTime.Now.Year, 12, 31);
                            int totalDays = (int)totalDaysTemp + 1;
                            for (int i = 1; i <= totalDays; i++)
                            {
                                decimal percentage = 0;
                                int yearNumber = (int)(Math.Ceiling((decimal)i / endOfTheDay.DayOfYear));
                                foreach (DepreciationMethodYearEntity yearData in depreciationMethodYearEntities)
                                {
                                    if (yearData.YearNumber == yearNumber)
                                    {
                                        percentage = yearData.Percentage;
                                    }
                                }
                                decimal plantAndMachineryFormulaDepreciationValue = Math.Round((((depreciatableAssetEntity.DepreciableValue) * (percentage / 100)) / endOfTheDay.DayOfYear), 2);
                                startOfTheDay.AddDays(i - 1);
                                calculatedDepreciationAmount = calculatedDepreciationAmount + plantAndMachineryFormulaDepreciationValue;
                            }
                        }
                        decimal openingAccumulatedBalance = GetOpeningAccumulatedDepreciation(methodNo, assetEntity);
                        calculatedDepreciationAmount = calculatedDepreciationAmount - openingAccumulatedBalance;
                        CommonCalculationMethod(ref assetEntity, ref calculationsMethod, ref calculationsNew, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref calculatedDepreciationAmount);
                        if (updateGLCode)
                        {
                            CommonCalculationMethod(ref assetEntity, ref calculationsMethodGL, ref calculationsGL, ref depreciatableAssetEntity, ref firstRun, ref depreciateTo, ref calc, ref calculatedDepreciationAmount);
                        }
                        CalculateBuildDepreciationHistory(ref methodNo, ref depreciateTo, ref depreciatableAssetEntity, ref calculatedDepreciationAmount);
                    }
                }
                // Called for each invocation, including when the run date is before
                // DepreciateFrom.
                UpdateMethod(ref calculationsGL, ref calculationsNew, ref calculationsMethod, ref calculationsMethodGL);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// BuildDepreciationHistory
        /// </summary>
        /// <param name="date"></param>
        /// <param name="code"></param>
        /// <param name="amount1"></param>
        /// <param name="amount2"></param>
        /// <param name="amount3"></param>
        /// <param name="amount4"></param>
        /// <param name="amount5"></param>
        public void BuildDepreciationHistory(DateTime date, string code,
            decimal amount1 = 0, decimal amount2 = 0, decimal amount3 = 0, decimal amount4 = 0, decimal amount5 = 0)
        {
            // The key uses the date in yyyyMMdd form, so the time of day does not split entries.
            string key = code + "|" + date.ToString("yyyyMMdd");
            DepreciationHistoryEntity history = new DepreciationHistoryEntity();

            // Existing entry: amounts are added slot by slot, and the entry is removed and
            // re-added under the same key.
            if (_depreciationHistory.ContainsKey(key))
            {
                history = _depreciationHistory[key];
                _depreciationHistory.Remove(key);
                history.decOtherValue1 = history.decOtherValue1 + amount1;
                history.decOtherValue2 = history.decOtherValue2 + amount2;
                history.decOtherValue3 = history.decOtherValue3 + amount3;
                history.decOtherValue4 = history.decOtherValue4 + amount4;
                history.decOtherValue5 = history.decOtherValue5 + amount5;
                _depreciationHistory.Add(key, history);
            }
            else
            {
                // New entry takes the asset code, date and the five amounts as given.
                history.strAssetCode = code;
                history.dteDepreciationDate = date;
                history.decOtherValue1 = amount1;
                history.decOtherValue2 = amount2;
                history.decOtherValue3 = amount3;
                history.decOtherValue4 = amount4;
                history.decOtherValue5 = amount5;
                _depreciationHistory.Add(key, history);
            }
        }


        /// <summary>
        /// Runs on each date change from the setter. It clears the grids, then asks the view
        /// whether the date is recorded: if so it shows the stored figures and allows Reverse,
        /// Print and Preview; if not it allows Run and moves the date forward when it falls on or
        /// before the last recorded date. Without a validation handler only the clearing happens.
        /// </summary>
        public void DepreciationDateValidation()
        {
            ClearDepreciationClick();
            if (EventDepDateValidation != null)
            {
                if (EventDepDateValidation())
                {
                    // Rebuilds the grids from stored history for the selected date.
                    ViewExistingDepreciation();

                    IsReverseButtonEnable = true;
                    IsPrintEnable = true;
                    IsPreviewEnable = true;
                    IsRunButtonEnable = false;
                }
                else
                {
                    IsReverseButtonEnable = false;
                    IsPrintEnable = false;
                    IsPreviewEnable = false;
                    IsRunButtonEnable = true;
                    try
                    {
                        if (DepreciationDate != null && !string.IsNullOrEmpty(DepreciationDate.Value.ToString()))
                        {
                            DateTime depDate = DepreciationDate.Value;
                            // Monthly runs are month-end only, so the date is moved to the last
                            // day of its month. Example: 15 May 2024 becomes 31 May 2024, and the
                            // setter re-enters with that value.
                            if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                            {
                                depDate = new DateTime(depDate.Year, depDate.Month, DateTime.DaysInMonth(depDate.Year, depDate.Month));
                            }
                            // A date on or before the last recorded date cannot be run. Example,
                            // Monthly: last 31 March and picked 15 March give 31 March, so the
                            // date moves to the end of the following month, 30 April; Daily: last
                            // 31 March and picked 10 March give 1 April.
                            if (depDate <= LastDepreciationDate)
                            {
                                // When the day after the last recorded date is past the maximum,
                                // no date is left to run, so the date is cleared and Run disabled.
                                if (LastDepreciationDate.AddDays(1) > mSysVariables.dteMaximumAllowed)
                                {
                                    DepreciationDate = null;
                                    IsRunButtonEnable = false;
                                }
                                else
                                {
                                    if (_companyOptionEntity.DepreciationCalculationMethod == (int)NorreLio.Palladium.Common.Settings.mEnums.PL_DepreciationCalculationMethod.Monthly)
                                    {
                                        // Monthly: the day after the last date, moved to its month
                                        // end. Example: last 31 March gives 1 April, then 30
                                        // April.
                                        DateTime date = new DateTime(LastDepreciationDate.AddDays(1).Year, LastDepreciationDate.AddDays(1).Month, DateTime.DaysInMonth(LastDepreciationDate.AddDays(1).Year, LastDepreciationDate.AddDays(1).Month));
                                        DepreciationDate = date;
                                    }
                                    else
                                    {
                                        // Daily: the day after the last recorded date.
                                        DepreciationDate = LastDepreciationDate.AddDays(1);
                                    }
                                    IsRunButtonEnable = true;
                                }
                            }
                            else if (LastDepreciationDate != depDate)
                            {
                                DepreciationDate = depDate;
                            }
                            else
                            {
                                DepreciationDate = depDate.AddDays(1);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                    
                }
            }
        }

        /// <summary>
        /// ViewExistingDepreciation
        /// </summary>
        public async void ViewExistingDepreciation()
        {
            ObservableCollection<DepreciationEntity> calculationsMethod1 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod2 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod3 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod4 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethod5 = new ObservableCollection<DepreciationEntity>();
            ObservableCollection<DepreciationEntity> calculationsMethodGL = new ObservableCollection<DepreciationEntity>();
            // Pending history is rebuilt from the stored figures.
            _depreciationHistory.Clear();
            try
            {
                // Needs a selected date; a null date throws here and is shown by the catch.
                DateTime depreciateTo = DepreciationDate.Value;
                DepreciationEntity calc;
                AssetEntity assetEntity;
                assetEntity = new AssetEntity();
                DepreciatableAssets = new ObservableCollection<DepreciatableAssetEntity>(await _assetDB.GetDepreciatableAssets());
                if (EventOpenUpdateCloseProgressStatus != null)
                {
                    EventOpenUpdateCloseProgressStatus(SystemVariables.DepreciationCalculationProgressBar);
                }
                bool firstRun = true;
                int methodNo = 0;
                foreach (DepreciatableAssetEntity depreciatableAssetEntity in DepreciatableAssets)
                {
                    ObservableCollection<DepreciationEntity> calculationGL = new ObservableCollection<DepreciationEntity>();
                    
                    // History is queried by asset code and the selected date.
                    var depreciationHistoryEntityParams = new DepreciationHistoryEntity() { dteDepreciationDate = DepreciationDate, strAssetCode = depreciatableAssetEntity.AssetCode };
                    var depreciationHistoryEntitiesData = await _assetDB.GetHistorySearchItemsToInsert(depreciationHistoryEntityParams);
                    ObservableCollection<DepreciationHistoryEntity> historyData = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryEntitiesData);
                    int totalCount = historyData.Count;
                    bool UpdateGLCode = false;
                    decimal TotalAmount = 0;
                    if (historyData.Count > 0)
                    {
                        // The asset is loaded by the history row's asset code to read its method
                        // codes and description.
                        assetEntity = await _assetDB.AssetSelect(historyData[0].strAssetCode);
                        // Every method code set on the asset is shown, and only the first history
                        // row for the date is used.
                        if (!string.IsNullOrEmpty(assetEntity.DepreciationCode1))
                        {
                            calc = new DepreciationEntity();
                            calc.Credit = historyData[0].decOtherValue1;
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                                depreciatableAssetEntity.AccumulatedAccDesc, true, historyData[0].decOtherValue1, depreciatableAssetEntity);
                            calculationsMethod1.Add(calc);
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                                depreciatableAssetEntity.DepreciationDesc, false, historyData[0].decOtherValue1, depreciatableAssetEntity);
                            calculationsMethod1.Add(calc);
                            // GL is updated if any present slot has UpdateGLCode set, and
                            // TotalAmount sums only those slots' amounts. Example: slots 1 and 2
                            // with 100 and 60, only slot 1 flagged, give a GL amount of 100.
                            UpdateGLCode = UpdateGLCode || depreciatableAssetEntity.UpdateGLCode1;
                            TotalAmount = TotalAmount + (depreciatableAssetEntity.UpdateGLCode1 ? historyData[0].decOtherValue1 : 0);
                            // methodNo ends as the highest slot with a code, and the switch below
                            // passes only that slot's amount to pending history.
                            methodNo = 1;
                        }
                        if (!string.IsNullOrEmpty(assetEntity.DepreciationCode2))
                        {
                            calc = new DepreciationEntity();
                            calc.Credit = historyData[0].decOtherValue2;
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                                depreciatableAssetEntity.AccumulatedAccDesc, true, historyData[0].decOtherValue2, depreciatableAssetEntity);
                            calculationsMethod2.Add(calc);
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                                depreciatableAssetEntity.DepreciationDesc, false, historyData[0].decOtherValue2, depreciatableAssetEntity);
                            calculationsMethod2.Add(calc);
                            UpdateGLCode = UpdateGLCode || depreciatableAssetEntity.UpdateGLCode2;
                            TotalAmount = TotalAmount + (depreciatableAssetEntity.UpdateGLCode2 ? historyData[0].decOtherValue2 : 0);
                            methodNo = 2;
                        }
                        if (!string.IsNullOrEmpty(assetEntity.DepreciationCode3))
                        {
                            calc = new DepreciationEntity();
                            calc.Credit = historyData[0].decOtherValue3;
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                                depreciatableAssetEntity.AccumulatedAccDesc, true, historyData[0].decOtherValue3, depreciatableAssetEntity);
                            calculationsMethod3.Add(calc);
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                                depreciatableAssetEntity.DepreciationDesc, false, historyData[0].decOtherValue3, depreciatableAssetEntity);
                            calculationsMethod3.Add(calc);
                            UpdateGLCode = UpdateGLCode || depreciatableAssetEntity.UpdateGLCode3;
                            TotalAmount = TotalAmount + (depreciatableAssetEntity.UpdateGLCode3 ? historyData[0].decOtherValue3 : 0);
                            methodNo = 3;
                        }
                        if (!string.IsNullOrEmpty(assetEntity.DepreciationCode4))
                        {
                            calc = new DepreciationEntity();
                            calc.Credit = historyData[0].decOtherValue4;
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                                depreciatableAssetEntity.AccumulatedAccDesc, true, historyData[0].decOtherValue4, depreciatableAssetEntity);
                            calculationsMethod4.Add(calc);
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                                depreciatableAssetEntity.DepreciationDesc, false, historyData[0].decOtherValue4, depreciatableAssetEntity);
                            calculationsMethod4.Add(calc);
                            UpdateGLCode = UpdateGLCode || depreciatableAssetEntity.UpdateGLCode4;
                            TotalAmount = TotalAmount + (depreciatableAssetEntity.UpdateGLCode4 ? historyData[0].decOtherValue4 : 0);
                            methodNo = 4;
                        }
                        if (!string.IsNullOrEmpty(assetEntity.DepreciationCode5))
                        {
                            calc = new DepreciationEntity();
                            calc.Credit = historyData[0].decOtherValue5;
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                                depreciatableAssetEntity.AccumulatedAccDesc, true, historyData[0].decOtherValue5, depreciatableAssetEntity);
                            calculationsMethod5.Add(calc);
                            calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                                depreciatableAssetEntity.DepreciationDesc, false, historyData[0].decOtherValue5, depreciatableAssetEntity);
                            calculationsMethod5.Add(calc);
                            UpdateGLCode = UpdateGLCode || depreciatableAssetEntity.UpdateGLCode5;
                            TotalAmount = TotalAmount + (depreciatableAssetEntity.UpdateGLCode5 ? historyData[0].decOtherValue5 : 0);
                            methodNo = 5;
                        }
                        switch (methodNo)
                        {
                            case 1:
                                BuildDepreciationHistory(depreciateTo, historyData[0].strAssetCode, historyData[0].decOtherValue1);
                                break;
                            case 2:
                                BuildDepreciationHistory(depreciateTo, historyData[0].strAssetCode, 0, historyData[0].decOtherValue2);
                                break;
                            case 3:
                                BuildDepreciationHistory(depreciateTo, historyData[0].strAssetCode, 0, 0, historyData[0].decOtherValue3);
                                break;
                            case 4:
                                BuildDepreciationHistory(depreciateTo, historyData[0].strAssetCode, 0, 0, 0, historyData[0].decOtherValue4);
                                break;
                            case 5:
                                BuildDepreciationHistory(depreciateTo, historyData[0].strAssetCode, 0, 0, 0, 0, historyData[0].decOtherValue5);
                                break;
                        }
                        // GL posting for the asset: for the first asset it looks for existing GL
                        // rows with the same date, asset type and account, without matching the
                        // asset code, and adds TotalAmount to them; later assets append a new
                        // pair.
                        if (UpdateGLCode)
                        {
                            if (firstRun)
                            {
                                bool IsExistsIn = false;

                              
                                foreach (var item in calculationsMethodGL)
                                {
                                    // The credit goes to a matching DepAccNo row and the debit to
                                    // a matching ExpAccNo row; matched rows are also collected in
                                    // calculationGL.
                                    if (item.TransactionDate == depreciateTo && item.AssetType == depreciatableAssetEntity.Code &&
                                        mSysFunctions.GetAccountNumber(item.AccountNumber) == depreciatableAssetEntity.DepAccNo)
                                    {
                                        calc = item;
                                        calc.Credit = calc.Credit + TotalAmount;
                                        calculationGL.Add(calc);
                                        IsExistsIn = true;
                                    }
                                    else if (item.TransactionDate == depreciateTo && item.AssetType == depreciatableAssetEntity.Code &&
                                        mSysFunctions.GetAccountNumber(item.AccountNumber) == depreciatableAssetEntity.ExpAccNo)
                                    {
                                        calc = item;
                                        calc.Debit = calc.Debit + TotalAmount;
                                        calculationGL.Add(calc);
                                        IsExistsIn = true;
                                    }
                                }
                                if (!IsExistsIn)
                                {
                                    calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                            depreciatableAssetEntity.AccumulatedAccDesc, true, TotalAmount, depreciatableAssetEntity);
                                    calculationsMethodGL.Add(calc);
                                    calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                        depreciatableAssetEntity.DepreciationDesc, false, TotalAmount, depreciatableAssetEntity);
                                    calculationsMethodGL.Add(calc);
                                }
                            }
                            else
                            {
                                calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.DepAccNo,
                            depreciatableAssetEntity.AccumulatedAccDesc, true, TotalAmount, depreciatableAssetEntity);
                                calculationsMethodGL.Add(calc);
                                calc = new DepreciationEntity(depreciateTo, assetEntity.AssetDesc, depreciatableAssetEntity.Code, depreciatableAssetEntity.ExpAccNo,
                    depreciatableAssetEntity.DepreciationDesc, false, TotalAmount, depreciatableAssetEntity);
                                calculationsMethodGL.Add(calc);
                            }
                        }
                        // When the GL list and the matched rows have the same count, the GL list
                        // is replaced by a new collection of the matched rows.
                        if (calculationsMethodGL.Count == calculationGL.Count)
                        {
                            calculationsMethodGL = new ObservableCollection<DepreciationEntity>(calculationGL);
                        }
                    }
                    // firstRun is cleared after the first asset, whether or not it had history.
                    if (firstRun)
                        firstRun = false;
                }
                // No slot rows at all means nothing is recorded for the date: the actions are
                // switched off and the error is raised into the catch below.
                if (calculationsMethod1.Count == 0 && calculationsMethod2.Count == 0 && calculationsMethod3.Count == 0 && calculationsMethod4.Count == 0 && 
                    calculationsMethod5.Count == 0)
                {
                    IsReverseButtonEnable = IsPrintEnable = IsPreviewEnable = false;

                    throw new InvalidUserOperationException(ExceptionMessage.NoDepExistForSelDate);
                }
                // Groups the rows as Calculate does and replaces the grids.
                CalculationMethod1 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod1));
                CalculationMethod2 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod2));
                CalculationMethod3 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod3));
                CalculationMethod4 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod4));
                CalculationMethod5 = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethod5));
                CalculationMethodGL = new ObservableCollection<DepreciationEntity>(GetMasterDetailsDepreciationData(calculationsMethodGL));

                IsMethod1ShowSummery = IsMethod2ShowSummery = IsMethod3ShowSummery = IsMethod4ShowSummery = IsMethod5ShowSummery = true;

                // Recorded figures can be reversed, printed or previewed; Run stays off as
                // validation set it.
                IsReverseButtonEnable = IsPrintEnable = IsPreviewEnable = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // The progress status is closed whether the view succeeded or failed.
                if (EventOpenUpdateCloseProgressStatus != null)
                {
                    EventOpenUpdateCloseProgressStatus("");
                }
            }
        }


        /// <summary>
        /// CalculateTotalAccumulatedDepreciation
        /// </summary>
        /// <param name="assetEntity"></param>
        /// <returns></returns>
        public async System.Threading.Tasks.Task<decimal> CalculateTotalAccumulatedDepreciation(AssetEntity assetEntity)
        {
            decimal DepreciationSum = 0;
            try
            {
                DepreciationHistoryEntity depreciationHistoryEntity = new DepreciationHistoryEntity();
                depreciationHistoryEntity.strAssetCode = assetEntity.AssetCode;
                // History rows of every date are included, not only those before the run date.
                var depreciationHistoryData = await _assetDB.GetHistorySearchItemsToInsert(depreciationHistoryEntity);
                ObservableCollection<DepreciationHistoryEntity> historyData = new ObservableCollection<DepreciationHistoryEntity>(depreciationHistoryData);
                AssetTypeEntity assetTypeEntity = new AssetTypeEntity();
                // Takes the first asset type matching the asset's type code.
                assetTypeEntity = (await _commonAccessDB.GetAssetTypes(new AssetTypeEntity() { Code = assetEntity.AssetTypeCode })).FirstOrDefault();
                if (assetTypeEntity != null)
                {
                    if (assetTypeEntity.NBVDisplay1 == true)
                    { 
                        foreach(DepreciationHistoryEntity data in historyData)
                        {

                            DepreciationSum = DepreciationSum + data.decOtherValue1;
                        }
                        DepreciationSum = DepreciationSum + assetEntity.OpeningAccumulatedDepreciation1.Value;
                    }
                    else if (assetTypeEntity.NBVDisplay2 == true)
                    {

                        foreach (DepreciationHistoryEntity data in historyData)
                        {
                            DepreciationSum = DepreciationSum + data.decOtherValue2;
                        }
                        DepreciationSum = DepreciationSum + assetEntity.OpeningAccumulatedDepreciation2.Value;
                    }
                    else if (assetTypeEntity.NBVDisplay3 == true)
                    {
                        foreach (DepreciationHistoryEntity data in historyData)
                        {
                            DepreciationSum = DepreciationSum + data.decOtherValue3;
                        }
                        DepreciationSum = DepreciationSum + assetEntity.OpeningAccumulatedDepreciation3.Value;
                    }
                    else if (assetTypeEntity.NBVDisplay4 == true)
                    {
                        foreach (DepreciationHistoryEntity data in historyData)
                        {
                            DepreciationSum = DepreciationSum + data.decOtherValue4;
                        }
                        DepreciationSum = DepreciationSum + assetEntity.OpeningAccumulatedDepreciation4.Value;
                    }
                    else if (assetTypeEntity.NBVDisplay5 == true)
                    {
                        foreach (DepreciationHistoryEntity data in historyData)
                        {
                            DepreciationSum = DepreciationSum + data.decOtherValue5;
                        }
                        DepreciationSum = DepreciationSum + assetEntity.OpeningAccumulatedDepreciation5.Value;
                    }
                }
                return DepreciationSum;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return DepreciationSum;
            }
        }

        /// <summary>
        /// OpenVBFormJournalEntry
        /// </summary>
        /// <param name="isReverse"></param>
        public void OpenVBFormJournalEntry(bool isReverse = false)
        {
            try
            {
                Dictionary<string, DepreciationEntity> calculateForJournalEntries = new Dictionary<string, DepreciationEntity>();
                // Reads the grouped master rows of CalculationMethodGL; a null list throws and is
                // rethrown.
                foreach (var item in CalculationMethodGL)
                {
                    // Key is the asset type, a '|' and the IsCredit value upper-cased, e.g.
                    // VEH|TRUE for the credit side of type VEH.
                    string key = string.Format("{0}|{1}", item.AssetType, item.IsCredit.ToString().ToUpper());
                    DepreciationEntity data = new DepreciationEntity();
                    if (calculateForJournalEntries.ContainsKey(key))
                    {
                        // An existing line is taken out and re-added after its amounts grow.
                        data = calculateForJournalEntries[key];
                        calculateForJournalEntries.Remove(key);
                    }
                    else
                    {
                        data.AccountNumber = item.AccountNumber;
                        data.AccountDescription = item.AccountDescription;
                        data.AssetType = item.AssetType;
                        data.IsCredit = item.IsCredit;
                    }
                    // Normal mode adds debit to debit and credit to credit. Reverse mode swaps
                    // them, so a credit of 800 becomes a debit of 800 in the reversing entry.
                    if (!isReverse)
                    {
                        data.Debit = data.Debit + item.Debit;
                        data.Credit = data.Credit + item.Credit;
                    }
                    else {
                        data.Debit = data.Debit + item.Credit;
                        data.Credit = data.Credit + item.Debit;
                    }
                    
                    calculateForJournalEntries.Add(key, data);
                }
                // The form type is resolved by name through CommonFunction; if it is not found, or
                // it lacks OpenJournalEntryFormFromDepreciation, nothing opens and no error is
                // raised.
                Type winformJournalEntries = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (winformJournalEntries != null)
                {
                    // Created through its parameterless constructor; the method is then invoked
                    // with the line dictionary and DepreciationDate.
                    object o = Activator.CreateInstance(winformJournalEntries);

                    // pass data to Winform
                    MethodInfo toWinform = winformJournalEntries.GetMethod("OpenJournalEntryFormFromDepreciation");
                    if (toWinform != null)
                    {
                        toWinform.Invoke(o, new object[] { calculateForJournalEntries, DepreciationDate });
                    }
                }
            }
            catch (Exception)
            {
                // Rethrows unchanged so the calling command's catch shows the error and the
                // caller's later steps do not run.
                throw;
            }
        }
        #endregion
    }
}
