/*
 * Keeps the component (bill of materials) rows for one sold item in a grid. It loads or regroups
 * those rows, fills in a newly picked part's description, location, bin, cost and price, and keeps
 * four formatted totals for the view. For invoice, quote and sales order transactions it also
 * tracks bin stock. GetAllBinItems caches the bin rows for a part and row, and
 * UpdateBinQtyAssignList takes issued quantities off the cached availability, for invoices only.
 * AdjustQtyOnRowDelete gives that quantity back and renumbers the rows after a delete. The
 * isLoading flag stops CellValueChanged from reacting to edits the view model makes itself.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows.Forms;
using static NorreLio.Palladium.Common.Settings.mEntEnums;

namespace Palladium.ViewModels
{
    public class POSBOMViewModel : BaseViewModel
    {

        #region Events

        /// <summary>
        /// Raised with no arguments just before the code reads SelectedRowIndex or
        /// SelectedBOMEntity, so a handler can bring the selection up to date first.
        /// </summary>
        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// The handler receives the index of the last grid row. A false return makes
        /// PartNumberClick stop without raising a ListBOM change.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm(int row);

        #endregion

        #region VARIABLES
        public String _partNumber = "";
        public String _location = "";
        public String _autoSearch = "";
        /// <summary>
        /// Quantity of the parent item. It multiplies the per-unit component quantities in LoadBOM
        /// and the default sale quantity in PopulateResultsToGrid.
        /// </summary>
        public decimal _itemQty;
        public String _defaultInvLocation = "";
        private int _rowId;
        /// <summary>
        /// Read from the database in LoadForm, and only for invoice, quote and sales order.
        /// </summary>
        private bool _isAllowNegInv;
        public ARSalesType _transactionType;
        public bool _isResult;
        /// <summary>
        /// Cache of bin rows, tagged with a one-based row id and a document id. GetAllBinItems
        /// fills it. Avail goes down as quantities are issued and back up when an issue is replaced
        /// or a row is deleted.
        /// </summary>
        private List<InvBinExt> _listInvBinExt = new List<InvBinExt>();
        /// <summary>
        /// Holds the most recent search result in GetAllBinItems before it is copied into the
        /// cache.
        /// </summary>
        private List<InvExtBinEntity> _listInvBinExtTemp = new List<InvExtBinEntity>();
        /// <summary>
        /// One record per row, location, part and bin, holding the quantity issued from that bin.
        /// It lets a changed quantity or a deleted row return stock to the cached Avail.
        /// </summary>
        public List<InvExtBinEntity> _listInvBinExtRowId = new List<InvExtBinEntity>();
        public int _mainLineNo;
        private CommonAccessDB _commonAccessDB;
        private POSBOMDB _pOSBOMDB;
        public String _docNumber = "";
        /// <summary>
        /// True while the view model writes cells itself. CellValueChanged returns early while it
        /// is set.
        /// </summary>
        private bool isLoading;

        #endregion

        #region ViewProperties

        /// <summary>
        /// Index of the selected row. CellValueChanged uses it for location and quantity edits, and
        /// the row delete uses it to find the bin records to release.
        /// </summary>
        public int SelectedRowIndex = 0;
        public int SelectedColumnIndex = 0;
        private ObservableCollection<InvBOMEntity> _listBOM = new ObservableCollection<InvBOMEntity>();
        public String PartNumber { get { return _partNumber; } set { _partNumber = value; RaisePropertyChanged(() => PartNumber); } }
        public String Location { get { return _location; } set { _location = value; RaisePropertyChanged(() => Location); } }
        public Decimal ItemQty { get { return _itemQty; } set { _itemQty = value; RaisePropertyChanged(() => ItemQty); } }
        /// <summary>
        /// Selects the bin handling. Invoice, quote and sales order load bin data; only invoice
        /// changes bin availability.
        /// </summary>
        public ARSalesType TransactionType { get { return _transactionType; } set { _transactionType = value; RaisePropertyChanged(() => ItemQty); } }
        public int MainLineNo { get { return _mainLineNo; } set { _mainLineNo = value; RaisePropertyChanged(() => MainLineNo); } }
        public ObservableCollection<InvBOMEntity> ListBOM { get { return _listBOM; } set { _listBOM = value; RaisePropertyChanged(() => ListBOM); } }
        private InvBOMEntity _selectedBOMEntity;
        public InvBOMEntity SelectedBOMEntity { get { return _selectedBOMEntity; } set { _selectedBOMEntity = value; RaisePropertyChanged(() => SelectedBOMEntity); } }
        /// <summary>
        /// The most recent inventory record fetched in CellValueChanged for a part typed or picked
        /// into the last row.
        /// </summary>
        private InvEntity _invList;

        private string _lblBOMQty;
        public string LblBOMQty { get { return _lblBOMQty; } set { _lblBOMQty = value; RaisePropertyChanged(() => LblBOMQty); } }
        private string _lblTotalQty;
        public string LblTotalQty { get { return _lblTotalQty; } set { _lblTotalQty = value; RaisePropertyChanged(() => LblTotalQty); } }
        private string _lblTotalAmount;
        public string LblTotalAmount { get { return _lblTotalAmount; } set { _lblTotalAmount = value; RaisePropertyChanged(() => LblTotalAmount); } }
        private string _lblTotalBOMAmount;
        public string LblTotalBOMAmount { get { return _lblTotalBOMAmount; } set { _lblTotalBOMAmount = value; RaisePropertyChanged(() => LblTotalBOMAmount); } }
        private string _pricelist = "";
        /// <summary>
        /// Shared by several methods. It holds the decimal places of whichever part was looked up
        /// last, and PopulateResultsToGrid and the part branch of CellValueChanged round with that
        /// value as they find it.
        /// </summary>
        private int _decPlaces;
        /// <summary>
        /// Passed to GetItemBOM when the rows are loaded from the database.
        /// </summary>
        private DateTime _docDate;

        #endregion

        #region Events

        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        #endregion

        #region Commands
        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        #endregion


        /// <summary>
        /// Cast to int and passed to GetBOMGPCalc when the cost of a newly entered part is filled
        /// in.
        /// </summary>
        public PL_GPCalcLPP GPCalcLPP;

        #region Constructor
        /// <summary>
        /// A non-null invBOMList seeds the grid, so LoadBOM regroups it instead of querying. The
        /// database helpers and commands are created before LoadForm, which starts at once and uses
        /// them. LoadForm is async void, so the constructor can return before the rows have
        /// finished loading.
        /// </summary>
        public POSBOMViewModel(String partNumber, String location, decimal itemQty,ARSalesType transType,int mainLineNo, List<InvBOMEntity> invBOMList, DateTime DocDate, string customerPricelist = "")
        {
            PartNumber = partNumber;
            Location = location;
            ItemQty = itemQty;
            TransactionType = transType;
            MainLineNo = mainLineNo;
            if (invBOMList != null)
            {
                ListBOM = new ObservableCollection<InvBOMEntity>(invBOMList);
            }
            _docDate = DocDate;
            _pricelist = customerPricelist;
            _commonAccessDB = new CommonAccessDB();
            _pOSBOMDB = new POSBOMDB();
            _posDashboardDB = new POSDashboardDB();
            // Commands
            PickInventoryItemCommand = new RelayCommand(PartNumberClick);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            LoadForm();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Exceptions are caught and shown in a dialog, because an async void method gives the
        /// caller nothing to await.
        /// </summary>
        public async void LoadForm()
        {
            try
            {
                if (TransactionType == ARSalesType.Invoice || TransactionType == ARSalesType.Quote || TransactionType == ARSalesType.SalesOrder)
                {
                    _isAllowNegInv = await _commonAccessDB.GetNegativeInv();
                }

               // LoadBOM returns void and is not awaited, so this catch does not see its
               // exceptions; LoadBOM shows its own.
               LoadBOM();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        ///  Method to Load BOM Table
        /// </summary>
        private async void LoadBOM()
        {
            try
            {

            if (ListBOM == null || ListBOM.Count <= 0)
            {
                // With no rows given, the part's component list is fetched for the document date
                // and location. Each component's quantity is then scaled by the parent quantity: a
                // component with Qty 2 on a parent of 3 becomes 6.
                var bomConfig = await _pOSBOMDB.GetItemBOM(_docDate, PartNumber, Location, "", "", 0, 0, 0, "");
                ListBOM = new ObservableCollection<InvBOMEntity>(bomConfig);
                foreach (var obj in ListBOM)
                {
                    decimal qty = obj.Qty * ItemQty;
                    obj.Qty = qty;
                    obj.BOMQty = obj.BOMQty;
                }
            }
            else
            {
                // Given rows are merged by LineNo. The first row of each group supplies the
                // descriptive fields, the bin and the price, while Qty and OldQty are summed. For
                // example, two rows with LineNo 1 and Qty 2 and 3 become one row with Qty 5.
                List<InvBOMEntity> Group = ListBOM.GroupBy(row1 => new { row1.LineNo })
                      .Select(invBOMGroup => new InvBOMEntity
                      {

                          LineNo = invBOMGroup.Key.LineNo,
                          PartNumber = invBOMGroup.First().PartNumber,
                          Desc = invBOMGroup.First().Desc,
                          BOMQty = invBOMGroup.First().BOMQty,
                          UOM = invBOMGroup.First().UOM,
                          OldQty = invBOMGroup.Sum(r => r.OldQty),
                          GLCalc = invBOMGroup.First().GLCalc,
                          IsAutoBuildSameLoc = invBOMGroup.First().IsAutoBuildSameLoc,
                          ItemPartNumberDesc = invBOMGroup.First().ItemPartNumberDesc,
                          LocName = invBOMGroup.First().LocName,
                          PartItemNumber = invBOMGroup.First().PartItemNumber,
                          Qty = invBOMGroup.Sum(c => c.Qty),
                          MainLineNo = invBOMGroup.First().MainLineNo,
                          BinCode = invBOMGroup.Select(c => c.BinCode).First(),
                          BinIdLong = invBOMGroup.Select(c => c.BinIdLong).First(),
                          Selling = invBOMGroup.First().Selling
                      }).ToList();

                // Before the rows are replaced, each original, ungrouped row loads its bin data
                // under its LineNo and records its issued quantity under its index.
                if (TransactionType == ARSalesType.Invoice || TransactionType == ARSalesType.Quote || TransactionType == ARSalesType.SalesOrder)
                {
                    for (int row = 0; row < ListBOM.Count; row++)
                    {
                        GetAllBinItems(ListBOM[row].PartItemNumber, ListBOM[row].LocName, ListBOM[row].LineNo);
                        UpdateBinQtyAssignList(row, ListBOM[row].PartItemNumber, ListBOM[row].BinCode, Convert.ToDecimal(ListBOM[row].Qty), ListBOM[row].BinIdLong);
                    }
                }

                // Clearing resets the bound grid, and the grouped rows are then added back one at
                // a time.
                ListBOM.Clear();

                // Rounding of Selling and Amount Column(s) to decimal quantity
                foreach (InvBOMEntity row in Group)
                {
                    InvBOMEntity bom = new InvBOMEntity();

                    bom.PartNumber = row.PartNumber;
                    bom.PartItemNumber = row.PartItemNumber;
                    bom.Desc = row.Desc;
                    bom.BOMQty = row.BOMQty;
                    bom.UOM = row.UOM;
                    bom.OldQty = row.OldQty;
                    // _decPlaces is taken from this part's own setting before rounding.
                    _decPlaces = await _commonAccessDB.GetDecimalQuantity(row.PartItemNumber);
                    bom.Selling = Math.Round(Convert.ToDecimal(row.Selling), _decPlaces);
                    bom.GLCalc = Math.Round(Convert.ToDecimal(row.GLCalc), _decPlaces);
                    bom.IsAutoBuildSameLoc = row.IsAutoBuildSameLoc;
                    bom.ItemPartNumberDesc = row.ItemPartNumberDesc;
                    bom.LocName = row.LocName;
                    bom.Qty = row.Qty;
                    bom.MainLineNo = row.MainLineNo;
                    bom.BinCode = row.BinCode;
                    bom.BinIdLong = row.BinIdLong;
                    bom.LineNo = row.LineNo;
                    // Amount is worked out from the rounded Selling and the summed Qty. For
                    // example, Qty 2.5 × Selling 4.00 gives 10.00 at two places.
                    bom.Amount = Math.Round(Convert.ToDecimal(bom.Qty * bom.Selling), _decPlaces);

                    ListBOM.Add(bom);
                }
            }

            // On both paths, each row's Qty is then rounded to its own part's decimal places, with
            // one database call per row. Math.Round rounds halves to even, so 2.125 at two places
            // becomes 2.12.
            if (ListBOM != null && ListBOM.Count > 0)
            {
                foreach (var invBom in ListBOM)
                {
                    _decPlaces = await _commonAccessDB.GetDecimalQuantity(invBom.PartItemNumber);
                    invBom.Qty = Math.Round((Convert.ToDecimal(invBom.Qty)), _decPlaces);
                }
            }

            // Refreshes the four total labels after the rows are settled.
            CalculateBomQtyAndTotalQty();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Validate and add if needed a blank row
        /// </summary>
        public void ValidateGridAddNewIfNeeded()
        {
            try
            {
                if (ListBOM != null)
                {
                    foreach (InvBOMEntity invBOM in ListBOM)
                    {
                        // Checking last item is a blank record or not
                        if (invBOM.PartItemNumber == null)
                        {
                            // Any row with both a null part and a null quantity, not only the last
                            // row, counts as the blank entry row and stops a second one being
                            // added. If ListBOM is null, the Add below throws and the catch
                            // rethrows it.
                            if (invBOM.Qty == null)
                            {
                                return;
                            }
                        }
                    }
                }
                InvBOMEntity bomEntity = new InvBOMEntity();
                ListBOM.Add(bomEntity);
                RaisePropertyChanged(() => ListBOM);

            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Part number click to open inventory picker form
        /// </summary>
        private void PartNumberClick()
        {
            try
            {
                // Passes the index of the last row. With no handler attached, the method just
                // raises a ListBOM change.
                if (EventOpenInventoryPickerForm != null && !EventOpenInventoryPickerForm(ListBOM.Count - 1))
                {
                    return;
                }

                RaisePropertyChanged(() => ListBOM);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// to show picked items in Bill Of Materials
        /// </summary>
        /// <param name="row"></param>
        /// <param name="inventoryPickerViewModel"></param>
        public async void PopulateResultsToGrid(int row, InventoryPickerViewModel inventoryPickerViewModel)
        {
            decimal quantity = 1m;
            // Each picked item gets a new row at the end. A serial or lot part is reported and its
            // row stays blank. For other parts, the part number is written and CellValueChanged
            // fills in the details. The quantity is then set, and totals are refreshed after the
            // loop.
            int count = inventoryPickerViewModel.PickedInventoryList.Count;

            try
            {
                foreach (InventoryEntity invObj in inventoryPickerViewModel.PickedInventoryList)
                {
                    InvBOMEntity invBOMEntity = new InvBOMEntity();

                    // The row is added before the serial check, so a rejected part leaves an empty
                    // row at the end of the grid.
                    ListBOM.Add(invBOMEntity);

                  
                    if (Convert.ToBoolean(await _pOSBOMDB.GetSerialTypeForBOM(invObj.PartNumber)))
                    {
                        CustomMessageBoxPOS.Show(string.Format(Common.Shared.ExceptionMessage.CannotContainserialLotBOM, invObj.PartNumber), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        continue;
                    }
                    ListBOM[ListBOM.Count - 1].ItemPartNumberDesc = invObj.Description;
                    ListBOM[ListBOM.Count - 1].PartItemNumber = invObj.PartNumber;
                    // Called while isLoading is still false, so the part lookup runs for this row.
                    // isLoading is set right after, so the quantity and amount writes below do not
                    // trigger it again.
                    CellValueChanged("PartItemNumber");
                    isLoading = true;
                    // Default sale quantity times the parent quantity. For example, 2 × 3 gives 6,
                    // and a product of 0 becomes 1.
                    quantity = invObj.DefSaleQty * ItemQty;
                    if (quantity == 0)
                    {
                        quantity = 1;
                    }

                    ListBOM[ListBOM.Count - 1].Qty = quantity;
                    // Uses the Selling currently on the row and the _decPlaces left by the last
                    // lookup.
                    ListBOM[ListBOM.Count - 1].Amount = Math.Round(Convert.ToDecimal(ListBOM[ListBOM.Count - 1].Selling * ListBOM[ListBOM.Count - 1].Qty), _decPlaces);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                // The early return skips clearing isLoading and the totals refresh, so after an
                // error the flag stays set.
                return;
            }
            isLoading = false;
            CalculateBomQtyAndTotalQty();
        }





        /// <summary>
        /// Cell value changed for BOM data
        /// </summary>
        /// <param name="fieldName"></param>
        public async void CellValueChanged(String fieldName)
        {
            // count is 1: a new component starts with a BOM quantity, issue quantity and old
            // quantity of 1.
            decimal _selling;
            int count = 1;
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            // While loading, the method returns here, after the index event has still been raised.
            if (isLoading)
            {
                return;
            }
            // The part branch always works on the last row, not the selected one. The location
            // branch re-picks the default bin for the selected row. The quantity branch rounds
            // every row and recalculates the totals. Other field names do nothing.
            if (string.Compare(fieldName, "PartItemNumber") == 0)
            {
                try
                {
                    // With an empty list, LastOrDefault gives null and reading PartItemNumber
                    // throws. The catch below shows the error and clears the flag.
                    string part = ListBOM.LastOrDefault().PartItemNumber;
                    isLoading = true;
                    _invList = await _pOSBOMDB.GetInventoryDataForBOM(part);

                    // An unknown part clears the flag first, so later edits are handled again, and
                    // then opens the picker.
                    if (_invList == null)
                    {
                        isLoading = false;
                        PartNumberClick();
                        return;
                    }

                    ListBOM.ElementAt(ListBOM.Count - 1).ItemPartNumberDesc = _invList.Desc;
                    ListBOM.ElementAt(ListBOM.Count - 1).PartItemNumber = _invList.PartNumber;
                    ListBOM.ElementAt(ListBOM.Count - 1).LocName = _invList.Location;
                    ListBOM.ElementAt(ListBOM.Count - 1).BOMQty = count;
                    ListBOM.ElementAt(ListBOM.Count - 1).Qty = count;
                    ListBOM.ElementAt(ListBOM.Count - 1).OldQty = count;
                    ListBOM.ElementAt(ListBOM.Count - 1).IsInventorySerial = _invList.IsSerialType;
                    ListBOM.ElementAt(ListBOM.Count - 1).UOM = _invList.UnitOfMeasure;
                    if (TransactionType == ARSalesType.Invoice || TransactionType == ARSalesType.Quote || TransactionType == ARSalesType.SalesOrder)
                    {
                        // The bin defaults come from the inventory record. The row id
                        // ListBOM.Count is the one-based id of the last row, which matches RowId =
                        // row + 1 used by the invoice bin update.
                        ListBOM.ElementAt(ListBOM.Count - 1).BinIdLong = (long)_invList.BinId;
                        ListBOM.ElementAt(ListBOM.Count - 1).BinCode = _invList.BinCode;
                        GetAllBinItems(ListBOM.ElementAt(ListBOM.Count - 1).PartItemNumber, ListBOM.ElementAt(ListBOM.Count - 1).LocName, ListBOM.Count);
                        UpdateBinQtyAssignList(ListBOM.Count - 1, ListBOM.ElementAt(ListBOM.Count - 1).PartItemNumber, ListBOM.ElementAt(ListBOM.Count - 1).BinCode, Convert.ToDecimal(ListBOM.ElementAt(ListBOM.Count - 1).Qty), ListBOM.ElementAt(ListBOM.Count - 1).BinIdLong);
                    }

                    // The part number is passed twice, with the grid's location and the GP
                    // calculation mode as an int. A null result leaves GLCalc unchanged.
                    var bomEntity = await _pOSBOMDB.GetBOMGPCalc(part, part, Location, (int)GPCalcLPP);
                    if (bomEntity != null)
                    {
                        ListBOM.ElementAt(ListBOM.Count - 1).GLCalc = bomEntity.GLCalc;
                    }
                    try
                    {
                        // Any failure of the price lookup sets the selling price to 0 instead of
                        // showing an error. This includes having no price row that covers the
                        // session date.
                        _selling = await GetPricebyDocDate(part, _pricelist);
                    }
                    catch (Exception)
                    {
                        _selling = 0;
                    }

                    // Rounds with whatever _decPlaces the previous lookup left, since this branch
                    // does not look it up for the new part.
                    ListBOM.ElementAt(ListBOM.Count - 1).Selling = Math.Round(Convert.ToDecimal(_selling), _decPlaces);
                    ListBOM.ElementAt(ListBOM.Count - 1).Amount = Math.Round(Convert.ToDecimal(ListBOM.ElementAt(ListBOM.Count - 1).Qty * ListBOM.ElementAt(ListBOM.Count - 1).Selling), _decPlaces);
                    isLoading = false;
                }
                catch (Exception ex)
                {
                    isLoading = false;
                    ErrorDialog.ShowDialog(ex, true);
                }
            }
            else if (string.Compare(fieldName, "LocName") == 0)
            {
                if (TransactionType == ARSalesType.Invoice || TransactionType == ARSalesType.Quote || TransactionType == ARSalesType.SalesOrder)
                {
                    // Only the selected row is checked, using the index left by the view.
                    CheckQuantityAvailable(SelectedRowIndex);
                }
            }
            else if (string.Compare(fieldName, "Qty") == 0)
            {
                if (ListBOM != null && ListBOM.Count> 0)
                {
                    foreach (var invBom in ListBOM)
                    {
                        _decPlaces = await _commonAccessDB.GetDecimalQuantity(invBom.PartItemNumber);
                        // Each row gets its own decimal places. For example, Qty 3.456 at two
                        // places becomes 3.46, and with Selling 10 the Amount is 34.60.
                        invBom.Qty = Math.Round((Convert.ToDecimal(invBom.Qty)), _decPlaces);
                        invBom.Amount = Math.Round(Convert.ToDecimal(invBom.Qty * invBom.Selling), _decPlaces);
                    }
                }
                if (TransactionType == ARSalesType.Invoice || TransactionType == ARSalesType.Quote || TransactionType == ARSalesType.SalesOrder)
                {
                    CheckQuantityAvailable(SelectedRowIndex);
                }
                CalculateBomQtyAndTotalQty();
            }
        }

        /// <summary>
        /// Removes the selected entity, refreshes the totals, then releases the removed row's
        /// issued bin quantities and renumbers the rows. SelectedRowIndex must still be the removed
        /// row's index, because AdjustQtyOnRowDelete keys on row + 1 after the removal. If the
        /// entity is not in the list, nothing is removed.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            try
            {
                if (ListBOM == null || ListBOM.Count == 0) return;
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                if (ListBOM.Count == 1)
                {
                    ListBOM.Remove(SelectedBOMEntity);
                }
                else
                {
                    ListBOM.Remove(SelectedBOMEntity);
                }
                RaisePropertyChanged(() => ListBOM);
                CalculateBomQtyAndTotalQty();
                AdjustQtyOnRowDelete(SelectedRowIndex);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Only rows with a part number are summed, so the blank entry row is ignored. The BOM
        /// amount is BOMQty × Selling, separate from the stored Amounts. For example, rows (BOMQty
        /// 1, Qty 3, Selling 2, Amount 6) and (BOMQty 2, Qty 4, Selling 5, Amount 20) give 3, 7, 26
        /// and 12.
        /// </summary>
        private void CalculateBomQtyAndTotalQty()
        {
            decimal bomQty = 0;
            decimal totalQty = 0;
            decimal totalAmount = 0;
            decimal totalBomCost = 0;
            foreach (var item in ListBOM)
            {
                if (!string.IsNullOrWhiteSpace(item.PartItemNumber))
                {
                    bomQty = bomQty + Convert.ToDecimal(item.BOMQty);
                    totalQty = totalQty + Convert.ToDecimal(item.Qty);
                    totalAmount = totalAmount + Convert.ToDecimal(item.Amount);
                    totalBomCost = totalBomCost + Convert.ToDecimal(item.BOMQty) * Convert.ToDecimal(item.Selling);
                }
            }
            // "N" formats with group separators and the current culture's default number of
            // decimals.
            LblBOMQty = bomQty.ToString("N");
            LblTotalQty = totalQty.ToString("N");
            LblTotalAmount = totalAmount.ToString("N");
            LblTotalBOMAmount = totalBomCost.ToString("N");
        }

        #region Inventory BIN Work

        /// <summary>
        /// Binwork
        /// </summary>
        public async void GetAllBinItems(string partNumber, string location, int rowId, string docId="")
        {
            try
            {
                List<InvExtBinEntity> lstBinExt = new List<InvExtBinEntity>();
                bool IsCheck = false;
                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.IsAllowed = true;
                invBinExt.PartNumber = partNumber;
                invBinExt.LocName = location;
                invBinExt.RowId = rowId;
                invBinExt.DocId = docId;
                if (_listInvBinExt != null)
                    _listInvBinExt.RemoveAll(x => x.RowID == rowId && x.DocId ==docId);
                if (!CommonProperties.PL_oCurrentUser.IsDefaultUser)
                {
                    IsCheck = true;
                    invBinExt.UserName = CommonProperties.PL_oCurrentUser.UserName;
                }
                IEnumerable<InvExtBinEntity> lstBinItems = await _commonAccessDB.BinExt_Search(invBinExt, string.Empty);
                _listInvBinExtTemp = new List<InvExtBinEntity>(lstBinItems);
                // When bins are enabled and the search finds nothing, a non-default user gets a
                // second search without the user name. If that search finds bins, the bins exist
                // but are restricted; otherwise the part has no bins. A default user gets the
                // location message instead.
                if (Common.Shared.SystemVariables.PL_BinAllow && _listInvBinExtTemp.Count == 0)
                {
                    if (IsCheck)
                    {
                        invBinExt.UserName = null;
                        lstBinExt = new List<InvExtBinEntity>(await _commonAccessDB.BinExt_Search(invBinExt, string.Empty));
                        if (lstBinExt.Count() > 0)
                        {
                            throw new InvalidUserOperationException(string.Format(Common.Shared.ExceptionMessage.WHBinSecurityEnforced, lstBinExt.FirstOrDefault().BinCode));
                        }
                        else
                        {
                            throw new InvalidUserOperationException(string.Format(Common.Shared.ExceptionMessage.BinPartNotSetup,partNumber));
                        }
                    }
                    else
                    {
                        throw new InvalidUserOperationException(string.Format(Common.Shared.SystemVariables.BinLocNotSetup, partNumber));
                    }
                }

                foreach (InvExtBinEntity item in _listInvBinExtTemp)
                {
                    // Each result is tagged with the row id and document id, so later removal and
                    // renumbering can find it.
                    item.RowId = rowId;
                    item.DocId = docId;
                    InvBinExt invBinExtLst = new InvBinExt();
                    invBinExtLst.RowID = item.RowId;
                    invBinExtLst.DocId = item.DocId;
                    invBinExtLst.BinId = Convert.ToInt64(item.BinId);
                    invBinExtLst.Alloc = item.Alloc;
                    invBinExtLst.Avail = item.Avail;
                    invBinExtLst.BinCode = item.BinCode;
                    invBinExtLst.Description = item.Description;
                    invBinExtLst.LocName = item.LocName;
                    invBinExtLst.OnHand = item.OnHand;
                    invBinExtLst.PartNumber = item.PartNumber;
                    invBinExtLst.IsDefault = item.IsDefault;
                    _listInvBinExt.Add(invBinExtLst);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Check quantity available for bin
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        private async void CheckQuantityAvailable(int row, string connectionString = "")
        {
            try
            {
                // Looks for the cached bin marked as default for the row's location and part, in
                // any row id. If one is found, the row takes that bin and its issued quantity is
                // recorded again through UpdateBinQtyAssignList. Otherwise the row's bin is reset
                // to "0" with an empty code.
                string strLocationName = ListBOM.ElementAt(row).LocName;
                string strPartNumber = ListBOM.ElementAt(row).PartItemNumber;
                decimal quantity = Convert.ToDecimal(ListBOM.ElementAt(row).Qty);
                long binId = ListBOM.ElementAt(row).BinIdLong;
                int rowId = row + 1;
                int userInputResult = -1;
                InvBinExt invBinExt = new InvBinExt();
                invBinExt.PartNumber = strPartNumber;
                invBinExt.RowID = rowId;
                invBinExt.LocName = strLocationName;
                invBinExt.IsAllowed = true;
                userInputResult = _listInvBinExt.ToList().FindIndex(x => x.LocName.Equals(strLocationName) & x.PartNumber.Equals(strPartNumber) & x.IsDefault);
                if (userInputResult > -1)
                {
                    ListBOM.ElementAt(row).BinId = _listInvBinExt[userInputResult].BinId.ToString();
                    ListBOM.ElementAt(row).BinCode = _listInvBinExt[userInputResult].BinCode.ToString();
                    UpdateBinQtyAssignList(row, strPartNumber, _listInvBinExt[userInputResult].BinCode, quantity, _listInvBinExt[userInputResult].BinId);
                }
                else
                {
                    userInputResult = _listInvBinExt.FindIndex(x => x.LocName.Equals(strLocationName) & x.PartNumber.Equals(strPartNumber) & x.IsDefault);
                    if (userInputResult > -1)
                    {
                        ListBOM.ElementAt(row).BinId = _listInvBinExt[userInputResult].BinId.ToString();
                        ListBOM.ElementAt(row).BinCode = _listInvBinExt[userInputResult].BinCode.ToString();
                    }
                    else
                    {
                        ListBOM.ElementAt(row).BinId = "0";
                        ListBOM.ElementAt(row).BinCode = "";
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }

        }

        /// <summary>
        /// Updated bin with qty
        /// </summary>
        /// <param name="row"></param>
        /// <param name="partNumber"></param>
        /// <param name="binCode"></param>
        /// <param name="qty"></param>
        /// <param name="binId"></param>
        private void UpdateBinQtyAssignList(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            try
            {
                // Only invoices change bin availability. Quotes and sales orders reach this method
                // and nothing changes.
                if (_transactionType == ARSalesType.Invoice)
                {
                    UpdateBinQtyAssignListForSalesInvoice(row, partNumber, binCode, qty, binId);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        /// <summary>
        /// Updated bin with qty for sales invoice
        /// </summary>
        /// <param name="row"></param>
        /// <param name="partNumber"></param>
        /// <param name="binCode"></param>
        /// <param name="qty"></param>
        /// <param name="binId"></param>
        private void UpdateBinQtyAssignListForSalesInvoice(int row, string partNumber, string binCode, decimal qty, long binId)
        {
            // Grid index row maps to the one-based RowId row + 1. The cached bin is matched by
            // location, part (ignoring case), bin code and row id; if there is no match, nothing
            // changes.
            try
            {

                InvExtBinEntity invBinExt = new InvExtBinEntity();
                invBinExt.RowId = row + 1;
                invBinExt.PartNumber = partNumber;
                invBinExt.BinCode = binCode;
                invBinExt.LocName = ListBOM[row].LocName;
                invBinExt.IssueQty = qty;
                invBinExt.BinId = binId;

                int item = _listInvBinExt.FindIndex(x => x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode) && x.RowID.Equals(invBinExt.RowId));

                if (item > -1)
                {
                    // Repeated calls for the same row and bin net out. Starting from Avail 10,
                    // issuing 3 leaves 7 with 3 recorded. Changing it to 5 gives 7 − 5 + 3 = 5,
                    // and 5 is recorded.
                    _listInvBinExt[item].Avail -= qty;

                    // Second Grid
                    int itemNew = _listInvBinExtRowId.FindIndex(x => x.RowId.Equals(invBinExt.RowId) && x.LocName.Equals(invBinExt.LocName) && x.PartNumber.ToLower().Equals(invBinExt.PartNumber.ToLower()) && x.BinCode.Equals(invBinExt.BinCode));

                    if (itemNew > -1)
                    {
                        _listInvBinExt[item].Avail += _listInvBinExtRowId[itemNew].IssueQty;
                        _listInvBinExtRowId[itemNew].IssueQty = qty;
                        _listInvBinExtRowId[itemNew].Avail = _listInvBinExt[item].Avail;
                        _listInvBinExtRowId[itemNew].MainRowId = MainLineNo;
                        ListBOM[row].BinIdLong = _listInvBinExt[item].BinId;

                    }
                    else
                    {
                        invBinExt.Avail = _listInvBinExt[item].Avail;
                        invBinExt.MainRowId = MainLineNo;
                        // The first issue for this row and bin is added as a new record. It
                        // carries the parent line number and the availability after the issue.
                        _listInvBinExtRowId.Add(invBinExt);
                        ListBOM[row].BinIdLong = _listInvBinExt[item].BinId;
                    }

                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        private void AdjustQtyOnRowDelete(int row)
        {
            try
            {
                // Each issue recorded for the deleted row's one-based id is added back to the
                // cached bin with the same location, part and bin code, in any row id. The row's
                // issue records and cached bins are then dropped.
                List<InvExtBinEntity> lstBinEntity = _listInvBinExtRowId.Where(x => x.RowId == row + 1).ToList();
                if (lstBinEntity != null)
                {
                    foreach (var item in lstBinEntity)
                    {
                        int index = _listInvBinExt.FindIndex(x => x.LocName.Equals(item.LocName) && x.PartNumber.ToLower().Equals(item.PartNumber.ToLower()) && x.BinCode.Equals(item.BinCode));

                        if (index > -1)
                        {
                            _listInvBinExt[index].Avail += item.IssueQty;
                        }
                    }
                }

                _listInvBinExtRowId.RemoveAll(x => x.RowId == row + 1);
                _listInvBinExt.RemoveAll(x => x.RowID == row + 1);

                // The remaining rows are renumbered from 1. Records whose id equals a row's old
                // LineNo take i + 1, and the LineNo becomes i + 1. For example, deleting the
                // second of three rows turns old LineNo 3 into LineNo 2.
                for (int i = 0; i < ListBOM.Count; i++)
                {
                    List<InvExtBinEntity> row1 = _listInvBinExtRowId.Where(x => x.RowId == ListBOM[i].LineNo).ToList();
                    if (row1 != null)
                    {
                        foreach (var item in row1)
                        {
                            item.RowId = i + 1;
                        }
                    }

                    List<InvBinExt> row2 = _listInvBinExt.Where(x => x.RowID == ListBOM[i].LineNo).ToList();
                    if (row2 != null)
                    {
                        foreach (var item in row2)
                        {
                            item.RowID = i + 1;
                        }
                    }
                    ListBOM[i].LineNo = i + 1;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

         
        #region Get Price for DocDate
        /// <summary>
        /// Created in the constructor and used only for the price lookup below.
        /// </summary>
        private POSDashboardDB _posDashboardDB;

        /// <summary>
        /// Fetches the dated price rows for the part and price list. If no row covers the session
        /// date, entity is null and reading it throws. CellValueChanged turns that into a selling
        /// price of 0.
        /// </summary>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string priceList)
        {
            List<PriceListByStartEndDateEntity> lstPrice = new List<PriceListByStartEndDateEntity>(await _posDashboardDB.GetPriceListByDocDate(partnumber, priceList));
            DateTime selectDate = Convert.ToDateTime(mSysVariables.dteSessionDate);

            // Picks the first price row whose start and end dates enclose the session date,
            // boundaries included. The session
            // date is used here, not the document date passed to the constructor.
            PriceListByStartEndDateEntity entity = lstPrice.Where(a => (selectDate >= a.StartDate) && (selectDate <= a.EndDate)).FirstOrDefault();
            if (entity.IsPromotionalPricing)
            {
                // A promotional price applies while the session date is inside the promotional
                // window, both dates included. Otherwise the regular price of the same row is
                // returned.
                if ((selectDate >= entity.PromotionalStartDate) && (selectDate <= entity.PromotionalEndDate))
                {
                    return entity.PromotionalPrice;
                }
            }
            return entity.Price;
        }
        #endregion


        #endregion

        #endregion
    }
}
