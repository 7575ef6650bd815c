/*
 * Decides whether a point-of-sale document may go ahead when the customer's overdue amount reaches
 * a configured credit block limit. Depending on the option, it either asks a yes/no question or
 * requires an approver through the EventOpenAuthorization callback, and when approval is granted
 * it appends a tracking record to _authorizeTrackingList. When discontinued coins rounding is on,
 * a rounding routine adds a coin-rounding line to SalesEntities, pushing each field through
 * GridAfterEdit and CalcTotals so the totals are recomputed. Further helpers assign a bin to a row
 * from a bin search cached in _listInvBinExt, resolve a part's inventory location with a fallback
 * to DefaultInvLocation, and pick the price in effect on the session date.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

using DevExpress.Xpf.Grid;

using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Palladium.ViewModels.ViewModels.PointOfSale;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;


namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Method to check if the invoice is due and display the credit block amount message
        /// </summary>
        private async Task<bool> CheckOverDueInvoicesAllowed()
        {
            // decSopAr holds the sales invoice credit block limit. The check trips only when the
            // overdue amount is positive and at or above that limit: with a limit of 100, an
            // overdue amount of 150 trips it and 80 does not, and a limit of 0 trips on any
            // positive overdue amount.
            var decSopAr = default(decimal);
            decSopAr = _defaultOptions.CreditBlockSILimit;
            if (_overDueAmount > 0 && _overDueAmount >= decSopAr)
            {
                // BlockOnOverdueINV selects the mode: 1 asks for confirmation and 2 requires
                // authorisation. Any other value lets the document continue without a prompt.
                if (_defaultOptions.BlockOnOverdueINV == 1)
                {
                    DialogResult answer = CustomMessageBoxPOS.Show(ExceptionMessage.OverDueInvoiceWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    // Any answer other than Yes, including closing the box, cancels the check.
                    if (answer != DialogResult.Yes)
                    {
                        return false;
                    }
                }
                else if (_defaultOptions.BlockOnOverdueINV == 2)
                {
                    try
                    {
                        // When no handler is attached, the authorisation step is skipped, nothing
                        // is tracked and the method ends with true.
                        if (EventOpenAuthorization != null)
                        {
                            // A new view model is created on each check, and every later step
                            // reads the selected user, password and reason from this instance.
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.SalesOrder, true);

                            _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();

                            // The AR users are loaded once and then filtered below into the list
                            // of approvers offered in the dialog.
                            var userList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                            string strUser = string.Empty;
                            // Set only when the current user is an approver and no reasons are
                            // configured; in that case the dialog is never opened.
                            bool isCurrentUserAuthorized = false;
                            // Only unlocked administrators or users holding the sales invoice
                            // credit block right may approve, and the current user ends the scan
                            // early when found.
                            foreach (var user in userList.Where(u => (u.IsAdmin || u.ARCreditBlockSI) && !u.IsLockedOut))
                            {
                                // Each qualifying user is added before the current-user test, so
                                // the list holds approvers up to and including the current user
                                // when the loop breaks.
                                _authorizationViewModel.UserList.Add(user);
                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, user.UserName) == 0)
                                {
                                    strUser = user.UserName;
                                    _authorizationViewModel.UserList.Add(user);
                                    // The current user needs no password, so the user and password
                                    // fields are locked.
                                    _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                    //If AuthorizationReasonList has items, keep only the current user so a reason can be chosen, else the current user is authorized directly
                                    if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                    {
                                        _authorizationViewModel.UserList.Clear();
                                        _authorizationViewModel.UserList.Add(user);
                                    }
                                    else
                                    {
                                        isCurrentUserAuthorized = true;
                                    }
                                    // Stops the scan, so approvers after the current user are not
                                    // added.
                                    break;
                                }
                            }
                            // Repeats until the dialog is cancelled or an approver is accepted. It
                            // is skipped entirely when the current user was authorised directly.
                            while (!isCurrentUserAuthorized)
                            {
                                // A false result from the handler means the dialog was cancelled,
                                // and the check fails.
                                bool result = EventOpenAuthorization(_authorizationViewModel);
                                if (!result)
                                {
                                    return false;
                                }
                                // When the current user was found, strUser is already filled, so
                                // confirming the dialog is enough (used to pick a reason) and no
                                // password is checked.
                                if (!string.IsNullOrEmpty(strUser))
                                {
                                    break;
                                }
                                // strUser is set before the password check and cleared again
                                // after a failed attempt.
                                strUser = _authorizationViewModel.SelectedUser.UserName;
                                // Compares the entered password with the stored password of the
                                // selected user. On a mismatch the loop shows a warning, clears
                                // the password and opens the dialog again.
                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    break;
                                }
                                CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                _authorizationViewModel.Password = null;
                                strUser = string.Empty;
                            }
                            // Records who approved (strUser) and who was working the till, with
                            // change type 14 marking the sales invoice overdue case.
                            var authorizeTrack = new AuthorizeTrackingEntity
                            {
                                DocType = 1,    //Sales Order
                                AuthUserName = strUser,
                                UserName = CommonProperties.PL_oCurrentUser.UserName,
                                ChangeType = 14,  //Sales Invoice Over due amount
                            };
                            // The reason is optional and is copied only when one was chosen.
                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                authorizeTrack.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            // Captures the overdue amount and the document's grand total at the
                            // moment of approval.
                            authorizeTrack.OverdueValue = _overDueAmount;
                            authorizeTrack.TransactionValue = GrandTotal;
                            // The record is queued in _authorizeTrackingList rather than written
                            // out here.
                            _authorizeTrackingList.Add(authorizeTrack);
                        }
                    }
                    catch (Exception)
                    {
                        // Any exception, such as one from the user query or the dialog, is treated
                        // as a refusal.
                        return false;
                    }
                }
            }
            // Reached when the amount is under the limit, the user confirmed, approval was
            // granted, or no handler is attached.
            return true;
        }

        /// <summary>
        /// Method to check if the document has an overdue invoice assigned and display the credit block amount message. This is to avoid the user having to remove the payment terms code for new customer with overdue invoices
        /// </summary>
        private async Task<bool> CheckOverDueInvoicesAllowedForDocument()
        {
            // Same flow as the invoice check, but it uses the sales order limit and
            // BlockOnOverdueORD. For example, an overdue amount of 150 against a
            // CreditBlockSOLimit of 200 passes without any prompt.
            var decSopAr = default(decimal);
            decSopAr = _defaultOptions.CreditBlockSOLimit;
            if (_overDueAmount > 0 && _overDueAmount >= decSopAr)
            {
                if (_defaultOptions.BlockOnOverdueORD == 1)
                {
                    DialogResult answer = CustomMessageBoxPOS.Show(ExceptionMessage.OverDueInvoiceWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (answer != DialogResult.Yes)
                    {
                        return false;
                    }
                }
                else if (_defaultOptions.BlockOnOverdueORD == 2)
                {
                    try
                    {
                        if (EventOpenAuthorization != null)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.SalesOrder, true);

                            _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationBlockOverdueInvoiveTitle, _authorizationViewModel.WindowTitle);
                            _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();

                            var userList = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                            string strUser = string.Empty;
                            bool isCurrentUserAuthorized = false;
                            // This filter uses ARCreditBlockSO and, unlike the invoice check, does
                            // not exclude locked-out users.
                            foreach (var user in userList.Where(u => u.IsAdmin || u.ARCreditBlockSO))
                            {
                                _authorizationViewModel.UserList.Add(user);
                                if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, user.UserName) == 0)
                                {
                                    strUser = user.UserName;
                                    _authorizationViewModel.UserList.Add(user);
                                    _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                    //If AuthorizationReasonList has items, keep only the current user so a reason can be chosen, else the current user is authorized directly
                                    if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                    {
                                        _authorizationViewModel.UserList.Clear();
                                        _authorizationViewModel.UserList.Add(user);
                                    }
                                    else
                                    {
                                        isCurrentUserAuthorized = true;
                                    }
                                    break;
                                }
                            }
                            // As in the invoice check, the loop ends on cancel, on a confirmed
                            // current user, or on a matching password.
                            while (!isCurrentUserAuthorized)
                            {
                                bool result = EventOpenAuthorization(_authorizationViewModel);
                                if (!result)
                                {
                                    return false;
                                }
                                if (!string.IsNullOrEmpty(strUser))
                                {
                                    break;
                                }
                                strUser = _authorizationViewModel.SelectedUser.UserName;
                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                {
                                    break;
                                }
                                CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                _authorizationViewModel.Password = null;
                                strUser = string.Empty;
                            }
                            // ChangeType 15 sets this sales order overdue record apart from the
                            // invoice record, which uses 14.
                            var authorizeTrack = new AuthorizeTrackingEntity
                            {
                                DocType = 1,    //Sales Order
                                AuthUserName = strUser,
                                UserName = CommonProperties.PL_oCurrentUser.UserName,
                                ChangeType = 15,
                            };
                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                authorizeTrack.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            authorizeTrack.OverdueValue = _overDueAmount;
                            authorizeTrack.TransactionValue = GrandTotal;
                            _authorizeTrackingList.Add(authorizeTrack);
                        }
                    }
                    catch (Exception)
                    {
                        // Any failure during authorisation counts as a refusal.
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Adds a coin-rounding line only when discontinued coins rounding is on and GrandTotalDC
        /// differs from a nonzero GrandTotal; otherwise nothing changes and the result is true. The
        /// result is false only when rounding leaves SubTotal and GrandTotal with opposite signs,
        /// and exceptions reach the caller.
        /// </summary>
        private bool FindDiscountService()
        {
            try
            {
                // Find if there is already a discount added 
                //-------------------------------HERE WE ARE CHECKING IF ROW EXISTS INSIDE THE SALES, under the IsApplyDiscountRow-------------------------------
                var rowExistForDiscount = SalesEntities.Where(s => s.IsApplyDiscountRow).Any();

                //Coins rounding processed now
                if (PL_DiscontinuedCoinsRoundingOn && GrandTotalDC != GrandTotal && GrandTotal != 0)
                {
                    try
                    {
                        // The tax-code lookup runs inside an empty catch, so a missing or unset
                        // tax code does not stop the rounding.
                        if (!oTaxCodes.TaxNotSetup)
                        {
                            bool Exclusive = oTaxCodes.get_Code(_taxCode).get_Definition(0).Included;
                        }
                    }
                    catch { }
                    DiscountViewModel discountLine = new DiscountViewModel(modTxFunctions.PL_TaxType.ON_SALES);
                    // A discount line without a part number means no sales discount journal code
                    // is set up. The exception stops the sale with instructions for the user.
                    if (discountLine == null || string.IsNullOrEmpty(discountLine.PartNumber))
                    {
                        throw new InvalidUserOperationException("Discontinued coins rounding is enabled but the sales discount journal code is not setup properly. You must have a discount journal code setup that links to the sales discount linked account. Please check this before trying to process any further sales. Alternatively, you may disable the coins rounding feature under company options.");
                    }
                    else
                    {
                        int iPartStrLen = discountLine.PartNumber.Length;
                    }
                    //Add coin rounding
                    var newSalesEntity = new SalesEntity();
                    // The new row is appended, LastRow is its index, and it becomes the selected
                    // item before its fields are filled.
                    SalesEntities.Add(newSalesEntity);
                    int LastRow = this._SalesEntities.Count - 1;
                    SelectedSalesItem = SalesEntities.ElementAt(LastRow);
                    SalesEntities.ElementAt(LastRow).AllowEditing = false;
                    SalesEntities.ElementAt(LastRow).Number = discountLine.PartNumber;
                    // Each field is set first and then passed through GridAfterEdit with that
                    // field's id, so the same edit handling runs as for a typed value.
                    GridAfterEdit((int)SaleEntityField.PartNumber, LastRow, 0,0, false,true, false, false, true, false, false, "");
                    SalesEntities.ElementAt(LastRow).AllowEditing = false;
                    SalesEntities.ElementAt(LastRow).Description = "Rounding";
                    SalesEntities.ElementAt(LastRow).IsDiscountTAX = true;

                    // The quantity takes the opposite sign to the grand total: a positive sale
                    // gets -1, and a zero or negative total gets 1.
                    if (GrandTotal > 0)
                    {
                        SalesEntities.ElementAt(LastRow).Qty = -1;
                    }
                    else
                    {
                        SalesEntities.ElementAt(LastRow).Qty = 1;
                    }
                    GridAfterEdit((int)SaleEntityField.Quantity, LastRow, 0,0, false, true, false, false, false, false, false,"");

                    // The price is zeroed and the totals are recalculated first, so that the
                    // rounding difference is computed against totals that include this row at no
                    // value.
                    SalesEntities.ElementAt(LastRow).Price = 0;

                    GridAfterEdit((int)SaleEntityField.Price, LastRow,0,0, false, true, false, false, false, false, false,"");
                    CalcTotals();

                    // Calculate End of day discount portion
                    SalesEntities.ElementAt(LastRow).Price = GrandTotalDC - GrandTotal;
                    GridAfterEdit((int)SaleEntityField.Amount, LastRow,0,0, false, true, false, false, false, false, false,"");
                    // When no tax discount row other than Rounding exists, Discount takes the
                    // rounding row's amount and a percentage is derived from it. For example, a
                    // Discount of -0.50 with a SubTotal of 99.50 gives 0.50 * 100 / 100 = 0.5
                    // percent.
                    if (SalesEntities.Where(s => s.IsDiscountTAX && s.Description != "Rounding").Count() == 0)
                    {
                        Discount = SalesEntities.ElementAt(LastRow).Amount;
                        DiscountPerc = Discount * -1 * 100 / (SubTotal + Discount * -1);
                    }
                    // Recalculated again so the sign checks below see the totals with rounding
                    // applied.
                    CalcTotals();
                    // A negative subtotal with a positive grand total shows a warning and returns
                    // false; the next test covers the reverse case.
                    if (SubTotal < 0 && GrandTotal > 0)
                    {
                        CustomMessageBoxPOS.Show(ExceptionMessage.NagativeSubtotalMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                    if (SubTotal > 0 && GrandTotal < 0)
                    {
                        CustomMessageBoxPOS.Show(ExceptionMessage.NagativeTotalMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                    //Remove blank one
                    foreach (SalesEntity s in SalesEntities.ToList())
                    {
                        if (string.IsNullOrEmpty(s.Number))
                        {
                            _SalesEntities.Remove(s);
                        }
                    }
                }
                return true;
            }
            catch (Exception)
            {
                // Rethrows with the original stack trace, so callers see the
                // InvalidUserOperationException or any grid error unchanged.
                throw;
            }
        }

        /// <summary>
        /// Method to find the bin for the location and part number of the row
        /// </summary>
        /// <param name="row"></param>
        /// <param name="connectionString"></param>
        private async void CheckQuantityAvailable(int row, string connectionString = "")
        {
            // Runs as async void, so callers cannot await it, and any failure is shown through
            // ErrorDialog instead of reaching the caller. The quantity is read before the await,
            // so it is the value that gets passed to the assign list.
            try
            {
                var strLocationName = SalesEntities.ElementAt(row).Location;
                var strPartNumber = SalesEntities.ElementAt(row).Number;
                var decQty = SalesEntities.ElementAt(row).Qty;
                
                var iRowId = row;
                var iIndex = -1;
                // The search key combines the row's part, location and document with IsAllowed
                // set.
                var invBinExt = new InvBinExt { PartNumber = strPartNumber, RowID = iRowId, LocName = strLocationName, IsAllowed = true, DocId = DocNumber };
                // Drops cached bins for this row and document, so repeated checks on the same row
                // do not pile up entries.
                if (_listInvBinExt != null)
                    _listInvBinExt.RemoveAll(x => x.RowID == row && x.DocId == DocNumber);

                // Uses a new POSDashboardDB built from the given connection string rather than
                // _posDashboardDB. The connection string is empty by default.
                var lst = await new POSDashboardDB(connectionString).BinExt_Search(invBinExt, string.Empty);
                foreach (InvBinExt item in lst)
                {
                    // Each result is tagged with the row and document so the next check on this
                    // row can remove it.
                    item.RowID = row;
                    item.DocId = DocNumber;
                    _listInvBinExt.Add(item);
                }
                // A default bin for the location and part is preferred. The search covers the
                // whole cache, so an entry cached for another row with the same part and location
                // can also match.
                iIndex = _listInvBinExt.ToList().FindIndex(x => x.LocName.Equals(strLocationName) & x.PartNumber.Equals(strPartNumber) & x.IsDefault);
                if (iIndex > -1)
                {
                    // BinLocation and BinCode both receive the bin code, and the bin quantity
                    // assignment is updated with the row's quantity.
                    SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[iIndex].BinCode;
                    SalesEntities.ElementAt(row).BinCode = _listInvBinExt[iIndex].BinCode;
                    SalesEntities.ElementAt(row).BinId = _listInvBinExt[iIndex].BinId;
                    //Update the qty assignlist
                    UpdateBinQtyAssignList(row, strPartNumber,_listInvBinExt[iIndex].BinCode,decQty, _listInvBinExt[iIndex].BinId);
                } 
                else
                {
                    // Without a default bin, the first cached bin for the location and part is
                    // used.
                    iIndex = _listInvBinExt.FindIndex(x => x.LocName.Equals(strLocationName) & x.PartNumber.Equals(strPartNumber));
                    if (iIndex > -1)
                    {
                        SalesEntities.ElementAt(row).BinLocation = _listInvBinExt[iIndex].BinCode;
                        SalesEntities.ElementAt(row).BinCode = _listInvBinExt[iIndex].BinCode;
                        SalesEntities.ElementAt(row).BinId = _listInvBinExt[iIndex].BinId;
                        //Update the qty assignlist
                        UpdateBinQtyAssignList(row, strPartNumber, _listInvBinExt[iIndex].BinCode, decQty, _listInvBinExt[iIndex].BinId);
                    }
                    else 
                    {
                        //Clear any bins if any found. Set the BinLocation as blank
                        SalesEntities.ElementAt(row).BinLocation = string.Empty;
                        // With no bin at all, the row's bin code and id are reset as well as its
                        // location.
                        SalesEntities.ElementAt(row).BinCode = string.Empty;
                        SalesEntities.ElementAt(row).BinId = 0;
                    }
                }//End of row id > less -1 on search
            }
            catch (Exception exc)
            {
                // The exception is passed to ErrorDialog along with a flag set to true.
                ErrorDialog.ShowDialog(exc,true);
            }

        }

        /// <summary>
        /// Method to fetch the inventory location of a part number, falling back to the default location
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public async Task<string> FetchInvLocation(string partNumber,bool isOverride = false,string locationName = "")
        {
            var invLocation = string.Empty;
            var defLocName = string.Empty;
            try
            {
                // isOverride makes the caller's locationName the search location instead of
                // DefaultInvLocation.
                if(isOverride)
                {
                    defLocName = locationName;
                }
                else
                {
                    defLocName = DefaultInvLocation;
                }
                // Asks the database for the part's location, given the chosen default location
                // name.
                invLocation = await _posDashboardDB.FetchInvLocation(partNumber, defLocName);
            }
            catch (Exception)
            {
               //Falls back to the default location
            }
            // An empty result or an exception falls back to DefaultInvLocation, even when an
            // override location was given. For example, a part with no location record returns the
            // default.
            invLocation = !string.IsNullOrEmpty(invLocation) ? invLocation : DefaultInvLocation;
            return Convert.ToString(invLocation);

        }
        
        /// <summary>
        /// Method is used to fetch the price for a part number based on document date and its price list(sent)
        /// Fetch prices for between start and end date
        /// </summary>
        /// <param name="partnumber"></param>
        /// <param name="priceList"></param>
        /// <returns></returns>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string priceList)
        {
            // Fetching prices for the part number from the database based on the supplied price list(i.e; priceA, priceB,...etc.) 
            var priceByStartEndDate = new List<PriceListByStartEndDateEntity>(await _posDashboardDB.GetPriceListByDocDate(partnumber, priceList));
            // The session date, not the clock, decides which price applies. Both the price range
            // and the promotion window include their start and end dates.
            var selectDate = Convert.ToDateTime(mSysVariables.dteSessionDate);
            //Checking for the correct price for the day of sales
            var result = priceByStartEndDate.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).FirstOrDefault();
            if (result != null)
            {
                //Checking if the item is on specials/promotions
                if (result.IsPromotionalPricing && selectDate >= result.PromotionalStartDate && selectDate <= result.PromotionalEndDate)
                {
                    return result.PromotionalPrice; //for specials items
                }
                else
                {
                    return result.Price; // Normal item price for day of sale
                }
            }
            // Returns 0 when no range covers the date, which callers cannot tell apart from a real
            // zero price.
            return default(decimal);//Default return if nothing was found
        }
    }
}
