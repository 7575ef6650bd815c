/*
 * Declares the callback signatures the sales invoice view model works with, and converts the
 * current document into an invoice when IsConvertingDA is set. ProcessInvoiceConvert copies the
 * view model's header fields, payment data, general-ledger linked accounts and recomputed line
 * totals into one SalesHelperEntity. It passes that entity to _salesDB.ProcessInvoiceConvert, then
 * copies the returned values back onto the view model and the next-number counters. If the data
 * layer reports an error, or any step fails, it strips delivery-cost lines from the grid,
 * re-validates the grid and shows the error in a dialog instead of letting it escape.
 */
using DevExpress.Mvvm.POCO;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region DELEGATES
        /// <summary>
        /// Callback signatures, most of them named for opening a form. The ones that return bool
        /// let the calling code branch on the outcome, and the ones that take a view model or list
        /// hand that object to the form.
        /// </summary>
        public delegate void DlgtCloseForm();
        public delegate void DlgtEnableNotes(bool isEnable);
        /// <summary>
        /// Takes a row index and a field name, so a callback can address one grid cell, for example
        /// row 3 of a quantity column.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate void DlgtGetIndexOfCell();
        public delegate bool DlgtGridLastRowFocus();
        public delegate void DlgtHideSalesGridRow();
        public delegate void DlgtOpenAccountBalance(string customerName);
        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);
        /// <summary>
        /// Unlike the void form-opening signatures, this one returns bool, so code that invokes it
        /// can stop or continue on the result.
        /// </summary>
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate void DlgtOpenAvailableCreditCommand(CreditInfoViewModel creditInfoViewMode);
        public delegate bool DlgtOpenBackOrderForm(BackOrdersViewModel backOrdersViewModel);
        public delegate bool DlgtOpenBuyoutCostForm();
        /// <summary>
        /// Takes an amount together with an IP address and port number, so one call carries both
        /// the value and a network endpoint.
        /// </summary>
        public delegate bool DlgtOpenCashBankForm(decimal amount, string IPAddress, int portNumber);
        public delegate bool DlgtOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel);
        public delegate void DlgtOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel);
        public delegate bool DlgtOpenCustomerPickerForm();
        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);
        public delegate bool DlgtOpenDocumentRefChangeForm(DocumentReferenceChangeViewModel documentReferenceChangeViewModel);

        public delegate void DlgtOpenExtendedDescription(int row);
        /// <summary>
        /// Takes a FileBrowserTransactionTypes value and a temporary GUID string; the same kind of
        /// GUID string is carried through the conversion below as TempGuid.
        /// </summary>
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);
        public delegate void DlgtOpenFormsSetupForm();
        public delegate void DlgtOpenGoogleMapForm();
        public delegate void DlgtOpenImagesForm(string partNumber);
        public delegate void DlgtOpenImportForm();
        public delegate bool DlgtOpenInvItemContainers(List<InvItemContainersEntity> containerList);
        public delegate void DlgtOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel);
        /// <summary>
        /// Besides the row and part number, takes a flag for showing only warehouses and an int
        /// type code, all chosen by the caller.
        /// </summary>
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);
        public delegate bool DlgtOpenInventoryUpsellForm();
        public delegate bool DlgtOpenInventoryUpsellsForm(InvUpsellItemsViewModel invUpsellItemsViewModel);
        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);
        public delegate bool DlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        /// <summary>
        /// The only signature here that takes both a view model and a separate list of grid rows,
        /// so the caller provides the data as well as the form's state.
        /// </summary>
        public delegate bool DlgtOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity);
        public delegate void DlgtOpenOrdersCommand(string customerName);
        public delegate bool DlgtOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel);
        public delegate bool DlgtOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel);
        public delegate void DlgtOpenPriceCheck(string partNumber);
        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);
        public delegate bool DlgtOpenPurchasesCopySO(PurchasesCopySOViewModel purchaseViewModel);
        public delegate void DlgtOpenQuotesCommand(string customerName);
        public delegate void DlgtOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel);
        public delegate void DlgtOpenSalesDocInfoForm();
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);
        #endregion
        #region ConvertDeliveryAdvice
        /// <summary>
        /// Async and catches every exception itself, so an awaiting caller never sees a faulted
        /// task; failures surface only as error dialogs. All the work happens only when
        /// IsConvertingDA is true, and for an order only after OpenSalesInvoiceItemDetails returns
        /// a value other than false.
        /// </summary>
        private async Task ProcessInvoiceConvert()
        {
            // Cleared before the details step below can run, so no earlier instance carries over
            // into this conversion.
            _salesInvoiceItemDetailsViewModel = null;
            try
            {
                // The await runs only for ARSalesType.Order, because && short-circuits. An order
                // whose details step returns false falls into the empty block and nothing happens.
                // Any other transaction type goes straight to the else branch.
                if(_transactionType == ARSalesType.Order && await OpenSalesInvoiceItemDetails() == false)
                { }
                else
                {
                    // Returns before the document number or any totals change, so a call while not
                    // converting leaves the view model as it was.
                    if (IsConvertingDA == false)
                        return;

                    // A first document number. If _isFixDocNumber is false it is computed again
                    // below after the counters are reloaded, so only a fixed number keeps this
                    // value.
                    DocNumber = await GetNextDocNumber(0);

                    // True only when multicurrency is enabled and the customer's currency code
                    // differs from the home code. String.Compare here is case-sensitive, so with
                    // multicurrency off the result is false whatever the codes are.
                    bool isForeign = SystemVariables.PL_MulticurrencyEnabled && String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

                    SalesHelperEntity saleshelpEntity = null;
                    try
                    {
                        // The catch block below strips delivery-cost lines from SalesEntities, so
                        // lines of that kind do not stay in the grid after a failed conversion.
                        DeliveryCostsAdd();
                        // Exact decimal comparison: any nonzero percentage, even 0.01, saves a
                        // discount line, while zero skips it.
                        if (DiscountPercent != 0.00M)
                        {
                            SaveDiscountLine();
                        }

                        // Reloads all six next-number counters from the database and then
                        // recomputes DocNumber from them. The order matters: recomputing before
                        // the reload would use the counters held from before.
                        if (_isFixDocNumber == false && IsConvertingDA == true)
                        {
                            LastIDEntity lastids = await _salesDB.GetNextDocNumbersSales();

                            _nextInvoiceNumber = lastids.InvNumber;
                            _nextSONumber = lastids.SONumber;
                            _nextLBNumber = lastids.LBNumber;
                            _nextQuoteNumber = lastids.QuoteNumber;
                            _nextCNNumber = lastids.CNNumber;
                            _nextCRNumber = lastids.CRNumber;

                            DocNumber = await GetNextDocNumber(0);

                        } 
                        // Snapshot of the view model's header state for the data layer. Reference
                        // and OptionalField0 to OptionalField11 are turned from null into empty
                        // strings, but OptionalField12 and OptionalField13 pass through unchanged.
                        // SelectedPaymentIndex is the DisplayOrder of the first payment whose Name
                        // equals SelectedPayment, or the default value when none matches.
                        // SelectedDepartmentIndex is 0 when DepartmentList is null and -1 when the
                        // department is not in the list. All formatted amounts use the customer's
                        // currency code.
                        saleshelpEntity = new SalesHelperEntity
                        {
                            IsForeign = isForeign,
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
                            Reference = Reference == null ? string.Empty : Reference,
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
                            Field1 = OptionalField0 == null ? string.Empty : OptionalField0,
                            Field2 = OptionalField1 == null ? string.Empty : OptionalField1,
                            Field3 = OptionalField2 == null ? string.Empty : OptionalField2,
                            Field4 = OptionalField3 == null ? string.Empty : OptionalField3,
                            Field5 = OptionalField4 == null ? string.Empty : OptionalField4,
                            Field6 = OptionalField5 == null ? string.Empty : OptionalField5,
                            Field7 = OptionalField6 == null ? string.Empty : OptionalField6,
                            Field8 = OptionalField7 == null ? string.Empty : OptionalField7,
                            Field9 = OptionalField8 == null ? string.Empty : OptionalField8,
                            Field10 = OptionalField9 == null ? string.Empty : OptionalField9,
                            Field11 = OptionalField10 == null ? string.Empty : OptionalField10,
                            Field12 = OptionalField11 == null ? string.Empty : OptionalField11,
                            SubFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode),
                            DiscountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode),
                            VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode),
                            TotalFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode),
                            DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(DeliveryCost, CustomerCurrencyCode),
                            Field13 = OptionalField12,
                            Field14 = OptionalField13,
                            IsSalesFreehandQuotes = IsSalesFreeHandQuotes,
                            SalesFQDocNumber = SalesFQDocNumber,
                            SelectedStatusType = { StatusTypeCode = SelectedStatusType },
                            SelectedCreditNote = SelectedCreditNote,
                            IsBookmarkChkVisible = IsBookMarkChkVisible,
                            IsBookmarkChecked = IsBookmarkChecked,
                            IsDeliveryMethodVisible = IsDeliveryMethodVisible,
                            SelectedDeliveryMethod = SelectedDeliveryMethod,
                            IsActivateProcessingDoc = _defaultOptions.ActivateProcessingDocument,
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
                            DocumentType = DocumentType,
                            Title = _title,
                            NextSONumber = _nextSONumber,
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
                            TotalMarginPercentage = this.TotalMarginPercentage,

                            TaxCode = TaxCodes,
                            PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled,
                            CustomerExemptions = CustomerExemptions,
                            PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount,
                        };

                        // Split-payment tenders and change are filled only when a split-payment
                        // view model exists; otherwise these properties keep whatever
                        // SalesHelperEntity starts with.
                        if (_splitPaymentsViewModel != null)
                        {
                            saleshelpEntity.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                            saleshelpEntity.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                            saleshelpEntity.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                            saleshelpEntity.SplitPaymentChangeAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);
                            // Calls a method on the split-payment view model, so this total is
                            // worked out at conversion time rather than read from a stored field.
                            saleshelpEntity.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                        }

                        // The ERP flags are set only when an ERP list has been loaded.
                        if (_getERPList != null)
                        {
                            saleshelpEntity.IsActivateERPIntegration = _getERPList.ActivateERPIntegration;
                            saleshelpEntity.IsERPAR = _getERPList.ERPAR;
                        }

                        // Looks up an existing invoice document for the number just chosen. A null
                        // result is allowed and only changes which linked accounts are used below.
                        InvoiceDocEntity invoiceDocEntity = await _salesDB.GetInvoiceDoc(DocNumber);

                        // Each LinkedAccount is built from a date: the document date, the start of
                        // the current year and the session date.
                        LinkedAccount linkedAcct = null;
                        LinkedAccount linkedAcctDoc = new LinkedAccount(DocumentDate);
                        LinkedAccount linkedAcctSession = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                        LinkedAccount linkedAcctSessionDate = new LinkedAccount(mSysVariables.dteSessionDate);
                        // Both current-earnings fields start from the accounts for the start of
                        // the current year. The transaction-side value is replaced below when an
                        // existing invoice document is found.
                        GLEntryHelperEntity glHelper = new GLEntryHelperEntity
                        {
                            CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                            InventoryFix = SystemVariables.InventoryFix,
                            CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                            LinkedAcctCY_CurrentEarnings = linkedAcctSession.CurrentEarnings,
                            LinkedAcctTrans_CurrentEarnings = linkedAcctSession.CurrentEarnings,
                            LinkedAcctCY_RetainedEarnings = linkedAcctSession.RetainedEarnings
                        };

                        // For an existing document, the transaction-side currency-exchange,
                        // current-earnings and DeliveryAdvice accounts come from that document's
                        // journal date instead of the year start. Without one, currency exchange
                        // and DeliveryAdvice are not set here at all.
                        if (invoiceDocEntity != null)
                        {
                            linkedAcct = new LinkedAccount(invoiceDocEntity.JournalDate);
                            glHelper.LinkedAcctTrans_CurrencyExchange = linkedAcct.CurrencyExchange;
                            glHelper.LinkedAcctTrans_CurrentEarnings = linkedAcct.CurrentEarnings;
                            glHelper.LinkedAcctTrans_DeliveryAdvice =  linkedAcct.DeliveryAdvice;
                        }
                        saleshelpEntity.GLHelper = glHelper;
                        // The AR, deposits and default-bank accounts all come from the
                        // document-date accounts, including LinkedAccountSession_AcctNo despite
                        // its name.
                        saleshelpEntity.GlLinkedAccountAR = linkedAcctDoc.AR;
                        saleshelpEntity.InvoiceData = invoiceDocEntity;
                        saleshelpEntity.LinkedAcctDoc_Deposits = linkedAcctDoc.Deposits;
                        saleshelpEntity.IsMultipleSOSQ = this.IsMultipleSOSQ;
                        saleshelpEntity.LinkedAccountSession_AcctNo = linkedAcctDoc.DefaultBank;
                        saleshelpEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;

                        // Only tenders with a nonzero MethodAmount are passed on, so a plan with
                        // tenders of 50.00 and 0.00 sends just the one line.
                        if (_paymentPlanDepositViewModel != null)
                        {
                            saleshelpEntity.OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment();
                            saleshelpEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities
                                .Where(p => p.MethodAmount != 0.00M).ToList();
                        }
                        saleshelpEntity.DueDate = _dueDate;
                        saleshelpEntity.RecordTag = _recordTag;

                        saleshelpEntity.TotalWeight = Weight;
                        saleshelpEntity.DiscountVAT = DiscountVAT;
                        saleshelpEntity.IsBookMarkChkVisible = IsBookMarkChkVisible;
                        saleshelpEntity.IsCreditNoteReasonVisible = IsCreditNoteReasonVisible;
                        saleshelpEntity.IsCreditNoteEnabled = IsCreditNoteEnabled;

                        // Recomputes totals from the grid lines rather than trusting SubTotal and
                        // VAT. Lines flagged IsCostDel are left out of subTotalTemp but their tax
                        // still counts in vatTemp. Example: a taxed line with subtotal 100 and tax
                        // 15, plus an IsCostDel line with 20 and 3, gives subTotalTemp 100 and
                        // vatTemp 18. The matrix totals add every line whose part number the trade
                        // discounts include, whether or not it is IsCostDel.
                        decimal matrixTotal = 0, matrixVAT = 0, vatTemp = 0, subTotalTemp = 0;

                        foreach (SalesEntity salesEntity in SalesEntities)
                        {
                            // The cast runs for every line, even on the untaxed path. A null
                            // TaxObject simply gives null, but an object of any other type would
                            // throw here.
                            clTaxLine taxLine = (clTaxLine)salesEntity.TaxObject;
                            if (!TaxCodes.TaxNotSetup && salesEntity.TaxObject != null)
                            {
                                if (salesEntity.IsCostDel == false)
                                    subTotalTemp += taxLine.ReturnSubTotal();

                                vatTemp = vatTemp + taxLine.ReturnTotalTax();

                                if (_isMatrixType && _tradeDiscounts.PartNumberIncluded(salesEntity.Number) == true)
                                {
                                    matrixTotal += taxLine.ReturnSubTotal();
                                    matrixVAT += taxLine.ReturnTotalTax();
                                }
                            }
                            else
                            {
                                if (salesEntity.IsCostDel == false)
                                    subTotalTemp += salesEntity.Amount;
                                if (_isMatrixType && _tradeDiscounts.PartNumberIncluded(salesEntity.Number) == true)
                                {
                                    matrixTotal += salesEntity.Amount;
                                }
                            }
                        }
                        saleshelpEntity.MatrixTotal = matrixTotal;
                        saleshelpEntity.MatrixVAT = matrixVAT;
                        saleshelpEntity.VatTemp = vatTemp;
                        saleshelpEntity.SubTotalTemp = subTotalTemp;

                        // A trade discount is worked out only for matrix pricing when the record
                        // tag differs from the system one. Otherwise DiscountTempPerc and
                        // IsApplyDiscount keep the entity's defaults.
                        if (_isMatrixType && _recordTag != SystemVariables.RecordTag)
                        {
                            // Assigns the method itself, not its result, so the call on the next
                            // line is what runs _tradeDiscounts.ApplyDiscount.
                            saleshelpEntity.IsApplyDiscount = _tradeDiscounts.ApplyDiscount;
                            if (saleshelpEntity.IsApplyDiscount())
                            {
                                // When the discount applies, the allowed percentage is based on
                                // the matrix-only total. Otherwise it is based on the subtotal of
                                // every non-IsCostDel line.
                                saleshelpEntity.DiscountTempPerc = _tradeDiscounts.TradeDiscountAllowed(saleshelpEntity.MatrixTotal);
                            }
                            else
                            {
                                saleshelpEntity.DiscountTempPerc = _tradeDiscounts.TradeDiscountAllowed(saleshelpEntity.SubTotalTemp);
                            }
                        }

                        saleshelpEntity.MatrixSubTotal = MatrixSubTotal;
                        saleshelpEntity.MatrixSubTotalTag = _matrixSubTotalTag;
                        saleshelpEntity.SalesEntities = SalesEntities;
                        saleshelpEntity.TempGuid = _tempGuid;
                        // Optional field values are gathered only now, after all the totals, just
                        // before the entity goes to the data layer.
                        saleshelpEntity.OptionalFieldsValue = GetOptionalFieldsValue();

                        saleshelpEntity.IsProfitCenterAutoAssign = _isProfitCenterAutoAssign;
                        saleshelpEntity.ProfitCenterUID = _profitCenterUID;

                        // The data layer returns the entity it worked on, and from here on the
                        // returned object replaces the local snapshot as the source of every value
                        // copied back.
                        saleshelpEntity = await _salesDB.ProcessInvoiceConvert(saleshelpEntity);

                        if (Total >= 0)
                            _nextInvoiceNumber++;
                        else
                            _nextCNNumber++;
                        // The grid collection, cookie, document number, existing-document numbers
                        // and all totals are taken from the returned entity. This happens before
                        // its ExceptionData is checked, so these values are updated even when the
                        // conversion then fails.
                        SalesEntities = saleshelpEntity.SalesEntities;
                        _cookie = saleshelpEntity.Cookie;
                        DocNumber = saleshelpEntity.DocumentNumber;
                        _existingDANumber = saleshelpEntity.ExistingDANumber;
                        _tempGuid = saleshelpEntity.TempGuid;
                        _existingSOSQNumber = saleshelpEntity.ExistingSOSQNumber;
                        Notes = saleshelpEntity.Notes;
                        DiscountPercent = saleshelpEntity.DiscountPercentage;
                        MatrixSubTotal = saleshelpEntity.MatrixSubTotal;
                        _matrixSubTotalTag = saleshelpEntity.MatrixSubTotalTag;
                        SubTotal = saleshelpEntity.SubTotal;
                        Discount = saleshelpEntity.DiscountAmount;
                        Weight = saleshelpEntity.TotalWeight;
                        Volumetric = saleshelpEntity.TotalVolWeight;
                        DiscountVAT = saleshelpEntity.DiscountVAT;
                        DeliveryCost = saleshelpEntity.DeliveryCost;
                        VAT = saleshelpEntity.VAT;
                        IsBookMarkChkVisible = saleshelpEntity.IsBookMarkChkVisible;
                        IsCreditNoteEnabled = saleshelpEntity.IsCreditNoteEnabled;
                        IsCreditNoteReasonVisible = saleshelpEntity.IsCreditNoteReasonVisible;
                        SelectedCreditNote = saleshelpEntity.SelectedCreditNote;

                        // The next-number counters are set from what the data layer returned,
                        // after the local increment above.
                        _nextInvoiceNumber = saleshelpEntity.NextInvoiceNumber;
                        _nextSONumber = saleshelpEntity.NextSONumber;
                        _nextQuoteNumber = saleshelpEntity.NextQuoteNumber;
                        _nextCNNumber = saleshelpEntity.NextCNNumber;
                        _nextCRNumber = saleshelpEntity.NextCRNumber;

                        // Errors come back inside the entity rather than as an exception from the
                        // awaited call. Rethrowing here sends control to the catch block, so
                        // AfterProcessInvoice runs only when no error was reported.
                        if (saleshelpEntity.ExceptionData != null)
                            throw saleshelpEntity.ExceptionData;

                        // Called with the returned entity and true, only after every value has
                        // been copied back.
                        AfterProcessInvoice(saleshelpEntity, true);

                        saleshelpEntity = null;
                    }
                    catch (Exception err)
                    {
                        // Strips delivery-cost lines from a copy, then removes from SalesEntities
                        // each line that is missing from the copy. The collection is edited in
                        // place rather than replaced. The ToList calls keep the removal loop from
                        // changing the collection while it is being enumerated.
                        var remainingLines = SalesEntities.ToList();
                        CommonFunctions.RemoveDeliveryCostLines(remainingLines, false);
                        // Except compares lines with SalesEntity's own equality and yields each
                        // distinct line once, so a line that appears twice is removed only once.
                        foreach (var removedLine in SalesEntities.Except(remainingLines).ToList())
                        {
                            SalesEntities.Remove(removedLine);
                        }
                        // Runs before the error dialog so that the grid is already back in order
                        // when the message appears.
                        ValidateGridAddNewIfNeeded(false,false,false); // solve issue on confirmation error, a new row is added

                        // The error is shown here and not rethrown, so the outer catch never sees
                        // conversion failures from this block.
                        ErrorDialog.ShowDialog(err);
                    }
                }
            }
            catch (Exception err)
            {
                // Catches failures outside the inner block, such as the details step, the first
                // document-number lookup, or an exception thrown by the cleanup steps in the inner
                // catch.
                ErrorDialog.ShowDialog(err);
            }
        }
        #endregion
    }
}
