/*
 * Coordinates a line-item document that can be a quotation, a process job or an invoice job, with
 * `_transactionType` choosing which quantity column is read and which loader opens a document.
 * `RefreshSerialNumbers` reads a grid row's quantity and the part's serial/lot settings, then
 * builds the serial or lot entries. These are blank rows when the row has nothing saved, or copies
 * of the row's `UserData` padded for any shortfall. It hands them to a picker raised through
 * `EventOpenSerialNumbers`. A confirmed picker goes on to `AfterPickingSerialNumber`, while a
 * cancelled one rewrites the row quantity to match the saved entries and reruns `GridAfterEdit`.
 * The rest loads combo box lists, raises events that open related forms, and moves to the previous
 * or next document. Both opening and navigating first clear the form, load by transaction type,
 * then refresh the attached file count and lock the form.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System.Windows.Threading;
namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
    #region Serial Numbers/Lots

    /// <summary>
    /// Refreshers of SN Lot if Qty and Dim has changed
    /// </summary>
    /// <param name="row"></param>
    public async Task RefreshSerialNumbers(int row)
    {
        // Any exception in the serial/lot flow is shown in the error dialog and not rethrown, so
        // callers awaiting this method never see a failure.
        try
        {
            var partnumber = ProcessDocDTEntities.ElementAt(row).Number;
            // Starts at 1 so a transaction type not listed in the switch still asks for one unit.
            decimal qty = 1;
            // The quantity column depends on the document kind: `Qty` for quotations, `JobQty` for
            // process jobs, `UsedQty` for invoice jobs.
            switch (_transactionType)
            {
                case WSTransactionType.Quotation:
                    qty = ProcessDocDTEntities.ElementAt(row).Qty;
                    break;

                case WSTransactionType.ProcessJob:
                    qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                    break;

                case WSTransactionType.InvoiceJob:
                    qty = ProcessDocDTEntities.ElementAt(row).UsedQty;
                    break;
            }
            bool usedim = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
            // The result is kept in the `_serialTypeData` field, and the picker built below takes
            // its min, max, format, type, expiry and auto-numbering settings from it.
            _serialTypeData = await _salesDB.GetInvSerialTypeData(partnumber, qty, usedim);
            // When the part is not serial or lot tracked, the method ends here and no picker is
            // raised.
            if (_serialTypeData.IsInvSerialType)
            {
                var samepartNumber = new List<KeyValuePair<string, string>>();
                if (_serialTypeData.Type == (int)InventorySerialLotType.Serial)
                {
                    foreach (var item in ProcessDocDTEntities)
                    {
                        if (ProcessDocDTEntities.IndexOf(item) != row && item.SerialOrLot == "Assigned")
                        {
                            var samesn = ProcessDocDTEntities.ElementAt(row).UserData;
                            if (samesn != null && samesn.Count > 0)
                            {
                                foreach (var item1 in samesn)
                                {
                                    samepartNumber.Add(new KeyValuePair<string, string>());
                                }
                            }
                        }
                    }
                }

                // The picker works with an absolute quantity, so a return line with qty -3 gives
                // 3. For a dimension item it stays 0 unless the row already has saved `UserData`.
                decimal quantity = 0.00M;
                if (usedim)
                {
                    if (ProcessDocDTEntities.ElementAt(row).UserData != null)
                    {
                        quantity = qty < 0 ? qty * -1 : qty;
                    }
                }
                else
                {
                    quantity = qty < 0 ? qty * -1 : qty;
                }
                // A fresh collection is created on each call so entries from a previously opened
                // row are not carried into this one.
                SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
                // The whole picker flow needs a subscriber; without one, only the serial type data
                // is fetched.
                if (EventOpenSerialNumbers != null)
                {
                    string pnumber = ProcessDocDTEntities.ElementAt(row).Number;
                    string location = ProcessDocDTEntities.ElementAt(row).Location;
                    bool useDim = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
                    // Picks the same quantity column again; it is only used below as `quant < 0`
                    // to tell the picker the line is negative.
                    decimal quant = 0;
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quotation:
                            quant = ProcessDocDTEntities.ElementAt(row).Qty;
                            break;

                        case WSTransactionType.ProcessJob:
                            quant = ProcessDocDTEntities.ElementAt(row).JobQty;
                            break;

                        case WSTransactionType.InvoiceJob:
                            quant = ProcessDocDTEntities.ElementAt(row).UsedQty;
                            break;
                    }

                    var BinID = string.Empty;//BinID

                    if (_transactionType == WSTransactionType.InvoiceJob) BinID = await _createQuotationDB.GetBinIdStringForPartNumber(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location);
                    else BinID = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);

                    // Only the available bin quantities recorded for this row's `RowId` are passed
                    // to the picker as `listAvailableInvBinQty`.
                    var listInvBinExtRowid = _listInvBinExtRowid.Where(x => x.RowId == ProcessDocDTEntities.ElementAt(row).RowId).ToList();
                    _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(IsPosted, DocNumber,
                                                                                       row, pnumber, location, quantity,
                                                                                       _serialTypeData.Min, _serialTypeData.Max, _serialTypeData.Format,
                                                                                       _serialTypeData.IsMethod, _serialTypeData.Type,
                                                                                       _serialTypeData.IsExpiryDate, _serialTypeData.ExpiryDateAuth, TranTypeSerialNumbers.InvJobDelivery,
                                                                                       string.Empty, _serialTypeData.InventorySerialType, _serialTypeData.DimProCode, useDim, (quant < 0), binIds: ProcessDocDTEntities.ElementAt(row).BinId.ToString(), listAvailableInvBinQty: listInvBinExtRowid,
                                                                                       isAutoCreateNo: _serialTypeData.IsAutoCreateLotNumber,
                                                                                       affectedModule: EnumHelper.GetDescriptionAttribute(_transactionType, true), lotNumberStartsFrom: _serialTypeData.LotNumberStartsFrom);


                    // A process-job-to-invoice-job conversion is flagged on the picker through
                    // `IsConvertingDA`.
                    if (IsPJBToIJB)
                        _serialNumbersPickersViewModel.IsConvertingDA = true;
                    #region New SNLot when there's no saved SNLot

                    // With no saved entries for the row, blank entries are generated for the user
                    // to fill in.
                    if (ProcessDocDTEntities.ElementAt(row).UserData == null)
                    {
                        // The whole quantity starts as unassigned because nothing has been picked
                        // yet.
                        _serialNumbersPickersViewModel.unassigned = quantity;
                        string bin = string.Empty;
                        string binId = string.Empty;
                        // A lot line gets a single blank entry with quantity 0, since one lot can
                        // cover several units.
                        if (_serialTypeData.Type == (int)InventorySerialLotType.Lot)
                        {
                            // The bin is prefilled only when the row has exactly one bin. A
                            // `BinId` containing a comma holds several bins, and then the bin
                            // stays blank.
                            if (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(","))
                            {
                                bin = ProcessDocDTEntities.ElementAt(row).BinLocation;
                                binId = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);
                            }
                            SerialNumbersEntities.Add(new SerialNumberEntity
                            {
                                Location = ProcessDocDTEntities.ElementAt(row).Location,
                                SerialNumber = string.Empty,
                                Quantity = 0.00M,
                                Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                ExpiryDate = DateTime.Now,
                                OldSerialNumber = string.Empty,
                                OldQuantity = 0.00M,
                                OldExpiryDate = DateTime.Now,
                                SerialLotType = _serialTypeData.Type,
                                LineNumber = row,
                                Bin = bin,
                                BinId = binId
                            });
                        }
                        else
                        {
                            // Serials get one blank entry per unit, each with quantity 1; a
                            // dimension item gets a single entry with quantity 0. Because the
                            // bound is a decimal, quantity 3 gives 3 entries and 2.5 also gives 3
                            // (c = 0, 1, 2).
                            decimal i = useDim ? 1 : quantity;
                            for (int c = 0; c < i; c++)
                            {
                                bin = string.Empty;
                                binId = "0";
                                if (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(","))
                                {
                                    bin = ProcessDocDTEntities.ElementAt(row).BinLocation;
                                    binId = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);
                                }
                                SerialNumbersEntities.Add(new SerialNumberEntity
                                {
                                    Location = ProcessDocDTEntities.ElementAt(row).Location,
                                    SerialNumber = string.Empty,
                                    Quantity = useDim ? 0.00M : 1,
                                    Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                    ExpiryDate = DateTime.Now,
                                    OldSerialNumber = string.Empty,
                                    OldQuantity = 0.00M,
                                    OldExpiryDate = DateTime.Now,
                                    SerialLotType = _serialTypeData.Type,
                                    LineNumber = row
                                });
                            }
                        }
                    }
                    #endregion New SNLot when there's no saved SNLot

                    #region Create SNLot with information from UserData
                    else
                    {
                        var userData = new ObservableCollection<SerialNumberEntity>();
                        // The row's saved entries are copied into a new collection before being
                        // turned into picker entries.
                        userData = new ObservableCollection<SerialNumberEntity>(ProcessDocDTEntities.ElementAt(row).UserData);
                        decimal total = 0.00M;
                        // Unassigned is set to the full row quantity here too, before the saved
                        // entries are added.
                        _serialNumbersPickersViewModel.unassigned = quantity;
                        for (int x = 0; x < userData.Count; x++)
                        {
                            // The running total of saved quantities is compared below with the row
                            // quantity to find any shortfall.
                            total += userData[x].Quantity;
                            // Each saved entry is copied with its `Old*` fields set to its current
                            // values. The expiry date is kept only when the part uses expiry
                            // dates, the dimension only when `IsDimensionExists`, and `LastStatus`
                            // only when `LastDoc` is not empty.
                            SerialNumbersEntities.Add(new SerialNumberEntity
                            {
                                Location = ProcessDocDTEntities.ElementAt(row).Location,
                                BinId = userData[x].BinId,
                                Bin = userData[x].Bin,
                                SerialNumber = userData[x].SerialNumber,
                                Quantity = userData[x].Quantity,
                                Unit = userData[x].Unit,
                                ExpiryDate = (_serialTypeData.IsExpiryDate) ? userData[x].ExpiryDate : DateTime.Now,
                                OldSerialNumber = userData[x].SerialNumber,
                                OldQuantity = userData[x].Quantity,
                                OldExpiryDate = userData[x].ExpiryDate,
                                SerialLotType = userData[x].SerialLotType,
                                LineNumber = userData[x].LineNumber,
                                Dimension = (userData[x].IsDimensionExists) ? userData[x].Dimension : String.Empty,
                                LastDoc = (!String.IsNullOrEmpty(userData[x].LastDoc)) ? userData[x].LastDoc : null,
                                LastStatus = (!String.IsNullOrEmpty(userData[x].LastDoc)) ? userData[x].LastStatus : 0
                            });
                        }
                        // Padding is added only when the saved total is below the row quantity and
                        // the item does not use dimensions.
                        if (quantity > total && !usedim)
                        {
                            // A lot line gets one extra blank entry with quantity 0, dated with
                            // the default lot expiry when the part uses expiry dates.
                            if (_serialTypeData.Type == (int)InventorySerialLotType.Lot)
                            {
                                SerialNumbersEntities.Add(new SerialNumberEntity
                                {
                                    Location = ProcessDocDTEntities.ElementAt(row).Location,
                                    SerialNumber = string.Empty,
                                    Quantity = 0.00M,
                                    Bin = (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(",")) ? ProcessDocDTEntities[row].BinLocation : string.Empty,
                                    BinId = (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(",")) ? (object)ProcessDocDTEntities[row].BinId : 0,
                                    Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                    ExpiryDate = (_serialTypeData.IsExpiryDate) ? new InvLotNumber().GetDefaultExpiryDate() : DateTime.Now,
                                    OldSerialNumber = string.Empty,
                                    OldQuantity = 0.00M,
                                    OldExpiryDate = DateTime.Now,
                                    SerialLotType = _serialTypeData.Type,
                                    LineNumber = row
                                });
                            }
                            else
                            {
                                // Serial padding counts saved entries rather than their summed
                                // quantity: quantity 5 with 3 saved entries adds 2 blank entries
                                // of quantity 1.
                                for (int i = 0; i < quantity - userData.Count; i++)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity
                                    {
                                        Location = ProcessDocDTEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Bin = (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(",")) ? ProcessDocDTEntities[row].BinLocation : string.Empty,
                                        BinId = (ProcessDocDTEntities.ElementAt(row).BinId != null && !Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId).Contains(",")) ? (object)ProcessDocDTEntities[row].BinId : 0,
                                        Quantity = (usedim) ? 0.00M : 1,
                                        Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                        ExpiryDate = (_serialTypeData.IsExpiryDate) ? new InvLotNumber().GetDefaultExpiryDate() : DateTime.Now,
                                        OldSerialNumber = string.Empty,
                                        OldQuantity = 0.00M,
                                        OldExpiryDate = DateTime.Now,
                                        SerialLotType = _serialTypeData.Type,
                                        LineNumber = row
                                    });
                                }
                            }
                        }
                    }
                    #endregion Create SNLot with information from UserData

                    // The built entries are handed to the picker just before it is raised.
                    _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;
                    // The event returns true when the picker is confirmed, and the picked entries
                    // are then applied by `AfterPickingSerialNumber` with this row, quantity and
                    // dimension flag.
                    if (EventOpenSerialNumbers(_serialNumbersPickersViewModel))
                    {
                        AfterPickingSerialNumber(row, quantity, usedim);
                    }
                    else //Cancelled SN should be removed on grid Entities
                    {
                        // Cancel path: the row quantity is brought back in line with whatever
                        // entries the row already had saved.
                        decimal totalSNQuantity = 0.00M;
                        // Records the cancellation in `_isSNLotCancelled` so that other code can
                        // tell the picker was closed without confirming.
                        _isSNLotCancelled = true;
                        List<SerialNumberEntity> modifiedUserData = ProcessDocDTEntities.ElementAt(row).UserData;
                        // A row with no saved entries is left unchanged on cancel.
                        if (modifiedUserData == null) return;
                        // Lot and dimension rows are measured by summed quantity, and plain serial
                        // rows by the number of entries. This test uses the row's own `Type`, not
                        // `_serialTypeData.Type`.
                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)InventorySerialLotType.Lot)
                        {
                            totalSNQuantity = modifiedUserData.Sum(s => s.Quantity);
                        }
                        else if (usedim)
                        {
                            totalSNQuantity = modifiedUserData.Sum(s => s.Quantity);
                        }
                        else
                        {
                            totalSNQuantity = modifiedUserData.Count;
                        }

                        // The saved total replaces the row quantity while keeping its sign: `Qty`
                        // -5 with a saved total of 3 becomes -3. `GridAfterEdit` then reruns for
                        // that column so dependent values are recalculated.
                        if (quantity != totalSNQuantity)
                        {
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    ProcessDocDTEntities.ElementAt(row).Qty = ProcessDocDTEntities.ElementAt(row).Qty < 0 ? totalSNQuantity * -1 : totalSNQuantity;
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row, false,false,false,false,false, false, false, false, true);
                                        break;

                                case WSTransactionType.ProcessJob:
                                    ProcessDocDTEntities.ElementAt(row).JobQty = ProcessDocDTEntities.ElementAt(row).JobQty < 0 ? totalSNQuantity * -1 : totalSNQuantity;
                                       GridAfterEdit("JobQty", row, false, false, false, false, false, false, false, false, true);
                                    break;

                                case WSTransactionType.InvoiceJob:
                                    ProcessDocDTEntities.ElementAt(row).UsedQty = ProcessDocDTEntities.ElementAt(row).UsedQty < 0 ? totalSNQuantity * -1 : totalSNQuantity;
                                        GridAfterEdit("UsedQty", row, false, false, false, false, false, false, false, false, true);
                                    break;
                            }
                        }
                    }

                }
            }
        }
        catch (Exception ex)
        {
            // The exception is only reported; the state already changed before the failure is left
            // as it is.
            ErrorDialog.ShowDialog(ex);
        }
    }

    #endregion Serial Numbers/Lots

    #region Grid Action

    /// <summary>
    /// Gets decimal places of Part Number and assigns to Quantitity of Grid; especially in Process Doc.
    /// </summary>
    public async void SetDecimal(int row, string partnumber = "")
    {
        // The method is async void, so callers cannot await it, and `_decPlaces` may only change
        // after the call has returned.
        try
        {
            int decimalsEntity;
            // A part number passed in takes priority, and then `row` is ignored; with the default
            // empty string the part number is read from the grid row.
            if (partnumber != string.Empty)
            {
                decimalsEntity = await _commonAccessDB.GetDecimalQuantity(partnumber);
                // `_decPlaces` holds the number of decimal places that quantities for this part
                // use in the grid.
                _decPlaces = decimalsEntity;
                return;
            }
            string partNumber = ProcessDocDTEntities.ElementAt(row).Number;
            decimalsEntity = await _commonAccessDB.GetDecimalQuantity(partNumber);
            _decPlaces = decimalsEntity;
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }

    #endregion Grid Action

    #region Combobox Methods

    /// <summary>
    /// Gets Sales Persons
    /// </summary>
    public async Task GetSalesPersons()
    {
        // Lookup failures are shown in the error dialog, which can leave some of the lists unset.
        try
        {
            IEnumerable<string> salePersons = await _salesDB.GetSalesPersons();
            SalesPersonsList = new List<string>(salePersons);
            // At sales-person line level the grid column is shown and gets its own copy of the
            // list with "-- None --" at index 0, so the header list keeps no none entry.
            if (_defaultOptions.ARSalesPersonLevel)
            {
                IsVisibleGridColSalesPerson = true;
                SalesPersonListGridCol = new List<string>(SalesPersonsList);
                SalesPersonListGridCol.Insert(0, "-- None --");
            }
            #region P2.22.30.3
            // With departments enabled, the list holds department descriptions with "- None -"
            // first; the `salePersons` variable is reused to hold them.
            if(SystemVariables.PL_DepartmentsEnabled)
            {
                salePersons = await _salesDB.GetDepartmentDescription();
                DepartmentList = new List<string>(salePersons);
                DepartmentList.Insert(0, "- None -");
            }
            else
            {
                // With departments disabled, the list holds only "- None -", and it is also
                // selected.
                DepartmentList = new List<string>();
                DepartmentList.Insert(0, "- None -");
                SelectedDepartment = DepartmentList.First();
            }
            #endregion
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }
    #endregion Combobox Methods

    #region Open Forms

    public void OpenAccountBalance()
    {
        // Passes the current customer name; nothing happens when no handler is attached.
        EventOpenAccountBalance?.Invoke(CustomerName);
    }

    /// <summary>
    /// Raises the open-orders event for the current customer, if a handler is attached.
    /// </summary>
    public void OpenOrders()
    {
        if (EventOpenOrders != null)
            EventOpenOrders(CustomerName);
    }

    /// <summary>
    /// Raises the open-quotes event for the current customer, if a handler is attached.
    /// </summary>
    public void OpenQuotes()
    {
        if (EventOpenQuotes != null)
            EventOpenQuotes(CustomerName);
    }

    /// <summary>
    /// The credit view model is only built when a handler is attached. It receives the credit limit
    /// formatted in the customer's currency along with the balance, orders and available credit
    /// texts already shown.
    /// </summary>
    public void OpenAvailableCredit()
    {
        if (EventOpenAvailableCredit != null)
        {
            var creditInfoViewModel = new CreditInfoViewModel();
            creditInfoViewModel.LoadCreditInfo(CreditInfoModuleType.CreateQuotation, CustomerName, CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, CustomerCurrencyCode), AccountBalanceText, OpenOrdersText, CreditAvailableText, _isTemporaryLimitSet, _creditLimitExpiryDate);
            EventOpenAvailableCredit(creditInfoViewModel);
        }
    }

    #endregion Open Forms

    #region Combo Boxes
    /// <summary>
    /// For populate Terms combo box item for all Serviceable Items.
    /// </summary>
    public async Task PopulateComboBoxTerms()
    {
        // There is no try/catch here, so a lookup failure reaches the caller that awaits this
        // method.
        bool userCategory = false; 
        userCategory = await _commonAccessDB.GetUserCategory(CustomerName);
        // Which terms are listed depends on the user category looked up for the current customer.
        IEnumerable<string> listTErms = await _commonAccessDB.GetDistinctTerms(userCategory);
        TermsList = new ObservableCollection<string>(listTErms);
    }
    #endregion Combo Boxes

    #region Checkbox
    private void SameAsCustomerClick()
    {
        try
        {
            // When checked, the customer's name and details are copied to the owner fields and the
            // owner is locked.
            if (IsCheckedSameAsCustomer)
            {
                OwnerName = CustomerName;
                OwnerDetails = CustomerDetails;
                IsEnabledOwner = false;
            }
            else if (SelectedServiceableItemName != null && !string.IsNullOrEmpty(SelectedServiceableItemName.ServiceableItemName))
            {
                IsEnabledOwner = false;
            }
            else
            {
                // With no named serviceable item selected, the owner fields become editable.
                IsEnabledOwner = true;
            }
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }
    #endregion Checkbox

    #region Data change method
    public async void DiscountPercentageChanged()
    {
        // The new percentage is stored first, then item tax is recalculated with it, and
        // `CalcTotals` runs last so the totals include the updated tax.
        _overAllDisc = DiscountPercent;
        MinimumTaxValueHelper.CalculateDisocuntItemTax(DiscountPercent, ProcessDocDTEntities, TaxCodes, CustomerExemptions);
        CalcTotals(true);
    }
    #endregion Data change method

    #region File Drop
    private void OpenFileBrowser()
    {
        try
        {
            if (EventOpenFileBrowserForm != null)
            {
                FileBrowserTransactionTypes formType;
                // The file browser is opened for the matching document kind; any other transaction
                // type opens it with `NoActionSelected`.
                switch (_transactionType)
                {
                    case WSTransactionType.Quotation:
                        formType = FileBrowserTransactionTypes.Quotations;
                        break;

                    case WSTransactionType.ProcessJob:
                        formType = FileBrowserTransactionTypes.ProcessJobs;
                        break;

                    case WSTransactionType.InvoiceJob:
                        formType = FileBrowserTransactionTypes.InvoiceJobs;
                        break;

                    default:
                        formType = FileBrowserTransactionTypes.NoActionSelected;
                        break;
                }
                // Files are keyed by `_tempGuid`, the same key `SetAttachedFiles` counts with.
                EventOpenFileBrowserForm(formType, _tempGuid);
            }
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }
    #endregion File Drop

    #region Open WS Picker Form

    /// <summary>
    /// Opens the workshop picker form, to pick a Process Doc for opening
    /// </summary>
    private void OpenWorkshopPicker()
    {
        try
        {
            // Passes the picker's date range; nothing happens when no handler is attached.
            if (EventOpenWorkshopDocPicker != null)
                EventOpenWorkshopDocPicker(this.PickerStartDate, this.PickerEndDate);
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }

    private async void OpenWorkshopPickerQuotation()
    {
        try
        {
            // When `ClearForm` reports false, the picker is not opened and the current document
            // stays.
            if (!await ClearForm())
                return;
            if (EventOpenWorkshopDocPickerQuotation != null)
            {
                // The convert flag is reset so that the document picked here is opened as a normal
                // open, not a conversion.
                _isConvert = false;
                // The event returns whether OK was chosen; if the user cancels, the form stays
                // cleared.
                bool isOKSelected = EventOpenWorkshopDocPickerQuotation(_transactionType, this.PickerStartDate,
                                        this.PickerEndDate, false, false);

                if (!isOKSelected)
                    return;

                ClearSummary();
                _isOverDueMessage = false;
                // The loader for the current transaction type runs; for any other type nothing is
                // loaded, but attached files and lockdown still run.
                switch (_transactionType)
                {
                    case WSTransactionType.Quotation:
                        LoadQuotation();
                        break;

                    case WSTransactionType.ProcessJob:
                        LoadProcessJob();
                        break;

                    case WSTransactionType.InvoiceJob:
                        LoadInvoiceJob();
                        break;
                }
                SetAttachedFiles(_tempGuid);
                LockDownAfterOpen();
                // The adjust button follows `IsJobClosedFromIR` for quotations and process jobs;
                // for invoice jobs it is left as it is.
                if (_transactionType != WSTransactionType.InvoiceJob)
                { IsEnabledAdjustButton = !IsJobClosedFromIR; }
            }
        }
        catch (Exception ex)
        {
            ErrorDialog.ShowDialog(ex);
        }
    }
    #endregion Open WS Picker Form

    #region Navigate Forwards and Backwards
    /// <summary>
    /// Navigate backwards on the currently opened doc number
    /// </summary>
    private void NavigatePreviousDocNumber()
    {
        // Steps to the document before the current `DocNumber` within the same transaction type.
        Navigate(true, false);
    }

    /// <summary>
    /// Navigate forwards on the currently opened doc number
    /// </summary>
    private void NavigateNextDocNumber()
    {
        // Steps to the document after the current `DocNumber` within the same transaction type.
        Navigate(false, false);
    }

    private async void Navigate(bool isPrevious, bool isCustomer, string docNumber = "")
    {
        try
        {
            string processDocID = string.Empty;

            // The neighbouring document is looked up before anything is cleared. If the lookup
            // throws, the catch shows the "no document" message and the current document stays
            // loaded.
            processDocID = await _serviceableItemsDB.NavigateServiceItemByNumber(_transactionType, DocNumber, isPrevious);

            ClearSummary();
            // `ClearSummary` has already run at this point, so the summary is cleared even when
            // `ClearForm` stops the navigation.
            if (!await ClearForm())
                return;
            ClearPartNumbers();
            // The loaders open the document named in `DocNumberForNavigate`; it is reset to empty
            // after loading so later opens do not reuse it.
            DocNumberForNavigate = processDocID;
            switch (_transactionType)
            {
                case WSTransactionType.Quotation:
                    LoadQuotation();
                    break;

                case WSTransactionType.ProcessJob:
                    LoadProcessJob();
                    break;

                case WSTransactionType.InvoiceJob:
                    LoadInvoiceJob();
                    break;
            }
            DocNumberForNavigate = string.Empty;
            SetAttachedFiles(_tempGuid);
            LockDownAfterOpen();
        }
        catch
        {
            // Any exception during navigation is treated as "no such document". `isCustomer` picks
            // the customer-specific message, and both navigation buttons pass false.
            if (isCustomer)
            {
                MessageBox.Show(SystemVariables.NoDocumentCustomerMessage, SystemVariables.ApplicationProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else
            {
                MessageBox.Show(SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
    }
    #endregion Navigate Forwards and Backwards

    /// <summary>
    /// Counts the files stored under the given key (callers pass `_tempGuid`) into `FileCount`. The
    /// method is async void, and a failed lookup is ignored, which leaves `FileCount` unchanged.
    /// </summary>
    private async void SetAttachedFiles(string documentNumber)
    {
        int count;
        try
        {
            count = await _commonAccessDB.GetDocumentCount(documentNumber);
            FileCount = count;
        }
        catch (Exception)
        {

        }
    }
    }
}
