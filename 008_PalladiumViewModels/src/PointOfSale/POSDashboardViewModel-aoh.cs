/*
 * Adds a discount line to the point-of-sale order after checking that there are lines to discount
 * and that discounts are allowed. If a discount line is already present, the user is asked whether
 * to replace it. If the current user lacks the POSDrawers flag, an authorizer must pass a password
 * check, and an audit entry is queued in _authorizeTrackingList. A DiscountViewModel is set up
 * with an order total and a label that depend on ESD and tax settings. The accepted discount is
 * then entered into the grid as a new row through the same GridAfterEdit steps used for typed
 * input, and totals are recalculated.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Runs as async void, so callers cannot await it or see its exceptions; the outer catch
        /// shows every failure in an error dialog instead.
        /// </summary>
        private async void ApplyDiscount()
        {
            try
            {
                // An empty order or a disabled discount setting ends the method at once, and focus
                // goes back to the search box.
                if (SalesEntities.Count() == 0)
                {
                    FocusAutoSerch();
                    return;
                }
                if (!PL_POSAllowDisc)
                {
                    FocusAutoSerch();
                    return;
                }

                // An earlier discount is found by matching line numbers against the stored
                // discount part number, so a line with that number counts as a previous discount.
                if (_posSalesDiscountEntity != null
                    && SalesEntities.Where(s => s.Number == _posSalesDiscountEntity.strPartNumber).Any())
                {
                    var isAmendDiscount = CustomMessageBoxPOS.Show("A Discount has already been Applied." + Environment.NewLine +
                                                      Environment.NewLine + "Would you like to Amend it?",
                                                       Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                    if (isAmendDiscount == DialogResult.Yes)
                    {
                        // Amending rebuilds the collection without every line that has the
                        // discount part number, then runs the usual delete-row refresh before a
                        // new discount is entered.
                        SalesEntities = new ObservableCollection<SalesEntity>
                            (SalesEntities.Where(s => s.Number != _posSalesDiscountEntity.strPartNumber)
                                          .ToList());
                        GridAfterDeleteRow();
                    }
                    else
                    {
                        FocusAutoSerch();
                        return;
                    }
                }

                // Only users with the POSDrawers flag can apply a discount on their own; any other
                // user must be authorized.
                var authorizingUser = true;
                if (CommonProperties.PL_oCurrentUser.POSDrawers)
                {
                    authorizingUser = false;
                }

                if (authorizingUser)
                {
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Discount, true);
                    _authorizationViewModel.WindowTitle = "Line Discount " + _authorizationViewModel.WindowTitle;
                    // Only admin or POSDrawers users from the AR user list are offered as
                    // authorizers.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers())
                        .Where(a => a.IsAdmin || a.POSDrawers));

                    bool result = false;
                    // The dialog reopens after each wrong password, with the password cleared,
                    // until a match is entered or the dialog is cancelled. If no handler is
                    // attached to EventOpenAuthorization, this counts as a cancel.
                    do
                    {
                        result = false;
                        var isOpenAuthorization = false;
                        if (EventOpenAuthorization != null)
                        {
                            isOpenAuthorization = EventOpenAuthorization(_authorizationViewModel);
                        }

                        if (!isOpenAuthorization)
                        {
                            FocusAutoSerch();
                            return;
                        }

                        if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                        {
                            CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            _authorizationViewModel.Password = null;
                            result = true;
                        }
                    } while (result);
                    // Records who authorized the line discount for whom. DocType is 2, and the
                    // reason code is set only when one was chosen.
                    AuthorizeTrackingEntity t1 = new AuthorizeTrackingEntity();
                    t1.DocType = 2;
                    t1.IsAdjust = false;
                    t1.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    t1.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    t1.ChangeType = (int)Palladium.Common.Enums.ChangeType.LineDisc;
                    if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                    {
                        t1.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }
                    _authorizeTrackingList.Add(t1);
                }

                _discountViewModel = new DiscountViewModel(modTxFunctions.PL_TaxType.SalesTax);

                // With ESD enabled for the UK, the order total is the raw sum of Price times Qty
                // and no tax wording is shown. Every other case takes the tax-dependent path
                // below.
                if (_defaultOptions.IsESDEnabled)
                {
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.UK.ToString())
                    {
                        var orderTotalValue = SalesEntities.Sum(s => s.Price * s.Qty);
                        _discountViewModel.IsRoundingDiscountEnabled = !PL_DiscontinuedCoinsRoundingOn;
                        _discountViewModel.IncExcText = "Discount";
                        _discountViewModel.IncExcForeColor = System.Drawing.Color.Blue;
                        _discountViewModel.OrderTotal = orderTotalValue;
                    }
                    else
                    {
                        bool TaxInclusive;
                        try
                        {
                            // Tax is treated as inclusive only when tax is set up and the first
                            // definition of the current tax code is marked Included. Any exception
                            // during the lookup falls back to exclusive.
                            TaxInclusive = this.oTaxCodes.TaxNotSetup ? false : oTaxCodes.get_Code(_taxCode).get_Definition(0).Included;
                        }
                        catch
                        {
                            TaxInclusive = false;
                        }

                        _discountViewModel.IsRoundingDiscountEnabled = !PL_DiscontinuedCoinsRoundingOn;
                        if (TaxInclusive)
                        {
                            _discountViewModel.IncExcText = "Discount Includes Taxes";
                            _discountViewModel.IncExcForeColor = System.Drawing.Color.Green;
                            // For inclusive tax, the discount is based on GrandTotal. For
                            // exclusive tax, it is based on SubTotal.
                            _discountViewModel.OrderTotal = GrandTotal;
                        }
                        else
                        {
                            _discountViewModel.IncExcText = "Discount Excludes Taxes";
                            _discountViewModel.IncExcForeColor = System.Drawing.Color.Blue;
                            _discountViewModel.OrderTotal = SubTotal;
                        }
                    }
                }
                else
                {
                    bool TaxInclusive;
                    try
                    {
                        TaxInclusive = this.oTaxCodes.TaxNotSetup ? false : oTaxCodes.get_Code(_taxCode).get_Definition(0).Included;
                    }
                    catch
                    {
                        TaxInclusive = false;
                    }

                    _discountViewModel.IsRoundingDiscountEnabled = !PL_DiscontinuedCoinsRoundingOn;
                    if (TaxInclusive)
                    {
                        _discountViewModel.IncExcText = "Discount Includes Taxes";
                        _discountViewModel.IncExcForeColor = System.Drawing.Color.Green;
                        _discountViewModel.OrderTotal = GrandTotal;
                    }
                    else
                    {
                        _discountViewModel.IncExcText = "Discount Excludes Taxes";
                        _discountViewModel.IncExcForeColor = System.Drawing.Color.Blue;
                        _discountViewModel.OrderTotal = SubTotal;
                    }
                }

                if (_discountViewModel != null)
                {
                    // Without a discount part number the method stops after a warning. Unlike the
                    // other early exits, it does not refocus the search box.
                    if (_discountViewModel.PartNumber == null || _discountViewModel.PartNumber.Length == 0)
                    {
                        CustomMessageBoxPOS.Show("Sales Discount journal code not provided", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }

                    // A cancelled discount form aborts the method. When no handler is attached,
                    // the form is not shown and the method goes on with the view model's current
                    // values.
                    if (EventOpenDiscountForm != null && !EventOpenDiscountForm(_discountViewModel))
                    {
                        FocusAutoSerch();
                        return;
                    }

                    // Cleared here so that only the grid steps below can mark this new line as
                    // discarded.
                    _isDiscountLineDiscard = false;
                    //add new sales entry and fire grid after edit
                    SalesEntity addSalesEntity = new SalesEntity();
                    SalesEntities.Add(addSalesEntity);

                    //now we take the salesentities as the latest one and update part number
                    int SalesEntitiesIndex = _SalesEntities.Count - 1;
                    SalesEntities[SalesEntitiesIndex].AllowEditing = false;
                    SalesEntities[SalesEntitiesIndex].Number = _discountViewModel.PartNumber;
                    SalesEntities[SalesEntitiesIndex].Description = _discountViewModel.PartDescription;

                    //step1: for the part number entry
                    GridAfterEdit(1, SalesEntitiesIndex, 0, 0, false, true, false, false, true, false, false, "", false, false);

                    SalesEntities[SalesEntitiesIndex].AllowEditing = false;

                    //step2: now for the qty 
                    SalesEntities[SalesEntitiesIndex].Qty = (GrandTotal <= decimal.Zero || SubTotal <= decimal.Zero || IsReturnVisible) ? 1 : -1;
                    GridAfterEdit(4, SalesEntitiesIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);

                    //step3: now for the price
                    //for price we are fixing the incl. tax column to "yes"
                    //affects all the tax calculations subsequently
                    SalesEntities[SalesEntitiesIndex].Price = _discountViewModel.DisValue;
                    SalesEntities[SalesEntitiesIndex].IsDiscountTAX = true;
                    SalesEntities[SalesEntitiesIndex].IsApplyDiscountRow = true;
                    DiscountPerc = _discountViewModel.NudPercent;
                    // The price step runs with the positive discount value. Afterwards the price
                    // and amount are set to the negative value, so a DisValue of 5 leaves Price,
                    // Amount and Discount at -5.
                    GridAfterEdit(6, SalesEntitiesIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);

                    SalesEntities[SalesEntitiesIndex].Price = _discountViewModel.DisValue * -1;
                    SalesEntities[SalesEntitiesIndex].Amount = _discountViewModel.DisValue * -1;
                    Discount = SalesEntities[SalesEntitiesIndex].Amount;
                    DiscountPerc = _discountViewModel.NudPercent;

                    // The tax share of the discount line is computed from its index, the
                    // percentage and customer exemptions. This happens before CalcTotals, so the
                    // totals include it.
                    MinimumTaxValueHelper.CalculateDisocuntItemTax(SalesEntitiesIndex, DiscountPerc, SalesEntities, oTaxCodes, this.CustomerExemptions);
                    CalcTotals();

                    // Selecting the discount line and refocusing search happen before the discard
                    // check, so the selection may point at a row that is removed below.
                    SelectedSalesItem = SalesEntities[SalesEntitiesIndex];
                    FocusAutoSerch();

                    // A grid step may mark the line as discarded; it is then removed and the
                    // totals are brought up to date again.
                    if (_isDiscountLineDiscard)
                    {
                        // The discard path removes the row at the saved index, resets the discount
                        // amount and percentage to zero, and runs the delete-row refresh so the
                        // totals no longer include it.
                        SalesEntities.Remove(SalesEntities.ElementAt(SalesEntitiesIndex));
                        Discount = decimal.Zero;
                        DiscountPerc = decimal.Zero;
                        GridAfterDeleteRow();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
    }
}
