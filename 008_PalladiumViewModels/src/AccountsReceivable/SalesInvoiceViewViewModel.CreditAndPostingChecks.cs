/*
 * Runs the pre-save checks for a sales document: the customer's credit limit, the uniqueness of
 * the Reference field, and the contents and totals of each line. Each check returns a Task<bool>.
 * A check may stop by showing a message box or an error dialog, and on every false return it
 * clears _recordTag. The credit and line checks read configuration from _defaultOptions and data
 * from _salesDB. The line check also fills shared location dictionaries on InteropHelper, which
 * outlive a single call. The credit check can open an authorization dialog through
 * EventOpenAuthorization and add an AuthorizeTrackingEntity to _authorizeTrackingList.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Linq;
    using System.Text;
    using System.Threading.Tasks;
    using System.Windows.Forms;
    
    using DevExpress.Mvvm.UI.Interactivity;
    using DevExpress.Mvvm;
    
    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;

    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using NorreLio.Palladium.Common.Settings;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.AccountsReceivable;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
    
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        //CreditLimit
        #region CheckCustomerCreditLimit- Check for Customer CreditLimit

        /// <summary>
        /// Checking the Credit Limit when Save Invoice, Credit Payment.
        /// </summary>
        /// <returns>true / false.</returns>
        private async Task<bool> CheckCustomerCreditLimit()
        {
            // Only on-account sales invoices with a positive total are checked; every other case
            // falls through and returns true.
            if (SelectedPayment == OnAccount && _transactionType == ARSalesType.SalesInvoice && Total > decimal.Zero)
            {
                // For an adjusting invoice, the amount already stored for this DocNumber is
                // subtracted later so the document is not counted twice against the balance.
                decimal adjustingAmount = default(decimal);
                if (IsAdjustingInv)
                {
                    adjustingAmount = await _salesDB.GetInvoiceAmountForDocument(DocNumber);
                }

                // When _isUseCreditLimit is off, the method returns true and no limit is applied.
                if (_isUseCreditLimit)
                {
                    decimal blockOverCreditLimitDynamicValue = default(decimal);
                    decimal balDue = default(decimal);
                    var customerDetails = await _salesDB.GetCustomerForCreditCheck(CustName);
                    
                    // For a customer in a foreign currency, the threshold is converted by
                    // ExchangeValue and rounded to 2 places, and the foreign balance BalDueF is
                    // used. For example, a setting of 2 with ExchangeValue 0.5 gives 4.00.
                    if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                    {
                        blockOverCreditLimitDynamicValue = Math.Round(_defaultOptions.BlockOverCreditLimitINV / this.ExchangeValue, 2);
                        balDue = customerDetails.BalDueF;
                    }
                    else
                    {
                        blockOverCreditLimitDynamicValue = _defaultOptions.BlockOverCreditLimitINV;
                        balDue = customerDetails.BalDue;
                    }

                    // Starts from the permanent CreditLimit. An override replaces it only when an
                    // expiry date exists, the date is on or after DocumentDate, and the override
                    // is positive.
                    _creditLimitAmount = customerDetails.CreditLimit;
                    if (customerDetails.CreditLimitExpiryDate != null)
                    {
                        _creditLimitExpiryDate = Convert.ToDateTime(customerDetails.CreditLimitExpiryDate);
                        if (_creditLimitExpiryDate >= DocumentDate && customerDetails.CreditLimitOverride > 0)
                        {
                            _creditLimitAmount = customerDetails.CreditLimitOverride;
                            _isTemporaryLimitSet = true;
                        }
                        else
                        {
                            // A past expiry date or a zero override clears the temporary-limit
                            // flag. With no expiry date at all, the flag keeps whatever value it
                            // had before.
                            _isTemporaryLimitSet = false;
                        }
                    }

                    // Projected exposure is balance minus adjusting amount plus this total. For
                    // example, 800 - 0 + 300 = 1100, which is over a 1000 limit.
                    if ((balDue - adjustingAmount + Total) > _creditLimitAmount)
                    {
                        // val decides whether the authorization step runs. If it stays false,
                        // being over the limit is allowed once any prompt has been accepted.
                        bool val = false;
                        // In mode 1, one Yes/No prompt is shown, with _isISTerm choosing its text.
                        // Any answer other than Yes aborts, and Yes continues without
                        // authorization.
                        if (_defaultOptions.BlockOverCreditLimitINV == 1 && (balDue - adjustingAmount + Total) >= blockOverCreditLimitDynamicValue)
                        {
                            if (MessageBox.Show(_isISTerm ? ExceptionMessage.OverCreditLimitInvWarning : ExceptionMessage.OverCreditLimitInvBlock
                                , Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                            {
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                        else if (_defaultOptions.BlockOverCreditLimitINV == 2 && (balDue - adjustingAmount + Total) >= blockOverCreditLimitDynamicValue)
                        {
                            // In mode 2, admins and users with ARCreditBlockSI are asked first,
                            // and Yes leads to authorization. All other users go straight to
                            // authorization without the prompt.
                            if (CommonProperties.PL_oCurrentUser.IsAdmin || CommonProperties.PL_oCurrentUser.ARCreditBlockSI)
                            {
                                if (MessageBox.Show(ExceptionMessage.OverCreditLimitInvBlock
                                    , Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                {
                                    val = true;
                                }
                                else
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                            else
                            {
                                val = true;
                            }
                        }
                        if (val)
                        {
                            try
                            {
                                // With no EventOpenAuthorization subscriber, nothing is recorded
                                // and the method still returns true.
                                if (EventOpenAuthorization != null)
                                {
                                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AutorisationReasons, false);
                                    _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditLimitExceedTitle, _authorizationViewModel.WindowTitle);
                                    // UserList starts empty; it gets an entry below only when the
                                    // logged-in user is one of the authorized users.
                                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();

                                    // Authorized users are those from GetARUsers who are admins or
                                    // have ARCreditBlockSI.
                                    ObservableCollection<UserEntity> list = new ObservableCollection<UserEntity>(await _commonAccessDB.GetARUsers());
                                    var res = (from user in list
                                               where user.IsAdmin || user.ARCreditBlockSI
                                               select user).ToList();
                                    string loginUser = String.Empty;
                                    bool skipAuthorization = false;
                                    foreach (var item in res)
                                    {
                                        // If the current user is authorized, loginUser takes that
                                        // user's Name and the user and password fields are
                                        // disabled. With reasons configured, the dialog is still
                                        // shown so a reason can be picked. With no reasons,
                                        // skipAuthorization bypasses the dialog entirely.
                                        if (string.Compare(CommonProperties.PL_oCurrentUser.UserName, item.UserName) == 0)
                                        {
                                            loginUser = item.Name;
                                            _authorizationViewModel.UserList.Add(item);
                                            _authorizationViewModel.IsEnableUser = _authorizationViewModel.IsEnablePassword = false;
                                            if (_authorizationViewModel.AuthorizationReasonList != null && _authorizationViewModel.AuthorizationReasonList.Count > 0)
                                            {
                                                _authorizationViewModel.UserList.Clear();
                                                _authorizationViewModel.UserList.Add(item);
                                            }
                                            else skipAuthorization = true;
                                            break;
                                        }
                                    }

                                    // The dialog is shown repeatedly until a password matches.
                                    // Cancelling it at any point aborts the save.
                                    while (!skipAuthorization)
                                    {
                                        if (!EventOpenAuthorization(_authorizationViewModel))
                                        {
                                            _recordTag = string.Empty;
                                            return false;
                                        }
                                        // When the current user was matched above, one accepted
                                        // dialog is enough and no password is checked.
                                        if (!string.IsNullOrEmpty(loginUser)) break;
                                        if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                                        {
                                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                            // Clearing the password makes the next showing of the
                                            // dialog start with an empty password field.
                                            _authorizationViewModel.Password = null;
                                        }
                                        else
                                        {
                                            loginUser = _authorizationViewModel.SelectedUser.UserName;
                                            break;
                                        }
                                    }

                                    // The authorization is recorded with the approving user in
                                    // AuthUserName and the logged-in user in UserName. The
                                    // selected reason and the overdue and transaction values are
                                    // attached.
                                    AuthorizeTrackingEntity authEntity = new AuthorizeTrackingEntity();
                                    authEntity.DocType = 1;
                                    authEntity.IsAdjust = IsAdjustingInv;
                                    authEntity.AuthUserName = loginUser;
                                    authEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    authEntity.ChangeType = 14;
                                    if (_authorizationViewModel.SelectedAuthorizationReason != null) authEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                                    authEntity.OverdueValue = _overDueAmount;
                                    authEntity.TransactionValue = Total;
                                    // Entries accumulate in _authorizeTrackingList, so each
                                    // authorized save attempt adds one entry.
                                    _authorizeTrackingList.Add(authEntity);
                                }
                            }
                            catch (Exception e)
                            {
                                // Any failure while loading users or showing the dialog is
                                // reported and treated as a refusal.
                                ErrorDialog.ShowDialog(e, false);
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                }
            }
            return true;
        }
        #endregion

        //ReferenceUnique
        #region CheckReferenceNumberUnique - Check Reference Field is Unique or not
        /// <summary>
        /// Check Reference Field is Unique or not.
        /// </summary>
        private async Task<bool> CheckReferenceNumberUnique()
        {
            // The check is skipped when Reference is empty, when enforcement is False, or for
            // receipts.
            if (!string.IsNullOrEmpty(Reference) &&  _referenceCheckEnforced != RefCheckEnum.False && _transactionType != ARSalesType.Receipt)
            {
                try
                {
                    // The documents returned share this reference for the same transaction type
                    // and customer.
                    IEnumerable<string> docStringList = await _salesDB.GetDocumentsUsingReference(_transactionType, Reference, CustName);
                    if (docStringList != null && docStringList.Count() > 0)
                    {
                        StringBuilder docRefs = new StringBuilder();
                        foreach (string item in docStringList)
                        {
                            // The document being saved is excluded so that re-saving it does not
                            // report itself. For example, {"INV1","INV2"} with DocNumber "INV1"
                            // gives "INV2 ".
                            if (DocNumber != item)
                            {
                                docRefs.Append(item);
                                docRefs.Append(" ");
                            }
                        }

                        // If the only match was this document, the builder stays empty and the
                        // save proceeds.
                        if (!string.IsNullOrEmpty(Convert.ToString(docRefs)))
                        {
                            // Warning lets the user choose to continue. BlockPosting always stops
                            // the save. Any other enforcement value lets the save continue.
                            if (_referenceCheckEnforced == RefCheckEnum.Warning)
                            {
                                if (MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsWarning, docRefs), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                            else if (_referenceCheckEnforced == RefCheckEnum.BlockPosting)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsError, docRefs), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                _recordTag = string.Empty;
                                return false;
                            }
                        }
                    }
                }
                catch (Exception e)
                {
                    // A lookup failure is shown and blocks the save rather than skipping the
                    // check.
                    ErrorDialog.ShowDialog(e, false);
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }
        #endregion

        #region CheckIfValidLineToPost - Check the Posting line Item
        /// <summary>
        /// Validates every line and then the document totals. Each rule failure throws
        /// InvalidUserOperationException, which the single catch at the end turns into an error
        /// dialog, a grid refresh and a false result. Confirmation prompts return false directly.
        /// </summary>
        private async Task<bool> CheckIfValidLineToPost()
        {
            try
            {
                // An empty document is rejected before any data is loaded.
                if (!SalesEntities.Any())
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);

                int entityIndex = 1;
                // The location security rows and the location flag rows are loaded once here and
                // reused for every line.
                var locationList = await _salesDB.GetLocationSecurityData();
                List<InvLocSecEntity> locationSecurityList = new List<InvLocSecEntity>(locationList);
                var invoiceLocList = await _salesDB.GetCustomerReturnData();
                List<InvLocEntity> invoiceLocationList = new List<InvLocEntity>(invoiceLocList);

                decimal totalSubTotal = default(decimal);
                decimal totalDeliveryCost = default(decimal);
                bool isSPWarning = false;

                for (int i = 0; i < this.SalesEntities.Count; i++)
                {
                    // Lines of Type 1 or 11 need both a selling unit and a stock unit.
                    if (SalesEntities.ElementAt(i).Type == 1 || SalesEntities.ElementAt(i).Type == 11)
                    {
                        if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).Unit))
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.SellUnitBlank, entityIndex));
                        }

                        if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).StockUnit))
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.StockUnitBlank, entityIndex));
                        }
                    }

                    // Zero quantities are rejected unless the line is marked IsCancelItemOrder.
                    if (this.SalesEntities.ElementAt(i).Qty == 0 && (!SalesEntities.ElementAt(i).IsCancelItemOrder))
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.SellQuantityBlank, entityIndex));
                    }

                    if (this.SalesEntities.ElementAt(i).StockQty == 0 && (!SalesEntities.ElementAt(i).IsCancelItemOrder))
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.StockQuantityBlank, entityIndex));
                    }

                    // A tax code is required only when TaxCodes.TaxNotSetup is false.
                    if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).TaxCode) && !TaxCodes.TaxNotSetup)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.TaxCodeBlank, entityIndex));
                    }

                    #region AssignedSerialLot
                    if (SalesEntities.ElementAt(i).IsInventorySerial)
                    {
                        // A serial or lot item needs assigned data. The only exception is a sales
                        // order line with negative quantity.
                        if (SalesEntities.ElementAt(i).UserData == null || SalesEntities.ElementAt(i).SerialOrLot == "Unassigned")
                        {
                            if (!(_transactionType == ARSalesType.SalesOrder && SalesEntities.ElementAt(i).Qty < decimal.Zero))
                            {
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, entityIndex));
                            }
                        }
                    }
                    #endregion

                    #region zero price document
                    // A zero price only sets _isShowRecordWarning, and this method never clears
                    // it. The flag is left for code outside this method.
                    if (SalesEntities.ElementAt(i).Price == decimal.Zero && (!_isShowRecordWarning))
                    {
                        _isShowRecordWarning = true;
                    }
                    #endregion

                    #region Sales Persons
                    // Blank line-level sales persons are allowed when SalesPersonReq is 0.
                    if (IsSPLineLevel && string.IsNullOrEmpty(SalesEntities.ElementAt(i).SalesPerson))
                    {
                        if (_defaultOptions.SalesPersonReq == 1) //0-Off, 1-Warning, 2-Block
                        {
                            // isSPWarning makes the warning appear at most once per call, even
                            // when several lines are blank.
                            if (!isSPWarning)
                            {
                                if (MessageBox.Show(ExceptionMessage.SalesPersonLineLevelBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                                else isSPWarning = true;
                            }
                        }
                        else if (_defaultOptions.SalesPersonReq == 2)
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.SalesPersonRequired);
                        }
                    }
                    #endregion

                    #region WarehouseSecurity

                    //locCount is count of Users, for which warehouse is print security is defined. If warehouse security for warehouse is not defined then count is 0.
                    if (!InteropHelper.LocationCount.ContainsKey(SalesEntities.ElementAt(i).Location))
                    {
                        // The per-location count of security rows is cached in
                        // InteropHelper.LocationCount. A location is counted only the first time
                        // it is seen, and later calls read the cached number.
                        int locCount = locationSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(i).Location);
                        InteropHelper.LocationCount.Add(SalesEntities.ElementAt(i).Location, locCount);
                    }

                    //locUserCount is are Users, for which warehouse is print security is defined.
                    if (InteropHelper.LocationCount[SalesEntities.ElementAt(i).Location] > 0)
                    {
                        // The per-user cache key is the location name joined directly to the user
                        // name, for example "MAIN" + "bob" = "MAINbob".
                        if (!InteropHelper.LocationUserCount.ContainsKey(SalesEntities.ElementAt(i).Location + CommonProperties.PL_oCurrentUser.UserName))
                        {
                            int locUserCount = locationSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(i).Location && s.UserName == CommonProperties.PL_oCurrentUser.UserName);
                            InteropHelper.LocationUserCount.Add(SalesEntities.ElementAt(i).Location + CommonProperties.PL_oCurrentUser.UserName, locUserCount);
                        }

                        // When a location has security rows but none for the current user, the
                        // line is blocked.
                        if (InteropHelper.LocationUserCount[SalesEntities.ElementAt(i).Location + CommonProperties.PL_oCurrentUser.UserName] == 0)
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHSecurityEnforced, SalesEntities.ElementAt(i).Location));
                        }
                    }

                    //locStuff with LocName and CustReturn & CustSale flags.
                    if (!InteropHelper.LocationStuff.ContainsKey(SalesEntities.ElementAt(i).Location))
                    {
                        // Credit notes, on-account credit notes and invoices with a negative total
                        // read the CustReturn flag; all other documents read CustSale. The cache
                        // key is only the location, so whichever flag is stored first is the one
                        // every later lookup for that location returns.
                        if ((_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.CNOnAccount) || (_transactionType == ARSalesType.SalesInvoice && Total < 0))
                        {
                            InteropHelper.LocationStuff.Add(SalesEntities.ElementAt(i).Location,
                                                          (from l in invoiceLocationList
                                                           where l.LocName == SalesEntities.ElementAt(i).Location
                                                           select l.CustReturn).FirstOrDefault());
                        }
                        else
                        {
                            // A location missing from invoiceLocationList yields false from
                            // FirstOrDefault, so its lines are rejected below.
                            InteropHelper.LocationStuff.Add(SalesEntities.ElementAt(i).Location,
                                                           (from l in invoiceLocationList
                                                            where l.LocName == SalesEntities.ElementAt(i).Location
                                                            select l.CustSale).FirstOrDefault());
                        }
                    }

                    if (!InteropHelper.LocationStuff[SalesEntities.ElementAt(i).Location])
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHFunctionNotActivated, SalesEntities.ElementAt(i).Location));
                    }
                    #endregion

                    #region StockUnavailable Quantity After Sales
                    // The stock check runs for sales orders with SOUnavailable turned on, and only
                    // on Type 1 lines.
                    if (_transactionType == ARSalesType.SalesOrder && _defaultOptions.SOUnavailable != 0 && SalesEntities.ElementAt(i).Type == 1)
                    {
                        decimal quantity;
                        try
                        {
                            var invExtList = new List<InvExtEntity>(await _salesDB.GetInvExtStockData(SalesEntities.ElementAt(i).Number, SalesEntities.ElementAt(i).Location));
                            if (invExtList != null)
                            {
                                // Available stock is Avail + Alloc for the matching part and
                                // location. For example, Avail 3 and Alloc 2 against StockQty 6
                                // gives 5 - 6 = -1, which triggers the check.
                                quantity = (from x in invExtList
                                            where (x.PartNumber == SalesEntities.ElementAt(i).Number && x.LocName == SalesEntities.ElementAt(i).Location)
                                            select (x.Avail + x.Alloc)).FirstOrDefault();
                            }
                            else quantity = 0;
                        }
                        catch
                        {
                            // A lookup failure counts as zero stock, so any positive StockQty is
                            // then treated as unavailable.
                            quantity = 0;
                        }

                        if ((quantity - SalesEntities.ElementAt(i).StockQty) < 0) //if there's a system exception set avail to negative or zero
                        {
                            // With SOUnavailable at 1, the user may continue. With 2, the line is
                            // blocked and the message names the document kind.
                            if (_defaultOptions.SOUnavailable == 1)
                            {
                                if (MessageBox.Show(string.Format(ExceptionMessage.StockItemUnavailableWarning, SalesEntities.ElementAt(i).Number), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                            }
                            else if (_defaultOptions.SOUnavailable == 2)
                            {
                                if (_transactionType == ARSalesType.CompletionLayby)
                                {
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.StockItemUnavailableError, SalesEntities.ElementAt(i).Number, "Lay-By"));
                                }
                                else
                                {
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.StockItemUnavailableError, SalesEntities.ElementAt(i).Number, "Sales Order"));
                                }
                            }
                        }
                    }
                    #endregion

                    #region Get Sub-Total and Delivery Cost

                    // Line amounts are summed only when a document discount applies, with
                    // delivery-cost lines kept apart from the sub-total.
                    if (DiscountPercent > 0)
                    {
                        if (!SalesEntities.ElementAt(i).IsCostDel)
                        {
                            totalSubTotal += SalesEntities.ElementAt(i).Amount;
                        }
                        else totalDeliveryCost += SalesEntities.ElementAt(i).Amount;
                    }
                    #endregion
                }

                #region Check Document Totals
                if (DiscountPercent > 0)
                {
                    // When the line sum differs from SubTotal, the discount is recomputed from the
                    // percent. For example, SubTotal 200 at 10% gives 200 + (-20.00) = 180.
                    // Otherwise the stored Discount is added.
                    if (totalSubTotal != this.SubTotal)
                    {
                        totalSubTotal = this.SubTotal + (Math.Round(this.SubTotal * (this.DiscountPercent / 100), 2) * -1); //DocTotalNotBalancedException fix for line Qnt 100+,BugNo 7936
                    }
                    else totalSubTotal = this.SubTotal + this.Discount;
                }
                else totalSubTotal = this.SubTotal;

                // The header must balance exactly. For example, 180 + VAT 36 + DeliveryCost 10
                // must equal Total 226, or the save is blocked.
                if (Total != (totalSubTotal + VAT + DeliveryCost))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTotalNotBalanced);
                }
                #endregion

                #region Document Negative Total

                // With PL_ARCreateReturn at 1, an invoice whose total is zero or negative and
                // whose first line has a non-positive quantity is refused. The empty check at the
                // start guarantees that a first line exists.
                if (this._transactionType == ARSalesType.SalesInvoice && SystemVariables.PL_ARCreateReturn == 1 && Total <= decimal.Zero && SalesEntities.FirstOrDefault().Qty <= 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.CreditNoteLimitMessage);
                }

                #endregion

                #region HP Receive and Holding Stock
                if (_transactionType == ARSalesType.SalesOrder)
                {
                    // For sales orders on a term marked IsHP, receipts on sales orders must be
                    // allowed before the order can proceed.
                    var _isTerm = await _salesDB.GetISTerm(SelectedTerms);
                    if (_isTerm.IsHP)
                    {
                        if (!_defaultSalesPersons.IsAllowReceiptOnSalesOrder)
                        {
                            // A Yes answer throws the cancellation exception. A No answer runs
                            // UpdateReceiptOnSalesOrder and sets the in-memory flag so the prompt
                            // is not shown again.
                            if (MessageBox.Show(ExceptionMessage.ActivateSettingConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.No)
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionCancelledForReceiptProcessing);
                            }
                            else
                            {
                                await _salesDB.UpdateReceiptOnSalesOrder();
                                _defaultSalesPersons.IsAllowReceiptOnSalesOrder = true; //AR864 : Need to make this true for further actions in changed, so we don't need to execute query in save or post everytime 
                            }
                        }
                    }
                }
                #endregion
            }
            catch (Exception e)
            {
                // Every failure above ends here. The grid is refreshed with
                // ValidateGridAddNewIfNeeded(false, false, false), _recordTag is cleared, and the
                // save is reported as failed.
                ErrorDialog.ShowDialog(e, false);
                ValidateGridAddNewIfNeeded(false, false, false);
                _recordTag = string.Empty;
                return false;
            }
            return true;
        }
        #endregion
    }
}
