/*
 * Holds the line-grid and form state of a sales document view model: it prices single lines,
 * deletes lines, resets the whole form to its defaults, picks a customer and fills in the
 * customer's details and VAT number. ProcessDocDTEntities, SelectedProcessDocDTEntity and
 * _transactionType are shared by nearly every method, and the transaction type decides which
 * quantity field is priced, which lines may be deleted and which controls show. The view is
 * reached only through events such as EventGetIndexOfCell and EventFocussedGridCell, each raised
 * only when it has a subscriber. Most methods catch their own exceptions and show them in
 * ErrorDialog instead of passing them on.
 */
using DevExpress.Mvvm;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.Reports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows.Threading;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Constants;
using System.Linq;
using System.Windows.Interop;
using Palladium.ViewModels.HelperClasses;


namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {


        /// <summary>
        /// Kept as one instance for the life of the view model; ClearForm only resets its
        /// IsInternalAsset flag and does not replace the object, so any other values set on it
        /// remain after a clear.
        /// </summary>
        public ServiceableItemsEntity InternalAssetInfo = new ServiceableItemsEntity();

        #region ESD
        #endregion ESD

        /// <summary>
        /// Recomputes Discount and Amount of one grid line from its price, a quantity chosen by
        /// transaction type and the given percentage, clamped to the range 0 to 100.
        /// </summary>
        private void SetCalculatedAmount(int row, decimal discountPer)
        {
            try
            {
                // ElementAt throws for a row outside the collection; the catch below turns that
                // into an error dialog and leaves the line untouched.
                var itemcode = ProcessDocDTEntities.ElementAt(row).Number;
                var price = ProcessDocDTEntities.ElementAt(row).Price;
                decimal quantity = 0;
                // Each transaction type prices a different quantity field: Qty for PL_Q and any
                // unlisted type, JobQty for PL_JQ and InvoicedQty for PL_IJB.
                switch (_transactionType)
                {
                    case WSTransactionType.PL_Q:
                        quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                    case WSTransactionType.PL_JQ:
                        quantity = ProcessDocDTEntities.ElementAt(row).JobQty;
                        break;
                    case WSTransactionType.PL_IJB:
                        quantity = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                        break;
                    default:
                        quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                        break;
                }
                // The subtotal is rounded to two places before any discount is taken from it, so
                // the full-discount case below cancels exactly this rounded figure.
                var subTot = Math.Round(price * quantity, 2);
                // A percentage of 100 or more is stored as exactly 100. Example: price 20,
                // quantity 2 and 120 percent give a discount of -40 and an amount of 0.
                if (discountPer >= 100)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                    ProcessDocDTEntities.ElementAt(row).Discount = subTot * -1;
                }
                else if (discountPer < 0)
                {
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                    ProcessDocDTEntities.ElementAt(row).Discount = 0;
                }
                else
                {
                    // OrigDiscountPercent is kept equal to DiscountPercentage whenever the
                    // discount is set here.
                    ProcessDocDTEntities.ElementAt(row).DiscountPercentage = Convert.ToDecimal(discountPer);
                    ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = Convert.ToDecimal(discountPer);

                    // The discount is stored as a negative amount and rounded to two places on its
                    // own, a half cent going to the even cent. Example: price 12.50, quantity 3 and
                    // 15 percent give a subtotal of 37.50 and a discount of -5.62.
                    ProcessDocDTEntities.ElementAt(row).Discount = Math.Round(subTot * ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100, 2) * -1;
                }

                // The amount uses the unrounded price times quantity plus the already rounded
                // discount, then rounds once more. Example: 37.50 + (-5.62) gives 31.88.
                ProcessDocDTEntities.ElementAt(row).Amount = Math.Round((price * quantity) + ProcessDocDTEntities.ElementAt(row).Discount, 2);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Passes the row and column name to the view; with no subscriber nothing is focused and no
        /// error is raised.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }

        /// <summary>
        /// Removes the selected grid line when editing is allowed, then keeps at least one line in
        /// the grid and recalculates totals and row numbers.
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            try
            {
                // The lines are marked as changed before any check, so a call that returns early
                // still leaves this flag set.
                _isDTLinesChanged = true;
                if (!IsAllowEditingGridCol)
                    return;

                if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
                    return;

                // For PL_IJB the quantities are adjusted before the removal rules below are
                // checked, and this runs whether or not the line is finally removed.
                if (_transactionType == WSTransactionType.PL_IJB)
                {
                    AdjustQtyOnRowDelete();
                }

                // The view is asked for the current cell before removal, because the removal below
                // works on SelectedProcessDocDTEntity.
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                switch (_transactionType)
                {
                    case WSTransactionType.PL_Q:
                    case WSTransactionType.PL_JQ:
                        ProcessDocDTEntities.Remove(SelectedProcessDocDTEntity);
                        break;
                    case WSTransactionType.PL_IJB:
                        // A PL_IJB line cannot be removed when it was already in an updated record
                        // and not added during the adjust, or when it came through a PJB-to-IJB
                        // conversion with a nonzero requisition quantity and was not added in that
                        // conversion.
                        if ((_isUpdateRecord && !SelectedProcessDocDTEntity.IsNewInAdjust) ||
                            (IsPJBToIJB && !SelectedProcessDocDTEntity.IsNewInConvert &&
                             SelectedProcessDocDTEntity.QtyFromReqvisition != 0)
                            )
                        {
                            System.Windows.Forms.MessageBox.Show(
                                string.Format(SystemVariables.CanNotRemoveInvoiceJobItem),
                                SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                System.Windows.Forms.MessageBoxIcon.Exclamation);
                            // Returning here skips the totals and row-number update, since no line
                            // was removed.
                            return;
                        }
                        else
                        {
                            ProcessDocDTEntities.Remove(SelectedProcessDocDTEntity);
                        }
                        break;
                }

                // When the last line was removed, ValidateGridAddNewIfNeeded is called so the grid
                // is not left with no lines.
                if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
                {
                    ValidateGridAddNewIfNeeded(false, false, false);
                }

                // With a single line left the Number column of row 1 is focused; this check reads
                // Count and relies on the collection not being null here.
                if (ProcessDocDTEntities.Count == 1)
                {
                    FocusedGridCell(1, SalesFieldName.Number.GetDescriptionAttribute());
                }

                // Totals are recomputed before row numbers are corrected, after every successful
                // removal.
                CalcTotals();
                CorrectRowNumberForAddDeleteRow(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Clears the form.
        /// </summary>
        /// <returns></returns>
        public async Task<bool> ClearForm(bool forceClear = true)
        {
            // Returns false when the user declines to discard the lines or when an exception
            // occurs during the reset, and true once every field has been reset.
            try
            {
                if (!IsPosted)
                {
                    // The discard prompt appears only for an unposted document, only when
                    // forceClear is false and only if some line has a Number; the loop stops at
                    // the first such line, so the prompt shows at most once.
                    if (!forceClear)
                    {
                        for (int r = 0; r < ProcessDocDTEntities.Count; r++)
                        {
                            if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(r).Number))
                            {
                                if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                                    return false;
                                else
                                    break;
                            }
                        }
                    }
                }

                isServiceableItemOptional = true;
                _isConvert = false;
                IsVisibleInternalAssetLabel = false;
                _quoteDocID = string.Empty;
                _isRecordInProgress = false;
                _isUpdateRecord = false;
                _custVATId = string.Empty;
                VATNoText = string.Empty;
                WarehouseInfo = string.Empty;
                IsEnabledAdjustButton = false;
                IsEnabledRemoveBtn = false;
                IsEnabledAdjust = false;
                IsEnabledJobTemplate = false;
                IsSalesPersonEnabled = true;
                IsDepartmentEnabled = true;
                IsTechnicianEnabled = true;
                IsTermsEnabled = false;
                IsEnabledSameAsCustomer = true;
                IsCheckedSameAsCustomer = false;
                IsEnabledCustomer = true;
                IsEnabledOwner = true;
                IsEnabledSIPicker = true;
                IsEnabledRecordButton = true;
                InternalAssetInfo.IsInternalAsset = false;
                SelectedServiceableItemCode = string.Empty;
                SelectedServiceableItemName = null;
                SelectedJobTemplateCode = null;
                // The revision list is reset to the single entry "1", and that entry is selected.
                RevisionNumbers = new List<string> { "1" };
                SelectedRevisionNumber = RevisionNumbers[0];


                OwnerName = string.Empty;
                OwnerDetails = string.Empty;
                CustomerName = string.Empty;
                CustomerDetails = string.Empty;


                AccountBalanceText = string.Empty;
                OpenOrdersText = string.Empty;
                OpenQuotesText = string.Empty;
                CreditAvailableText = string.Empty;

                // GetNextDocNumber is passed 0 here; the next numbers are fetched again from the
                // database further down.
                DocNumber = GetNextDocNumber(0);
                Reference = string.Empty;
                AdditionalInfo = string.Empty;
                IsDeliveryLocationEnabled = false;

                // Delivery cost lines are taken from the current lines before the collection is
                // replaced below; moving this after that replacement would read only the new empty
                // line.
                _deliveryCostList =
                    new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(ProcessDocDTEntities?.ToList(),
                        true));

                IsDeliverMethodEnabled = false;

                // The grid is rebuilt with one empty line, which also becomes the selected line,
                // so the grid never starts empty.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                ProcessDocDTEntities.Add(new SalesEntity());
                SelectedProcessDocDTEntity = ProcessDocDTEntities.FirstOrDefault();
                Notes = string.Empty;

                // Raised with true so the view can handle the job instruction text of the rich
                // edit control as part of the clear.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(true);
                }
                IsAllowEditingAmount = _defaultOptions.ARAllowProcessTotal;
                IsAllowEditingMarginPercentage = false;
                IsChangeDocInfoEnabled = false;
                SelectedDeliveryMethod = null;

                SelectedSalesPerson = string.Empty;
                SelectedDepartment = string.Empty;
                SelectedTechnician = string.Empty;
                SelectedTerms = string.Empty;

                IsExchangeVisible = false;
                _isDontCalcTotals = false;

                _isDontGetDataFromJobTemplate = false;

                IsQuoteToPJB = false;
                IsPJBToIJB = false;

                // A failure while fetching document numbers or the profile code is shown but does
                // not stop the reset; the quantity button stays as it was in that case.
                try
                {
                    await _salesDB.GetNextDocNumbersSales();
                    // A profile code of 0 hides the quantity button and any other value shows it.
                    if (await _commonAccessDB.GetProfileCode() == 0)
                        IsQuantityButtonShow = false;
                    else
                        IsQuantityButtonShow = true;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                TotalMarginPercentage = 0;
                SubTotal = 0;
                DiscountPercent = 0;
                Discount = 0;
                DeliveryCost = 0;
                VAT = 0;
                Total = 0;
                Weight = 0;
                Volumetric = 0;

                if (_lstPartNumbers != null)
                    _lstPartNumbers.Clear();

                IsItemImportEnabled = false;
                IsPosted = false;
                _isDTLinesChanged = false;
                // ResetDateCombo sets the widest system date range, which the lines below replace
                // at once with either the session date alone or the earliest and maximum allowed
                // dates.
                ResetDateCombo();
                if (_defaultOptions.InvSessOnly)
                {
                    MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                    MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                }
                else
                {
                    MinDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                    MaxDocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed;
                }
                DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                MinRequiredDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed;
                // The required date is the session date plus ReqRec days, so a ReqRec of 7 puts it
                // one week after the session date.
                RequiredDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
                    .AddDays(_defaultOptions.ReqRec);

                _isMatrixType = false;

                SetAllowEditing(false);

                IsSplitPmtUsed = false;
                // A new GUID is taken on each clear, so every new document gets its own temporary
                // key.
                _tempGuid = Guid.NewGuid().ToString();
                FileCount = 0;
                TotalAmount = "Total";

                ClearSummary();

                _isFromLoadJobTemplate = false;
                EnableDisableBOCostBtn();
                IsEnabledIssueWork = false;

                IsPaymentEnabled = _defaultOptions.InvRec;
                _isCODCustomer = false;

                // The tender type goes back to "Cash" and the customer is treated as on credit
                // hold until RetrieveCustomerAccountInfo loads the real account values.
                _customerDefaultTenderType = "Cash";
                _isCreditHold = true;
                _defaultSalesPersonName = string.Empty;
                IsCRMEnabled = false;
                // Receipts are shown but disabled for PL_IJB and hidden for every other type; the
                // count and label are reset in both cases.
                if (_transactionType == WSTransactionType.PL_IJB)
                {
                    IsEnabledReceipt = false;
                    IsVisibleReceipt = true;
                }
                else
                {
                    IsVisibleReceipt = false;
                }
                ReceiptCount = 0;
                ReceiptLabel = "Allocated Receipts";

                #region Cash/ Credit/ On Account

                // With InvRec set, split or installment payment settings select OnAccount and any
                // other setting selects its own name, each only if PaymentList holds it; otherwise
                // the selection is null. Without InvRec, OnAccount is chosen when listed.
                if (_defaultOptions.InvRec)
                {
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment
                        || _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                    {
                        if (PaymentList != null)
                            SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    }
                    else
                    {
                        if (PaymentList != null)
                            SelectedPayment = PaymentList.Any(p => p.Name == _salesPayViaReplace)
                                                  ? _salesPayViaReplace
                                                  : null;
                    }
                }
                else
                    SelectedPayment = PaymentList != null && PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;

                // Account number, description and change fields are hidden for on-account,
                // split-payment or IS-term sales; _isOnAccount and _isISTerm are not reset here,
                // so their current values decide this.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                    // The payment details are loaded only for the visible case;
                    // ConfigureAwait(true) resumes on the captured context, so the properties set
                    // after this await are set on the same thread as before.
                    await GetPaymentMethodDetails().ConfigureAwait(true);
                }

                #endregion Cash/ Credit/ On Account

                // Preview follows the current user's print-preview setting only for PL_IJB, and
                // the adjust control is hidden there when ESD is enabled.
                if (_transactionType == WSTransactionType.PL_IJB)
                {
                    IsPreviewEnabled = CommonProperties.PL_oCurrentUser.WSPrintPreview;
                    if (_defaultOptions.IsESDEnabled)
                    {
                        IsAdjustVisible = false;
                    }
                }

                // The PO button is made visible only for PL_JQ and is not hidden again for other
                // types, while it is disabled for every type.
                if (_transactionType == WSTransactionType.PL_JQ)
                {
                    IsCreatePOVisible = true;
                }

                IsCreatePOEnabled = false;

                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();

                _isSNLotCancelled = false;

                _overAllDisc = 0;

                SelectedStatusType = null;
                IsStatusTypeEnabled = true;
                IsDeliveryLocationEnabled = false;
                IsShipDescriptionReadOnly = false;

                IsViewQuoteEnabled = false;
                ViewQuoteLabel = "View Quotation";
                IsSalesCenterEnabled = false;
                IsProjectEnabled = false;
                IsCustFilterLabelVisible = false;
                if(_listInvBinExt != null)
                {
                    _listInvBinExt.Clear();
                }
                // A hybrid application takes the copy count from the user settings; otherwise a
                // single copy is used.
                if (!SystemVariables.IsHybridApplication)
                {
                    NoOfSalesCopy = 1;
                }
                else
                {
                    NoOfSalesCopy = NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.NoSalesCopies;
                }
                // The split-payment view model and the two country helper entities are replaced
                // with new instances, so no state from the previous document carries over.
                _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
                KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Clears the summary.
        ///</summary>
        private void ClearSummary()
        {
            try
            {
                SummaryOfWorshop = new SummaryOfWorshopEntityNew();
                InventoryTypeTotal = string.Empty;
                LabourTypeTotal = string.Empty;
                BuyoutTypeTotal = string.Empty;
                RecoveryTypeTotal = string.Empty;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Sets the document date bounds to the system minimum and maximum dates; callers such as
        /// ClearForm may narrow these bounds afterwards.
        /// </summary>
        public void ResetDateCombo()
        {
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
        }

        /// <summary>
        /// Asks the view for the current cell and then opens the tax code picker for
        /// SelectedRowIndex with the available TaxCodes.
        /// </summary>
        private void TaxCodeClick()
        {
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                if (EventOpenTaxCodePicker != null)
                {
                    decimal taxPercentage;
                    // The percentage returned through the out parameter is not used after the
                    // call.
                    EventOpenTaxCodePicker(SelectedRowIndex, TaxCodes, out taxPercentage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Opens the customer picker.
        /// </summary>
        /// <param name="isOwner">if set to <c>true</c> [is owner].</param>
        private async void OpenCustomerPicker(bool isOwner)
        {
            try
            {
                // ClearGrid is called without forcing, so when lines with a Number exist the user
                // must agree to change customer first; declining leaves the form unchanged.
                if (!ClearGrid(false))
                    return;

                if (EventOpenCustomerPickerForm != null)
                {
                    // When the picker returns false no customer details are loaded; the grid may
                    // already have been cleared by then.
                    if (!EventOpenCustomerPickerForm())
                        return;
                    IsExchangeVisible = false;
                    // SelectedCustomerNumber is read after the picker closes, so the picker is
                    // expected to have set it.
                    var customerDetails = await _createQuotationDB.GetCustomerDetails(SelectedCustomerNumber);
                    // The address is built from the non-empty fields only. Example: City
                    // "Springfield", Postal "1234" and Country "X" give "Springfield  ", a line
                    // break and "1234, X"; without a postal code the country follows the city on
                    // the same line.
                    string custAdd = string.Empty;
                    if (!string.IsNullOrEmpty(customerDetails.Description))
                    {
                        custAdd = customerDetails.Description + System.Environment.NewLine;
                    }

                    if (!string.IsNullOrEmpty(customerDetails.Street1))
                    {
                        custAdd += customerDetails.Street1 + System.Environment.NewLine;
                    }

                    if (!string.IsNullOrEmpty(customerDetails.Street2))
                    {
                        custAdd += customerDetails.Street2 + System.Environment.NewLine;
                    }

                    if (!string.IsNullOrEmpty(customerDetails.Suburb))
                    {
                        custAdd += customerDetails.Suburb + System.Environment.NewLine;
                    }

                    if (!string.IsNullOrEmpty(customerDetails.City))
                        custAdd += customerDetails.City + "  ";
                    if (!string.IsNullOrEmpty(customerDetails.Province))
                        custAdd += customerDetails.Province + "  ";
                    if (!string.IsNullOrEmpty(customerDetails.Postal))
                        custAdd += System.Environment.NewLine + customerDetails.Postal;
                    if (!string.IsNullOrEmpty(customerDetails.Country))
                        custAdd += ", " + customerDetails.Country;
                    if (!string.IsNullOrEmpty(customerDetails.Email))
                        custAdd += System.Environment.NewLine + customerDetails.Email;
                    if (!string.IsNullOrEmpty(customerDetails.Phone))
                        custAdd += System.Environment.NewLine + customerDetails.Phone;

                    CustomerName = SelectedCustomerNumber;
                    CustomerDetails = custAdd;

                    // With "same as customer" ticked, the owner name follows the newly picked
                    // customer.
                    if (IsCheckedSameAsCustomer)
                    { OwnerName = CustomerName; }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Empties the grid and leaves one new line, after confirmation when any line has a Number,
        /// but only for an unposted document and only when forceClear is false; a forced or posted
        /// call changes nothing.
        /// </summary>
        private bool ClearGrid(bool forceClear)
        {
            try
            {
                if (!IsPosted)
                {
                    if (!forceClear)
                    {
                        // The loop stops at the first line with a Number, so the user is asked at
                        // most once.
                        for (int r = 0; r < ProcessDocDTEntities.Count; r++)
                        {
                            if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(r).Number))
                            {
                                if (System.Windows.Forms.MessageBox.Show(SystemVariables.ChangeCustomerConfirmation, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                                    return false;
                                else
                                    break;
                            }
                        }

                        ProcessDocDTEntities.Clear();
                        ValidateGridAddNewIfNeeded(false, false, false);
                        // Setting this flag after the grid is cleared marks that the overdue
                        // message applies to the next customer.
                        _isOverDueMessage = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
            // True is returned after an exception as well, so callers carry on as if the grid was
            // cleared.
            return true;
        }

        /// <summary>
        /// Retrieves the customer account information.
        /// </summary>
        private async Task RetrieveCustomerAccountInfo()
        {
            try
            {

                // Account data and tender type are loaded only for a non-empty customer name; the
                // salesperson and VAT steps below run in either case.
                if (CustomerName != null && !string.IsNullOrEmpty(CustomerName))
                {
                    _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustomerName);
                    _customerDefaultTenderType = _customerAccountInfo.TenderType;

                    if (IsPaymentEnabled)
                    {
                        TenderTypesEntity temp = null;
                        if (PaymentList != null)
                        {
                            // The payment is set to the customer's tender type when PaymentList
                            // holds a match and to null otherwise.
                            temp = PaymentList.Where(p => p.Name == _customerDefaultTenderType).FirstOrDefault();
                        }
                        SelectedPayment = (temp == null) ? null : temp.Name;
                    }
                }

                // When ARDefSP is off, the customer's salesperson is fetched; if one exists, the
                // selection becomes _defaultSalesPersonName when the list holds it, or null.
                if (!_defaultSalesPersons.ARDefSP)
                {
                    _salesPerson = await _salesDB.GetCustomerSalesPersons(CustomerName);
                    if (!string.IsNullOrEmpty(_salesPerson))
                        SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName)
                        ? _defaultSalesPersonName
                        : null;
                }
                else
                {
                    // When ARDefSP is on, a non-empty default salesperson on the current user
                    // leads to the same choice from _defaultSalesPersonName.
                    if (CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                        SelectedSalesPerson = SalesPersonsList.Contains(_defaultSalesPersonName)
                                                  ? _defaultSalesPersonName
                                                  : null;
                }
                SetVATNumber();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Enables the VAT number only for a recordable PL_IJB document with ARRequestVAT set and a
        /// total at least ARMinValueForVAT in either direction. Example: with a minimum of 5000,
        /// totals of 6000 and -6000 enable it and 3000 does not.
        /// </summary>
        public void SetVATNumber(bool isAdjustMode = false)
        {
            if (_transactionType == WSTransactionType.PL_IJB && _defaultOptions.ARRequestVAT && Total >= _defaultOptions.ARMinValueForVAT && IsRecordEnabled)
            {
                IsVATNoEnabled = true;
                // In adjust mode the VAT text in the enabled branches keeps what the user typed;
                // only the disabled branch resets it to the customer's VAT id.
                if (!isAdjustMode)
                    VATNoText = _custVATId;
            }
            else if (_transactionType == WSTransactionType.PL_IJB && Total < 0 && _defaultOptions.ARRequestVAT && Total <= (_defaultOptions.ARMinValueForVAT * (-1)) && IsRecordEnabled)
            {
                IsVATNoEnabled = true;
                if (!isAdjustMode)
                    VATNoText = _custVATId;
            }
            else
            {
                IsVATNoEnabled = false;
                VATNoText = _custVATId;
            }

            // Outside adjust mode every branch ends with the customer's VAT id in VATNoText.
            if (!isAdjustMode)
                VATNoText = _custVATId;
        }

    }
}
