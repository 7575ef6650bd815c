/*
 * Opens an existing sales document into the form, changes the customer on the open document, and
 * recalculates line margins and contract-pricing discounts. OpenSales clears the form, shows a
 * document picker matched to the current transaction type, and then either copies chosen lines
 * from an original invoice as negative credit lines or loads the picked document by number.
 * ChangeCustomer confirms the new customer and re-reads each line's price for that customer. It
 * then resets each line's discounts, reruns contract pricing and, when it started an adjustment,
 * re-records the document. All of these methods read and write the shared SalesEntities grid rows
 * and fields such as _taxLine, _isLoading and _isDontCalcTotals. Several of them are async void,
 * so callers go on before they finish.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;
using GalaSoft.MvvmLight;
using NorreLio.Palladium.Common.Tax;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Methods

        /// <summary>
        /// Being async void, this returns to its caller at the first await that does not complete
        /// synchronously, and the caller cannot observe when the open finishes.
        /// </summary>
        public async void OpenSales()
        {
            // Cleared before anything else, so an open that is later abandoned still leaves this
            // flag false.
            _isFixDocNumber = false;

            // When ClearForm reports false, the current form is left as it is and no picker is
            // shown.
            if (await ClearForm(false, true) == false)
                return;
          
            // With no picker handler subscribed, the method ends after clearing the form.
            if (EventOpenSalesDocPickerForm != null)
            {
                SalesDocPickerViewModel salesDocPickerViewModel;

                // Maps the sales type to the picker's search type. Only the two workshop types
                // pass IsWorkshop in the second-to-last argument; the others pass false. Any other
                // sales type ends the method without a picker.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Invoice, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;
                    case ARSalesType.CreditNote:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CreditNote, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;
                    case ARSalesType.POSRECORDSALE:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.POSToFind, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;
                    case ARSalesType.Inventory:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Inventory, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, false);
                        break;
                    case ARSalesType.WorkshopCreditNote:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.WorkshopCreditNote, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", IsWorkshop, false);
                        break;
                    case ARSalesType.WorkshopInvoice:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.WorkshopInvoice, PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", IsWorkshop, false);
                        break;            
                    default:
                        return;
                }

                // The picker's original-invoice flag and picked number are copied before the
                // result is checked, so they are updated even when the picker is cancelled.
                var result = EventOpenSalesDocPickerForm(salesDocPickerViewModel);
                IsOriginalInvoicesChecked = salesDocPickerViewModel.IsOriginalInvoice;
                PickerDocNumber = salesDocPickerViewModel.PickedDocNumber;
                       

                // A false result means the picker was cancelled, so IsCreditNoteFromInvoice is set
                // false and nothing is loaded.
                if (result == false)
                {    
                    IsCreditNoteFromInvoice = false;                 
                    return;
                }
                IsCreditNoteFromInvoice = true;                                                               
                _isOverDueMessage = false;

                // With original invoices chosen, selected lines are copied into the grid through
                // the copy dialog; otherwise the picked document is loaded whole by its number.
                if (IsOriginalInvoicesChecked == true)
                {                   
                    if (EventOpenPurchasesCopySO != null)
                    {
                        // The copy dialog is opened for credit notes over the same date range and
                        // is limited to the picked document number; its view model is kept in the
                        // purchasesViewModel field.
                        purchasesViewModel = new PurchasesCopySOViewModel(TranType.CREDIT_NOTE, PickerStartDate, PickerEndDate, "", false, false, "", PickerDocNumber);
                        var result1 = EventOpenPurchasesCopySO(purchasesViewModel);

                        if (result1 == false)                       
                            return;                        

                        // The customer is set and awaited before any line is copied, so every
                        // copied line is filled under that customer. GetCustomerDescription is not
                        // awaited.
                        CustName = salesDocPickerViewModel.PickedCustName;
                        await SetCustomer(false, false, false);
                        GetCustomerDescription();
                        Reference = salesDocPickerViewModel.SelectedSalesDoc.Reference;

                        try
                        {
                            // _isLoading stays true for the whole copy and is cleared in the
                            // finally block even if a line throws. _isDontCalcTotals is cleared so
                            // that CalcContractPricing does not return at its first guard.
                            _isLoading = true;
                            bool isShowSNColumn = false;
                            _isDontCalcTotals = false;

                            if (SalesEntities != null)
                            {
                                // Copying starts in the grid's last row, e.g. a grid holding only
                                // its blank row has Count 1, so the first line goes into row 0.
                                // rowCount then moves down one row for each copied line.
                                int rowCount = SalesEntities.Count - 1;

                                // Only entries ticked in the copy dialog are copied; the others
                                // are passed over.
                                for (int i = 0; i < purchasesViewModel.PurchasesCopySOSearchGetEntities.Count; i++)
                                {
                                    if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).IsSelected == true)
                                    {
                                        // A non-blank ShipTo that differs from the current one
                                        // replaces ShipDescription, so with several selected lines
                                        // the last non-blank ShipTo is the one kept.
                                        if (!string.IsNullOrWhiteSpace(purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ShipTo) &&
                                            string.Compare(ShipDescription, purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ShipTo) != 0)
                                        {
                                            ShipDescription = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ShipTo;
                                        }
                                        
                                        if (EventGridLastrowFocus != null)
                                            EventGridLastrowFocus();
                                        
                                        // The part number, location, a placeholder quantity of -1
                                        // and the form's tax code are set first. The Number
                                        // after-edit then runs on that row before the real values
                                        // are written over it.
                                        SalesEntities.ElementAt(rowCount).Number = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber;
                                        SalesEntities.ElementAt(rowCount).Location = await FetchInvLocation(purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber, false);
                                        SalesEntities.ElementAt(rowCount).Qty = -1;
                                        SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;
                                        ValidateGridAddNewIfNeeded();
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), rowCount);

                                        SalesEntities.ElementAt(rowCount).Description = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartDesc;
                                        // Quantities are negated for the credit, e.g. a source Qty
                                        // of 3 becomes -3, and the Qty after-edit is run again
                                        // with the real value.
                                        SalesEntities.ElementAt(rowCount).Qty = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Qty * -1;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount);

                                        // When multicurrency is on and the customer uses the home
                                        // currency, the price keeps its sign and is rounded to 2
                                        // places (12.346 becomes 12.35). It is 0 when
                                        // ExchangeValue or the exclusive price is zero. In every
                                        // other case the inclusive price is negated without
                                        // rounding.
                                        if (SystemVariables.PL_MulticurrencyEnabled &&
                                            CustomerCurrencyCode.Equals(SystemVariables.PL_HomeCurrencyCode) == true)
                                        {
                                            if (ExchangeValue == 0 || purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaExc == 0)
                                            {
                                                SalesEntities.ElementAt(rowCount).Price = 0;
                                            }
                                            else
                                            {
                                                SalesEntities.ElementAt(rowCount).Price = Math.Round(purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaInc, 2);
                                            }
                                        }
                                        else
                                        {
                                            SalesEntities.ElementAt(rowCount).Price = purchasesViewModel.PurchasesCopySOSearchGetEntities[i].PriceEaInc * -1;
                                        }

                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), rowCount);
                                        
                                        // The source discount is copied only when it is non-zero;
                                        // a zero discount leaves whatever the earlier after-edits
                                        // set.
                                        if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).LineDiscPerc != 0)
                                        {
                                            SalesEntities.ElementAt(rowCount).DiscountPercentage = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).LineDiscPerc;
                                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), rowCount);
                                        }

                                        // The source line's tax code replaces the form's tax code
                                        // set earlier. IsCostPriceOverride is set true, so
                                        // CalcContractPricing keeps this line's discount unless it
                                        // still equals CostPriceValue.
                                        SalesEntities.ElementAt(rowCount).TaxCode = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).TaxCode;
                                        SalesEntities.ElementAt(rowCount).IsCostPriceOverride = true;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), rowCount, false, false, false, false, false, false, true);                                       
                                       
                                        // Lines with a positive inclusive price, outside workshop
                                        // invoices, are marked as assigned serial/lot items and
                                        // take the source UserData when it is present. They also
                                        // cause the serial/lot column to be shown after the loop.
                                        if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PriceEaInc > 0 && _transactionType != ARSalesType.WorkshopInvoice)                                        
                                        {
                                            isShowSNColumn = true;
                                            if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).UserData != null)
                                                SalesEntities.ElementAt(rowCount).UserData = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).UserData;

                                            SalesEntities.ElementAt(rowCount).SerialOrLot = "Assigned";
                                            SalesEntities.ElementAt(rowCount).IsInventorySerial = true;
                                        }                                        

                                        // The extended description is copied last, followed by a
                                        // final Qty after-edit on the finished row.
                                        SalesEntities.ElementAt(rowCount).Extended = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).ExtendedDescription;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), rowCount, false, false, false, false, false, false, true);
                                                                  
                                        rowCount++;
                                    }
                                }                               

                                // Totals are computed once after all selected lines are copied,
                                // not once per line.
                                CalcTotals();                               
                                
                                if (isShowSNColumn)
                                    IsSerialOrLotVisible = true;                               

                                // Editing and deleting rows are enabled only when the grid existed
                                // and the copy loop ran.
                                SetAllowEditing(true);
                                _isAllowDeleting = true;
                            }                             
                        }
                        catch (Exception ex)
                        {
                            // An exception shows an error dialog; rows copied before the failure
                            // stay in the grid.
                            ErrorDialog.ShowDialog(ex);
                        }
                        finally
                        {
                            _isLoading = false;
                        }
                    }
                }
                else
                {
                    // Inventory and workshop credit-note documents are loaded through LoadInv, and
                    // every other sales type through LoadDocument.
                    if (_transactionType == ARSalesType.Inventory || _transactionType == ARSalesType.WorkshopCreditNote)
                    {
                        LoadInv(PickerDocNumber);
                    }
                    else
                    {
                        LoadDocument(PickerDocNumber);
                    }
                }
                
                // The workshop permission is checked when IsWorkshop is true and the accounts
                // receivable permission otherwise. Users without it get restricted editing on
                // credit requests and credit notes.
                if ((IsWorkshop == true && CommonProperties.PL_oCurrentUser.WSAllowCreditNotesAndRequestItems == false) ||
                    (IsWorkshop == false && CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems == false))
                {
                    if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                    {
                        // Amounts are locked while quantity, location, serial/lot and margin stay
                        // editable, grid column editing is turned off, and inserting rows above is
                        // hidden.
                        IsAllowEditingAmount = false;
                        IsAllowEditingQty = true;
                        IsAllowEditingLocation = true;
                        IsAllowEditingSerialOrLot = true;
                        IsAllowEditingMarginPercentage = true;
                        _isAllowEditingGridCol = false;

                        // At most one row is removed: the trailing row, and only when its part
                        // number is empty.
                        if (String.IsNullOrEmpty(SalesEntities.LastOrDefault().Number))
                            SalesEntities.RemoveAt(SalesEntities.Count - 1);

                        IsInsertRowAboveVisible = false;
                    }
                }
            }
        }

        /// <summary>
        /// For POS sales and credit notes whose first journal row has a journal id, the document
        /// viewer opens instead and the customer is not changed. Otherwise the customer picker runs
        /// and the lines are re-priced for the new customer.
        /// </summary>
        public async void ChangeCustomer()
        {
            try
            {
                if (_transactionType == ARSalesType.POSRECORDSALE || _transactionType == ARSalesType.CreditNote)
                {
                    var journalId = await _salesDB.GetJournalId(_docNumber, 1);

                    // The journal rows are copied into the _journalId field, and the check reads
                    // only the first row's JournalId.
                    _journalId = new List<JournalIdEntity>(journalId);

                    if (_journalId.Count > 0)
                    {
                        if (_journalId.Select(x => x.JournalId).FirstOrDefault() != null && EventOpenDocumentViewer != null)
                        {
                            EventOpenDocumentViewer(_docNumber);
                            return;
                        }
                    }                        
                }
            }
            catch (Exception ex)
            {
                // A failed journal lookup shows the error and stops; the customer picker is not
                // opened.
                ErrorDialog.ShowDialog(ex);
                return;
            }  

            if (EventOpenCustomerPickerForm != null)
            {
                // isRecordCall becomes true only when this method starts an adjustment. It is
                // passed to CalcContractPricing and decides whether the document is re-recorded at
                // the end.
                bool isRecordCall = false;
                var result = EventOpenCustomerPickerForm();

                if (result == false)
                    return;

                // When CustNameTemp equals the current CustName after the picker closes, nothing
                // else happens.
                if (CustName != CustNameTemp)
                {
                    // The confirmation text is formatted with the customer label. Answering No
                    // leaves the customer and all lines unchanged.
                    if (System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.CustomerChangingPricesMessage, SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        return;

                    // Once set, _isCustomerChanged stays true; nothing here clears it.
                    if (_isCustomerChanged == false)
                        _isCustomerChanged = true;

                    // The old name is kept in _oldCustomerName before CustName is replaced.
                    // _isOverDueMessage is set true here, whereas OpenSales sets it false.
                    _oldCustomerName = CustName;
                    CustName = CustNameTemp;
                    _isOverDueMessage = true;
                    // SetCustomer is awaited, so the customer's price list has loaded before the
                    // line re-pricing below starts.
                    await SetCustomer(false, false, false);
                    GetCustomerDescription();
                                                     
                    IsRecordEnabled = true;
                    IsContainerEnabled = true;

                    // A posted document that is not already being adjusted is put into adjustment
                    // first, so the re-priced lines can be recorded again.
                    if (IsAdjusting == false && IsPosted == true)
                    {
                        isRecordCall = true;
                        AdjustDocumentClick();
                    }

                    if (SalesEntities != null)
                    {
                        for (int i = 0; i < SalesEntities.Count(); i++)
                        {
                            var item = SalesEntities.ElementAt(i);

                            // An exception on one line leaves that line as far as it got, and the
                            // loop goes on to the next line.
                            try
                            {
                                if (!string.IsNullOrEmpty(item.Number))
                                {
                                    #region Get Inventory Price Information                                    

                                    // Price data is fetched for the new customer's price list at
                                    // the document date. A null result leaves the line's price as
                                    // it was.
                                    _invData = await _salesDB.GetInvInformation(item.Number, _customerPriceList, item.Number, DocumentDate);

                                    if (_invData != null)
                                    {
                                        // The selling price is used unless it is zero, or unless
                                        // zero prices are to be shown and nothing is available.
                                        // For example, Selling 20 with ShowZeroSellingPrice true
                                        // and SumAvailable 0 gives a price of 0.
                                        if (_invData.Selling != 0)
                                        {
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

                                    #endregion                                   

                                    #region ContractPricing

                                    // All discounts and contract cost-price flags are reset, so
                                    // discounts from the old customer are dropped. The after-edit
                                    // then recalculates the line, and the margin is read from the
                                    // result.
                                    item.DiscountPercentage = 0;
                                    item.OrigDiscountPercent = 0;
                                    item.IsCostPriceDefault = false;
                                    item.IsCostPriceOverride = false;
                                    item.CostPriceValue = 0;
                                    item.CostPriceTotal = 0;
                                    
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), i, false, false, true);
                                    item.MarginPercentage = GetLineMarginPercentage(i);

                                    #endregion

                                    // CalcContractPricing recalculates every line each time it
                                    // runs, so it runs once per numbered line. Being async void,
                                    // it is not awaited.
                                    CalcContractPricing(isRecordCall);

                                    // The Qty after-edit receives _isSNLotCancelled, which is then
                                    // cleared once all lines have been processed.
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), i, _isSNLotCancelled);
                                }
                            }
                            catch (Exception)
                            {

                            }                          
                        }
                    }

                    _isSNLotCancelled = false;                   

                    // Totals are recalculated once after all lines have been re-priced.
                    CalcTotals();

                    // The document is re-recorded only when this method started the adjustment and
                    // the sales type is credit note, POS sale, workshop invoice or invoice.
                    if (isRecordCall == true)
                    {
                        if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.POSRECORDSALE ||
                            _transactionType == ARSalesType.WorkshopInvoice || _transactionType == ARSalesType.Invoice)                       
                        {
                            FileRecordClick();
                        }                     
                    }
                }
            }
        }

        /// <summary>
        /// An empty CustName returns at once. Callers do not await this async void method, so
        /// _customerName can be set after they have moved on. A failed lookup shows an error dialog
        /// and leaves _customerName unchanged.
        /// </summary>
        public async void GetCustomerDescription()
        {
            if (string.IsNullOrEmpty(CustName))
                return;

            try
            {
                _customerName = await _commonAccessDB.GetCustomerDescription(CustName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns the margin of one row as a percentage of its amount, rounded to 2 places. Rows
        /// whose type is not inventory, GL account or serial/lot get 100. An empty grid, or a zero
        /// or negative amount, gives 0.
        /// </summary>
        public decimal GetLineMarginPercentage(int row)
        {
            decimal amount = 0;
            decimal cost;
            decimal qty;
            decimal marginPercent = 0;

            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                // only for percentage fields
                if (SalesEntities.ElementAt(row).Type != (int)LineType.InventoryItem && SalesEntities.ElementAt(row).Type != (int)LineType.GLAccount && SalesEntities.ElementAt(row).Type != (int)LineType.SerialLotItem)
                {
                    return 100;
                }

                // With taxes set up and a tax object on the row, the tax line's subtotal is used
                // as the amount; otherwise the row's Amount is used. This overwrites the shared
                // _taxLine field that CalcContractPricing also rebuilds.
                if ((TaxCodes.TaxNotSetup == false) && (SalesEntities.ElementAt(row).TaxObject != null))
                {
                    _taxLine = (clTaxLine)SalesEntities.ElementAt(row).TaxObject;
                    amount = _taxLine.ReturnSubTotal();
                }
                else
                {
                    amount = SalesEntities.ElementAt(row).Amount;
                }

                // The amount is converted by ExchangeValue and the quantity's sign is dropped. For
                // example, amount 200, rate 1, cost 30 and Qty -4 give (200 - 120) / 200 * 100 =
                // 40.00.
                amount *= ExchangeValue;
                cost = SalesEntities.ElementAt(row).Cost;
                qty = Math.Abs(SalesEntities.ElementAt(row).Qty);

                if (amount > 0)
                {   
                    marginPercent = (amount - (cost * qty)) / amount * 100;                 
                }
            }

            return Math.Round(marginPercent, 2);
        }

        /// <summary>
        /// Works in two passes over the grid. The first stores each eligible line's cost-price
        /// total and sums them for the document. The second asks the contract price for each line's
        /// mark against that sum and applies it as the line's discount.
        /// </summary>
        public async void CalcContractPricing(bool isInvokeRecord = false)
        {
            try
            {
                decimal multiplier = 0;
                decimal costPriceTotal = 0;
                decimal contractMark = 0;

                // Returns without changes when totals are suppressed or when _isDocumentLine is
                // set.
                if (_isDontCalcTotals == true)
                {
                    return;
                }

                if (_isDocumentLine == true)
                {                   
                    return;
                }

                // no Contract Pricing setup
                if (_contractPriceList != null && _contractPriceList.Count == 0)
                {
                    // Only an empty list counts as no setup; a null _contractPriceList goes on to
                    // the full calculation. Only lines flagged IsCostPriceDefault are reset, so
                    // discounts entered by hand stay.
                    if (SalesEntities != null)
                    {
                        for (int row = 0; row < SalesEntities.Count(); row++)
                        {
                            SalesEntity temp = SalesEntities.ElementAt(row);

                            if (temp.IsCostPriceDefault == true)
                            {
                                temp.DiscountPercentage = 0;
                                temp.IsCostPriceDefault = false;
                                temp.IsCostPriceOverride = false;
                                temp.CostPriceValue = 0;
                                temp.CostPriceTotal = 0;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), row, false, false, true);
                            }
                        }
                    }
                    return;
                }

                if (SalesEntities != null)
                {
                    try
                    {
                        #region Calc Cost Price Total

                        foreach (var item in SalesEntities)
                        {
                            // A line is counted when it has a part number and either a non-zero
                            // LineNumber or a call made for recording.
                            if (!(string.IsNullOrEmpty(item.Number)) && (item.LineNumber != 0 || isInvokeRecord == true))
                            {
                                if (item.Type == (int)LineType.InventoryItem || item.Type == (int)LineType.SerialLotItem)
                                {
                                    // For inventory and serial/lot lines the multiplier is the
                                    // line quantity. Other lines use StockQty.
                                    multiplier = item.Qty;
                                }
                                else
                                {
                                    multiplier = item.StockQty;
                                }

                                // The line value is price times multiplier rounded to 2 places,
                                // e.g. 9.99 × 3 = 29.97.
                                decimal temp = item.Price;
                                temp = Math.Round(temp * multiplier, 2);

                                decimal costPrice = temp;

                                // Tax is worked into the cost price only when taxes are set up and
                                // the line is not a discount-tax line.
                                if ((TaxCodes.TaxNotSetup == false) && (item.IsDiscountTAX == false))
                                {
                                    clTaxExemptions taxEx = new clTaxExemptions();

                                    // InteropHelper.TaxName caches tax names per part number. On a
                                    // miss, every name from the query is added to the exemptions
                                    // and the cache keeps the last one, e.g. names A then B store
                                    // B. A later cache hit adds only that stored name, and only
                                    // when it is non-empty.
                                    if (InteropHelper.TaxName.ContainsKey(item.Number))
                                    {
                                        if (InteropHelper.TaxName[item.Number] != string.Empty)
                                            taxEx.Add(InteropHelper.TaxName[item.Number]);
                                    }
                                    else
                                    {
                                        var taxInvnames = await _commonAccessDB.GetTaxInvName(item.Number);

                                        _taxNames = new List<string>(taxInvnames);
                                                                               
                                            InteropHelper.TaxName.Add(item.Number, string.Empty);

                                        foreach (var c in _taxNames)
                                        {
                                            
                                                taxEx.Add(c);
                                                InteropHelper.TaxName[item.Number] = c;
                                                
                                        }
                                    }

                                    // The tax line works from the line value. When it is valid,
                                    // temp becomes the total minus the tax, which is the
                                    // tax-exclusive amount.
                                    _taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxEx);
                                    _taxLine.InputTaxCode = item.TaxCode;
                                    _taxLine.InputLineAmount = temp;

                                    if (_taxLine.LineNotValid == false)
                                    {
                                        temp = _taxLine.ReturnTotal() - _taxLine.ReturnTotalTax();
                                    }

                                    // When contract pricing is not tax-exclusive and tax is
                                    // included, the cost price is the tax line's total. When it is
                                    // tax-exclusive, tax is included and the line is valid, the
                                    // cost price is the exclusive amount. Otherwise the rounded
                                    // line value is kept.
                                    if (_contractPrice.ApplyTaxExcl() == false)
                                    {
                                        if (_taxLine.ReturnTaxIncluded() == true)
                                        {
                                            if (_taxLine.LineNotValid == false)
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
                                        if (_taxLine.ReturnTaxIncluded() == true && _taxLine.LineNotValid == false)
                                        {
                                            costPrice = temp;
                                        }                                   
                                    }                                    
                                }

                                // Each line keeps its own cost-price total, and costPriceTotal
                                // sums them for the document.
                                item.CostPriceTotal = costPrice;
                                costPriceTotal += costPrice;
                            }
                        }

                        #endregion

                        for (int row = 0; row < SalesEntities.Count(); row++)
                        {
                            var item1 = SalesEntities.ElementAt(row);

                            if (!(string.IsNullOrEmpty(item1.Number)) && (item1.LineNumber != 0 || isInvokeRecord == true))
                            {
                                // The document-wide total, not the line's own total, is passed
                                // with each part number to get the contract mark.
                                contractMark = _contractPrice.ApplyContractPricing(item1.Number, costPriceTotal);

                                if (contractMark > 0)
                                {
                                    // A positive mark replaces the discount when the line is not
                                    // overridden, or when its discount still equals
                                    // CostPriceValue. For example, an overridden line with
                                    // discount 5 and CostPriceValue 5 still takes a mark of 10.
                                    if (item1.IsCostPriceOverride == false || item1.DiscountPercentage == item1.CostPriceValue)
                                    {
                                        item1.IsCostPriceDefault = true;
                                        item1.DiscountPercentage = contractMark;
                                        item1.CostPriceValue = contractMark;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), row, false, false, true);
                                    }
                                }
                                else
                                {
                                    // With no mark, the original discount comes back only when the
                                    // line is not overridden and its discount still equals the
                                    // contract value it was given.
                                    if (item1.IsCostPriceOverride == false && item1.DiscountPercentage == item1.CostPriceValue)
                                    {
                                        item1.IsCostPriceDefault = false;
                                        item1.DiscountPercentage = item1.OrigDiscountPercent;
                                        item1.CostPriceValue = item1.OrigDiscountPercent;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage), row, false, false, true);
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Errors from either pass show a dialog; lines already updated keep their
                        // new values.
                        ErrorDialog.ShowDialog(ex);
                    }
                }
            }
            catch (Exception ex)
            {
                // Catches errors raised outside the two passes, such as in the empty-list reset,
                // and shows them the same way.
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
