/*
 * Loads the stored settings of the customer named in CustomerName into the quotation view model,
 * and derives the terms, department, currency, discount, credit limit, contract pricing and
 * statistics shown on the form. RetrieveCustomerSettings fetches the settings record and fills
 * private fields that other partial files share. It then starts GetCODTerms, which loads term and
 * sales person lists, the profit centre, the exchange rate, the credit and balance texts and the
 * overdue-invoice prompt. When loadCombosButDontSet is true, lists and cached figures are
 * refreshed, but the selected term, department, discount, exchange controls and exchange rate are
 * left as they are.
 */
#region Imports

using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Net.Http;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Documents;
using System.Windows.Threading;
using Newtonsoft.Json;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;


#endregion

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Public Methods
        #region Retrieve Customer Settings
        /// <summary>
        /// Set selected customer values
        /// </summary>
        /// <param name="loadCombosButDontSet"></param>
        public async Task RetrieveCustomerSettings(bool loadCombosButDontSet)
        {
            // The credit colour is reset before the early return, so an empty customer never keeps
            // the red highlight of the previous one.
            CreditAvailableColor = "";
            // With no customer name nothing is loaded, and every other field keeps its earlier
            // value.
            if ((CustomerName == null) || (CustomerName.Length == 0))
            {
                return;
            }
            try
            {
                // The record is kept in RetrieveCustomerSetting, and the rest of this method reads
                // every customer value from it.
                RetrieveCustomerSetting = await _commonAccessDB.GetCustomerSettings(CustomerName);

                // The terms list is reloaded before the null check, so it is refreshed even when
                // the customer is not found.
                await PopulateComboBoxTerms();
                if (RetrieveCustomerSetting == null)
                {
                    // A missing record becomes an exception, so the catch below shows the message
                    // and clears the form.
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }

                _term = RetrieveCustomerSetting.Term;

                if (!loadCombosButDontSet)
                {
                    // The customer's term is selected only if it is in the loaded list; otherwise
                    // the selection is cleared so the previous customer's term does not remain.
                    if (TermsList != null)
                    {
                        if (TermsList.Contains(_term))
                            SelectedTerms = _term;
                        else
                            SelectedTerms = null;
                    }

                    // Users without the AR credit control right cannot change the term.
                    IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;

                    // When departments are not defaulted from the user, each entry's first four
                    // characters are compared with the customer's department; an entry "0010
                    // Sales" matches department "0010". The loop does not stop, so the last
                    // matching entry wins.
                    if (RetrieveCustomerSetting.Department != null && Convert.ToBoolean(_defaultSalesPersons.ARDefDept) == false)
                    {
                        foreach (String item in DepartmentList)
                        {
                            if (item.ToString().Length >= 4)
                            {
                                String sCompId = item.Substring(0, 4);
                                if (sCompId == RetrieveCustomerSetting.Department.ToString())
                                {
                                    SelectedDepartment = item;
                                }
                            }
                        }
                    }
                    else
                    {
                        // Otherwise the first department is taken; on an empty list First throws,
                        // and the catch reports it and clears the form.
                        if (DepartmentList != null)
                            SelectedDepartment = DepartmentList.First();
                    }


                    // Departments switched off system-wide keep the combo disabled; otherwise it
                    // is enabled only for users with the ARChangeDept right.
                    if (SystemVariables.PL_DepartmentsEnabled == false)
                    {
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                    else
                    {
                        IsDepartmentEnabled = (CommonProperties.PL_oCurrentUser.ARChangeDept) ? SystemVariables.PL_DepartmentsEnabled : CommonProperties.PL_oCurrentUser.ARChangeDept;
                    }
                }

                // Without multicurrency every customer is handled in the home currency, whatever
                // currency the record stores.
                if (SystemVariables.PL_MulticurrencyEnabled == false)
                {
                    CustomerCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                }
                else
                {
                    CustomerCurrencyCode = RetrieveCustomerSetting.Currency;
                }

                // A foreign-currency customer gets the exchange section and a total label naming
                // the currency, such as "Total (EUR):". A home-currency customer with
                // multicurrency on leaves IsExchangeVisible as it was.
                if (String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = true;

                    if (!loadCombosButDontSet)
                    {
                        IsExchangeEnabled = true;
                        IsExchangeBtnEnabled = true;
                        IsExchangeSpinEditEnabled = true;
                    }

                    TotalAmount = "Total (" + CustomerCurrencyCode + "):";
                }
                else if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = false;
                }

                // These cached figures feed the credit statistics that GetCODTerms builds later.
                _custVATId = RetrieveCustomerSetting.VAT;
                _isUseCreditLimit = RetrieveCustomerSetting.IsCreditCtrl;
                _creditLimitAmount = RetrieveCustomerSetting.CreditLimit;
                _isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                // A null tax code becomes an empty string before it is passed to
                // isOrederNumberRequired.
                _taxCode = (RetrieveCustomerSetting.TaxCode != null) ? RetrieveCustomerSetting.TaxCode : string.Empty;
                _balDue = RetrieveCustomerSetting.BalDue;
                _openOrders = RetrieveCustomerSetting.OpenOrders;
                _balDueF = RetrieveCustomerSetting.BalDueF;
                _openOrdersF = RetrieveCustomerSetting.OpenOrdersF;

                if (!loadCombosButDontSet)
                {
                    // The flag is raised only around this assignment, marking the DiscountPercent
                    // change as coming from the customer record, and is cleared straight after.
                    _isDiscountSetOnCust = true;
                    DiscountPercent = RetrieveCustomerSetting.TradeDiscPerc;
                    _isDiscountSetOnCust = false;
                }

                // The override replaces the normal limit only while its expiry is on or after the
                // document date and it is positive; an override of 5000 that expires after the
                // document date turns a limit of 2000 into 5000. Without an expiry date,
                // _isTemporaryLimitSet keeps its earlier value.
                if (RetrieveCustomerSetting.CreditLimitExpiryDate.HasValue)
                {
                    _creditLimitExpiryDate = Convert.ToDateTime(RetrieveCustomerSetting.CreditLimitExpiryDate);
                    if (_creditLimitExpiryDate >= DocumentDate && RetrieveCustomerSetting.CreditLimitOverride > 0)
                    {
                        _creditLimitAmount = RetrieveCustomerSetting.CreditLimitOverride;
                        _isTemporaryLimitSet = true;
                    }
                    else
                    {
                        _isTemporaryLimitSet = false;
                    }
                }

                _openQuotes = RetrieveCustomerSetting.OpenQuotes;

                _isMatrixType = RetrieveCustomerSetting.IsMatrixType;

                // A null contract reference becomes an empty string, which is then used for the
                // contract price lookups.
                if (RetrieveCustomerSetting.ValueBased != null)
                {
                    _contractPricing = RetrieveCustomerSetting.ValueBased;
                }
                else
                {
                    _contractPricing = string.Empty;
                }

                if (!loadCombosButDontSet)
                {
                    // With ARDefDept set, the user's default department is picked by the same
                    // four-character prefix match; without a user default the first entry, or null
                    // for an empty list, is taken.
                    if (Convert.ToBoolean(_defaultSalesPersons.ARDefDept))
                    {
                        if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                        {
                            foreach (String item in DepartmentList)
                            {
                                if (item.ToString().Length >= 4)
                                {
                                    String sCompId = item.Substring(0, 4);
                                    if (sCompId == CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                                    {
                                        SelectedDepartment = item;
                                    }
                                }
                            }
                        }
                        else if (DepartmentList != null)
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                    }
                }
                var termName = RetrieveCustomerSetting.Term;

                if (!string.IsNullOrEmpty(termName))
                {
                    // Only a non-null answer overwrites _isCODCustomer; a null keeps the previous
                    // value.
                    bool? isCODTerm = await _commonAccessDB.GetCODTerm(termName);
                    if (isCODTerm.HasValue)
                    {
                        _isCODCustomer = isCODTerm;
                    }
                }

                // GetCODTerms is async void and not awaited, so this method carries on once
                // GetCODTerms reaches its first await, and its errors go to its own catch.
                GetCODTerms(loadCombosButDontSet);

                IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);

                // Contract prices for the customer's contract and the document date are copied
                // into _contractPriceList before CalcContractPricing runs.
                IEnumerable<ContractPriceEntity> _resultContractPriceList = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);

                _contractPriceList = new List<ContractPriceEntity>(_resultContractPriceList);
                // The _contractPrice helper is given the same contract and date to load its own
                // list.
                _contractPrice.GetContractPriceList(_contractPricing, DocumentDate);
                
                CalcContractPricing(false);

            }
            catch (Exception ex)
            {
                // Any failure in the steps above shows the error and clears the form.
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
            }
        }

        #endregion

        /// <summary>
        /// Loads COD term names, the default sales person and the profit centre, refreshes the
        /// exchange rate, fills the credit statistics, and runs the one-time overdue-invoice check.
        /// It reads the figures RetrieveCustomerSettings cached, so it relies on that method having
        /// filled them first.
        /// </summary>
        public async void GetCODTerms(bool loadCombosButDontSet)
        {

            try
            {
                var _result = await _commonAccessDB.GetTerms();
                // The full term list is cached in _CODTermNames.
                _CODTermNames = new List<string>(_result);

                // Unless the user's own sales person is the default, the first sales name stored
                // for the customer is used, or null if it has none.
                if (!_defaultSalesPersons.ARDefSP)
                {
                    _result = await _commonAccessDB.GetSalesName(CustomerName);

                    _salesName = new List<string>(_result);
                    if (_salesName != null)
                        _defaultSalesPersonName = _salesName.FirstOrDefault();
                }
                else
                {
                    _defaultSalesPersonName = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
                }

                // A profit centre returned for the customer turns on automatic assignment; text
                // that is not a GUID makes Guid.Parse throw, which the catch reports.
                var _userCenter = await _salesDB.GetUserCenterID(CustomerName);
                _userCenterId = _userCenter;
                if (_userCenterId != null)
                {
                    _isProfitCenterAutoAssign = true;
                    _profitCenterUID = Guid.Parse(_userCenterId);
                }


                // The rate is reloaded only with multicurrency on and selections being set;
                // LoadExchangeRate is also async void and runs without being awaited.
                if (SystemVariables.PL_MulticurrencyEnabled && !loadCombosButDontSet)
                {
                    LoadExchangeRate();
                }

                #region Credit limit and balance

                // Statistics are filled only for users with ARShowStatsOnDocs. Foreign-currency
                // customers use the F-suffixed balances formatted in their own currency.
                if (CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs)
                {
                    if (String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                    {
                        // Available credit is the limit minus the balance, minus open orders when
                        // the option includes them; limit 10000, balance 6000 and orders 3000 give
                        // 1000, or 4000 without the option. Open quotes are never subtracted.
                        _availF = _creditLimitAmount - (_balDueF + (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? _openOrdersF : 0));

                        // Without credit control the balances are still shown, but the available
                        // credit tag is 0 and its text is "N/A", and the colour is not set here.
                        if (_isUseCreditLimit)
                        {
                            IsAvailableCreditEnabled = true;

                            _accountBalanceTag = _balDueF;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF, CustomerCurrencyCode);

                            _openTextOrdersTag = _openOrdersF;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF, CustomerCurrencyCode);

                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, CustomerCurrencyCode);

                            _creditAvailableTag = _availF;
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_availF, CustomerCurrencyCode);                            

                            // A negative figure shows the available credit in red.
                            if (_availF < 0)
                            {
                                CreditAvailableColor = "Red";
                            }
                            else
                            {
                                CreditAvailableColor = "";
                            }
                        }
                        else
                        {
                            IsAvailableCreditEnabled = false;

                            _accountBalanceTag = _balDueF;
                            AccountBalanceText = _accountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDueF, CustomerCurrencyCode);

                            _openTextOrdersTag = _openOrdersF;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrdersF, CustomerCurrencyCode);

                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, CustomerCurrencyCode);

                            _creditAvailableTag = 0;
                            CreditAvailableText = "N/A";
                        }
                    }
                    else
                    {
                        // Home-currency path: the same formula on the home-currency balance and
                        // open orders.
                        _avail = _creditLimitAmount - (_balDue +
                            (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? _openOrders : 0));

                        
                        if (_isUseCreditLimit)
                        {
                            IsAvailableCreditEnabled = true;

                            _accountBalanceTag = _balDue;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, SystemVariables.PL_HomeCurrencyCode);

                            _openTextOrdersTag = _openOrders;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, SystemVariables.PL_HomeCurrencyCode);

                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, SystemVariables.PL_HomeCurrencyCode);

                            _creditAvailableTag = _avail;
                            CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_avail, SystemVariables.PL_HomeCurrencyCode);

                            if (_avail < 0)
                            {
                                CreditAvailableColor = "Red";
                            }
                            else
                            {
                                CreditAvailableColor = "";
                            }
                        }
                        else
                        {
                            IsAvailableCreditEnabled = false;

                            _accountBalanceTag = _balDue;
                            AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_balDue, SystemVariables.PL_HomeCurrencyCode);

                            _openTextOrdersTag = _openOrders;
                            OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openOrders, SystemVariables.PL_HomeCurrencyCode);

                            _openQuotesTag = _openQuotes;
                            OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_openQuotes, SystemVariables.PL_HomeCurrencyCode);

                            _creditAvailableTag = 0;
                            CreditAvailableText = "N/A";
                        }
                    }
                }

                #endregion

                #region Check Overdue Invoices

                // The check runs only while _isOverDueMessage is set and the block option for the
                // transaction type is non-zero; quotes and orders share BlockOnOverdueORD.
                if (_isOverDueMessage)
                {
                    if ((_transactionType == WSTransactionType.Invoice && _defaultOptions.BlockOnOverdueINV != 0) ||
                        (_transactionType == WSTransactionType.Quotes && _defaultOptions.BlockOnOverdueORD != 0) ||
                        (_transactionType == WSTransactionType.Orders && _defaultOptions.BlockOnOverdueORD != 0))
                    {
                        // The overdue amount is measured at the session date, not the document
                        // date.
                        _overDueAmount = await _commonAccessDB.GetOverDueAmount(CustomerName, mSysVariables.dteSessionDate);

                        if (_overDueAmount > 0)
                        {

                            // Answering Yes raises EventOpenSalesDocInfoForm when something is
                            // subscribed; with either answer the flag ends up false, so the prompt
                            // does not repeat until the flag is set again.
                            if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.DisplayOverdueInvoiceConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                            {
                                if (string.IsNullOrEmpty(CustomerName))
                                {
                                    // This return also skips the item-import update below.
                                    return;
                                }
                                else
                                {
                                    if (EventOpenSalesDocInfoForm != null)
                                        EventOpenSalesDocInfoForm();
                                }
                            }
                            else
                            {
                                _isOverDueMessage = false;
                            }
                        }
                        _isOverDueMessage = false;
                    }
                }
                #endregion

                // Item import is allowed only while the document is not posted.
                if (IsPosted == false)
                {
                    IsItemImportEnabled = true;
                }
                else
                {
                    IsItemImportEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sets ExchangeValue for the customer's currency. An empty code changes nothing, the home
        /// currency gives 1, and any other code is looked up for _documentDate.
        /// </summary>
        public async void LoadExchangeRate()
        {

            if (string.IsNullOrEmpty(CustomerCurrencyCode))
            {
                return;
            }

            if (String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                ExchangeValue = 1;
                return;
            }

            try
            {
                // When the lookup fails, the error is shown and ExchangeValue keeps its old value.
                _documentRate = await _commonAccessDB.GetExchangeRate(CustomerCurrencyCode, _documentDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            // A null or empty result falls back to a rate of 1.
            if (_documentRate != null && _documentRate.Count() > 0)
            {
                ExchangeValue = Convert.ToDecimal(_documentRate);
            }
            else
            {
                ExchangeValue = 1;
            }
        }
        #endregion

    }
}
