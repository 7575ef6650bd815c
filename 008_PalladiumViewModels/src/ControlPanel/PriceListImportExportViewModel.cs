/*
 * Backs a screen that lists, loads from a spreadsheet and imports the prices of one price list for
 * one effective date. The constructor asks the repository for the list names; picking one through
 * the SelectedPriceList setter loads that list's dated entries and selects the first as the date.
 * GetDataFromDatabase reads the rows for that date, LoadFile instead fills PriceList from a
 * spreadsheet whose columns must come in a fixed order, and ImportDataToDatabase sends each row of
 * PriceList to the repository inside one transaction. Both async commands share the _isLoading
 * flag and report progress through the two events declared below.
 */
#region Using Directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Threading;
using System.Transactions;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Ent_PriceList = Palladium.Entities.PriceListEntity;
using Palladium.Common.Enums;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Globalization;
using Application = System.Windows.Application;

#endregion

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Changing the price list or the match mode sets PriceList to null, so the grid drops rows
    /// that were read or loaded for the previous choice.
    /// </summary>
    public class PriceListImportExportViewModel : BaseViewModel
    {
        #region Declarations

        /// <summary>
        /// Created once in the constructor and used for every query and for the import.
        /// </summary>
        private readonly PriceListImportExportDB _priceListImportExportDb;

        private ObservableCollection<PriceListsByDateEntity> _priceListsByDateFilterList;
        private PriceListsByDateEntity _selectedPriceListByDateEntity;
        private ObservableCollection<PriceListEntity> _priceList;
        private List<string> _availablePriceList;
        private string _selectedPriceUnit;
        private string _selectedMatchList;
        private string _selectedPriceListAll;
        private string _selectedEstimateCost;
        private bool _isAllPricelists;
        private bool _isVisiblePriceList;
        /// <summary>
        /// Shared by GetDataFromDatabase and ImportDataToDatabase so that neither starts while
        /// either is running; only the call that set it (its local ownsLoad) clears it in its
        /// finally block.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set by a GetDataFromDatabase call that was turned away by _isLoading, and reset once a
        /// load finishes normally.
        /// </summary>
        private bool _isReturn;

        #endregion

        /// <summary>
        /// BindAvailablePriceList is async void and is not awaited, so the four defaults below are
        /// set before the list names arrive. SelectedPriceList is filled in later, when that query
        /// completes.
        /// </summary>
        public PriceListImportExportViewModel()
        {
            _priceListImportExportDb = new PriceListImportExportDB();
            BindAvailablePriceList();

            SelectedMatchList = MatchList.FirstOrDefault();
            SelectedPriceUnit = PriceUnitList.FirstOrDefault();
            SelectedPriceListAll = SelectAllPriceList.FirstOrDefault();
            // Unlike the other three defaults, the estimate cost option starts on the last
            // description rather than the first.
            SelectedEstimateCost = SelectEstimateCostList.LastOrDefault();
        }

        #region Commands

        /// <summary>
        /// Each get builds a new RelayCommand with no CanExecute delegate, so the command is always
        /// enabled and the view must not rely on it being disabled during a load.
        /// </summary>
        public RelayCommand GetDataCommand
        {
            get { return new RelayCommand(GetDataFromDatabase); }
        }

        public RelayCommand LoadFileCommand
        {
            get { return new RelayCommand(LoadFile); }
        }

        public RelayCommand ImportDataCommand
        {
            get { return new RelayCommand(ImportDataToDatabase); }
        }

        /// <summary>
        /// Removes the row only from the in-memory collection; the import loops over PriceList, so
        /// a removed row is simply not sent.
        /// </summary>
        public RelayCommand DeleteCommand
        {
            get {
                return new RelayCommand(() =>
                {
                    if (SelectedPriceListItem != null)
                        PriceList.Remove(SelectedPriceListItem);
                });
            }
        }

        #endregion

        #region Properties

        public List<string> AvailablePriceList
        {
            get { return _availablePriceList; }
            set
            {
                _availablePriceList = value;
                RaisePropertyChanged(() => AvailablePriceList);
            }
        }

        /// <summary>
        /// Private auto-property used as the backing store of SelectedPriceList.
        /// </summary>
        private string _selectedPriceList { get; set; }

        /// <summary>
        /// The setter starts BindPriceListByDate without awaiting it, so
        /// SelectedPriceListByDateEntity keeps its old value until that query finishes, while
        /// PriceList is cleared at once.
        /// </summary>
        public string SelectedPriceList
        {
            get { return _selectedPriceList; }
            set
            {
                _selectedPriceList = value;
                RaisePropertyChanged(() => SelectedPriceList);
                BindPriceListByDate();
                PriceList = null;
            }
        }

        //This variables use for ignore Excel import error.
        public bool IsIgnoreMatchError { get; set; }

        /// <summary>
        /// Rebuilt from the PriceMatch descriptions on every read; selections are compared as
        /// description strings, not enum values.
        /// </summary>
        public List<string> MatchList
        {
            get { return Enum.GetValues(typeof(PriceMatch)).Cast<PriceMatch>().Select(a => a.GetDescriptionAttribute()).ToList(); }
        }

        /// <summary>
        /// IsMatchBarCode and IsMatchPartNumber are derived from this string, so both are
        /// re-raised. PriceList is cleared because column 0 of a loaded sheet depends on the mode.
        /// </summary>
        public string SelectedMatchList
        {
            get { return _selectedMatchList; }
            set
            {
                _selectedMatchList = value;
                RaisePropertyChanged(() => SelectedMatchList);
                RaisePropertyChanged(() => IsMatchBarCode);
                RaisePropertyChanged(() => IsMatchPartNumber);
                PriceList = null;
            }
        }

        /// <summary>
        /// Holds a SelectAllPriceList description; the import turns it back into the enum and then
        /// into a bool, so the member whose value is 0 means false.
        /// </summary>
        public string SelectedPriceListAll
        {
            get { return _selectedPriceListAll; }
            set
            {
                _selectedPriceListAll = value;
                RaisePropertyChanged(() => SelectedPriceListAll);
            }
        }

        /// <summary>
        /// Holds an EstimateCost description, converted to a bool on import the same way as
        /// SelectedPriceListAll.
        /// </summary>
        public string SelectedEstimateCost
        {
            get { return _selectedEstimateCost; }
            set
            {
                _selectedEstimateCost = value;
                RaisePropertyChanged(() => SelectedEstimateCost);
            }
        }

        /// <summary>
        /// False for any mode other than the part-number description, so both this and
        /// IsMatchBarCode can be false at once.
        /// </summary>
        public bool IsMatchPartNumber
        {
            get { return SelectedMatchList == PriceMatch.PartNumberMatch.GetDescriptionAttribute(); }
        }

        public bool IsMatchBarCode
        {
            get { return SelectedMatchList == PriceMatch.BarCodeMatch.GetDescriptionAttribute(); }
        }

        public List<string> PriceUnitList
        {
            get { return Enum.GetValues(typeof(PriceUnit)).Cast<PriceUnit>().Select(a => a.GetDescriptionAttribute()).ToList(); }
        }

        public List<string> SelectAllPriceList
        {
            get { return Enum.GetValues(typeof(SelectAllPriceList)).Cast<SelectAllPriceList>().Select(a => a.GetDescriptionAttribute()).ToList(); }
        }

        public List<string> SelectEstimateCostList
        {
            get { return Enum.GetValues(typeof(EstimateCost)).Cast<EstimateCost>().Select(a => a.GetDescriptionAttribute()).ToList(); }
        }

        /// <summary>
        /// IsStocking and IsSelling are computed from this string, so both are re-raised; IsSelling
        /// is what the import passes on.
        /// </summary>
        public string SelectedPriceUnit
        {
            get { return _selectedPriceUnit; }
            set
            {
                _selectedPriceUnit = value;
                RaisePropertyChanged(() => SelectedPriceUnit);
                RaisePropertyChanged(() => IsStocking);
                RaisePropertyChanged(() => IsSelling);
            }
        }

        public bool IsStocking
        {
            get { return SelectedPriceUnit == PriceUnit.Stocking.GetDescriptionAttribute(); }
        }

        public bool IsSelling
        {
            get { return SelectedPriceUnit == PriceUnit.Selling.GetDescriptionAttribute(); }
        }

        public ObservableCollection<PriceListsByDateEntity> PriceListsByDateFilterList
        {
            get { return _priceListsByDateFilterList; }
            set
            {
                _priceListsByDateFilterList = value;
                RaisePropertyChanged(() => PriceListsByDateFilterList);
            }
        }

        /// <summary>
        /// Its PriceBasedID picks the rows that GetDataFromDatabase reads, and the whole entity is
        /// passed to each ImportPriceList call; null blocks both commands.
        /// </summary>
        public PriceListsByDateEntity SelectedPriceListByDateEntity
        {
            get { return _selectedPriceListByDateEntity; }
            set
            {
                _selectedPriceListByDateEntity = value;
                RaisePropertyChanged(() => SelectedPriceListByDateEntity);
            }
        }

        /// <summary>
        /// Replaced as a whole rather than cleared, so bindings see a new collection; null means
        /// nothing is loaded and the import does nothing.
        /// </summary>
        public ObservableCollection<PriceListEntity> PriceList
        {
            get { return _priceList; }
            set
            {
                _priceList = value;
                RaisePropertyChanged(() => PriceList);
            }
        }

        /// <summary>
        /// Plain auto-property with no change notification, read only by DeleteCommand.
        /// </summary>
        public PriceListEntity SelectedPriceListItem { get; set; }

        /// <summary>
        /// Written by the import from SelectedPriceListAll just before the transaction starts.
        /// </summary>
        public bool IsAllPricelists
        {
            get { return _isAllPricelists; }
            set
            {
                _isAllPricelists = value;
                RaisePropertyChanged(() => IsAllPricelists);
            }
        }

        /// <summary>
        /// Only set to true in this class, by a database fetch and by a successful spreadsheet
        /// load.
        /// </summary>
        public bool IsVisiblePriceList
        {
            get { return _isVisiblePriceList; }
            set
            {
                _isVisiblePriceList = value;
                RaisePropertyChanged(() => IsVisiblePriceList);
            }
        }

        #endregion

        /// <summary>
        /// EvenOpenProgressStatus is invoked without a null check, so a handler has to be attached
        /// before either command shows progress; EventUpdateProgressStatus is checked each time and
        /// receives an empty string to clear the status text.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatusUpdate(String i);

        public delegate void DlgtOpenProgressStatus();

        #region Methods

        /// <summary>
        /// Async void, so its own catch is the only place a failed query is reported.
        /// </summary>
        private async void BindAvailablePriceList()
        {
            try
            {
                IEnumerable<string> result = await _priceListImportExportDb.GetAvailablePriceList();
                AvailablePriceList = new List<string>(result);

                if (AvailablePriceList != null)
                {
                    // Prefers the exact, case-sensitive name "REGULAR". For names
                    // ["SPECIAL","REGULAR"] it picks "REGULAR"; for ["A","B"] it picks "A"; for an
                    // empty result it sets null. Each assignment also triggers
                    // BindPriceListByDate.
                    SelectedPriceList = AvailablePriceList.Contains("REGULAR") ? "REGULAR" : AvailablePriceList.FirstOrDefault();

                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Reads every dated entry and filters on the client by the selected list name.
        /// </summary>
        private async void BindPriceListByDate()
        {                        
            IEnumerable<PriceListsByDateEntity> result = await _priceListImportExportDb.GetPriceListByDate();
            // "All" is compared ordinally and keeps every entry; for "REGULAR" only entries whose
            // PriceList equals "REGULAR" remain.
            if (SelectedPriceList != "All")
            {
                result = result.Where(i => i.PriceList == SelectedPriceList);
            }

            PriceListsByDateFilterList = new ObservableCollection<PriceListsByDateEntity>(result);

            if (PriceListsByDateFilterList != null && PriceListsByDateFilterList.Count > 0)
            {
                // The first dated entry becomes the default effective date. When no entries match,
                // the selection is cleared.
                SelectedPriceListByDateEntity = PriceListsByDateFilterList.FirstOrDefault();
            }
            else
            {
                SelectedPriceListByDateEntity = null;
            }
        }

        /// <summary>
        /// Reads the rows of the selected list for the selected date, sorts them, steps the
        /// progress status through the count and then publishes them as PriceList.
        /// </summary>
        private async void GetDataFromDatabase()
        {
            // Records whether this call set _isLoading, so a call turned away at the guard does
            // not clear the flag of the running load.
            bool ownsLoad = false;
            try
            {
                // A second call while a load is running returns at once. Its finally block leaves
                // _isLoading to the running load, and _isReturn keeps that early exit from clearing
                // the status text of the running load.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                IsVisiblePriceList = true;

                List<PriceListEntity> lstPriceLstEnt = null;

                // The work runs on a pool thread, and the lambda reads the selection properties
                // from there.
                await Task.Run( async () => {

                    // With no date selected a message is shown and PriceList is left as it was.
                    if (SelectedPriceListByDateEntity == null)
                        MessageBox.Show(ExceptionMessage.PriceListSelectDate, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    else
                    {
                        var priceListId = Convert.ToString(SelectedPriceListByDateEntity.PriceBasedID);
                        IEnumerable<PriceListEntity> result = await _priceListImportExportDb.GetPriceList(priceListId, SelectedPriceList);
                        lstPriceLstEnt = new List<PriceListEntity>(result);
                        // Sorted by Desc when PL_InvSortDescription is set, otherwise by
                        // PartNumber; OrderBy is stable, so rows with equal keys keep the
                        // repository order.
                        lstPriceLstEnt =
                            SystemVariables.PL_InvSortDescription ? new List<PriceListEntity>(lstPriceLstEnt.OrderBy(a => a.Desc)) : new List<PriceListEntity>(lstPriceLstEnt.OrderBy(a => a.PartNumber));
                    }

                    if (SelectedPriceListByDateEntity != null)
                    {
                        // On the pool thread CheckAccess is false, so the open-progress handler is
                        // run synchronously on the UI thread through Invoke, and the status
                        // display exists before the updates below start.
                        if (Application.Current.Dispatcher.CheckAccess())
                        {
                            EvenOpenProgressStatus();
                        }
                        else
                        {
                            Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal, (Action)(() =>
                            {
                                EvenOpenProgressStatus();
                            }));
                        }      



                        // Only reports progress; the rows are already loaded. It passes indexes 0
                        // to Count-1 with the count, and the 1 ms sleep per row makes 500 rows
                        // take at least half a second.
                        for (int i = 0; i < lstPriceLstEnt.Count; i++)
                        {


                            Thread.Sleep(1);
                            if (EventUpdateProgressStatus != null)
                                EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, lstPriceLstEnt.Count()));

                        }                      
                        
                       
                      


                        // Published from the pool thread, after the progress loop has finished.
                        PriceList = new ObservableCollection<PriceListEntity>(lstPriceLstEnt);

                    }



                });
                // Reached only when the load finished without an exception, so the finally block
                // below clears the status text.
                _isReturn = false;
                    
            }
            
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
                // An empty string clears the progress status.
                if (!_isReturn)
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus("");
            }
        }

        /// <summary>
        /// Runs synchronously on the calling thread and is not guarded by _isLoading; a null table
        /// from GetDataTableFromExcel leaves every property unchanged.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                DataTable dt = CommonFunctions.GetDataTableFromExcel();
                if (dt != null)
                {
                    // The renames map prefixed column names to display names, so a sheet with
                    // either set of headers passes the position checks below.
                    if (dt.Columns.Contains("strPartNumber"))
                    {
                        dt.Columns["strPartNumber"].ColumnName = "Part Number";
                    }
                    if (dt.Columns.Contains("strBarCode"))
                    {
                        dt.Columns["strBarCode"].ColumnName = "BarCode";
                    }

                    if (dt.Columns.Contains("strDesc"))
                    {
                        dt.Columns["strDesc"].ColumnName = "Description";
                    }
                    if (dt.Columns.Contains("decSelling"))
                    {
                        dt.Columns["decSelling"].ColumnName = "Selling";
                    }
                    if (dt.Columns.Contains("decEstLocalCost"))
                    {
                        dt.Columns["decEstLocalCost"].ColumnName = "EstLocalCost";
                    }
                    if (dt.Columns.Contains("decEstImportCost"))
                    {
                        dt.Columns["decEstImportCost"].ColumnName = "EstImportCost";
                    }
                    if (dt.Columns.Contains("bitPromotionalPricing"))
                    {
                        dt.Columns["bitPromotionalPricing"].ColumnName = "IsPromotionalPricing";
                    }
                    if (dt.Columns.Contains("dtePromotionalStartDate"))
                    {
                        dt.Columns["dtePromotionalStartDate"].ColumnName = "PromotionalStartDate";
                    }
                    if (dt.Columns.Contains("dtePromotionalEndDate"))
                    {
                        dt.Columns["dtePromotionalEndDate"].ColumnName = "PromotionalEndDate";
                    }
                    if (dt.Columns.Contains("decPromotionalPrice"))
                    {
                        dt.Columns["decPromotionalPrice"].ColumnName = "PromotionalPrice";
                    }

                    // Columns are checked by position with an ordinal, case-sensitive compare: 0
                    // is the key for the match mode, then Description, Selling, EstLocalCost,
                    // EstImportCost, IsPromotionalPricing, PromotionalStartDate,
                    // PromotionalEndDate and PromotionalPrice. A sheet with fewer than nine
                    // columns makes the Columns indexer throw, which the catch reports and
                    // PriceList becomes null; extra columns after the ninth are ignored.
                    if (SelectedMatchList == CommonFunctions.GetDescription(PriceMatch.PartNumberMatch) && string.CompareOrdinal("Part Number", Convert.ToString(dt.Columns[0])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Part Number"));
                    }
                    if (SelectedMatchList == CommonFunctions.GetDescription(PriceMatch.BarCodeMatch) && string.CompareOrdinal("BarCode", Convert.ToString(dt.Columns[0])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "BarCode"));
                    }

                    if (string.CompareOrdinal("Description", Convert.ToString(dt.Columns[1])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Description"));
                    }
                    if (string.CompareOrdinal("Selling", Convert.ToString(dt.Columns[2])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Selling"));
                    }
                    if (string.CompareOrdinal("EstLocalCost", Convert.ToString(dt.Columns[3])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "EstLocalCost"));
                    }
                    if (string.CompareOrdinal("EstImportCost", Convert.ToString(dt.Columns[4])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "EstImportCost"));
                    }
                    if (string.CompareOrdinal("IsPromotionalPricing", Convert.ToString(dt.Columns[5])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "IsPromotionalPricing"));
                    }
                    if (string.CompareOrdinal("PromotionalStartDate", Convert.ToString(dt.Columns[6])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "PromotionalStartDate"));
                    }
                    if (string.CompareOrdinal("PromotionalEndDate", Convert.ToString(dt.Columns[7])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "PromotionalEndDate"));
                    }
                    if (string.CompareOrdinal("PromotionalPrice", Convert.ToString(dt.Columns[8])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "PromotionalPrice"));
                    }

                    // Column 2 fills both Selling and SellFromStock. Columns 2 to 4 are parsed
                    // with the invariant culture, so a text cell "12.50" reads as 12.50, and an
                    // empty cell there throws and fails the whole load.
                    var lstPriceLstEnt = new List<PriceListEntity>();
                    foreach (DataRow dr in dt.Rows)
                    {
                        var priceListEntity = new PriceListEntity
                        {
                            Desc = Convert.ToString(dr[1]),
                            Selling = Convert.ToDecimal(dr[2], CultureInfo.InvariantCulture),
                            SellFromStock = Convert.ToDecimal(dr[2], CultureInfo.InvariantCulture),
                            EstLocalCost = Convert.ToDecimal(dr[3], CultureInfo.InvariantCulture),
                            EstImportCost = Convert.ToDecimal(dr[4], CultureInfo.InvariantCulture),
                        };

                        // For an empty cell the DBNull value gives an empty string, so blank
                        // optional cells are skipped and the entity keeps its defaults; the
                        // PromotionalPrice cell is converted with the current culture, unlike
                        // columns 2 to 4.
                        if (dr[5] != null && !string.IsNullOrEmpty(dr[5].ToString()))
                        {
                            priceListEntity.IsPromotionalPricing = Convert.ToBoolean(dr[5]);
                        }
                        if (dr[6] != null && !string.IsNullOrEmpty(dr[6].ToString()))
                        {
                            priceListEntity.PromotionalStartDate = Convert.ToDateTime(dr[6]);
                        }
                        if (dr[7] != null && !string.IsNullOrEmpty(dr[7].ToString()))
                        {
                            priceListEntity.PromotionalEndDate = Convert.ToDateTime(dr[7]);
                        }
                        if (dr[8] != null && !string.IsNullOrEmpty(dr[8].ToString()))
                        {
                            priceListEntity.PromotionalPrice = Convert.ToDecimal(dr[8]);
                        }

                        // Only one key is set per row, and a "Part Number" column wins over
                        // "BarCode".
                        if (dt.Columns.Contains("Part Number"))
                        {
                            priceListEntity.PartNumber = Convert.ToString(dr["Part Number"]);
                        }
                        else if (dt.Columns.Contains("BarCode"))
                        {
                            priceListEntity.BarCode = Convert.ToString(dr["BarCode"]);
                        }

                        lstPriceLstEnt.Add(priceListEntity);
                    }

                    // Any bad cell in any row ends in the catch, so PriceList is either fully
                    // replaced or set to null.
                    PriceList = new ObservableCollection<PriceListEntity>(lstPriceLstEnt);
                    IsVisiblePriceList = true;
                }
            }
            catch (Exception e)
            {
                PriceList = null;
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Sends every row of PriceList to the repository in one transaction, after four checks in
        /// order: a non-empty list, a selected date, a list that is not a SpecialSO child, and the
        /// user's confirmation.
        /// </summary>
        private async void ImportDataToDatabase()
        {
                     
            bool ownsLoad = false;
            try
            {
                // Unlike GetDataFromDatabase, an early return here does not set _isReturn and
                // sends no status update.
                if (_isLoading)
                {
                    return;
                }

                _isLoading = true;
                ownsLoad = true;

                int importResult = 0;

                if (PriceList != null && PriceList.Count > 0)
                {
                    if (SelectedPriceListByDateEntity == null)
                    {
                        MessageBox.Show(ExceptionMessage.PriceListSelectDate, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                    }


                    if (SelectedPriceList != null)
                    {
                        // The PriceListType value is passed to the repository as its underlying
                        // int.
                        bool isChildPricelist = await _priceListImportExportDb.IsChildPricelist(SelectedPriceList, (int)PriceListType.SpecialSO);
                        if (isChildPricelist)
                        {
                            MessageBox.Show(ExceptionMessage.ChildPricelistCanNotBeImported, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            return;
                        }
                    }


                    if (MessageBox.Show(ExceptionMessage.ImportConfirm, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return;
                    }

                    // Raised on the calling thread before the transaction starts, so the progress
                    // display opens before the first row is sent.
                    EvenOpenProgressStatus();

                    // Both options go through their enum values to bools; IsAllPricelists is
                    // stored on the property while the estimate cost flag stays local.
                    IsAllPricelists = Convert.ToBoolean(CommonFunctions.GetEnumValueFromDescription<SelectAllPriceList>(SelectedPriceListAll));
                    var isEstimatedCost = Convert.ToBoolean(CommonFunctions.GetEnumValueFromDescription<EstimateCost>(SelectedEstimateCost));

                    await Task.Run(async () =>
                    {
                            // TransactionScopeAsyncFlowOption.Enabled lets the ambient transaction
                            // follow the awaits inside the loop. If any ImportPriceList call
                            // throws, Complete is skipped and disposing the scope rolls back every
                            // row of this run; the scope times out after 15 minutes.
                            using (TransactionScope scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                            {
                                foreach (PriceListEntity pl in PriceList)
                                {                                   
                                    // Incremented before the key check, so it counts every row,
                                    // skipped or not, and is passed to the repository as a 1-based
                                    // position. With three rows where the second has no part
                                    // number in part-number mode, rows 1 and 3 are sent with
                                    // positions 1 and 3 and the final message reads "Updated: 3".
                                    importResult++;
                                    // True only in part-number mode; any other mode uses BarCode
                                    // as the row key.
                                    var isMatch = SelectedMatchList == PriceMatch.PartNumberMatch.GetDescriptionAttribute(); 

                                    // Together the two checks skip a row whose key for the current
                                    // mode is null or empty.
                                    if (!(isMatch && string.IsNullOrEmpty(pl.PartNumber)))
                                    {
                                        if (!(!isMatch && string.IsNullOrEmpty(pl.BarCode)))
                                        {
                                            await _priceListImportExportDb.ImportPriceList(pl, SelectedPriceListByDateEntity, SelectedPriceList, SelectedMatchList, SelectedPriceUnit, IsIgnoreMatchError, IsSelling, IsAllPricelists, isEstimatedCost, importResult);
                                            if (EventUpdateProgressStatus != null)
                                                EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, importResult, PriceList.Count));
                                        }
                                    }
                                }
                                scope.Complete();
                            }
                       
                    });
                  
                    // Clears the status text once the transaction has been committed.
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus("");


                    // importResult equals PriceList.Count here, so the message appears whenever
                    // the loop ran.
                    if (importResult > 0)
                    {
                        MessageBox.Show("Updated: " + importResult, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    }
                }
            }
            catch (Exception e)
            {
                // On a failure the transaction has already been rolled back by the scope; the
                // status is cleared before the error is shown.
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
            }
        }        
        
        #endregion
    }
}
