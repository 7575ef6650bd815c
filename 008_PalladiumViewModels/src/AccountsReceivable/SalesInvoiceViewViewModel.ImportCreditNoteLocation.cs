/*
 * Handles grid row navigation, line-item import, revision records, optional-field validation, the
 * courier item-details dialog, linking a credit request to a credit note, and re-costing a line
 * after its inventory location changes, all for one sales document. The view is reached only
 * through Event delegates, which are raised just when a handler is attached; several of them
 * return whether the user confirmed. Database work goes through _salesDB and _commonAccessDB. The
 * methods share SalesEntities, SelectedSalesItem, _transactionType and DocNumber. Many methods are
 * async void, so callers cannot await them and any failure is caught inside and swallowed or shown
 * with ErrorDialog.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.PivotGrid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Sales View View Model class
    /// </summary>
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Fire-and-forget: the caller continues before the count arrives, and FileCount is only
        /// written once the awaited query returns.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                // If the lookup throws, the exception is swallowed and FileCount keeps its
                // previous value.
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber);
            }
            catch(Exception)
            {

            }
        }

        public void ChangeCustomerClick()
        {
            ChangeCustomer();
        }

        /// <summary>
        /// Refreshes the per-row toolbar state after the grid's current row or column changes.
        /// WarehouseInfo is always cleared first, so it stays empty when the list is null or empty
        /// or nothing is selected.
        /// </summary>
        public void RowColChange()
        {
            WarehouseInfo = string.Empty;

            if (SalesEntities != null)
            {
                if (SalesEntities.Count != 0)
                {
                    if (SelectedSalesItem != null)
                    {
                        // The images command is enabled only when the selected line has at least
                        // one image.
                        IsViewImagesEnabled = SelectedSalesItem.ImageCount > 0;

                        // Special Order type items is not from the inventory. So should be disabled for special order items.
                        IsItemEnquiriesEnabled = SelectedSalesItem.Type != 5 && CommonProperties.PL_oCurrentUser.InvBrowser && !string.IsNullOrEmpty(SalesEntities[0].Number);
                        // GetWarehouseDetails receives the selected line's position in
                        // SalesEntities, not the line itself.
                        GetWarehouseDetails(SalesEntities.IndexOf(SelectedSalesItem));

                        // Lets the view report which cell is current before FieldName is tested
                        // below.
                        if (EventGetIndexOfCell != null)
                            EventGetIndexOfCell();

                        // FieldName is compared with the Description attribute text of
                        // SalesFieldName.OpenQty, not the enum name. On a match a Tab keystroke is
                        // sent, so focus moves past that column.
                        if (FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.OpenQty))
                        {
                            SendKeys("{TAB}");
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Raises EventSendKeys with the given key string, such as "{TAB}", and does nothing when
        /// no handler is attached.
        /// </summary>
        private void SendKeys(string key)
        {
            if (EventSendKeys != null)
            {
                EventSendKeys(key);
            }
        }

        /// <summary>
        /// Launches the upsell lookup for the selected line at most once. Nothing happens unless
        /// the selected line has a part number.
        /// </summary>
        public async void ValidateRow()
        {

            if (SelectedSalesItem == null || string.IsNullOrEmpty(SelectedSalesItem.Number))
            {
                return;
            }

            // Upsell is skipped for credit notes, debit notes, copies made with _isCopyNoUpsell,
            // lines not flagged as upsell items, and lines whose upsell has already been launched.
            if (SelectedSalesItem != null && SelectedSalesItem.IsUpsellItem && !SelectedSalesItem.IsUpsellItemLaunched
                && !_isCopyNoUpsell
                && _transactionType != ARSalesType.CreditNote
                && _transactionType != ARSalesType.DebitNotes)
            {
                // For an invoice the document Total must be zero or more. Every other allowed
                // transaction type passes this test regardless of Total.
                if (_transactionType != ARSalesType.Invoice
                    || Total >= 0)
                {
                    try
                    {
                        // The line's quantity is saved in _quantityUpsell before the fetch.
                        _quantityUpsell = SelectedSalesItem.Qty;
                        FetchUpsellItems(SelectedSalesItem.Number, false);
                        // The launched flag is set only after FetchUpsellItems returns without
                        // throwing. A failure leaves the line eligible for another attempt on the
                        // next validation.
                        SelectedSalesItem.IsUpsellItemLaunched = true;
                    }
                    catch
                    {

                    }
                }
            }
        }

        /// <summary>
        /// Keeps the File-menu change-customer command in step with IsChangeCustomerEnabled after
        /// any forced reset.
        /// </summary>
        public async void CustomerEnabledChanged()
        {
            // WARN: Force value to false if the term is linked to an IS item
            // Note: This enforcement is required for old documents which had ChangeCustomer = true, but locked was missing
            if (await IsISTermSelected() && IsChangeCustomerEnabled == true)
                IsChangeCustomerEnabled = false;

            // Copied after the IS-term check, so the menu state reflects the possibly forced
            // value.
            IsFileEditChangeCustEnabled = IsChangeCustomerEnabled;
        }

        /// <summary>
        /// Open Import form
        /// </summary>
        public void OpenItemImport()
        {
            // Shows the item import dialog through EventOpenSalesItemImport, then appends one grid
            // line per matched row with a non-zero quantity. Menus, toolbar, company selector and,
            // when visible, the payment tool are disabled while lines are added. The finally block
            // re-enables them, closes the progress bar and clears _isSNLotCancelled whether the
            // import completes, is cancelled or fails.
            try
            {
                if (EventOpenSalesItemImport != null)
                {
                    SalesItemImportViewModel salesItmImportVM = new SalesItemImportViewModel();
                    // The handler's return value decides whether rows are imported. ImportData is
                    // read from the same view model object the dialog filled.
                    bool flag = EventOpenSalesItemImport(salesItmImportVM);

                    // The progress bar is shown whenever ImportData is not null, even if the
                    // dialog result is false. The finally block closes it in both cases.
                    if (salesItmImportVM.ImportData != null)
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, salesItmImportVM.ImportData.Count));

                    if (flag == true)
                    {
                        IsMenuStrip1Enabled = false;
                        IsToolStrip1Enabled = false;
                        IsCompanyEnabled = false;
                        if (IsToolPaymentVisible) IsToolPaymentEnabled = false;

                        if (salesItmImportVM.ImportData != null)
                        {
                            foreach (SalesItemImportEntity pass1Items in salesItmImportVM.ImportData)
                            {
                                decimal quantity = pass1Items.Quantity;
                                // Rows that are unmatched or have quantity 0 are skipped entirely.
                                if (pass1Items.IsMatched & quantity != 0)
                                {
                                    // The last element of SalesEntities is then overwritten with a
                                    // fresh SalesEntity and selected. The import therefore relies
                                    // on this call leaving a row at the end to replace.
                                    ValidateGridAddNewIfNeeded(false, false, true);
                                    int lastkey = SalesEntities.Count - 1;
                                    SalesEntities[lastkey] = new SalesEntity();
                                    SelectedSalesItem = SalesEntities[lastkey];
                                    SalesEntities.ElementAt(lastkey).Number = pass1Items.PartNumber;

                                    // The part number is processed through GridAfterEdit before
                                    // the quantity is written. The quantity then gets its own
                                    // GridAfterEdit call, which also passes _isSNLotCancelled.
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), lastkey);
                                    //check the overrall qty 
                                    //if sales return qty negative should be negative and if qty is 0 in pass1 then it should be -1

                                    if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.DebitNotes)
                                    {
                                        // Credit and debit notes store quantities as negatives.
                                        // For example, an imported 3 becomes -3, while an imported
                                        // -2 is kept as is.
                                        if (quantity > 0)
                                        {
                                            quantity *= -1;
                                        }
                                        else if (quantity == 0)
                                        {
                                            quantity = -1;
                                        }
                                    }
                                    else
                                    {
                                        if (quantity == 0)
                                        {
                                            quantity = 1;
                                        }
                                    }

                                    // ElementAt(lastkey) refers to the same object as
                                    // SelectedSalesItem here, so the selected line sees the new
                                    // quantity.
                                    SalesEntities.ElementAt(lastkey).Qty = quantity;

                                    //pass qty to gridafteredit
                                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), lastkey, _isSNLotCancelled);
                                }
                            }
                        }

                        // Runs once after the loop, followed by contract pricing for the whole
                        // grid, but only when the dialog returned true.
                        ValidateGridAddNewIfNeeded(false, false);
                        CalcContractPricing(false);
                    }
                }
            }
            catch (Exception ex)
            {
                // The progress bar is closed before the error dialog so it does not sit over the
                // message. The finally block closes it again.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isSNLotCancelled = false;
                ProgressBarHelper.CloseProgressBar();
                IsMenuStrip1Enabled = true;
                IsToolStrip1Enabled = true;
                IsCompanyEnabled = true;
                if (IsToolPaymentVisible) IsToolPaymentEnabled = true;
            }
        }

        /// <summary>
        /// View Import form
        /// </summary>
        public void OpenImportForm()
        {
            // Raises EventOpenImportForm when a handler is attached. Otherwise nothing happens.
            if (EventOpenImportForm != null)
            {
                EventOpenImportForm();
            }
        }

        /// <summary>
        /// Close SalesInvoiceView Form
        /// </summary>
        public void CloseForm()
        {
            // Raises EventCloseForm when a handler is attached. Otherwise nothing happens.
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Makes sure revision records exist for the current document. If the count query finds any
        /// for the selected revision, nothing is written. Otherwise the revision header and detail
        /// are inserted using the transaction type's integer value.
        /// </summary>
        public async void ValidateRevisionDataEntry()
        {
            try
            {
                // SelectedRevisionNumber goes through Convert.ToInt32. A conversion failure here,
                // like a query failure, lands in the outer catch and shows the no-document
                // message.
                int infoDocRevCount = await _salesDB.GetCountInvoiceDocREV(DocNumber, Convert.ToInt32(SelectedRevisionNumber));

                if (infoDocRevCount > 0)
                {
                    return;
                }
                else
                {
                    try
                    {
                        // Insert failures are caught by this inner handler and shown through
                        // ErrorDialog, so they never reach the outer no-document message.
                        await _salesDB.InsertToInvoiceREVAndInvoiceREVDT(DocNumber, Convert.ToInt32(_transactionType));
                    }
                    catch (Exception Ex)
                    {
                        ErrorDialog.ShowDialog(Ex, false);
                    }
                }
            }

            catch (Exception)
            {
                 System.Windows.Forms.MessageBox.Show(ExceptionMessage.NODocumentFound); 
            }
        }

        /// <summary>
        /// Gets the validation text of an optional field
        /// </summary>
        /// <param name="propertyName">name of the property to validate</param>
        /// <returns>validation text of the optional field</returns>
        public override string this[string propertyName]
        {
            // IDataErrorInfo lookup: returns the stored validation text for an optional field,
            // null when that text is empty, and an empty string for any property that is not an
            // optional field. CheckForOptionalFields runs first, so SelectedFieldDataList is
            // current on every query.
            get
            {
                CheckForOptionalFields();

                int fieldIndex = -1;

                // The empty name, which asks for object-level error text, and "OptionalField0Text"
                // both map to slot 0.
                if (propertyName == string.Empty || propertyName == "OptionalField0Text")
                {
                    fieldIndex = 0;
                }
                else
                {
                    // Names "OptionalField0" through "OptionalField14" map to slots 0 to 14. For
                    // example, "OptionalField7" reads SelectedFieldDataList[7], while
                    // "OptionalField15" matches nothing.
                    for (int i = 0; i <= 14; i++)
                    {
                        if (propertyName == "OptionalField" + i)
                        {
                            fieldIndex = i;
                            break;
                        }
                    }
                }

                // Properties other than optional fields report no error.
                if (fieldIndex < 0)
                {
                    return string.Empty;
                }

                // An empty entry is returned as null rather than an empty string.
                return string.IsNullOrEmpty(SelectedFieldDataList[fieldIndex]) ? null : SelectedFieldDataList[fieldIndex];
            }
        }

        /// <summary>
        /// Open Sales invoice/Delivery charge/ Item details Form
        /// </summary>
        /// <returns>Whether form is opend or not</returns>
        private async Task<bool> OpenSalesInvoiceItemDetails()
        {
            // Returns true, meaning the caller may continue, when no handler is attached, no
            // delivery method is chosen, the delivery method's environment is disabled, or the
            // current document type is not enabled for it.
            if (EventOpenSalesInvoiceItemDetails != null && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                var entity = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);

                if (entity.IsEnableEnvironment)
                {
                    // Invoices check IsSalesInvoice. Every other transaction type checks
                    // IsSalesOrder.
                    if (_transactionType == ARSalesType.Invoice ? entity.IsSalesInvoice : entity.IsSalesOrder)
                    {
                        // A blank courier prefix blocks the dialog. The message names "Lay-By" for
                        // lay-bys and "Sales Order" for every other type, and false is returned.
                        if (entity.CourierPrefix == string.Empty)
                        {
                            string type = "Sales Order";

                            if (_transactionType == ARSalesType.LayBy)
                            {
                                type = "Lay-By";
                            }

                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.PrefixShouldNotBlank, type));
                            return false;
                        }

                        else
                        {
                                // DocNumber must contain a '-'. The part after the first dash is
                                // appended to the prefix. For example, prefix "AB" with document
                                // "X-00042" gives "AB00042". The entity's CourierPrefix is changed
                                // in place.
                                string[] invNumberSplit = DocNumber.Split('-');

                                entity.CourierPrefix = entity.CourierPrefix + invNumberSplit[1];

                            // The details view model is stored in
                            // _salesInvoiceItemDetailsViewModel with the same arguments that are
                            // passed to the event below.
                            _salesInvoiceItemDetailsViewModel = new SalesInvoiceItemDetailsViewModel(DocNumber, entity.CourierPrefix, entity.CourierServiceType, _transactionType, IsAdjustingInv, CustName, ShipDescription);

                            // If the dialog reports false, the grid is revalidated with its second
                            // flag set and false is returned. Otherwise control falls through to
                            // return true.
                            if (!EventOpenSalesInvoiceItemDetails(DocNumber, entity.CourierPrefix, entity.CourierServiceType, _transactionType, IsAdjustingInv,CustName,ShipDescription))
                            {
                                ValidateGridAddNewIfNeeded(false, true);
                                return false;
                            }
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// To apply credit note to sales docs
        /// </summary>
        private async void ApplyToCreditNote()
        {
            // Links the current credit request to a credit note the user picks. The picked
            // document's lines must share at least one part number with the current grid. When the
            // credit request has receipts, the credit note total is checked against the receipt
            // amount. After the user confirms, customer transaction records are updated, the form
            // is reloaded as a credit note and the picked document is loaded. Any exception,
            // including the amount check, ends in ErrorDialog.
            try
            {
                if (EventOpenSalesDocPickerForm != null)
                {
                    SalesDocPickerViewModel salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Invoice, PickerStartDate, PickerEndDate, false, false);

                    if (EventOpenSalesDocPickerForm(salesDocPickerViewModel))
                    {
                        if (salesDocPickerViewModel.SelectedSalesDoc != null)
                        {
                            //Customer Name
                            string customerName = salesDocPickerViewModel.SelectedSalesDoc.CustomerName;

                            //ItemList for credit note
                            var CNPartNumberList = await _salesDB.GetInvoiceDoctDtForCreditNote(salesDocPickerViewModel.SelectedSalesDoc.DocumentNumber, customerName);

                            //ItemList for credit request
                            List<string> CRPartNumberList = new List<string>();

                            //Total value for credit note
                            decimal CNTotal = 0;

                            // Each line adds its foreign amount when IsForeign is set and its base
                            // amount otherwise, so CNTotal can mix both per line. Every part
                            // number is collected for the overlap test.
                            foreach (InvoiceDocDtCreditNote cnDoc in CNPartNumberList)
                            {
                                string partNuber = string.Empty;
                                partNuber = cnDoc.PartNumber;

                                if (cnDoc.IsForeign)
                                {
                                    CNTotal = CNTotal + cnDoc.AmountF;
                                }
                                else
                                {
                                    CNTotal = CNTotal + cnDoc.Amount;
                                }
                                CRPartNumberList.Add(partNuber);
                            }

                            // Part numbers currently on the grid, including empty ones, are
                            // compared against the picked document's parts.
                            List<string> ListItemsFromCR = new List<string>();
                            for (int i = 0; i < SalesEntities.Count; i++)
                            {
                                ListItemsFromCR.Add(SalesEntities[i].Number);
                            }

                            // A single shared part number is enough to proceed. With no overlap a
                            // warning is shown and nothing is updated.
                            if (CRPartNumberList.Any(x => ListItemsFromCR.Contains(x)))
                            {
                                // The transaction ids are looked up by document number: the credit
                                // request's from DocNumber and the credit note's from the picked
                                // document.
                                long custTransIdCR = await _salesDB.GetCustomerCreditRequestTranId(DocNumber);

                                // A receipt count above zero selects the detail-table path.
                                // Otherwise the header-table path below is used and only the
                                // credit request id is sent.
                                int isReceived = await _salesDB.GetReceiptCount(custTransIdCR);
                                if (isReceived > 0)
                                {
                                    CustTransDTEntity custTransEntity = new CustTransDTEntity();
                                    custTransEntity = await _salesDB.GetReceiptAmount(custTransIdCR);

                                    decimal receiptAmountCR;

                                    // The receipt amount is taken in foreign or base currency
                                    // according to the receipt record's own IsForeign flag.
                                    if (custTransEntity.IsForeign)
                                    {
                                        receiptAmountCR = custTransEntity.AmountF;
                                    }
                                    else
                                    {
                                        receiptAmountCR = custTransEntity.Amount;
                                    }

                                    //Credit Note 
                                    long custTransIdCN = await _salesDB.GetCustomerCreditNoteTranId(salesDocPickerViewModel.SelectedSalesDoc.DocumentNumber);
                                    // The credit note's receipts are only used to update the
                                    // combined amount. Their absence does not stop the apply.
                                    int isReceivedForCN = await _salesDB.GetReceiptCount(custTransIdCN);

                                    if (isReceivedForCN > 0)
                                    {
                                        custTransEntity = await _salesDB.GetReceiptAmount(custTransIdCN);

                                        decimal receiptAmountCN;

                                        if (custTransEntity.IsForeign)
                                        {
                                            receiptAmountCN = custTransEntity.AmountF;
                                        }
                                        else
                                        {
                                            receiptAmountCN = custTransEntity.Amount;
                                        }

                                        // The combined amount is written together with the form's
                                        // current totals, exchange, discount and VAT. This write
                                        // happens before the amount check and the confirmation, so
                                        // it stands even if either later ends the apply.
                                        decimal amount = receiptAmountCR + receiptAmountCN;

                                        UpdateCustTranDTEntity custTranUpdateEntity = new UpdateCustTranDTEntity();

                                        custTranUpdateEntity.CRCustTrID = custTransIdCR;
                                        custTranUpdateEntity.Total = Total;
                                        custTranUpdateEntity.SubTotal = SubTotal;
                                        custTranUpdateEntity.Exchange = ExchangeValue;
                                        custTranUpdateEntity.Discount = Discount;
                                        custTranUpdateEntity.Vat = VAT;
                                        custTranUpdateEntity.CreditReuestCreditNoteAmount = amount;

                                        await _salesDB.UpdateCustTranDetailTable(custTranUpdateEntity);
                                    }

                                    // The credit note total must not exceed the negative of the
                                    // credit request's receipt. For example, with a receipt of 100
                                    // the limit is -100: a CNTotal of -80 throws, while -120 or
                                    // -100 passes.
                                    if (CNTotal > -(receiptAmountCR))
                                    {
                                        throw new InvalidUserOperationException(ExceptionMessage.CreditNoteAmount);
                                    }
                                    else
                                    {
                                        // Answering No returns before any link is written and
                                        // leaves the form as it is.
                                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.AssigningCreditRequestToCreditNote,
                                             SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                        {
                                            return;
                                        }
                                        else
                                        {
                                            UpdateCustTranDTEntity custTranUpdateEntity = new UpdateCustTranDTEntity();

                                            custTranUpdateEntity.CreditRequestDocId = DocNumber;
                                            custTranUpdateEntity.CreditRequestRefId = Reference;
                                            custTranUpdateEntity.CreditNoteDocId = salesDocPickerViewModel.SelectedSalesDoc.DocumentNumber;
                                            custTranUpdateEntity.CRCustTrID = custTransIdCR;
                                            custTranUpdateEntity.CNCustTrID = custTransIdCN;
                                            await _salesDB.UpdateCustTranDtTableForApplyToCreditNote(custTranUpdateEntity);
                                        }
                                    }
                                }
                                else
                                {
                                    // The same confirmation as the receipted path. Here the
                                    // header-table update receives no credit note transaction id.
                                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.AssigningCreditRequestToCreditNote,
                                           SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)

                                    {
                                        return;
                                    }
                                    else
                                    {
                                        UpdateCustTranDTEntity custTranUpdateEntity = new UpdateCustTranDTEntity();

                                        custTranUpdateEntity.CreditRequestDocId = DocNumber;
                                        custTranUpdateEntity.CreditRequestRefId = Reference;
                                        custTranUpdateEntity.CreditNoteDocId = salesDocPickerViewModel.SelectedSalesDoc.DocumentNumber;
                                        custTranUpdateEntity.CRCustTrID = custTransIdCR;

                                        await _salesDB.UpdateCustTranTableForApplyToCreditNote(custTranUpdateEntity);
                                    }
                                }

                                // Runs after either confirmed update. The form switches to credit
                                // note mode, reloads its layout and then loads the picked
                                // document, in that order.
                                IsApplyToCNEnable = false;
                                _transactionType = ARSalesType.CreditNote;
                                await LoadTheForm(0);
                                LoadInv(salesDocPickerViewModel.SelectedSalesDoc.DocumentNumber);
                            }
                            else
                            {
                                // Shown when none of the picked document's part numbers appear on
                                // the grid.
                                System.Windows.Forms.MessageBox.Show(SystemVariables.CreditedItemNotExist, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                        }
                        else
                        {
                            // Shown when the picker was confirmed but no document was selected.
                            System.Windows.Forms.MessageBox.Show(SystemVariables.SelectCreditNote, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Passes the enable flag to the view through EventEnableNotes, if a handler is attached.
        /// </summary>
        public void EnableNotes(bool isEnable)
        {
            if (EventEnableNotes != null)
            {
                EventEnableNotes(isEnable);
            }
        }

        /// <summary>
        /// Gets the preferred inventory location for the part number
        /// </summary>
        /// <param name="partNumber">partNumber of the part</param>
        /// <param name="isOverride">boolean value for override location</param>
        /// <param name="locationName">new location to be set</param>
        /// <returns>preferred location (InvLocation)</returns>
        public async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            // Returns the preferred inventory location for a part. The location to check is
            // locationName when isOverride is true and DefaultInvLocation otherwise, so
            // locationName is ignored without the override. Any failure returns an empty string.
            string invLocation = string.Empty;
            string locationToCheck = string.Empty;

            try
            {
                //get location to check
                if (isOverride)
                {
                    locationToCheck = locationName;
                }
                else
                {
                    locationToCheck = DefaultInvLocation;
                }

                //Get inventory location
                invLocation = await _salesDB.FetchInvLocation(partNumber, locationToCheck);
            }
            catch (Exception)
            {

            }

            return invLocation;
        }

        /// <summary>
        /// Re-costs line row after its location changes, recalculates its margin and the totals,
        /// then reconciles the line's serial or lot assignments with the new location. row must be
        /// a valid index into SalesEntities, because ElementAt is used without a check.
        /// </summary>
        public async void FetchLocationChange(int row)
        {
            try
            {
                // The lookup receives the part number together with the GP-calculation inventory
                // level and last-purchase-price options and the default location. The cost choice
                // below is driven by the same two options.
                InvEntity invEntity = await _salesDB.FetchLocationChange(SalesEntities.ElementAt(row).Number, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation);

                // A null result leaves the line's cost unchanged.
                if (invEntity != null)
                {
                    // Lines of Type 11 take the standard cost, and none of the rules below apply.
                    if (SalesEntities.ElementAt(row).Type == 11)
                    {
                        SalesEntities.ElementAt(row).Cost = invEntity.StandardCost;
                    }
                    else
                    {
                        decimal cost = 0M;

                        //use GPCalc for Level by part no
                        if (!invEntity.AutoBuild)
                        {
                            // Items that are not auto-built use the GPCalc value returned for the
                            // options passed in.
                            cost = invEntity.GPCalc;
                        }
                        else
                        {
                            // Auto-built lines of Type 4 always use the auto-build standard cost.
                            // Other auto-built lines use the option switch below.
                            if (SalesEntities.ElementAt(row).Type == 4)
                            {
                                cost = invEntity.AutoBuildSC;
                            }
                            else
                            {
                                // Option 0 uses the auto-build LRC and option 1 the auto-build
                                // standard cost. Option 2 picks the larger of LRC and a
                                // moving-average value, and option 3 prefers the moving-average
                                // value unless it is zero. Any other value falls back to LRC.
                                switch (_defaultOptions.GPCalcLPP)
                                {
                                    case 0:
                                        {
                                            cost = invEntity.AutoBuildLRC;
                                        }
                                        break;
                                    case 1:
                                        {
                                            cost = invEntity.AutoBuildSC;
                                        }
                                        break;
                                    case 2:
                                        {
                                            // Inventory level 0 compares against a location moving
                                            // average: AutoBuildMALocDef when IsAutoBuildSameLoc
                                            // is false, AutoBuildMALocation when it is true. Level
                                            // 1 compares against AutoBuildMAMain, and any other
                                            // level uses LRC.
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    {
                                                        if (!invEntity.IsAutoBuildSameLoc)
                                                        {
                                                            // The higher of the two values wins. For example,
                                                            // LRC 12 and MA 10 give 12, while LRC 8 and MA 10
                                                            // give 10.
                                                            if (invEntity.AutoBuildLRC > invEntity.AutoBuildMALocDef)
                                                            {
                                                                cost = invEntity.AutoBuildLRC;
                                                            }
                                                            else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMALocDef)
                                                            {
                                                                cost = invEntity.AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                // Reached only when both values are equal, so either
                                                                // value gives the same result, including 0 when both
                                                                // are zero.
                                                                cost = invEntity.AutoBuildMALocDef == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (invEntity.AutoBuildLRC > invEntity.AutoBuildMALocation)
                                                            {
                                                                cost = invEntity.AutoBuildLRC;
                                                            }
                                                            else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMALocation)
                                                            {
                                                                cost = invEntity.AutoBuildMALocation;
                                                            }
                                                            else
                                                            {
                                                                cost = invEntity.AutoBuildMALocation == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMALocation;
                                                            }
                                                        }
                                                    }
                                                    break;
                                                case 1:
                                                    {
                                                        if (invEntity.AutoBuildLRC > invEntity.AutoBuildMAMain)
                                                        {
                                                            cost = invEntity.AutoBuildLRC;
                                                        }
                                                        else if (invEntity.AutoBuildLRC < invEntity.AutoBuildMAMain)
                                                        {
                                                            cost = invEntity.AutoBuildMAMain;
                                                        }
                                                        else
                                                        {
                                                            cost = invEntity.AutoBuildMAMain == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMAMain;
                                                        }
                                                    }
                                                    break;
                                                default:
                                                    {
                                                        cost = invEntity.AutoBuildLRC;
                                                    }
                                                    break;
                                            }
                                        }
                                        break;
                                    case 3:
                                        {
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    {
                                                        if (!invEntity.IsAutoBuildSameLoc)
                                                        {
                                                            // Option 3 ignores LRC unless the moving average is
                                                            // zero. For example, MA 10 with LRC 12 gives 10,
                                                            // while MA 0 with LRC 12 gives 12.
                                                            cost = invEntity.AutoBuildMALocDef == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            cost = invEntity.AutoBuildMALocation == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMALocation;
                                                        }
                                                    }
                                                    break;
                                                case 1:
                                                    {
                                                        // Same zero fallback as level 0, using the main
                                                        // moving average.
                                                        cost = invEntity.AutoBuildMAMain == 0 ? invEntity.AutoBuildLRC : invEntity.AutoBuildMAMain;
                                                    }
                                                    break;
                                                default:
                                                    {
                                                        cost = invEntity.AutoBuildLRC;
                                                    }
                                                    break;
                                            }
                                        }
                                        break;
                                    //Same for all other LPP option
                                    default:
                                        {
                                            // Every option other than 0 to 3 prices auto-built
                                            // items at LRC.
                                            cost = invEntity.AutoBuildLRC;
                                        }
                                        break;
                                }
                            }
                        }

                        // Written only when the lookup returned an entity. The lines below run
                        // even if the lookup or costing threw.
                        SalesEntities.ElementAt(row).Cost = cost;

                    }
                }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, false);
            }

            //Update margin percentage by passing the row number to GetLineMarginPercentage function
            SalesEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
            //Call CalcMarginTotals to refresh on form after changing location
            CalcMarginTotals();

            // Serial reconciliation applies only to serial-tracked lines that already have at
            // least one assignment. The first entry's OldLocation decides the action for the whole
            // list.
            if (SalesEntities.ElementAt(row).IsInventorySerial)
            {
                //Serial numbers has been assigned

                List<SerialNumberEntity> serialUserData = SalesEntities.ElementAt(row).UserData;

                if (serialUserData != null)
                {
                    if (serialUserData.Count > 0)
                    {
                        // An empty OldLocation means no assignment snapshot exists, so the
                        // assignment is saved and cleared. While a snapshot exists, only a return
                        // to its location does anything: it restores the snapshot.
                        if (string.IsNullOrEmpty(serialUserData[0].OldLocation) || string.Compare(serialUserData[0].OldLocation, SalesEntities.ElementAt(row).Location) == 0)
                        {
                            // The line is back at the location stored in the snapshot, so every
                            // entry's Old* values are copied back. The Old* fields are then reset
                            // to their defaults, with OldQuantity set to 1, and the restored
                            // quantities are summed.
                            if (string.Compare(serialUserData[0].OldLocation, SalesEntities.ElementAt(row).Location) == 0)
                            {
                                //no change was made to location - restore any changes made to the assigned serial/lot list...
                                SalesEntities.ElementAt(row).SerialOrLot = "Assigned";
                                decimal requiredQty = 0;
                                foreach (SerialNumberEntity serial in serialUserData)
                                {
                                    serial.SerialNumber = serial.OldSerialNumber;
                                    serial.Location = serial.OldLocation;
                                    serial.Quantity = serial.OldQuantity;
                                    serial.ExpiryDate = serial.OldExpiryDate;
                                    serial.LastDoc = serial.OldLastDoc;
                                    serial.LastStatus = serial.OldLastStatus;
                                    serial.SerialLotType = serial.OldSerialLotType;
                                    serial.LineNumber = serial.OldLineNumber;
                                    serial.OldSerialNumber = string.Empty;
                                    serial.OldLocation = string.Empty;
                                    serial.OldQuantity = 1;
                                    serial.OldExpiryDate = DateTime.Now;
                                    serial.OldLastDoc = string.Empty;
                                    serial.OldLastStatus = 0;
                                    serial.OldSerialLotType = 0;
                                    serial.OldLineNumber = 0;
                                    requiredQty = requiredQty + serial.Quantity;
                                }
                                // don't do this is required changes in QTY
                                if (requiredQty != SalesEntities.ElementAt(row).Qty)
                                {
                                    // The line quantity is set to the restored total. For example,
                                    // three serials of quantity 1 make the Qty 3.
                                    SalesEntities.ElementAt(row).Qty = requiredQty;
                                }
                            }
                            else
                            {
                                // No snapshot exists yet, so every entry's current values are
                                // saved into its Old* fields and the entry is cleared. The line
                                // then shows "Unassigned".
                                int serialType = 1; //1 = serial numbers;  2 = lot numbers
                                SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                                try
                                {
                                    string itemNumber = SalesEntities.ElementAt(row).Number;
                                    // The serial type is read from the item. If the read fails, it
                                    // stays 1 after the error is shown.
                                    int serialLotType = await _salesDB.GetInvSerialType(itemNumber);
                                    serialType = serialLotType;
                                }
                                catch (Exception Ex)
                                {
                                    ErrorDialog.ShowDialog(Ex, false);
                                }
                                foreach (SerialNumberEntity serial in serialUserData)
                                {
                                    serial.OldSerialNumber = serial.SerialNumber;
                                    serial.OldLocation = serial.Location;
                                    serial.OldQuantity = serial.Quantity;
                                    serial.OldExpiryDate = serial.ExpiryDate;
                                    serial.OldLastDoc = serial.LastDoc;
                                    serial.OldLastStatus = serial.LastStatus;
                                    serial.OldSerialLotType = serial.SerialLotType;
                                    serial.OldLineNumber = serial.LineNumber;
                                    serial.SerialNumber = string.Empty;
                                    serial.Location = string.Empty;
                                    // Cleared serial entries get quantity 0. Entries of any other
                                    // type, such as lots, get quantity 1.
                                    if (serialType == 1)
                                    {
                                        serial.Quantity = 0;
                                    }
                                    else
                                    {
                                        serial.Quantity = 1;
                                    }
                                    serial.ExpiryDate = DateTime.Now;
                                    serial.LastDoc = string.Empty;
                                    serial.LastStatus = 0;
                                    serial.SerialLotType = serialType;
                                    serial.LineNumber = 0;
                                }
                                // Runs after every entry has been cleared and snapshotted, so the
                                // refresh sees only the cleared list.
                                await RefreshSerialNumbers(row);
                            }
                        }
                    }
                }

            }
        }

        /// <summary>
        /// Predicate matching a reflected property whose name equals the current FieldName.
        /// </summary>
        private bool MatchesFieldName(PropertyInfo p)
        {
            return p.Name == FieldName;
        }

        /// <summary>
        /// Predicate for grid lines that have a part number and belong to the sales order held in
        /// _existingSoNumber.
        /// </summary>
        private bool IsExistingSalesOrderItem(SalesEntity s)
        {
            return !string.IsNullOrEmpty(s.Number) && s.SODocNum == _existingSoNumber;
        }

        /// <summary>
        /// Predicate matching a tender type by its Name against SelectedPayment.
        /// </summary>
        private bool MatchesSelectedPayment(TenderTypesEntity a)
        {
            return a.Name == SelectedPayment;
        }

        /// <summary>
        /// Predicate matching a tender type by its Name against SelectedPayment.
        /// </summary>
        private bool IsSelectedPaymentTender(TenderTypesEntity a)
        {
            return a.Name == SelectedPayment;
        }
    }

}
