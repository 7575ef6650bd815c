/*
 * Posts the sales document currently on the screen. ProcessInvoice first runs the item-details
 * step for invoices and reserves a document number. It adds delivery-cost and discount lines to
 * the grid. It then gathers screen fields, system variables, linked GL accounts, payment
 * view-model totals and sales-order conversion state into one SalesHelperEntity and passes it to
 * _salesDB.ProcessInvoice. The returned entity then supplies the screen's lines, totals, document
 * number and next-number counters before AfterProcessInvoice runs. If a failure happens once that
 * entity is being assembled, delivery-cost lines are stripped from the grid again and the error is
 * shown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Constants;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.CustomControls;
using Palladium.Common;

using pd = NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel
    {
        /// <summary>
        /// Handles confirmation of the current sales document: reserves numbers, builds one
        /// SalesHelperEntity from screen and system state, posts it through _salesDB.ProcessInvoice
        /// and copies the returned state back onto the screen. Its failures are shown in the error
        /// dialog by the outer try, so the callers that await it see none.
        /// </summary>
        public async System.Threading.Tasks.Task ProcessInvoice()
        {
            try
            {
                // Clears any item-details view model left from an earlier confirmation, so this
                // run starts without it.
                _salesInvoiceItemDetailsViewModel = null;
                // Only the Invoice transaction type runs the item-details step. A false result
                // cancels the whole confirmation before any number is fetched or any line is
                // added.
                if (_transactionType == Common.Enums.ARSalesType.Invoice)
                {
                    if (!await OpenSalesInvoiceItemDetails())
                        return;
                }

                // The tender type is looked up by the payment name currently selected on the
                // screen.
                var tenderType = await _salesDB.GetTenderTypeData(SelectedPayment);
                var isCashbookIntegration = tenderType.IsCashbookIntegration;
                // The document is foreign only when multicurrency is on and the customer's
                // currency code differs from the home code. For example, home EUR and customer USD
                // gives true, while the same codes with multicurrency off gives false.
                var isForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

                // An adjusted invoice keeps its existing number. Any other document gets a number
                // now, so DocNumber is set before the credit-note check and before the delivery
                // and discount lines are added.
                if (!IsAdjustingInv)
                {
                    var res = await GetNextDocNumber();
                    DocNumber = res;
                }

                // A false result ends the confirmation here, even though a newly fetched DocNumber
                // may already be showing.
                if (!await GetCNActiveCheck())
                    return;

                // DeliveryCostsAdd runs outside the inner try below. If it throws, the exception
                // reaches the outer catch, which shows the error without the delivery-line
                // cleanup.
                try
                {
                    DeliveryCostsAdd();
                }
                catch (Exception)
                {
                    throw;
                }

                // The discount line is added only for a non-zero percentage; 0 adds nothing.
                if (DiscountPercent != 0)
                    SaveDiscountLine();

                // recNum stays empty unless the receipt branch below fills it. spEntity will hold
                // what the data layer returns.
                string recNum = string.Empty;
                SalesHelperEntity spEntity = null;
                try
                {
                    // For a brand-new document (neither adjusting flag set), every cached
                    // next-number counter is refreshed from the database. DocNumber is then
                    // fetched again after the refresh.
                    if (!IsAdjusting && !IsAdjustingInv)
                    {
                        LastIDEntity ids = await _salesDB.GetNextDocNumbersSales();
                        _nextInvoiceNumber = ids.InvNumber;
                        _nextSONumber = ids.SONumber;
                        _nextLBNumber = ids.LBNumber;
                        _nextQuoteNumber = ids.QuoteNumber;
                        _nextCNNumber = ids.CNNumber;
                        _nextCRNumber = ids.CRNumber;
                        string doc = await GetNextDocNumber();
                        this.DocNumber = doc;
                    }

                    // A receipt number is skipped only for an on-account, non-IS-term sale where
                    // either the credit button is off or auto-apply of credit notes is off. For
                    // example, a cash sale gets a receipt number. An on-account sale without the
                    // credit button gets none. An on-account sale with the credit button and
                    // auto-apply both on gets one.
                    if (!(_isOnAccount && !_isISTerm && (!_isCreditBtnSelected || !SystemVariables.PL_AutoApplyCreditNotes || _isISTerm)))
                    {
                        LastIDEntity ids = await _salesDB.GetNextDocNumbersSales();
                        _nextRCNumber = ids.RCNumber;
                        // The receipt counter is refreshed first, then the argument-0 receipt
                        // number is taken. This value is sent as RecNum.
                        recNum = GetNextDocNumberReceipts(0).Result;
                    }

                    // Looks up a stored invoice under the current number. When one exists, its
                    // journal date decides the transaction-side linked accounts below; otherwise
                    // the document date is used.
                    InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(this.DocNumber);
                    HelperClasses.LinkedAccount linkedAcctDOC = null;
                    // Linked accounts are resolved at three dates. The document date supplies AR,
                    // exchange, earnings, delivery-advice and deposit accounts on the entity. The
                    // current-year start supplies the earnings accounts on glHelper. The session
                    // date supplies the default bank.
                    HelperClasses.LinkedAccount linkedAcctDocDate = new HelperClasses.LinkedAccount(this.DocumentDate);
                    HelperClasses.LinkedAccount linkedAccountCY = new HelperClasses.LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan);
                    HelperClasses.LinkedAccount linkedAcctSession = new HelperClasses.LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                    // The GL helper always carries the home currency code, whatever the customer's
                    // currency is.
                    GLEntryHelperEntity glHelper = new GLEntryHelperEntity()
                    {
                        CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                        InventoryFix = SystemVariables.InventoryFix,
                        CurrentUser = HelperClasses.CommonProperties.PL_oCurrentUser.UserName,
                        LinkedAcctCY_CurrentEarnings = linkedAccountCY.CurrentEarnings,
                        LinkedAcctCY_RetainedEarnings = linkedAccountCY.RetainedEarnings
                    };
                    if (invoiceData != null)
                    {
                        linkedAcctDOC = new HelperClasses.LinkedAccount(invoiceData.JournalDate);
                    }
                    else
                    {
                        linkedAcctDOC = new HelperClasses.LinkedAccount(this.DocumentDate);
                    }

                    if (glHelper != null && linkedAcctDOC != null)
                    {
                        // These transaction-side accounts follow the stored invoice's journal
                        // date. The LinkedAcctDoc_* values on the entity always follow the
                        // screen's document date, so for an existing invoice the two sets can
                        // differ.
                        glHelper.LinkedAcctTrans_CurrencyExchange = linkedAcctDOC.CurrencyExchange;
                        glHelper.LinkedAcctTrans_CurrentEarnings = linkedAcctDOC.CurrentEarnings;
                        glHelper.LinkedAcctTrans_DeliveryAdvice = linkedAcctDOC.DeliveryAdvice;
                    }

                    var taxList = new List<Common.Helpers.TaxLineDetail>();
                    // Only split-payment tenders with a non-zero amount get a formatted amount in
                    // the customer's currency. Zero-amount tenders keep whatever formatted text
                    // they already had.
                    if (_splitPaymentsViewModel != null)
                    {
                        foreach (TenderTypesEntity t in _splitPaymentsViewModel.TenderTypesEntities.Where(s => s.MethodAmount != 0))
                        {
                            t.MethodAmountFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(t.MethodAmount, CustomerCurrencyCode);
                        }
                    }

                    // The sales-order conversion state for _existingSoNumber serves three
                    // purposes. It is checked line by line below, it is sent as SOClear, and its
                    // completion status decides IsPartialBackordersAllowed.
                    SOConvert soLines = await _salesDB.GetSoConvertObject(_existingSoNumber);

                    // Collects lines whose invoiced quantity falls short of what remains on the
                    // order. If the list stays empty, no dialog opens and BackOrderReasonCode
                    // takes the view model's default SelectedReason.
                    BackOrdersViewModel vm = new BackOrdersViewModel();
                    vm.BackOrderList = new List<BackOrderEntity>();

                    // Line checks apply only when a sales order (single or multiple) is converted
                    // on account, outside IS terms and not from a quote.
                    if (_isOnAccount && !_isISTerm && !IsQuoteToInvoice)
                    {
                        if (IsSoToInvoice || IsMultipleSOSQ)
                        {
                            // Only numbered lines that belong to the order being converted are
                            // checked.
                            var query = SalesEntities.Where(s => !string.IsNullOrEmpty(s.Number) && s.SODocNum == _existingSoNumber);
                            foreach (SalesEntity item in query)
                            {
                                // A line missing from the order state is treated as already
                                // converted. The exception goes to the inner catch, which strips
                                // delivery lines and shows the message.
                                if (!(soLines.LineExists(item.LineNumber)))
                                    throw new InvalidUserOperationException(ExceptionMessage.AlreadyConvertedLineMessage);

                                // Example: a cancel-item line with OrigQtyRemain 10 and Qty 6 is
                                // listed with InvQuantity 6 and SOQuantity equal to its
                                // SOQtyRemain. With Qty 10 it is not listed.
                                if (item.IsCancelItemOrder && item.OrigQtyRemain != item.Qty)
                                {
                                    vm.BackOrderList.Add(new BackOrderEntity() { DocumentNumber = item.Number, Description = item.Description, SOQuantity = item.SOQtyRemain, InvQuantity = item.Qty });
                                }

                                // Writes the invoiced and stock quantities into the matching order
                                // line, so the SOClear state sent to the data layer carries what
                                // this invoice takes.
                                soLines.SOLinesByLineNo(item.LineNumber).QtyONINVOICE = item.Qty;
                                soLines.SOLinesByLineNo(item.LineNumber).QtyONINVOICESTOCK = item.StockQty;
                            }
                            if (vm.BackOrderList.Count > 0)
                            {
                                // The back-order dialog opens before the entity is built, so its
                                // chosen reason can be read into BackOrderReasonCode.
                                OpenBackOrder(vm);
                            }
                        }
                    }

                    // A snapshot of screen and system state for the data layer.
                    // _paymentPlanDepositViewModel is dereferenced without a check and must be
                    // non-null. Reference and Field1 to Field12 become empty strings when null,
                    // but Field13 and Field14 pass null through. SelectedPaymentIndex is the
                    // DisplayOrder of the payment whose Name matches, or the default when none
                    // matches. SelectedDepartmentIndex is 0 when DepartmentList is null.
                    // IsPartialBackordersAllowed is true for a completed order and otherwise
                    // follows _isPartialBackordersAllowed.
                    SalesHelperEntity entity = new SalesHelperEntity()
                    {
                        DocumentNumber = DocNumber,
                        Total = Total,
                        PL_VoucherIntegrationDisabled = SystemVariables.PL_VoucherIntegrationDisabled,
                        IsCreditBtnSelected = _isCreditBtnSelected,
                        OrigDocNumber = _origDocNumber,
                        Cookie = _cookie,
                        Provider = _provider,
                        AirInfo = _airInfo,
                        IsAdjustingInv = IsAdjustingInv,
                        UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName,
                        CustName = CustName,
                        PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock,
                        GLHelper = glHelper,
                        InvoiceData = invoiceData,
                        SerialNumberAdjusts = _serialNumberAdjusts,
                        JournalDate = DocumentDate,
                        TaxNotSetup = TaxCodes.TaxNotSetup,
                        PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled,
                        IsOnAccount = _isOnAccount,
                        IsSplitPmtUsed = IsSplitPmtUsed,
                        AccountNumber = AccountNumber,
                        GlLinkedAccountAR = linkedAcctDocDate.AR,
                        ExistingSOSQNumber = _existingSOSQNumber,
                        ExistingDANumber = _existingDANumber,
                        PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList(),
                        PaymentPlanCashAmount = _paymentPlanDepositViewModel.CashAmount,
                        PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount,
                        LinkedAcctDoc_CurrencyExchange = linkedAcctDocDate.CurrencyExchange,
                        LinkedAcctDoc_CurrentEarnings = linkedAcctDocDate.CurrentEarnings,
                        LinkedAcctDoc_DeliveryAdvice = linkedAcctDocDate.DeliveryAdvice,
                        LinkedAcctDoc_Deposits = linkedAcctDocDate.Deposits,
                        LinkedAccountSession_AcctNo = linkedAcctSession.DefaultBank,
                        PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                        IsQuoteToInvoice = IsQuoteToInvoice,
                        IsSoToInvoice = IsSoToInvoice,
                        IsSoNumberInv = _isSoNumberInv,
                        SubTotal = SubTotal,
                        DiscountAmount = Discount,
                        VAT = VAT,
                        AdditionalInfo = _additionalInfo,
                        BackOrderReasonCode = vm.SelectedReason,
                        IsPartialBackordersAllowed = soLines.SOCompleted() ? true : (!soLines.SOCompleted() && (_isPartialBackordersAllowed)),
                        IsMultipleSOSQ = IsMultipleSOSQ,
                        SOClear = soLines,
                        SalesEntities = this.SalesEntities,
                        ExchangeValue = ExchangeValue,
                        CustomerCurrencyCode = CustomerCurrencyCode,
                        IsForeign = isForeign,
                        SelectedDepartment = SelectedDepartment,
                        IsISTerm = _isISTerm,
                        Notes = Notes,
                        IsFixDocNumber = _isFixDocNumber,
                        Required = RequiredDatePicker,
                        SoldTo = CustDesc,
                        ShipTo = ShipDescription,
                        Reference = Reference ?? string.Empty,
                        DiscountPercentage = DiscountPercent,
                        DeliveryCost = DeliveryCost,
                        ExistingSoNumber = _existingSoNumber,
                        SoNumberInv = _soNumberInv,
                        SelectedPaymentIndex = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault(),
                        SelectedPayment = SelectedPayment,
                        Term = SelectedTerms,
                        Field1 = OptionalField0 ?? string.Empty,
                        Field2 = OptionalField1 ?? string.Empty,
                        Field3 = OptionalField2 ?? string.Empty,
                        Field4 = OptionalField3 ?? string.Empty,
                        Field5 = OptionalField4 ?? string.Empty,
                        Field6 = OptionalField5 ?? string.Empty,
                        Field7 = OptionalField6 ?? string.Empty,
                        Field8 = OptionalField7 ?? string.Empty,
                        Field9 = OptionalField8 ?? string.Empty,
                        Field10 = OptionalField9 ?? string.Empty,
                        Field11 = OptionalField10 ?? string.Empty,
                        Field12 = OptionalField11 ?? string.Empty,
                        SubFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode),
                        DiscountFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode),
                        VATFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode),
                        TotalFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode),
                        DeliveryCostFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode),
                        Field13 = OptionalField12, //optional field 13,
                        Field14 = OptionalField13, //optional field 14                       
                        IsSalesFreehandQuotes = IsSalesFreeHandQuotes,// freehand quote,
                        SalesFQDocNumber = SalesFQDocNumber, // freehand for copy SO,
                        SelectedStatusType = SelectedStatusType,// properties for estimate and order
                        IsBookmarkChecked = IsBookmarkChecked,
                        IsBookmarkChkVisible = IsBookMarkChkVisible,
                        SelectedCreditNote = SelectedCreditNote,// properties for credit status
                        IsRepairChecked = IsRepairChecked,// properties for estimate and order
                        IsDeliveryMethodVisible = IsDeliveryMethodVisible,// properties for estimate and order
                        SelectedDeliveryMethod = SelectedDeliveryMethod,// properties for estimate and order
                        IsActivateProcessingDoc = DefaultOptions.ActivateProcessingDocument,
                        IsConvertingDA = IsConvertingDA,
                        SelectedRevisionNumber = SelectedRevisionNumber,
                        TransactionType = (byte)_transactionType,
                        NextCNNumber = _nextCNNumber,
                        CNNumber = HelperClasses.CommonProperties.PL_oCurrentUser.CNNumber, //this will get the default user cn doc number
                        CreditNote = SystemVariables.CreditNote,
                        Title = Title,
                        DocumentType = DocumentType,
                        NextSONumber = _nextSONumber,
                        NextLBNumber = _nextLBNumber,
                        SONumber = HelperClasses.CommonProperties.PL_oCurrentUser.SONumber,
                        LBNumber = HelperClasses.CommonProperties.PL_oCurrentUser.LBNumber,
                        NextCRNumber = _nextCRNumber,
                        NextQuoteNumber = _nextQuoteNumber,
                        CreditRequest = SystemVariables.CreditRequest,
                        QuoteNumber = HelperClasses.CommonProperties.PL_oCurrentUser.QuoteNumber, //this will get the default user quote doc number
                        CRNumber = HelperClasses.CommonProperties.PL_oCurrentUser.CRNumber, //this will get the default user credit request doc number
                        DimensionsList = DimensionsList,
                        SelectedSalesPerson = SelectedSalesPerson, // sales person idaccount
                        ExistingQuoteNumber = _existingQuoteNumber,
                        CurrentUserRCNumber = HelperClasses.CommonProperties.PL_oCurrentUser.RCNumber,
                        IsERPAR = _getERPList?.ERPAR ?? false,
                        IsAutoApplyCreditNotes = SystemVariables.PL_AutoApplyCreditNotes,
                        AuthorizeTrackingList = _authorizeTrackingList,
                        IsActivateERPIntegration = _getERPList?.ActivateERPIntegration ?? false,
                        NextInvoiceNumber = _nextInvoiceNumber,
                        REName = _reName,
                        OptionalFieldsValue = GetOptionalFieldsValue(),
                        TempGuid = this._tempGuid,
                        PODGuid = this._pODGuid,
                        ProfitCenterUID = this._profitCenterUID,
                        DeleteSOLinesToBeCancelledList = this._lstDeleteSOLinesToBeCancelled,
                        DueDate = this._dueDate,
                        InvNumber = HelperClasses.CommonProperties.PL_oCurrentUser.InvNumber, //this will get the default user description of invoice doc number
                        IsAdjusting = IsAdjusting,
                        IsBookMarkChkVisible = IsBookMarkChkVisible,
                        IsCreditRequestConvert = this._isCreditRequestConvert,
                        IsCustomerChanged = this._isCustomerChanged,
                        IsDTLinesChanged = _isDTLinesChanged,
                        IsMultipleDA = this.IsMultipleDA,
                        IsProfitCenterAutoAssign = this._isProfitCenterAutoAssign,
                        IsSPLineLevel = this.IsSPLineLevel,
                        OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment(),
                        VATNoText = this.VATNoText,
                        TotalVolWeight = this.Volumetric,
                        TotalWeight = this.Weight,
                        SelectedDepartmentIndex = DepartmentList != null ? DepartmentList.IndexOf(SelectedDepartment) : 0,
                        ListInvBinExtRowid = this._listInvBinExtRowid,
                        IsPODRequired = this.IsPODRequired
                    };

                    // Without a split-payment view model, the split-payment fields keep the
                    // entity's defaults.
                    if (_splitPaymentsViewModel != null)
                    {
                        entity.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                        entity.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                        entity.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                        entity.SplitPaymentChangeAmountFormatted = HelperClasses.CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);
                        entity.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                    }
                    // Both receipt-number variants are sent. RecNum carries the value from the
                    // branch above, or an empty string when that branch was skipped.
                    entity.NextDocNumberReceipts = GetNextDocNumberReceipts(1).Result;
                    entity.NextDocNumberReceipts1 = GetNextDocNumberReceipts(0).Result;
                    entity.RecNum = recNum;
                    entity.NextRCNumber = this._nextRCNumber;
                    entity.IsDuplicateReceiptNumber = this._isDuplicateReceiptNumber;
                    entity.IsWorkshop = this.IsWorkshop;
                    // No EFD invoice data is sent from this path.
                    entity.EFDInvoiceEntity = null;
                    // The order number is sent only when the screen requires it; otherwise it is
                    // empty.
                    entity.LPO = IsOrderNumberRequired ? LPO : string.Empty;
                    entity.FEFTPaymentList = ProcessPayment();

                    // For Zambian ESD, the helper shares the same SalesEntities list and gets a
                    // fresh tender type. A COD customer with split-payment on COD enabled, or the
                    // split-payment option itself, leaves the drawer blank and the tender name
                    // unset. Any other payment names the tender after SelectedPayment.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        FillDataInZambiaCountryTransactionHelperEntity();
                        ZambiaCountryTransactionHelperEntity.SalesEntities = entity.SalesEntities;
                        ZambiaCountryTransactionHelperEntity.SelectedTenderType = new TenderTypesEntity();
                        if ((DefaultOptions.ARSplitPmtOnCOD && _isCODCustomer == true) || SelectedPayment == SystemVariables.SplitPayment)
                        {
                            ZambiaCountryTransactionHelperEntity.posDrawer = "";
                        }
                        else
                        {
                            ZambiaCountryTransactionHelperEntity.SelectedTenderType.Name = SelectedPayment;
                        }
                        entity.ZambiaCountryTransactionHelperEntity = ZambiaCountryTransactionHelperEntity;
                    }
                    else
                    {
                        entity.ZambiaCountryTransactionHelperEntity = null;
                    }

                    // ESDCountry holds one value, so at most one of the Zambian and Kenyan helpers
                    // is filled; the other is sent as null.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                    {
                        FillDataInKenyaCountryTransactionHelperEntity();
                        entity.KenyaCountryTransactionHelperEntity = KenyaCountryTransactionHelperEntity;
                    }
                    else
                    {
                        entity.KenyaCountryTransactionHelperEntity = null;
                    }

                    // The wait cursor is reset in the finally below on every path through the
                    // inner try.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                    // The sales-person column visibility travels as a separate argument, not on
                    // the entity.
                    spEntity = await _salesDB.ProcessInvoice(entity, IsVisibleGridColSalesPerson);

                    // Non-empty values of optional fields 1 to 12 are added to the FieldDataList
                    // entry at the same index, so FieldDataList needs at least 12 entries. This
                    // runs before ExceptionData is checked, so values are recorded even when the
                    // data layer reports a failure.
                    string[] fieldDataArrForEsclavo = new string[] { OptionalField0, OptionalField1, OptionalField2, OptionalField3, OptionalField4,
                        OptionalField5, OptionalField6, OptionalField7, OptionalField8, OptionalField9, OptionalField10, OptionalField11 };
                    for (var i = 0; i < fieldDataArrForEsclavo.Length; i++)
                    {
                        if (!string.IsNullOrEmpty(fieldDataArrForEsclavo[i]))
                        {
                            FieldDataList[i].Add(fieldDataArrForEsclavo[i]);
                        }
                    }

                    // The freehand-quote mode is switched off once the document has been posted.
                    if (IsSalesFreeHandQuotes)
                    {
                        IsSalesFreeHandQuotes = false;
                    }


                    // A total of zero or more advances the invoice counter, and a negative total
                    // advances the credit-note counter. For example, a total of -50 adds 1 to both
                    // credit-note values. The field copies below then replace the local counters
                    // with spEntity's, so spEntity's incremented value is the one kept.
                    if (Total >= 0)
                    {
                        _nextInvoiceNumber += 1;
                        spEntity.NextInvoiceNumber += 1;
                    }
                    else
                    {
                        _nextCNNumber += 1;
                        spEntity.NextCNNumber += 1;
                    }


                    // Screen state is taken from the returned entity before ExceptionData is
                    // checked, so the screen reflects the returned state even on a reported
                    // failure.
                    this.SalesEntities = spEntity.SalesEntities;
                    _cookie = spEntity.Cookie;
                    this.DocNumber = spEntity.DocumentNumber;
                    _existingDANumber = spEntity.ExistingDANumber;
                    _tempGuid = spEntity.TempGuid;
                    _existingSOSQNumber = spEntity.ExistingSOSQNumber;
                    this.Notes = spEntity.Notes;
                    DiscountPercent = spEntity.DiscountPercentage;
                    this.MatrixSubTotal = spEntity.MatrixSubTotal;
                    _matrixSubTotalTag = spEntity.MatrixSubTotalTag;
                    this.SubTotal = spEntity.SubTotal;
                    Discount = spEntity.DiscountAmount;
                    Weight = spEntity.TotalWeight;
                    Volumetric = spEntity.TotalVolWeight;
                    DiscountVAT = spEntity.DiscountVAT;
                    DeliveryCost = spEntity.DeliveryCost;
                    VAT = spEntity.VAT;
                    IsBookMarkChkVisible = spEntity.IsBookMarkChkVisible;
                    IsCreditNoteEnabled = spEntity.IsCreditNoteEnabled;
                    IsCreditNoteReasonVisible = spEntity.IsCreditNoteReasonVisible;
                    SelectedCreditNote = spEntity.SelectedCreditNote;
                    bool isMaintainCenters = spEntity.IsMaintainCenters;
                    _nextInvoiceNumber = spEntity.NextInvoiceNumber;
                    _nextSONumber = spEntity.NextSONumber;
                    _nextLBNumber = spEntity.NextLBNumber;
                    _nextQuoteNumber = spEntity.NextQuoteNumber;
                    _nextCNNumber = spEntity.NextCNNumber;
                    _nextCRNumber = spEntity.NextCRNumber;
                    _nextRCNumber = spEntity.NextRCNumber;
                    recNum = spEntity.RecNum;
                    _isDuplicateReceiptNumber = spEntity.IsDuplicateReceiptNumber;

                    // The data layer reports a failure through ExceptionData rather than by
                    // throwing. Rethrowing it sends control to the cleanup below, and
                    // AfterProcessInvoice runs only when no failure was reported.
                    if (spEntity.ExceptionData != null)
                        throw spEntity.ExceptionData;

                    AfterProcessInvoice(spEntity);
                }
                catch (Exception ex)
                {
                    // Rebuilds DeliveryCostList from the current lines through
                    // RemoveDeliveryCostLines before the grid is cleaned.
                    DeliveryCostList = new List<DeliveryCostsEntity>(Common.Helpers.CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList()));

                    if (SalesEntities != null)
                    {
                        // Iterating from the end keeps RemoveAt from shifting lines not yet
                        // visited. For example, with delivery lines at 2 and 3, index 3 goes first
                        // and then 2; a forward pass would skip the second one.
                        for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                        {
                            try
                            {
                                // A failure on one line is swallowed so the remaining lines are
                                // still checked.
                                if (SalesEntities.ElementAt(i).IsCostDel == true)
                                {
                                    SalesEntities.RemoveAt(i);
                                }
                            }
                            catch (Exception) { }
                        }
                    }
                    
                    // The grid is checked again after removal so it is left ready for input.
                    ValidateGridAddNewIfNeeded();

                    if (ex != null)
                    {
                        // Errors are shown here after cleanup, so they never reach the outer
                        // catch.
                        ErrorDialog.ShowDialog(ex);
                    }
                }
                finally
                {
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
                }
            }
            catch (Exception ex)
            {
                // Catches failures raised before the inner try, such as the item-details step,
                // numbering, the credit-note check, or adding delivery and discount lines, and
                // shows them without delivery-line cleanup.
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
