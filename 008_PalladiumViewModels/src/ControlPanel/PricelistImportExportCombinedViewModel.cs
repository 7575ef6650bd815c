/*
 * Backs a screen that shows, edits and imports combined price lists for one date range. The
 * constructor starts an unawaited fill of the distinct date ranges, defaults the price unit to
 * selling and wires four commands. BindCombinedPriceLists builds a grid table with Part Number,
 * Description and one column per price list in the selected range. LoadFile replaces that table
 * with an Excel sheet, and RemoveItem drops rows from it. ImportFile writes every row of every
 * price column through the repository in one transaction. The _isLoading flag keeps a build and an
 * import from overlapping, and an empty string sent to EventUpdateProgressStatus closes the
 * progress display.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;

namespace Palladium.ViewModels.ControlPanel
{
    public class PricelistImportExportCombinedViewModel : BaseViewModel
    {
        #region Variables and Properties

        /// <summary>
        /// Repository created once in the constructor and used by every query and import call
        /// below.
        /// </summary>
        readonly PriceListCombinedImportExportDB _priceListCombinedImportExportDb;
        private ObservableCollection<PriceListsByDateEntity> _priceListsByDateList;
        private PriceListsByDateEntity _selectedPriceListsByDate;
        private string _selectedPriceUnit;
        private bool _isHeaderVisible = false;

        /// <summary>
        /// Shared by BindCombinedPriceLists and ImportFile: a call that finds it set returns at
        /// once, and only the call that set it clears it again in its finally block.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set when BindCombinedPriceLists returns early because a build was running, so that its
        /// finally block does not close the progress display of the build still in progress.
        /// </summary>
        private bool _isReturn = false;
        /// <summary>
        /// Handlers of this type take no arguments and are raised before long work to open the
        /// progress display; the string delegate below carries its status text.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        private DataTable _priceListData;
        private DataRowView _priceListItem;

        private object _priceListItem1;
        public RelayCommand GetCombinedPriceListCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Exact string comparison with the second entry of PriceUnitList, so the two strings must
        /// be kept identical.
        /// </summary>
        public bool IsStocking
        {
            get { return SelectedPriceUnit == "Unit Of Stocking"; }
        }

        /// <summary>
        /// A new list is built on every read; the constructor selects its first entry as the
        /// default.
        /// </summary>
        public IEnumerable<string> PriceUnitList
        {
            get
            {
                return new List<string>() { "Unit Of Selling", "Unit Of Stocking" };
            }
        }

        /// <summary>
        /// IsStocking is derived from this value, so its change is raised here as well.
        /// </summary>
        public string SelectedPriceUnit
        {
            get { return _selectedPriceUnit; }
            set
            {
                _selectedPriceUnit = value;
                RaisePropertyChanged(() => SelectedPriceUnit);
                RaisePropertyChanged(() => IsStocking);
            }
        }

        public bool IsHeaderVisible
        {
            get { return _isHeaderVisible; }
            set
            {
                _isHeaderVisible = value;
                RaisePropertyChanged(() => IsHeaderVisible);
            }
        }

        public ObservableCollection<PriceListsByDateEntity> PriceListsByDateList
        {
            // Created on first read, so bindings never see null.
            get { return _priceListsByDateList ?? (_priceListsByDateList = new ObservableCollection<PriceListsByDateEntity>()); }
            set
            {
                _priceListsByDateList = value;
                RaisePropertyChanged(() => PriceListsByDateList);
            }
        }

        public PriceListsByDateEntity SelectedPriceListsByDate
        {
            // The getter never returns null; with no selection it creates and keeps a new empty
            // entity, whose dates are then used by the lookups in the build and the import.
            get { return _selectedPriceListsByDate ?? (_selectedPriceListsByDate = new PriceListsByDateEntity()); }
            set
            {
                _selectedPriceListsByDate = value;
                RaisePropertyChanged(() => SelectedPriceListsByDate);
            }
        }

        /// <summary>
        /// The one table behind the grid: assigned by BindCombinedPriceLists or LoadFile, read
        /// column by column by ImportFile and trimmed by RemoveItem.
        /// </summary>
        public DataTable PriceListData
        {
            get { return _priceListData; }
            set
            {
                _priceListData = value;
                RaisePropertyChanged(() => PriceListData);
            }
        }

        /// <summary>
        /// Selected grid row; RemoveItem removes its underlying DataRow from PriceListData.
        /// </summary>
        public DataRowView PriceListItem
        {
            get { return _priceListItem; }
            set
            {
                _priceListItem = value;
                RaisePropertyChanged(() => PriceListItem);
            }
        }

        public object PriceListItem1
        {
            get { return _priceListItem1; }
            set
            {
                _priceListItem1 = value;
                this.RaisePropertyChanged(() => this.PriceListItem1);
            }
        }

        #endregion

        #region Constructors

        /// <summary>
        /// BindPriceDateRange is async void and not awaited, so the constructor returns before the
        /// date ranges arrive, and its progress events fire before any handler can subscribe.
        /// </summary>
        public PricelistImportExportCombinedViewModel()
        {
            _priceListCombinedImportExportDb = new PriceListCombinedImportExportDB();

            BindPriceDateRange();
            SelectedPriceUnit = "Unit Of Selling";
            GetCombinedPriceListCommand = new RelayCommand(BindCombinedPriceLists);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }
        #endregion

        #region GetDataTable
        /// <summary>
        /// Loads every price list record, sorts it by StartDate and keeps only the first record of
        /// each distinct start and finish pair. For example, records for lists A and B over range
        /// R1 and list C over range R2 leave two entries, A for R1 and C for R2. The earliest range
        /// is then selected.
        /// </summary>
        private async void BindPriceDateRange()
        {
            try
            {
                if (EvenOpenProgressStatus != null)
                {
                    EvenOpenProgressStatus();
                }

                var priceListList =
                            new ObservableCollection<PriceListsByDateEntity>(
                                (await _priceListCombinedImportExportDb.GetPriceListsByDate()).OrderBy(x => x.StartDate)
                                    .ToList());

                // The list is replaced through the setter so the view rebinds, and it is then
                // filled in place.
                PriceListsByDateList = new ObservableCollection<PriceListsByDateEntity>();
                foreach (var item in priceListList)
                {
                    // OrderBy is stable, so among records with equal dates the one kept is the
                    // first the repository returned.
                    if (PriceListsByDateList.Where(x => x.StartDate == item.StartDate && x.FinishDate == item.FinishDate).ToList().Count <= 0)
                    {
                        PriceListsByDateList.Add(item);
                    }

                }

                if (PriceListsByDateList != null && PriceListsByDateList.Count > 0)
                {
                    SelectedPriceListsByDate = PriceListsByDateList.FirstOrDefault();
                }

                // Only the selected entry loses its time of day, and it is the same object held in
                // the list. Later lookups compare repository dates with == against these values.
                if (SelectedPriceListsByDate != null)
                {
                    SelectedPriceListsByDate.FinishDate = SelectedPriceListsByDate.FinishDate?.Date;
                    SelectedPriceListsByDate.StartDate = SelectedPriceListsByDate.StartDate?.Date;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs after success and after an error, so the progress display is always told to
                // close.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
            }
        }

        /// <summary>
        /// Builds the grid table on a thread pool thread and assigns it to PriceListData from
        /// there. Rows follow the inventory order, and each cell holds that item's price in one
        /// price list of the selected date range.
        /// </summary>
        private async void BindCombinedPriceLists()
        {
            // True only for the call that set _isLoading, so an early return cannot clear a flag
            // that another build owns.
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                IsHeaderVisible = true;

                // Everything in this block, including the reads of SelectedPriceListsByDate and
                // IsStocking, runs off the UI thread.
                await Task.Run(async () =>
                {
                    ObservableCollection<PriceListsByDateEntity> priceListList;
                    List<InvPriceEntity> priceLists;
                    List<InventoryEntity> sortedInv;

                    // A system setting chooses whether rows are ordered by description or by part
                    // number.
                    if (SystemVariables.PL_InvSortDescription)
                    {
                        sortedInv = (await _priceListCombinedImportExportDb.GetInvetoryListForCombinedPriceList())
                                .OrderBy(a => a.Description).ToList();
                    }
                    else
                    {
                        sortedInv = (await _priceListCombinedImportExportDb.GetInvetoryListForCombinedPriceList())
                                .OrderBy(a => a.PartNumber).ToList();
                    }

                    var inventoryList = new List<InventoryEntity>(sortedInv);

                    // All records are fetched again, because PriceListsByDateList keeps only one
                    // record per date range and every price list of the selected range is needed.
                    priceListList =
                        new ObservableCollection<PriceListsByDateEntity>(
                            (await _priceListCombinedImportExportDb.GetPriceListsByDate()).OrderBy(x => x.StartDate)
                                .ToList());

                    // A deferred LINQ query, run again at each enumeration: once for the columns,
                    // once per row and twice per row for the progress text.
                    var newName = priceListList.Where(
                                        x =>
                                            x.StartDate == SelectedPriceListsByDate.StartDate &&
                                            x.FinishDate == SelectedPriceListsByDate.FinishDate).OrderBy(x => x.PriceList);

                    var dt = new DataTable();

                    // Build NEW Table Columns
                    if (inventoryList.Count > 0)
                    {
                        dt.Columns.Add("Part Number");
                        dt.Columns.Add("Description");

                        foreach (var item in newName)
                        {
                            // One column per price list in the selected range, ordered by price
                            // list and named by its value.
                            dt.Columns.Add(item.PriceList.ToString());
                        }
                    }

                    var itemIndex = 0;

                    // The open event is raised on the UI thread, through the dispatcher when
                    // called from this background task.
                    if (SelectedPriceListsByDate != null)
                    {
                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                        {
                            EvenOpenProgressStatus();
                        }
                        else
                        {
                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() =>
                            {
                                EvenOpenProgressStatus();
                            }));
                        }
                    }

                    // Reports progress without reading data: each pass adds 10 percent of the
                    // count, rounded. With 250 items the step is 25, giving ten reports from 25 to
                    // 250 before 275 ends the loop, with a 200 ms pause after each. With 5 items
                    // 0.5 rounds to 0, so every pass reports 0.
                    foreach (var items in inventoryList)
                    {
                        itemIndex += Convert.ToInt32(inventoryList.Count * 0.10);
                        if (itemIndex > inventoryList.Count)
                        {
                            break;
                        }

                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, itemIndex, inventoryList.Count));
                            Thread.Sleep(200);
                        }
                    }

                    // Per row counter for the progress text; prices are fetched in one call with
                    // an empty string and then filtered in memory for each row and list.
                    itemIndex = 0;
                    // Get Pricelist details against partnumbers
                    priceLists = new List<InvPriceEntity>(await _priceListCombinedImportExportDb.GetPriceListByPartNumber(string.Empty));
                    // Add rows to data-table
                    foreach (var items in inventoryList)
                    {
                        // The row is added first and filled afterwards; positions 0 and 1 are the
                        // Part Number and Description columns added above.
                        var row = dt.NewRow();
                        dt.Rows.Add(row);

                        // Add Part-Number & Description
                        row[0] = items.PartNumber;
                        row[1] = items.Description;

                        itemIndex = itemIndex + 1;
                        // Add Pricelist sections
                        foreach (var item in newName)
                        {
                            // An item with no price in this list keeps an empty cell, which the
                            // import skips.
                            var price = priceLists.Where(x => x.Pricelist == item.PriceList && x.PartNumber == items.PartNumber && x.PriceBasedID == item.PriceBasedID).FirstOrDefault();
                            if (price == null)
                            {
                                continue;
                            }
                            // Stocking shows the stored Selling value. Otherwise it is divided by
                            // the item's SellFromStock, so 120 with 12 gives 10. A SellFromStock
                            // of zero throws during decimal division, and the table is then never
                            // assigned.
                            if (IsStocking)
                            {
                                row[item.PriceList] = price.Selling;
                            }
                            else
                            {
                                row[item.PriceList] =
                                    Convert.ToDecimal(price.Selling) /
                                    items.SellFromStock;
                            }

                        }

                        if (EventUpdateProgressStatus != null)
                        {
                            // Progress counts cells: with 3 price lists, row 10 of 200 reports 30
                            // of 600.
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStaticReadPrice, itemIndex * newName.Count(), (inventoryList.Count * newName.Count())));
                        }
                    }
                    // Marks every row unchanged, so the new table starts with no pending changes.
                    dt.AcceptChanges();
                    PriceListData = dt;

                });

                // Reached only when the build completed without throwing.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
                // A call that returned early leaves the display open for the build that is still
                // running.
                if (!_isReturn && EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
            }
        }

        #endregion

        #region LoadFile
        /// <summary>
        /// Reads a sheet through CommonFunctions; a null result leaves the grid unchanged. Two
        /// alternate header names are renamed, and then the first two columns must be Part Number
        /// and Description by case-sensitive ordinal comparison. Every later column is treated by
        /// ImportFile as a price list name.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                var dataTable = CommonFunctions.GetDataTableFromExcel();
                if (dataTable != null)
                {
                    //replace the column name to "Part Number"
                    if (dataTable.Columns.Contains("strPartNumber"))
                    {
                        dataTable.Columns["strPartNumber"].ColumnName = "Part Number";
                    }
                    //replace the column name to "Description"
                    if (dataTable.Columns.Contains("strDesc"))
                    {
                        dataTable.Columns["strDesc"].ColumnName = "Description";
                    }

                    if (string.CompareOrdinal("Part Number", Convert.ToString(dataTable.Columns[0])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Part Number"));
                    }
                    if (string.CompareOrdinal("Description", Convert.ToString(dataTable.Columns[1])) != 0)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Description"));
                    }

                    // The sheet's dates and price unit are not checked here; the import uses the
                    // currently selected range and unit.
                    PriceListData = dataTable;

                    IsHeaderVisible = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region ImportFile
        /// <summary>
        /// Imports the grid after confirmation. Each column from the third on is a price list name,
        /// and every row of it is sent to the repository with that list's PriceBasedID for the
        /// selected range. All of it runs in one transaction.
        /// </summary>
        private async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                // The check for an empty grid comes after _isLoading is set. The finally block
                // resets the flag on every exit path after it was set, including the early returns
                // and a "No" answer.
                if (_isLoading)
                {
                    return;
                }
                _isLoading = true;
                ownsLoad = true;

                // The finally block still clears _isLoading after this return.
                if (PriceListData == null || PriceListData.Rows.Count == 0)
                {
                    return;
                }
                var btnResult = System.Windows.Forms.MessageBox.Show(ExceptionMessage.ImportConfirm, SystemVariables.ApplicationProductName,
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (btnResult != DialogResult.Yes)
                {
                    return;
                }

                //Open Progress bar
                EvenOpenProgressStatus();

                //Create Import Entity
                var importCombinedPriceListEntity = new ImportCombinedPriceListEntity()
                {
                    CombinedPriceListEntityExcel = PriceListData,
                    PriceListsByDate = SelectedPriceListsByDate,
                    PriceUnit = SelectedPriceUnit
                };

                // itemIndex counts every row attempt for the progress text; importCount counts
                // only calls that returned a positive result.
                var importCount = 0;
                var itemIndex = 0;

                // Async flow keeps the ambient transaction across the awaits. If anything throws,
                // the scope is disposed without Complete, and enlisted work from all columns is
                // rolled back.
                await Task.Run(async () =>
                {
                    using (var ts = new TransactionScope(TransactionScopeOption.Required,
                        new TransactionOptions { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }, TransactionScopeAsyncFlowOption.Enabled))
                    {
                        // Starts at index 2 to skip Part Number and Description.
                        for (var records = 2; records < PriceListData.Columns.Count; records++)
                        {
                            var priceColumn = PriceListData.Columns[records];
                            string priceList = priceColumn.ColumnName;

                            if (string.IsNullOrEmpty(priceList))
                            {
                                continue;
                            }

                            if (priceList != null)
                            {
                                // Child price lists of the SpecialSO type are skipped. The modal
                                // message box blocks this background loop until it is closed.
                                var childPricelist = await new PriceListImportExportDB().IsChildPricelist(priceList, (int)Palladium.Common.Enums.PriceListType.SpecialSO);
                                if (childPricelist)
                                {
                                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.ChildPricelistCanNotBeImportedCombined, priceList), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                                    continue;
                                }
                            }

                            // All records are fetched again for every column.
                            var priceBasedIds = await _priceListCombinedImportExportDb.GetPriceListsByDate();

                            // The list must exist with exactly the selected start and finish
                            // dates; otherwise a message is shown and the column is skipped.
                            var priceListRecords = priceBasedIds.FirstOrDefault(record => record.PriceList == priceList
                                       && record.FinishDate == SelectedPriceListsByDate.FinishDate && record.StartDate == SelectedPriceListsByDate.StartDate);

                            if (priceListRecords != null)
                            {
                                Guid priceBaseId = priceListRecords.PriceBasedID;
                                foreach (DataRow row in PriceListData.Rows)
                                {
                                    // The progress total is rows × (columns − 2) and includes
                                    // skipped columns, so 100 rows and 4 columns give 200, and the
                                    // count can stop below it.
                                    itemIndex = ++itemIndex;

                                    if (await _priceListCombinedImportExportDb.ImportCombinedPriceList(
                                        importCombinedPriceListEntity, row, priceList, priceBaseId) > 0)
                                    {
                                        importCount = ++importCount;
                                    }

                                    if (EventUpdateProgressStatus != null)
                                    {
                                        // From the thread pool this usually takes the dispatcher
                                        // branch, so the event runs on the UI thread.
                                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                                        {
                                            EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, (PriceListData.Rows.Count * (PriceListData.Columns.Count - 2))));
                                        }
                                        else
                                        {
                                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() =>
                                            {
                                                EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, (PriceListData.Rows.Count * (PriceListData.Columns.Count - 2))));
                                            }));
                                        }
                                    }
                                }
                            }
                            else

                            {
                                System.Windows.Forms.MessageBox.Show(
                                    string.Format("The Date Range selected doesn't exist for the Pricelist ({0}).",
                                        priceList), System.Windows.Forms.Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }

                        }

                        // Commits only after every column has been processed without an exception.
                        ts.Complete();
                    }
                });
                //close loading progress bar
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportUpdateCount2, importCount), System.Windows.Forms.Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Information);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
            }
        }
        #endregion

        /// <summary>
        /// Removes the selected row from the in-memory table only; nothing is written until an
        /// import, and with no selection nothing happens.
        /// </summary>
        private void RemoveItem()
        {
            if (PriceListItem != null)
            {
                PriceListData.Rows.Remove(PriceListItem.Row);
            }
        }

    }
}
