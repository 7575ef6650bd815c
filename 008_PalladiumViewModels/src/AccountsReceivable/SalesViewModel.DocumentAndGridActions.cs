/*
 * Handles document-level and grid actions for a sales document, all working on the shared
 * SalesEntities grid collection. Opening a quote or credit loads one or several delivery advices
 * for conversion through a picker, moves their delivery-cost lines into DeliveryCostList and
 * strips them from the grid. Date changes reprice unsaved rows, picked inventory fills grid rows,
 * and the delivery-cost dialog either reuses DeliveryCostList or builds it from rate bands. Views
 * take part through events that are checked for a subscriber before most invocations. Most paths
 * end with CalcTotals(false), and the flags _isBuyoutItemSelected, _isUpsellItemLoad and
 * _isSNLotCancelled carry state between these methods and GridAfterEdit.
 */
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Model;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Dynamic;
using System.Linq;
using DevExpress.Mvvm;
using System.Collections.ObjectModel;
using Palladium.ViewModels.HelperClasses;
using GrapeCity.ActiveReports.Preview.Controls;
using ActiveReport = GrapeCity.ActiveReports.SectionReport;

using System.ServiceModel;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Logic
        /// <summary>
        /// Loads picked delivery advices into the form for conversion. Nothing happens unless the
        /// form is a Quote or Credit and a view handles EventOpenSalesDocPickerForm.
        /// </summary>
        public async void OpenDocument()
        {
            if (!(_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.Credit))
                return;

            // The clear comes at different points depending on mode. In normal mode the form is
            // cleared before the picker opens. In convert mode it is cleared only after the picker
            // is confirmed. A false result from ClearForm stops the whole open.
            if (!IsLaunchConvertDeliveryAdvice)
            {
                bool canClear = await ClearForm(false, true);
                if (!canClear)
                    return;
            }

            if (EventOpenSalesDocPickerForm != null)
            {
                SalesDocPickerViewModel salesDocPickerVM = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Pickings, PickerStartDate, PickerEndDate, true, true, false, "", IsSPLineLevel,"", "", false, false);

                if (IsLaunchConvertDeliveryAdvice)
                {
                    CustName = salesDocPickerVM.PickedCustName;
                }

                // A false result from the picker means it was cancelled. The convert flag is reset
                // so the next open clears the form first again.
                if (!EventOpenSalesDocPickerForm.Invoke(salesDocPickerVM))
                {
                    IsLaunchConvertDeliveryAdvice = false;
                    return;
                }

                // Because the clear is deferred in convert mode, cancelling the picker leaves the
                // current form untouched.
                if (IsLaunchConvertDeliveryAdvice)
                {
                    bool canClear = await ClearForm(false, true);
                    if (!canClear)
                        return;
                }

                // A non-empty PickedDocumentNumber selects the single-document load. Otherwise
                // every checked entry in SalesDocumentChkList is loaded together.
                if (PickedDocumentNumber.Length > 0)
                {
                    LoadDAForConversion(PickedDocumentNumber);
                    // Delivery-cost lines are copied out of the loaded rows into DeliveryCostList
                    // before the loop below deletes the IsCostDel rows from the grid.
                    DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));

                    if (SalesEntities != null)
                    {
                        // Walking backwards keeps indexes of rows not yet visited stable as
                        // RemoveAt shifts later rows. Example: with four rows where rows 1 and 2
                        // are cost lines, visiting 3, 2, 1, 0 removes row 2 and then row 1 without
                        // skipping either.
                        for (int x = SalesEntities.Count() - 1; x >= 0; x--)
                        {
                            // An exception on one row is swallowed so the remaining rows are still
                            // checked.
                            try
                            {
                                if (SalesEntities.ElementAt(x).IsCostDel)
                                {
                                    SalesEntities.RemoveAt(x);
                                }
                            }
                            catch (Exception)
                            {

                            }

                        }
                    }


                    if (SalesEntities != null)
                    {
                        try
                        {
                            // Totals are recalculated once the cost lines are gone, and any
                            // failure there is ignored.
                            CalcTotals(false);
                        }
                        catch { }
                    }
                }
                else
                {
                    // Builds a comma-separated list from each checked entry's DocumentNumber,
                    // e.g. two entries A and B give A,B. An empty checked list leaves the
                    // string empty.
                    string docNumber = string.Empty;
                    foreach (SalesDocPartialEntity sde in SalesDocumentChkList)
                    {
                        if (docNumber.Length == 0)
                            docNumber = sde.DocumentNumber;
                        else
                            docNumber = docNumber + "," + sde.DocumentNumber;
                    }

                    // Marks the form as holding several delivery advices before they are loaded.
                    _isMultipleDeliveryAdvice = true;
                    LoadMultipleDAsForConversion(docNumber);
                    DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));

                    // Same backward removal of IsCostDel rows as in the single-document branch.
                    if (SalesEntities != null)
                    {
                        for (int x = SalesEntities.Count() - 1; x >= 0; x--)
                        {
                            try
                            {
                                if (SalesEntities.ElementAt(x).IsCostDel)
                                {
                                    SalesEntities.RemoveAt(x);
                                }
                            }
                            catch (Exception)
                            {

                            }

                        }
                    }

                    if (SalesEntities != null)
                    {
                        try
                        {
                            CalcTotals(false);
                        }
                        catch { }
                    }
                }
                // GridContainsBuyout also refreshes the _buyoutItemSelected count. The buyout cost
                // button is enabled only when the grid has a buyout row and the record is
                // editable.
                if(GridContainsBuyout() && IsRecordEnabled)
                {
                    IsBuyoutCostEnabled = true;
                    _isBuyoutItemSelected = true;
                }
                else
                {
                    _isBuyoutItemSelected = false;
                }
                IsReferenceReadOnly = false;
            }
        }

        /// <summary>
        /// Counts BuyOut rows into _buyoutItemSelected and reports whether there are any. The count
        /// is reset to zero first, so a null or empty grid gives 0 and false. Example: three rows
        /// with two buyouts give 2 and true.
        /// </summary>
        public bool GridContainsBuyout()
        {
            bool isContainBuyout = false;
            _buyoutItemSelected = 0;
            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                foreach(SalesEntity se in SalesEntities)
                {
                    if(se.Type == (int)CommonEnum.TypeOfItem.BuyOut)
                    {
                        isContainBuyout = true;
                        _buyoutItemSelected += 1;
                    }
                }
            }
            return isContainBuyout;     
        }

        /// <summary>
        /// EventGetIndexOfCell is raised before GridAfterEdit reads FieldName and SelectedRowIndex,
        /// so whatever the subscriber sets on them is used for the edit.
        /// </summary>
        public void CellValueChanged()
        {
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            GridAfterEdit(FieldName, SelectedRowIndex, false, false, false, false, false, false, false, false);
        }
        /// <summary>
        /// This method and the two after it pass the current CustName to a view event and do
        /// nothing when no view subscribes.
        /// </summary>
        public void OpenAccountBalance()
        {
            if (EventOpenAccountBalance != null)
            {
                EventOpenAccountBalance(CustName);
            }
        }
        public void OpenOrders()
        {
            if (EventOpenOrders != null)
            {
                EventOpenOrders(CustName);
            }
        }
        public void OpenQuotes()
        {
            if (EventOpenQuotes != null)
            {
                EventOpenQuotes(CustName);
            }
        }
        /// <summary>
        /// Formats the credit limit in the customer's currency and hands it, with the balance,
        /// open-orders and available-credit texts and any temporary limit expiry, to a credit info
        /// view model.
        /// </summary>
        public void OpenAvailableCredit()
        {
            if (EventOpenAvailableCredit != null)
            {
                CreditInfoViewModel creditInfoVM = new CreditInfoViewModel();
                creditInfoVM.LoadCreditInfo(CreditInfoModuleType.Order, CustName,
                    CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, CustomerCurrencyCode), AccountBalanceText,
                    OpenOrdersText, CreditAvailableText, _isTemporaryLimitSet, _creditLimitExpiryDate);
                EventOpenAvailableCredit(creditInfoVM);
            }
        }

        /// <summary>
        /// Reprices the unsaved grid rows and reloads contract pricing after the document date
        /// changes. Posted documents are left alone.
        /// </summary>
        public async void DocDateChanged()
        {
            if (IsPosted)
                return;

            try
            {
                MinRequiredDate = mSysVariables.dteEarliestAllowed;
                // The default required date is the document date plus DefaultOptions.ReqRec days,
                // so a ReqRec of 7 gives a date seven days later.
                RequiredDatePicker = DocumentDate.AddDays(DefaultOptions.ReqRec);

                if (SalesEntities != null)
                    for (int row = 0; row < SalesEntities.Count; row++)
                    {
                        // Only rows whose LineNumber is 0 and that have an item number are
                        // repriced.
                        if (SalesEntities.ElementAt(row).LineNumber == 0 && !String.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                        {
                            string number = SalesEntities.ElementAt(row).Number;

                            try
                            {
                                decimal price = await GetPricebyDocDate(number, Convert.ToString(DocumentDate), _customerPriceList);
                                // A looked-up price of zero keeps the row's existing price. A
                                // failed lookup sets the price to zero.
                                if (price != 0)
                                    SalesEntities.ElementAt(row).Price = price;
                            }
                            catch
                            {
                                SalesEntities.ElementAt(row).Price = 0;
                            }

                            // Amount is set to the price, negated for Credit and Return. Example:
                            // a price of 12.50 gives an Amount of -12.50 on a credit.
                            if (_transactionType == ARSalesType.Credit || _transactionType == ARSalesType.Return)
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price * -1;
                            else
                                SalesEntities.ElementAt(row).Amount = SalesEntities.ElementAt(row).Price;
                            // Re-runs the Qty edit for the row so the rest of the line is
                            // recomputed from the new price.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row, false, false, false, false, false, false, false, false);
                        }
                    }

                // Contract prices for the new date are reloaded and applied unless this is a
                // free-hand quote.
                if (!IsSalesFreeHandQuotes)
                {
                    IEnumerable<ContractPriceEntity> salesPriceEntity = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);

                    _contractPriceList = new List<ContractPriceEntity>(salesPriceEntity);
                    CalcContractPricing(false);
                }
                if (_isMatrixType)
                {
                    LoadTradeDiscountMatrixTypes();
                }
            }
            catch
            {
            }
            finally
            {
                // Totals are recalculated even when an earlier step threw, since every exception
                // above is swallowed.
                CalcTotals(false);
            }
        }

        /// <summary>
        /// Opens the delivery cost dialog for the selected delivery method. If DeliveryCostList
        /// already has entries, the dialog shows those. Otherwise the list is built from the
        /// method's rate-billing rows.
        /// </summary>
        private async void CalculateDeliveryCost()
        {
            if (IsDeliveryMethodVisible && SelectedDeliveryMethod != null)
            {
                DisplayDeliveryMethodRateServicesAndBillingEntity delMethodEntityTemp = new DisplayDeliveryMethodRateServicesAndBillingEntity();

                decimal deliveryCost = 0;
                DeliveryCostsViewModel deliveryCostsViewModel = new DeliveryCostsViewModel();

                IEnumerable<InvEntity> invPalletData = await _salesDB.GetPallet();
                // palletItems sums Qty over rows whose Number matches a pallet-flagged part.
                // totalOrdersUnits sums Qty over rows matching any part returned by GetPallet.
                decimal palletItems = SalesEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);

                decimal totalOrdersUnits = SalesEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);

                decimal distance = await _salesDB.GetDistance(CustName, SelectedDeliveryMethod);

                if(DeliveryCostList != null && DeliveryCostList.Count > 0)
                {
                    deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>(DeliveryCostList);
                }
                else
                {
                    try
                    {
                        IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> deliveryMethodRateBillingEntity = await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod);
                        if (deliveryMethodRateBillingEntity != null)
                        {
                            deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();

                            foreach (DisplayDeliveryMethodRateServicesAndBillingEntity ddmrsb in deliveryMethodRateBillingEntity)
                            {
                                try
                                {
                                    // The rate rows are processed as consecutive runs that share
                                    // PartNumber, BillingMethods, MinCharge and TaxCode. When the
                                    // key changes, the finished run is flushed as one entry whose
                                    // cost is its summed amount or MinCharge, whichever is larger.
                                    // Example: a run summing to 8 with MinCharge 10 is entered at
                                    // 10.
                                    if (delMethodEntityTemp.PartNumber != ddmrsb.PartNumber ||
                                        delMethodEntityTemp.BillingMethods != ddmrsb.BillingMethods ||
                                        delMethodEntityTemp.MinCharge != ddmrsb.MinCharge ||
                                        delMethodEntityTemp.TaxCode != ddmrsb.TaxCode)
                                    {
                                        // On the first row the temporary entity has no PartNumber,
                                        // so nothing is flushed.
                                        if (!String.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity() { IsInclude = true, PartNumber = delMethodEntityTemp.PartNumber, PartDescription = delMethodEntityTemp.Description, BillingMethod = delMethodEntityTemp.BillingMethods, DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge, TaxCode = delMethodEntityTemp.TaxCode });
                                        deliveryCost = 0;
                                    }

                                    delMethodEntityTemp = ddmrsb;

                                    // Within each band, a PerWeight rate type adds Amount once and
                                    // a PerUnit type adds Amount times the measured value; any
                                    // other type adds 0. Both band bounds are inclusive. Example:
                                    // PerUnit with Amount 2, Weight 15 and a band from 10 to 20
                                    // adds 30.
                                    switch ((DeliveryCostBillingMethodEnum)delMethodEntityTemp.BillingMethods)
                                    {
                                        case DeliveryCostBillingMethodEnum.Flat:
                                            deliveryCost = deliveryCost + (delMethodEntityTemp.Amount);
                                            break;
                                        case DeliveryCostBillingMethodEnum.Weight:
                                            if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * Weight : 0);
                                            }
                                            break;
                                        case DeliveryCostBillingMethodEnum.Volumetric:
                                            if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * Volumetric : 0);
                                            }
                                            break;
                                        // Highest rates on whichever of Volumetric and Weight is
                                        // larger, and a tie uses Volumetric.
                                        case DeliveryCostBillingMethodEnum.Highest:
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * Volumetric : 0);
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * Weight : 0);
                                                }
                                            }
                                            break;
                                        case DeliveryCostBillingMethodEnum.NumberOfUnits:
                                            if (totalOrdersUnits >= delMethodEntityTemp.From && totalOrdersUnits <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * totalOrdersUnits : 0);
                                            }
                                            break;
                                        case DeliveryCostBillingMethodEnum.DeliveryInKm:
                                            if (distance >= delMethodEntityTemp.From && distance <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * distance : 0);
                                            }
                                            break;
                                        case DeliveryCostBillingMethodEnum.DrumsOrPallets:
                                            // DrumsOrPallets requires palletItems to be non-zero,
                                            // so a band starting at 0 charges nothing when the
                                            // grid has no pallet items.
                                            if (palletItems != 0 && (palletItems >= delMethodEntityTemp.From && palletItems <= delMethodEntityTemp.To))
                                            {
                                                deliveryCost = deliveryCost + (delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerWeight ? delMethodEntityTemp.Amount : delMethodEntityTemp.DeliveryRateType == (int)DeliveryMethodRateType.PerUnit ? delMethodEntityTemp.Amount * palletItems : 0);
                                            }
                                            break;
                                        default:
                                            break;
                                    }
                                }
                                catch (Exception)
                                {

                                }

                            }

                        }

                        // Flushes the last run, which the loop leaves pending.
                        if (!String.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity() { IsInclude = true, PartNumber = delMethodEntityTemp.PartNumber, PartDescription = delMethodEntityTemp.Description, BillingMethod = delMethodEntityTemp.BillingMethods, DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge, TaxCode = delMethodEntityTemp.TaxCode });
                    }
                    catch (Exception ex)
                    {
                        // Load errors are shown, and the dialog still opens with whatever list was
                        // built.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }

                try
                {
                    deliveryCostsViewModel.IsEnableData = IsRecordEnabled;
                    // Accepting the dialog replaces DeliveryCostList with its edited list. Any
                    // other outcome keeps the previous list.
                    if (EventOpenDeliveryCostForm.Invoke(deliveryCostsViewModel))
                    {
                        DeliveryCostList = deliveryCostsViewModel.DeliveryCostList.ToList();
                    }
                }
                catch (Exception)
                {

                }


                CalcTotals(false);
            }
        }

        /// <summary>
        /// Shows stock levels for the row's item at its location. A negative row, or a missing
        /// number or location, returns without touching WarehouseInfo.
        /// </summary>
        public async void GetWarehouseDetails(int row)
        {
            if (row < 0)
                return;

            string number = SalesEntities.ElementAt(row).Number;
            string location = SalesEntities.ElementAt(row).Location;
            if (String.IsNullOrEmpty(location) || String.IsNullOrEmpty(number))
                return;

            _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(number, location);

            // The SystemVariables.WarehouseInfo template receives the location followed by seven
            // stock figures. Null details clear the text.
            WarehouseInfo = _getWarehouseDetails != null ? String.Format(SystemVariables.WarehouseInfo,
                SalesEntities.ElementAt(row).Location,
                _getWarehouseDetails.Available,
                _getWarehouseDetails.Alloc,
                _getWarehouseDetails.OnHand,
                _getWarehouseDetails.OnOrder,
                _getWarehouseDetails.Manuf,
                _getWarehouseDetails.TransferOrder
                , _getWarehouseDetails.GoodsInTransit) : string.Empty;
        }

        /// <summary>
        /// Writes each item picked in the inventory picker into the grid starting at row, replacing
        /// that row with a new SalesEntity. GridAfterEdit then runs with _isUpsellItemLoad set and
        /// _quantityUpsell holding the item's default sale quantity.
        /// </summary>
        public async void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            AutoSearch = string.Empty;
            decimal quantity = 1;
            bool isCancelAssign = false;
            var selected = inventoryPickerViewModel.PickedInventoryList.Count;

            foreach (InventoryEntity ie in inventoryPickerViewModel.PickedInventoryList)
            {
                SalesEntities[row] = new SalesEntity();

                SalesEntities.ElementAt(row).Number = ie.PartNumber;
                SalesEntities.ElementAt(row).Description = ie.Description;

                IsGridEntered = true;
                quantity = ie.DefSaleQty;

                _quantityUpsell = quantity;
                _isUpsellItemLoad = true;
                GridAfterEdit(fieldName, row, false, false, false, false, true, false, false, false);
                _isUpsellItemLoad = false;

                if (!String.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                {

                    // Rows with IsSerialDimension skip the quantity step below entirely.
                    if (!SalesEntities.ElementAt(row).IsSerialDimension)
                    {
                        // Credits and returns use a negative quantity, and a zero quantity becomes
                        // 1 or -1. Example: a default of 3 on a return gives -3, and 0 on a sale
                        // gives 1.
                        if (_transactionType == ARSalesType.Credit || _transactionType == ARSalesType.Return)
                        {
                            if (quantity > 0)
                            {
                                quantity = quantity * -1;
                            }
                        }

                        if (quantity == 0)
                        {
                            if (_transactionType == ARSalesType.Credit || _transactionType == ARSalesType.Return)
                            {
                                quantity = -1;
                            }
                            else
                            {
                                quantity = 1;
                            }

                        }

                        // isCancelAssign is true when the absolute quantity is exactly 1, so -1
                        // and 1 both set it and -3 does not.
                        if (quantity < 0)
                            isCancelAssign = quantity * -1 == 1;
                        else
                            isCancelAssign = quantity == 1;

                        try
                        {
                            string dimProfile = _salesEntities.ElementAt(row).DimensionProfile;
                            // When the dimension profile check succeeds, LoadDimensions handles
                            // the row. Otherwise Qty is set directly, except on BuyOut rows. A
                            // failed check also sets Qty and then shows the error.
                            if(await _salesDB.GetDimensionProfile(dimProfile))
                            {
                                LoadDimensions(row);
                            }
                            else
                            {
                                if (SalesEntities.ElementAt(row).Type != (int)CommonEnum.TypeOfItem.BuyOut)
                                    SalesEntities.ElementAt(row).Qty = quantity;
                            }
                        }
                        catch (Exception e)
                        {
                            if (SalesEntities.ElementAt(row).Type != (int)CommonEnum.TypeOfItem.BuyOut)
                                SalesEntities.ElementAt(row).Qty = quantity;
                            ErrorDialog.ShowDialog(e, false);
                        }

                        // With only one item picked and a quantity of 1, the upsell flag stays set
                        // during the Qty edit below.
                        if (selected == 1)
                        {
                            if (quantity == 1)
                                _isUpsellItemLoad = true;
                        }

                        // A serial or lot cancellation recorded in _isSNLotCancelled is passed on
                        // when the quantity rule did not already set isCancelAssign.
                        if (isCancelAssign == false)
                            isCancelAssign = _isSNLotCancelled;

                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), row,
                            isCancelAssign, false, false, false, false, false, false, true);

                        // A fresh GUID is assigned to the row after its Qty edit.
                        SalesEntities.ElementAt(row).TransactionFieldGUID = Guid.NewGuid();
                    }

                    _isUpsellItemLoad = false;

                    // With several picks, row moves to the last index of SalesEntities before the
                    // next picked item is written.
                    if (selected > 1)
                    {
                        row = SalesEntities.Count - 1;
                    }

                }

            }

            // The cancellation flag is reset once all picks are placed.
            _isSNLotCancelled = false;

            // The buyout flag is consumed here: the cost button state is refreshed once and the
            // flag is cleared.
            if (_isBuyoutItemSelected)
            {
                EnableDisableBOCostBtn();
                _isBuyoutItemSelected = false;
            }
        }

        /// <summary>
        /// Decides whether a grid row may be changed. Non-serial rows, and any row when
        /// IsAdjustingInv is false, are always allowed, as is a null UserData list. During an
        /// inventory adjustment, a serial with New status and a non-empty LastDoc raises
        /// InvalidUserOperationException. That exception is caught here, shown in a dialog, and
        /// turned into a false result.
        /// </summary>
        public bool AllowSerialLotRowChange(int row)
        {
            if (!SalesEntities.ElementAt(row).IsInventorySerial)
                return true;

            if (IsAdjustingInv)
            {
                try
                {
                    List<SerialNumberEntity> serialLotUserData = SalesEntities.ElementAt(row).UserData;
                    if (serialLotUserData != null)
                    {
                        foreach (SerialNumberEntity sn in serialLotUserData)
                        {
                            if (sn.LastDoc != null)
                                if (sn.SerialLotType == (int)CommonEnum.SerialLotStatus.New &&
                                    sn.LastDoc.Length > 0)
                                {
                                    throw new
                                        InvalidUserOperationException(ExceptionMessage.SerialItemNotChangedMesssage);
                                }
                        }
                    }
                    
                    return true;
                }
                catch (Exception e)
                {
                    ErrorDialog.ShowDialog(e, false);
                    return false;
                }
            }

            return true;
        }

        #endregion
    }

}
