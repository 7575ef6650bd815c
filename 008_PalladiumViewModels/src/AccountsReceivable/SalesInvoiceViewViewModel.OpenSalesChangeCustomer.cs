/*
 * Opens a saved sales document or turns an original invoice into return lines, switches the
 * document's customer and reprices its lines, and works out line margins and contract-pricing
 * discounts. OpenSales clears the form, asks the host view for a document through a picker, and
 * then either loads that document or copies the chosen invoice lines into SalesEntities with
 * negated quantities. ChangeCustomer awaits SetCustomer before it reprices each line from the new
 * customer's price list, and only then runs CalcContractPricing and CalcTotals. Every grid change
 * is followed by GridAfterEdit for the edited field name. The methods share the SalesEntities
 * grid, the _taxLine field and the cost-price flags on each line, so the order in which a line's
 * fields are set matters.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.Collections.Generic;
using Palladium.CustomControls;

using System.Linq;

using Palladium.DataAccess.Repository.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using Palladium.Report.CS;
using GalaSoft.MvvmLight.Messaging;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Methods
        /// <summary>
        /// Runs as async void, so callers cannot await it. Any exception from an awaited call that
        /// is not caught here is not passed back to the caller.
        /// </summary>
        public async void OpenSales()
        {
            // Clears the fixed document number flag before the form is cleared and a new document
            // is picked.
            _isFixDocNumber = false;
            // If ClearForm reports that the form was not cleared, the method stops before any
            // picker is shown, so the current document stays as it is.
            if (!await ClearForm(false, true))
            {
                return;
            }

            // With no handler attached to EventOpenSalesDocPickerForm, the method does nothing
            // after clearing the form.
            if (EventOpenSalesDocPickerForm != null)
            {
                SalesDocPickerViewModel viewModel;

                // The picker is set up to list open documents of the current transaction type. All
                // five cases pass the same date range and the same remaining arguments.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                        viewModel = new SalesDocPickerViewModel(
                            SalesDocPickerTypeToFind.OpenInvoices,
                            PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;

                    case ARSalesType.Order:
                        viewModel = new SalesDocPickerViewModel(
                            SalesDocPickerTypeToFind.OpenOrders,
                            PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;

                    case ARSalesType.Quote:
                        viewModel = new SalesDocPickerViewModel(
                            SalesDocPickerTypeToFind.OpenQuotes,
                            PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;

                    case ARSalesType.CreditNote:
                        viewModel = new SalesDocPickerViewModel(
                            SalesDocPickerTypeToFind.OpenCreditNote,
                            PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;

                    case ARSalesType.CreditRequest:
                        viewModel = new SalesDocPickerViewModel(
                            SalesDocPickerTypeToFind.OpenCreditRequest,
                            PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;

                    // For a transaction type outside these five, no picker is built and the method
                    // returns.
                    default:
                        return;
                }

                // The handler shows the picker and returns true only when a document was chosen.
                // The picked values are read from the view model after it closes.
                var result = EventOpenSalesDocPickerForm(viewModel);
                IsOriginalInvoicesChecked = viewModel.IsOriginalInvoice; // Show only original invoices
                PickerDocNumber = viewModel.PickedDocNumber;

                // CustName and Reference are copied before the result check below, so they are set
                // even when the picker returns false.
                if (IsOriginalInvoicesChecked)
                {
                    CustName = viewModel.PickedCustName;
                    Reference = viewModel.SelectedSalesDoc.Reference;
                }

                // A cancelled picker ends the method here, so none of the loading or permission
                // steps below run.
                if (!result) return;
                _isOverDueMessage = false;
                // An original invoice is not loaded as it is. Its lines are copied into the grid
                // as return lines through a second selection form.
                if (IsOriginalInvoicesChecked)
                {
                    if (EventOpenPurchasesCopySO != null)
                    {
                        // The copy form is built for a sales invoice limited to the picked
                        // document number, and it is kept in the purchasesViewModel field.
                        purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesInvoice, PickerStartDate,
                            PickerEndDate, "", false, false, "", PickerDocNumber);


                        // If that form returns false, the method stops before the customer is set
                        // or any lines are copied.
                        if (!EventOpenPurchasesCopySO(purchasesViewModel))
                        {
                            return;
                        }

                        // The customer is set and awaited first, so its tax code and currency are
                        // in place before lines are priced. GetCustomerDescription is not awaited
                        // and may finish later.
                        await SetCustomer(false, false);
                        GetCustomerDescription();

                        try
                        {
                            // _isLoading stays true while the lines are copied, and the finally
                            // block clears it even when the copy fails.
                            _isLoading = true;

                            bool isShowSNColumn = false;

                            // CalcContractPricing returns early while this flag is true, so it is
                            // cleared before the copied lines are edited.
                            _isDontCalcTotals = false;

                            if (SalesEntities != null)
                            {
                                // Copying starts at the grid's last row. rowCount then moves down
                                // by one for each selected line, so each copied line goes into the
                                // next row index.
                                int rowCount = SalesEntities.Count - 1;

                                for (int i = 0; i < purchasesViewModel.PurchasesCopySOSearchGetEntities.Count; i++)
                                {
                                    // Only lines ticked in the copy form are copied. Unticked
                                    // lines are skipped and do not advance rowCount.
                                    if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).IsSelected)
                                    {
                                        // The ship-to text is taken from each selected line in
                                        // turn, so when the lines differ, the last selected line's
                                        // ShipTo is the one kept.
                                        if (string.Compare(ShipDescription, purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ShipTo) != 0)
                                        {
                                            ShipDescription = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ShipTo;
                                        }

                                        EventGridLastrowFocus?.Invoke();

                                        SalesEntities.ElementAt(rowCount).Number = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber;

                                        var location = await FetchInvLocation(purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber);
                                        SalesEntities.ElementAt(rowCount).Location = location;

                                        // A placeholder quantity of -1 marks the row as a return
                                        // while the part number edit runs. It is replaced below by
                                        // the copied quantity with its sign reversed.
                                        SalesEntities.ElementAt(rowCount).Qty = -1;
                                        SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;

                                        // The fields are set in a fixed order: part, quantity,
                                        // price, discount, tax code, then quantity again.
                                        // GridAfterEdit runs after each field so it sees the
                                        // values set before it.
                                        ValidateGridAddNewIfNeeded(false);

                                        //qty focus
                                        GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(),
                                            rowCount, false, false, false, false, false, false);

                                        SalesEntities.ElementAt(rowCount).Description =
                                            purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartDesc;

                                        // The copied quantity is negated, so an invoice line of 5
                                        // becomes -5 on the new document.
                                        SalesEntities.ElementAt(rowCount).Qty =
                                            purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Qty*-1;

                                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(),
                                                    rowCount, false, false, false, false, false, false);

                                        // With multicurrency on and the customer in the home
                                        // currency, the price is kept positive and rounded, so
                                        // 19.996 becomes 20.00. It is set to 0 when ExchangeValue
                                        // or the copied PriceEaExc is 0.
                                        if (SystemVariables.PL_MulticurrencyEnabled
                                            && CustomerCurrencyCode.Equals(SystemVariables.PL_HomeCurrencyCode))
                                        {
                                            if (ExchangeValue == 0 || purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaExc == 0)
                                            {
                                                SalesEntities.ElementAt(rowCount).Price = 0;
                                            }
                                            else
                                            {
                                                SalesEntities.ElementAt(rowCount).Price =
                                                    Math.Round(purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaInc, 2);
                                            }
                                        }
                                        else
                                        {
                                            // In every other case the price is negated, so a
                                            // PriceEaInc of 20 becomes -20.
                                            SalesEntities.ElementAt(rowCount).Price =
                                                purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaInc * -1;
                                        }

                                        GridAfterEdit(SalesFieldName.Price.GetDescriptionAttribute(),
                                            rowCount, false, false, false, false, false, false);

                                        // A line discount is copied, and its field edit is run,
                                        // only when the original line had a nonzero discount.
                                        if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).LineDiscPerc != 0)
                                        {
                                            SalesEntities.ElementAt(rowCount).DiscountPercentage = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).LineDiscPerc;
                                            GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(),
                                            rowCount, false, false, false, false, false, false);
                                        }

                                        SalesEntities.ElementAt(rowCount).TaxCode = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).TaxCode;
                                        // The line is marked as a cost-price override.
                                        // CalcContractPricing then applies a contract discount to
                                        // it only while its discount still equals CostPriceValue,
                                        // and never reverts it to OrigDiscountPercent.
                                        SalesEntities.ElementAt(rowCount).IsCostPriceOverride = true;

                                        GridAfterEdit(SalesFieldName.TaxCode.GetDescriptionAttribute(),
                                            rowCount, false, false, false, false, false, false, true);

                                        // A line with a positive tax-inclusive price is treated as
                                        // already having its serial or lot assigned. Any UserData
                                        // from the original line is carried over with it.
                                        if ((purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PriceEaInc > 0) && (_transactionType != ARSalesType.Quote))//Quotes are not going to APDataAccess
                                        {
                                            isShowSNColumn = true;
                                            if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).UserData != null)
                                            {
                                                SalesEntities.ElementAt(rowCount).UserData = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).UserData;
                                            }

                                            SalesEntities.ElementAt(rowCount).SerialOrLot = "Assigned";
                                            SalesEntities.ElementAt(rowCount).IsInventorySerial = true;
                                        }


                                        SalesEntities.ElementAt(rowCount).Extended = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ExtendedDescription;

                                        //qty focus
                                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(),
                                                    rowCount, false, false, false, false, false, false, true);

                                        rowCount++;
                                    }
                                }

                                // The serial or lot column is made visible when at least one
                                // copied line needed it. This code never hides it again.
                                if (isShowSNColumn)
                                {
                                    IsSerialOrLotVisible = true;
                                }

                                // Editing and deleting are turned on after the copy, whether or
                                // not any line was selected.
                                SetAllowEditing(true);
                                _isAllowDeleting = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            // An error stops the copy at the failing line. Rows written before it
                            // stay in the grid, and the error is shown without rethrowing.
                            ErrorDialog.ShowDialog(ex, false);
                        }
                        finally
                        {
                            _isLoading = false;
                        }
                    }
                }
                else
                {
                    // Invoices and credit notes load through LoadInv. Orders, quotes and credit
                    // requests load through LoadDocument.
                    switch (_transactionType)
                    {
                        case ARSalesType.Invoice:
                        case ARSalesType.CreditNote:
                            LoadInv(PickerDocNumber);
                            break;

                        default:
                            LoadDocument(PickerDocNumber);
                            break;
                    }
                }

                // Users without the credit notes and requests permission get a locked view of
                // credit documents. Amounts and other grid columns cannot be edited, but quantity,
                // location and serial or lot stay editable.
                if (!CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems)
                {
                    if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                    {
                        IsAllowEditingAmount = false;
                        IsAllowEditingQty = true;
                        IsAllowEditingLocation = true;
                        IsAllowEditingSerialOrLot = true;

                        _isAllowEditingGridCol = false;

                        // A trailing row with no part number is removed, and row insertion is
                        // hidden, so this user cannot add new lines to the document.
                        if (string.IsNullOrEmpty(SalesEntities.LastOrDefault().Number))
                        {
                            SalesEntities.RemoveAt(SalesEntities.Count - 1);
                        }
                        IsInsertRowAboveVisible = false;
                    }
                }



            }
        }

        /// <summary>
        /// Runs as async void. The customer picker handler is expected to leave the chosen customer
        /// in CustNameTemp, and nothing changes unless that differs from CustName.
        /// </summary>
        public async void ChangeCustomer()
        {
            if (EventOpenCustomerPickerForm != null)
            {
                bool isRecordCall = false;
                // A cancelled customer picker leaves the document unchanged.
                if (!EventOpenCustomerPickerForm())
                {
                    return;
                }

                if (CustName != CustNameTemp)
                {
                    // The user must confirm the change, because every line will be repriced.
                    // Answering No keeps the old customer.
                    if (MessageBox.Show(string.Format(SystemVariables.CustomerChangingPricesMessage,
                        SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName,
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) == DialogResult.No)
                    {
                        return;
                    }

                    if (!_isCustomerChanged)
                    {
                        _isCustomerChanged = true;
                    }

                    // The old name is saved before CustName is replaced with the picked one.
                    _oldCustomerName = CustName;
                    CustName = CustNameTemp;

                    // SetCustomer is awaited, so the customer's price list has loaded before the
                    // line repricing below starts.
                    await SetCustomer(false);
                    GetCustomerDescription();

                    IsRecordEnabled = true;
                    IsContainerEnabled = true;

                    // A posted document that is not already being adjusted is switched into
                    // adjustment first. isRecordCall then makes contract pricing include lines
                    // with LineNumber 0 and files the record at the end.
                    if (IsAdjusting == false && IsPosted == true)
                    {
                        isRecordCall = true;
                        AdjustDocumentClick();
                    }


                    if (SalesEntities != null)
                    {
                        // Each line with a part number is repriced from the new customer's price
                        // list at the document date. Lines without a part number are left as they
                        // are.
                        for (var i = 0; i < SalesEntities.Count(); i++)
                        {
                            var item = SalesEntities.ElementAt(i);
                            try
                            {
                                if (!string.IsNullOrEmpty(item.Number))
                                {
                                    _invData = await _salesDB.GetInvInformation(item.Number, _customerPriceList,
                                        item.Number, DocumentDate);

                                    if (_invData != null)
                                    {
                                        if (_invData.Selling != 0)
                                        {
                                            // A nonzero selling price is used only when the part
                                            // is not set to show a zero price while out of stock.
                                            // For example, with ShowZeroSellingPrice set and
                                            // SumAvailable 0, Price and OrigPrice both become 0.
                                            if (_invData.ShowZeroSellingPrice && _invData.SumAvailable <= 0)
                                            {
                                                item.Price = 0;
                                                item.OrigPrice = 0;
                                            }
                                            else
                                            {
                                                item.Price = _invData.Selling;
                                                item.OrigPrice = _invData.Selling;
                                            }
                                        }
                                        else
                                        {
                                            item.Price = 0;
                                            item.OrigPrice = 0;
                                        }
                                    }

                                    // The discount and all cost-price state are reset on every
                                    // repriced line, so the old customer's contract discounts do
                                    // not carry over. CalcContractPricing can then set them again.
                                    item.DiscountPercentage = 0;
                                    item.OrigDiscountPercent = 0;
                                    item.IsCostPriceDefault = false;
                                    item.IsCostPriceOverride = false;
                                    item.CostPriceValue = 0;
                                    item.CostPriceTotal = 0;
                                    GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(),
                                        i, false, false, true, false, false, false);

                                    // The margin is worked out after the price and discount edits,
                                    // so it reflects the new price.
                                    item.MarginPercentage = GetLineMarginPercentage(i);

                                    // CalcContractPricing goes over every qualifying line, and it
                                    // is called once for each line repriced here.
                                    CalcContractPricing(isRecordCall);

                                    // The quantity edit passes the current _isSNLotCancelled value
                                    // for each line. That flag is cleared only after the loop, so
                                    // every line sees the same value.
                                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(),
                                        i, _isSNLotCancelled, false, false, false, false, false);
                                }
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }

                    _isSNLotCancelled = false;

                    // Totals are worked out once, after all lines have been repriced.
                    CalcTotals(false);

                    // Only orders, quotes and credit requests are filed again after an adjustment
                    // started here. Invoices and credit notes stay in adjustment.
                    if (isRecordCall)
                    {
                        if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.Quote
                            || _transactionType == ARSalesType.CreditRequest)
                        { FileRecordClick(); }
                    }
                }
            }
        }

        /// <summary>
        /// Runs as async void, so callers continue before _customerName is set. An empty customer
        /// name leaves _customerName unchanged.
        /// </summary>
        public async void GetCustomerDescription()
        {
            if (string.IsNullOrEmpty(CustName))
            {
                return;
            }

            try
            {
                _customerName = await _commonAccessDB.GetCustomerDescription(CustName);
            }
            catch (Exception ex)
            {
                // A lookup failure is shown to the user, and _customerName keeps its previous
                // value.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets the line margin percentage
        /// </summary>
        public decimal GetLineMarginPercentage(int row)
        {
            // Lines of any type other than 1, 4 or 11 report a margin of 100. An empty or null
            // grid reports 0. The row index is not range-checked here.
            decimal lineTotal = 0;
            decimal stockPrice;
            decimal qty;
            decimal marginPercentage = 0;

            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                if (SalesEntities.ElementAt(row).Type != 1 && SalesEntities.ElementAt(row).Type != 4 && SalesEntities.ElementAt(row).Type != 11)
                {
                    return 100;
                }

                // When tax is set up and the line has a tax object, the tax-exclusive subtotal
                // from the tax line is used. Otherwise the line Amount is used. This overwrites
                // the shared _taxLine field.
                if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(row).TaxObject != null)
                {
                    _taxLine = (clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                    lineTotal = _taxLine.ReturnSubTotal();
                }
                else
                {
                    lineTotal = SalesEntities.ElementAt(row).Amount;
                }

                // Example: a subtotal of 200 at ExchangeValue 1, Cost 30 and Qty -4 (treated as 4)
                // gives (200 - 120) / 200 * 100 = 40.00. A line total of zero or less gives 0.
                lineTotal = lineTotal * ExchangeValue;

                stockPrice = SalesEntities.ElementAt(row).Cost;
                qty = Math.Abs(SalesEntities.ElementAt(row).Qty);

                if (lineTotal > 0)
                {
                    marginPercentage = ((lineTotal - stockPrice * qty) / lineTotal) * 100;
                }
            }

            return Math.Round(marginPercentage, 2);
        }

        /// <summary>
        /// Gets the line margin percentage
        /// </summary>
        public decimal GetLineMarginPercentageNew(int row)
        {
            // Works out its result in the same steps and with the same rules as
            // GetLineMarginPercentage above, including the 100 for other line types and the
            // ExchangeValue scaling.
            decimal lineTotal = 0;
            decimal stockPrice;
            decimal qty;
            decimal marginPercentage = 0;

            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                if (SalesEntities.ElementAt(row).Type != 1 && SalesEntities.ElementAt(row).Type != 4 && SalesEntities.ElementAt(row).Type != 11)
                {
                    return 100;
                }

                if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(row).TaxObject != null)
                {
                    _taxLine = (clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                    lineTotal = _taxLine.ReturnSubTotal();
                }
                else
                {
                    lineTotal = SalesEntities.ElementAt(row).Amount;
                }

                lineTotal = lineTotal * ExchangeValue;

                stockPrice = SalesEntities.ElementAt(row).Cost;
                qty = Math.Abs(SalesEntities.ElementAt(row).Qty);

                if (lineTotal > 0)
                {
                    marginPercentage = ((lineTotal - stockPrice * qty) / lineTotal) * 100;
                }
            }

            return Math.Round(marginPercentage, 2);
        }

        /// <summary>
        /// Runs as async void. Errors inside it are shown in a dialog rather than passed to the
        /// caller.
        /// </summary>
        public async void CalcContractPricing(bool isInvokeRecord = false)
        {
            try
            {
                decimal stockQty = 0;
                decimal costPriceTotal = 0;

                // Contract pricing is skipped while totals are suppressed or while _isDocumentLine
                // is set.
                if (_isDontCalcTotals)
                {
                    return;
                }

                if (_isDocumentLine)
                {
                    return;
                }

                decimal newDiscountPercent;

                // An empty contract list clears the discount only on lines whose discount came
                // from contract pricing (IsCostPriceDefault). Discounts the user entered are left
                // alone.
                if (_contractPrice != null && _contractPrice.Count == 0 && SalesEntities != null)
                {
                    for (int i = 0; i < SalesEntities.Count(); i++)
                    {
                        var item = SalesEntities.ElementAt(i);

                        if (item.IsCostPriceDefault)
                        {
                            item.DiscountPercentage = 0;
                            item.IsCostPriceDefault = false;
                            item.IsCostPriceOverride = false;
                            item.CostPriceValue = 0;
                            item.CostPriceTotal = 0;

                            GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(),
                                i, false, false, true, false, false, false);
                        }
                    }

                    return;
                }

                if (SalesEntities != null)
                {
                    // The first pass adds up a cost-price total over lines that have a part number
                    // and either a nonzero LineNumber or a record call. That total is then used to
                    // look up each line's contract discount.
                    foreach (SalesEntity item in SalesEntities.Where(
                        item => !string.IsNullOrEmpty(item.Number) && (item.LineNumber != 0 || isInvokeRecord)))
                    {
                        if (item.Type == 1 || item.Type == 11)
                        {
                            // Type 1 and type 11 lines price on the entered quantity, not
                            // StockQty.
                            stockQty = item.Qty;
                        }
                        else
                        {
                            stockQty = item.StockQty;
                        }

                        decimal lineAmount;

                        lineAmount = item.Price;
                        // Example: Price 12.50 and quantity 3 give a line amount of 37.50, which
                        // is also the starting cost price.
                        lineAmount = Math.Round((lineAmount * stockQty), 2);

                        decimal costPrice = lineAmount;

                        // Tax adjustments apply only when tax is set up and the line is not a
                        // discount-tax line. Otherwise the cost price is the rounded line amount.
                        if (!TaxCodes.TaxNotSetup && !item.IsDiscountTAX)
                        {
                            clTaxExemptions taxEx = new clTaxExemptions();
                            // InteropHelper.TaxName caches one tax name per part. A cached empty
                            // string adds no exemption.
                            if (InteropHelper.TaxName.ContainsKey(item.Number))
                            {
                                if (InteropHelper.TaxName[item.Number] != string.Empty)
                                {
                                    taxEx.Add(InteropHelper.TaxName[item.Number]);
                                }

                            }
                            else
                            {
                                // On a cache miss, every tax name from the database is added as an
                                // exemption. The cache entry starts as an empty string and ends
                                // holding only the last name, so later lines for the same part use
                                // just that name.
                                var oldTax = await _commonAccessDB.GetTaxInvName(item.Number);

                                _taxNames = new List<string>(oldTax);

                                // The first entry is an empty string, and each tax name then
                                // replaces the cached value for the part.
                                InteropHelper.TaxName.Add(item.Number, string.Empty);
                                foreach (string s in _taxNames)
                                {
                                    taxEx.Add(s);
                                    InteropHelper.TaxName[item.Number] = s;
                                }
                            }

                            _taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxEx)
                            {
                                InputTaxCode = item.TaxCode,
                                InputLineAmount = lineAmount
                            };

                            if (!_taxLine.LineNotValid)
                            {
                                // For a valid tax line, lineAmount becomes the total less tax,
                                // which is the tax-exclusive amount.
                                lineAmount = _taxLine.ReturnTotal() -
                                            _taxLine.ReturnTotalTax();
                            }

                            // When the contract is not applied tax-exclusive and the tax code
                            // includes tax, the cost price is the tax-inclusive total. It is taken
                            // from ReturnTotal whether or not the line is valid.
                            if (!_contractPrice.ApplyTaxExcl())
                            {
                                if (_taxLine.ReturnTaxIncluded())
                                {
                                    if (!_taxLine.LineNotValid)
                                    {
                                        costPrice = _taxLine.ReturnTotal();
                                    }
                                    else
                                    {
                                        costPrice = _taxLine.ReturnTotal();
                                    }
                                }
                            }
                            else
                            {
                                // When the contract is applied tax-exclusive, only a valid
                                // tax-inclusive line replaces its cost price with the
                                // tax-exclusive amount.
                                if (_taxLine.ReturnTaxIncluded() && !_taxLine.LineNotValid)
                                {
                                    costPrice = lineAmount;
                                }
                            }
                        }

                        item.CostPriceTotal = costPrice;

                        costPriceTotal = costPriceTotal + costPrice;
                    }

                    // The second pass asks the contract for a discount for each qualifying line,
                    // based on its part number and the document-wide cost-price total.
                    for (int i = 0; i < SalesEntities.Count(); i++)
                    {
                        var item = SalesEntities.ElementAt(i);
                        if (!string.IsNullOrEmpty(item.Number) && (item.LineNumber != 0 || isInvokeRecord))
                        {
                            newDiscountPercent = _contractPrice.ApplyContractPricing(item.Number, costPriceTotal);

                            if (newDiscountPercent > 0)
                            {
                                // A positive contract discount replaces the line discount unless
                                // the user overrode it and changed it away from the last contract
                                // value. CostPriceValue records the contract value for that later
                                // comparison.
                                if ((!item.IsCostPriceOverride) || (item.DiscountPercentage == item.CostPriceValue))
                                {
                                    item.IsCostPriceDefault = true;
                                    item.DiscountPercentage = newDiscountPercent;
                                    item.CostPriceValue = newDiscountPercent;

                                    GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(),
                                        i, false, false, true, false, false, false);
                                }
                            }
                            else if ((!item.IsCostPriceOverride) && (item.DiscountPercentage == item.CostPriceValue))
                            {
                                // OrigDiscountPercent retains the discount for the changed customer
                                item.IsCostPriceDefault = false;
                                item.DiscountPercentage = item.OrigDiscountPercent;
                                item.CostPriceValue = item.OrigDiscountPercent;
                                GridAfterEdit(SalesFieldName.DiscountPercentage.GetDescriptionAttribute(),
                                       i, false, false, true, false, false, false);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
