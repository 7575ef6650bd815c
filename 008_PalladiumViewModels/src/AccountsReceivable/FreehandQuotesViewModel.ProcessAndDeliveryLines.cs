/*
 * Turns the freehand quote being edited into a processed document. ProcessDocument first appends
 * hidden delivery-charge rows to FreehandEntites and, when a discount percentage is set, a hidden
 * discount row. It then packs the view model's header, totals, numbering counters and line rows
 * into a SalesHelperEntity and passes it to the freehand quotes data layer. The helper that comes
 * back supplies the document number, the counters, the rows and the approval state; the optional
 * field values are then stored for autocomplete and the screen is locked, reset or reloaded.
 * Delivery prices come from a prepared delivery cost list or from the selected delivery method's
 * rate table. Inserted rows go through ValidateGridAddNewIfNeeded and GridAfterEdit like a user
 * edit, so values assigned after those calls are the ones a row keeps.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Threading;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Process Invoice
        //Process Document async function 
        public async void ProcessDocument()
        {
            // Any exception, including one the data layer reports through ExceptionData, ends in
            // the catch block below, which calls the discount and delivery-cost removal helpers
            // before showing the error.
            try
            {
                // Delivery rows are appended before the discount row, and both are appended before
                // the helper entity is built, so they are included in the FreehandEntites list
                // sent to the data layer.
                DeliveryCostsAdd();
                // A zero discount percentage adds no discount row at all.
                if (DiscountPercent != 0)
                {
                    SaveDiscountLine();
                }
                // Holds the data layer's reply. The values read from it after the call overwrite
                // this view model's numbering and line state.
                SalesHelperEntity salesHelper = null;

                //Get document Number  from DAL
                if (!IsAdjusting)
                {
                    // New documents take a fresh quote system number and a document number from
                    // the "QS" sequence. When adjusting, the existing DocNumber and counters are
                    // kept.
                    _nextQuoteSystemNumber = await _freehandQuotesDB.GetQuoteSysNumber();
                    DocNumber = await GetNextDocNumber("QS", 0);
                }
                SalesHelperEntity salesHelperEntity = new SalesHelperEntity();
                salesHelperEntity.IsAdjusting = IsAdjusting;
                salesHelperEntity.SelectedCurrencyCode = SelectedCurrencyCode;
                salesHelperEntity.DocumentNumber = this.DocNumber;
                salesHelperEntity.JournalDate = this.DocumentDate;
                salesHelperEntity.Required = RequiredDatePicker;
                salesHelperEntity.CustName = this.CustName;
                salesHelperEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                salesHelperEntity.SoldTo = this.CustDesc;
                salesHelperEntity.ShipTo = ShipDescription;
                salesHelperEntity.Reference = Reference ?? string.Empty;
                salesHelperEntity.DiscountPercentage = this.DiscountPercent;
                salesHelperEntity.SubTotal = this.SubTotal;
                salesHelperEntity.DiscountAmount = this.Discount;
                salesHelperEntity.VAT = this.VAT;
                salesHelperEntity.Total = this.Total;
                salesHelperEntity.DeliveryCost = this.DeliveryCost;
                salesHelperEntity.ExchangeValue = this.ExchangeValue;
                salesHelperEntity.Notes = this.Notes;
                salesHelperEntity.SelectedSalesPerson = this.SelectedSalesPerson;
                salesHelperEntity.AdditionalInfo = this.AdditionalInfo;
                salesHelperEntity.SelectedTermsCombo = SelectedTermsCombo.Term;
                // A department named "none" in any letter case is sent as null. For example,
                // "None" lowers to "none", the compare returns 0, and null is stored; any other
                // name is passed through unchanged.
                salesHelperEntity.SelectedDepartment = string.Compare(SelectedDepartment.ToLower(), "none") == 0 ? null : SelectedDepartment; ;
                // The twelve optional fields map in order to Field1..Field12 (OptionalField0 goes
                // to Field1). Null values are sent as empty strings.
                salesHelperEntity.Field1 = OptionalField0 ?? string.Empty;
                salesHelperEntity.Field2 = OptionalField1 ?? string.Empty;
                salesHelperEntity.Field3 = OptionalField2 ?? string.Empty;
                salesHelperEntity.Field4 = OptionalField3 ?? string.Empty;
                salesHelperEntity.Field5 = OptionalField4 ?? string.Empty;
                salesHelperEntity.Field6 = OptionalField5 ?? string.Empty;
                salesHelperEntity.Field7 = OptionalField6 ?? string.Empty;
                salesHelperEntity.Field8 = OptionalField7 ?? string.Empty;
                salesHelperEntity.Field9 = OptionalField8 ?? string.Empty;
                salesHelperEntity.Field10 = OptionalField9 ?? string.Empty;
                salesHelperEntity.Field11 = OptionalField10 ?? string.Empty;
                salesHelperEntity.Field12 = OptionalField11 ?? string.Empty;
                // Display strings for the totals are formatted in the document's selected
                // currency, not the home currency. The raw decimal values are sent alongside them.
                salesHelperEntity.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, SelectedCurrencyCode);
                salesHelperEntity.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, SelectedCurrencyCode);
                salesHelperEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, SelectedCurrencyCode);
                salesHelperEntity.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, SelectedCurrencyCode);
                salesHelperEntity.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, SelectedCurrencyCode);
                salesHelperEntity.TotalCost = this.TotalCost;
                salesHelperEntity.TotalMarkup = this.TotalMarkup;
                salesHelperEntity.SelectedStatusType = SelectedStatusType;
                salesHelperEntity.ARFHQCanApprove = CommonProperties.PL_oCurrentUser.ARFHQCanApprove;
                salesHelperEntity.IsRequiredApproval = _isRequireApproval;
                salesHelperEntity.IsQuoteApproved = _isQuoteApproved;
                salesHelperEntity.IsDeliveryMethodVisible = this.IsDeliveryMethodVisible;
                salesHelperEntity.SelectedDeliveryMethod = this.SelectedDeliveryMethod;
                // Only the location name is passed. With no delivery location selected, null is
                // sent.
                salesHelperEntity.SelectedDeliveryLocation = DeliveryLocationSelected != null ? DeliveryLocationSelected.LocationName : null;
                salesHelperEntity.PL_MulticurrencyEnabled = SystemVariables.PL_MulticurrencyEnabled;
                salesHelperEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                salesHelperEntity.TotalWeight = Weight;
                salesHelperEntity.TotalVolWeight = Volumetric;
                // Both the view model's next-number counters and the current user's numbering
                // values are handed over, so the data layer has everything it needs to allocate
                // document numbers.
                salesHelperEntity.NextQuoteSystemNumber = this._nextQuoteSystemNumber;
                salesHelperEntity.NextInvoiceNumber = this._nextInvoiceNumber;
                salesHelperEntity.NextSONumber = this._nextSONumber;
                salesHelperEntity.NextQuoteNumber = this._nextQuoteNumber;
                salesHelperEntity.QuSysNumber = CommonProperties.PL_oCurrentUser.QuSysNumber;
                salesHelperEntity.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
                salesHelperEntity.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
                salesHelperEntity.LBNumber = CommonProperties.PL_oCurrentUser.LBNumber;
                salesHelperEntity.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
                salesHelperEntity.FreehandEntites = FreehandEntites;
                salesHelperEntity.AuthorizeTrackingList = _authorizeTrackingList;
                salesHelperEntity.TempGuid = _tempGuid;
                salesHelperEntity.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;
                salesHelperEntity.DepartmentList = DepartmentList;
                // Performs the actual processing. The returned helper is read back field by field
                // in the lines below.
                salesHelper = await _freehandQuotesDB.ProcessDocument(salesHelperEntity);
                // The counters, document number, rows, temp guid and project-allocation flag are
                // copied back before ExceptionData is checked. A failed run therefore still leaves
                // these returned values in place.
                this._nextQuoteSystemNumber = salesHelper.NextQuoteSystemNumber;
                this._nextSONumber = salesHelper.NextSONumber;
                this._nextQuoteNumber = salesHelper.NextQuoteNumber;
                _isQuoteApproved = salesHelper.IsQuoteApproved;
                DocNumber = salesHelper.DocumentNumber;
                FreehandEntites = salesHelper.FreehandEntites;
                _tempGuid = salesHelper.TempGuid;
                _isProjNotAllocAll = salesHelper.IsProjNotAllocAll;
                // Runs only after the data layer has returned. Values typed into the optional
                // fields are recorded for autocomplete even if ExceptionData is set afterwards.
                SaveOptionalFieldsAutoComplete();

                // After processing, delivery-cost row cleanup runs with true. The failure path
                // below passes false instead.
                RemoveDeliveryCostLines(true);
                if (!IsAdjusting)
                {
                    // Advances the local quote system counter past the number just used, for new
                    // documents only. Adjusted documents reuse their number.
                    this._nextQuoteSystemNumber++;
                }

                // The data layer reports failure through ExceptionData rather than throwing.
                // Rethrowing sends control into the catch block, so AfterProcessDocument is
                // skipped.
                if (salesHelper.ExceptionData != null)
                {
                    throw salesHelper.ExceptionData;
                }
                AfterProcessDocument(salesHelper);
            }
            catch (Exception ex)
            {
                // Failure cleanup order: remove the discount row, remove the delivery rows, then
                // let the grid restore its trailing entry row before the error is shown.
                RemoveDiscountLine();
                RemoveDeliveryCostLines(false);
                ValidateGridAddNewIfNeeded(false, false, false);
                if (ex != null)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }

        }
        #endregion
        #region Add Delivery Lines
        /// <summary>
        /// Appends one hidden, priced row per delivery charge to FreehandEntites. It does nothing
        /// unless a delivery method is visible and selected. Charges come from _deliveryCostList
        /// when it has entries, otherwise from the rate table for SelectedDeliveryMethod.
        /// _isDiscountLine is set to true while the rows are being inserted.
        /// </summary>
        public async void DeliveryCostsAdd()
        {
            // These locals carry the current rate group between loop passes. partNumber stays
            // empty until the first rate is read, which is how the loop knows there is no earlier
            // group to write out yet.
            string partNumber = string.Empty;
            string taxCode = string.Empty;
            int billingMethod = 0;
            decimal minCharge = 0;
            decimal deliveryCost = 0;
            decimal distance = 0;

            if (IsDeliveryMethodVisible == true && !String.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // Quantities are split into pallet units and all other units. Pallet units drive
                // the Pallet billing method, and the other units drive TotalOrdered.
                decimal palletItem = 0;
                decimal totalOrdersUnits = 0;
                var pallet = new List<InvEntity>(await _salesDB.GetPallet());
                foreach (var item in FreehandEntites)
                {
                    try
                    {
                        // A part counts as a pallet only when the pallet list flags it with
                        // IsPallet. Parts missing from the list give FirstOrDefault's default of
                        // false, so their quantity goes to totalOrdersUnits. For example, rows of
                        // 3 pallets and 5 boxes give palletItem 3 and totalOrdersUnits 5.
                        if (pallet.Where(x => x.PartNumber == item.PartNumber).Select(y => y.IsPallet).FirstOrDefault())
                        {
                            try
                            {
                                palletItem += item.Qty;
                                // continue keeps a pallet quantity out of totalOrdersUnits.
                                continue;
                            }
                            catch { continue; }
                        }
                    }
                    catch { }

                    try
                    {
                        totalOrdersUnits += item.Qty;
                    }
                    catch { }

                }

                try
                {
                    // Distance is looked up only when a delivery location is chosen. On a lookup
                    // failure or with no location it stays 0, so DistanceKm rates then only match
                    // bands whose From is 0 or less.
                    if (DeliveryLocationSelected != null)
                    {
                        distance = await _salesDB.GetDistance(CustName, DeliveryLocationSelected.LocationName);
                    }
                }
                catch (Exception)
                {
                }
                _isDiscountLine = true;
                // A non-empty prepared delivery cost list takes priority, and the rate table is
                // not consulted at all. Each included entry becomes a row priced at its own
                // DeliveryCost, with no minimum-charge check.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    int rowcountAdd = 0;
                    foreach (Palladium.Entities.AccountsReceivable.DeliveryCostsEntity item in _deliveryCostList)
                    {
                        if (item.IsInclude)
                        {
                            // Pallet-billed charges are skipped when the order holds no pallet
                            // parts.
                            if ((int)BillingMethods.Pallet == item.BillingMethod && palletItem == 0)
                            {
                                continue;
                            }
                            // Row insertion pattern used for every delivery row: make sure the
                            // grid has a last row, use that last slot, hide the old entity and
                            // replace it with a fresh one, set part and quantity 1, and run the
                            // part-number edit. Price, tax code, IsDelCost and billing method are
                            // set after that edit so the delivery values are what the row keeps.
                            // The quantity edit then runs.
                            this.ValidateGridAddNewIfNeeded(false, false, false);
                            rowcountAdd = FreehandEntites.Count - 1;
                            FreehandEntites[rowcountAdd].IsVisible = false;
                            FreehandEntites[rowcountAdd] = new Entities.FreehandQuotesEntity();
                            SelectedFreehandItem = FreehandEntites[rowcountAdd];
                            FreehandEntites.ElementAt(rowcountAdd).PartNumber = item.PartNumber;
                            FreehandEntites.ElementAt(rowcountAdd).Qty = 1;
                            this.ValidateGridAddNewIfNeeded(false, false, false);
                            this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowcountAdd, false);
                            FreehandEntites.ElementAt(rowcountAdd).Price = item.DeliveryCost;
                            FreehandEntites.ElementAt(rowcountAdd).TaxCode = item.TaxCode;
                            FreehandEntites.ElementAt(rowcountAdd).IsDelCost = true;
                            FreehandEntites.ElementAt(rowcountAdd).BillingMethod = item.BillingMethod;
                            this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowcountAdd, false);
                            // Rows left without a part number are dropped from the grid.
                            for (int i = 0; i < FreehandEntites.Count; i++)
                            {
                                FreehandQuotesEntity freehand = FreehandEntites.ElementAt(i);
                                if (string.IsNullOrEmpty(freehand.PartNumber))
                                {
                                    FreehandEntites.Remove(freehand);
                                }
                            }
                            // The new delivery row is hidden from the grid, and
                            // EventHideFreehandGridRow, if subscribed, is raised so the view can
                            // hide it.
                            FreehandEntites[rowcountAdd].IsVisible = false;
                            if (this.EventHideFreehandGridRow != null)
                            {
                                this.EventHideFreehandGridRow();
                            }
                        }
                    }
                }
                else
                {
                    try
                    {
                        // Rate rows arrive in sequence. Consecutive rows with the same part
                        // number, billing method, minimum charge and tax code form one group, and
                        // their amounts add up into one charge line.
                        var listDeliveryMethodRates = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await _freehandQuotesDB.GetDeliveryMethodRateBillingFreehand(this.SelectedDeliveryMethod));
                        if (listDeliveryMethodRates != null)
                        {
                            foreach (var setItems in listDeliveryMethodRates)
                            {
                                int rowcount;
                                // A change in any of the four keys closes the previous group. That
                                // group is written as a row only if a group has already started,
                                // which is signalled by a non-empty partNumber.
                                if (partNumber != setItems.PartNumber || billingMethod != setItems.BillingMethods || minCharge != setItems.MinCharge || taxCode != setItems.TaxCode)
                                {
                                    if (partNumber != string.Empty)
                                    {
                                        // Pallet groups are not written when the order has no
                                        // pallet parts. This continue also skips storing the
                                        // current rate's keys and adding its amount.
                                        if ((int)BillingMethods.Pallet == billingMethod && palletItem == 0)
                                        {
                                            continue;
                                        }
                                        this.ValidateGridAddNewIfNeeded(false, false, false);
                                        rowcount = FreehandEntites.Count - 1;
                                        FreehandEntites[rowcount].IsVisible = false;
                                        FreehandEntites[rowcount] = new Entities.FreehandQuotesEntity();
                                        SelectedFreehandItem = FreehandEntites[rowcount];
                                        FreehandEntites.ElementAt(rowcount).PartNumber = partNumber;
                                        FreehandEntites.ElementAt(rowcount).Qty = 1;
                                        this.ValidateGridAddNewIfNeeded(false, false, false);
                                        this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowcount, false);
                                        // The group's charge is never below its minimum. For
                                        // example, accumulated 18 against MinCharge 25 gives Price
                                        // 25, while 40 against 25 gives 40.
                                        FreehandEntites.ElementAt(rowcount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                        FreehandEntites.ElementAt(rowcount).TaxCode = taxCode;
                                        FreehandEntites.ElementAt(rowcount).IsDelCost = true;
                                        FreehandEntites.ElementAt(rowcount).BillingMethod = billingMethod;
                                        this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowcount, false);
                                        for (int i = 0; i < FreehandEntites.Count; i++)
                                        {
                                            FreehandQuotesEntity freehand = FreehandEntites.ElementAt(i);
                                            if (string.IsNullOrEmpty(freehand.PartNumber))
                                            {
                                                FreehandEntites.Remove(freehand);
                                            }
                                        }
                                        FreehandEntites[rowcount].IsVisible = false;
                                        if (this.EventHideFreehandGridRow != null)
                                        {
                                            this.EventHideFreehandGridRow();
                                        }
                                    }

                                    // Starts the next group's total from zero.
                                    deliveryCost = 0;
                                }

                                // The current rate's keys become the open group's keys, and its
                                // amount is added below according to its billing method.
                                partNumber = setItems.PartNumber;
                                minCharge = setItems.MinCharge;
                                taxCode = setItems.TaxCode;
                                billingMethod = setItems.BillingMethods;

                                switch (billingMethod)
                                {
                                    #region Fixed
                                    // Fixed adds the amount with no band check.
                                    case (int)BillingMethods.Fixed:
                                        deliveryCost += setItems.Amount;
                                        break;
                                    #endregion

                                    #region Weight
                                    case (int)BillingMethods.Weight:
                                        // Weight bands include From and exclude To, unlike the
                                        // other methods, which include both ends. Weight 10
                                        // therefore matches a 10-20 band but not 0-10. Weight 12
                                        // in a 10-20 PerKg band at Amount 2 adds 24.
                                        if (this.Weight >= setItems.From &&
                                            this.Weight < setItems.To)
                                        {
                                            // The PerKg rate type multiplies the amount by
                                            // whichever measure the method uses: kilograms here,
                                            // and units, kilometres or pallets in the cases below.
                                            // Any other rate type adds nothing.
                                            if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                            {
                                                deliveryCost += setItems.Amount;
                                            }
                                            else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                            {
                                                deliveryCost += setItems.Amount * this.Weight;
                                            }
                                        }
                                        break;
                                    #endregion

                                    #region Volume Weight
                                    case (int)BillingMethods.VolumeWeight:
                                        // Volumetric weight is matched against bands with both
                                        // ends inclusive.
                                        if (this.Volumetric >= setItems.From && this.Volumetric <= setItems.To)
                                        {

                                            if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                            {
                                                deliveryCost += setItems.Amount;
                                            }
                                            else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                            {
                                                deliveryCost += setItems.Amount * this.Volumetric;
                                            }
                                        }
                                        break;
                                    #endregion

                                    #region Heigher Of Vol and Weight
                                    case (int)BillingMethods.HeigherVolWeight:
                                        // The larger of volumetric and actual weight selects the
                                        // band and the multiplier. A tie goes to volumetric. For
                                        // example, Volumetric 8 and Weight 6 use 8.
                                        if (this.Volumetric >= this.Weight)
                                        {
                                            if (this.Volumetric >= setItems.From && this.Volumetric <= setItems.To)
                                            {
                                                if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                                {
                                                    deliveryCost += setItems.Amount;
                                                }
                                                else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                                {
                                                    deliveryCost += setItems.Amount * this.Volumetric;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            if (this.Weight >= setItems.From && this.Weight <= setItems.To)
                                            {
                                                if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                                {
                                                    deliveryCost += setItems.Amount;
                                                }
                                                else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                                {
                                                    deliveryCost += setItems.Amount * this.Weight;
                                                }
                                            }
                                        }
                                        break;
                                    #endregion

                                    #region Total Order
                                    case (int)BillingMethods.TotalOrdered:
                                        // Uses only non-pallet units counted above. For example, 5
                                        // units in a 1-10 PerKg band at Amount 3 adds 15.
                                        if (totalOrdersUnits >= setItems.From && totalOrdersUnits <= setItems.To)
                                        {
                                            if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                            {
                                                deliveryCost += setItems.Amount;
                                            }
                                            else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                            {
                                                deliveryCost += setItems.Amount * totalOrdersUnits;
                                            }
                                        }
                                        break;
                                    #endregion

                                    #region DistanceKm
                                    case (int)BillingMethods.DistanceKm:
                                        try
                                        {
                                            // Uses the distance fetched earlier, which is 0 when
                                            // no location was chosen or the lookup failed.
                                            if (distance >= setItems.From &&
                                            distance <= setItems.To)
                                            {
                                                if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                                {
                                                    deliveryCost += setItems.Amount;
                                                }
                                                else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                                {
                                                    deliveryCost += setItems.Amount * distance;
                                                }
                                            }
                                        }
                                        catch (Exception)
                                        {
                                        }

                                        break;
                                    #endregion

                                    #region Pallet
                                    case (int)BillingMethods.Pallet:
                                        try
                                        {
                                            // A pallet band never matches with zero pallet units,
                                            // even when the band's From is 0.
                                            if (palletItem != 0 && palletItem >= setItems.From &&
                                            palletItem <= setItems.To)
                                            {
                                                if (setItems.DeliveryRateType == (int)DeliveryRateTypes.Fixed)
                                                {
                                                    deliveryCost += setItems.Amount;
                                                }
                                                else if (setItems.DeliveryRateType == (int)DeliveryRateTypes.PerKg)
                                                {
                                                    deliveryCost += setItems.Amount * palletItem;
                                                }
                                            }
                                        }
                                        catch (Exception)
                                        {
                                        }
                                        break;
                                        #endregion
                                }
                            }
                        }

                        // The last group has no following rate to close it, so it is written here
                        // with the same pallet rule and the same minimum-charge rule as inside the
                        // loop.
                        if (partNumber != string.Empty)
                        {
                            // Same test as the skip inside the loop: a pallet group is written
                            // only when pallet units exist, and every other billing method is
                            // always written.
                            if (((int)BillingMethods.Pallet == billingMethod && palletItem != 0) || (int)BillingMethods.Pallet != billingMethod)
                            {
                                this.ValidateGridAddNewIfNeeded(false, false, false);
                                int rowcount = FreehandEntites.Count - 1;
                                FreehandEntites[rowcount].IsVisible = false;
                                FreehandEntites[rowcount] = new Entities.FreehandQuotesEntity();
                                SelectedFreehandItem = FreehandEntites[rowcount];
                                FreehandEntites.ElementAt(rowcount).PartNumber = partNumber;
                                FreehandEntites.ElementAt(rowcount).Qty = 1;
                                this.ValidateGridAddNewIfNeeded(false, false, false);
                                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowcount, false);
                                FreehandEntites.ElementAt(rowcount).Price = deliveryCost > minCharge ? deliveryCost : minCharge;
                                FreehandEntites.ElementAt(rowcount).TaxCode = taxCode;
                                FreehandEntites.ElementAt(rowcount).IsDelCost = true;
                                FreehandEntites.ElementAt(rowcount).BillingMethod = billingMethod;
                                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowcount, false);
                                for (int i = 0; i < FreehandEntites.Count; i++)
                                {
                                    FreehandQuotesEntity freehand = FreehandEntites.ElementAt(i);
                                    if (string.IsNullOrEmpty(freehand.PartNumber))
                                    {
                                        FreehandEntites.Remove(freehand);
                                    }
                                }
                                FreehandEntites[rowcount].IsVisible = false;
                                if (this.EventHideFreehandGridRow != null)
                                {
                                    this.EventHideFreehandGridRow();
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failure while fetching or writing rate-based charges is shown without
                        // stopping ProcessDocument. Rows written before the failure stay in the
                        // grid.
                        ErrorDialog.ShowDialog(ex);
                    }
                }
                // Cleared only inside the delivery-method branch. When no delivery method applies,
                // the flag is left as it was.
                _isDiscountLine = false;
            }

        }
        #endregion
        #region Discount Lines
        /// <summary>
        /// Appends one hidden discount row: part number from GetPartNumber, quantity -1, and cost,
        /// price and amount equal to Discount, with the tax set to DiscountVAT. It does nothing
        /// when no row has a part number or no discount part is found. Errors are shown in a dialog
        /// rather than passed up.
        /// </summary>
        public async void SaveDiscountLine()
        {
            try
            {
                bool isPartExist = false;
                // Any row with a part number is enough to proceed. An empty quote gets no discount
                // row.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    if (!String.IsNullOrEmpty(FreehandEntites.ElementAt(i).PartNumber))
                    {
                        isPartExist = true;
                        break;
                    }
                }
                if (!isPartExist)
                {
                    return;
                }

                // GetPartNumber supplies both the linked account, used for the description, and
                // the part number. A null result means there is nothing to post the discount
                // against.
                var partNumberAccount = await GetPartNumber();
                if (partNumberAccount == null)
                {
                    return;
                }
                LinkedAccount linkedAccount = partNumberAccount.Item1;
                string partNumber = partNumberAccount.Item2;

                // Set before the grid is touched and cleared at the end. If an exception is
                // thrown, the catch leaves it set.
                _isDiscountLine = true;
                this.ValidateGridAddNewIfNeeded(false, false, false);
                int rowCount = FreehandEntites.Count - 1;
                FreehandEntites.ElementAt(rowCount).IsVisible = false;
                if (this.EventHideFreehandGridRow != null)
                {
                    this.EventHideFreehandGridRow();
                }
                FreehandEntites[rowCount] = new Entities.FreehandQuotesEntity();
                FreehandEntites.ElementAt(rowCount).PartNumber = partNumber;

                // The stock location is fetched for the discount part before the grid edits run.
                FreehandEntites.ElementAt(rowCount).Location = await FetchInvLocation(partNumber, false, "");
                FreehandEntites.ElementAt(rowCount).PartDesc = linkedAccount.SalesDiscountDESC;
                FreehandEntites.ElementAt(rowCount).Qty = -1;
                FreehandEntites.ElementAt(rowCount).Cost = this.Discount;
                FreehandEntites.ElementAt(rowCount).MarkUp = 0;
                FreehandEntites.ElementAt(rowCount).Price = this.Discount;
                FreehandEntites.ElementAt(rowCount).TaxCode = _taxCode;
                this.ValidateGridAddNewIfNeeded(false, false, false);
                // The part-number edit runs after the discount values are placed. Quantity, cost,
                // price, tax and amount are assigned again after the quantity and tax-code edits,
                // so the discount figures are what the row ends with. For example, Discount 50
                // leaves Qty -1, Price 50 and Amount 50.
                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.PartNumber), rowCount, false);
                // IsDiscountTax marks this row as the discount row. RemoveDiscountLine looks for
                // this flag.
                FreehandEntites.ElementAt(rowCount).IsDiscountTax = true;

                FreehandEntites.ElementAt(rowCount).Qty = -1;
                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.Qty), rowCount, false);
                this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(FreehandFieldName.TaxCode), rowCount, false);
                FreehandEntites.ElementAt(rowCount).Cost = this.Discount;
                FreehandEntites.ElementAt(rowCount).Price = this.Discount;
                FreehandEntites.ElementAt(rowCount).Tax = DiscountVAT;
                FreehandEntites.ElementAt(rowCount).Amount = this.Discount;
                FreehandEntites.ElementAt(rowCount).IsDiscountTax = true;

                // Rows left without a part number are dropped from the grid.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    FreehandQuotesEntity freehand = FreehandEntites.ElementAt(i);
                    if (string.IsNullOrEmpty(freehand.PartNumber))
                    {
                        FreehandEntites.Remove(freehand);
                    }
                }
                _isDiscountLine = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Collects optional field values that are new for autocomplete. Each non-empty value not
        /// already in the matching FieldDataList entry becomes an entry with a 1-based field number
        /// and the Freehand module.
        /// </summary>
        private List<AutoCompleteEntity> GetOptionalFieldsValue()
        {
            List<Entities.AutoCompleteEntity> autoCompleteModel = new List<Entities.AutoCompleteEntity>();
            var optionalFields = new[]
            {
                OptionalField0,OptionalField1,OptionalField2,OptionalField3,OptionalField4,
                OptionalField5,OptionalField6,OptionalField7,OptionalField8,OptionalField9,
                OptionalField10,OptionalField11,
            };

            // Field index i maps to field number i + 1. For example, OptionalField3 = "Red", not
            // yet in FieldDataList[3], gives Field 4, Value "Red". FieldDataList must have at
            // least twelve entries for this loop.
            for (int i = 0; i < 12; i++)
            {
                if (!string.IsNullOrEmpty(optionalFields[i]) && !(FieldDataList[i].Contains(optionalFields[i])))
                {
                    autoCompleteModel.Add(new Entities.AutoCompleteEntity() { Field = Convert.ToByte(i + 1), Value = optionalFields[i], Module = (byte)ModuleEnum.Freehand });
                }
            }
            return autoCompleteModel;
        }

        /// <summary>
        /// Sends the new autocomplete values to the sales data layer. An empty list is still sent.
        /// Failures are shown in a dialog and do not reach ProcessDocument.
        /// </summary>
        public async void SaveOptionalFieldsAutoComplete()
        {
            try
            {
                List<AutoCompleteEntity> autoCompleteModel = GetOptionalFieldsValue();
                //Update AutoComplete of optional fields 
                await _salesDB.SaveOptionalFieldsAutoComplete(autoCompleteModel);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        //Cleanup Discount Lines
        public void RemoveDiscountLine()
        {
            try
            {

                // Only the first row flagged IsDiscountTax is examined, and the loop stops there
                // either way. That row is removed only when its part number is empty; a flagged
                // row that has a part number stays.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    if (FreehandEntites.ElementAt(i).IsDiscountTax == true)
                    {
                        var freehand = FreehandEntites.ElementAt(i);
                        if (!String.IsNullOrEmpty(freehand.PartNumber))
                        {
                            break;
                        }
                        else
                        {
                            FreehandEntites.Remove(freehand);
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Unlike the other methods here, errors are passed to the caller instead of being
                // shown.
                throw ex;
            }
        }

        /// <summary>
        /// Methods to be called after processing a document
        /// </summary>
        /// <param name="salesHelper"></param>
        private void AfterProcessDocument(SalesHelperEntity salesHelper)
        {
            // The record is locked before any follow-up screen is opened.
            LockDownAfterRecord();

            bool projectAlloc = false;
            // Project allocation opens only when automatic projects are on and the data layer
            // reported that not all lines were allocated.
            if (_isAutoProjects && _isProjNotAllocAll)
            {
                OpenProjectAllocation();
                projectAlloc = true;
            }

            // With document clearing on, the screen starts a new freehand quote even if allocation
            // was opened. Otherwise, after allocation, the processed document is reloaded by the
            // number the data layer returned.
            if (_isARClearDocs)
            {
                NewFreehand();
            }
            else if (projectAlloc)
            {
                LoadDocument(salesHelper.DocumentNumber);
            }

            // Delivery-cost row cleanup runs again with true, after the screen has been reset or
            // reloaded.
            RemoveDeliveryCostLines(true);
        }
        #endregion
    }
}
