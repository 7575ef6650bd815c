/*
 * Handles field and command changes on a freehand quote grid: pricing by document date, markup,
 * line tax, delivery address text, salesperson changes with authorization, and row insert and
 * delete. Most handlers read and write the shared FreehandEntites collection by row index or
 * through SelectedFreehandItem, then call CalcTotals, CalcContractPricing or GridAfterEdit so
 * totals follow the edited lines. Flags such as _isLoading, _isCustomerSelected, _isDontCalcTotals
 * and _isCopyNoUpsell are set elsewhere, and they suppress handlers while other work runs.
 * Salesperson changes go through SalesPersonChangeShowAuth, which may revert the selection and
 * sets _isAbnormalExit so the caller stops early.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using DevExpress.Data.Extensions;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System.Data;
using NorreLio.Palladium.Common.Settings;
using Palladium.Model;
using System.Threading.Tasks;
using System.Windows;
using System.Data.SqlClient;
using Palladium.Common.Constants;
using Palladium.Entities.CommonEntity;
using NorreLio.Palladium.Common.Tax;
using Application = System.Windows.Application;
using ApplicationProductName = Palladium.Common.Shared.SystemVariables;
using Color = System.Windows.Media.Color;
using MessageBox = System.Windows.Forms.MessageBox;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
using DialogResult = System.Windows.Forms.DialogResult;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    ///     Class responsible for the mechanics of the freehand quote screen
    /// </summary>
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        /// <summary>
        ///     Sets the markup.
        /// </summary>
        /// <param name="row">The row.</param>
        public void SetMarkup(int row)
        {
            // _isUseMarkup picks between two formulas: markup on cost here, margin on price below.
            // Both store a percentage rounded to two decimals in MarkUp.
            if (_isUseMarkup)
            {
                // A zero cost cannot be divided by, so the markup is fixed at 100 instead.
                if (FreehandEntites.ElementAt(row).Cost == 0)
                {
                    FreehandEntites.ElementAt(row).MarkUp = 100;
                    return;
                }
                // Markup on cost: (Price - Cost) / Cost * 100. For example Cost 80 and Price 100
                // give 20 / 80 * 100 = 25.
                var test = FreehandEntites.ElementAt(row).Price - FreehandEntites.ElementAt(row).Cost;
                test = test/FreehandEntites.ElementAt(row).Cost*100;
                test = Math.Round(test, 2);
                FreehandEntites.ElementAt(row).MarkUp = test;
                return;
            }
            // A zero price would divide by zero in the margin formula, so the margin is set to 0.
            if (FreehandEntites.ElementAt(row).Price == 0)
            {
                FreehandEntites.ElementAt(row).MarkUp = 0;
                return;
            }
            // Margin on price: (1 - Cost / Price) * 100. For example Cost 80 and Price 100 give (1
            // - 0.8) * 100 = 20, unlike the 25 that the markup branch gives.
            var value = (1 - FreehandEntites.ElementAt(row).Cost / FreehandEntites.ElementAt(row).Price) * 100;
            value = Math.Round(value, 2);
            FreehandEntites.ElementAt(row).MarkUp = value;
        }

        /// <summary>
        ///     Sets the tax common.
        /// </summary>
        /// <param name="row">The row.</param>
        public void SetTaxCommon(int row)
        {
            // Tax is left untouched when no tax codes are set up or when the line is a discount
            // tax line.
            if (!TaxCodes.TaxNotSetup && !FreehandEntites.ElementAt(row).IsDiscountTax)
            {
                try
                {
                    // The row's TaxObj must be a clTaxLine. A failed cast falls into the catch
                    // below and shows the error dialog, not an exception to the caller.
                    var line = (clTaxLine)FreehandEntites.ElementAt(row).TaxObj;
                    line.InputLineAmount = FreehandEntites.ElementAt(row).Amount;
                    line.InputTaxCode = FreehandEntites.ElementAt(row).TaxCode;
                    // Tax is written only when the tax line reports itself valid, so an invalid
                    // code or amount leaves the row's previous Tax in place.
                    if (!line.LineNotValid)
                    {
                        FreehandEntites.ElementAt(row).Tax = line.ReturnTotalTax();
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Gets the price PriceListDetail by document date.
        /// </summary>
        /// <param name="partnumber">The partnumber.</param>
        /// <param name="docDate">The document date.</param>
        /// <returns>System.Nullable&lt;decimal&gt;.</returns>
        public async Task<decimal?> GetPricebyDocDate(string partnumber, string docDate)
        {
            // Stays null when no price-list entry covers the date, so callers can tell "no price"
            // from a price of zero.
            decimal? price = null;
            string PriceListTag;
            // The customer's own price list wins. The default price list is used only when the
            // customer has none.
            if (string.IsNullOrEmpty(_customerPriceList))
            {
                PriceListTag = _defaultPricelistText;
            }
            else
            {
                PriceListTag = _customerPriceList;
            }
            var listPriceByEndDate = new List<PriceListByStartEndDateEntity>(await _salesDB.GetPriceListByDocDate(partnumber, PriceListTag));
            // docDate is parsed with Convert.ToDateTime, so the string must be readable in the
            // current culture. DocDateChanged builds it with Convert.ToString in that same
            // culture.
            DateTime docdate = Convert.ToDateTime(docDate);
            if (listPriceByEndDate.Count != 0 && listPriceByEndDate != null)
            {
                // The first entry whose start and end dates both include the document date sets
                // the price; start and end dates count as inside. Say the entries cover the first
                // half of the year at 10 and the second half at 12, and the document date falls in
                // the second half: the loop skips the first entry and returns 12.
                foreach (PriceListByStartEndDateEntity value in listPriceByEndDate)
                {
                    if (docdate >= value.StartDate && docdate <= value.EndDate)
                    {
                        price = value.Price;
                        break;
                    }
                }
            }
            return price;
        }

        /// <summary>
        /// Opens the customer picker after clearing the form, then loads the chosen customer and
        /// moves focus to the part number of the last grid row.
        /// </summary>
        private async void AddCustomer()
        {
            try
            {
                // Stays true for the whole selection, and finally resets it. While it is set,
                // SalesPersonChanged returns at once, so a salesperson change made while a
                // customer loads is not put through authorization.
                _isCustomerSelected = true;

                // ClearForm returning false means the clear was not done, so no customer is
                // picked.
                if (!await ClearForm(false))
                {
                    return;
                }

                if (EventOpenCustomerPickerForm != null)
                {
                    // A false result from the picker handler means no customer was chosen, so the
                    // current form is left cleared and empty of a customer.
                    if (!EventOpenCustomerPickerForm.Invoke())
                    {
                        return;
                    }

                    // CustNameTemp is copied into CustName before SetCustomer and
                    // GetCustomerDescription run, as both follow it.
                    CustName = CustNameTemp;

                    SetCustomer(false);

                    GetCustomerDescription();

                    FocusedGridCell(FreehandEntites.Count - 1, FreehandFieldName.PartNumber.GetDescriptionAttribute());
                }
            }
            catch (Exception)
            {
                // ignored
            }
            finally
            {
                _isCustomerSelected = false;
            }
        }

        /// <summary>
        ///     Selecteds the document item changed.
        /// </summary>
        public void SelectedDocumentItemChanged()
        {
            try
            {
                // Stores the position of the chosen document form in the user settings, so the
                // choice is kept as an index into DocumentFormList, not the form itself.
                mSysVariables.PL_UserSettings.QuoteSystemForm = DocumentFormList.IndexOf(SelectedDocumentForm);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///     Deliveries the location selected changed.
        /// </summary>
        public async void DeliveryLocationSelectedChanged()
        {
            string description = string.Empty;
            string deliveryMethod = string.Empty;
            // A null selection, which can occur while the list is being rebuilt, does nothing.
            if (DeliveryLocationSelected == null)
            {
                return;
            }

            // While _isDontCalcTotals is set, the ship description, delivery method and totals are
            // all left unchanged.
            if (!_isDontCalcTotals)
            {
                try
                {
                    // The first entry in DeliveryLocationList stands for the customer's own
                    // account address. Any other entry is looked up as a named delivery location
                    // of the customer.
                    if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))
                    {
                        // The address block is built from the parts that are present: the first
                        // line and each street line end with a newline; city and province are each
                        // followed by two spaces; the postal code follows; and the country goes on
                        // its own line. City X, province Y and postal Z give "X  Y  Z".
                        _customerInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);
                        if (!string.IsNullOrEmpty(_customerInfo.Description))
                        {
                            description = _customerInfo.Description + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.Street1))
                        {
                            description = description + _customerInfo.Street1 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.Street2))
                        {
                            description = description + _customerInfo.Street2 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.City))
                        {
                            description = description + _customerInfo.City + "  ";
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.Province))
                        {
                            description = description + _customerInfo.Province + "  ";
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.Postal))
                        {
                            description += _customerInfo.Postal;
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.Country))
                        {
                            description = description + Environment.NewLine + _customerInfo.Country;
                        }
                        if (!string.IsNullOrEmpty(_customerInfo.DelMethodCode))
                        {
                            // The delivery method stays empty unless the account supplies one.
                            deliveryMethod = _customerInfo.DelMethodCode;
                        }
                    }
                    else
                    {
                        // The same address layout as the account branch, but the first line is the
                        // location name, not the account description.
                        _customerDeliveryLocation = await _salesDB.GetCustomerDeliveryLocation(CustName, DeliveryLocationSelected.LocationName);
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.LocationName))
                        {
                            description = _customerDeliveryLocation.LocationName + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street1))
                        {
                            description = description + _customerDeliveryLocation.Street1 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street2))
                        {
                            description = description + _customerDeliveryLocation.Street2 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.City))
                        {
                            description = description + _customerDeliveryLocation.City + "  ";
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Province))
                        {
                            description = description + _customerDeliveryLocation.Province + "  ";
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Postal))
                        {
                            description += _customerDeliveryLocation.Postal;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.Country))
                        {
                            description = description + Environment.NewLine + _customerDeliveryLocation.Country;
                        }
                        if (!string.IsNullOrEmpty(_customerDeliveryLocation.DelMethodCode))
                        {
                            deliveryMethod = _customerDeliveryLocation.DelMethodCode;
                        }
                    }
                    ShipDescription = description;
                    // A delivery method that is not in DeliveryMethodList clears the selection to
                    // null rather than setting a value the list cannot show.
                    SelectedDeliveryMethod = DeliveryMethodList.Contains(deliveryMethod) ? deliveryMethod : null;
                    // Totals are recalculated after the address changes, since the delivery
                    // location can affect them.
                    await CalcTotals(false);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }

        }

        // RELAY COMMANDS FOR DOC ROW MANIPULATION

        /// <summary>
        ///     Deletes the row tool strip menu item click.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            // Deleting is blocked while grid editing is not allowed.
            if (!IsAllowEditingGridCol)
            {
                return;
            }
            if ((FreehandEntites == null) || (FreehandEntites.Count == 0))
            {
                return;
            }
            // Removes SelectedFreehandItem. If that item is not in the collection, nothing is
            // removed, but the rest of the method still runs.
            FreehandEntites.Remove(SelectedFreehandItem);
            if ((FreehandEntites == null) || (FreehandEntites.Count == 0))
            {
                // Removing the last row would leave an empty grid, so a new blank row is added
                // through ValidateGridAddNewIfNeeded.
                ValidateGridAddNewIfNeeded(false, false, false);
            }
            if (FreehandEntites.Count == 1)
            {
                FocusedGridCell(1, FreehandFieldName.PartNumber.GetDescriptionAttribute());
            }
            // Contract pricing and totals are recomputed because the removed line no longer counts
            // toward them.
            CalcContractPricing();
            CalcTotals(false);
            // The upsell list is refreshed after a delete unless upsell is switched off by
            // _isCopyNoUpsell.
            if (!_isCopyNoUpsell)
            {
                FetchUpsellItems(string.Empty, true, -1);
            }
        }

        /// <summary>
        ///     Inserts the row above tool strip menu item.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (!IsAllowEditingGridCol)
            {
                return;
            }
            // With no rows there is nothing to insert above, so a new row is added instead.
            if ((FreehandEntites == null) || (FreehandEntites.Count == 0))
            {
                ValidateGridAddNewIfNeeded(false, false, false);
                return;
            }

            // The handler is raised first, and the insert then uses SelectedRowIndex as it stands
            // after that call.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell.Invoke();
            }
            // Inserting a blank entity at the current index pushes the current row and those below
            // it down by one, so the new row sits above it.
            FreehandEntites.Insert(SelectedRowIndex, new FreehandQuotesEntity());
            FocusedGridCell(SelectedRowIndex, FreehandFieldName.PartNumber.GetDescriptionAttribute());
        }

        /// <summary>
        /// Rows the col change.
        /// </summary>
        public void RowColChange()
        {
            if ((FreehandEntites == null) || (FreehandEntites.Count == 0) || SelectedFreehandItem == null)
            {
                return;
            }
            // The view-images command is enabled only when the selected line has at least one
            // image.
            IsViewImagesEnabled = SelectedFreehandItem.ImageCount > 0;
        }

        /// <summary>
        /// Losts the focus.
        /// </summary>
        public void LostFocus()
        {
            IsVendorMessageVisible = false;
        }

        /// <summary>
        ///     Validates the row.
        /// </summary>
        public void ValidateRow()
        {
            // Upsell items are fetched at most once per line: IsUpsellItemLaunched is set after
            // the fetch starts and blocks later calls for the same line.
            if (SelectedFreehandItem != null && SelectedFreehandItem.IsUpsellItem)
            {
                // No fetch happens when upsell is switched off or when the document total is
                // negative.
                if ((!SelectedFreehandItem.IsUpsellItemLaunched) && (!_isCopyNoUpsell) && (Total >= 0))
                {
                    try
                    {
                        // The line quantity is saved in _quantityUpsell before the fetch starts,
                        // for later use.
                        _quantityUpsell = SelectedFreehandItem.Qty;
                        FetchUpsellItems(SelectedFreehandItem.PartNumber, false, -1); // no need to wait for this call
                        // Set only after FetchUpsellItems returns without throwing, so a fetch
                        // that fails at once is tried again on the next validation.
                        SelectedFreehandItem.IsUpsellItemLaunched = true;
                    }
                    catch
                    {
                        // don't bother
                    }
                }
            }
        }

        // OTHER COMMAND EVENTS

        /// <summary>
        /// Saleses the person changed.
        /// </summary>
        public async void SalesPersonChanged()
        {
            try
            {
                // Salesperson changes are ignored while loading, while the field is disabled, and
                // while AddCustomer is choosing a customer.
                if (_isLoading)
                {
                    return;
                }
                if (!IsSalesPersonEnabled)
                {
                    return;
                }
                if (_isCustomerSelected)
                {
                    return;
                }
                // Users without change-approval rights must get another user's authorization. If
                // that dialog is cancelled, _isAbnormalExit is set and nothing is applied to the
                // lines.
                if (!CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval)
                {
                    await SalesPersonChangeShowAuth();
                    if (_isAbnormalExit)
                    {
                        return;
                    }
                }
                // Applying to all lines is offered only when authorization marked the change as a
                // real one and salespersons are kept per line.
                if ((_isApplyToAllLines) && (_isSPLineLevel))
                {
                    // Ask if they would like to apply the salesperson to all lines
                    bool shown = false;
                    // The loop only checks whether any line has a different salesperson; it stops
                    // at the first match.
                    foreach (var freehandItem in FreehandEntites.Where(freehandItem => string.Compare(freehandItem.SalesName, SelectedSalesPerson) != 0))
                    {
                        shown = true;
                        break;
                    }
                    if (shown)
                    {
                        if (FreehandEntites != null)
                        {
                            DialogResult result =
                                MessageBox.Show(ApplicationProductName.ApplySalesPersonToAllLinesConfirmation,
                                    ApplicationProductName.ApplicationProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question);
                            if (result == DialogResult.Yes)
                            {
                                // Only lines with a part number are updated. Both SalesName and
                                // PreviousSalesPerson take the new value, so the lines treat it as
                                // their accepted salesperson.
                                foreach (var salesperson in FreehandEntites)
                                {
                                    if (!string.IsNullOrEmpty(salesperson.PartNumber))
                                    {
                                        salesperson.SalesName = SelectedSalesPerson;
                                        salesperson.PreviousSalesPerson = SelectedSalesPerson;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Runs the authorization for a salesperson change. _selectedSalesPersonTag holds the last
        /// accepted salesperson and is what the selection reverts to on cancel.
        /// </summary>
        private async Task SalesPersonChangeShowAuth()
        {
            AuthorizationViewModel authorizationViewModel = new AuthorizationViewModel(AuthorizationType.OrderScreen);
            authorizationViewModel.WindowTitle = ApplicationProductName.SalesPersonTitle + authorizationViewModel.WindowTitle;
            try
            {
                // Only AR users who hold change-approval rights are offered as authorizers.
                authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.ARSalesPersonChangeApproval));
                // Choosing the salesperson that is already accepted is not a change, so no
                // authorization is asked and nothing is applied to all lines.
                if (SelectedSalesPerson == _selectedSalesPersonTag)
                {
                    _isApplyToAllLines = false;
                    return;
                }
                if (!IsAdjusting)
                {
                    // On a new document with no accepted salesperson yet, the first choice needs
                    // no authorization.
                    if (_selectedSalesPersonTag == null)
                    {
                        _isApplyToAllLines = false;
                        return;
                    }
                }
                _isApplyToAllLines = true;
                bool showPasswordWarning;
                do
                {
                    showPasswordWarning = false;
                    bool isOpen = false;
                    if (EventOpenAuthorization != null)
                    {
                        isOpen = EventOpenAuthorization.Invoke(authorizationViewModel);
                    }
                    // A dialog that was not opened or was cancelled restores the accepted
                    // salesperson and marks an abnormal exit for SalesPersonChanged.
                    if (!isOpen)
                    {
                        SelectedSalesPerson = _selectedSalesPersonTag;
                        _isAbnormalExit = true;
                        return;
                    }
                    // The new salesperson is recorded as the accepted one once the password
                    // matches. A password failure loops back to the dialog rather than reverting
                    // the selection.
                    // password enter events
                    if (CommonFunctions.PasswordMatches(authorizationViewModel.Password, authorizationViewModel.SelectedUser.Password))
                    {
                        _selectedSalesPersonTag = SelectedSalesPerson;
                        // continue goes to the while test, where showPasswordWarning is still
                        // false, so the loop ends.
                        continue;
                    }
                    MessageBox.Show(ApplicationProductName.PasswordFailure, ApplicationProductName.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    authorizationViewModel.Password = null;
                    showPasswordWarning = true;
                } while (showPasswordWarning);
                // Each successful authorization adds one tracking record, with the authorizing
                // user, the current user and the salesperson change type. The reason code is added
                // only if one was chosen.
                AuthorizeTrackingEntity authorizeTracking = new AuthorizeTrackingEntity
                {
                    DocType = 1,
                    IsAdjust = IsAdjusting,
                    AuthUserName = _userName,
                    UserName = CommonProperties.PL_oCurrentUser.UserName,
                    ChangeType = (int)ChangeType.SalesPerson
                };
                if (!string.IsNullOrEmpty(authorizationViewModel.SelectedAuthorizationReason))
                {
                    authorizeTracking.ReasonCode = authorizationViewModel.SelectedAuthorizationReason;
                }
                _authorizeTrackingList.Add(authorizeTracking);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Subs the total value changed.
        /// </summary>
        private void SubTotalValueChanged()
        {
            // While the matrix subtotal is tagged "Remain" it keeps its own value instead of
            // following SubTotal.
            if (_matrixSubTotalTag == @"Remain")
            {
                return;
            }
            MatrixSubTotal = SubTotal;
        }

        /// <summary>
        /// Docs the date changed.
        /// </summary>
        public async void DocDateChanged()
        {
            // Posted documents keep their prices and dates.
            if (IsPosted)
            {
                return;
            }
            try
            {
                MinRequiredDate = mSysVariables.dteEarliestAllowed;
                // The required date always moves to the document date plus _reqDays.
                RequiredDatePicker = DocumentDate.AddDays(_reqDays);
                // Change pricing if the document date changes
                if (FreehandEntites != null && FreehandEntites.Count != 0)
                {
                    for (int i = 0; i < FreehandEntites.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(i).PartNumber))
                        {
                            // Lines with a LineNo of 0 are not re-priced, but they still go
                            // through GridAfterEdit below.
                            if (FreehandEntites.ElementAt(i).LineNo != 0)
                            {
                                string strPart = FreehandEntites.ElementAt(i).PartNumber;
                                try
                                {
                                    decimal? price = await GetPricebyDocDate(strPart, Convert.ToString(DocumentDate));
                                    // A found price replaces both Price and Cost and resets MarkUp
                                    // to 0. A null result leaves the line's pricing as it was. A
                                    // failed lookup sets Price to 0.
                                    if (price != null)
                                    {
                                        FreehandEntites.ElementAt(i).Price = Convert.ToDecimal(price);
                                        FreehandEntites.ElementAt(i).Cost = Convert.ToDecimal(price);
                                        FreehandEntites.ElementAt(i).MarkUp = 0;
                                    }
                                }
                                catch
                                {
                                    FreehandEntites.ElementAt(i).Price = 0;
                                }
                                // Amount keeps its existing sign but takes the new price as its
                                // size. Qty 2 with Amount -20 and a new Price of 12 gives Amount
                                // -12; Qty -2 with Amount 20 gives Amount 12.
                                if (FreehandEntites.ElementAt(i).Qty > 0 &&
                                    FreehandEntites.ElementAt(i).Amount < 0)
                                {
                                    FreehandEntites.ElementAt(i).Amount = FreehandEntites.ElementAt(i).Price * -1;
                                }
                                else if (FreehandEntites.ElementAt(i).Qty < 0 &&
                                         FreehandEntites.ElementAt(i).Amount > 0)
                                {
                                    FreehandEntites.ElementAt(i).Amount = FreehandEntites.ElementAt(i).Price;
                                }
                            }

                            // Each line with a part number is recalculated as if its quantity had
                            // just been edited, which brings the new price into the line totals.
                            GridAfterEdit(FreehandFieldName.Qty.GetDescriptionAttribute(), i, false);
                        }
                    }
                }
                // Contract prices and, for matrix customers, trade discounts depend on the
                // document date, so they are reloaded for the new date before pricing and totals
                // are recomputed.
                IEnumerable<ContractPriceEntity> listContractPrice = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);
                _contractPriceList = new List<ContractPriceEntity>(listContractPrice);
                CalcContractPricing();
                if (_isMatrixType)
                {
                    IEnumerable<TradeDiscountsEntity> listTradeDiscount = await _commonAccessDB.GetTradeDiscounts(_matrixType, DocumentDate);
                    _tradeDiscountList = new List<TradeDiscountsEntity>(listTradeDiscount);
                    await CalcTotals(false);
                }
            }
            catch (Exception)
            {
                // ignored
            }
        }

        private void ExchangeRateClick()
        {
            LoadExchangeRate();
        }

        private void OpenItemWeight()
        {
            try
            {
                if (FreehandEntites != null && FreehandEntites.Count > 0)
                {
                    // The list is rebuilt on each call. Lines without a part number are left out.
                    _lstPartNumbers = new List<ItemWeightListEntity>();
                    foreach (var s in FreehandEntites.Where(s => !string.IsNullOrEmpty(s.PartNumber)))
                    {
                        // Weights are per line: the unit weight times the quantity, rounded to
                        // three decimals. A unit weight of 1.2345 and Qty 4 give 4.938.
                        _lstPartNumbers.Add(new ItemWeightListEntity
                        {
                            PartNumber = s.PartNumber,
                            PartDescription = s.PartDesc,
                            Weight = Math.Round(s.ItemWeight * s.Qty, 3),
                            Volumetric = Math.Round(s.VolumetricWeight * s.Qty, 3),
                            Unit = s.UnitOfMeasureWeight
                        });
                    }

                    // With no part-numbered lines there is nothing to show, so the form is not
                    // opened.
                    if (_lstPartNumbers.Count == 0)
                        return;

                    EventOpenItemWeightForm?.Invoke(_lstPartNumbers);
                }
            }
            catch (Exception)
            {
                // Any failure while building the list shows a warning message instead of the
                // weight form.
                MessageBox.Show(ApplicationProductName.ItemWeightInfoError, ApplicationProductName.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }
    }
}
