/*
 * Saves the sales document on screen by packing view-model fields, system settings and
 * linked-account lookups into one SalesHelperEntity and passing it to _salesDB.ProcessInvoice. The
 * returned totals, lines, document number and next-number counters are then copied back onto the
 * view model, and AfterProcessInvoice runs with the result. For Sales transactions the
 * item-details step must succeed first, and nothing is posted unless GetCNActiveCheck returns
 * true. Delivery-cost and discount lines are added to SalesEntities before posting. If posting
 * throws, delivery-cost lines are removed again and the grid is revalidated. Errors are shown
 * through ErrorDialog and not passed to the caller.
 */
#region using

using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using static Palladium.Common.Shared.ExceptionMessage;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Variables
        #endregion

        #region Submit Methods
        /// <summary>
        /// There are four early exits: the item-details step returns false or throws,
        /// GetCNActiveCheck returns false, or the posting block throws. Only a completed post
        /// reaches AfterProcessInvoice. No exception leaves this method, because every path ends in
        /// a catch that shows ErrorDialog.
        /// </summary>
        private async Task ProcessInvoice()
        {
            // Clears the item-details view model left from an earlier run before the item-details
            // step may open it again.
            _salesInvoiceItemDetailsViewModel = null;
            try
            {
                #region Get Setup for AnonMethodAmount and TaxDatedPayment and AnonMethodAmount Local call is enpough pls.
                //get isRequired Checks
                try
                {
                    // Only Sales transactions go through the item-details step. Other transaction
                    // types go straight to the tender lookup.
                    if (_transactionType == ARSalesType.Sales)
                    {
                        // A false result ends the method before a document number is taken or any
                        // line is added, so the screen is left as it was.
                        if (!await OpenSalesInvoiceItemDetails())
                        {
                            return;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Errors from the item-details step are shown here and end the method, so they
                    // never reach the outer handler.
                    ErrorDialog.ShowDialog(ex);
                    return;
                }


                // Tender settings are read for the payment chosen by name in SelectedPayment.
                var tenderTypeData = await _salesDB.GetTenderTypeData(SelectedPayment);
                var isCashbookIntegration = tenderTypeData.IsCashbookIntegration; // local variable is created but not used
                // Foreign means multicurrency is enabled and the customer currency code differs
                // from the home code. For example, home "ZAR" with customer "USD" makes Compare
                // non-zero, so the document is foreign. Matching codes give 0, so it is not. A
                // null customer code also compares as non-zero.
                bool isForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                #endregion
                // An invoice being adjusted keeps its current DocNumber. Every other document gets
                // a newly generated number.
                if (!IsAdjustingInv)
                {
                    string DocNum = await GetNextDocNumber();
                    DocNumber = DocNum;
                }
                //Get Credit Checks
                bool CNTransNotReq = await GetCNActiveCheck();

                // When the check returns false the method simply ends, with no lines added, no
                // post and no message from this code.
                if (CNTransNotReq)
                {
                    try
                    {
                        // Runs before the helper entity is built, so any delivery-cost line it
                        // adds is posted with the document. A failure here is rethrown to the
                        // outer handler, not to the cleanup block below, because this call sits
                        // outside that try.
                        DeliveryCostsAdd(); // this only applies to invoices
                    }
                    catch (Exception ex)
                    {
                        throw;
                    }

                    //Save Discount Lines
                    if (DiscountPercent != 0)
                    {
                        // Any non-zero percentage, negative included, adds a discount line before
                        // posting.
                        SaveDiscountLine();
                    }

                    // Stays null until _salesDB.ProcessInvoice returns.
                    SalesHelperEntity result = null;
                    try
                    {
                        #region Next Doc Numbers
                        // For new documents, the counters for all six document types are reloaded
                        // from the database. DocNumber is then generated again after this refresh,
                        // replacing the number taken earlier.
                        if (!IsAdjusting && !IsAdjustingInv)
                        {
                            // The six fields set here are later copied into the helper entity as
                            // the Next* numbers and are overwritten again from the result after
                            // posting.
                            var lastIDResult = await _salesDB.GetNextDocNumbersSales();

                            _nextInvoiceNumber = lastIDResult.InvNumber;
                            _nextSONumber = lastIDResult.SONumber;
                            _nextLBNumber = lastIDResult.LBNumber;
                            _nextQuoteNumber = lastIDResult.QuoteNumber;
                            _nextCNNumber = lastIDResult.CNNumber;
                            _nextCRNumber = lastIDResult.CRNumber;
                            string DocNum = await GetNextDocNumber();
                            DocNumber = DocNum;
                        }
                        #endregion

                        #region vars
                        #region InvoiceDocumentEntity
                        // Looks up an existing document stored under this number. Null means none
                        // was found, and the screen date is then used for the transaction-side
                        // accounts.
                        InvoiceDocEntity invoiceDocEntity = await _salesDB.GetInvoiceDoc(DocNumber);
                        #endregion

                        #region Linked Accounts
                        // Assigned below from either the stored journal date or the screen date.
                        LinkedAccount linkedAccountDoc = null;             //Getting linked accounts for each date
                        // Document-side accounts (AR, currency exchange, earnings, delivery advice
                        // and deposits) all come from the accounts in effect on the screen's
                        // document date.
                        LinkedAccount LinkedAccountCYDate = new LinkedAccount(DocumentDate);      //this one Doesn't Get Modified
                        // The current and retained earnings accounts that go into glEntryHelper
                        // are taken as at the start of the current year, not as at the document
                        // date.
                        LinkedAccount LinkedAccountLastYearDate = new LinkedAccount(mSysVariables.dteCurrentYearBegan);         //this one Doesn't Get Modified          CY / RE in header are the same
                        // Only its DefaultBank is used, as the session bank account number on the
                        // helper entity.
                        LinkedAccount LinkedAccountSessionDate = new LinkedAccount(mSysVariables.dteSessionDate);      //this one Doesn't Get Modified
                        #endregion

                        #region GLEntryHelper
                        // GL entries are built in the home currency, whatever the customer's
                        // currency is.
                        GLEntryHelperEntity glEntryHelper = new GLEntryHelperEntity()
                        {
                            CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                            InventoryFix = SystemVariables.InventoryFix,
                            CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                            LinkedAcctCY_CurrentEarnings = LinkedAccountLastYearDate.CurrentEarnings,
                            LinkedAcctCY_RetainedEarnings = LinkedAccountLastYearDate.RetainedEarnings
                        };
                        #endregion
                        #endregion

                        // An existing document's journal date takes priority over the date on
                        // screen when picking the transaction-side accounts.
                        if (invoiceDocEntity != null)
                        {
                            linkedAccountDoc = new LinkedAccount(invoiceDocEntity.JournalDate);
                        }
                        else
                        {
                            linkedAccountDoc = new LinkedAccount(DocumentDate);
                        }

                        if (glEntryHelper != null && linkedAccountDoc != null)
                        {
                            // These three transaction-side accounts may come from a different date
                            // than the document-side ones set further down, when a stored document
                            // has another journal date.
                            glEntryHelper.LinkedAcctTrans_CurrencyExchange = linkedAccountDoc.CurrencyExchange;
                            glEntryHelper.LinkedAcctTrans_CurrentEarnings = linkedAccountDoc.CurrentEarnings;
                            glEntryHelper.LinkedAcctTrans_DeliveryAdvice = linkedAccountDoc.DeliveryAdvice;
                        }

                        List<TaxLineDetail> tempTaxLineHelperList = new List<TaxLineDetail>();


                        // Set Split Pmt cash Postings 
                        if (_splitPaymentsViewModel != null)
                        {
                            // Only tenders with a non-zero amount get a currency-formatted display
                            // string, in the customer's currency.
                            foreach (var item in _splitPaymentsViewModel.TenderTypesEntities.Where(s => s.MethodAmount != 0))
                            {
                                item.MethodAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(item.MethodAmount, CustomerCurrencyCode);
                            }
                        }

                        //Call to DB passing all parameters
                        //parameters are reworked into a new Entity

                        //SOConvert
                        SOConvert soConvertEntity = await _salesDB.GetSoConvertObject(_existingSoNumber);
                        // Collects lines whose invoiced quantity differs from the remaining order
                        // quantity. SelectedReason is later read from this object as the
                        // back-order reason code.
                        BackOrdersViewModel backOrders = new BackOrdersViewModel();
                        backOrders.BackOrderList = new List<BackOrderEntity>();

                        // This if statement was added since the quote to invoice creates duplicate entries in the SaleEntities when
                        // CanAllowBackOrder=true is set
                        if (_isOnAccount && !_isISTerm && !IsQuoteToInvoice)
                        {
                            // The sales-order conversion checks apply only when converting one or
                            // more sales orders.
                            if (IsSoToInvoice || IsMultipleSOSQ)
                            {
                                // Only lines that carry an item number and belong to the sales
                                // order being converted are checked.
                                foreach (var saleEntityItem in SalesEntities.Where(s => !string.IsNullOrEmpty(s.Number) && s.SODocNum == _existingSoNumber))
                                {
                                    if (!soConvertEntity.LineExists(saleEntityItem.LineNumber))
                                    {
                                        // A line that is missing from the conversion object is
                                        // treated as already converted. Throwing here lands in the
                                        // cleanup catch, so delivery-cost lines are removed and
                                        // the message is shown.
                                        throw new InvalidUserOperationException(AlreadyConvertedLineMessage);
                                    }

                                    // add to BackOrderList
                                    if (saleEntityItem.IsCancelItemOrder && saleEntityItem.OrigQtyRemain != saleEntityItem.Qty)
                                    {

                                        // Example: OrigQtyRemain 10 with Qty 6 on a cancel-item
                                        // line adds an entry with InvQuantity 6 and SOQuantity
                                        // taken from SOQtyRemain. A line with Qty 10 adds nothing.
                                        backOrders.BackOrderList.Add(new BackOrderEntity()
                                        {
                                            DocumentNumber = saleEntityItem.Number,
                                            Description = saleEntityItem.Description,
                                            SOQuantity = saleEntityItem.SOQtyRemain,
                                            InvQuantity = saleEntityItem.Qty
                                        });
                                    }
                                    //Updates the SOEntities Qty on Invoice  
                                    soConvertEntity.SOLinesByLineNo(saleEntityItem.LineNumber).QtyONINVOICE = saleEntityItem.Qty;
                                    // The invoiced and stock quantities are written onto the
                                    // matching order line, so the database step receives them
                                    // through SOClear.
                                    soConvertEntity.SOLinesByLineNo(saleEntityItem.LineNumber).QtyONINVOICESTOCK = saleEntityItem.StockQty;
                                }
                                if (backOrders.BackOrderList.Count > 0)
                                {
                                    // Opened only when at least one line qualified. Otherwise
                                    // BackOrderReasonCode comes from an untouched back-order
                                    // object.
                                    OpenBackOrder(backOrders);
                                }
                            }
                        }

                        // This entity is the only thing passed to the database step, so any value
                        // the posting needs must be set on it before that call.
                        var salesHelperEntity = new SalesHelperEntity();
                        salesHelperEntity.DocumentNumber = DocNumber;
                        salesHelperEntity.Total = Total;

                        #region Settings
                        salesHelperEntity.PL_VoucherIntegrationDisabled = SystemVariables.PL_VoucherIntegrationDisabled;
                        #endregion

                        salesHelperEntity.IsCreditBtnSelected = _isCreditBtnSelected;
                        salesHelperEntity.OrigDocNumber = _origDocNumber;
                        salesHelperEntity.Cookie = _cookie;
                        salesHelperEntity.Provider = _provider;
                        salesHelperEntity.AirInfo = _airInfo;
                        salesHelperEntity.IsAdjustingInv = IsAdjustingInv;
                        salesHelperEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;         //User
                        salesHelperEntity.CustName = CustName;
                        salesHelperEntity.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
                        salesHelperEntity.GLHelper = glEntryHelper;
                        salesHelperEntity.InvoiceData = invoiceDocEntity;
                        salesHelperEntity.SerialNumberAdjusts = _serialNumberAdjusts;
                        salesHelperEntity.JournalDate = DocumentDate;
                        salesHelperEntity.TaxNotSetup = TaxCodes.TaxNotSetup;
                        salesHelperEntity.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;

                        #region Boolean or Properties
                        salesHelperEntity.IsOnAccount = _isOnAccount;
                        salesHelperEntity.IsSplitPmtUsed = IsSplitPmtUsed;
                        salesHelperEntity.AccountNumber = AccountNumber;
                        // The receivables account is taken from the accounts in effect on the
                        // document date.
                        salesHelperEntity.GlLinkedAccountAR = LinkedAccountCYDate.AR;
                        salesHelperEntity.ExistingSOSQNumber = _existingSOSQNumber;
                        salesHelperEntity.ExistingDANumber = _existingDANumber;

                        //Payment Plan
                        salesHelperEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0)
                                                            .ToList();
                        // Cash and change amounts are taken from the payment-plan deposit view
                        // model as they stand.
                        salesHelperEntity.PaymentPlanCashAmount = _paymentPlanDepositViewModel.CashAmount;
                        salesHelperEntity.PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount;

                        //Linked Accounts
                        salesHelperEntity.LinkedAcctDoc_CurrencyExchange = LinkedAccountCYDate.CurrencyExchange;
                        salesHelperEntity.LinkedAcctDoc_CurrentEarnings = LinkedAccountCYDate.CurrentEarnings;
                        salesHelperEntity.LinkedAcctDoc_DeliveryAdvice = LinkedAccountCYDate.DeliveryAdvice;
                        salesHelperEntity.LinkedAcctDoc_Deposits = LinkedAccountCYDate.Deposits;
                        // The session-date default bank is passed as the session account number.
                        salesHelperEntity.LinkedAccountSession_AcctNo = LinkedAccountSessionDate.DefaultBank;

                        // Multi currency
                        salesHelperEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                        // These conversion flags tell the database step which source document, if
                        // any, is being turned into an invoice.
                        salesHelperEntity.IsQuoteToInvoice = IsQuoteToInvoice;
                        salesHelperEntity.IsSoToInvoice = IsSoToInvoice;
                        salesHelperEntity.IsSoNumberInv = _isSoNumberInv;
                        #endregion

                        #region Header Panel
                        //Header Panel
                        salesHelperEntity.SubTotal = SubTotal;
                        // Header amounts are sent as currently shown. The recalculated values come
                        // back in the result and replace them.
                        salesHelperEntity.DiscountAmount = Discount;
                        salesHelperEntity.VAT = VAT;
                        salesHelperEntity.AdditionalInfo = _additionalInfo;
                        salesHelperEntity.BackOrderReasonCode = backOrders.SelectedReason;
                        // This reduces to SOCompleted() or _isPartialBackordersAllowed. A
                        // completed order always allows partial back orders. Otherwise the
                        // view-model setting decides, for example false when the order is
                        // incomplete and the setting is off.
                        salesHelperEntity.IsPartialBackordersAllowed = soConvertEntity.SOCompleted() || (!soConvertEntity.SOCompleted() && _isPartialBackordersAllowed);
                        salesHelperEntity.IsMultipleSOSQ = IsMultipleSOSQ;
                        salesHelperEntity.SOClear = soConvertEntity;
                        salesHelperEntity.SalesEntities = SalesEntities;
                        salesHelperEntity.ExchangeValue = ExchangeValue;
                        salesHelperEntity.CustomerCurrencyCode = CustomerCurrencyCode;
                        salesHelperEntity.IsForeign = isForeign;
                        salesHelperEntity.SelectedDepartment = SelectedDepartment;
                        salesHelperEntity.IsISTerm = _isISTerm;
                        salesHelperEntity.Notes = Notes;
                        salesHelperEntity.IsFixDocNumber = _isFixDocNumber;
                        salesHelperEntity.Required = RequiredDatePicker;
                        salesHelperEntity.SoldTo = CustDesc;
                        salesHelperEntity.ShipTo = ShipDescription;
                        // A null reference is sent as an empty string, and so are optional fields
                        // 0 to 11. Optional fields 12 and 13 are passed as they are, null
                        // included.
                        salesHelperEntity.Reference = Reference != null ? Reference : "";
                        salesHelperEntity.DiscountPercentage = DiscountPercent;
                        salesHelperEntity.DeliveryCost = DeliveryCost;
                        salesHelperEntity.ExistingSoNumber = _existingSoNumber;
                        salesHelperEntity.SoNumberInv = _soNumberInv;
                        // Finds the display order of the payment entry whose name matches
                        // SelectedPayment. If none matches, FirstOrDefault yields the default
                        // value of DisplayOrder's type.
                        salesHelperEntity.SelectedPaymentIndex = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault();
                        salesHelperEntity.SelectedPayment = SelectedPayment;
                        salesHelperEntity.Term = SelectedTerms;
                        #endregion
                        #region Optional Fields
                        //Optional Fields
                        salesHelperEntity.Field1 = OptionalField0 != null ? OptionalField0 : "";
                        salesHelperEntity.Field2 = OptionalField1 != null ? OptionalField1 : "";
                        salesHelperEntity.Field3 = OptionalField2 != null ? OptionalField2 : "";
                        salesHelperEntity.Field4 = OptionalField3 != null ? OptionalField3 : "";
                        salesHelperEntity.Field5 = OptionalField4 != null ? OptionalField4 : "";
                        salesHelperEntity.Field6 = OptionalField5 != null ? OptionalField5 : "";
                        salesHelperEntity.Field7 = OptionalField6 != null ? OptionalField6 : "";
                        salesHelperEntity.Field8 = OptionalField7 != null ? OptionalField7 : "";
                        salesHelperEntity.Field9 = OptionalField8 != null ? OptionalField8 : "";
                        salesHelperEntity.Field10 = OptionalField9 != null ? OptionalField9 : "";
                        salesHelperEntity.Field11 = OptionalField10 != null ? OptionalField10 : "";
                        salesHelperEntity.Field12 = OptionalField11 != null ? OptionalField11 : "";
                        #endregion
                        #region Formatted Currency
                        //Formatted Currency
                        salesHelperEntity.SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode);
                        // All display amounts are formatted in the customer's currency, not the
                        // home currency.
                        salesHelperEntity.DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode);
                        salesHelperEntity.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode);
                        salesHelperEntity.TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                        salesHelperEntity.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode);

                        #endregion
                        #region Misc
                        salesHelperEntity.Field13 = OptionalField12;
                        salesHelperEntity.Field14 = OptionalField13;
                        //Misc

                        salesHelperEntity.IsSalesFreehandQuotes = IsSalesFreeHandQuotes;
                        salesHelperEntity.SalesFQDocNumber = SalesFQDocNumber;

                        // Sets the code on the existing SelectedStatusType object of the helper
                        // entity, so that object must already exist when the entity is
                        // constructed.
                        salesHelperEntity.SelectedStatusType.StatusTypeCode = SelectedStatusType;
                        salesHelperEntity.IsBookmarkChecked = IsBookmarkChecked;
                        salesHelperEntity.IsBookmarkChkVisible = IsBookMarkChkVisible;
                        salesHelperEntity.SelectedCreditNote = SelectedCreditNote;

                        salesHelperEntity.IsRepairChecked = IsRepairChecked;
                        salesHelperEntity.IsDeliveryMethodVisible = IsDeliveryMethodVisible;
                        salesHelperEntity.SelectedDeliveryMethod = SelectedDeliveryMethod;


                        salesHelperEntity.IsActivateProcessingDoc = _defaultOptions.ActivateProcessingDocument;
                        salesHelperEntity.IsConvertingDA = IsConvertingDA;
                        salesHelperEntity.SelectedRevisionNumber = SelectedRevisionNumber;

                        //NOT SET IN THE FORM BUT REQD

                        salesHelperEntity.TransactionType = (byte)_transactionType;
                        salesHelperEntity.NextCNNumber = _nextCNNumber;
                        salesHelperEntity.CNNumber = CommonProperties.PL_oCurrentUser.CNNumber;
                        salesHelperEntity.CreditNote = SystemVariables.CreditNote;
                        salesHelperEntity.Title = Title;

                        salesHelperEntity.DocumentType = DocumentType;
                        salesHelperEntity.NextSONumber = _nextSONumber;
                        salesHelperEntity.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
                        salesHelperEntity.NextCRNumber = _nextCRNumber;
                        salesHelperEntity.NextQuoteNumber = _nextQuoteNumber;
                        salesHelperEntity.CreditRequest = SystemVariables.CreditRequest;
                        salesHelperEntity.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
                        salesHelperEntity.CRNumber = CommonProperties.PL_oCurrentUser.CRNumber;
                        salesHelperEntity.DimensionsList = DimensionsList;
                        salesHelperEntity.SelectedSalesPerson = SelectedSalesPerson;


                        salesHelperEntity.ExistingQuoteNumber = _existingQuoteNumber;
                        salesHelperEntity.CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                        // Both ERP flags become false when the ERP settings object is null.
                        salesHelperEntity.IsERPAR = _getERPList != null ? _getERPList.ERPAR : false;
                        salesHelperEntity.IsAutoApplyCreditNotes = SystemVariables.PL_AutoApplyCreditNotes;


                        salesHelperEntity.AuthorizeTrackingList = _authorizeTrackingList;
                        salesHelperEntity.IsActivateERPIntegration = _getERPList != null ? _getERPList.ActivateERPIntegration : false;

                        salesHelperEntity.NextInvoiceNumber = _nextInvoiceNumber;
                        salesHelperEntity.REName = _reName;
                        // The optional fields are also sent as a combined value from
                        // GetOptionalFieldsValue, alongside the individual fields set above.
                        salesHelperEntity.OptionalFieldsValue = GetOptionalFieldsValue();


                        //Utilised by Discount Line and Delivery cost line updates.

                        salesHelperEntity.TempGuid = _tempGuid;
                        salesHelperEntity.ProfitCenterUID = _profitCenterUID;
                        salesHelperEntity.DeleteSOLinesToBeCancelledList = _lstDeleteSOLinesToBeCancelled;

                        salesHelperEntity.DueDate = _dueDate;

                        salesHelperEntity.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
                        salesHelperEntity.IsAdjusting = IsAdjusting;
                        salesHelperEntity.IsBookMarkChkVisible = IsBookMarkChkVisible;
                        salesHelperEntity.IsCreditRequestConvert = _isCreditRequestConvert;
                        salesHelperEntity.IsCustomerChanged = _isCustomerChanged;
                        salesHelperEntity.IsDTLinesChanged = _isDTLinesChanged;
                        salesHelperEntity.IsMultipleDA = IsMultipleDA;
                        salesHelperEntity.IsProfitCenterAutoAssign = _isProfitCenterAutoAssign;
                        salesHelperEntity.IsSPLineLevel = IsSPLineLevel;

                        // Taken from the payment-plan view model's own calculation of the amount
                        // not paid on account.
                        salesHelperEntity.OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment();
                        salesHelperEntity.TotalVolWeight = Volumetric;
                        salesHelperEntity.TotalWeight = Weight;
                        // The department's position in the list, -1 if it is not in the list, or 0
                        // when there is no list.
                        salesHelperEntity.SelectedDepartmentIndex = DepartmentList != null ? DepartmentList.IndexOf(SelectedDepartment) : 0;

                        #region Payment Plan
                        //Split Payment
                        if (_splitPaymentsViewModel != null)
                        {
                            // Unlike the payment-plan tenders above, all split-payment tenders are
                            // passed, including those with a zero amount.
                            salesHelperEntity.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                            salesHelperEntity.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                            salesHelperEntity.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                            salesHelperEntity.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);

                            salesHelperEntity.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                        }
                        #endregion
                        #endregion

                        // Saves the whole document in one database call. The result carries the
                        // recalculated document state and the updated counters.
                        result = await _salesDB.ProcessInvoice(salesHelperEntity);

                        // The sign of Total decides which counter moves: zero or more counts as an
                        // invoice, and below zero as a credit note. For example, Total -50
                        // advances the credit-note number. The field increments are overwritten
                        // below from the result, so the result's incremented value is the one
                        // kept.
                        if (Total >= 0)
                        {
                            _nextInvoiceNumber += 1;
                            result.NextInvoiceNumber += 1;
                        }
                        else
                        {
                            _nextCNNumber += 1;
                            result.NextCNNumber += 1;
                        }

                        // The state returned by the database step replaces the grid lines,
                        // document number and totals shown on screen.
                        SalesEntities = result.SalesEntities;
                        _cookie = result.Cookie;
                        DocNumber = result.DocumentNumber;
                        _existingDANumber = result.ExistingDANumber;
                        _tempGuid = result.TempGuid;
                        _existingSOSQNumber = result.ExistingSOSQNumber;
                        Notes = result.Notes;

                        DiscountPercent = result.DiscountPercentage;
                        MatrixSubTotal = result.MatrixSubTotal;
                        _matrixSubTotalTag = result.MatrixSubTotalTag;
                        SubTotal = result.SubTotal;
                        Discount = result.DiscountAmount;
                        Weight = result.TotalWeight;
                        Volumetric = result.TotalVolWeight;
                        DiscountVAT = result.DiscountVAT;
                        DeliveryCost = result.DeliveryCost;
                        VAT = result.VAT;
                        IsBookMarkChkVisible = result.IsBookMarkChkVisible;
                        IsCreditNoteEnabled = result.IsCreditNoteEnabled;
                        IsCreditNoteReasonVisible = result.IsCreditNoteReasonVisible;
                        SelectedCreditNote = result.SelectedCreditNote;
                        var isMaintainCenters = result.IsMaintainCenters;

                        // Saves the counters after this post, so the next document starts from
                        // them.
                        _nextInvoiceNumber = result.NextInvoiceNumber;
                        _nextSONumber = result.NextSONumber;
                        _nextQuoteNumber = result.NextQuoteNumber;
                        _nextCNNumber = result.NextCNNumber;
                        _nextCRNumber = result.NextCRNumber;

                        // A posting error reported inside the result is raised only after the
                        // values above have been copied, so the screen keeps them.
                        // AfterProcessInvoice is skipped because the throw goes to the cleanup
                        // catch.
                        if (result.ExceptionData != null)
                            throw result.ExceptionData;

                        // Runs only after a post with no reported error.
                        AfterProcessInvoice(result);

                        invoiceDocEntity = null;
                        linkedAccountDoc = null;
                        LinkedAccountSessionDate = null;
                        glEntryHelper = null;
                    }
                    catch (Exception ex)
                    {
                        // Works on a copy: delivery-cost lines are removed from the copy, then
                        // every line missing from the copy is removed from SalesEntities. ToList
                        // stops the collection changing while it is being read.
                        var remainingLines = SalesEntities.ToList();
                        CommonFunctions.RemoveDeliveryCostLines(remainingLines, false);
                        foreach (var removedLine in SalesEntities.Except(remainingLines).ToList())
                        {
                            SalesEntities.Remove(removedLine);
                        }
                        // After the lines are removed, the grid is checked again with false
                        // passed, and a new row may be added.
                        ValidateGridAddNewIfNeeded(false);
                        if (ex != null)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                        // The error has been shown, so the method ends without running
                        // AfterProcessInvoice.
                        return;
                    }

                }
            }
            catch (Exception ex)
            {
                // Catches failures outside the posting block, such as the tender lookup, number
                // generation, the credit-note check and the rethrown delivery-cost error.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion


    }
}
