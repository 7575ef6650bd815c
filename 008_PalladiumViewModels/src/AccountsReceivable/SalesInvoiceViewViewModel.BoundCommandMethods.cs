/*
 * Command handlers for the sales invoice screen, called through binding or from the view, that
 * load delivery advices for conversion, reprice lines when the document date changes, fill grid
 * rows from the inventory picker, and build the delivery cost and buyout cost dialogs. The view
 * supplies each dialog through an Event* delegate, and most handlers do nothing when that delegate
 * is null. Every path works on the shared SalesEntities grid collection, and edits are pushed
 * through GridAfterEdit as if the user had typed them. CalcTotals recomputes the totals
 * afterwards. Fields such as _deliveryCostList and _isBuyoutItemSelected carry results from one
 * handler to later ones, so the delivery cost dialog reuses a list that OpenDocument stored.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        // method accessible thru binding
        public async void OpenDocument()
        {
            // Only sales and credit pickups can open a delivery advice here; any other transaction
            // type leaves the command with no effect.
            if (_transactionType == ARSalesType.Sale || _transactionType == ARSalesType.CreditPickup)
            {
                // For a normal open, the form is cleared before the picker is shown. If ClearForm
                // returns false the command stops, so nothing is loaded over an uncleared record.
                if (!IsLaunchConvertDeliveryAdvice)
                {
                    //-->Make sure a undeleted [Blank] recordis loaded here before launching open form
                    if (!await ClearForm(false))
                    {
                        // Stopping here also means the picker is never shown.
                        return;
                    }
                }

                //-->Hook up to Sales Doc Picker module
                if (this.EventOpenSalesDocPickerForm != null)
                {
                    // The picker is built with the current picker date range; its positional flags
                    // and empty strings are passed as they stand and are read only by the picker.
                    var entity = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Sales, PickerStartDate, PickerEndDate, true, true, false, "", this.IsSPLineLevel, "", "", false, false);

                    // When converting, the customer name is copied from the picker before the
                    // picker form has been shown.
                    if (IsLaunchConvertDeliveryAdvice)
                    {
                        CustName = entity.PickedCustName;
                    }

                    // A false result from the view ends the command and clears the conversion
                    // flag, so a later open starts as a normal open again.
                    if (!this.EventOpenSalesDocPickerForm(entity))
                    {
                        // Without this reset, the next OpenDocument would skip the first ClearForm
                        // and take the conversion path.
                        this.IsLaunchConvertDeliveryAdvice = false;
                        return;
                    }

                    //-->Make sure a undeleted [Blank] record is loaded here before launching open form
                    if (IsLaunchConvertDeliveryAdvice)
                    {                        
                        // When converting, the clear happens only after a document has been
                        // picked, so cancelling the picker leaves the current form untouched.
                        if (!await ClearForm(false))
                        {
                            return;
                        }
                    }

                    // A single picked number loads one delivery advice. Otherwise the checked
                    // documents are loaded together as a comma separated list.
                    if (PickedDocumentNumber.Length > 0)
                    {
                        // Loads the single picked delivery advice into SalesEntities.
                        this.LoadDAForConversion(PickedDocumentNumber);
                        // The loaded lines are passed to CommonFunctions.RemoveDeliveryCostLines
                        // and the result is kept in _deliveryCostList. CalculateDeliveryCost shows
                        // this list instead of rebuilding one from rates whenever it is non-empty.
                        _deliveryCostList = CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList()).ToList();
                        // The null check comes after SalesEntities.ToList() on the line above, so
                        // it only guards CalcTotals.
                        if (this.SalesEntities != null)
                        {
                            try
                            {
                                // Any exception from CalcTotals is swallowed, so a load that
                                // succeeded is kept even if the totals fail.
                                CalcTotals();
                            }
                            catch
                            {
                            }
                        }
                    }
                    else
                    {
                        // Builds a comma separated list of the checked document numbers. For
                        // example, checked SO1 and SO2 give "SO1,SO2", and an empty check list
                        // gives an empty string.
                        var multipleSOs = string.Empty;
                        foreach (var SO in SalesDocumentChkList)
                        {
                            if (multipleSOs.Length == 0)
                            {
                                // The first number is taken as it is, so the list has no leading
                                // comma.
                                multipleSOs = SO.DocumentNumber;
                            }
                            else
                            {
                                multipleSOs += "," + SO.DocumentNumber;
                            }
                        }
                        // Marks the record as made from several delivery advices before they are
                        // loaded.
                        _isMultipleDeliveryAdvice = true;
                        // All checked documents are loaded in a single call using the joined list.
                        this.LoadMultipleDAsForConversion(multipleSOs);
                        // The same delivery cost list capture as in the single-document path.
                        _deliveryCostList = CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList()).ToList();
                        if (this.SalesEntities != null)
                        {
                            try
                            {
                                CalcTotals();
                            }
                            catch
                            {
                            }
                        }
                    }

                    // GridContainsBuyout also refreshes the buyout line count. The buyout cost
                    // button is enabled only when the record is editable and has at least one
                    // buyout line.
                    if (GridContainsBuyout() && IsRecordEnabled == true)
                    {
                        IsBuyoutCostEnabled = true;
                        // This flag is read and then cleared by PopulateResultsToGrid to refresh
                        // the buyout cost button.
                        _isBuyoutItemSelected = true;
                    }
                    else
                    {
                        _isBuyoutItemSelected = false;
                    }
                    // After a document has been loaded, the reference field can be edited again.
                    IsReferenceReadOnly = false;
                }
            }
        }

        /// <summary>
        /// Returns true when any grid line has the buyout type, and stores in _buyoutItemSelected
        /// how many such lines there are. A null or empty grid returns false with a count of 0.
        /// </summary>
        public bool GridContainsBuyout()
        {
            bool buyout = false;
            // The count is reset on every call, so it always reflects the current grid and never
            // builds up across calls.
            _buyoutItemSelected = 0;
            if (SalesEntities != null)
            {   
                if (SalesEntities.Count > 0)
                {
                    foreach (var item in SalesEntities)
                    {
                        if (item.Type == (int)SalesTransType.Buyout)
                        {
                            buyout = true;
                            _buyoutItemSelected++;
                        }
                    }
                }
            }
            return buyout;
        }

        // method accessible thru binding
        async public void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            //-->Hook up to Inventory Picker module; the view opens the picker and populates the row
            //   through PopulateResultsToGrid, as on the sales screen
            if (this.EventOpenInventoryPickerForm != null)
            {
                // AutoSearch is set before the view event runs, so the picker can start with the
                // typed text. PopulateResultsToGrid clears it again.
                AutoSearch = searchText;
                this.EventOpenInventoryPickerForm(row, fieldName);
            }
        }
        
        public void CellValueChanged()
        { 
            //-->Retrieve the current cell index on the column, then
            //-->trigger the cell after edit event that will perform necessary updates
            //   and validations
            if (this.EventGetIndexOfCell != null)
            {
                // The handler runs before FieldName and SelectedRowIndex are read below. Without a
                // handler, GridAfterEdit runs with whatever values those properties already hold.
                this.EventGetIndexOfCell();
            }

            // Runs the shared after-edit processing for the edited cell.
            this.GridAfterEdit(this.FieldName, SelectedRowIndex);
        }

        // method accessible thru binding
        public void OpenAccountBalance()
        {
            if (this.EventOpenAccountBalance != null)
            {
                // Each of these Open* commands passes only the customer name to the view, which
                // shows the related screen.
                this.EventOpenAccountBalance(CustName);
            }
        }

        // method accessible thru binding
        public void OpenOrders()
        {
            if (this.EventOpenOrders != null)
            {
                this.EventOpenOrders(CustName);
            }
        }

        // method accessible thru binding
        public void OpenQuotes()
        {
            if (this.EventOpenQuotes != null)
            {
                this.EventOpenQuotes(CustName);
            }
        }

        // method accessible thru binding
        public void OpenAvailableCredit()
        {
            if (this.EventOpenAvailableCredit != null)
            {
                var creditInfoComputed = new CreditInfoViewModel();
                // Only the credit limit is formatted here, using the customer currency. The
                // balance, open orders and available credit are passed as the text already shown
                // on screen, together with the temporary limit flag and its expiry date.
                creditInfoComputed.LoadCreditInfo(CreditInfoModuleType.SalesControl, CustName, HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, CustomerCurrencyCode), AccountBalanceText, OpenOrdersText, CreditAvailableText, _isTemporaryLimitSet, _creditLimitExpiryDate);

                this.EventOpenAvailableCredit(creditInfoComputed);
            }
        }

        // method accessible thru binding
        async public void DocDateChanged()
        {
            // Posted documents keep their prices and dates when the date changes.
            if (this.IsPosted == true)
            {
                return;
            }

            try
            {                
                // The earliest allowed required date comes from the system settings, not from the
                // document.
                MinRequiredDate = Settings.mSysVariables.dteEarliestAllowed;
                // The default required date is the document date plus the ReqRec day count. For
                // example, a document dated the 10th with ReqRec 5 gives the 15th.
                RequiredDatePicker = DocumentDate.AddDays(_defaultOptions.ReqRec);

                string itemNumber;
                decimal lineAmount;
                if (SalesEntities != null)
                {
                    for (int row = 0; row < SalesEntities.Count; row++)
                    {
                        // Only rows with LineNumber 0 and an item number are repriced; other rows
                        // keep their price.
                        if (SalesEntities.ElementAt(row).LineNumber == 0 && !string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                        {
                            itemNumber = SalesEntities.ElementAt(row).Number;
                            try
                            {
                                // The price lookup receives the document date as a string made by
                                // Convert.ToString, together with the customer's price list.
                                lineAmount = await GetPricebyDocDate(itemNumber, Convert.ToString(this.DocumentDate), this._customerPriceList);
                                // A zero result keeps the existing price rather than clearing it.
                                if (lineAmount != 0.0m)
                                {
                                    SalesEntities.ElementAt(row).Price = lineAmount;
                                }
                            }
                            catch
                            {
                                // A failed lookup sets the price to 0 for that row only, and the
                                // loop goes on to the next row.
                                SalesEntities.ElementAt(row).Price = 0;
                            }
                            
                            // Credits store a negative amount. For example, a price of 12.50 gives
                            // an amount of -12.50 on a credit return, and 12.50 on a sale.
                            if (_transactionType == ARSalesType.CreditPickup || _transactionType == ARSalesType.CreditReturn)
                            {
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price * -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price;
                            }
                            // Replays a quantity edit on the row so the line totals and follow-on
                            // logic are recomputed with the new price.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), row);
                        }
                    }
                }

                // Contract prices are reloaded for the new date and applied to the grid, except on
                // free-hand quotes.
                if (IsSalesFreeHandQuotes == false)
                {
                    //-->Read customer's Contract Pricing
                    //   then update Item Price(s) on existing grid
                    var contractPrices = await this._commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);
                    // The list is replaced, not merged, before CalcContractPricing reads it.
                    this._contractPriceList = new List<ContractPriceEntity>(contractPrices);
                    this.CalcContractPricing();
                }

                //-->Read Trade Discount Matrix; Applicable only if Matrix code is used and available 
                if (_isMatrixType)
                {
                    // Trade discounts depend on the date as well, so they are reloaded only when a
                    // matrix code is in use.
                    var tradeDiscounts = await this._commonAccessDB.GetTradeDiscounts(_matrixType, DocumentDate);
                    _tradeDiscountList = new List<TradeDiscountsEntity>(tradeDiscounts);
                }
       
            }
            catch
            {
                //---Do nothing---
            }
            finally
            {
                // Totals are recalculated even when any earlier step threw, because the catch
                // above swallows all errors.
                CalcTotals();
            }
        }
        
        // method accessible thru binding
        public void PrintData()
        {

        }

        // method accessible thru binding
        public void PreviewData()
        {

        }

        // method accessible thru binding
        public void Email()
        {

        }

        /// <summary>
        /// Builds the delivery cost lines for the selected delivery method, shows them in the
        /// delivery cost dialog, and keeps the result if the dialog accepts it. Rate rows are
        /// grouped while they are read. Consecutive rows with the same part, billing method,
        /// minimum charge and tax code add into one cost, and each group is charged at least its
        /// MinCharge.
        /// </summary>
        async private void CalculateDeliveryCost()
        {
            // Does nothing unless delivery methods are shown and one is selected.
            if (this.IsDeliveryMethodVisible && this.SelectedDeliveryMethod != null)
            {
                // An empty entity marks the current group. Its null PartNumber stops a flush
                // before the first rate row has been read.
                DisplayDeliveryMethodRateServicesAndBillingEntity delMethodEntityTemp = new DisplayDeliveryMethodRateServicesAndBillingEntity();                
                decimal deliveryCost = new decimal();
                DeliveryCostsViewModel deliveryCostsViewModel = new DeliveryCostsViewModel();
                // The pallet data is fetched on every call and used for both quantity sums below.
                IEnumerable<InvEntity> invPalletData = await _salesDB.GetPallet();
                // Sums the Qty of grid lines whose item is flagged as a pallet. For example, lines
                // of 2 pallets and 5 cartons give 2 here.
                var palletItems = SalesEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet == true)).Sum(s => s.Qty);
                // Sums the Qty of every grid line whose item appears in the pallet data, flagged
                // or not. The same example gives 7.
                var totalOrdersUnits = SalesEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);
                // The distance is looked up for this customer and delivery method, and is used
                // only by distance-billed rate rows.
                var distance = await _salesDB.GetDistance(CustName, SelectedDeliveryMethod);                

                // Costs are computed from rates only when no list was kept from an earlier dialog
                // or from a loaded delivery advice. Otherwise the kept list is shown again.
                if (_deliveryCostList == null || _deliveryCostList.Count == 0)
                {
                    try
                    { 
                        // Rows are grouped only when they arrive next to each other, so the order
                        // in which they are returned decides the grouping.
                        var deliveryCostList = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod));
                        if (deliveryCostList != null)
                        {
                            deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();

                            foreach (var delMethodEntityCurrent in deliveryCostList)
                            {
                                try
                                {
                                    // A change in any of the four key fields closes the group that
                                    // came before.
                                    if (delMethodEntityTemp.PartNumber != delMethodEntityCurrent.PartNumber || delMethodEntityTemp.BillingMethods != delMethodEntityCurrent.BillingMethods
                                       || delMethodEntityTemp.MinCharge != delMethodEntityCurrent.MinCharge || delMethodEntityTemp.TaxCode != delMethodEntityCurrent.TaxCode)
                                    {
                                        // On the first row the marker has no part number, so
                                        // nothing is flushed.
                                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                                        {                                        
                                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity()
                                            {
                                                IsInclude = true,
                                                PartNumber = delMethodEntityTemp.PartNumber,
                                                PartDescription = delMethodEntityTemp.Description,
                                                BillingMethod = delMethodEntityTemp.BillingMethods,
                                                DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge,
                                                TaxCode = delMethodEntityTemp.TaxCode
                                            });
                                        }

                                        //--> Reset the delivery cost
                                        deliveryCost = new decimal();
                                    }

                                    // The current row becomes the group marker, and its amount is
                                    // added after any reset above.
                                    delMethodEntityTemp = delMethodEntityCurrent;
                                    // Each billing method picks its own measure. Rows whose
                                    // measure falls outside the inclusive From to To range add
                                    // nothing.
                                    switch ((DeliveryCostBillingMethodEnum)delMethodEntityTemp.BillingMethods)
                                    {
                                        case DeliveryCostBillingMethodEnum.Flat:
                                            deliveryCost += delMethodEntityTemp.Amount;
                                            break;
                                        case DeliveryCostBillingMethodEnum.Weight:
                                            // With rate type Flat the Amount is added once. With
                                            // PerUnit it is multiplied by the measure. Any other
                                            // rate type adds 0. For example, weight 120 in a 100
                                            // to 200 band at 0.5 per unit adds 60.
                                            if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * Weight : 0;
                                            }                                                
                                            break;
                                        case DeliveryCostBillingMethodEnum.Volume:
                                            if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                 delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * Volumetric : 0;
                                            }                                               
                                            break;
                                        case DeliveryCostBillingMethodEnum.GreaterofVolumeWeight:
                                            // Charges on whichever of volume and weight is larger.
                                            // When they are equal, volume is used.
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                    delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * Volumetric : 0;
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                    delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * Weight : 0;
                                                }
                                            }                                               
                                            break;
                                        case DeliveryCostBillingMethodEnum.NoofItems:
                                            // Uses the unit total of grid lines found in the
                                            // pallet data.
                                            if (totalOrdersUnits >= delMethodEntityTemp.From && totalOrdersUnits <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                    delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * totalOrdersUnits : 0;
                                            }                                                
                                            break;
                                        case DeliveryCostBillingMethodEnum.Distance:
                                            if (distance >= delMethodEntityTemp.From && distance <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                    delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * distance : 0;
                                            }                                                
                                            break;
                                        case DeliveryCostBillingMethodEnum.NoofPallet:
                                            // An order with no pallet quantity adds no pallet
                                            // charge, even when the band starts at 0.
                                            if (palletItems != 0 && (palletItems >= delMethodEntityTemp.From && palletItems <= delMethodEntityTemp.To))
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.Flat ? delMethodEntityTemp.Amount :
                                                delMethodEntityTemp.DeliveryRateType == (int)DeliveryCostTypeEnum.PerUnit ? delMethodEntityTemp.Amount * palletItems : 0;
                                            }                                                
                                            break;
                                    }
                                }
                                catch (Exception)
                                {

                                }
                            }
                        }
                        // Flushes the last group, which the loop never closes. Example: rows A
                        // Flat 10 and A Flat 5 with MinCharge 20 form one line costing 20, because
                        // 15 is below the minimum.
                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                        {
                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity()
                            {
                                IsInclude = true,
                                PartNumber = delMethodEntityTemp.PartNumber,
                                PartDescription = delMethodEntityTemp.Description,
                                BillingMethod = delMethodEntityTemp.BillingMethods,
                                DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge,
                                TaxCode = delMethodEntityTemp.TaxCode
                            });
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failure while loading the rates is shown to the user, and the dialog
                        // still opens below.
                        ErrorDialog.ShowDialog(ex, false);
                    }                    
                }
                else
                {
                    // The dialog gets its own collection built from the kept list, so the kept
                    // list does not grow or shrink while the dialog is open.
                    deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>(_deliveryCostList);
                }

                try
                {
                    //--> Enable/disable the data in modal form
                    deliveryCostsViewModel.IsEnableData = IsRecordEnabled;
                    //--> Call the method to launch the delivery cost modal form and wait for the result            
                    if (this.EventOpenDeliveryCostForm(deliveryCostsViewModel))
                    {
                        //--> store the new list values to class object so that cost will be reassigned when user back to header tab at any stage                        
                        _deliveryCostList = deliveryCostsViewModel.DeliveryCostList.ToList();
                    }
                }
                catch (Exception)
                {

                }
                // Totals are recalculated whether or not the dialog was accepted.
                CalcTotals();
            }
        }        
        
        /// <summary>
        /// Fills BuyoutCostList from the buyout lines of the grid and opens the buyout cost dialog.
        /// When the dialog is accepted, the edited description, quantity and cost are written back
        /// to the matching lines and the margins are recomputed.
        /// </summary>
        public void BuyoutCost()
        {
            try
            {
                // The list is replaced first, so an empty grid leaves an empty list behind.
                BuyoutCostList = new List<BuyoutCostEntity>();
                
                if (SalesEntities == null || SalesEntities.Count == 0)
                {
                    return;
                }


                // The last grid row is skipped. The query is deferred, so the lookup further down
                // runs against the grid as it is at that time.
                var buyOutItems = SalesEntities.Take(SalesEntities.Count - 1).Where(s => s.Type == (int)SalesTransType.Buyout);

                foreach (var item in buyOutItems)
                {
                    // Index holds the grid line's LineNumber; it is used later to find the line
                    // again.
                    BuyoutCostList.Add(new BuyoutCostEntity()
                    {
                        Index = item.LineNumber,
                        PartNumber = item.Number,
                        Description = item.Description,
                        Quantity = item.Qty,
                        Cost = item.Cost,
                        ExtendedCost = item.Qty * item.Cost
                    });
                }

                // Edits are written back only when OpenBuyoutCost returns true.
                if (OpenBuyoutCost())
                {
                    foreach (var item in BuyoutCostList)
                    {
                        // Lines are matched by LineNumber, so two buyout lines with the same
                        // number would both map to the first one.
                        SalesEntity line = buyOutItems.Where(b => b.LineNumber == item.Index).FirstOrDefault();
                        line.Description = item.Description;
                        line.Qty = item.Quantity;
                        line.Cost = item.Cost;
                        // The margin is computed after the new cost has been set on the line.
                        line.MarginPercentage = GetLineMarginPercentage(item.Index);

                        // The row index passed here is the edited line's position in the grid.
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), SalesEntities.IndexOf(line));
                    }
                    
                    //--> Calc Header Margin
                    TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue);
                }
            }
            catch (Exception ex)
            {
                // Any error in the process is shown, and the lines keep whatever edits were
                // already applied.
                ErrorDialog.ShowDialog(ex);
            }
        }

        async public void GetWarehouseDetails(int row)
        {
            // A negative row means no row is selected.
            if (row < 0)
            {
                return;
            }
            //Choose the current ItemNumber and Warehouse and pass the details.
            string itemNumber = SalesEntities.ElementAt(row).Number;
            // Warehouse details need both a location and an item number; a row missing either
            // leaves WarehouseInfo unchanged.
            string warehouse = SalesEntities.ElementAt(row).Location;
            if (string.IsNullOrEmpty(warehouse) || string.IsNullOrEmpty(itemNumber))
            {
                return;
            }
            // The result is also kept in _getWarehouseDetails.
            _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(itemNumber, warehouse);
            // Fills the shared template with the location followed by available, allocated, on
            // hand, on order, transfer order and goods in transit quantities, in that order. A
            // null result clears the text.
            WarehouseInfo = _getWarehouseDetails != null
                ? string.Format(Palladium.Common.Shared.SystemVariables.WarehouseInformation, SalesEntities.ElementAt(row).Location, _getWarehouseDetails.Available, _getWarehouseDetails.Alloc,
                _getWarehouseDetails.OnHand, _getWarehouseDetails.OnOrder, _getWarehouseDetails.TransferOrder, _getWarehouseDetails.GoodsInTransit) : string.Empty;
        }

        /// <summary>
        /// Writes each picked inventory item into successive grid rows, starting at row. The offset
        /// grows only when a row actually received an item number, and each row is then run through
        /// GridAfterEdit for the item and again for its quantity.
        /// </summary>
        async public void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            // The offset from row to the grid row filled by the current picked item.
            int count = 0;
            // The value 1 is overwritten with the item's default sale quantity before it is ever
            // read.
            decimal quantity = 1;
            // Clears the search text that PickInventoryItem set.
            AutoSearch = string.Empty;
           
            foreach (var item in inventoryPickerViewModel.PickedInventoryList)
            {
                SalesEntity entity = SalesEntities.ElementAt(row + count);
                entity = new SalesEntity();

                SalesEntities.ElementAt(row + count).Number = item.PartNumber;
                SalesEntities.ElementAt(row + count).Description = item.Description;
                // Marks that the grid has had an entry.
                IsGridEntered = true;
                
                // The picked item's default sale quantity is also kept in _quantityUpsell for the
                // edits that follow.
                quantity = item.DefSaleQty;
                this._quantityUpsell = quantity;
                // Processes the item edit first without opening the dimension entry, since
                // dimensions are handled below.
                GridAfterEdit(fieldName, row + count, isBypassDimensionInvoke: true);

                if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row + count).Number) && entity.IsSerialDimension != true)
                {
                    // Credits use negative quantities. For example, a default of 3 becomes -3 on a
                    // credit return, while an already negative default is left as it is.
                    if (_transactionType == ARSalesType.CreditReturn || _transactionType == ARSalesType.CreditPickup)
                    {
                        if (quantity > 0)
                        {
                            quantity *= -1;
                        }
                    }

                    // A zero default becomes 1, or -1 on credits.
                    if (quantity == 0.0m)
                    {
                        if (_transactionType == ARSalesType.CreditReturn || _transactionType == ARSalesType.CreditPickup)
                        {
                            quantity = -1;
                        }
                        else
                        {
                            quantity = 1;
                        }
                    }

                    // True only when the absolute quantity is 1. For example, -1 and 1 give true,
                    // while 4 gives false and leaves the flag to the serial and lot cancel state
                    // below.
                    bool isCancelAssign = ((quantity < 0 ? quantity * -1 : quantity) == 1 ? true : false);

                    try
                    {
                        var dimensionProfile = _salesEntities.ElementAt(row).DimensionProfile;                       
                        // Items with a dimension profile get their dimensions loaded instead of
                        // the quantity being set here.
                        if (await _salesDB.GetDimensionProfile(dimensionProfile))
                        {
                            LoadDimensions(row);
                        }
                        else
                        {
                            // Buyout lines keep their quantity.
                            if (this.SalesEntities.ElementAt(row).Type != (int)SalesTransType.Buyout)
                            {
                                SalesEntities.ElementAt(row + count).Qty = quantity;
                            }
                        }                        
                    }
                    catch (Exception ex)
                    {
                        // If the dimension lookup throws, the quantity is still applied before the
                        // error is shown, so the row is left in the same state as when the item
                        // has no dimension profile.
                        if (this.SalesEntities.ElementAt(row).Type != (int)SalesTransType.Buyout)
                        {
                            SalesEntities.ElementAt(row + count).Qty = quantity;
                        }
                        ErrorDialog.ShowDialog(ex);
                    }

                    // If the quantity is not 1, the serial and lot cancel flag decides instead.
                    if (isCancelAssign == false)
                    {
                        isCancelAssign = this._isSNLotCancelled;
                    }

                    // Replays a quantity edit on the filled row and skips the sales order
                    // availability check.
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), row + count, isCancelAssign, isIgnoreSOItemAvail: true);

                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row + count).Number))
                    {
                        // A row whose item number was cleared during the edits is filled again by
                        // the next picked item.
                        count++;
                    }
                    
                    //--> Remove Empty Rows
                    int itemsCount = this.SalesEntities.Count;
                    // Walks backwards so removals do not shift indexes still to be visited. Every
                    // blank row is removed except the trailing entry row, which the next picked
                    // item fills.
                    for (int i = itemsCount - 2; i >= 0; i--)
                    {
                        if (string.IsNullOrEmpty(this.SalesEntities.ElementAt(i).Number))
                        {
                            this.SalesEntities.Remove(this.SalesEntities.ElementAt(i));    
                        }                        
                    }

                    // Reset for each item, so one item's serial or lot cancel does not carry over
                    // to the next.
                    _isSNLotCancelled = false;

                    if (_isBuyoutItemSelected)
                    {
                        // Refreshes the buyout cost button once after the flag set in
                        // OpenDocument, then clears the flag so later items do not refresh it
                        // again.
                        EnableDisableBOCostBtn();
                        _isBuyoutItemSelected = false;
                    }
                }
            }
        }

        /// <summary>
        /// Returns whether a serial or lot row may be changed. Non-serial items and records that
        /// are not adjusting inventory are always allowed. Otherwise a row holding any serial entry
        /// of type 0 with a last document number is refused, and the message is shown to the user.
        /// </summary>
        public bool AllowSerialLotRowChange(int row)
        {
            if (this.SalesEntities.ElementAt(row).IsInventorySerial == false)
            {
                //-->not a serial item, allow adj
                return true;
            }

            if (this.IsAdjustingInv == false)
            {
                //-->no adj, allow change
                return true;
            }

            //-->Disallow above case with adj rec, allow otherwise
            try
            {
                var userData = this.SalesEntities.ElementAt(row).UserData;
                if (userData != null)
                {
                    foreach (var item in userData)
                    {
                        if ((item.SerialLotType == 0) && (item.LastDoc.Length > 0))
                        {
                            // The exception is raised only so the catch below can show the message
                            // and return false.
                            throw new InvalidUserOperationException(ExceptionMessage.SerialItemNotChangedMesssage);
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

            #region For serial item with correct qty format, since TheQty and its Price value is validated earlier in this cycle, do the following... 
            #endregion
            #region If Line & Header Discount has enterd, computeTaxAmount.
            #endregion
            #region Contract pricing unless bypassed
            #endregion
            #region Manual redux edit flag
            #endregion
            #region if not _tradeBasedOnNetValue revert back the NetPercent with its Price
            #endregion
            #region Special Pricing Module
            #endregion
            #region DeliveryAdvice : LineDiscOveride
            #endregion
            #region Clean up isManualreduxEdit
            #endregion
            #region Cn But Sanity Check
                    #region handle serial or lot item
                    #endregion
            #endregion

        /// <summary>
        /// Passes the flag straight on to CheckContainer.
        /// </summary>
        public void CheckContainers(bool isContainer)
        {
            CheckContainer(isContainer);
        }
    }
}
