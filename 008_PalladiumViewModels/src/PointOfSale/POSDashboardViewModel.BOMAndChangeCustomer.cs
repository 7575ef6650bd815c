/*
 * Maintains the bill-of-materials (component) lines held against each sales line of the
 * point-of-sale dashboard, and handles changing the document's customer. Component rows live in
 * _listBOM and their bin-issue rows in _listInvBinExtRowIdBOM; both lists are keyed by a parent
 * line key (MainLineNo / MainRowId) and are kept in step by BOMClick, LoadBOM and LoadBOMDoc. When
 * an item sums its components, the component total is written back into the sales line price,
 * followed by GridAfterEdit and RefreshApplyDiscount. Changing the customer on a filled document
 * reloads customer settings and then re-runs the grid edit logic on each line to reprice it.
 */
namespace Palladium.ViewModels.PointOfSale
{
    #region

    using NorreLio.Palladium.Common.Tax;
    using Palladium.Entities;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using GalaSoft.MvvmLight.Command;
    using Palladium.Common;
    using Palladium.Common.Shared;
    using System.Linq;
    using System.Windows;
    using Palladium.ViewModels.HelperClasses;
    using NorreLio.Palladium.Common.Settings;
    using System.Threading.Tasks;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.PointOfSale;
    using Palladium.CustomControls;
    using System.Windows.Forms;
    using System.Collections.Concurrent;
    using DevExpress.Xpf.Grid;
    using Palladium.BusinessService;
    using Palladium.Common.Enums;

