/*
 * Works out contract-pricing discounts for the quotation lines and connects the view model to the
 * CashGuard cash device. CalcContractPricing makes two passes over ProcessDocDTEntities: the first
 * adds up a tax-adjusted amount per line into one running total, and the second asks
 * _contractPrice for each item's discount against that total and pushes any change through
 * GridAfterEdit. When the contract price list exists but is empty, the method only clears lines
 * that were earlier given a contract discount. InitializeCashGuardFunction builds cashGuardHelper
 * and subscribes its events before starting the API. The status handler then copies the amount,
 * status and mode into view-model properties.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using CashGuardAPI = Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Because this is async void, callers cannot await it. Once a tax-name lookup hits the
        /// database at the await, control goes back to the caller before the discounts are set.
        /// Exceptions are caught inside and shown in ErrorDialog rather than passed to the caller.
        /// Setting _isDontCalcTotals stops the whole calculation.
        /// </summary>
        public async void CalcContractPricing(bool isInvokeRecord = false)
        {
            try
            {
                decimal itemQty = 0;
                decimal costPriceTotal = 0;

                if (_isDontCalcTotals)
                    return;

                // Only a list that exists and is empty takes this reset path; a null list goes on
                // to the full calculation below.
                if (_contractPriceList != null && _contractPriceList.Count == 0)
                {
                    if (ProcessDocDTEntities != null)
                    {
                        for (int i = 0; i < ProcessDocDTEntities.Count(); i++)
                        {
                            SalesEntity _SalesEntityRow = ProcessDocDTEntities.ElementAt(i);
                            // Only lines marked as contract-defaulted are reset, so discounts the
                            // user typed in by hand stay as they are. Each reset row is then sent
                            // back through GridAfterEdit for the discount-percentage field.
                            if (_SalesEntityRow.IsCostPriceDefault)
                            {
                                _SalesEntityRow.DiscountPercentage = 0;
                                _SalesEntityRow.IsCostPriceDefault = false;
                                _SalesEntityRow.IsCostPriceOverride = false;
                                _SalesEntityRow.CostPriceValue = 0;
                                _SalesEntityRow.CostPriceTotal = 0;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), i, false, false, true, false, false, false, false, false, true);

                            }
                        }
                    }
                    return;
                }



                if (ProcessDocDTEntities != null)
                {
                    try
                    {
                        foreach (var item in ProcessDocDTEntities)
                        {
                            // Lines with no Number are skipped. A LineNumber of -1 is also skipped
                            // unless isInvokeRecord is true, and this same filter is used again in
                            // the second pass.
                            if (!string.IsNullOrEmpty(item.Number) && (item.LineNumber != -1 || isInvokeRecord))
                            {
                                // Types 1 and 11 are priced on Qty; every other type is priced on
                                // StockQty.
                                if (item.Type == 1 || item.Type == 11)
                                    itemQty = item.Qty;
                                else
                                    itemQty = item.StockQty;

                                decimal lineAmount = item.Price;
                                // Decimal Math.Round rounds halves to even, so a price of 10.005
                                // with a quantity of 1 gives 10.00, not 10.01.
                                lineAmount = Math.Round(lineAmount * itemQty, 2);
                                // When taxes are not set up, or the line is a discount-tax line,
                                // this rounded gross amount is the value that gets summed.
                                decimal costPrice = lineAmount;

                                if (!TaxCodes.TaxNotSetup && !item.IsDiscountTAX)
                                {
                                    clTaxExemptions _taxEx = new clTaxExemptions();
                                    // InteropHelper.TaxName caches tax inventory names by item
                                    // number. An empty entry means the lookup was done and found
                                    // nothing, so no exemption is added.
                                    if (InteropHelper.TaxName.ContainsKey(item.Number))
                                    {
                                        if (InteropHelper.TaxName[item.Number] != string.Empty)
                                            _taxEx.Add(InteropHelper.TaxName[item.Number]);
                                    }
                                    else
                                    {
                                        List<string> _taxInvName = new List<string>(await _commonAccessDB.GetTaxInvName(item.Number));
                                        // The empty placeholder is written first so that items
                                        // with no names are still cached. The loop adds every name
                                        // to _taxEx but leaves only the last one in the cache, so
                                        // later lines with the same number get just that name.
                                        InteropHelper.TaxName.Add(item.Number, string.Empty);
                                        foreach (string _s in _taxInvName)
                                        {
                                            _taxEx.Add(_s);
                                            InteropHelper.TaxName[item.Number] = _s;
                                        }
                                    }

                                    clTaxLine _tax = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref _taxEx);
                                    _tax.InputTaxCode = item.TaxCode;
                                    _tax.InputLineAmount = lineAmount;
                                    // From here on, lineAmount is the net amount (total minus
                                    // tax), but only for a valid tax line.
                                    if (!_tax.LineNotValid)
                                        lineAmount = _tax.ReturnTotal() - _tax.ReturnTotalTax();

                                    // If the contract is not tax-exclusive, a valid tax-included
                                    // line uses the gross total, and a line without tax included
                                    // uses ReturnTotal even when it is invalid. If the contract is
                                    // tax-exclusive, only a valid tax-included line switches to
                                    // the net amount. In every other case the rounded amount is
                                    // kept.
                                    if (!_contractPrice.ApplyTaxExcl())
                                    {

                                        if (_tax.ReturnTaxIncluded())
                                        {
                                            if (!_tax.LineNotValid)
                                                costPrice = _tax.ReturnTotal();
                                        }
                                        else
                                        {
                                            costPrice = _tax.ReturnTotal();
                                        }
                                    }
                                    else
                                    {
                                        if (_tax.ReturnTaxIncluded())
                                        {
                                            if (!_tax.LineNotValid)
                                                costPrice = lineAmount;
                                        }
                                    }
                                }

                                item.CostPriceTotal = costPrice;
                                costPriceTotal += costPrice;
                            }
                        }

                        // This second pass must wait until costPriceTotal covers every line,
                        // because each line's discount depends on the whole total.
                        for (int i = 0; i < ProcessDocDTEntities.Count(); i++)
                        {
                            SalesEntity item = ProcessDocDTEntities.ElementAt(i);
                            if (!string.IsNullOrEmpty(item.Number) && (item.LineNumber != -1 || isInvokeRecord))
                            {
                                // A result above zero means the contract gives a discount for this
                                // item at the current total.
                                decimal discountPercentage = _contractPrice.ApplyContractPricing(item.Number, costPriceTotal);

                                if (discountPercentage > 0)
                                {
                                    // The contract value is applied unless the user has overridden
                                    // it with a different figure. For example, with CostPriceValue
                                    // at 5 and an override that still reads 5, the line is updated
                                    // anyway.
                                    if (!item.IsCostPriceOverride || item.DiscountPercentage == item.CostPriceValue)
                                    {
                                        item.IsCostPriceDefault = true;
                                        item.DiscountPercentage = discountPercentage;
                                        item.CostPriceValue = discountPercentage;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), i, false, false, true, false, false, false, false, false, true);
                                    }

                                }
                                else
                                {
                                    // Goes back to OrigDiscountPercent only when there is no
                                    // override and the current discount still matches the last
                                    // contract value.
                                    if (!item.IsCostPriceOverride && item.DiscountPercentage == item.CostPriceValue)
                                    {
                                        item.IsCostPriceDefault = false;
                                        item.DiscountPercentage = item.OrigDiscountPercent;
                                        item.CostPriceValue = item.OrigDiscountPercent;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true), i, false, false, true, false, false, false, false, false, true);
                                    }
                                }

                            }
                        }
                    }
                    catch (Exception error)
                    {
                        ErrorDialog.ShowDialog(error, false);
                    }
                }

            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }

        public void CashguardSettingsClick()
        {
            // Raises EventOpenCashguardSettings when it has subscribers; with none, nothing
            // happens.
            EventOpenCashguardSettings?.Invoke();
        }


        public void InitializeCashGuardFunction(string pOSDrawer = "")
        {
            // A blank drawer name falls back to "CR_" plus the current user's name. The second
            // argument is always "CS_" plus that name.
            cashGuardHelper = new CashGuardHelper((string.IsNullOrWhiteSpace(pOSDrawer)) ? "CR_" + CommonProperties.PL_oCurrentUser.UserName : pOSDrawer,
                                                  "CS_" + CommonProperties.PL_oCurrentUser.UserName);
            cashGuardHelper.EventIntegrationStatusCall += CashGuard_EventIntegrationStatusCall;
            cashGuardHelper.EventIntegrationErrorCall += CashGuardHelper_EventIntegrationErrorCall;
            cashGuardHelper.EventIntegrationLevelWarningCall += CashGuardHelper_EventIntegrationLevelWarningCall;
            // The handlers are attached before InitializeAPI, so events raised during start-up can
            // reach them.
            cashGuardHelper.InitializeAPI();
        }


        private void CashGuardHelper_EventIntegrationLevelWarningCall(CashGuardAPI.LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo)
        {
            if (!string.IsNullOrEmpty(warningMessage))
                return;
        }


        private void CashGuardHelper_EventIntegrationErrorCall(int errorCode, string errorText, string extInfo)
        {
            if (string.IsNullOrEmpty(errorText))
            {
                if (!string.IsNullOrEmpty(extInfo))
                    return;
            }
        }


        private void CashGuard_EventIntegrationStatusCall(decimal amount, CashGuardAPI.Status status, CashGuardAPI.StatusMode mode)
        {
            try
            {
                CashGuardInsertedAmount = amount;
                // GetCashGuardStatusAndMode has to run first, because CGMode and CGStatus are read
                // from the helper right after it. Any failure is shown through ErrorDialog with
                // true.
                cashGuardHelper.GetCashGuardStatusAndMode(status, mode);
                CGMode = cashGuardHelper.CGMode;
                CGStatus = cashGuardHelper.CGStatus;

            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, true);
            }
        }
    }
}
