/*
 * Resets the sales document form to a blank document of the current transaction type. It asks once
 * before discarding unposted lines, unless forceClear is set. It then strips delivery cost lines
 * and recalculates totals, reloads the next document numbers from the sales repository, and resets
 * the form's fields and flags. Visibility and enablement are set per transaction type, date ranges
 * are reset, the line grid is replaced with one empty line, and the next document number is
 * fetched. _isClearForm stays true for the whole run and is cleared in the finally block. The
 * result is false only when the user declines or loading the numbers fails; otherwise it is true,
 * even after an unexpected exception has been shown in a dialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

using Palladium.DataAccess.Repository.AccountsReceivable;

using NorreLio.Palladium.Common.Settings;

using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    ///     The sales view model.
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Methods and Operators

        /// <summary>
        /// The clear form.
        /// </summary>
        /// <param name="forceClear">
        /// The force clear.
        /// </param>
        /// <param name="clearCustNumber">
        /// The clear cust number.
        /// </param>
        /// <returns>
        /// The <see cref="Task"/>.
        /// </returns>
        public async Task<bool> ClearForm(bool forceClear = false, bool clearCustNumber = true)
        {
            // The try/finally wraps everything, so _isClearForm and _isInCRRecord are reset on
            // every exit, including the early false returns.
            try
            {
                _isClearForm = true;
                IsLoadingOrConverting = false;

                // The prompt is skipped for posted documents or when forceClear is true. Otherwise
                // it appears at the first line that has a Number and then the loop breaks, so it
                // is asked at most once. For example, with line numbers "", "A1" and "B2", it is
                // asked at j = 1 only. With no numbered lines there is no prompt.
                if (!IsPosted && !forceClear)
                {
                    for (var j = 0; j < SalesEntities.Count; j++)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(j).Number))
                        {
                            // No is the default button (Button2). Answering No returns false with
                            // the form untouched, apart from IsLoadingOrConverting, which is
                            // already false.
                            if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.No)
                            {
                                return false;
                            }

                            // Only reached when the user agreed to discard, so free-hand quote
                            // mode is dropped only on confirmation.
                            IsSalesFreeHandQuotes = false;
                            break;
                        }
                    }
                }

                _isRecordInProgress = false;

                // The delivery cost lines are taken from a copied list of the current lines, so
                // the collection is not changed here. When SalesEntities is null, null is passed
                // instead.
                DeliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities == null ? null : SalesEntities.ToList(), true));
                if (SalesEntities != null)
                {
                    // Lines are walked backwards so RemoveAt does not shift lines still to be
                    // visited. With [a, costDel b, costDel c], i = 2 removes c, i = 1 removes b,
                    // and i = 0 keeps a. An exception on one line is swallowed, and the rest are
                    // still checked.
                    for (var i = SalesEntities.Count() - 1; i >= 0; i--)
                    {
                        try
                        {
                            if (SalesEntities.ElementAt(i).IsCostDel)
                                SalesEntities.RemoveAt(i);
                        }
                        catch (Exception)
                        {

                        }

                    }
                }
                if (SalesEntities != null)
                {
                    try
                    {
                        // Totals are recalculated after the cost lines are removed, so they
                        // reflect only the remaining lines. Any failure here is ignored and does
                        // not stop the clear.
                        CalcTotals(false);
                    }
                    catch
                    {

                    }

                }
                RequiredDate = "Required";
                // A new empty list replaces the sales order lines queued for cancellation, so none
                // carry into the next document.
                _lstDeleteSOLinesToBeCancelled = new List<int>();

                if ((_transactionType == ARSalesType.So) || (_transactionType == ARSalesType.LayBy))
                {
                    DocumentType = _title.ToUpper();
                }

                // Editing is opened here while the fields are reset and closed again with
                // SetAllowEditing(false) after the dates are set.
                SetAllowEditing(true);

                IsAllowEditingMarginPercentage = true;
                IsAllowEditingAmount = DefaultOptions.ARAllowProcessTotal;

                //clear other form variables
                try
                {
                    // Refreshes every cached next number (invoice, SO, lay-by, quote, CN, CR, RC)
                    // in one call. If this or the profile lookup throws, the error is shown and
                    // false is returned. By then the cost lines have already been removed and
                    // _isRecordInProgress is already false, but nothing below has run.
                    var lastIdEntity = await _salesDB.GetNextDocNumbersSales();

                    _nextInvoiceNumber = lastIdEntity.InvNumber;
                    _nextSONumber = lastIdEntity.SONumber;
                    _nextLBNumber = lastIdEntity.LBNumber;
                    _nextQuoteNumber = lastIdEntity.QuoteNumber;
                    _nextCNNumber = lastIdEntity.CNNumber;
                    _nextCRNumber = lastIdEntity.CRNumber;
                    _nextRCNumber = lastIdEntity.RCNumber;

                    int profileCode = await _commonAccessDB.GetProfileCode();

                    // Any non-zero profile code shows the quantity button; only 0 hides it.
                    if (profileCode == 0)
                        IsQuantityButtonShow = false;
                    else
                        IsQuantityButtonShow = true;
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                    return false;
                }

                // The following block returns the per-document state to its defaults: no tax
                // change, no overdue warning, first tab selected, "Cash" tender, no COD or
                // customer change, no conversion or adjustment flags, and empty linked document
                // numbers.
                _isTaxCodeChanged = false;
                _recordTag = string.Empty;
                EDI = string.Empty;
                WarehouseInfo = string.Empty;
                IsAllowEditingOpenQty = false;
                IsAllowEditingMarginPercentage = false;
                _overDueAmount = 0;
                TotalMarginPercentage = 0.00M;
                _isOverDueMessage = true;
                SelectedTab = 0;
                _customerDefaultTenderType = "Cash";
                _isCODCustomer = false;
                _isCustomerChanged = false;
                _oldCustomerName = string.Empty;
                IsSplitPmtUsed = false;
                _partialBackorders = ARPartialBackordersEnum.Unknown;
                IsMultipleDA = false;
                IsMultipleSOSQ = false;
                _isDuplicateReceiptNumber = false;
                SelectedTerms = null;
                IsTermsEnabled = false;
                SelectedDepartment = null;
                IsDepartmentEnabled = false;
                IsExchangeVisible = false;
                TotalAmount = "Total:";
                _reName = string.Empty;
                _defaultSalesPersonName = string.Empty;
                _isDontCalcTotals = false;
                IsQuoteToSo = false;
                IsQuoteToInvoice = false;
                IsSoToInvoice = false;
                IsLBToInvoice = false;
                _isSoNumberInv = false;
                IsAdjusting = false;
                IsAdjustingInv = false;
                _isCopyNoUpsell = false;
                _isThirdPartyDoc = false;
                _isDTLinesChanged = false;
                _isProfitCenterAutoAssign = false;
                _isSNLotCancelled = false;
                _profitCenterUID = Guid.Empty;

                _existingQuoteNumber = string.Empty;
                _existingSoNumber = string.Empty;
                _soNumberInv = string.Empty;
                _existingDANumber = string.Empty;
                _existingSOSQNumber = string.Empty;

                Reference = string.Empty;
                IsReferenceReadOnly = false;
                IsHistoryDropDownEnabled = false;
                IsBookmarkEnabled = false;
                IsBookmarkChecked = false;

                // Since the test is (posted or not fixed), the flag only changes when the document
                // was posted. For example, posted = false and fix = true leaves it true across the
                // clear. This check must come before IsPosted is reset below, or it could never
                // clear the flag.
                if (IsPosted || !_isFixDocNumber)
                {
                    _isFixDocNumber = false;
                }

                IsAvailableCreditEnabled = false;
                IsPosted = false;
                _isCreditRequestConvert = false;
                _isSPIgnore = false;
                _origDocNumber = string.Empty;
                CustomerPicker = string.Empty;
                DimensionsList = null;
                // The default inventory location is taken from the current user.
                DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                _custVATId = string.Empty;
                _customerPriceList = string.Empty;
                // The credit defaults are: use the credit limit, a limit of 0, no temporary limit,
                // expiry on the session date, and credit hold on.
                _isUseCreditLimit = true;
                _creditLimitAmount = 0;
                _isTemporaryLimitSet = false;
                _creditLimitExpiryDate = mSysVariables.dteSessionDate;
                _isCreditHold = true;
                CustomerCurrencyCode = string.Empty;
                _deliveryMethod = DelMethodEnum.None;
                _taxCode = string.Empty;
                _isMatrixType = false;
                _matrixType = string.Empty;
                _contractPricing = string.Empty;
                DeliveryLocationSelected = null;
                ShipDescription = string.Empty;
                IsDeliveryLocationEnabled = false;
                IsShipDescriptionReadOnly = true;
                VATNoText = string.Empty;
                // When clearCustNumber is true, a non-empty customer name is saved in
                // fromSalesSearch before being blanked. When it is false, CustName is kept.
                // CustDesc is blanked in both cases.
                if (clearCustNumber)
                {
                    if (!string.IsNullOrEmpty(CustName))
                    {
                        fromSalesSearch = CustName;
                    }
                    CustName = string.Empty;
                }
                CustDesc = string.Empty;
                IsSalesCenterEnabled = false;
                IsProjectEnabled = false;
                IsChangeDocInfoEnabled = false;
                IsConvertingDocEnabled = false;
                IsUpsellItemEnabled = false;
                IsItemImportEnabled = false;
                IsExcelOrderImportEnabled = false;
                EnableDisableBOCostBtn();
                IsNotesReadOnly = false;
                Notes = string.Empty;
                AdditionalInfo = string.Empty;
                IsAddInfoReadOnly = false;
                IsRecordEnabled = true;
                IsContainerEnabled = true;
                IsSaveEnabled = false;
                IsAdjustEnabled = false;
                IsCreditEnabled = false;
                IsCustomerSearchEnabled = true;
                IsCRMEnabled = false;
                // With InvRec on, a split-payment or instalment replacement selects OnAccount, and
                // any other replacement selects itself. In both cases the choice becomes null if
                // PaymentList has no entry with that name, and SelectedPayment is left unchanged
                // when PaymentList is null. With InvRec off, OnAccount is chosen when it is
                // present.
                if (DefaultOptions.InvRec)
                {
                    if ((_salesPayViaReplace == SystemVariables.SalesPaySplitPayment) || (_salesPayViaReplace == SystemVariables.SalesPayInstallmentSales))
                    {
                        if (PaymentList != null)
                        {
                            SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                        }
                    }
                    else if (PaymentList != null)
                    {
                        SelectedPayment = PaymentList.Any(p => p.Name == _salesPayViaReplace) ? _salesPayViaReplace : null;
                    }
                }
                else
                {
                    SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                }
                // The payment selector is enabled only when InvRec is set.
                IsPaymentEnabled = DefaultOptions.InvRec;
                IsChangeEnabled = true;
                IsDiscountPercEnabled = false;
                AccountBalanceText = string.Empty;
                OpenOrdersText = string.Empty;
                OpenQuotesText = string.Empty;
                CreditAvailableText = string.Empty;
                IsRepairEnabled = true;
                IsRepairVisible = false;
                IsChangeCustomerEnabled = false;
                IsChangeCustomerVisible = false;
                IsApplyToCNEnable = false;
                IsApplyToCNVisible = false;
                _isContainerItemsOpened = false;

                // Each branch sets buttons, visibility and default Notes for one transaction type.
                // A type matching none of them keeps the values set above.
                if ((_transactionType == ARSalesType.So) || (_transactionType == ARSalesType.LayBy))
                {
                    // this is for the Name of Title
                    DocumentType = _title.ToUpper();
                    IsFileDeliveryNoteEnabled = false;
                    IsConvertEnabled = true;
                    IsFileRemovedEnabled = false;
                    IsContainerEnabled = true;
                    IsRemoveEnabled = false;
                    IsPaymentVisible = false;
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsDocumentFormChkVisible = false;
                    // Lay-bys get the AutoLB note and sales orders the AutoSO note.
                    Notes = _transactionType == ARSalesType.LayBy ? DefaultOptions.AutoLB : DefaultOptions.AutoSO;
                    IsSalesReserveEnabled = false;
                    IsSalesUseReserveEnabled = false;
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsPayWarningVisible = false;
                    IsChangeCustomerVisible = true;
                }
                else if ((_transactionType == ARSalesType.Invoice) || (_transactionType == ARSalesType.CreditNote))
                {
                    //this is only for getting the title in CreditNote
                    if (_originalTransactionType == 4)
                    {
                        DocumentType = "CREDIT NOTE";
                    }
                    else
                    {
                        DocumentType = _title.ToUpper();

                        // reset _transactionType back to Invoice
                        _transactionType = ARSalesType.Invoice;
                    }

                    // Adjust is shown unless invoice adjustment is disallowed, and it is always
                    // hidden when ESD is enabled.
                    IsAdjustVisible = !_isInvAdjDisallowed;
                    if (DefaultOptions.IsESDEnabled)
                    {
                        IsAdjustVisible = false;
                    }
                    IsFileDeliveryNoteEnabled = true;
                    IsConvertEnabled = true;
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                    IsPaymentVisible = true;

                    // This relies on SelectedPayment having been set above. On-account, split
                    // payment or an IS term hides the account, change and warning fields. Any
                    // other payment shows them and loads the payment method details.
                    if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
                    {
                        IsAccNumberVisible = false;
                        IsAccDescVisible = false;
                        IsChangeVisible = false;
                        IsPayWarningVisible = false;
                    }
                    else
                    {
                        IsAccNumberVisible = true;
                        IsAccDescVisible = true;
                        IsChangeVisible = true;
                        IsPayWarningVisible = true;
                        await GetPaymentMethodDetails();
                    }
                    IsDocumentFormEnabled = true;
                    IsDocumentFormChkEnabled = true;
                    // BlockOrigInvReprint uses the _salesInvoiceDefault index, a non-hybrid app
                    // uses the first form, and a hybrid app uses the user's saved index. Only the
                    // hybrid lookup catches its own failure and falls back to null. An
                    // out-of-range index in the other two reaches the outer catch.
                    if (DefaultOptions.BlockOrigInvReprint)
                    {
                        SelectedDocumentForm = DocumentFormList.ElementAt(_salesInvoiceDefault);
                    }
                    else if (!SystemVariables.IsHybridApplication)
                    {
                        SelectedDocumentForm = DocumentFormList.ElementAt(0);
                    }
                    else
                    {
                        try
                        {
                            SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.SalesDocForm);
                        }
                        catch (Exception)
                        {
                            SelectedDocumentForm = null;
                        }
                    }
                    if (!SystemVariables.IsHybridApplication)
                    {
                        // Non-hybrid apps always check the document form; hybrid apps use the
                        // user's SalesDocFormAll setting.
                        IsDocumentFormChecked = true;
                    }
                    else
                    {
                        IsDocumentFormChecked = mSysVariables.PL_UserSettings.SalesDocFormAll;
                    }
                    Notes = DefaultOptions.AutoINV;
                    IsSalesReserveEnabled = true;
                    IsSalesUseReserveEnabled = true;
                    // Credit notes cannot recall documents; invoices can, including in bulk.
                    if (_transactionType == ARSalesType.CreditNote)
                    {
                        IsRecallEnabled = false;
                        IsRecallBulkEnabled = false;
                    }
                    else
                    {
                        IsRecallEnabled = true;
                        IsRecallBulkEnabled = true;
                    }
                    IsPreviewEnabled = CommonProperties.PL_oCurrentUser.ARPrintPreview;
                    // The invoice bin lists are emptied here and again further down for every
                    // transaction type.
                    _listInvBinExt.Clear();
                    _listInvBinExtRowid.Clear();
                    _listInvBinExtTemp.Clear();
                }
                else if (_transactionType == ARSalesType.Quote)
                {
                    IsFileDeliveryNoteEnabled = false;
                    IsContainerEnabled = true;
                    IsConvertEnabled = false;
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                    IsPaymentVisible = false;
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsPaymentVisible = false;
                    IsDocumentFormChkVisible = false;
                    Notes = DefaultOptions.AutoQU;
                    IsSalesReserveEnabled = false;
                    IsSalesUseReserveEnabled = false;
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsPayWarningVisible = false;
                    IsChangeCustomerVisible = true;
                }
                else if (_transactionType == ARSalesType.CreditRequest)
                {
                    // Credit requests get a fixed title and no default notes. They are the only
                    // type that shows repair and apply-to-credit-note.
                    DocumentType = "CREDIT REQUEST";
                    IsFileDeliveryNoteEnabled = false;
                    IsConvertEnabled = false;
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                    IsPaymentVisible = false;
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                    IsPaymentVisible = false;
                    IsDocumentFormChkVisible = false;
                    Notes = string.Empty;
                    IsSalesReserveEnabled = false;
                    IsSalesUseReserveEnabled = false;
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsPayWarningVisible = false;
                    IsRepairVisible = true;
                    IsApplyToCNVisible = true;
                }

                _isCreditBtnSelected = false;
                IsDocDateEnabled = true;
                IsReqDateEnabled = true;
                IsFieldDateEnabled = true;

                // The document date is bounded by the session date alone when InvSessOnly is set;
                // otherwise the earliest and maximum allowed dates are used.
                ResetDateCombo();

                if (DefaultOptions.InvSessOnly)
                {
                    MinDocumentDate = mSysVariables.dteSessionDate;
                    MaxDocumentDate = mSysVariables.dteSessionDate;
                }
                else
                {
                    MinDocumentDate = mSysVariables.dteEarliestAllowed;
                    MaxDocumentDate = mSysVariables.dteMaximumAllowed;
                }

                DocumentDate = mSysVariables.dteSessionDate;
                MinRequiredDate = mSysVariables.dteEarliestAllowed;
                // The required date is the session date plus ReqRec days. For example, a ReqRec of
                // 7 gives a date seven days after the session date.
                RequiredDatePicker = mSysVariables.dteSessionDate.AddDays((double)DefaultOptions.ReqRec);
                OptionalField12 = mSysVariables.dteSessionDate;
                OptionalField13 = mSysVariables.dteSessionDate;

                SetAllowEditing(false);
                _isAllowDeleting = false;

                // The collection is replaced rather than cleared, leaving exactly one blank line.
                // That line is selected, and focus moves to its Number cell in row 0.
                SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity() };
                SelectedSalesItem = SalesEntities.FirstOrDefault();

                FocusedGridCell(0, SalesFieldName.Number.GetDescriptionAttribute(true));

                // The totals are zeroed directly because the grid now holds only a blank line.
                SubTotal = 0.00M;
                DiscountPercent = 0.00M;
                Discount = 0.00M;
                DiscountVAT = 0.00M;
                DeliveryCost = 0.00M;
                VAT = 0.00M;
                Total = 0.00M;
                _overAllDisc = 0;
                Weight = 0.00M;
                Volumetric = 0.00M;

                SelectedDeliveryMethod = null;
                IsDeliverMethodEnabled = false;
                IsSalesPersonEnabled = true;
                SelectedSalesPerson = null;
                IsStatusTypeEnabled = true;
                SelectedStatusType = null;
                // Only credit notes and credit requests show and enable the credit note reason.
                // Because of the reset above, this uses the possibly changed _transactionType.
                if ((_transactionType == ARSalesType.CreditNote) || (_transactionType == ARSalesType.CreditRequest))
                {
                    IsCreditNoteReasonVisible = true;
                    IsCreditNoteEnabled = true;
                }
                else
                {
                    IsCreditNoteReasonVisible = false;
                    IsCreditNoteEnabled = false;
                }
                SelectedCreditNote = null;

                IsAllowEditingAmount = DefaultOptions.ARAllowProcessTotal ? true : false;

                // Awaited only after the repository numbers have been reloaded and the lines
                // reset; 0 is passed as the argument.
                DocNumber = await GetNextDocNumber(0);

                IsFieldEnabled = true;
                IsRepairChecked = false;
                _isPartialBackordersAllowed = false;

                IsPODRequiredEnabled = true;

                // The part number list is emptied only when it exists; it is never created here.
                if (_lstPartNumbers != null)
                {
                    _lstPartNumbers.Clear();
                }


                _authorizeTrackingList = new List<AuthorizeTrackingEntity>();
                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();

                // The grid layout is reset to its default only for credit requests.
                if (_transactionType == ARSalesType.CreditRequest)
                {
                    GridResetDefault();
                }

                await LoadOptionalFieldsAutoComplete();
                _rowId = 0;
                _listInvBinExtRowid.Clear();
                _listInvBinExt.Clear();
                // New GUID strings are created, so the cleared document does not share the
                // previous one's temporary and POD identifiers. Both file counts restart at 0.
                _tempGuid = Guid.NewGuid().ToString();
                _pODGuid = Guid.NewGuid().ToString();
                FileCount = 0;
                PODFileCount = 0;
                _isContainerItemsOpened = false;
                IsCreditNoteFromInvoice = false;
                // This runs for every transaction type, so IsPaymentVisible ends up true whatever
                // the branches above set.
                IsPaymentVisible = true;
                IsSplitPaymentEnabled = true;

                // Fresh country helper entities discard any values gathered for the previous
                // document.
                ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
                KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
                PickedDocumentNumber = string.Empty;
                _isConverting = false;
                LPO = string.Empty;
                IsLPONumberVisible = false;
                // Invoices and credit notes show the receipt control but disabled. Other types
                // hide it and leave IsEnabledReceipt unchanged.
                if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.Invoice)
                {
                    IsEnabledReceipt = false;
                    IsVisibleReceipt = true;
                }
                else
                    IsVisibleReceipt = false;
                ReceiptCount = 0;
                ReceiptLabel = "Allocated Receipts";
                return true;
            }
            catch (Exception exception)
            {
                // Any other exception is only shown in a dialog and not rethrown. Execution then
                // reaches the final return true, even though the reset may be partial.
                ErrorDialog.ShowDialog(exception, false);
            }
            finally
            {
                // Both flags are cleared on every path, including the early false returns and the
                // error path.
                _isClearForm = false;
                _isInCRRecord = false;
            }

            return true;
        }
        #endregion
    }
}
