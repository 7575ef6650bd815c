/*
 * Handles serial and lot number assignment for one line of a workshop document grid, plus customer
 * info pop-ups, lookup lists and moving between saved documents. The shared _transactionType
 * decides which line quantity is read or written: Qty for quotations, JobQty for process jobs and
 * UsedQty for invoice jobs. For serial picking, RefreshSerialNumbers builds SerialNumbersEntities
 * from the line's UserData and passes them to a picker view model raised through
 * EventOpenSerialNumbers. It then either hands off to AfterPickingSerialNumber or, on cancel,
 * realigns the line quantity with what is already assigned. Opening or navigating to a document
 * clears the form, loads it by type, refreshes the attachment count and then disables editing
 * controls, in that order.
 */
namespace Palladium.ViewModels.Workshop
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.IO.Compression;
    using System.Linq;
    using System.Windows.Threading;
    using System.Runtime.Serialization.Json;
    using System.Windows;
    using System.Threading.Tasks;
    using DevExpress.Xpf.Grid;
    using Palladium;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.AccountsReceivable;
    using Palladium.DataAccess.Repository.Inventory;
    using Palladium.DataAccess.Repository.Workshop;
    using Palladium.Entities;
    using Palladium.Reports;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.Inventory;
    using GalaSoft.MvvmLight.Messaging;
    using GalaSoft.MvvmLight.Views;
    using DevExpress.Mvvm.Native;
    using System.IO.Packaging;
    using GrapeCity.ActiveReports.Extensibility.Rendering;
    using GrapeCity.ActiveReports.Rendering.WinForms;
    using GrapeCity.ActiveReports.Export.Pdf.Page;
    using GrapeCity.ActiveReports.Export.Excel.Section;
    using GrapeCity.ActiveReports.Export.Excel.Page;
    using DevExpress.Xpf.PivotGrid.Internal.DataSources.OLAP.Metadata;
    using Microsoft.VisualBasic;
    using GrapeCity.ActiveReports.SectionReportModel;

    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region SerialNumbers

        /// <summary>
        /// row is a zero-based index into ProcessDocDTEntities and is also stamped as LineNumber on
        /// new serial rows. An index outside the collection makes ElementAt throw, and the
        /// exception is caught at the end and shown through ErrorDialog.
        /// </summary>
        public async Task RefreshSerialNumbers(int row)
        {
            try
            {
                var invNumber = ProcessDocDTEntities.ElementAt(row).Number;
                // Stays at one for a transaction type outside the three handled cases, so the
                // serial type lookup still gets a positive quantity.
                decimal quantity = decimal.One;
                switch (_transactionType)
                {
                    case WSTransactionType.Quotations:
                        quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                    case WSTransactionType.ProcessJob:
                        quantity = ProcessDocDTEntities.ElementAt(row).JobQty;
                        break;
                    case WSTransactionType.InvoiceJob:
                        quantity = ProcessDocDTEntities.ElementAt(row).UsedQty;
                        break;
                }

                // For dimension-tracked serials, the entry quantities come from the user rather
                // than one unit per row. This changes both the decQty rule and how many blank rows
                // are created.
                var isDimension = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;

                // The result is kept in _serialTypeData, so later steps and other members reading
                // that field see the settings for this line's item.
                _serialTypeData = await _salesDB.GetInvSerialTypeData(invNumber, quantity, isDimension);
                // Items that are not serial- or lot-tracked skip everything below, so no picker
                // opens and the line is left unchanged.
                if (_serialTypeData.IsInvSerialType)
                {
                    // check if the item already assigned in the previous line numbers and will pass it to the qty
                    var usedPartnumberQtyAsQty = new List<KeyValuePair<string, string>>();
                    if (_serialTypeData.Type == (int)SerialDocTypes.Serial) // serial
                    {
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (ProcessDocDTEntities.IndexOf(item) != row)
                            {
                                if (item.SerialOrLot == "Assigned")
                                {
                                    var sublist = ProcessDocDTEntities.ElementAt(row).UserData;
                                    if (sublist != null && sublist.Count > 0)
                                    {
                                        foreach (var subitem in sublist)
                                            usedPartnumberQtyAsQty.Add(new KeyValuePair<string, string>());
                                    }
                                }
                            }
                        }
                    }

                    // just in case the OUT has - to revert to +
                    var decQty = decimal.Zero;
                    // For a dimension line, decQty is filled only when the line already has
                    // UserData; with none it stays zero. Otherwise the absolute quantity is used,
                    // so a line of -3 gives decQty 3.
                    if (isDimension)
                    {
                        var sels = ProcessDocDTEntities.ElementAt(row).UserData;
                        if (sels != null)
                        {
                            decQty = quantity < decimal.Zero ? (quantity * decimal.MinusOne) : quantity;
                        }
                    }
                    else
                    {
                        decQty = quantity < decimal.Zero ? (quantity * decimal.MinusOne) : quantity;
                    }

                    // Replaced rather than cleared, so the picker receives a fresh collection each
                    // time and never shares rows with a previous call.
                    SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

                    // Without a subscriber nothing is built or shown, and the method ends after
                    // the serial type lookup.
                    if (EventOpenSerialNumbers != null)
                    {
                        var partNumber = ProcessDocDTEntities.ElementAt(row).Number;
                        var location = ProcessDocDTEntities.ElementAt(row).Location;
                        var serialOrLot = ProcessDocDTEntities.ElementAt(row).SerialOrLot;
                        var isSerialDimension = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;

                        // Unlike quantity above, quant defaults to zero for other transaction
                        // types. Its sign is passed to the picker as the "quant < decimal.Zero"
                        // argument, so a negative line quantity is flagged even though decQty is
                        // positive.
                        var quant = decimal.Zero;
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quotations:
                                quant = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.ProcessJob:
                                quant = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.InvoiceJob:
                                quant = ProcessDocDTEntities.ElementAt(row).UsedQty;
                                break;
                        }

                        string binIdString = string.Empty;
                        // Invoice jobs get the bin string from the database by part number and
                        // location. The other types use the line's own BinId converted to text.
                        if (_transactionType == WSTransactionType.InvoiceJob)
                        {
                            binIdString = await _createQuotationDB.GetBinIdStringForPartNumber(ProcessDocDTEntities.ElementAt(row).Number, ProcessDocDTEntities.ElementAt(row).Location);
                        }
                        else
                        {
                            binIdString = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);
                        }

                        // The arguments are positional, so their order must match the
                        // SerialNumbersPickersViewModel constructor exactly. decQty is the
                        // unsigned quantity the picker works against, and the serial type settings
                        // give its min, max, format and expiry rules.
                        _serialNumbersPickersViewModel = new SerialNumbersPickersViewModel(IsPosted, DocNumber, row, partNumber, location, decQty,
                            _serialTypeData.Min, _serialTypeData.Max,
                            _serialTypeData.Format,
                            _serialTypeData.IsMethod,
                            _serialTypeData.Type,
                            _serialTypeData.IsExpiryDate,
                            _serialTypeData.ExpiryDateAuth,
                            TranTypeSerialNumbers.Undefined,
                            "",
                            _serialTypeData.InventorySerialType,
                            _serialTypeData.DimProCode,
                            isSerialDimension,
                            quant < decimal.Zero,
                            isDimension,
                            false,
                            false, binIdString,
                            false, true, true,
                            null, false, false, false, false, false, "",
                            0,
                            false,
                            1,
                            null,
                            1);

                        // When converting a process job into an invoice job, the picker is flagged
                        // so it can treat the existing assignments accordingly.
                        if (IsPJBToIJB)
                        {
                            _serialNumbersPickersViewModel.IsConvertingDA = true;
                        }

                        // A line with no UserData has nothing assigned yet, so the whole decQty
                        // starts as unassigned and blank rows are generated.
                        if (ProcessDocDTEntities.ElementAt(row).UserData == null)
                        {
                            _serialNumbersPickersViewModel.unassigned = decQty;
                            var binLoc = string.Empty;
                            var binLocId = string.Empty;
                            // A lot line gets a single blank row with zero quantity, because one
                            // lot can cover the whole quantity.
                            if (_serialTypeData.Type == (int)SerialDocTypes.Lot)
                            {
                                // A BinId whose text contains a comma means the line spans several
                                // bins, so no single bin can be pre-filled and the row's bin stays
                                // empty.
                                if (ProcessDocDTEntities.ElementAt(row).BinId != null && !ProcessDocDTEntities.ElementAt(row).BinId.ToString().Contains(","))
                                {
                                    binLoc = ProcessDocDTEntities.ElementAt(row).BinLocation;
                                    binLocId = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);
                                }

                                this.SerialNumbersEntities.Add(new SerialNumberEntity
                                {
                                    Location = ProcessDocDTEntities.ElementAt(row).Location,
                                    SerialNumber = string.Empty,
                                    Quantity = decimal.Zero,
                                    Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                    ExpiryDate = DateTime.Now,
                                    OldSerialNumber = string.Empty,
                                    OldQuantity = decimal.Zero,
                                    OldExpiryDate = DateTime.Now,
                                    SerialLotType = _serialTypeData.Type,
                                    LineNumber = row,

                                    Bin = binLoc,
                                    BinId = binLocId
                                });
                            }
                            else
                            {
                                // Serial lines get one blank row per unit, each with quantity 1.
                                // For example, decQty 4 gives four rows. Dimension lines get only
                                // one row with quantity 0, because the user enters the dimension
                                // quantity.
                                var i = isDimension ? decimal.One : decQty;
                                // f is cast to decimal for the comparison, so a fractional
                                // quantity such as 2.5 still produces three rows (f = 0, 1, 2).
                                for (var f = 0; (decimal)f < i; f++)
                                {
                                    binLoc = string.Empty;
                                    // Reset on every pass so one row's bin values do not carry
                                    // into the next. "0" is the bin id used when no single bin
                                    // applies.
                                    binLocId = "0";
                                    if (ProcessDocDTEntities.ElementAt(row).BinId != null && !ProcessDocDTEntities.ElementAt(row).BinId.ToString().Contains(","))
                                    {
                                        binLoc = ProcessDocDTEntities.ElementAt(row).BinLocation;
                                        binLocId = Convert.ToString(ProcessDocDTEntities.ElementAt(row).BinId);
                                    }

                                    this.SerialNumbersEntities.Add(new SerialNumberEntity
                                    {
                                        Location = ProcessDocDTEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = isDimension ? 0 : 1,
                                        Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                        ExpiryDate = DateTime.Now,
                                        OldSerialNumber = string.Empty,
                                        OldQuantity = decimal.Zero,
                                        OldExpiryDate = DateTime.Now,
                                        SerialLotType = _serialTypeData.Type,
                                        LineNumber = row
                                    });
                                }
                            }
                        }
                        else
                        {
                            // Copies the existing assignments into new SerialNumberEntity objects.
                            // The picker edits these copies, and the Old* fields keep the original
                            // values for comparison.
                            var updatedSerialNumberEntities = new ObservableCollection<SerialNumberEntity>();
                            updatedSerialNumberEntities = new ObservableCollection<SerialNumberEntity>(ProcessDocDTEntities.ElementAt(row).UserData);
                            var usedQty = decimal.Zero;
                            _serialNumbersPickersViewModel.unassigned = decQty;
                            for (var x = 0; x < updatedSerialNumberEntities.Count; x++)
                            {
                                // usedQty totals the quantities already assigned and is later
                                // compared with decQty to decide whether blank rows must be added.
                                usedQty += updatedSerialNumberEntities[x].Quantity;

                                SerialNumbersEntities.Add(new SerialNumberEntity
                                {
                                    Location = ProcessDocDTEntities.ElementAt(row).Location,
                                    BinId = updatedSerialNumberEntities[x].BinId,
                                    Bin = updatedSerialNumberEntities[x].Bin,
                                    SerialNumber = updatedSerialNumberEntities[x].SerialNumber,
                                    Quantity = updatedSerialNumberEntities[x].Quantity,
                                    Unit = updatedSerialNumberEntities[x].Unit,
                                    ExpiryDate = _serialTypeData.IsExpiryDate ? updatedSerialNumberEntities[x].ExpiryDate : DateTime.Now,
                                    OldSerialNumber = updatedSerialNumberEntities[x].SerialNumber,
                                    OldQuantity = updatedSerialNumberEntities[x].Quantity,
                                    OldExpiryDate = updatedSerialNumberEntities[x].ExpiryDate,
                                    SerialLotType = updatedSerialNumberEntities[x].SerialLotType,
                                    LineNumber = updatedSerialNumberEntities[x].LineNumber,
                                    Dimension = updatedSerialNumberEntities[x].IsDimensionExists ? updatedSerialNumberEntities[x].Dimension : string.Empty,
                                    LastDoc = !string.IsNullOrEmpty(updatedSerialNumberEntities[x].LastDoc) ? updatedSerialNumberEntities[x].LastDoc : null,
                                    LastStatus = !string.IsNullOrEmpty(updatedSerialNumberEntities[x].LastDoc) ? updatedSerialNumberEntities[x].LastStatus : 0
                                });
                            }

                            // populate the remaining unassigned serial numbers
                            if (decQty > usedQty && !isDimension)
                            {
                                // Computed once and reused by both branches below to decide
                                // whether a blank row inherits the line's single bin.
                                var hasSingleBin = ProcessDocDTEntities.ElementAt(row).BinId != null && !ProcessDocDTEntities.ElementAt(row).BinId.ToString().Contains(",");
                                // Lot lines get one extra blank row, whatever the shortfall, for
                                // the user to fill with the remaining quantity.
                                if (_serialTypeData.Type == (int)SerialDocTypes.Lot)
                                {
                                    SerialNumbersEntities.Add(new SerialNumberEntity
                                    {
                                        Location = ProcessDocDTEntities.ElementAt(row).Location,
                                        SerialNumber = string.Empty,
                                        Quantity = decimal.Zero,
                                        Bin = hasSingleBin ? ProcessDocDTEntities[row].BinLocation : string.Empty,
                                        BinId = hasSingleBin ? (object)ProcessDocDTEntities[row].BinId : 0,
                                        Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                        ExpiryDate = DateTime.Now,
                                        OldSerialNumber = string.Empty,
                                        OldQuantity = decimal.Zero,
                                        OldExpiryDate = DateTime.Now,
                                        SerialLotType = _serialTypeData.Type,
                                        LineNumber = row
                                    });
                                }
                                else
                                {
                                    // Adds one row per missing unit, based on the number of
                                    // existing rows rather than usedQty. For example, decQty 5
                                    // with three assigned rows adds two blank rows.
                                    for (var j = 0; (decimal)j < decQty - updatedSerialNumberEntities.Count; j++)
                                    {
                                        SerialNumbersEntities.Add(new SerialNumberEntity
                                        {
                                            Location = ProcessDocDTEntities.ElementAt(row).Location,
                                            SerialNumber = string.Empty,
                                            Bin = hasSingleBin ? ProcessDocDTEntities[row].BinLocation : string.Empty,
                                            BinId = hasSingleBin ? (object)ProcessDocDTEntities[row].BinId : 0,
                                            Quantity = isDimension ? 0 : 1,
                                            Unit = ProcessDocDTEntities.ElementAt(row).Unit,
                                            ExpiryDate = DateTime.Now,
                                            OldSerialNumber = string.Empty,
                                            OldQuantity = decimal.Zero,
                                            OldExpiryDate = DateTime.Now,
                                            SerialLotType = _serialTypeData.Type,
                                            LineNumber = row
                                        });
                                    }
                                }
                            }
                        }

                        // The picker is given the same collection instance held by this view
                        // model, so edits made in the picker show up in SerialNumbersEntities.
                        _serialNumbersPickersViewModel.SerialNumbersItemEntities = SerialNumbersEntities;
                        // The event handler shows the picker and returns true when the user
                        // confirms. In that case AfterPickingSerialNumber applies the result using
                        // the same row, decQty and isDimension.
                        if (EventOpenSerialNumbers(_serialNumbersPickersViewModel)) // updated == true
                        {
                            AfterPickingSerialNumber(row, decQty, isDimension);
                        }
                        else
                        {
                            var unassignedSerialNumber = decimal.Zero;
                            // Set before the early return, so the cancelled flag is recorded even
                            // when the line has no assignments to reconcile.
                            _isSNLotCancelled = true;
                            var dynamicSerialNumbers = ProcessDocDTEntities.ElementAt(row).UserData;
                            if (dynamicSerialNumbers == null)
                            { return; }

                            // run this calculation only if the serial qty and process job is not an exceptional condition
                            if (ProcessDocDTEntities.ElementAt(row).Type == (int)SerialDocTypes.Lot)
                            {
                                // Lot lines and dimension serial lines count assigned quantity by
                                // summing entry quantities. Plain serial lines count one per
                                // entry.
                                unassignedSerialNumber = dynamicSerialNumbers.Sum(s => s.Quantity);
                            }
                            else
                            {
                                if (isDimension)
                                {
                                    unassignedSerialNumber = dynamicSerialNumbers.Sum(s => s.Quantity);
                                }
                                else
                                {
                                    unassignedSerialNumber = dynamicSerialNumbers.Count;
                                }
                            }

                            // On cancel, the line quantity is reduced or raised to match what is
                            // actually assigned, and the original sign is kept. For example, a
                            // JobQty of -4 with three assigned serials becomes -3.
                            if (decQty != unassignedSerialNumber)
                            {
                                // Each case writes the quantity field that matches the transaction
                                // type. It then calls GridAfterEdit with that field's name so the
                                // usual after-edit handling runs for the new value.
                                switch (_transactionType)
                                {
                                    case WSTransactionType.Quotations:
                                        ProcessDocDTEntities.ElementAt(row).Qty = ProcessDocDTEntities.ElementAt(row).Qty < decimal.Zero ? (unassignedSerialNumber * decimal.MinusOne) : unassignedSerialNumber;
                                        this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row);
                                        break;
                                    case WSTransactionType.ProcessJob:
                                        ProcessDocDTEntities.ElementAt(row).JobQty = ProcessDocDTEntities.ElementAt(row).JobQty < decimal.Zero ? (unassignedSerialNumber * decimal.MinusOne) : unassignedSerialNumber;
                                        this.GridAfterEdit("JobQty", row);
                                        break;
                                    case WSTransactionType.InvoiceJob:
                                        ProcessDocDTEntities.ElementAt(row).UsedQty = ProcessDocDTEntities.ElementAt(row).UsedQty < decimal.Zero ? (unassignedSerialNumber * decimal.MinusOne) : unassignedSerialNumber;
                                        this.GridAfterEdit("UsedQty", row);
                                        break;
                                    default:
                                        break;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        /// <summary>
        /// async void, so callers cannot await it. _decPlaces only holds the item's quantity
        /// decimal places once the database call finishes, and a failure is reported through
        /// ErrorDialog instead of reaching the caller.
        /// </summary>
        public async void SetDecimal(int row)
        {
            try
            {
                string invNumber = ProcessDocDTEntities.ElementAt(row).Number;
                _decPlaces = await _commonAccessDB.GetDecimalQuantity(invNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads the sales person list and the department list. The department list always starts
        /// with a "- None -" entry.
        /// </summary>
        public async Task GetSalesPersons()
        {
            try
            {
                var results = await _salesDB.GetSalesPersons();

                SalesPersonsList = new List<string>(results);
                // When departments are disabled, the list holds only "- None -" and it is selected
                // straight away. When enabled, SelectedDepartment is left as it is.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    results = await _salesDB.GetDepartmentDescription();

                    DepartmentList = new List<string>(results);
                    DepartmentList.Insert(0, "- None -");
                }
                else
                {
                    DepartmentList = new List<string>();
                    DepartmentList.Insert(0, "- None -");
                    
                    SelectedDepartment = DepartmentList.First();
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region UC CreateQuotation Account Balance

        /// <summary>
        /// Raises the matching event with the current customer name. When nothing is subscribed, it
        /// does nothing, and the same applies to the three methods that follow.
        /// </summary>
        public void OpenAccountBalance()
        {
            if (EventOpenAccountBalance != null)
            {
                EventOpenAccountBalance(CustomerName);
            }
        }

        public void OpenOrders()
        {
            if (EventOpenOrders != null)
            {
                EventOpenOrders(CustomerName);
            }
        }

        public void OpenQuotes()
        {
            if (EventOpenQuotes != null)
            {
                EventOpenQuotes(CustomerName);
            }
        }

        public void OpenAvailableCredit()
        {
            if (EventOpenAvailableCredit != null)
            {
                // Builds the credit summary from values already shown on screen. Only the credit
                // limit is formatted here, in the customer's currency, before the view model is
                // passed to the subscriber.
                var creditVM = new CreditInfoViewModel();
                creditVM.LoadCreditInfo(
                    CreditInfoModuleType.WorkshopPickUpIn,
                    CustomerName,
                    CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, CustomerCurrencyCode),
                    AccountBalanceText,
                    OpenOrdersText,
                    CreditAvailableText,
                    _isTemporaryLimitSet,
                    _creditLimitExpiryDate);
                EventOpenAvailableCredit(creditVM);
            }
        }

        #endregion UC CreateQuotation Account Balance
        /// <summary>
        /// The customer's user category decides which set of distinct terms is loaded. There is no
        /// try block, so database errors reach the awaiting caller.
        /// </summary>
        public async Task PopulateComboBoxTerms()
        {
            bool IsUser = false;
            IsUser = await _commonAccessDB.GetUserCategory(CustomerName);
            IEnumerable<string> results = await _commonAccessDB.GetDistinctTerms(IsUser);

            TermsList = new ObservableCollection<string>(results);
        }

        /// <summary>
        /// When checked, the customer is copied from the owner and customer editing is locked. When
        /// unchecked, the customer fields and the balance, order, quote and credit texts are
        /// cleared so stale figures from the previous customer are not shown.
        /// </summary>
        private void SameAsOwnerClick()
        {
            try
            {
                if (IsCheckedSameAsOwner)
                {
                    this.IsEnabledCustomer = false;
                    this.CustomerName = OwnerName;
                    this.CustomerDetails = OwnerDetails;
                }
                else
                {
                    this.IsEnabledCustomer = true;
                    this.CustomerName = string.Empty;
                    this.CustomerDetails = string.Empty;
                    AccountBalanceText = string.Empty;
                    OpenOrdersText = string.Empty;
                    OpenQuotesText = string.Empty;
                    CreditAvailableText = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Stores the new overall discount and recalculates totals. The field is set first because
        /// CalcTotals runs right after it.
        /// </summary>
        public async void DiscountPercentageChanged()
        {
            _overAllDisc = DiscountPercent;
            this.CalcTotals(true);
        }
        private void OpenFileBrowser()
        {
            try
            {
                if (EventOpenFileBrowserForm != null)
                {
                    FileBrowserTransactionTypes types;
                    // Maps the workshop transaction type to the file browser's own category, with
                    // None for any other type.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quotations:
                            types = FileBrowserTransactionTypes.Quotation;
                            break;

                        case WSTransactionType.ProcessJob:
                            types = FileBrowserTransactionTypes.ProcessJob;
                            break;

                        case WSTransactionType.InvoiceJob:
                            types = FileBrowserTransactionTypes.InvoiceJob;
                            break;

                        default:
                            types = FileBrowserTransactionTypes.None;
                            break;
                    }
                    // _tempGuid identifies the document the attachments belong to. The same value
                    // is used by SetAttachedFiles to count attachments.
                    EventOpenFileBrowserForm(types, _tempGuid);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenWorkshopPicker()
        {
            try
            {
                if (EventOpenWorkshopDocPicker != null)
                {
                    // Passes the current picker date range to the subscriber, which shows the
                    // document picker.
                    EventOpenWorkshopDocPicker(PickerStartDate, PickerEndDate);
                }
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
                // ClearForm is awaited first, and a false result stops the open, so the current
                // document stays as it is.
                if (!await ClearForm(false))
                {
                    return;
                }

                if (EventOpenWorkshopDocPickerQuotation != null)
                {
                    // The picker returns false when the user does not choose a document. In that
                    // case the form is left cleared but nothing new is loaded.
                    if (!EventOpenWorkshopDocPickerQuotation(_transactionType, PickerStartDate, PickerEndDate, false, false))
                    {
                        return;
                    }

                    ClearSummary();

                    // Loads the chosen document with the loader for the current transaction type.
                    // Other types load nothing but still go on to the attachment count and
                    // lockdown.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quotations:
                            LoadQuotation();
                            break;

                        case WSTransactionType.ProcessJob:
                            LoadProcessJob();
                            break;

                        case WSTransactionType.InvoiceJob:
                            LoadInvoiceJob();
                            break;

                        default:
                            break;
                    }

                    // The attachment count and lockdown run after the load, so the opened document
                    // is shown read-only until editing is enabled again.
                    SetAttachedFiles(_tempGuid);
                    LockDownAfterOpen();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Moves to the previous document of the same transaction type, relative to DocNumber.
        /// </summary>
        private void NavigatePreviousDocNumber()
        {
            Navigate(true, false);
        }

        /// <summary>
        /// Moves to the next document of the same transaction type, relative to DocNumber.
        /// </summary>
        private void NavigateNextDocNumber()
        {
            Navigate(false, false);
        }

        /// <summary>
        /// The target document is looked up before anything is cleared. If no previous or next
        /// document exists, the lookup's exception skips the clearing and goes straight to the
        /// message in the catch block.
        /// </summary>
        private async void Navigate(bool isPrevious, bool isCustomer, string docNumber = "")
        {
            try
            {
                var processDocID = string.Empty;
                processDocID = await _serviceableItemsDB.NavigateServiceItemByNumber(_transactionType, DocNumber, isPrevious);
                // The summary is cleared before ClearForm is asked. If ClearForm returns false,
                // navigation stops with the summary already empty.
                ClearSummary();
                if (!await ClearForm(false))
                {
                    return;
                }

                ClearPartNumbers();

                // DocNumberForNavigate holds the target number only while the loader runs and is
                // reset to empty right after. This stops later loads from picking it up.
                DocNumberForNavigate = processDocID;

                switch (_transactionType)
                {
                    case WSTransactionType.Quotations:
                        LoadQuotation();
                        break;

                    case WSTransactionType.ProcessJob:
                        LoadProcessJob();
                        break;

                    case WSTransactionType.InvoiceJob:
                        LoadInvoiceJob();
                        break;

                    default:
                        break;
                }
                DocNumberForNavigate = string.Empty;
                SetAttachedFiles(_tempGuid);
                LockDownAfterOpen();
            }
            catch
            {
                // Every exception in the try block ends here, and the user is told that no
                // document was found. The message is the customer-specific one when isCustomer is
                // true.
                if (isCustomer)
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoDocumentCustomerMessage,
                        SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Information);
                else
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoDocumentMessage,
                        SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Information);
            }
        }

        /// <summary>
        /// Updates FileCount with the number of documents attached under the given identifier.
        /// Errors are ignored and FileCount keeps its previous value.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                this.FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, string.Empty);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Leaves only the adjust button enabled and turns off adjusting, job templates,
        /// same-as-owner, customer entry, the serviceable item picker, recording and status type.
        /// This puts a freshly opened document into display mode.
        /// </summary>
        private void LockDownAfterOpen()
        {
            try
            {
                IsEnabledAdjustButton = true; // general checker (For Display)
                IsEnabledAdjust = false; // general checker (For Display)
                IsEnabledJobTemplate = false; // pjb
                IsEnabledSameAsOwner = false; // general checker (For Display)
                IsEnabledCustomer = false; // general checker (For Display)
                IsEnabledSIPicker = false; // general checker (For Display)
                IsEnabledRecordButton = false; // general checker (For Display)
                IsStatusTypeEnabled = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
