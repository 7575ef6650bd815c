/*
 * Recalculates one row of the freehand quote grid after the user finishes editing a cell, choosing
 * its work by comparing the edited field name with the description text of each FreehandFieldName
 * value. Edits to cost, markup, price or discount percentage rebuild the row's price, negative
 * discount and amount, and pass the amount to the row's clTaxLine object. Cost, markup, price and
 * tax code edits then call CalcContractPricing. An amount edit works back to a unit price, and a
 * sales person change on a saved line can require another user's approval, which is added to
 * _authorizeTrackingList. Unless the sales person branch returns early, ValidateGridAddNewIfNeeded
 * runs afterwards, and any exception that reaches the outer handler removes the edited row.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using DevExpress.Mvvm;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using static Palladium.Common.Enums.EnumHelper;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        /// <summary>
        /// Takes the zero-based index of the edited row in FreehandEntites and the edited column's
        /// field name. A field name matches a branch only when string.Compare returns 0 against
        /// that field's description text, and a name that matches no branch goes straight to
        /// ValidateGridAddNewIfNeeded. The awaits on database calls and on the approver list let
        /// the rest of the method finish after the grid edit has returned.
        /// </summary>
        public async void GridAfterEditColumns(int row, string fieldName)
        {
            // Anything thrown in a branch and not caught there, including the rethrow in the
            // discount branch, ends in the handler at the bottom, which deletes this row.
            try
            {
                if (string.Compare(fieldName, FreehandFieldName.Unit.GetDescriptionAttribute(true)) == 0)
                {
                    // A null or empty unit is left unchanged, and only text longer than 15
                    // characters is cut.
                    if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(row).Unit))
                    {
                        if (FreehandEntites.ElementAt(row).Unit.Length > 15)
                        {
                            // Keeps the first 15 characters, so "Each (box of 100)" becomes "Each
                            // (box of 10".
                            FreehandEntites.ElementAt(row).Unit = FreehandEntites.ElementAt(row).Unit.Substring(0, 15);
                        }
                    }
                }
                else if (string.Compare(fieldName, FreehandFieldName.Cost.GetDescriptionAttribute(true)) == 0)
                {
                    // A negative cost is made positive unless the row is flagged IsDiscountTax, so
                    // entering -12.50 stores 12.50 while a discount-tax row keeps -12.50.
                    if (FreehandEntites.ElementAt(row).Cost < 0 && FreehandEntites.ElementAt(row).IsDiscountTax == false)
                    {
                        FreehandEntites.ElementAt(row).Cost = FreehandEntites.ElementAt(row).Cost * -1;
                    }
                    // The vendor price check runs only when the row names a vendor and its
                    // currency does not differ.
                    if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(row).VendName) && FreehandEntites.ElementAt(row).IsCurrencyDifferes == false)
                    {
                        try
                        {
                            // If the lookup throws, the error is ignored and _vendorPrice keeps
                            // the value it held before, which is then compared with the cost.
                            _vendorPrice = await _freehandQuotesDB.GetVendorPrice(FreehandEntites.ElementAt(row).PartNumber, FreehandEntites.ElementAt(row).VendName);
                        }
                        catch (Exception) { }
                        // Any difference between the cost just entered and the vendor price asks
                        // the user whether to update the vendor record. The cost on the row is
                        // kept whether the user answers Yes or No.
                        if (FreehandEntites.ElementAt(row).Cost != _vendorPrice)
                        {
                            // The message is filled with a line break, the vendor's price and the
                            // new cost, both formatted in the quote's selected currency.
                            if (System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.VendorUpdationConfirmation, Environment.NewLine, CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_vendorPrice, SelectedCurrencyCode), CommonProperties.oCurrencyFormat.FormatNumberToCurrency(FreehandEntites.ElementAt(row).Cost, SelectedCurrencyCode)),
                                             "Cost Price Change", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                try
                                {
                                    // Writes the new cost to the vendor record for this part. The
                                    // cached _vendorPrice changes only if the write succeeds,
                                    // because a failure skips the next line and is ignored.
                                    await _freehandQuotesDB.UpdateVendorInfo(FreehandEntites.ElementAt(row).Cost, FreehandEntites.ElementAt(row).VendName, FreehandEntites.ElementAt(row).PartNumber);
                                    _vendorPrice = FreehandEntites.ElementAt(row).Cost;
                                }
                                catch (Exception) { }
                            }
                        }
                    }
                    // A zero markup makes the price equal the cost, so neither formula below is
                    // used.
                    if (FreehandEntites.ElementAt(row).MarkUp == 0)
                    {
                        FreehandEntites.ElementAt(row).Price = FreehandEntites.ElementAt(row).Cost;
                    }
                    else
                    {
                        if (_isUseMarkup)
                        {
                            // In markup mode the price is the cost plus a percentage of it, so
                            // cost 80 with markup 25 gives 80 × 1.25 = 100.00.
                            FreehandEntites.ElementAt(row).Price = Math.Round(FreehandEntites.ElementAt(row).Cost * (1 + FreehandEntites.ElementAt(row).MarkUp / 100), 2);
                        }
                        else
                        {
                            // In margin mode the markup is treated as a share of the selling
                            // price, so cost 80 with 20 gives 80 / 0.80 = 100.00.
                            FreehandEntites.ElementAt(row).Price = Math.Round(FreehandEntites.ElementAt(row).Cost / (1 - FreehandEntites.ElementAt(row).MarkUp / 100), 2);
                        }
                    }
                    decimal _discount = 0;
                    // The extended value is quantity times price rounded to cents, for example 3 ×
                    // 19.99 = 59.97.
                    decimal _valueExt = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price, 2);
                    // The discount percentage is kept between 0 and 100: at 100 or above it is set
                    // to 100 and the whole extended value is discounted, and below zero it is set
                    // to 0 with no discount.
                    if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                        _discount = _valueExt * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                        _discount = 0;
                    }
                    else
                    {
                        decimal _discountPercentage = FreehandEntites.ElementAt(row).DiscountPercentage / 100;
                        // Discounts are stored as negative amounts, so 10% of 59.97 is 5.997,
                        // which rounds to 6.00 and is stored as -6.00.
                        _discount = Math.Round((_valueExt * _discountPercentage), 2) * -1;
                    }
                    FreehandEntites.ElementAt(row).Discount = _discount;
                    // The amount is the unrounded quantity times price plus the negative discount,
                    // rounded to cents: 59.97 - 6.00 = 53.97.
                    FreehandEntites.ElementAt(row).Amount = Math.Round((FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price) + _discount, 2);
                    // SetTaxCommon is given the row only after Amount holds its final value.
                    SetTaxCommon(row);
                    // The total cost is kept separately from the selling amount, for example 3 ×
                    // 12.50 = 37.50.
                    FreehandEntites.ElementAt(row).TotalCost = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Cost, 2);
                    // Contract pricing is recalculated only after the row's price, discount,
                    // amount and total cost have all been updated.
                    CalcContractPricing();
                }
                else if (string.Compare(fieldName, FreehandFieldName.MarkUp.GetDescriptionAttribute(true)) == 0)
                {
                    // In margin mode a markup of 100 or more would divide by zero or give a
                    // negative price, so it is capped at 99.99, which makes the price 10000 times
                    // the cost.
                    if (!_isUseMarkup && FreehandEntites.ElementAt(row).MarkUp >= 100)
                    {
                        // The markup is only capped in margin mode, because in markup mode any
                        // percentage gives a finite price.
                        FreehandEntites.ElementAt(row).MarkUp = 99.99M;
                    }
                    // Uses the same price rules as a cost edit, but based on the row's current
                    // cost.
                    if (FreehandEntites.ElementAt(row).MarkUp == 0)
                    {
                        FreehandEntites.ElementAt(row).Price = FreehandEntites.ElementAt(row).Cost;
                    }
                    else
                    {
                        if (_isUseMarkup)
                        {
                            FreehandEntites.ElementAt(row).Price = Math.Round(FreehandEntites.ElementAt(row).Cost * (1 + FreehandEntites.ElementAt(row).MarkUp / 100), 2);
                        }
                        else
                        {
                            FreehandEntites.ElementAt(row).Price = Math.Round(FreehandEntites.ElementAt(row).Cost / (1 - FreehandEntites.ElementAt(row).MarkUp / 100), 2);
                        }
                    }
                    decimal _discount = 0;
                    decimal _valueExt = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price, 2);
                    if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                        _discount = _valueExt * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                        _discount = 0;
                    }
                    else
                    {
                        // Same clamping and negative rounding as in the cost branch, so the new
                        // price changes the discount amount but not its percentage.
                        _discount = Math.Round(_valueExt * (FreehandEntites.ElementAt(row).DiscountPercentage / 100), 2) * -1;
                    }
                    FreehandEntites.ElementAt(row).Discount = _discount;
                    FreehandEntites.ElementAt(row).Amount = Math.Round((FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price) + _discount, 2);
                    // When tax is set up, the row's tax object gets the new amount and tax code,
                    // and the Tax column is updated only if the object reports the line as valid.
                    // Otherwise the old tax value stays.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxLine tObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                            tObj.InputLineAmount = FreehandEntites.ElementAt(row).Amount;
                            tObj.InputTaxCode = FreehandEntites.ElementAt(row).TaxCode;
                            if (tObj.LineNotValid == false)
                            {
                                FreehandEntites.ElementAt(row).Tax = tObj.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            // A tax failure is only shown here and not rethrown, so
                            // CalcContractPricing below still runs.
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }
                    CalcContractPricing();
                }
                else if (string.Compare(fieldName, FreehandFieldName.Price.GetDescriptionAttribute(true)) == 0)
                {
                    if (FreehandEntites.ElementAt(row).Price < 0)
                    {
                        // A negative price is made positive, so -45.00 becomes 45.00 before the
                        // markup is worked out from it.
                        FreehandEntites.ElementAt(row).Price = FreehandEntites.ElementAt(row).Price * -1;
                    }
                    // SetMarkup is called with the corrected price before the discount and amount
                    // are rebuilt from that price.
                    SetMarkup(row);
                    decimal _discount = 0;
                    decimal _valueExt = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price, 2);
                    if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                        _discount = _valueExt * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                        _discount = 0;
                    }
                    else
                    {
                        _discount = Math.Round(_valueExt * (FreehandEntites.ElementAt(row).DiscountPercentage / 100), 2) * -1;
                    }
                    FreehandEntites.ElementAt(row).Discount = _discount;
                    FreehandEntites.ElementAt(row).Amount = Math.Round((FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price) + _discount, 2);
                    SetTaxCommon(row);
                    CalcContractPricing();
                }
                else if (string.Compare(fieldName, FreehandFieldName.DiscountPercentage.GetDescriptionAttribute(true)) == 0)
                {
                    // Only the discount and amount change here: the price and markup stay as they
                    // are.
                    decimal _discount = 0;
                    decimal _valueExt = Math.Round(FreehandEntites.ElementAt(row).Qty * FreehandEntites.ElementAt(row).Price, 2);
                    if (FreehandEntites.ElementAt(row).DiscountPercentage >= 100)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 100;
                        _discount = _valueExt * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).DiscountPercentage < 0)
                    {
                        FreehandEntites.ElementAt(row).DiscountPercentage = 0;
                        _discount = 0;
                    }
                    else
                    {
                        _discount = Math.Round((_valueExt * (FreehandEntites.ElementAt(row).DiscountPercentage / 100)), 2) * -1;
                    }
                    FreehandEntites.ElementAt(row).Discount = _discount;
                    // Both values are already rounded to cents, so their sum needs no further
                    // rounding.
                    FreehandEntites.ElementAt(row).Amount = _valueExt + _discount;
                    // Rows flagged IsDiscountTax skip the tax update, so their Tax column keeps
                    // its previous value.
                    if (!TaxCodes.TaxNotSetup && FreehandEntites.ElementAt(row).IsDiscountTax == false)
                    {
                        try
                        {
                            clTaxLine tObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                            tObj.InputLineAmount = Convert.ToDecimal(FreehandEntites.ElementAt(row).Amount);
                            tObj.InputTaxCode = Convert.ToString(FreehandEntites.ElementAt(row).TaxCode);
                            if (tObj.LineNotValid == false)
                            {
                                FreehandEntites.ElementAt(row).Tax = tObj.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            // The rethrow takes the error to the outer handler, which removes the
                            // row, unlike the markup and amount branches, which only show the
                            // error.
                            throw ex;
                        }
                    }
                    // On a row whose default is contract pricing, a discount percentage that
                    // differs from CostPriceValue marks the row as overridden. This branch never
                    // clears that flag.
                    if (FreehandEntites.ElementAt(row).IsContPriceDefault && FreehandEntites.ElementAt(row).IsContPriceOverride == false && FreehandEntites.ElementAt(row).DiscountPercentage != FreehandEntites.ElementAt(row).CostPriceValue)
                    {
                        FreehandEntites.ElementAt(row).IsContPriceOverride = true;
                    }
                }
                else if (string.Compare(fieldName, FreehandFieldName.TaxCode.GetDescriptionAttribute(true)) == 0)
                {
                    // Without tax setup the code is not checked, but contract pricing is still
                    // recalculated.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        string _taxCode = FreehandEntites.ElementAt(row).TaxCode;
                        clTaxLine tObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                        // An unknown code is replaced with the code the tax object currently
                        // holds, and the tax code picker is opened for this row. This part has no
                        // local try, so a failure here reaches the outer handler.
                        if (TaxCodes.CodeExists(_taxCode))
                        {
                            tObj.InputTaxCode = _taxCode;
                            if (tObj.LineNotValid == false)
                            {
                                FreehandEntites.ElementAt(row).Tax = tObj.ReturnTotalTax();
                            }
                        }
                        else
                        {
                            FreehandEntites.ElementAt(row).TaxCode = tObj.ReadTaxCode;
                            PickInventoryItem(row, FreehandFieldName.TaxCode.GetDescriptionAttribute(true), "");
                        }
                    }
                    CalcContractPricing();
                }
                else if (string.Compare(fieldName, FreehandFieldName.Amount.GetDescriptionAttribute(true)) == 0)
                {
                    // The amount takes the sign of the quantity: quantity -2 with amount 50 gives
                    // -50, and quantity 3 with amount -90 gives 90.
                    if (FreehandEntites.ElementAt(row).Qty > 0 && FreehandEntites.ElementAt(row).Amount < 0)
                    {
                        FreehandEntites.ElementAt(row).Amount = FreehandEntites.ElementAt(row).Amount * -1;
                    }
                    else if (FreehandEntites.ElementAt(row).Qty < 0 && FreehandEntites.ElementAt(row).Amount > 0)
                    {
                        FreehandEntites.ElementAt(row).Amount = FreehandEntites.ElementAt(row).Amount * -1;
                    }
                    decimal _calcPrice = FreehandEntites.ElementAt(row).Amount / FreehandEntites.ElementAt(row).Qty;
                    // The unit price is kept to four decimals, so an amount of 100 over a quantity
                    // of 3 gives 33.3333. The amount itself is left exactly as entered.
                    FreehandEntites.ElementAt(row).Price = Math.Round(_calcPrice, 4);
                    // The markup is worked back from the derived price. Discount fields are not
                    // recalculated in this branch.
                    SetMarkup(row);
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxLine tObj = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                            tObj.InputLineAmount = FreehandEntites.ElementAt(row).Amount;
                            tObj.InputTaxCode = FreehandEntites.ElementAt(row).TaxCode;
                            if (tObj.LineNotValid == false)
                            {
                                FreehandEntites.ElementAt(row).Tax = tObj.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }
                }
                else if (string.Compare(fieldName, FreehandFieldName.SalesName.GetDescriptionAttribute(true)) == 0)
                {
                    try
                    {
                        // Approval is skipped only when the current user both has the sales person
                        // change approval right and is an admin.
                        if (!CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval || !CommonProperties.PL_oCurrentUser.IsAdmin)
                        {
                            // Lines with a LineNo of zero or less change the sales person without
                            // approval.
                            if (FreehandEntites.ElementAt(row).LineNo > 0)
                            {
                                AuthorizationViewModel approveAuthorization = new AuthorizationViewModel(AuthorizationType.AR, false);
                                approveAuthorization.WindowTitle = SystemVariables.SalesPersonAuthTitle + approveAuthorization.WindowTitle;
                                // Only AR users who hold the sales person change approval right
                                // are offered as approvers.
                                approveAuthorization.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.ARSalesPersonChangeApproval == true));
                                bool noError = false;
                                // The dialog is shown again after each wrong password, and ends
                                // either when a password matches or when the dialog is not
                                // completed.
                                do
                                {
                                    noError = false;
                                    bool isChanged = false;
                                    // With no handler attached, isChanged stays false and the
                                    // change is treated as cancelled.
                                    if (EventOpenAuthorization != null)
                                    {
                                        isChanged = EventOpenAuthorization(approveAuthorization);
                                    }
                                    if (!isChanged)
                                    {
                                        // Cancelling puts back the previous sales person and
                                        // returns at once, so the placeholder check and
                                        // ValidateGridAddNewIfNeeded are skipped.
                                        FreehandEntites.ElementAt(row).SalesName = FreehandEntites.ElementAt(row).PreviousSalesPerson;
                                        return;
                                    }
                                    else
                                    {
                                        // The approver's name and the password that is checked are
                                        // both read from _authorizationViewModel.
                                        _userName = _authorizationViewModel.SelectedUser.UserName;
                                    }
                                    if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                    {
                                        System.Windows.Forms.MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        // Clearing the password means the next attempt starts with
                                        // an empty password field.
                                        _authorizationViewModel.Password = null;
                                        noError = true;
                                    }
                                } while (noError);
                                // Each approved change adds one tracking entry that names both the
                                // approver and the current user. A reason code is set only if one
                                // was chosen.
                                AuthorizeTrackingEntity newAuthorizeTracking = new AuthorizeTrackingEntity();
                                newAuthorizeTracking.DocType = 1;
                                newAuthorizeTracking.AuthUserName = _userName;
                                newAuthorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                newAuthorizeTracking.ChangeType = 16;
                                if (!string.IsNullOrEmpty(approveAuthorization.SelectedAuthorizationReason))
                                {
                                    newAuthorizeTracking.ReasonCode = approveAuthorization.SelectedAuthorizationReason;
                                }
                                _authorizeTrackingList.Add(newAuthorizeTracking);
                            }
                        }
                        // Any sales name containing the "-- None --" text is stored as an empty
                        // string.
                        if (FreehandEntites.ElementAt(row).SalesName.Contains("-- None --"))
                        {
                            FreehandEntites.ElementAt(row).SalesName = string.Empty;
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                        // After showing the error, focus moves to the first row's part number
                        // cell, but only when the grid has rows.
                        if (FreehandEntites.Count > 0)
                        {
                            FocusedGridCell(0, FreehandFieldName.PartNumber.GetDescriptionAttribute(true));
                        }
                    }
                }
                // Runs after every branch that completes, including field names that match no
                // branch.
                ValidateGridAddNewIfNeeded();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // The edited row is deleted and focus moves to the part number cell at the same
                // index, which now holds the row that followed it.
                FreehandEntites.RemoveAt(row);
                FocusedGridCell(row, FreehandFieldName.PartNumber.GetDescriptionAttribute(true));
            }
        }
    }
}
