/*
 * Turns the sales entry on screen into a posted sales document. For a direct invoice it first
 * opens the item details dialog. It then adds delivery cost and discount lines, fetches fresh
 * document and receipt numbers where needed, and copies the view model's state into one
 * SalesHelperEntity. GL linked accounts, per-line tax and matrix totals, payment details and
 * country helper data are added to that entity, which goes to _salesDB.ProcessInvoiceConvert; the
 * returned values are copied back into the view model. Errors, including one handed back in
 * ExceptionData, end in an error dialog and are not passed to the caller.
 */
#pragma warning restore 436
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.Report.CS;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Threading;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// The method returns without posting when the direct-invoice item details step reports
        /// false or throws. In every other failure an error dialog is shown and the returned task
        /// still completes normally, so callers cannot tell success from failure through the task.
        /// </summary>
        public async System.Threading.Tasks.Task AcceptSalesEntry()
        {
            string _recNum;
            try
            {
                // Drops any item details view model left from an earlier accept, before the
                // direct-invoice dialog may be opened below.
                _salesInvoiceItemDetailsViewModel = null;

                // This step has its own try so that a failure here shows the dialog with false and
                // returns before any delivery cost or discount lines are added, leaving
                // SalesEntities untouched.
                try
                {
                    if (_transactionType == ARSalesType.DirectInvoice)
                    {
                        if (!await OpenSalesInvoiceItemDetails())
                        {
                            return;
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }

                // When converting, DocNumber is refreshed before anything else. The block further
                // down may fetch it again after reloading the next-number counters, replacing this
                // value.
                if (IsConvertingDA)
                {
                    DocNumber = await GetNextDocNumber(0);
                }

                // _recNum stays empty unless the receipt branch below assigns a number, so sales
                // that need no receipt pass an empty RecNum to the data layer.
                _recNum = string.Empty;
                var ctrExchange = false;
                // The sale counts as foreign only when multicurrency is on and String.Compare
                // finds the customer's currency code different from the home code. For example, a
                // customer billed in the home currency keeps ctrExchange false even with
                // multicurrency enabled.
                if (SystemVariables.PL_MulticurrencyEnabled && String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                {
                    ctrExchange = true;
                }

                SalesHelperEntity argSales = null;

                // Everything up to posting sits in one try so that any failure, including one
                // reported back through ExceptionData, reaches the catch that strips delivery cost
                // lines and revalidates the grid before showing the error.
                try
                {
                    // Delivery costs are added before any data is collected, so the totals and the
                    // per-line loop below see them. If posting fails, the catch below rebuilds
                    // DeliveryCostList and removes lines flagged IsCostDel.
                    DeliveryCostsAdd();

                    // A discount line is saved only for a non-zero percentage. A DiscountPercent
                    // of 0 adds no line at all.
                    if (DiscountPercent != 0)
                    {
                        SaveDiscountLine();
                    }

                    if (!_isFixDocNumber && IsConvertingDA)
                    {
                        // Getting new document number when Converting a document and Fix Document Number parameter is OFF.
                        var nextDocNumbersSales = await _salesDB.GetNextDocNumbersSales();
                        // All six next-number counters are reloaded from one read. The values
                        // later sent in argSales, such as NextInvoiceNumber, NextSONumber and
                        // NextCRNumber, therefore all come from the same snapshot.
                        _nextInvoiceNumber = nextDocNumbersSales.InvNumber;
                        _nextSONumber = nextDocNumbersSales.SONumber;
                        _nextLBNumber = nextDocNumbersSales.LBNumber;
                        _nextQuoteNumber = nextDocNumbersSales.QuoteNumber;
                        _nextCNNumber = nextDocNumbersSales.CNNumber;
                        _nextCRNumber = nextDocNumbersSales.CRNumber;
                        // DocNumber is recomputed after the counters change, replacing the value
                        // taken at the start of the method.
                        DocNumber = await GetNextDocNumber(0);
                    }

                    // A receipt number is needed when the sale is not on account, when _isISTerm
                    // is set, or when the credit button is selected with auto-apply credit notes
                    // on. For example, an on-account sale with none of these flags skips this
                    // block and keeps _recNum empty.
                    if (!_isOnAccount || _isISTerm || (_isCreditBtnSelected && SystemVariables.PL_AutoApplyCreditNotes && !_isISTerm))
                    {
                        var nextDocNumbersSales = await _salesDB.GetNextDocNumbersSales();
                        _nextRCNumber = nextDocNumbersSales.RCNumber;
                        // Only RCNumber is taken from this read. The receipt number is then built
                        // by GetNextDocNumberReceipts(0), waited on through Result.
                        _recNum = GetNextDocNumberReceipts(0).Result;
                    }

                    // The snapshot of screen state is built before the GL, tax and payment data
                    // are attached below. SelectedPaymentIndex is the DisplayOrder of the first
                    // PaymentList entry whose Name equals SelectedPayment, or 0 when none matches.
                    // SelectedDepartmentIndex is -1 when the department is not in the list and 0
                    // when there is no list. The ERP flags default to false when _getERPList is
                    // null. OptionalField0 to OptionalField11 become Field1 to Field12 with null
                    // turned into empty.
                    argSales = new SalesHelperEntity
                    {
                        IsForeign = ctrExchange,
                        IsConvertingDA = IsConvertingDA,
                        IsMultipleDA = IsMultipleDA,
                        ExistingDANumber = _existingDANumber,
                        JournalDate = DocumentDate,
                        CustomerCurrencyCode = CustomerCurrencyCode,
                        ExchangeValue = ExchangeValue,
                        UserName = CommonProperties.PL_oCurrentUser.UserName,
                        DocumentNumber = DocNumber,
                        Required = Convert.ToDateTime(RequiredDatePicker),
                        SoldTo = CustDesc,
                        ShipTo = ShipDescription,
                        Reference = Reference ?? string.Empty,
                        DiscountPercentage = DiscountPercent,
                        SubTotal = SubTotal,
                        DiscountAmount = Discount,
                        VAT = VAT,
                        Total = Total,
                        DeliveryCost = DeliveryCost,
                        IsSoToInvoice = IsSoToInvoice,
                        ExistingSoNumber = _existingSoNumber,
                        IsSoNumberInv = _isSoNumberInv,
                        SoNumberInv = _soNumberInv,
                        SelectedPaymentIndex = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault(),
                        IsOnAccount = _isOnAccount,
                        SelectedPayment = SelectedPayment,
                        IsISTerm = _isISTerm,
                        AccountNumber = AccountNumber,
                        SelectedSalesPerson = SelectedSalesPerson,
                        AdditionalInfo = AdditionalInfo,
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
                        SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.SubTotal, this.CustomerCurrencyCode),
                        DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.Discount, this.CustomerCurrencyCode),
                        VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.VAT, this.CustomerCurrencyCode),
                        TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.Total, this.CustomerCurrencyCode),
                        DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.DeliveryCost, this.CustomerCurrencyCode),
                        Field13 = OptionalField12,
                        Field14 = OptionalField13,
                        IsSalesFreehandQuotes = IsSalesFreeHandQuotes,
                        SalesFQDocNumber = SalesFQDocNumber,
                        SelectedStatusType = SelectedStatusType,
                        SelectedCreditNote = SelectedCreditNote,
                        IsBookmarkChkVisible = IsBookMarkChkVisible,
                        IsBookmarkChecked = IsBookmarkChecked,
                        VATNoText = VATNoText,
                        IsDeliveryMethodVisible = IsDeliveryMethodVisible,
                        SelectedDeliveryMethod = SelectedDeliveryMethod,
                        IsActivateProcessingDoc = DefaultOptions.ActivateProcessingDocument,
                        IsSplitPmtUsed = IsSplitPmtUsed,
                        TaxNotSetup = TaxCodes.TaxNotSetup,
                        IsSPLineLevel = _isSPLineLevel,
                        PL_VoucherIntegrationDisabled = SystemVariables.PL_VoucherIntegrationDisabled,
                        Cookie = _cookie,
                        Provider = _provider,
                        AirInfo = _airInfo,
                        TransactionType = (byte)_transactionType,
                        SerialNumberAdjusts = _serialNumberAdjusts,
                        DimensionsList = DimensionsList,
                        IsCreditBtnSelected = _isCreditBtnSelected,
                        IsAutoApplyCreditNotes = SystemVariables.PL_AutoApplyCreditNotes,
                        IsActivateERPIntegration = _getERPList != null ? _getERPList.ActivateERPIntegration : false,
                        IsERPAR = _getERPList != null ? _getERPList.ERPAR : false,
                        CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber,
                        IsQuoteToInvoice = IsQuoteToInvoice,
                        ExistingQuoteNumber = _existingQuoteNumber,
                        DeleteSOLinesToBeCancelledList = _lstDeleteSOLinesToBeCancelled,
                        AuthorizeTrackingList = _authorizeTrackingList,
                        REName = _reName,
                        NextCNNumber = _nextCNNumber,
                        NextInvoiceNumber = _nextInvoiceNumber,
                        Notes = Notes,
                        SelectedDepartment = SelectedDepartment,
                        SelectedDepartmentIndex = DepartmentList != null ? DepartmentList.IndexOf(SelectedDepartment) : 0,
                        SelectedRevisionNumber = SelectedRevisionNumber,
                        IsFixDocNumber = _isFixDocNumber,
                        IsCreditRequestConvert = _isCreditRequestConvert,
                        InvNumber = CommonProperties.PL_oCurrentUser.InvNumber,
                        SONumber = CommonProperties.PL_oCurrentUser.SONumber,
                        LBNumber = CommonProperties.PL_oCurrentUser.LBNumber,
                        DocumentType = DocumentType,
                        Title = _title,
                        NextSONumber = _nextSONumber,
                        NextLBNumber = _nextLBNumber,
                        CNNumber = CommonProperties.PL_oCurrentUser.CNNumber,
                        CreditNote = SystemVariables.CreditNote,
                        CreditRequest = SystemVariables.CreditRequest,
                        NextCRNumber = _nextCRNumber,
                        CRNumber = CommonProperties.PL_oCurrentUser.CRNumber,
                        NextQuoteNumber = _nextQuoteNumber,
                        QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber,
                        IsAdjustingInv = IsAdjustingInv,
                        CustName = CustName,
                        PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock,
                        TotalMarginPercentage = TotalMarginPercentage,
                        TaxCode = TaxCodes,
                        PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled,
                        CustomerExemptions = CustomerExemptions,
                        PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount,
                        IsPODRequired = IsPODRequired
                    };//first object ends here

                    // Split payment data is filled only when a split payment view model exists;
                    // otherwise these argSales members keep their defaults. The change amount is
                    // formatted in the customer's currency, like the other formatted totals.
                    if (_splitPaymentsViewModel != null)
                    {
                        argSales.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                        argSales.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                        argSales.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                        argSales.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, this.CustomerCurrencyCode);
                        argSales.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                    }

                    // Looks up an invoice already stored under DocNumber. The result both picks
                    // the date for linkedAccIV and is passed on as InvoiceData.
                    var invoiceDocExisting = await _salesDB.GetInvoiceDoc(DocNumber);
                    LinkedAccount linkedAccIV = null;
                    // The linked-account sets are built from different dates. The document date
                    // supplies AR, deposits and the default bank. The start of the current year
                    // supplies the current-year earnings accounts.
                    var linkedAccARAdjust = new LinkedAccount(DocumentDate);
                    var linkedAccSessionDate = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                    var linkedAccSession = new LinkedAccount(mSysVariables.dteSessionDate);
                    // When revising an invoice, use linked account according to orig. journal date (to avoid moving amounts to another C.Y).
                    if (invoiceDocExisting != null)
                        linkedAccIV =
                            new LinkedAccount(invoiceDocExisting
                                .JournalDate); //bug 28061, fixed by issue 33156 in Jira.
                    else
                        linkedAccIV = new LinkedAccount(DocumentDate);

                    // The initializer takes every earnings account from the year-start set. The
                    // transaction-level ones are then overridden from linkedAccIV just below.
                    var glHelperEntity = new GLEntryHelperEntity
                    {
                        CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                        InventoryFix = SystemVariables.InventoryFix,
                        CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                        LinkedAcctCY_CurrentEarnings = linkedAccSessionDate.CurrentEarnings,
                        LinkedAcctTrans_CurrentEarnings = linkedAccSessionDate.CurrentEarnings,
                        LinkedAcctCY_RetainedEarnings = linkedAccSessionDate.RetainedEarnings,

                    };
                    // The transaction-level accounts follow the invoice's date. This replaces
                    // LinkedAcctTrans_CurrentEarnings from the initializer and adds the exchange
                    // and delivery advice accounts.
                    if (linkedAccIV != null && glHelperEntity != null)
                    {
                        glHelperEntity.LinkedAcctTrans_CurrencyExchange = linkedAccIV.CurrencyExchange;
                        glHelperEntity.LinkedAcctTrans_CurrentEarnings = linkedAccIV.CurrentEarnings;
                        glHelperEntity.LinkedAcctTrans_DeliveryAdvice = linkedAccIV.DeliveryAdvice;
                    }

                    #region "PROPERTIES"
                    argSales.GLHelper = glHelperEntity;
                    argSales.GlLinkedAccountAR = linkedAccARAdjust.AR;
                    argSales.InvoiceData = invoiceDocExisting;
                    argSales.LinkedAcctDoc_Deposits = linkedAccARAdjust.Deposits;

                    var arrLines = new List<TaxLineDetail>();
                    argSales.IsMultipleSOSQ = IsMultipleSOSQ;
                    argSales.LinkedAccountSession_AcctNo = linkedAccARAdjust.DefaultBank;
                    argSales.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                    // Only tender lines with a non-zero MethodAmount are passed for the payment
                    // plan deposit, so unused tenders never reach the data layer.
                    if (_paymentPlanDepositViewModel != null)
                    {
                        argSales.OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment();
                        argSales.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                    }
                    argSales.DueDate = _dueDate;
                    argSales.RecordTag = _recordTag;
                    argSales.TotalWeight = Weight;
                    argSales.DiscountVAT = DiscountVAT;
                    argSales.IsBookMarkChkVisible = IsBookMarkChkVisible;
                    argSales.IsCreditNoteReasonVisible = IsCreditNoteReasonVisible;
                    argSales.IsCreditNoteEnabled = IsCreditNoteEnabled;

                    //Will contain information to accumulate the VAT and SubTotal details     
                    decimal mTotalSubT = 0, mTotalVAT = 0, mVatTemp = 0, mSubTotalTemp = 0;
                    // Walks every grid line to build the totals used for trade discounts. mVatTemp
                    // sums tax over all taxed lines, including delivery cost lines. When
                    // _isMatrixType is set, mTotalSubT and mTotalVAT take only lines whose part
                    // number the trade discounts include. mSubTotalTemp is overwritten, not
                    // summed: with lines of 100 and 50 followed by a delivery cost line, it ends
                    // at 50.
                    foreach (var i in SalesEntities)
                    {
                        // The cast runs for every line. A null TaxObject gives a null mTaxObj,
                        // which is only used in the taxed branch.
                        var mTaxObj = (clTaxLine)i.TaxObject;

                        // The tax object supplies the amounts only when tax is set up and the line
                        // has one. Otherwise the line's raw Amount is used and no VAT is counted
                        // for it.
                        if (!TaxCodes.TaxNotSetup && i.TaxObject != null)
                        {
                            if (!i.IsCostDel)
                            {
                                mSubTotalTemp = mTaxObj.ReturnSubTotal();
                            }
                            mVatTemp += mTaxObj.ReturnTotalTax();

                            #region "QTE 30490 - 05/03/2010"
                            if (_isMatrixType && _tradeDiscounts.PartNumberIncluded(i.Number))
                            {
                                mTotalSubT += mTaxObj.ReturnSubTotal();
                                mTotalVAT += mTaxObj.ReturnTotalTax();
                            }
                            #endregion
                        }
                        else
                        {
                            if (!i.IsCostDel)
                            {
                                mSubTotalTemp = i.Amount;
                            }

                            if (_isMatrixType)
                            {
                                // In the untaxed branch a line's Amount is added to the matrix
                                // total only when its part is included.
                                if (_tradeDiscounts.PartNumberIncluded(i.Number))
                                    mTotalSubT += i.Amount;
                            }
                        }
                    }

                    argSales.MatrixTotal = mTotalSubT;
                    argSales.MatrixVAT = mTotalVAT;
                    argSales.VatTemp = mVatTemp;
                    argSales.SubTotalTemp = mSubTotalTemp;

                    // For matrix pricing with a record tag other than the system one, the discount
                    // percentage is looked up from either the matrix total or the subtotal,
                    // depending on ApplyDiscount. Other sales leave DiscountTempPerc unset.
                    if (_isMatrixType)
                    {
                        if (_recordTag != SystemVariables.RecordTag)
                        {
                            // IsApplyDiscount receives the method itself, not its result. It is
                            // invoked on the next line, and the data layer receives the same
                            // delegate.
                            argSales.IsApplyDiscount = _tradeDiscounts.ApplyDiscount;
                            if (argSales.IsApplyDiscount())
                            {
                                // For example, with included parts totalling 500 in MatrixTotal,
                                // the allowed percentage is looked up for 500 rather than for
                                // SubTotalTemp.
                                argSales.DiscountTempPerc = _tradeDiscounts.TradeDiscountAllowed(argSales.MatrixTotal);
                            }
                            else
                            {
                                argSales.DiscountTempPerc = _tradeDiscounts.TradeDiscountAllowed(argSales.SubTotalTemp);
                            }
                        }
                    }

                    argSales.MatrixSubTotal = MatrixSubTotal;
                    argSales.MatrixSubTotalTag = _matrixSubTotalTag;
                    argSales.SalesEntities = SalesEntities;
                    argSales.TempGuid = _tempGuid;
                    argSales.PODGuid = _pODGuid;
                    argSales.OptionalFieldsValue = GetOptionalFieldsValue();
                    argSales.IsProfitCenterAutoAssign = this._isProfitCenterAutoAssign;
                    argSales.ProfitCenterUID = this._profitCenterUID;
                    argSales.ListInvBinExtRowid = _listInvBinExtRowid;
                    #endregion


                    #region "NEXT DOCUMENT NUMBER SETTINGS"
                    // Two receipt numbers are computed, with arguments 1 and 0. Both are passed
                    // along with _recNum, which is the number chosen earlier or empty.
                    argSales.NextDocNumberReceipts = GetNextDocNumberReceipts(1).Result;
                    argSales.NextDocNumberReceipts1 = GetNextDocNumberReceipts(0).Result;
                    argSales.RecNum = _recNum;

                    argSales.NextRCNumber = _nextRCNumber;
                    argSales.IsDuplicateReceiptNumber = _isDuplicateReceiptNumber;
                    #endregion

                    argSales.FEFTPaymentList = ProcessPayment();

                    string _invNo = "";
                    // ReturnInvoiceNo is PickedDocumentNumber only for a negative total when not
                    // converting. For example, a Total of -20 with _isConverting false passes the
                    // picked number, while any non-negative total passes an empty string.
                    argSales.ReturnInvoiceNo = (_isConverting == false && Total < 0) ? PickedDocumentNumber : _invNo;

                    #region ZAMBIA COUNTRY TRANSACTION

                    // Zambia data is attached only when ESD is enabled and its country setting
                    // equals the enum name. Every other case sets the entity to null, so no helper
                    // from an earlier sale is sent.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        FillDataInZambiaCountryTransactionHelperEntity();

                        ZambiaCountryTransactionHelperEntity.SalesEntities = argSales.SalesEntities;
                        // A new empty tender type is set on each accept. Its Name is filled only
                        // when the payment is not split.
                        ZambiaCountryTransactionHelperEntity.SelectedTenderType = new TenderTypesEntity();
                        //In case of COD and split payment is selected then posdrawer will be BLANK ""
                        if ((DefaultOptions.ARSplitPmtOnCOD &&_isCODCustomer==true) || SelectedPayment == SystemVariables.SplitPayment)
                        {
                            ZambiaCountryTransactionHelperEntity.posDrawer = "";
                        }
                        else
                        {
                            ZambiaCountryTransactionHelperEntity.SelectedTenderType.Name = SelectedPayment;
                        }
                        argSales.ZambiaCountryTransactionHelperEntity = ZambiaCountryTransactionHelperEntity;

                    }
                    else
                    {
                        argSales.ZambiaCountryTransactionHelperEntity = null;
                    }

                    #endregion

                    #region KENYA COUNTRY TRANSACTION

                    // The Kenya helper follows the same rule. It is filled and attached only for
                    // the matching ESD country and is otherwise set to null.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                    {
                        FillDataInKenyaCountryTransactionHelperEntity();
                        argSales.KenyaCountryTransactionHelperEntity = KenyaCountryTransactionHelperEntity;
                    }
                    else
                    {
                        argSales.KenyaCountryTransactionHelperEntity = null;
                    }

                    #endregion


                    #region UGANDA COUNTRY TRANSACTION

                    // Uganda gets only a flag. No helper entity is filled for it here.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString())
                    {
                        argSales.IsUgandaCountryTransaction = true;
                    }
                    else
                    {
                        argSales.IsUgandaCountryTransaction = false;
                    }

                    #endregion

                    // The data layer posts the document and returns the entity with updated
                    // numbers, totals and any captured exception. argSales is reassigned so
                    // everything below reads the returned values.
                    argSales = await this._salesDB.ProcessInvoiceConvert(argSales);

                    // The local invoice or credit note counter is bumped by the sign of Total. The
                    // copy-back below then overwrites _nextInvoiceNumber and _nextCNNumber from
                    // argSales, so the returned values are what remain.
                    if (this.Total >= 0)
                    {
                        _nextInvoiceNumber += 1;
                    }
                    else
                    {
                        _nextCNNumber += 1;
                    }

                    #region "AfterProcessInvoice"
                    // Copy-back happens before ExceptionData is checked. A failed posting
                    // therefore still updates the grid lines, totals, cookie and counters from
                    // what the data layer returned.
                    SalesEntities = argSales.SalesEntities;
                    _cookie = argSales.Cookie;
                    DocNumber = argSales.DocumentNumber;

                    _existingDANumber = argSales.ExistingDANumber;
                    _tempGuid = argSales.TempGuid;
                    _existingSOSQNumber = argSales.ExistingSOSQNumber;
                    Notes = argSales.Notes;
                    DiscountPercent = argSales.DiscountPercentage;
                    MatrixSubTotal = argSales.MatrixSubTotal;
                    _matrixSubTotalTag = argSales.MatrixSubTotalTag;
                    SubTotal = argSales.SubTotal;
                    Discount = argSales.DiscountAmount;
                    Weight = argSales.TotalWeight;
                    Volumetric = argSales.TotalVolWeight;
                    DiscountVAT = argSales.DiscountVAT;
                    DeliveryCost = argSales.DeliveryCost;
                    VAT = argSales.VAT;
                    IsBookMarkChkVisible = argSales.IsBookMarkChkVisible;
                    IsCreditNoteEnabled = argSales.IsCreditNoteEnabled;
                    IsCreditNoteReasonVisible = argSales.IsCreditNoteReasonVisible;

                    SelectedCreditNote = argSales.SelectedCreditNote;
                    var _maintainCenters = argSales.IsMaintainCenters;

                    _nextInvoiceNumber = argSales.NextInvoiceNumber;
                    _nextSONumber = argSales.NextSONumber;
                    _nextLBNumber = argSales.NextLBNumber;
                    _nextQuoteNumber = argSales.NextQuoteNumber;
                    _nextCNNumber = argSales.NextCNNumber;
                    _nextCRNumber = argSales.NextCRNumber;
                    _nextRCNumber = argSales.NextRCNumber;
                    _recNum = argSales.RecNum;
                    _isDuplicateReceiptNumber = argSales.IsDuplicateReceiptNumber;
                    #endregion

                    // A failure the data layer reports instead of throwing is rethrown here so it
                    // reaches the catch below. AfterProcessInvoice therefore runs only after a
                    // successful posting.
                    if (argSales.ExceptionData != null)
                    {
                        throw argSales.ExceptionData;
                    }

                    AfterProcessInvoice(argSales, true);
                    argSales = null;
                }
                catch (Exception exc)
                {
                    // DeliveryCostList is rebuilt from what RemoveDeliveryCostLines returns for a
                    // copy of the grid lines. This happens before those lines are removed from
                    // SalesEntities.
                    DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), false));
                    if (SalesEntities != null)
                    {
                        // Rows are walked from the end so RemoveAt does not shift rows still to be
                        // visited. For example, removing row 3 of 5 leaves rows 0 to 2 in place
                        // for the next steps. A failure on one row is ignored so the remaining
                        // rows are still checked.
                        for (int row = SalesEntities.Count() - 1; row >= 0; row--)
                        {
                            try
                            {
                                if (SalesEntities.ElementAt(row).IsCostDel)
                                {
                                    SalesEntities.RemoveAt(row);
                                }
                            }
                            catch (Exception)
                            {
                                // ignored
                            }
                        }
                    }

                    // The grid is revalidated after the removal and before the error dialog, so
                    // the user returns to a grid without the delivery cost lines.
                    ValidateGridAddNewIfNeeded(false, false, false, true);

                    ErrorDialog.ShowDialog(exc);
                }

                // _recNum is reset after a successful posting or a handled posting failure. The
                // early returns from the item details step skip this reset.
                _recNum = null;
            }
            catch (Exception ex)
            {
                // The outer handler catches failures outside the inner try, such as the early
                // document number fetch when converting. It also catches anything thrown from
                // inside the inner catch, showing it with the same dialog call used for the item
                // details failure.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
