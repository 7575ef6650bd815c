/*
 * Handles edits to the header of a sales document, and loads the customer-dependent data and
 * header fields that the document screen shows. Change handlers for document form, terms,
 * salesperson and overall discount return early while the view model's loading or clearing flags
 * are set. GetCODTerms fetches terms, the default salesperson, the profit center, credit
 * statistics, tax exemptions, overdue status and contract prices for the current customer, and
 * sets the matching display text and enabled flags. FillGetOrderDocDAData copies a loaded order
 * entity into the header properties. It wraps the discount assignment in _isDiscountSetOnCust and
 * then stores the loaded value in _overAllDisc, which is the baseline DiscountPercentageChanged
 * compares against before asking for authorization.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Transactions;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using DevExpress.XtraRichEdit.Model;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using Palladium.Reports;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Saves the position of the selected document form in DocumentFormList into the user
        /// setting for the current transaction type; if the selection is not in the list, IndexOf
        /// stores -1. Any exception is swallowed, so a failed save leaves the setting unchanged
        /// without telling the user.
        /// </summary>
        public void SelectedDocumentItemChanged()
        {
            try
            {
                // One-shot suppression: when the flag is set, this call only clears it and saves
                // nothing, so the next change is saved normally.
                if (_isDocFormSystem)
                {
                    _isDocFormSystem = false;
                    return;
                }

                // Invoice and POSInvoice share one setting, and Order and POSOrder share another.
                // Transaction types with no case here save nothing.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                    case ARSalesType.POSInvoice:
                        {
                            mSysVariables.PL_UserSettings.SalesDocForm =
                                DocumentFormList.IndexOf(SelectedDocumentForm); break;
                        }
                    case ARSalesType.Order:
                    case ARSalesType.POSOrder:
                        {
                            mSysVariables.PL_UserSettings.SalesOrderDocForm =
                                DocumentFormList.IndexOf(SelectedDocumentForm); break;
                        }
                    case ARSalesType.CreditRequest:
                        {
                            mSysVariables.PL_UserSettings.CreditRequestDocForm =
                                DocumentFormList.IndexOf(SelectedDocumentForm); break;
                        }
                    case ARSalesType.Quote:
                        {
                            mSysVariables.PL_UserSettings.SalesQuoteDocForm =
                                DocumentFormList.IndexOf(SelectedDocumentForm); break;
                        }
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// async void, so callers cannot await it and the enabled flags change only after
        /// IsISTermSelected completes. Nothing happens while an inventory or document load is
        /// running.
        /// </summary>
        public async void TermsChanged()
        {
            if (!IsLoadingInv && !_isLoading)
            {
                if (await IsISTermSelected())
                {
                    // With an IS term, and no interest billing in progress, payment is forced to
                    // the first payment entry and the payment, discount and date fields are
                    // locked. PaymentList must hold at least one entry here, because the result of
                    // FirstOrDefault is dereferenced.
                    if (!SystemVariables.PL_InterestBillingInProgress)
                    {
                        SelectedPayment = PaymentList.FirstOrDefault().Name;
                        IsPaymentEnabled = false;
                        IsDiscountPercEnabled = false;
                        IsDiscountVATEnabled = false;
                        IsDocDateEnabled = false;
                        IsReqDateEnabled = false;
                        _isISTerm = true;
                    }
                    else
                    {
                        // During interest billing an IS term locks nothing and the IS flag stays
                        // false.
                        _isISTerm = false;
                    }
                }
                else
                {
                    // For any other term only the payment and the two discount fields are
                    // re-enabled; the document date and required date flags are not changed by
                    // this branch.
                    IsPaymentEnabled = true;
                    IsDiscountPercEnabled = true;
                    IsDiscountVATEnabled = true;
                    _isISTerm = false;
                }
            }
        }

        /// <summary>
        /// The early returns run in a set order. Loading, a disabled salesperson field or a
        /// non-editable grid stops everything. Users without change approval are asked for
        /// authorization next. The apply-to-all step runs only when that option and the
        /// salesperson-level default option are both on.
        /// </summary>
        public void SalesPersonChanged()
        {
            if (IsLoadingInv || _isLoading)
                return;
            try
            {
                if (!IsSalesPersonEnabled)
                    return;

                if (!IsAllowEditingGridCol)
                    return;

                if (!CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval)
                {
                    //show authorization
                    SalesPersonChangeShowAuth();
                    // _isAbnormalExit is read right after the authorization prompt; when set, it
                    // stops the change from spreading to the lines.
                    if (_isAbnormalExit)
                        return;
                }

                if (!_isApplyToAllLines)
                    return;

                if (!DefaultOptions.ARSalesPersonLevel)
                    return;


                // Looks for any line whose salesperson differs from the new selection, using
                // string.Compare (culture-sensitive and case-sensitive). The first difference is
                // enough, so the loop breaks.
                bool changeFlag = false;
                foreach (SalesEntity salesLine in SalesEntities)
                {
                    if (string.Compare(salesLine.SalesPerson, SelectedSalesPerson) != 0)
                    {
                        changeFlag = true;
                        break;
                    }
                }

                // Count - 1 > 0 means at least two lines. For example, a document with one line
                // gives 1 - 1 = 0, so the user is not asked.
                if (changeFlag && SalesEntities.Count - 1 > 0)
                {
                    if (MessageBox.Show(SystemVariables.ApplySalesPersonToAllLinesConfirmation,
                        SystemVariables.ApplicationProductName,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        foreach (SalesEntity salesLine in SalesEntities)
                        {
                            // Lines with an empty Number keep their salesperson. Lines that are
                            // updated also get PreviousSalesperson set to the same value.
                            if (!string.IsNullOrEmpty(salesLine.Number))
                            {
                                salesLine.SalesPerson = SelectedSalesPerson;
                                salesLine.PreviousSalesperson = SelectedSalesPerson;
                            }
                        }
                        // Builds a new collection from the same line objects and assigns it, so
                        // the SalesEntities setter runs with a new instance after the line
                        // properties were changed in place.
                        SalesEntities = new ObservableCollection<SalesEntity>(SalesEntities);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Authorization is needed only when the new percent differs from the last accepted
        /// _overAllDisc, the value was not set from the customer or a loaded document, and the
        /// current user is neither admin nor allowed to change prices. Every path except a
        /// cancelled dialog ends by recalculating item tax and totals.
        /// </summary>
        public async void DiscountPercentageChanged()
        {
            if (_isClearForm)
                return;

            if (DiscountPercent != _overAllDisc && !_isDiscountSetOnCust &&
                !CommonProperties.PL_oCurrentUser.IsAdmin &&
                !CommonProperties.PL_oCurrentUser.ARPriceChangeAllowed)
            {
                try
                {
                    // With no handler attached to EventOpenAuthorization, no prompt is shown and
                    // the new percent goes straight on to recalculation without being recorded in
                    // _overAllDisc.
                    if (EventOpenAuthorization != null)
                    {
                        _authorizationViewModel =
                            new AuthorizationViewModel(AuthorizationType.Discount, false);
                        _authorizationViewModel.WindowTitle = string.Format(
                            SystemVariables.AuthorizationOverallDiscTitle,
                            _authorizationViewModel.WindowTitle);
                        // Only AR users who are admins or may change prices are offered as
                        // approvers.
                        _authorizationViewModel.UserList =
                            new ObservableCollection<UserEntity>(
                                new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(
                                    user => user.IsAdmin || user.ARPriceChangeAllowed));

                        bool isAuthorized = false;
                        // Repeats the dialog until it is cancelled, a selected user's password
                        // matches, or it is closed with no user selected. A wrong password clears
                        // the entered password and shows the dialog again.
                        while (true)
                        {
                            // A false result from the handler means the dialog was dismissed: the
                            // percent goes back to _overAllDisc and the method returns before
                            // recalculation.
                            if (!EventOpenAuthorization(_authorizationViewModel))
                            {
                                DiscountPercent = _overAllDisc;
                                return;
                            }
                            if (_authorizationViewModel.SelectedUser != null)
                            {
                                if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                    _authorizationViewModel.SelectedUser.Password))
                                {
                                    MessageBox.Show(SystemVariables.PasswordFailure,
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning);
                                    _authorizationViewModel.Password = null;
                                }
                                else
                                {
                                    isAuthorized = true;
                                    break;
                                }
                            }
                            else
                            {
                                // No user selected ends the loop without authorization. The new
                                // percent is kept, no tracking entry is added, and totals are
                                // still recalculated.
                                break;
                            }
                        }

                        // On approval, a tracking entry records both the approving user and the
                        // current user, plus the optional reason. It goes into
                        // _authorizeTrackingList. The new percent becomes the baseline, so
                        // entering the same value again does not ask a second time.
                        if (isAuthorized)
                        {
                            AuthorizeTrackingEntity _authorizeTracking = new AuthorizeTrackingEntity();
                            _authorizeTracking.DocType = (int)AuthorizationType.Discount;
                            _authorizeTracking.IsAdjust = false;
                            _authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                            _authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            _authorizeTracking.ChangeType = 5;

                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                _authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            _authorizeTrackingList.Add(_authorizeTracking);

                            _overAllDisc = DiscountPercent;
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }

            //Minimum Tax Helper
            MinimumTaxValueHelper.CalculateDisocuntItemTax(DiscountPercent, SalesEntities,
                TaxCodes, CustomerExemptions);

            // Totals are recalculated after the item tax above has been recomputed for the current
            // percent.
            CalcTotals(true);
        }

        /// <summary>
        /// async void: each await gives control back to the caller, so the fields below are filled
        /// later and callers cannot wait for them. Any exception, including one from a data call,
        /// stops the remaining steps and is shown in the error dialog.
        /// </summary>
        public async void GetCODTerms(bool loadCombosButDontSet, bool isFromInterestBilling)
        {
            try
            {
            var terms = await _commonAccessDB.GetTerms();
            _CODTermNames = new List<string>(terms);

            // When ARDefSP is off, the default salesperson is the first sales name found for the
            // customer; an empty result leaves it null. When ARDefSP is on, the current user's
            // default salesperson is used.
            if (!_defaultSalesPersons.ARDefSP)
            {
                var salesName = await _commonAccessDB.GetSalesName(CustName);
                _salesName = new List<string>(salesName);
                if (_salesName != null)
                {
                    _defaultSalesPersonName = _salesName.FirstOrDefault();
                }
            }
            else
            {
                _defaultSalesPersonName = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
            }

            var userCenterId = await _salesDB.GetUserCenterID(CustName);
            _userCenterId = userCenterId;

            // A non-null center id turns on profit center auto-assignment. Guid.Parse throws if
            // the id is not a GUID, which drops into the catch and skips the rest of this load.
            if (_userCenterId != null)
            {
                _isProfitCenterAutoAssign = true;
                _profitCenterUID = Guid.Parse(_userCenterId);
            }

            // The exchange rate is loaded only when multicurrency is on and the caller has not
            // asked to load lists without setting values.
            if (SystemVariables.PL_MulticurrencyEnabled && !loadCombosButDontSet)
            {
                LoadExchangeRate();
            }

            // Foreign amounts (the F fields) in the customer's currency are used when
            // multicurrency is on and the customer currency differs from the home currency.
            // Available credit is the limit minus the balance, plus open orders when the option is
            // on. Example: limit 10,000, balance 7,500, open orders 3,000 gives 10,000 - 10,500 =
            // -500, shown in red; with the option off it is 2,500.
            if (CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs) //Show stats
            {
                if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 &&
                    SystemVariables.PL_MulticurrencyEnabled)
                {
                    _availF = _creditLimitAmount - (_balDueF +
                                                    (DefaultOptions.ARIncludeOpenOrdersInCreditLimit
                                                        ? _openOrdersF
                                                        : 0));
                    // Each Tag field keeps the raw number and each Text property keeps its
                    // formatted currency string.
                    if (_isUseCreditLimit)
                    {
                        IsAvailableCreditEnabled = true;
                        _accountBalanceTag = _balDueF;
                        AccountBalanceText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF,
                                CustomerCurrencyCode);

                        _openTextOrdersTag = _openOrdersF;
                        OpenOrdersText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF,
                                CustomerCurrencyCode);

                        _openQuotesTag = _openQuotes;
                        OpenQuotesText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes,
                                CustomerCurrencyCode);

                        _creditAvailableTag = _availF;
                        CreditAvailableText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_availF,
                                CustomerCurrencyCode);

                        if (_availF < 0)
                        {
                            CreditAvailableColor = "Red";
                        }
                        else
                        {
                            CreditAvailableColor = string.Empty;
                        }
                    }
                    else
                    {
                        // Without a credit limit, available credit is disabled, its tag is 0 and
                        // it shows N/A. Balance, orders and quotes are still shown.
                        IsAvailableCreditEnabled = false;
                        _accountBalanceTag = _balDueF;
                        AccountBalanceText = _accountBalanceText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF,
                                CustomerCurrencyCode);

                        _openTextOrdersTag = _openOrdersF;
                        OpenOrdersText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF,
                                CustomerCurrencyCode);

                        _openQuotesTag = _openQuotes;
                        OpenQuotesText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes,
                                CustomerCurrencyCode);

                        _creditAvailableTag = 0;
                        CreditAvailableText = "N/A";
                    }
                }
                else
                {
                    _avail = _creditLimitAmount - (_balDue + (DefaultOptions.ARIncludeOpenOrdersInCreditLimit
                                                                 ? _openOrders
                                                                 : 0));
                    if (_isUseCreditLimit)
                    {
                        IsAvailableCreditEnabled = true;
                        _accountBalanceTag = _balDue;
                        AccountBalanceText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue,
                                SystemVariables.PL_HomeCurrencyCode);

                        _openTextOrdersTag = _openOrders;
                        OpenOrdersText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders,
                                SystemVariables.PL_HomeCurrencyCode);

                        _openQuotesTag = _openQuotes;
                        OpenQuotesText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes,
                                SystemVariables.PL_HomeCurrencyCode);

                        _creditAvailableTag = _avail;
                        CreditAvailableText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_avail,
                                SystemVariables.PL_HomeCurrencyCode);

                        if (_avail < 0)
                        {
                            CreditAvailableColor = "Red";
                        }
                        else
                        {
                            CreditAvailableColor = string.Empty;
                        }
                    }
                    else
                    {
                        IsAvailableCreditEnabled = false;
                        _accountBalanceTag = _balDue;
                        AccountBalanceText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue,
                                SystemVariables.PL_HomeCurrencyCode);

                        _openTextOrdersTag = _openOrders;
                        OpenOrdersText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders,
                                SystemVariables.PL_HomeCurrencyCode);

                        _openQuotesTag = _openQuotes;
                        OpenQuotesText =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes,
                                SystemVariables.PL_HomeCurrencyCode);

                        _creditAvailableTag = 0;
                        CreditAvailableText = "N/A";
                    }
                }
            }

            // The exemption set is rebuilt on every call. Each tax name adds only its first
            // character, turned into a string.
            CustomerExemptions = new clTaxExemptions();
            var taxName = await _commonAccessDB.GetTaxName(CustName);
            _taxName = new List<string>(taxName);

            foreach (string str in _taxName)
            {
                CustomerExemptions.Add(str.FirstOrDefault().ToString());
            }

            // History and bookmark controls are turned on only for unposted documents that are not
            // credit requests and were not reached through the credit button. Otherwise they are
            // left as they are.
            if (!IsPosted && !_isCreditBtnSelected && _transactionType != ARSalesType.CreditRequest)
            {
                IsHistorySeparatorVisible = true;
                IsHistoryBookmarksVisible = true;
                IsBookmarkEnabled = true;
                IsHistoryDropDownEnabled = true;
            }

            // Invoices follow the invoice overdue option, while orders, POS orders and quotes
            // follow the order option. Other types skip the check. The flag is cleared after the
            // check, so the prompt appears once. If the option allows overdue accounts, the flag
            // stays set.
            if (_isOverDueMessage)
            {
                if (_transactionType == ARSalesType.Invoice && DefaultOptions.BlockOnOverdueINV != CurrencyOverDue.Allow ||
                    _transactionType == ARSalesType.Order && DefaultOptions.BlockOnOverdueORD != CurrencyOverDue.Allow ||
                    _transactionType == ARSalesType.POSOrder && DefaultOptions.BlockOnOverdueORD != CurrencyOverDue.Allow ||
                    _transactionType == ARSalesType.Quote && DefaultOptions.BlockOnOverdueORD != CurrencyOverDue.Allow
                    )
                {
                    _overDueAmount = await _commonAccessDB.GetOverDueAmount(CustName, mSysVariables.dteSessionDate);

                    // The prompt is suppressed when the call comes from interest billing.
                    // Answering Yes opens the sales document info form if a handler is attached.
                    if (_overDueAmount > 0 && !isFromInterestBilling)
                    {
                        if (MessageBox.Show(ExceptionMessage.DisplayOverdueInvoiceConfirmation,
                            SystemVariables.ApplicationProductName,
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            // An empty customer name returns here. That leaves the overdue flag
                            // set and skips import enablement, contract prices, matrix types and
                            // date highlighting.
                            if (string.IsNullOrEmpty(CustName))
                            {
                                return;
                            }
                            if (EventOpenSalesDocInfoForm != null)
                            {
                                EventOpenSalesDocInfoForm();
                            }
                        }
                    }

                    _isOverDueMessage = false;
                }
            }

            // Item and Excel order import are available only on unposted documents.
            if (!IsPosted)
            {
                IsItemImportEnabled = true;
                IsExcelOrderImportEnabled = true;
            }
            else
            {
                IsItemImportEnabled = false;
                IsExcelOrderImportEnabled = false;
            }

            // Contract prices are looked up for the current contract pricing value as of the
            // document date and replace the previous list.
            var contractPrice =
                await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);
            _contractPriceList = new List<ContractPriceEntity>(contractPrice);


            if (_isMatrixType)
                LoadTradeDiscountMatrixTypes();

            HighlightDays(RequiredDatePicker);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Copies a loaded order's header into the view model. The foreign flag is read first
        /// because totals, discount amount and delivery cost pick either home or foreign amounts
        /// based on it.
        /// </summary>
        private void FillGetOrderDocDAData(OrderDocDAEntity orderDocDAEntity)
        {
            _isForeignLoadDA = orderDocDAEntity.IsForeign;

            try
            {
                // If setting the required date throws, the allowed range is moved to include it:
                // the maximum is raised when it is earlier than the date, the minimum is set to
                // the date, and the assignment is tried again.
                RequiredDatePicker = orderDocDAEntity.Required;
            }
            catch (Exception ex)
            {
                if (MaxRequiredDate < orderDocDAEntity.Required)
                {
                    MaxRequiredDate = orderDocDAEntity.Required;
                }
                MinRequiredDate = orderDocDAEntity.Required;
                RequiredDatePicker = orderDocDAEntity.Required;
            }

            
            CustName = orderDocDAEntity.CustName;
            CustDesc = orderDocDAEntity.SoldTo;
            ShipDescription = orderDocDAEntity.ShipTo;

            if (!_isForeignLoadDA)
            {
                SubTotal = orderDocDAEntity.SubTotal;
                VAT = orderDocDAEntity.VAT;
                Total = orderDocDAEntity.Total;
            }
            else
            {
                SubTotal = orderDocDAEntity.SubTotalF;
                VAT = orderDocDAEntity.VATF;
                Total = orderDocDAEntity.TotalF;
            }

            Notes = orderDocDAEntity.Notes;
            ExchangeValue = orderDocDAEntity.Exchange;
            // The term and the delivery method code are kept in fields here rather than applied to
            // a selection.
            _termLoadDA = orderDocDAEntity.Term;

            // Department entries after index 0 are matched by turning their first four characters
            // into an integer, so an entry starting with 0012 matches Dept 12. Every checked entry
            // must start with four digits or Convert.ToInt32 throws. There is no break, so the
            // last match wins. A null Dept selects index 0, the none entry.
            if (orderDocDAEntity.Dept != null)
            {
                for (int i = 1; i < DepartmentList.Count; i++)
                {
                    if (Convert.ToInt32(DepartmentList[i].Substring(0, 4)) ==
                        orderDocDAEntity.Dept)
                    {
                        SelectedDepartment = DepartmentList[i].ToString();
                    }
                }
            }
            else
            {
                SelectedDepartment = DepartmentList[0]; //department none
            }

            // Lists 0 to 11 are matched by substring containment and the first match wins, so a
            // value can match a longer entry that contains it. A null field, or no match, gives
            // null. Fields 13 and 14 are copied directly, and FieldDataList must have at least
            // twelve lists.
            OptionalField0 =
                FieldDataList[0].Where(x => orderDocDAEntity.Field1 != null && x.Contains(orderDocDAEntity.Field1)).FirstOrDefault();
            OptionalField1 =
                FieldDataList[1].Where(x => orderDocDAEntity.Field2 != null && x.Contains(orderDocDAEntity.Field2)).FirstOrDefault();
            OptionalField2 =
                FieldDataList[2].Where(x => orderDocDAEntity.Field3 != null && x.Contains(orderDocDAEntity.Field3)).FirstOrDefault();
            OptionalField3 =
                FieldDataList[3].Where(x => orderDocDAEntity.Field4 != null && x.Contains(orderDocDAEntity.Field4)).FirstOrDefault();
            OptionalField4 =
                FieldDataList[4].Where(x => orderDocDAEntity.Field5 != null && x.Contains(orderDocDAEntity.Field5)).FirstOrDefault();
            OptionalField5 =
                FieldDataList[5].Where(x => orderDocDAEntity.Field6 != null && x.Contains(orderDocDAEntity.Field6)).FirstOrDefault();
            OptionalField6 =
                FieldDataList[6].Where(x => orderDocDAEntity.Field7 != null && x.Contains(orderDocDAEntity.Field7)).FirstOrDefault();
            OptionalField7 =
                FieldDataList[7].Where(x => orderDocDAEntity.Field8 != null && x.Contains(orderDocDAEntity.Field8)).FirstOrDefault();
            OptionalField8 =
                FieldDataList[8].Where(x => orderDocDAEntity.Field9 != null && x.Contains(orderDocDAEntity.Field9)).FirstOrDefault();
            OptionalField9 =
                FieldDataList[9].Where(x => orderDocDAEntity.Field10 != null && x.Contains(orderDocDAEntity.Field10)).FirstOrDefault();
            OptionalField10 =
                FieldDataList[10].Where(x => orderDocDAEntity.Field11 != null && x.Contains(orderDocDAEntity.Field11)).FirstOrDefault();
            OptionalField11 =
                FieldDataList[11].Where(x => orderDocDAEntity.Field12 != null && x.Contains(orderDocDAEntity.Field12)).FirstOrDefault();
            OptionalField12 = orderDocDAEntity.Field13;
            OptionalField13 = orderDocDAEntity.Field14;

            // For a positive percent, _isDiscountSetOnCust is set around the assignment so the
            // change handler skips its authorization check, and the loaded value becomes the
            // baseline. A zero or negative percent only sets the baseline and leaves
            // DiscountPercent as it was.
            if (orderDocDAEntity.DiscPerc > 0)
            {
                _isDiscountSetOnCust = true;

                DiscountPercent = orderDocDAEntity.DiscPerc;

                _isDiscountSetOnCust = false;
                _overAllDisc = orderDocDAEntity.DiscPerc;
            }
            else
            {
                _overAllDisc = orderDocDAEntity.DiscPerc;
            }

            Discount = !_isForeignLoadDA ? orderDocDAEntity.DiscAmt : orderDocDAEntity.DiscAmtF;

            // A null or empty document ID becomes an empty string.
            SalesFQDocNumber = !string.IsNullOrEmpty(orderDocDAEntity.OrdFQDocID)
                ? orderDocDAEntity.OrdFQDocID
                : string.Empty;


            // Status is matched by exact code; no code or no match clears the selection.
            SelectedStatusType = !String.IsNullOrEmpty(orderDocDAEntity.StatusTypeCode)
                    ? StatusTypeList.Where(status => status.StatusTypeCode == orderDocDAEntity.StatusTypeCode)
                        .FirstOrDefault()
                    : null;


            IsBookmarkChecked = orderDocDAEntity.IsBookmark;
            AdditionalInfo = orderDocDAEntity.AddInfo;
            Reference = orderDocDAEntity.Reference;

            // Salesperson is the first list entry that contains the loaded name. No match gives
            // null, and an empty name gives an empty string.
            SelectedSalesPerson = !string.IsNullOrEmpty(orderDocDAEntity.SalesName)
                ? SalesPersonsList
                    .Where(x => x.Contains(orderDocDAEntity.SalesName))
                    .FirstOrDefault()
                : string.Empty;

            _delMethodLoadDA = !string.IsNullOrEmpty(orderDocDAEntity.DelMethodCode)
                ? orderDocDAEntity.DelMethodCode
                : string.Empty;


            DeliveryCost = !_isForeignLoadDA ? orderDocDAEntity.DeliveryCost : orderDocDAEntity.DeliveryCostF;

            // Delivery location is matched by exact store number. Any exception here is swallowed
            // and leaves whatever selection the property setter kept.
            try
            {
                if (!string.IsNullOrEmpty(orderDocDAEntity.StoreNumber))
                {
                    DeliveryLocationSelected = DeliveryLocationList
                    .Where(x => x.LocationName == orderDocDAEntity.StoreNumber).FirstOrDefault();
                }
                else
                {
                    DeliveryLocationSelected = null;
                }

            }
            catch
            {
            }

            // A null EDI value is stored as an empty string.
            if (orderDocDAEntity.EDI != null)
            {
                EDI = orderDocDAEntity.EDI;
            }
            else
            {
                EDI = string.Empty;
            }
        }
    }
}
