/*
 * Runs the steps around recording a sales document and loading its customer. These steps include
 * the back-order reason prompt, the follow-up after an invoice is processed, credit note
 * authorisation, copying the current lines into a new sales order, the invoice recording path with
 * an optional cash bank step, pick ticket issue, and adding or removing the instalment finance
 * charge row. SetCustomer calls RetrieveCustomerSettings first. That method fills
 * RetrieveCustomerSetting and the customer fields, then calls SelectDocumentForm, which reads
 * RetrieveCustomerSetting, so the settings must be loaded before the form is chosen. The methods
 * share view-model state such as DocNumber, SalesEntities, _isCreditHold, _isISTerm and the
 * record-in-progress flags, and hand dialogs to the UI through the Event* delegates.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Transactions;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Controls;
using System.Windows.Threading;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Warehouse;
using Palladium.Entities;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Core;
using DevExpress.Data;
using System.Net.Http.Headers;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;
using MessageBox = System.Windows.Forms.MessageBox;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Functions

        #region Backorder
        /// <summary>
        /// Returns false when no back-order form handler is attached. If the user cancels the form,
        /// it throws InvalidUserOperationException with the record-cancel message. Otherwise it
        /// returns true once a reason has been chosen.
        /// </summary>
        private bool OpenBackOrder(BackOrdersViewModel backOrdersViewModel)
        {
            try
            {
                if (EventOpenBackOrderForm != null)
                {
                    if (!EventOpenBackOrderForm(backOrdersViewModel))
                        throw new InvalidUserOperationException(ExceptionMessage.RecordCancelMessage);
                    else
                    {
                        // An accepted form with no SelectedReason does not count. The same view
                        // model is shown again, so the user must either pick a reason or cancel,
                        // and cancelling throws.
                        if (string.IsNullOrEmpty(backOrdersViewModel.SelectedReason))
                        {
                            return OpenBackOrder(backOrdersViewModel);
                        }
                    }
                    return true;
                }
                else
                    return false;
            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }
        #endregion
        #region  Process Invoice functions
        /// <summary>
        /// Follow-up after an invoice is recorded. It locks the form, decides whether the cost
        /// center dialog must open, opens project allocation when lines are not fully allocated,
        /// and clears the adjusting flags. It may then print and sends an SMS if needed. Next it
        /// either starts a new document or reloads the invoice. ManageParcels runs last.
        /// </summary>
        private void AfterProcessInvoice(SalesHelperEntity salesHelper, Boolean isInvoiceConvert = false)
        {
            try
            {
                LockDownAfterRecord();
                #region Cost Center, Proj Accoc, ARDTLine, Prints, and Sms

                // True when the center dialog or the project allocation dialog was opened. If
                // documents are not cleared after recording, this flag makes the invoice reload
                // from DocNumber near the end.
                Boolean collCentDiaOpen = false;
                // Center allocation is considered only when profit centers are not auto-assigned.
                // Example: an invoice is being adjusted, this is not a conversion, the helper does
                // not maintain centers, CentersRemoved is 2, and PCSales and PCAllocPerc are both
                // false. The user is asked whether to continue, and Yes opens the dialog.
                if (!_isProfitCenterAutoAssign)
                {
                    if (IsAdjustingInv && !isInvoiceConvert)
                    {
                        if (salesHelper != null && !salesHelper.IsMaintainCenters)
                        {
                            if (salesHelper != null && salesHelper.CentersRemoved > 0 && !DefaultOptions.PCSales &&
                                !DefaultOptions.PCAllocPerc)
                            {
                                if (
                                    MessageBox.Show(SystemVariables.CenterAllocationLost,
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) == DialogResult.Yes)
                                    collCentDiaOpen = true;
                            }
                            else if ((DefaultOptions.PCSales || DefaultOptions.PCAllocPerc))
                            {
                                collCentDiaOpen = true;
                            }
                        }                            
                        else if (DefaultOptions.PCAllocPerc)
                        {
                            collCentDiaOpen = true;
                        }
                        // Reset on every adjusting, non-conversion path, whichever center branch
                        // was taken.
                        _isDTLinesChanged = false;
                    }
                    else if ((DefaultOptions.PCSales || DefaultOptions.PCAllocPerc))
                    {
                        collCentDiaOpen = true;
                    }
                }
                if (collCentDiaOpen)
                {
                    // Set before SalesCenters() runs, so the flag is already true during this
                    // automatic call.
                    _isCenterCalledByAuto = true;
                    SalesCenters();
                }

                if (DefaultOptions.ProjSales && salesHelper != null && salesHelper.IsProjNotAllocAll)
                {
                    OpenProjectAllocation();
                    // Marks a dialog as opened after project allocation as well. This lets the
                    // reload below happen even if no center dialog was shown.
                    collCentDiaOpen = true;
                }

                // The adjusting flags are cleared only after both dialogs have run. IsConvertingDA
                // is cleared only when this call came from a conversion.
                IsAdjusting = false;
                IsAdjustingInv = false;
                if (isInvoiceConvert)
                    IsConvertingDA = false;

                if (DefaultOptions.ARAutoPrintInv && !_isSkipRequiredFields)
                {
                    // While PrintData runs, the record-in-progress flag and record tag are
                    // cleared. They are set back to true and SystemVariables.RecordTag once it
                    // returns.
                    _isRecordInProgress = false;
                    _recordTag = string.Empty;
                    PrintData();
                    _isRecordInProgress = true;
                    _recordTag = SystemVariables.RecordTag;
                }
                SendSMSIfNecessary();

                #endregion

                //After Saving
                if (DefaultOptions.ARClearDocs && !_isSkipRequiredFields)
                {
                    if (IsMustStartNewAfterRecord)
                        NewSales();
                }
                else if (collCentDiaOpen)
                {
                    LoadInv(DocNumber);
                }
                // ManageParcels is async void, so this call starts it without waiting.
                // AfterProcessInvoice returns before the parcel records are written, and parcel
                // errors are shown by ManageParcels itself rather than passed up.
                ManageParcels();
            }
            catch (Exception Ex)
            {
                throw Ex;
            }
        }

        /// <summary>
        /// Writes parcel data only for DirectAR documents. The selected delivery method's
        /// environment setting must exist, be enabled, and be flagged for sales invoices; otherwise
        /// nothing happens.
        /// </summary>
        private async void ManageParcels()
        {
            try
            {
                if (_transactionType == ARSalesType.DirectAR)
                {
                    if (SelectedDeliveryMethod != null)
                    {
                        DeliveryMethodsEntity checkDlvEvnit = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);
                        if (checkDlvEvnit != null)
                        {
                            if (checkDlvEvnit.IsEnableEnvironment)
                            {
                                if (checkDlvEvnit.IsSalesInvoice)
                                {
                                    // The parcel header takes the waybill, service, count,
                                    // measurements and five receiver address lines from the
                                    // invoice item details view model, keyed by DocNumber.
                                    InvoiceDocParcelsEntity invoiceDocParcelsEntity = new InvoiceDocParcelsEntity();
                                    invoiceDocParcelsEntity.InvDocID = DocNumber;
                                    invoiceDocParcelsEntity.WaybillNo = _salesInvoiceItemDetailsViewModel.WaybillNumber;
                                    invoiceDocParcelsEntity.ServiceType = _salesInvoiceItemDetailsViewModel.ServiceType;
                                    invoiceDocParcelsEntity.NoOfParcel = _salesInvoiceItemDetailsViewModel.NoOfParcel;
                                    invoiceDocParcelsEntity.Mass = _salesInvoiceItemDetailsViewModel.Weight;
                                    invoiceDocParcelsEntity.Height = _salesInvoiceItemDetailsViewModel.Height;
                                    invoiceDocParcelsEntity.Length = _salesInvoiceItemDetailsViewModel.Length;
                                    invoiceDocParcelsEntity.Width = _salesInvoiceItemDetailsViewModel.Width;
                                    invoiceDocParcelsEntity.ReceiverAddr1 = _salesInvoiceItemDetailsViewModel.Street1;
                                    invoiceDocParcelsEntity.ReceiverAddr2 = _salesInvoiceItemDetailsViewModel.Street2;
                                    invoiceDocParcelsEntity.ReceiverAddr3 = _salesInvoiceItemDetailsViewModel.Suburb;
                                    invoiceDocParcelsEntity.ReceiverAddr4 = _salesInvoiceItemDetailsViewModel.City;
                                    invoiceDocParcelsEntity.ReceiverAddr5 = _salesInvoiceItemDetailsViewModel.PostCode;
                                    await _salesDB.InvDocParcelInsert(invoiceDocParcelsEntity);

                                    // Dimension rows are saved only when there are two or more
                                    // parcel detail rows. With exactly one row, only the header's
                                    // mass, height, length and width are written.
                                    if (_salesInvoiceItemDetailsViewModel.ParcelDetailData != null &&
                                        _salesInvoiceItemDetailsViewModel.ParcelDetailData.Count > 1)
                                    {
                                        await _salesDB.InvoiceDocParcelDimensionInsert(DocNumber,
                                            _salesInvoiceItemDetailsViewModel.ParcelDetailData.ToList());
                                    }

                                    // Integration runs only after the header and any dimension
                                    // rows have been awaited and inserted.
                                    await EnvironIntegrationProcess();
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns true unless credit note authorisation is required and is not obtained. It is
        /// required when Total is zero or less, the first line's Qty is negative, the user is not
        /// an admin, and the user lacks the workshop or AR credit-note adjust right. Example: Total
        /// is -150, the first row has Qty -1, and a non-admin lacks ARCNAdjAllowed; the
        /// authorisation dialog opens. If no authorisation handler is attached, the method returns
        /// true without asking.
        /// </summary>
        private async Task<Boolean> GetCNActiveCheck()
        {
            #region Credit Note Authorization check
            if (Total <= 0 && SalesEntities.FirstOrDefault().Qty < 0 && !CommonProperties.PL_oCurrentUser.IsAdmin)
            {
                Boolean activeIsNotAllowed;
                //If workshop
                if (IsWorkshop)
                    activeIsNotAllowed = !CommonProperties.PL_oCurrentUser.WSCNAdjAllowed;
                else
                    activeIsNotAllowed = !CommonProperties.PL_oCurrentUser.ARCNAdjAllowed;
                //Credit Note Authorization 
                if (activeIsNotAllowed)
                {
                    try
                    {
                        if (EventOpenAuthorization != null)
                        {
                            _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.CreditNote, false);
                            _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditNoteTitle,
                                                                                _authorizationViewModel.WindowTitle);
                            // Only admins, or users with the credit-note changes right for the
                            // current mode (workshop or AR), can be picked as the authorising
                            // user.
                            _authorizationViewModel.UserList =
                                new ObservableCollection<UserEntity>(
                                    new List<UserEntity>(
                                            await _commonAccessDB.GetARUsers()).Where(a => a.IsAdmin || (IsWorkshop
                                                ? a.WSCNChangesAllowed
                                                : a.ARCNChangesAllowed)));
                            // Repeats until the typed password matches the selected user's
                            // password, or the dialog is cancelled, which returns false. After
                            // each failed try the password is cleared before the dialog reopens.
                            while (true)
                            {
                                //if cancelled, pop out
                                if (!EventOpenAuthorization(_authorizationViewModel))
                                    return false;
                                //if success
                                if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                                                    _authorizationViewModel.SelectedUser.Password))
                                    break;
                                //if fail, clean up pwd, continue
                                MessageBox.Show(SystemVariables.PasswordFailure,
                                                SystemVariables.ApplicationProductName, MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation);
                                _authorizationViewModel.Password = null;
                            }
                            // Records which user authorised the credit note on behalf of the
                            // current user. ReasonCode is filled only when a reason was selected.
                            // The entry is added to _authorizeTrackingList.
                            AuthorizeTrackingEntity authorizeTracking = new AuthorizeTrackingEntity();
                            authorizeTracking.DocType = (int)AuthorizationType.CreditNote;
                            authorizeTracking.IsAdjust = false;
                            authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                            authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            authorizeTracking.ChangeType = (int)AuthorizationChangeType.Active;
                            if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            {
                                authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                            }
                            _authorizeTrackingList.Add(authorizeTracking);
                            // Keeps the discount percent in force at the moment of authorisation.
                            _overAllDisc = DiscountPercent;
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                        // Any failure while authorising is shown and treated as a refusal.
                        return false;
                    }
                }
            }
            #endregion
            return true;
        }

        #endregion
        #region Sales Order
        /// <summary>
        /// Creates a new SalesOrder view model for the same customer and reference, takes the next
        /// document number, and loads the customer into it. It then copies every current line with
        /// the quantity negated and files the order. The price comes from the RepairCharge of the
        /// pallet whose PartNumber matches the line number. Example: a line with Qty -3 on a pallet
        /// part with RepairCharge 25 becomes an order line with Qty 3 and Price 25.
        /// </summary>
        private async void SaveSO()
        {
            try
            {
                IsLoadingOrConverting = true;
                SalesViewModel _newOrder = new SalesViewModel(ARSalesType.SalesOrder, true);
                _newOrder.CustName = this.CustName;
                _newOrder.DocNumber = await _newOrder.GetNextDocNumber(0);
                _newOrder.Reference = this.Reference;
                await _newOrder.RetrieveCustomerSettings(false);
                _newOrder.RetrieveCustomerLocation();
                await PopulateCustomerDeliveryMethods();
                await _newOrder.SetCustomer(false);
                _newOrder._isCopyNoUpsell = true;
                IEnumerable<InvEntity> pallectList = await _salesDB.GetPallet();
                for (int i = 0; i < this.SalesEntities.Count; i++)
                {
                    // A line that matches no pallet gets the decimal default, 0, as its price.
                    decimal refundDue = pallectList.Where(x => x.PartNumber == this.SalesEntities[i].Number)
                        .Select(y => y.RepairCharge).FirstOrDefault();
                    _newOrder.SalesEntities[i].Number = this.SalesEntities[i].Number;
                    // Each field set on the new order is followed by GridAfterEdit with that
                    // field's description and the row index, just as a grid edit would be handled
                    // for that row.
                    _newOrder.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), i);
                    _newOrder.SalesEntities[i].Location = this.SalesEntities[i].Location;
                    _newOrder.SalesEntities[i].Description = this.SalesEntities[i].Description;
                    _newOrder.SalesEntities[i].Qty = this.SalesEntities[i].Qty * -1;
                    _newOrder.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), i);
                    // Price is set last, so the refund amount replaces whatever price the number
                    // and quantity edits left.
                    _newOrder.SalesEntities[i].Price = refundDue;
                    _newOrder.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), i);
                }
                
                _newOrder.SelectedSalesPerson = this.SelectedSalesPerson;
                _newOrder.CalcTotals(false);
                _newOrder.FileRecordClick();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                IsLoadingOrConverting = false;
            }
            // The loading flag is cleared whether filing succeeded or failed.
            IsLoadingOrConverting = false;
        }
        #endregion
        /// <summary>
        /// isFinChrgeRow is the row index of the instalment finance charge added earlier, or
        /// negative when there is none. For positive totals the payment's tender type is read, and
        /// its IP address is decrypted. If the tender uses cashbook integration, the cash bank form
        /// must accept the amount before anything is recorded.
        /// </summary>
        private async Task RecordInvoice(Int32 isFinChrgeRow)
        {
            try
            {
                Boolean isCashbookIntegration = false;
                String ipAddress = String.Empty;
                int portNumber = 0;
                // A total of zero or less skips the tender lookup, so credit notes and zero-value
                // invoices always take the path without the cash bank step.
                if (Total > 0)
                {
                    TenderTypesEntity tender = await _salesDB.GetTenderTypeData(SelectedPayment);
                    tender.IPAddress = EncryptionHelper.DecryptString(tender.IPAddress, SystemVariables.PL_EncryptKeyOwnership);
                    isCashbookIntegration = tender.IsCashbookIntegration;
                    ipAddress = tender.IPAddress;
                    portNumber = tender.PortNumber;
                }

                if (isCashbookIntegration)
                {
                    Boolean openCashBankResponse = false;
                    decimal amount = Total;
                    if (EventOpenCashBankForm != null)
                        openCashBankResponse = EventOpenCashBankForm(amount, ipAddress, portNumber);
                    // If the cash bank form declines or no handler is attached, nothing is sent or
                    // processed. The finance charge row also stays in the grid.
                    if (openCashBankResponse)
                    {
                        // The ERP send result goes through Convert.ToBoolean. False skips
                        // processing and leaves IsPosted to decide what follows.
                        if (Convert.ToBoolean(await ERPSendInvoiceData()))
                        {
                            if (!IsConvertingDA)
                                await ProcessInvoice();
                            else
                                await ProcessInvoiceConvert();
                        }
                        // A posted document is reloaded from DocNumber. An unposted one under
                        // instalment terms has its finance charge row removed, so the grid is back
                        // to its state before the row was added.
                        if (IsPosted)
                        {
                            LoadInv(DocNumber);
                        }
                        else
                        {
                            if (_isISTerm)
                            {
                                if (isFinChrgeRow >= 0)
                                {
                                    SalesEntities.RemoveAt(isFinChrgeRow);
                                }
                            }
                        }
                    }
                }
                else
                {
                    // Same send, process and reload sequence as above, without the cash bank step.
                    if (Convert.ToBoolean(await ERPSendInvoiceData()))
                    {
                        if (!IsConvertingDA)
                            await ProcessInvoice();
                        else
                            await ProcessInvoiceConvert();
                    }
                    if (IsPosted)
                    {
                        LoadInv(DocNumber);
                    }
                    else
                    {
                        if (_isISTerm)
                        {
                            if (isFinChrgeRow >= 0)
                            {
                                SalesEntities.RemoveAt(isFinChrgeRow);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Issues pick tickets for DocNumber through a new PickTicketsViewModel set to flow
        /// scenario 1. When PL_AutoPrintPT is on, printing follows the issue.
        /// </summary>
        private void AutoIssuePT()
        {
            _warehousePickTicketsViewModel = new PickTicketsViewModel();
            _warehousePickTicketsViewModel.SetFlowScenario(1);
            _warehousePickTicketsViewModel.AutoIssue(DocNumber);
            if (SystemVariables.PL_AutoPrintPT)
            {
                AutoPrintPT();
            }
        }

        /// <summary>
        /// Prints pick tickets for DocNumber using a new print view model on each call.
        /// </summary>
        private void AutoPrintPT()
        {
            _warehousePickTicketsPrintViewModel = new PrintPickTicketsViewModel();
            _warehousePickTicketsPrintViewModel.AutoPrint(DocNumber);
        }

        /// <summary>
        /// False when no split payment handler is attached; otherwise the handler's result for
        /// _splitPaymentsViewModel.
        /// </summary>
        private Boolean OpenSplitPayment()
        {
            return EventOpenSplitPaymentForm != null && EventOpenSplitPaymentForm(_splitPaymentsViewModel);
        }

        #region HP Finance Charge
        /// <summary>
        /// When instalment terms are selected, SalesEntities is replaced with a new collection
        /// holding every row whose Number differs from _finChargeService. Example: rows A, FIN, B
        /// become A, B. The property is given a new instance rather than having rows removed in
        /// place.
        /// </summary>
        private async Task RemoveHPFinanceCharge()
        {
            try
            {
                if (await IsISTermSelected())
                {
                    this.SalesEntities = new ObservableCollection<SalesEntity>(SalesEntities.Where(s => s.Number != _finChargeService));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Adds a grid row through ValidateGridAddNewIfNeeded and takes the last row as the finance
        /// charge line. It sets the part number, price and instalment tax code, each followed by
        /// GridAfterEdit, and returns that row's index. Example: four rows after the add return
        /// index 3. On error it shows the exception and returns 0.
        /// </summary>
        private Int32 WriteISFinChrgeEntry(String partNumber, Decimal amount, DateTime dueDate)
        {
            try
            {
                ValidateGridAddNewIfNeeded(true, false, false, true);
                var iSFinChrgeRow = SalesEntities.Count() - 1;
                SalesEntity sEntity = SalesEntities.LastOrDefault();
                sEntity.Number = partNumber;
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), iSFinChrgeRow);
                // Price and tax code are applied after the number edit, so they replace any values
                // that edit produced for the row.
                sEntity.Price = amount;
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), iSFinChrgeRow);
                sEntity.TaxCode = _installSaleTaxCode;
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), iSFinChrgeRow);
                return iSFinChrgeRow;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return 0;
            }
        }
        #endregion

        #region Customer Settings
        /// <summary>
        /// Loads the customer settings, and optionally clears the credit hold when ignoreHold is
        /// set. It then checks for instalment terms and for credit hold by transaction type. If
        /// either check fails, the error is shown, the form is cleared, and the method returns
        /// before account info is read.
        /// </summary>
        public async Task SetCustomer(bool loadCombosButDontSet = false, Boolean ignoreHold = false, Boolean isFromInterestBilling = false)
        {
            await RetrieveCustomerSettings(loadCombosButDontSet, isFromInterestBilling);
            if (ignoreHold)
                _isCreditHold = false;
            _isISTerm = await IsISTermSelected();
            // DirectAR and CashSale documents cannot use instalment terms unless required fields
            // are being skipped.
            if (_transactionType == ARSalesType.DirectAR || _transactionType == ARSalesType.CashSale)
            {
                if (_isISTerm && !_isSkipRequiredFields)
                {
                    try
                    {
                        // Throwing and catching here routes the message through ErrorDialog.
                        // Clearing and returning then stop the rest of the customer setup.
                        throw new InvalidUserOperationException(ExceptionMessage.InstalmentSalesMessage);
                    }
                    catch (Exception Ex)
                    {
                        ErrorDialog.ShowDialog(Ex);
                        await ClearForm(true, true);
                        return;
                    }
                }
            }
            // A held customer blocks every transaction type except Quotation, CashSale,
            // CreditRequest, SalesOrder and ISP_Layby. For example, DirectAR is cleared. When
            // RetrieveCustomerSettings found no customer, it set the hold, so this branch also
            // fires for an unknown name.
            if (_isCreditHold && _transactionType != ARSalesType.Quotation && _transactionType != ARSalesType.CashSale
                && _transactionType != ARSalesType.CreditRequest && _transactionType != ARSalesType.SalesOrder && _transactionType != ARSalesType.ISP_Layby)
            {
                try
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.CustomerCreditHoldMessage, SystemVariables.PL_NameCustomer));
                }
                catch (Exception Ex)
                {
                    ErrorDialog.ShowDialog(Ex);
                    await ClearForm(true, true);
                    return;
                }
            }
            else if (_isCreditHold && _transactionType == ARSalesType.Quotation)
            {
                MessageBox.Show(string.Format(ExceptionMessage.CustomerQuotationStatusMessage, SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else if (_isCreditHold)
            {
                if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.ISP_Layby)
                {
                    MessageBox.Show(string.Format(ExceptionMessage.CustomerOrderStatusMessage, SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            if (string.IsNullOrEmpty(CustName))
                return;

            RetrieveCustomerAccountInfo();
        }

        /// <summary>
        /// Fills the view model from the customer record found by CustName, and returns at once
        /// when the name is null or empty. When loadCombosButDontSet is true, the stored fields are
        /// still loaded, but terms, department, exchange enablement and discount are left alone.
        /// Any failure is shown, and ClearForm is started without being awaited.
        /// </summary>
        public async Task RetrieveCustomerSettings(Boolean loadCombosButDontSet,Boolean isFromInterestBilling=false)
        {
            CreditAvailableColor = "";
            if (CustName == null || CustName.Length == 0)
                return;

            try
            {
                RetrieveCustomerSetting = await _commonAccessDB.GetCustomerSettings(CustName);
                // For laybys with a layby price list option, the loaded record's price list is
                // replaced by the layby list before it is copied into _customerPriceList.
                if(this._transactionType == ARSalesType.ISP_Layby)
                {
                    if (DefaultOptions.IsLaybyPriceList && RetrieveCustomerSetting != null)
                    {
                        RetrieveCustomerSetting.Pricelist = DefaultOptions.ARLaybyPricelist;
                    }
                }
                // The terms combo is filled before the null check, so it is populated even when
                // the customer is not found.
                await PopulateComboBoxTerms();
                if (RetrieveCustomerSetting == null)
                {
                    // An unknown customer is marked as on hold before the exception. SetCustomer
                    // later reads that flag.
                    _isCreditHold = true;
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }
                this._term = RetrieveCustomerSetting.Term;
                if (!loadCombosButDontSet)
                {
                    //Terms Combo
                    if(this.TermsList!=null)
                        this.SelectedTerms = TermsList.Contains(_term) ? _term : null;
                    this.IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                    //Department Combo
                    if (RetrieveCustomerSetting.Department != null && !Convert.ToBoolean(this._defaultSalesPersons.ARDefDept))
                    {
                        // Departments are matched on their first four characters against the
                        // customer's department code. Entries shorter than four characters are
                        // skipped, and a later match replaces an earlier one. If nothing matches,
                        // the current selection is kept.
                        foreach (string dept in this.DepartmentList)
                        {
                            if (dept.ToString().Length >= 4)
                            {
                                string deptCode = dept.Substring(0, 4);
                                if (deptCode == RetrieveCustomerSetting.Department.ToString())
                                    this.SelectedDepartment = dept;
                            }
                        }
                    }
                    else
                    {
                        //Default to first one, only set when not empty
                        if (this.DepartmentList != null)
                            this.SelectedDepartment = this.DepartmentList.First<string>();
                    }
                    // Departments can be changed only when departments are enabled and the user
                    // has ARChangeDept. Both ternary branches return true or false exactly as
                    // ARChangeDept does.
                    if (!SystemVariables.PL_DepartmentsEnabled)
                        this.IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    else
                        this.IsDepartmentEnabled = (CommonProperties.PL_oCurrentUser.ARChangeDept
                                                    ? SystemVariables.PL_DepartmentsEnabled
                                                    : CommonProperties.PL_oCurrentUser.ARChangeDept);

                }
                //Currency Id
                this.CustomerCurrencyCode = !SystemVariables.PL_MulticurrencyEnabled ? SystemVariables.PL_HomeCurrencyCode : RetrieveCustomerSetting.Currency;
                // Exchange controls are shown only for a foreign-currency customer with
                // multicurrency on, and the total label then shows the currency code. With
                // multicurrency on and the home currency, IsExchangeVisible keeps its previous
                // value.
                if (String.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
                {
                    this.IsExchangeVisible = true;
                    if (!loadCombosButDontSet)
                    {
                        this.IsExchangeEnabled = true;
                        this.IsExchangeBtnEnabled = true;
                        this.IsExchangeSpinEditEnabled=true;
                    }
                    this.TotalAmount = "Total (" + CustomerCurrencyCode + "):";
                }
                else if(!SystemVariables.PL_MulticurrencyEnabled)
                {
                    this.IsExchangeVisible = false;
                }
                this._custVATId = RetrieveCustomerSetting.VAT;
                this._isUseCreditLimit = RetrieveCustomerSetting.IsCreditCtrl;
                this._creditLimitAmount = RetrieveCustomerSetting.CreditLimit;

                this._isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                this._deliveryMethod = (DelMethodEnum)RetrieveCustomerSetting.DelMethod;
                this._cellNumber = RetrieveCustomerSetting.CellPhone;
                if (RetrieveCustomerSetting.TaxCode != null)
                {
                    _taxCode = RetrieveCustomerSetting.TaxCode;
                }
                else
                {
                    _taxCode = string.Empty;
                }
                this._customerPriceList = RetrieveCustomerSetting.Pricelist;
                this._balDue = RetrieveCustomerSetting.BalDue;
                this._openOrders = RetrieveCustomerSetting.OpenOrders;
                this._balDueF = RetrieveCustomerSetting.BalDueF;
                this._openOrdersF = RetrieveCustomerSetting.OpenOrdersF;
                if (!loadCombosButDontSet)
                {
                    // _isDiscountSetOnCust is true only while DiscountPercent takes the customer's
                    // trade discount.
                    _isDiscountSetOnCust = true;
                    this.DiscountPercent = RetrieveCustomerSetting.TradeDiscPerc;
                    _isDiscountSetOnCust = false;
                }
                // A temporary limit applies when its expiry date is on or after DocumentDate and
                // the override is above zero. Example: limit 5000, override 8000, expiry after the
                // document date gives a limit of 8000 with the temporary flag set. A null expiry
                // leaves _isTemporaryLimitSet unchanged.
                if (RetrieveCustomerSetting.CreditLimitExpiryDate != null)
                {
                    this._creditLimitExpiryDate = Convert.ToDateTime(RetrieveCustomerSetting.CreditLimitExpiryDate);
                    if (this._creditLimitExpiryDate >= DocumentDate && RetrieveCustomerSetting.CreditLimitOverride > 0)
                    {
                        this._creditLimitAmount = RetrieveCustomerSetting.CreditLimitOverride;
                        this._isTemporaryLimitSet = true;
                    }
                    else
                    {
                        this._isTemporaryLimitSet = false;
                    }
                }
                this._openQuotes = RetrieveCustomerSetting.OpenQuotes;
                this._partialBackorders = (ARPartialBackordersEnum)RetrieveCustomerSetting.PartialBackorders;
                //Document forms
                SelectDocumentForm();
                this._isMatrixType = RetrieveCustomerSetting.IsMatrixType;
                this._matrixType = RetrieveCustomerSetting.MatrixType;

                if (RetrieveCustomerSetting.ValueBased != null)
                {
                    _contractPricing = RetrieveCustomerSetting.ValueBased;
                }
                else
                {
                    _contractPricing = string.Empty;
                }

                // When the default department comes from the user, the user's ARDefaultDepartment
                // is matched the same four-character way. An empty user default falls back to the
                // first list entry.
                if (this._defaultSalesPersons != null && !loadCombosButDontSet && Convert.ToBoolean(this._defaultSalesPersons.ARDefDept))
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                    {
                        foreach (string dept in this.DepartmentList)
                        {
                            if (dept.ToString().Length >= 4)
                            {
                                string deptCode = dept.ToString().Substring(0, 4);
                                if (deptCode == CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                                    this.SelectedDepartment = dept;
                            }
                        }
                    }
                    else
                    {
                        //Default to first one, only set when not empty
                        if (this.DepartmentList != null)
                            this.SelectedDepartment = this.DepartmentList.FirstOrDefault<string>();
                    }
                }

                if (!string.IsNullOrEmpty(_term))
                {
                    // The COD flag changes only when the lookup returns a value. A null result
                    // keeps whatever _isCODCustomer held before, including a value from an earlier
                    // customer.
                    bool? codTermResult = await _commonAccessDB.GetCODTerm(this._term);
                    if (codTermResult != null)
                    { _isCODCustomer = codTermResult; }
                }
                GetCODTerms(loadCombosButDontSet, isFromInterestBilling);
                // Whether an order number is required is derived from the customer's tax code.
                IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true, true);
                return;
            }
        }

        /// <summary>
        /// Chooses the print form once DefaultOptions exists and either original reprints are not
        /// blocked or the form selector is enabled. Invoices and cash sales use the customer's INV
        /// form, and orders and laybys use the ORD form, when that name is in DocumentFormList.
        /// Otherwise the list entry at the type's default index is used. Quotations and credit
        /// requests always use their default index. Other types get null.
        /// </summary>
        public void SelectDocumentForm()
        {
            if (DefaultOptions != null)
            {
                if (!DefaultOptions.BlockOrigInvReprint || IsDocumentFormEnabled)
                {
                    if (_transactionType == ARSalesType.DirectAR || _transactionType == ARSalesType.CashSale)
                    {
                        if (RetrieveCustomerSetting.INVFormDocName == null)
                        {
                            try
                            {
                                // ElementAt throws ArgumentOutOfRangeException when the default
                                // index is past the end of the list. The catch turns that into no
                                // selection.
                                this.SelectedDocumentForm = this.DocumentFormList != null && this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(
                                    _salesInvoiceDefault) : null;
                            }
                            catch (Exception)
                            {
                                this.SelectedDocumentForm = null;
                            }
                        }
                        else
                        {
                            this.SelectedDocumentForm = this.DocumentFormList.Contains(
                                RetrieveCustomerSetting.INVFormDocName)
                                                ? RetrieveCustomerSetting.INVFormDocName
                                                : null;
                            // A customer form name missing from the list falls back to the default
                            // index for invoices.
                            if (this.SelectedDocumentForm == null)
                                this.SelectedDocumentForm = this.DocumentFormList != null &&  this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(
                                   _salesInvoiceDefault) : null;
                        }
                    }
                    else if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.ISP_Layby)
                    {
                        if (RetrieveCustomerSetting.ORDFormDocName == null)
                        {
                            try
                            {
                                this.SelectedDocumentForm = this.DocumentFormList != null && this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(
                                    _salesOrderDefault) : null;
                            }
                            catch
                            {
                                this.SelectedDocumentForm = null;
                            }
                        }
                        else
                        {
                            this.SelectedDocumentForm = this.DocumentFormList.Contains(
                                RetrieveCustomerSetting.ORDFormDocName)
                                                ? RetrieveCustomerSetting.ORDFormDocName
                                                : null;
                            // A missing order form name falls back to the default index for
                            // orders.
                            if (this.SelectedDocumentForm == null)
                                this.SelectedDocumentForm = this.DocumentFormList != null && this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(
                                    _salesOrderDefault) : null;
                        }

                    }
                    else
                    {
                        try
                        {
                            // Example: a Quotation with a three-entry list and _salesQuoteDefault
                            // of 1 selects the second entry. An index of 5 would throw and end as
                            // null.
                            switch (_transactionType)
                            {
                                case ARSalesType.Quotation:
                                    this.SelectedDocumentForm = this.DocumentFormList != null && this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(_salesQuoteDefault) : null;
                                    break;
                                case ARSalesType.CreditRequest:
                                    this.SelectedDocumentForm = this.DocumentFormList != null && this.DocumentFormList.Count > 0 ? this.DocumentFormList.ElementAt<string>(_creditRequestDefault) : null;
                                    break;
                                default:
                                    this.SelectedDocumentForm = null;
                                    break;
                            }
                        }
                        catch
                        {
                            this.SelectedDocumentForm = null;
                        }
                    }
                }
            }
        }
        #endregion
        #endregion
    }
}
