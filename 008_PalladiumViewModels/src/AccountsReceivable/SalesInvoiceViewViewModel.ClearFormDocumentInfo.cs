/*
 * Resets the sales document screen to a blank document of the current transaction type, lets the
 * user edit the header details of a posted document, saves optional-field values for autocomplete,
 * and adds chosen upsell items to the grid. ClearForm can stop early in two ways: it may ask to
 * discard an unposted document that has numbered lines, and it returns false if fetching the next
 * document numbers fails. Otherwise it resets many fields and UI flags, sets visibility for each
 * transaction type and date limits, and leaves a grid with one empty line. DocumentInfo works only
 * on a posted document: it copies the header values into a DocumentReferenceChangeViewModel, shows
 * that through EventOpenDocumentRefChangeForm until the reference checks pass, writes the result
 * through _salesDB and copies it back. GetOptionalFieldsValue supplies both autocomplete save
 * paths. OpenInventoryUpsell adds the chosen upsell items through the same grid edit routines used
 * for typed lines.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using DevExpress.Xpf.Core;
    using DevExpress.Xpf.Core.ValidationRules;
    using DevExpress.Xpf.Grid;
    using DevExpress.Xpf.Grid.DragDrop;
    using GalaSoft.MvvmLight.Command;
    using Newtonsoft.Json;
    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using Palladium.Entities;
    using Palladium.Entities.AccountsReceivable;
    using Palladium.ViewModels.HelperClasses;
    using NorreLio.Palladium.Common.Settings;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Globalization;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Threading.Tasks;
    using System.Windows.Forms;

    public partial class SalesInvoiceViewViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {
        

        /// <summary>
        /// Clear form
        /// </summary>
        public async Task<bool> ClearForm(bool forceClear = false, bool clearCustNumber = true)
        {
            // The loading/converting flag is dropped first, before any early return, so even a
            // cancelled clear leaves it false.
            this.IsLoadingOrConverting = false;
            // The discard prompt applies only to an unposted document when the caller did not
            // force the clear; a posted document or forceClear=true goes straight to resetting.
            if (!this.IsPosted && !forceClear)
            {
                // A single line with a non-empty Number is enough to trigger the prompt; a grid
                // holding only blank lines clears without asking.
                for (int i = 0; i < this.SalesEntities.Count; i++)
                {
                    if (!string.IsNullOrEmpty(this.SalesEntities.ElementAt(i).Number))
                    {
                        // Button2 makes No the default answer, so dismissing the dialog keeps the
                        // document; No returns false and leaves the document data as it was.
                        if (MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                        {
                            return false;
                        }
                        // On Yes, free-hand quote mode is switched off and the loop stops, so the
                        // user is asked at most once.
                        this.IsSalesFreeHandQuotes = false;
                        break;
                    }
                }
            }

            this._isRecordInProgress = false;
            // Delivery cost lines from the current grid are captured into _deliveryCostList before
            // the grid is replaced further down; a null SalesEntities passes null to
            // RemoveDeliveryCostLines.
            this._deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(this.SalesEntities == null ? null : this.SalesEntities.ToList(), true));
            if (this.SalesEntities != null)
            {
                try
                {
                    // Totals are recalculated against the old lines; any exception is swallowed so
                    // a failing calculation cannot stop the clear.
                    this.CalcTotals(false);
                }
                catch { /*do nothing*/ }
            }

            this.RequiredDate = "Required:";
            // A fresh list of sales order line ids to cancel, so deletions from the previous
            // document do not carry into the next one.
            this._lstDeleteSOLinesToBeCancelled = new List<int>();
            // Order forms get their heading here as well as in the per-type block further down.
            if (this._transactionType == ARSalesType.OrderForm)
            {
                this.DocumentType = this._title.ToUpper();
            }

            // Editing is switched on while fields are reset, and switched off again just before
            // the grid is rebuilt.
            this.SetAllowEditing(true);
            // Whether the total amount can be typed follows the AR process-total option.
            this.IsAllowEditingAmount = this._defaultOptions.ARAllowProcessTotal;

            try
            {
                //Retrieve current invoice number from Sage2kSalesNumbers which contains order/quote,credit note, credit request & invoice number 
                LastIDEntity sagenumbers = await this._salesDB.GetNextDocNumbersSales();

                // The next numbers for every document kind are cached in fields here, before the
                // document number is requested near the end of this method.
                this._nextInvoiceNumber = sagenumbers.InvNumber;
                this._nextSONumber = sagenumbers.SONumber;
                this._nextLBNumber = sagenumbers.LBNumber;
                this._nextQuoteNumber = sagenumbers.QuoteNumber;
                this._nextCNNumber = sagenumbers.CNNumber;
                this._nextCRNumber = sagenumbers.CRNumber;
                

                // A profile code of 0 hides the quantity button; any other value shows it.
                if (await this._commonAccessDB.GetProfileCode() == 0)
                {
                    this.IsQuantityButtonShow = false;
                }
                else
                {
                    this.IsQuantityButtonShow = true;
                }
            }
            catch (Exception ex)
            {
                // A failure while reading the numbers or the profile code shows the error and
                // returns false; resets made above this block stay in place, and none of the later
                // ones are applied.
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            

            // From here the customer, document, pricing and credit state goes back to defaults:
            // tender type "Cash", credit hold and use-credit-limit true, credit limit 0 expiring
            // on the session date.
            this._recordTag = string.Empty;

            this.EDI = string.Empty;
            this.WarehouseInfo = string.Empty;
            this.IsAllowEditingOpenQty = false;
            this.IsAllowEditingMarginPercentage = false;
            this._overDueAmount = decimal.Zero;
            this.TotalMarginPercentage = decimal.Zero;
            this._isOverDueMessage = true;
            this.SelectedTab = 0;
            this._customerDefaultTenderType = "Cash";
            this._isCODCustomer = false;
            this._isCustomerChanged = false;
            this._oldCustomerName = string.Empty;
            this.IsSplitPmtUsed = false;
            this._partialBackorders = ARPartialBackordersEnum.None;
            this.IsMultipleDA = false;
            this.IsMultipleSOSQ = false;
            this.SelectedTerms = null;
            this.IsTermsEnabled = false;
            this.SelectedDepartment = null;
            this.IsDepartmentEnabled = false;
            this.IsExchangeVisible = false;
            this.TotalAmount = "Total:";
            this._reName = string.Empty;
            this._defaultSalesPersonName = string.Empty;
            this._isDontCalcTotals = false;
            this.IsQuoteToSo = false;
            this.IsQuoteToInvoice = false;
            this.IsSoToInvoice = false;
            this._isSoNumberInv = false;
            this.IsAdjusting = false;
            this.IsAdjustingInv = false;
            this._isCopyNoUpsell = false;
            this._isThirdPartyDoc = false;
            this._isDTLinesChanged = false;
            this._isProfitCenterAutoAssign = false;
            this._isSNLotCancelled = false;
            this._profitCenterUID = Guid.Empty;
            this._existingQuoteNumber = string.Empty;
            this._existingSoNumber = string.Empty;
            this._soNumberInv = string.Empty;
            this._existingDANumber = string.Empty;
            this._existingSOSQNumber = string.Empty;
            this.Reference = string.Empty;
            this.IsReferenceReadOnly = false;
            this.IsHistoryDropDownEnabled = false;
            this.IsBookmarkEnabled = false;
            this.IsBookmarkChecked = false;
            // _isFixDocNumber survives only when it is already true and the previous document was
            // not posted; after a posted document it always becomes false.
            if (this.IsPosted || !this._isFixDocNumber)
            {
                this._isFixDocNumber = false;
            }

            this.IsAvailableCreditEnabled = false;
            // IsPosted is cleared only after the check above, which still needs the previous
            // document's value.
            this.IsPosted = false;
            this._isCreditBtnSelected = false;
            this._isCreditRequestConvert = false;
            this._isSPIgnore = false;
            this._origDocNumber = string.Empty;
            this.CustomerPicker = string.Empty;
            this.DimensionsList = null;
            // The default inventory location comes from the current user's settings.
            this.DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
            this._custVATId = string.Empty;
            this._customerPriceList = string.Empty;
            this._isUseCreditLimit = true;
            this._creditLimitAmount = 0;
            this._isTemporaryLimitSet = false;
            this._creditLimitExpiryDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            this._isCreditHold = true;
            this.CustomerCurrencyCode = string.Empty;
            this._deliveryMethod = DelMethodEnum.Delivery;
            this._taxCode = string.Empty;
            this._isMatrixType = false;
            this._matrixType = string.Empty;
            this._contractPricing = string.Empty;
            this.DeliveryLocationSelected = null;
            this.ShipDescription = string.Empty;
            this.IsDeliveryLocationEnabled = false;
            this.IsShipDescriptionReadOnly = true;
            this.VATNoText = string.Empty;

            // When clearCustNumber is true, a non-empty customer name is first kept in
            // fromSalesSearch, so a blank name never overwrites an earlier one, and then CustName
            // is cleared; false keeps the customer.
            if (clearCustNumber)
            {
                if (!string.IsNullOrEmpty(this.CustName))
                {
                    this.fromSalesSearch = this.CustName;
                }

                this.CustName = string.Empty;
            }

            this.CustDesc = string.Empty;
            this.IsSalesCenterEnabled = false;
            this.IsProjectEnabled = false;
            this.IsChangeDocInfoEnabled = false;
            this.IsConvertingDocEnabled = false;
            this.IsUpsellItemEnabled = false;
            this.IsItemImportEnabled = false;
            // The backorder-cost button state is set after the flags above have been reset.
            this.EnableDisableBOCostBtn();
            this.IsNotesReadOnly = false;
            this.Notes = string.Empty;
            this.AdditionalInfo = string.Empty;
            this.IsAddInfoReadOnly = false;
            this.IsRecordEnabled = true;
            this.IsContainerEnabled = true;
            this.IsSaveEnabled = false;
            this.IsAdjustEnabled = false;
            this.IsCreditEnabled = false;
            this.IsCustomerSearchEnabled = true;

            //set defaults for tender type based on SRec option setting and save tender types
            if (this._defaultOptions.InvRec)
            {
                // With InvRec on, split-payment and installment-sales replacement modes default to
                // OnAccount, and any other mode defaults to the replacement tender itself. Either
                // way the result is null when PaymentList has no entry with that name. Example:
                // the mode is split payment and the list contains OnAccount, so SelectedPayment
                // becomes OnAccount.
                if (this._salesPayViaReplace == SystemVariables.SalesPaySplitPayment || this._salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                {
                    if (this.PaymentList != null)
                    {
                        this.SelectedPayment = this.PaymentList.Any(p => p.Name == this.OnAccount) ? this.OnAccount : null;
                    }
                }
                else
                {
                    if (this.PaymentList != null)
                    {
                        this.SelectedPayment = this.PaymentList.Any(p => p.Name == this._salesPayViaReplace) ? this._salesPayViaReplace : null;
                    }
                }
            }
            else
            {
                // Without InvRec, the payment defaults to OnAccount if the list contains it,
                // otherwise null.
                this.SelectedPayment = this.PaymentList.Any(p => p.Name == this.OnAccount) ? this.OnAccount : null;
            }

            // The payment selector is enabled only when InvRec is on.
            this.IsPaymentEnabled = this._defaultOptions.InvRec;
            this.IsChangeEnabled = true;
            this.IsDiscountPercEnabled = false;
            this.AccountBalanceText = string.Empty;
            this.OpenOrdersText = string.Empty;
            this.OpenQuotesText = string.Empty;
            this.CreditAvailableText = string.Empty;
            this.IsRepairEnabled = true;
            this.IsRepairVisible = false;
            this.IsChangeCustomerEnabled = false;
            this.IsChangeCustomerVisible = false;
            this.IsApplyToCNEnable = false;
            this.IsApplyToCNVisible = false;
            this._isContainerItemsOpened = false;
            // Orders and backorders use the title heading, hide the payment and account fields,
            // keep Convert enabled and allow changing the customer.
            if (this._transactionType == ARSalesType.OrderForm || this._transactionType == ARSalesType.BackorderForm)
            {
                this.DocumentType = this._title.ToUpper();
                this.IsFileDeliveryNoteEnabled = false;
                this.IsConvertEnabled = true;
                this.IsFileRemovedEnabled = false;
                this.IsContainerEnabled = true;
                this.IsRemoveEnabled = false;
                this.IsPaymentVisible = false;
                this.IsAccNumberVisible = false;
                this.IsAccDescVisible = false;
                this.IsChangeVisible = false;
                this.IsDocumentFormChkVisible = false;
                // Backorder forms start with the AutoLB notes text, and order forms with AutoSO.
                this.Notes = this._transactionType == ARSalesType.BackorderForm ? this._defaultOptions.AutoLB : this._defaultOptions.AutoSO;
                this.IsSalesReserveEnabled = false;
                this.IsSalesUseReserveEnabled = false;
                this.IsRecallEnabled = false;
                this.IsRecallBulkEnabled = false;
                this.IsPayWarningVisible = false;
                this.IsChangeCustomerVisible = true;
            }
            else if (this._transactionType == ARSalesType.InvoiceForm || this._transactionType == ARSalesType.CreditForm)
            {
                // Credit notes always get the fixed heading "CREDIT NOTE"; invoices use the title
                // in upper case.
                if (this._transactionType == ARSalesType.CreditForm)
                {
                    this.DocumentType = "CREDIT NOTE";
                }
                else
                {
                    this.DocumentType = this._title.ToUpper();
                }

                // The Adjust button shows unless invoice adjustments are disallowed.
                this.IsAdjustVisible = !this._isInvAdjDisallowed;
                this.IsFileDeliveryNoteEnabled = true;
                this.IsConvertEnabled = true;
                this.IsFileRemovedEnabled = false;
                this.IsRemoveEnabled = false;
                this.IsPaymentVisible = true;

                // Depends on SelectedPayment chosen above, so the tender default must come first.
                // On-account customers, split payment or _isISTerm hide the account, change and
                // pay-warning fields. Otherwise these fields show and the payment method details
                // are loaded.
                if (this._isOnAccount || this.SelectedPayment == SystemVariables.SalesPaySplitPayment || this._isISTerm == true)
                {
                    this.IsAccNumberVisible = false;
                    this.IsAccDescVisible = false;
                    this.IsChangeVisible = false;
                    this.IsPayWarningVisible = false;
                }
                else
                {
                    this.IsAccNumberVisible = true;
                    this.IsAccDescVisible = true;
                    this.IsChangeVisible = true;
                    this.IsPayWarningVisible = true;
                    await this.GetPaymentMethodDetails();
                }
                

                this.IsDocumentFormEnabled = true;
                this.IsDocumentFormChkEnabled = true;

                // Options to use original invoice form or to allow user to select form for reprint 
                if (this._defaultOptions.BlockOrigInvReprint)
                {
                    // BlockOrigInvReprint forces the form at index _salesInvoiceDefault; an index
                    // outside DocumentFormList makes ElementAt throw here, outside any local
                    // catch.
                    this.SelectedDocumentForm = this.DocumentFormList.ElementAt(this._salesInvoiceDefault);
                }
                else if (!SystemVariables.IsHybridApplication) //pick first option in SOHO
                {
                    // Non-hybrid applications always select the first document form.
                    this.SelectedDocumentForm = this.DocumentFormList.ElementAt(0);
                }
                else
                {
                    // Hybrid applications restore the user's last form index; an index outside the
                    // list throws, and the selection becomes null.
                    try
                    {
                        //remember last selection for form type
                        this.SelectedDocumentForm =
                            this.DocumentFormList.ElementAt(
                                NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesDocForm);
                    }
                    catch (Exception)
                    {
                        this.SelectedDocumentForm = null;
                    }
                }

                //remember last Preview option
                if (!SystemVariables.IsHybridApplication)
                {
                    // Non-hybrid applications always check the preview option; hybrid ones restore
                    // the saved SalesDocFormAll setting.
                    this.IsDocumentFormChecked = true;
                }
                else
                {
                    this.IsDocumentFormChecked =
                        NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesDocFormAll;
                }

                // Invoices and credit notes both start with the AutoINV notes text.
                this.Notes = this._defaultOptions.AutoINV;
                this.IsSalesReserveEnabled = true;
                this.IsSalesUseReserveEnabled = true;

                // Recall and bulk recall are available for invoices but not for credit notes.
                if (this._transactionType == ARSalesType.CreditForm)
                {
                    this.IsRecallEnabled = false;
                    this.IsRecallBulkEnabled = false;
                }
                else
                {
                    this.IsRecallEnabled = true;
                    this.IsRecallBulkEnabled = true;
                }

                // Whether preview is available follows the current user's ARPrintPreview setting.
                this.IsPreviewEnabled = CommonProperties.PL_oCurrentUser.ARPrintPreview;
            }
            else if (this._transactionType == ARSalesType.QuoteForm)
            {
                // This branch does not set DocumentType, so a quote keeps whatever heading it
                // already had; the notes start from AutoQU.
                this.IsFileDeliveryNoteEnabled = false;
                this.IsContainerEnabled = true;
                this.IsConvertEnabled = false;
                this.IsFileRemovedEnabled = false;
                this.IsRemoveEnabled = false;
                this.IsPaymentVisible = false;
                this.IsAccNumberVisible = false;
                this.IsAccDescVisible = false;
                this.IsChangeVisible = false;
                this.IsPaymentVisible = false;
                this.IsDocumentFormChkVisible = false;
                this.Notes = this._defaultOptions.AutoQU;
                this.IsSalesReserveEnabled = false;
                this.IsSalesUseReserveEnabled = false;
                this.IsRecallEnabled = false;
                this.IsRecallBulkEnabled = false;
                this.IsPayWarningVisible = false;
                this.IsChangeCustomerVisible = true;
            }
            else if (this._transactionType == ARSalesType.CreditRequestForm)
            {
                // Credit requests get a fixed heading and empty notes, and they are the only type
                // that shows Repair and Apply-to-credit-note.
                this.DocumentType = "CREDIT REQUEST";
                this.IsFileDeliveryNoteEnabled = false;
                this.IsConvertEnabled = false;
                this.IsFileRemovedEnabled = false;
                this.IsRemoveEnabled = false;
                this.IsPaymentVisible = false;
                this.IsAccNumberVisible = false;
                this.IsAccDescVisible = false;
                this.IsChangeVisible = false;
                this.IsPaymentVisible = false;
                this.IsDocumentFormChkVisible = false;
                this.Notes = string.Empty;
                this.IsSalesReserveEnabled = false;
                this.IsSalesUseReserveEnabled = false;
                this.IsRecallEnabled = false;
                this.IsRecallBulkEnabled = false;
                this.IsPayWarningVisible = false;
                this.IsRepairVisible = true;
                this.IsApplyToCNVisible = true;
            }

            this.IsDocDateEnabled = true;
            this.IsReqDateEnabled = true;
            this.IsFieldDateEnabled = true;
            // The date combo is reset after the three date fields are enabled.
            this.ResetDateCombo();

            //change save document date
            if (this._defaultOptions.InvSessOnly)
            {
                // InvSessOnly pins both bounds to the session date, so only that day can be
                // chosen; otherwise the earliest and maximum allowed dates apply.
                this.MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                this.MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            }
            else
            {
                this.MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                this.MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
            }

            // The document date is always the session date. The required date is the session date
            // plus ReqRec days, e.g. 7 days later when ReqRec is 7.
            this.DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            this.MinRequiredDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
            this.RequiredDatePicker = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(this._defaultOptions.ReqRec);

            //initialize optional fields date
            this.OptionalField12 = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            this.OptionalField13 = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;

            //clear Sales Grid
            this.SetAllowEditing(false);
            // The grid becomes a new collection with one blank SalesEntity, which is selected and
            // focused on its Number cell so entry can start at once.
            this._isAllowDeleting = false;
            this.SalesEntities = new ObservableCollection<SalesEntity>();
            this.SalesEntities.Add(new SalesEntity());
            this.SelectedSalesItem = this.SalesEntities.FirstOrDefault();
            this.FocusedGridCell(0, SalesFieldName.Number.GetDescriptionAttribute(true));

            // Totals are zeroed directly, not through CalcTotals, because the grid now holds only
            // a blank line.
            this.SubTotal = decimal.Zero;
            this.DiscountPercent = decimal.Zero;
            this.Discount = decimal.Zero;
            this.DiscountVAT = decimal.Zero;
            this.DeliveryCost = decimal.Zero;
            this.VAT = decimal.Zero;
            this.Total = decimal.Zero;
            this._overAllDisc = 0;
            this.Weight = decimal.Zero;
            this.Volumetric = decimal.Zero;
            this.SelectedDeliveryMethod = null;
            this.IsDeliverMethodEnabled = false;
            this.IsSalesPersonEnabled = true;
            this.SelectedSalesPerson = null;
            this.IsStatusTypeEnabled = true;
            this.SelectedStatusType = null;
            // The credit note reason is shown and enabled only for credit notes and credit
            // requests.
            if (this._transactionType == ARSalesType.CreditForm || this._transactionType == ARSalesType.CreditRequestForm)
            {
                this.IsCreditNoteReasonVisible = true;
                this.IsCreditNoteEnabled = true;
            }
            else
            {
                this.IsCreditNoteReasonVisible = false;
                this.IsCreditNoteEnabled = false;
            }

            this.SelectedCreditNote = null;
            // The document number is requested after the number fields above were refreshed.
            this.DocNumber = await this.GetNextDocNumber(0);
            this.IsFieldEnabled = true;
            this.IsRepairChecked = false; 
            this._isPartialBackordersAllowed = false;

            // The part number list is emptied in place when it exists; a null list stays null.
            if (this._lstPartNumbers != null)
            {
                this._lstPartNumbers.Clear();
            }

            // New authorize-tracking and serial-number-adjust lists, so nothing from the previous
            // document is carried over.
            this._authorizeTrackingList = new List<AuthorizeTrackingEntity>();
            this._serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
            // Only credit requests reset the grid to its default layout.
            if (this._transactionType == ARSalesType.CreditRequestForm)
            {
                this.GridResetDefault();
            }

            //load optional fields autocomplete
            await this.LoadOptionalFieldsAutoComplete();
            // Each cleared form gets a new temporary GUID string. The container flag is cleared
            // again after the awaited autocomplete load. Returning true tells the caller the clear
            // finished.
            this._tempGuid = Guid.NewGuid().ToString();
            this._isContainerItemsOpened = false;
            return true;
        }

        /// <summary>
        /// Edits the header details of a posted document; it returns silently when the document is
        /// not posted or no handler is attached to EventOpenDocumentRefChangeForm. As an async void
        /// method, it catches all of its errors and shows them rather than throwing them.
        /// </summary>
        private async void DocumentInfo()
        {
            try
            {
                if (!this.IsPosted)
                {
                    return;
                }

                if (this.EventOpenDocumentRefChangeForm == null)
                {
                    return;
                }

                DocumentReferenceChangeViewModel vm1 = new DocumentReferenceChangeViewModel(AutoCompleteModuleEnum.Sales);
                await vm1.InitializeData();
                // The sales person and credit reason are copied only when the dialog's own lists
                // contain them, so the dialog never preselects a value it cannot show.
                if (vm1.SalesPersonList != null && this.SelectedSalesPerson != null && vm1.SalesPersonList.Contains(this.SelectedSalesPerson))
                {
                    vm1.SelectedSalesPerson = this.SelectedSalesPerson;
                }

                if (vm1.CNReasonList != null && this.SelectedCreditNote != null && vm1.CNReasonList.Contains(this.SelectedCreditNote))
                {
                    vm1.SelectedCNReason = this.SelectedCreditNote;
                }

                // The tag is null when no grid line is selected, and otherwise the dialog's
                // current selection, which may itself be null.
                if (this.SelectedSalesItem == null)
                {
                    vm1.SalesPersonTag = null;
                }
                else
                {
                    vm1.SalesPersonTag = vm1.SelectedSalesPerson;
                }

                // The selection is replaced by the tag. Example: no grid line selected, current
                // person "X" in the list → 510 sets "X", 520 sets the tag to null, and here the
                // selection becomes null.
                if (vm1.SalesPersonList != null && this.SelectedSalesPerson != null)
                {
                    vm1.SelectedSalesPerson = vm1.SalesPersonTag;
                }

                vm1.Reference = this.Reference;
                vm1.AdditionalInfo = this.AdditionalInfo;
                vm1.Notes = this.Notes;
                vm1.IsVendorInvoiceVisible = false;
                vm1.IsDateFieldEnable = true;
                // The CN reason shows for credit notes, credit requests or any document number
                // starting "CN"; the bookmark shows in both branches but is only seeded from
                // IsBookmarkChecked for other documents.
                if (this._transactionType == ARSalesType.CreditForm || this.DocNumber.StartsWith("CN") || this._transactionType == ARSalesType.CreditRequestForm || this.DocNumber.StartsWith("CN"))
                {
                    vm1.IsCNReasonVisible = true;
                    vm1.IsBookmarkVisible = true;
                }
                else
                {
                    vm1.IsCNReasonVisible = false;
                    vm1.IsBookmarkVisible = true;
                    vm1.IsBookmark = this.IsBookmarkChecked;
                }

                vm1.FieldNameList = this.FieldNameList;
                // The dialog edits a copy of the optional field values, so the view model's list
                // changes only when accepted; _authorizeTrackingList is passed as the same list
                // object.
                vm1.SelectedFieldList = new List<string>(this.SelectedFieldDataList);
                vm1.AuthorizeTrackingList = this._authorizeTrackingList;

                // The dialog reopens until the reference check lets it through; a false result
                // from the handler cancels, and nothing is saved.
                while (true)
                {
                    if (!this.EventOpenDocumentRefChangeForm(vm1))
                    {
                        return;
                    }

                    // The reference check runs only for a non-empty reference, enforcement other
                    // than None, and invoices or credit notes; otherwise the loop ends at once.
                    if (!string.IsNullOrEmpty(vm1.Reference) && this._referenceCheckEnforced != RefCheckEnum.None && (this._transactionType == ARSalesType.InvoiceForm || this._transactionType == ARSalesType.CreditForm))
                    {
                        try
                        {
                            // Finds documents using the same reference for this customer. Example:
                            // the results are "INV1" and "INV2" and the current document is
                            // "INV1", so sb becomes "INV2 ".
                            IEnumerable<string> docs = await this._salesDB.GetDocumentsForReference(this.DocNumber, vm1.Reference, this.CustName);
                            if (docs != null && docs.Count() > 0)
                            {
                                StringBuilder sb = new StringBuilder();
                                foreach (string docNo in docs)
                                {
                                    if (this.DocNumber != docNo)
                                    {
                                        //Dont add yourself in the string so that if it's a reenty for the same doc then 
                                        //it wont give you a warning for your own doc numbers

                                        sb.Append(docNo);
                                        sb.Append(" ");
                                    }
                                }

                                if (!string.IsNullOrEmpty(sb.ToString()))
                                {
                                    // Warn: Yes accepts the duplicate reference and leaves the
                                    // loop, while No reopens the dialog.
                                    if (this._referenceCheckEnforced == RefCheckEnum.Warn)
                                    {
                                        if (MessageBox.Show(string.Format(CultureInfo.CurrentCulture, SystemVariables.ReferenceUsedInDocumentsWarning, sb), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                        {
                                            break;
                                        }

                                        continue;
                                    }
                                    else if (this._referenceCheckEnforced == RefCheckEnum.Block)
                                    {
                                        // Block: the error is shown and the dialog always reopens,
                                        // so only a different reference or cancelling gets out.
                                        MessageBox.Show(string.Format(CultureInfo.CurrentCulture, SystemVariables.ReferenceUsedInDocumentsError, sb), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                        continue;
                                    }
                                }
                            }

                            // Reached when no other document uses the reference, or when the
                            // enforcement is neither Warn nor Block.
                            break;
                        }
                        catch (Exception exError)
                        {
                            // A failed lookup shows the error and the loop reopens the dialog
                            // instead of saving.
                            Palladium.CustomControls.ErrorDialog.ShowDialog(exError, false);
                        }
                    }
                    else
                    {
                        break;
                    }
                }

                // With line-level sales persons, a changed header sales person that differs from
                // any line asks whether to apply it to all lines; the answer goes to
                // UpdateSalesPersonToLines.
                bool hasSalesPersonChange = false;
                if (this._isSPLineLevel && string.Compare(vm1.SelectedSalesPerson, this.SelectedSalesPerson) != 0 && this.SalesEntities.Any(s => s.SalesPerson != vm1.SelectedSalesPerson))
                {
                    if (MessageBox.Show(SystemVariables.ApplySalesPersonToAllLinesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                    {
                        hasSalesPersonChange = true;
                    }
                }

                // SelectedFieldList must hold at least 14 entries. Entries 12 and 13 go through
                // Convert.ToDateTime, where null gives DateTime.MinValue and unparseable text
                // throws into the outer catch. The delivery method is sent only when it is visible
                // and selected.
                InvoiceDocEntity invDocEntity = new InvoiceDocEntity
                {
                    Reference = vm1.Reference,
                    Notes = vm1.Notes,
                    SalesName = vm1.SelectedSalesPerson,
                    AddInfo = vm1.AdditionalInfo,
                    InvDocID = this.DocNumber,
                    StatusTypeCode = vm1.SelectedStatus.StatusTypeCode,
                    CNReasonCode = vm1.SelectedCNReason,
                    Field1 = vm1.SelectedFieldList[0],
                    Field2 = vm1.SelectedFieldList[1],
                    Field3 = vm1.SelectedFieldList[2],
                    Field4 = vm1.SelectedFieldList[3],
                    Field5 = vm1.SelectedFieldList[4],
                    Field6 = vm1.SelectedFieldList[5],
                    Field7 = vm1.SelectedFieldList[6],
                    Field8 = vm1.SelectedFieldList[7],
                    Field9 = vm1.SelectedFieldList[8],
                    Field10 = vm1.SelectedFieldList[9],
                    Field11 = vm1.SelectedFieldList[10],
                    Field12 = vm1.SelectedFieldList[11],
                    Field13 = Convert.ToDateTime(vm1.SelectedFieldList[12]),
                    Field14 = Convert.ToDateTime(vm1.SelectedFieldList[13]),
                    Bookmark = vm1.IsBookmark,
                    DelMethodCode = this.IsDeliveryMethodVisible && this.SelectedDeliveryMethod != null ? this.SelectedDeliveryMethod : null,
                    SalesEntities = this.SalesEntities,
                    AuthorizeTrackingList = this._authorizeTrackingList
                };

                // The final argument is true for invoices and credit notes. A non-null result
                // replaces the grid lines; a null result leaves them unchanged.
                InvoiceDocEntity ret = await this._salesDB.UpdateSalesPersonToLines(hasSalesPersonChange, invDocEntity, this._transactionType == ARSalesType.InvoiceForm || this._transactionType == ARSalesType.CreditForm);
                if (ret != null)
                {
                    this.SalesEntities = ret.SalesEntities;
                }

                // The view model is updated only after the database call succeeds, so an exception
                // above leaves the screen showing the old values.
                this.Reference = vm1.Reference;
                this.Notes = vm1.Notes;
                this.AdditionalInfo = vm1.AdditionalInfo;
                this.IsBookmarkChecked = vm1.IsBookmark;
                this.SelectedSalesPerson = vm1.SelectedSalesPerson;
                this.SelectedStatusType = vm1.SelectedStatus.StatusTypeCode;
                this.SelectedCreditNote = vm1.SelectedCNReason;
                this.SelectedFieldDataList = new List<string>(vm1.SelectedFieldList);

                // New optional field values are saved to the autocomplete store, then the
                // suggestions are reloaded.
                await this._salesDB.SaveOptionalFieldsAutoComplete(this.GetOptionalFieldsValue());
                this.LoadOptionalFieldsAutoComplete();
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// save optional fields autocomplete
        /// </summary>
        public async void SaveOptionalFieldsAutoComplete()
        {
            // Saves any new optional field values; as an async void method it shows errors instead
            // of passing them to the caller.
            try
            {
                List<AutoCompleteEntity> autoCompleteList = this.GetOptionalFieldsValue();
                await this._salesDB.SaveOptionalFieldsAutoComplete(autoCompleteList);
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Collects the text values of OptionalField0–11 (the two date fields are not included)
        /// that are non-empty and not already listed in FieldDataList at the same index;
        /// FieldDataList needs 12 entries. Field numbers are 1-based: OptionalField3 = "Blue",
        /// missing from FieldDataList[3], gives Field 4. The result is empty when nothing is new.
        /// </summary>
        private List<AutoCompleteEntity> GetOptionalFieldsValue()
        {
            List<AutoCompleteEntity> autoCompleteList = new List<AutoCompleteEntity>();

            //save field data
            string[] fieldList = new[]
            {
                this.OptionalField0, this.OptionalField1, this.OptionalField2, this.OptionalField3,
                this.OptionalField4, this.OptionalField5, this.OptionalField6, this.OptionalField7,
                this.OptionalField8, this.OptionalField9, this.OptionalField10, this.OptionalField11
            };

            for (byte index = 0; index < 12; index++)
            {
                if (!string.IsNullOrEmpty(fieldList[index]))
                {
                    if (!this.FieldDataList[index].Contains(fieldList[index]))
                    {
                        autoCompleteList.Add(new AutoCompleteEntity
                        {
                            Field = Convert.ToByte(index + 1),
                            Value = fieldList[index],
                            Module = (byte)AutoCompleteModuleEnum.Sales
                        });
                    }
                }
            }

            return autoCompleteList;
        }

        /// <summary>
        /// Builds the line numbers as one string with each number followed by "~", skipping blank
        /// lines: lines A, blank, B give "A~B~".
        /// </summary>
        private async void OpenInventoryUpsell()
        {
            try
            {
                StringBuilder sbDocNumbers = new StringBuilder();
                foreach (SalesEntity salesItem in this.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(salesItem.Number))
                    {
                        sbDocNumbers.Append(salesItem.Number);
                        sbDocNumbers.Append("~");
                    }
                }

                IEnumerable<InvUpsellEntity> invUpsellList = await this._salesDB.GetInventoryUpsellsData(sbDocNumbers.ToString(), this.CustName);

                // The result is wrapped in a new ObservableCollection; a null result makes the
                // constructor throw ArgumentNullException, which is caught below.
                this.InventoryUpsellList = new ObservableCollection<InvUpsellEntity>(invUpsellList);
                // Without a handler the list is loaded but nothing is shown or added; a false
                // result from the handler also adds nothing.
                if (this.EventOpenInventoryUpsellForm != null)
                {
                    if (!this.EventOpenInventoryUpsellForm())
                    {
                        return;
                    }

                    // _isUpsellItemLoad stays true while lines are added; the finally block resets
                    // it on every exit, including the returns and errors.
                    this._isUpsellItemLoad = true;
                    foreach (var invUpsell in this.InventoryUpsellList.Where(i => i.IsSelected))
                    {
                        // Each selected item fills the last grid line as if typed: a blank line is
                        // ensured, its fields are set, and the Number after-edit runs on it.
                        this.ValidateGridAddNewIfNeeded(false, false, false);

                        SalesEntity salesItem = this.SalesEntities.LastOrDefault();
                        salesItem.Number = invUpsell.PartItemNumber;
                        // The inventory location is looked up separately for each upsell item.
                        salesItem.Location = await this.FetchInvLocation(invUpsell.PartItemNumber, false, string.Empty);
                        salesItem.Description = invUpsell.UpsellDescription;
                        salesItem.Qty = invUpsell.QtyToUse;
                        salesItem.TaxCode = this._taxCode;

                        this.ValidateGridAddNewIfNeeded(false, false, false);
                        this.GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(true), this.SalesEntities.IndexOf(salesItem), false, false, false, false, false, false, false, false);

                        // The quantity is set again before the Qty after-edit, so that step uses
                        // the upsell quantity whatever the Number step left.
                        salesItem.Qty = invUpsell.QtyToUse;
                        this.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), this.SalesEntities.IndexOf(salesItem), false, false, false, false, false, false, false, false);
                    }

                    return;
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                this._isUpsellItemLoad = false;
            }
        }
    }
}