    #endregion

    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the component editor for the selected line through EventOpenPOSBOMForm. The line
        /// key here is the line's 1-based grid position (IndexOf + 1), so the third grid line uses
        /// key 3. Nothing happens when no handler is attached.
        /// </summary>
        public void BOMClick()
        {
            if(EventOpenPOSBOMForm != null)
            {
                // The editor receives only the components already stored under this line's key,
                // together with the date and customer pricelist used to price them.
                POSBOMViewModel template = new POSBOMViewModel(SelectedSalesItem.Number, DefaultInvLocation, SelectedSalesItem.Qty,
                    _transactionType, (SalesEntities.IndexOf(SelectedSalesItem) + 1), _listBOM.Where(x => x.MainLineNo.Equals(SalesEntities.IndexOf(SelectedSalesItem) + 1)).ToList(), 
                    DocumentDate, CustomerPricelist);

                // A false result means the editor was cancelled, and the stored components stay as
                // they were.
                if (EventOpenPOSBOMForm(template))
                {
                    var index = _listBOM.FindIndex(x => x.MainLineNo == SalesEntities.IndexOf(SelectedSalesItem) + 1);
                    if(index >= 0)
                    {
                        // Old components for this line are removed before the edited set is added,
                        // so a line never holds two sets of components.
                        _listBOM.RemoveAll(x => x.MainLineNo == SalesEntities.IndexOf(SelectedSalesItem) + 1);
                    }

                    int count = 1;
                    decimal finalPrice = 0.0m;
                    // Rows with a blank part number are dropped, and the rows that are kept get
                    // new line numbers starting at 1 with no gaps.
                    foreach (var bom in template.ListBOM)
                    {
                        if (!string.IsNullOrWhiteSpace(bom.PartItemNumber))
                        {
                            bom.DocId = DocNumber;
                            bom.LineNo = count;
                            bom.MainLineNo = (SalesEntities.IndexOf(SelectedSalesItem) + 1);
                            // Amount is rounded to _decPlaces. With Qty 2 and Selling 5.00 plus
                            // Qty 1 and Selling 3.50, finalPrice is 10.00 + 3.50 = 13.50.
                            bom.Amount = Math.Round(Convert.ToDecimal(bom.Qty * bom.Selling),_decPlaces);
                            finalPrice += Convert.ToDecimal(bom.Amount);
                            _listBOM.Add(bom);
                            count++;
                        }
                    }

                    // .Result waits on the database call synchronously. For items that sum their
                    // components, the line price is set to the whole component total, and
                    // GridAfterEdit then recalculates the line.
                    if(_pOSBOMDB.GetBOMIsSumComp(SelectedSalesItem.Number).Result)
                    {
                        SelectedSalesItem.Price = finalPrice;
                        GridAfterEdit(6, SalesEntities.IndexOf(SelectedSalesItem), 0.00m, 0.00m, false, true);
                        RefreshApplyDiscount(false);
                    }

                    // Bin issue rows are replaced only for invoices and AR statements, using the
                    // rows the editor produced.
                    if (IsInvoiceChecked || (_transactionType == ARSalesType.ARStatement))
                    {
                        var findBOMIndex = _listInvBinExtRowIdBOM.FindIndex(x => x.MainRowId == SalesEntities.IndexOf(SelectedSalesItem) + 1);
                        if (findBOMIndex >= 0)
                        {
                            _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SalesEntities.IndexOf(SelectedSalesItem) + 1);
                        }
                        _listInvBinExtRowIdBOM.AddRange(template._listInvBinExtRowId);
                    }
                }
            }
        }

        /// <summary>
        /// Returns the gross margin percentage of a sales line, rounded to 2 places. It returns 0
        /// when SalesEntities is null, when the row is out of range, or when the retail value is
        /// not positive. Lines whose Type is not 1, 4 or 11 always return 100.
        /// </summary>
        public decimal GetLineMarginPercentage(int row, string docId = "", int bOMRow = -1)
        {
            decimal _retailPrice = 0.00m;
            decimal _cost = 0.00m;
            decimal _qty = 0.00m;
            decimal _margin = 0;
            if (SalesEntities != null)
            {
                if (SalesEntities.Count() > row)
                {
                    if (SalesEntities.ElementAt(row).Type != 1 && SalesEntities.ElementAt(row).Type != 4 && SalesEntities.ElementAt(row).Type != 11)
                    {
                        return 100;
                    }

                    // The pre-tax subtotal from the tax line is used when tax codes are set up;
                    // otherwise the plain line Amount is used. The result is then converted by
                    // ExchangeValue.
                    if (!oTaxCodes.TaxNotSetup && SalesEntities.ElementAt(row).TaxObject != null)
                    {
                        _retailPrice = ((clTaxLine)SalesEntities.ElementAt(row).TaxObject).ReturnSubTotal();
                    }
                    else
                    {
                        _retailPrice = SalesEntities.ElementAt(row).Amount;
                    }

                    _retailPrice *= ExchangeValue;

                    _cost = SalesEntities.ElementAt(row).Cost;
                    _qty = Math.Abs(SalesEntities.ElementAt(row).Qty);

                    // The default cost is the unit cost times the absolute quantity, so return
                    // lines with negative quantities give a positive cost.
                    decimal totalBOMs = _cost * _qty;

                    // For auto-build lines, the component costs (GLCalc × Qty) replace the line
                    // cost. bOMRow lets the caller point at a different row than the one being
                    // priced.
                    if (SalesEntities.ElementAt(row).IsAutoBuild)
                    {
                        if (bOMRow == -1)
                        {
                            bOMRow = row;
                        }

                        List<InvBOMEntity> listBomEntities = new List<InvBOMEntity>();

                        // With a docId, components are matched by the line's stored LineNumber and
                        // that document. Without one, they are matched by position key bOMRow + 1.
                        if (!string.IsNullOrWhiteSpace(docId))
                        {
                            listBomEntities = _listBOM.Where(x => x.MainLineNo == SalesEntities.ElementAt(bOMRow).LineNumber && x.DocId == docId).ToList();
                        }
                        else
                        {
                            listBomEntities = _listBOM.Where(x => x.MainLineNo == bOMRow + 1).ToList();
                        }

                        if (listBomEntities != null && _listBOM.Count() > 0)
                        {
                            totalBOMs = 0.00m;
                            foreach (var invbom in listBomEntities)
                            {
                                _cost = invbom.GLCalc;
                                _qty = Convert.ToDecimal(invbom.Qty);

                                totalBOMs += _cost * _qty;
                            }
                        }
                    }

                    // For example, a retail value of 200 and a cost of 150 give (200 − 150) / 200
                    // × 100 = 25.00.
                    if (_retailPrice > 0.00m)
                        _margin = ((_retailPrice - totalBOMs) / _retailPrice) * 100;
                }
            }
            return Math.Round(_margin, 2);
        }

        #region Private Methods
        /// <summary>
        /// Rebuilds the components and bin rows for one sales line, keyed by the line's RowId. With
        /// isReset, the item's components are fetched again. Without it, the components already
        /// held are rescaled to a changed line quantity. async void means callers cannot await it,
        /// and any exception after the first await is not returned to them.
        /// </summary>
        private async void LoadBOM(int row, bool isReset = true)
        {
            // A row index past the end of the list is ignored.
            if((row + 1) > SalesEntities.Count())
            {
                return;
            }
            decimal totalAmount = 0.0m;

            if (isReset)
            {
                if (_listBOM.FindIndex(x => x.MainLineNo == SalesEntities.ElementAt(row).RowId) >= 0)
                {
                    _listBOM.RemoveAll(x => x.MainLineNo == SalesEntities.ElementAt(row).RowId);
                }

                if (_listInvBinExtRowIdBOM.FindIndex(x => x.MainRowId == SalesEntities.ElementAt(row).RowId) >= 0)
                {
                    _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SalesEntities.ElementAt(row).RowId);
                }

                if (_listBOM == null || _listBOM.Count <= 0)
                {
                    _listBOM = new List<InvBOMEntity>();
                }
                var bomList = new ObservableCollection<InvBOMEntity>();
                int count = 1;

                // Fetches the item's standard component list for the line's item number and
                // location, priced through the configured GP calculation options and the customer
                // pricelist.
                bomList = new ObservableCollection<InvBOMEntity>(await _pOSBOMDB.GetItemBOM(DocumentDate, SalesEntities[row].Number, SalesEntities[row].Location, "",
                    "", 0, _defaultOptions.GPCalcLPP, _defaultOptions.GPCalcInvLevel, CustomerPricelist));

                foreach (var temp in bomList)
                {
                    var invbom = temp;
                    // Each component's per-unit quantity is scaled by the line quantity. A
                    // component with 2 per unit on a line with Qty 3 becomes 6.
                    invbom.UsedQty = invbom.Qty * SalesEntities[row].Qty;
                    invbom.Qty = invbom.UsedQty;
                    invbom.MainLineNo = SalesEntities.ElementAt(row).RowId;
                    invbom.LineNo = count;

                    decimal? tempPrice;
                    try
                    {
                        // A failed price lookup counts as no price, and the Selling value returned
                        // by the fetch is kept.
                        tempPrice = await GetPricebyDocDate(invbom.PartItemNumber, CustomerPricelist);
                    }
                    catch (Exception)
                    {
                        tempPrice = null;
                    }
                    if (tempPrice.HasValue)
                    {
                        invbom.Selling = tempPrice.Value;
                    }
                    invbom.Amount = invbom.Qty * invbom.Selling;

                    totalAmount += Convert.ToDecimal(invbom.Amount);
                    _listBOM.Add(invbom);

                    // Each component gets a matching bin issue row. Its RowId is the same counter
                    // as the component's LineNo, which links the two rows.
                    var ob_InvExtBinEntities = new InvExtBinEntity();
                    ob_InvExtBinEntities.IssueQty = Convert.ToDecimal(invbom.Qty);
                    ob_InvExtBinEntities.MainRowId = SalesEntities.ElementAt(row).RowId;
                    ob_InvExtBinEntities.RowId = count;
                    ob_InvExtBinEntities.BinId = invbom.BinIdLong;
                    ob_InvExtBinEntities.BinCode = invbom.BinCode;
                    ob_InvExtBinEntities.LocName = invbom.LocName;
                    ob_InvExtBinEntities.PartNumber = invbom.PartItemNumber;

                    _listInvBinExtRowIdBOM.Add(ob_InvExtBinEntities);
                    count++;
                }
            }
            else
            {
                // Bin rows are always rebuilt from scratch here, but the component rows are
                // adjusted in place.
                if (_listInvBinExtRowIdBOM.FindIndex(x => x.MainRowId == SalesEntities.ElementAt(row).RowId) >= 0)
                {
                    _listInvBinExtRowIdBOM.RemoveAll(x => x.MainRowId == SalesEntities.ElementAt(row).RowId);
                }

                if (_listBOM.FindIndex(x => x.MainLineNo == SalesEntities.ElementAt(row).RowId) >= 0)
                {
                    foreach (var temp in _listBOM.Where(x => x.MainLineNo == SalesEntities.ElementAt(row).RowId))
                    {
                        var invbom = temp;
                        if (invbom.BOMQty == 0)
                        {
                            invbom.UsedQty = invbom.Qty;
                        }
                        else
                        {
                            // The quantity is changed by BOMQty × (new Qty − OldQty). With UsedQty
                            // 6, BOMQty 2, OldQty 3 and Qty 5, the result is 6 − 6 + 10 = 10. When
                            // BOMQty is 0, the quantity stays as it is.
                            invbom.UsedQty = invbom.UsedQty - (invbom.BOMQty * SalesEntities.ElementAt(row).OldQty) + (invbom.BOMQty * SalesEntities.ElementAt(row).Qty);
                        }

                        invbom.Qty = invbom.UsedQty;
                        invbom.MainLineNo = SalesEntities.ElementAt(row).RowId;
                        invbom.DocId = DocNumber;

                        decimal tempPrice;
                        try
                        {
                            tempPrice = await GetPricebyDocDate(invbom.PartItemNumber, CustomerPricelist);
                        }
                        catch (Exception)
                        {
                        }
                        invbom.GLCalc = invbom.GLCalc;

                        invbom.Amount = invbom.Qty * invbom.Selling;
                        totalAmount += Convert.ToDecimal(invbom.Amount);

                        var ob_InvExtBinEntities = new InvExtBinEntity();
                        ob_InvExtBinEntities.IssueQty = Convert.ToDecimal(invbom.Qty);
                        ob_InvExtBinEntities.MainRowId = SalesEntities.ElementAt(row).RowId;
                        // Here the bin row reuses the component's existing LineNo instead of
                        // renumbering.
                        ob_InvExtBinEntities.RowId = invbom.LineNo;
                        ob_InvExtBinEntities.BinId = invbom.BinIdLong;
                        ob_InvExtBinEntities.BinCode = invbom.BinCode;
                        ob_InvExtBinEntities.LocName = invbom.LocName;
                        ob_InvExtBinEntities.PartNumber = invbom.PartItemNumber;

                        _listInvBinExtRowIdBOM.Add(ob_InvExtBinEntities);
                    }
                }
            }

            // The line price becomes the per-unit total. A line Qty of 0 leaves the price
            // as it is. The price is written to SalesEntities[row].
            if (SalesEntities.ElementAt(row).Qty != 0 && _pOSBOMDB.GetBOMIsSumComp(SalesEntities[row].Number).Result)
            {
                // For example, a component total of 13.50 on a line with Qty 3 gives a unit price
                // of 4.50.
                SalesEntities.ElementAt(row).Price = totalAmount / SalesEntities.ElementAt(row).Qty;
                GridAfterEdit(6, row, 0.00m, 0.00m, false, true);
                RefreshApplyDiscount(false);
            }
        }
        /// <summary>
        /// Runs when the grid selection changes. It sets whether the BOM and serial/lot buttons are
        /// enabled for the selected line. Errors are shown in a dialog and are not thrown further.
        /// </summary>
        public async void RowColChange()
        {
            try
            {
                if(SelectedSalesItem == null || string.IsNullOrWhiteSpace(SelectedSalesItem.Number))
                {
                    // With no line selected, or a line without an item number, both buttons are
                    // disabled.
                    IsSerialLotEnabled = false;
                    IsBOMEnabled = false;
                    return;
                }

                IsBOMEnabled = SelectedSalesItem.Number != null;

                // Type 5 lines never allow component editing.
                if (SelectedSalesItem.Type == 5)
                {
                    IsBOMEnabled = false;
                }
                else if (SelectedSalesItem != null && !string.IsNullOrWhiteSpace(SelectedSalesItem.Number))
                {
                    // The BOM button is enabled only when the item's inventory record is found for
                    // the default location, is auto-build, and allows kit components to be changed
                    // on a document.
                    var inv = await _posDashboardDB.GetInvTypeForBOM(SelectedSalesItem.Number, DefaultInvLocation);

                    if (inv == null)
                    {
                        IsBOMEnabled = false;
                    }
                    else if (inv.AutoBuild)
                    {
                        IsBOMEnabled = SelectedSalesItem.Number != null
                            && inv.IsAllowAdjustKitCompOnDoc;
                    }
                    else
                    {
                        IsBOMEnabled = false;
                    }
                }

                SerialLotButtonEnable();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
        /// <summary>
        /// Loads the stored components of a saved document through a POSBOMDB on the given
        /// connection string. Earlier entries for that docId are removed first, so loading again
        /// does not add duplicates.
        /// </summary>
        private async void LoadBOMDoc(string docId, string transType, string connectionString = "")
        {
            var posBomDB = new POSBOMDB(connectionString);
            _listBOM.RemoveAll(x => x.DocId == docId);
            _listInvBinExtRowIdBOM.RemoveAll(x => x.DocId == docId);
            _listBOM.AddRange(await posBomDB.GetItemBOM(DocumentDate, "", "", docId, transType,
                0, _defaultOptions.GPCalcLPP, _defaultOptions.GPCalcInvLevel, CustomerPricelist));

            // The loop runs over all of _listBOM, not only the rows just added. For each row it
            // sets UsedQty and OldQty from Qty and stamps the current DocNumber. OldQty is the
            // starting value that LoadBOM's non-reset branch subtracts.
            for (int i = 0; i < _listBOM.Count(); i++)
            {
                var invbom = _listBOM[i];
                invbom.UsedQty = invbom.Qty;

                var ob_InvExtBinEntities = new InvExtBinEntity();
                // Bin rows for a loaded document take their key and row number from the stored
                // MainLineNo and LineNo.
                ob_InvExtBinEntities.IssueQty = Convert.ToDecimal(invbom.Qty);
                ob_InvExtBinEntities.MainRowId = invbom.MainLineNo;
                ob_InvExtBinEntities.RowId = invbom.LineNo;
                ob_InvExtBinEntities.BinId = invbom.BinIdLong;
                ob_InvExtBinEntities.BinCode = invbom.BinCode;
                ob_InvExtBinEntities.LocName = invbom.LocName;
                ob_InvExtBinEntities.PartNumber = invbom.PartItemNumber;
                ob_InvExtBinEntities.DocId = DocNumber;

                _listInvBinExtRowIdBOM.Add(ob_InvExtBinEntities);
                invbom.OldQty = invbom.Qty;
                invbom.DocId = DocNumber;
            }
        }

        /// <summary>
        /// Before saving, all components held are renumbered 1..n in list order, across every sales
        /// line, and stamped with the current DocNumber.
        /// </summary>
        private async void SaveBOMs()
        {
            if (_listBOM != null && _listBOM.Count > 0)
            {
                int count = 1;
                List<InvBOMEntity> tmpEntities = new List<InvBOMEntity>();
                foreach (var invbom in _listBOM)
                {
                    invbom.LineNo = count;
                    invbom.DocId = DocNumber;
                    count++;
                    invbom.BinIdLong = invbom.BinIdLong;
                }

                _listBOM.AddRange(tmpEntities);
            }
        }

        /// <summary>
        /// Opens the category filter with the pricelist the item search should use. The POS
        /// pricelist takes priority over the customer's when PL_UsePosPricelist is set, and the
        /// layby pricelist overrides both when layby is checked and layby pricing is enabled.
        /// </summary>
        private void OpenCategoryFilter()
        {
            if(EventCategoryFilter != null)
            {
                var tmpPricelist = SystemVariables.PL_UsePosPricelist
                ? SystemVariables.PL_PosPricelist
                : CustomerPricelist;

                if (IsLBChecked && _defaultOptions.IsLaybyPriceList)
                {
                    tmpPricelist = _defaultOptions.ARLaybyPricelist;
                }

                EventCategoryFilter.Invoke(AutoSearch, -1, DefaultInvLocation, tmpPricelist);
            }
        }

        /// <summary>
        /// Returns false when the tax code name is not found, as well as when the code does not
        /// require an order number.
        /// </summary>
        private async Task<bool> isOrederNumberRequired(string taxCode)
        {
            var taxType = await new TaxCodeAccessDB().GetTaxCodeByName(taxCode);
            return taxType?.IsRequiresOrderNumber ?? false;
        }

        private async Task<TaxCodeEntity> getTaxCodeEntity(string taxCode)
        {
            return await new TaxCodeAccessDB().GetTaxCodeByName(taxCode);
        }
        #endregion

        #region Commands

        /// <summary>
        /// When a customer is already set and the document has lines, the confirmed repricing path
        /// in ChangeCustomer is used. Otherwise a customer is picked and the settings are loaded
        /// without repricing. Any error shows a dialog and clears the form.
        /// </summary>
        public async void ChangeCustomerClick()
        {
            if (Customer != null && SalesEntities.Count > 0)
            {
                ChangeCustomer();
                return;
            }

            try
            {
                // If no picker handler is attached, the current Customer is kept and its settings
                // are still reloaded.
                if (EventCustomerPickerNewForm != null)
                {
                    CustomerPickViewModel template = new CustomerPickViewModel(true, "", false, "", "", false, false, false, true);
                    if (!EventCustomerPickerNewForm(template))
                    {
                        return;
                    }
                    else
                    {
                        Customer = template.CustName;
                    }
                }

                // The user's default salesperson is used only when IsARDefSP is set and the
                // default is not empty. Otherwise the first salesperson linked to the customer is
                // used.
                if (IsARDefSP)
                {
                    if (CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                    {
                        SalesPerson = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
                    }
                }
                else
                {
                    var sales = await _commonAccessDB.GetSalesName(Customer);
                    if (sales != null)
                    {
                        SalesPerson = sales.FirstOrDefault();
                    }
                }
               

                await RetrieveCustomerSettings();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
                ClearForm(true);
            }
        }

        /// <summary>
        /// Changes the customer of a document that already has lines. Picking the same customer,
        /// cancelling the picker, or answering No to the confirmation leaves the document
        /// unchanged.
        /// </summary>
        private async void ChangeCustomer()
        {
            if (EventCustomerPickerNewForm != null)
            {
                CustomerPickViewModel template = new CustomerPickViewModel(true, "", false, "", "", false, false, false, true);
                if (!EventCustomerPickerNewForm(template))
                {
                    return;
                }

                if (Customer != template.CustName)
                {
                    if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.CustomerChangingPricesMessage, 
                        SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName, 
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    {
                        return;
                    }

                    Customer = template.CustName;

                    if (IsARDefSP)
                    {
                        if (CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                        {
                            SalesPerson = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
                        }
                    }
                    else
                    {
                        var sales = await _commonAccessDB.GetSalesName(Customer);
                        if (sales != null)
                        {
                            SalesPerson = sales.FirstOrDefault();
                        }
                    }

                    // If loading the customer settings fails, the error is shown and the lines are
                    // not repriced.
                    try
                    {
                        await RetrieveCustomerSettings();
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, true);
                        return;
                    }

                    var pricelist = SystemVariables.PL_UsePosPricelist
                        ? SystemVariables.PL_PosPricelist
                        : CustomerPricelist;
                    var dt = Convert.ToDateTime(mSysVariables.dteSessionDate);

                    if (SalesEntities != null)
                    {
                        // Each line is re-run through GridAfterEdit column 1 with its own quantity
                        // and location, so it is priced again for the new customer. The loop bound
                        // counts the lines that are not discount-tax lines, while i indexes all
                        // lines by position.
                        for (int i = 0; i < SalesEntities.Where(s => !s.IsDiscountTAX).Count(); i++)
                        {
                            var tmpSale = SalesEntities.ElementAt(i);
                            GridAfterEdit(1, i, tmpSale.Qty, 0.00m, false, true, changedLocation: tmpSale.Location);
                            if (!string.IsNullOrEmpty(tmpSale.Number))
                            {
                                CalcContractPricing(false);
                            }
                        }
                    }

                    // The totals and discounts are recalculated once, after every line has been
                    // repriced.
                    CalcTotals();
                    RefreshApplyDiscount(false);
                }
            }
        }

        /// <summary>
        /// Opens serial/lot assignment for the selected line. Quotes, laybys, and orders on items
        /// without a serial dimension are skipped. So are lines with no item number or a zero
        /// quantity.
        /// </summary>
        public async void AssignSerailLotNumbersClick()
        {
            try
            {
                if ((IsOrderChecked && SelectedSalesItem.IsSerialDimension == false) || IsQuoteChecked || IsLBChecked)
                    return;

                if (string.IsNullOrEmpty(SelectedSalesItem.Number)) return;
                if (SelectedSalesItem.Qty == 0) return;

                await RefreshSerialNumbers(SalesEntities.IndexOf(SelectedSalesItem));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        #endregion
    }
}
