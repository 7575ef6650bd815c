/*
 * Reopens a posted accounts-receivable document for adjustment, inside a partial part of the sales
 * invoice view model. The document can be a sales invoice, debit note, sales order, quote or
 * credit note. RevisionAdjust runs in a fixed order: guard checks, then an authorization prompt
 * when the current user lacks adjust rights, then checks against journal and payment records and
 * date limits. It then reloads item, serial and tax data for each grid line, unlocks the editing
 * controls, reloads customer settings and recalculates totals. IsLoadingOrConverting is raised at
 * the start and lowered on the early exits and at the end. The method shares many view-model
 * fields with the rest of the partial class, such as _journalId, _authorizeTrackingList and
 * _isRevAdjust.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region REVISION ADJUSTMENT METHODS
        /// <summary>
        /// Async void entry point for the adjust command, so callers cannot await it. Failures are
        /// caught and shown through ErrorDialog in three separate try blocks. The first covers
        /// authorization, the second covers validation and line reloading, and the third covers
        /// customer settings and totals. Each block decides on its own whether the form is cleared.
        /// </summary>
        async private void RevisionAdjust()
        {
            // Only a posted document can be adjusted. Later in the method IsPosted is set to
            // false, so a second call on the same document returns here without doing anything.
            if (!this.IsPosted)
                return;

            // The container-items flag is cleared here and again during the unlock step. Both
            // happen before the grid becomes editable.
            this._isContainerItemsOpened = false;
            // Raised before the first await so the view shows a busy state while the method runs.
            // Every return below that follows this line resets it to false first.
            this.IsLoadingOrConverting = true;

            // Only invoices and debit notes are checked for the IS term. Orders, quotes and credit
            // notes skip this check.
            if (this._transactionType == ARSalesType.SALES_INVOICE ||
                this._transactionType == ARSalesType.DEBIT_NOTE)
            {
                // When the IS term is selected, the sale cannot be adjusted. The user is warned,
                // the busy flag is dropped and nothing else changes.
                if (await this.IsISTermSelected())
                {
                    MessageBox.Show(SystemVariables.SaleNotadjusted, SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    this.IsLoadingOrConverting = false;
                    return;
                }
            }

            // Any delivery costs loaded for the posted document are discarded. FetchDeliveryCosts
            // refills the list near the end of the method, once the customer settings are
            // reloaded.
            if (this._deliveryCostList.Count > 0)
                this._deliveryCostList.Clear();

            // Runs before the permission check, so the entered data is validated whatever the
            // user's rights.
            this.ValidateRevisionDataEntry();

            //Determine Adjustment Permission
            this._isRevAdjust = true;
            // Called with _isRevAdjust set to true. The flag is set back to false once the invoice
            // and debit note journal lookups are done.
            this.GetRevisionDetails();

            // Despite its name, this flag becomes true when the current user needs someone else to
            // authorize the adjustment. That happens when the user is not an admin and lacks the
            // adjust right for this document type. For invoices, orders and quotes, a free-hand
            // quote also never needs authorization.
            bool isAdjustmentPermitted = false;
            // Each document type has its own adjust right on the user. For example, a non-admin
            // without ARSOAdjAllowed who adjusts a sales order that is not a free-hand quote sets
            // the flag. Any other transaction type leaves it false and skips authorization.
            switch (this._transactionType)
            {
                case ARSalesType.SALES_INVOICE:
                    // For example, a non-admin user without ARInvoiceAdjAllowed on a normal sales
                    // invoice sets the flag. An admin on the same invoice leaves it false.
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARInvoiceAdjAllowed &&
                        !this.IsSalesFreeHandQuotes)
                        isAdjustmentPermitted = true;
                    break;
                case ARSalesType.SALES_ORDER:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSOAdjAllowed && 
                        !this.IsSalesFreeHandQuotes)
                        isAdjustmentPermitted = true;
                    break;
                case ARSalesType.SALES_QUOTES:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSQAdjAllowed && 
                        !this.IsSalesFreeHandQuotes)
                        isAdjustmentPermitted = true;
                    break;
                // Credit notes and debit notes do not look at IsSalesFreeHandQuotes. Only admin
                // status and the matching right decide these cases.
                case ARSalesType.CREDIT_NOTE:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARCRAdjAllowed)
                        isAdjustmentPermitted = true;
                    break;
                case ARSalesType.DEBIT_NOTE:
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARCNAdjAllowed)
                        isAdjustmentPermitted = true;
                    break;
            }

            if (isAdjustmentPermitted)
            {
                // Any exception while loading users or building the tracking record ends the
                // adjustment here, with the busy flag cleared. The form is not cleared in this
                // case.
                try
                {
                    //Get Authorization
                    this._authorizationViewModel =
                        new AuthorizationViewModel(AuthorizationType.REVISIONADJUST, false);
                    // The authorization dialog title gets the word "Adjustment" placed in front of
                    // its default title.
                    this._authorizationViewModel.WindowTitle = "Adjustment " + this._authorizationViewModel.WindowTitle;

                    // A fresh list is assigned every time, so users offered by an earlier
                    // authorization do not carry over.
                    this._authorizationViewModel.UserList =
                        new ObservableCollection<UserEntity>();

                    // The AR user list is copied into a List before filtering.
                    IEnumerable<UserEntity> response = await this._commonAccessDB.GetARUsers();
                    List<UserEntity> users=new List<UserEntity>(response);

                    //Filter users according to permission
                    foreach (UserEntity user in users)
                    {
                        // The same type-to-right mapping as the current-user check decides which
                        // users may authorize. A user is offered if they are an admin or hold the
                        // adjust right for this document type. For example, only users with
                        // ARCRAdjAllowed, or admins, are offered for a credit note.
                        switch (this._transactionType)
                        {
                            case ARSalesType.SALES_INVOICE:
                                if (user.IsAdmin || user.ARInvoiceAdjAllowed)
                                    this._authorizationViewModel.UserList.Add(user);
                                break;
                            case ARSalesType.SALES_ORDER:
                                if (user.IsAdmin || user.ARSOAdjAllowed)
                                    this._authorizationViewModel.UserList.Add(user);
                                break;
                            case ARSalesType.SALES_QUOTES:
                                if (user.IsAdmin || user.ARSQAdjAllowed)
                                    this._authorizationViewModel.UserList.Add(user);
                                break;
                            case ARSalesType.CREDIT_NOTE:
                                if (user.IsAdmin || user.ARCRAdjAllowed)
                                    this._authorizationViewModel.UserList.Add(user);
                                break;
                            case ARSalesType.DEBIT_NOTE:
                                if (user.IsAdmin || user.ARCNAdjAllowed)
                                    this._authorizationViewModel.UserList.Add(user);
                                break;
                        }
                    }

                    // Repeats the dialog until the entered password matches the selected user's
                    // stored password. It also stops when the dialog reports false, which abandons
                    // the adjustment with the busy flag cleared.
                    while (true)
                    {
                        if (EventOpenAuthorization(_authorizationViewModel) == false)
                        {
                            this.IsLoadingOrConverting = false;
                            return;
                        }

                        // The password check goes through CommonFunctions.PasswordMatches rather
                        // than a direct string comparison. Only a match leaves the loop.
                        if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                            _authorizationViewModel.SelectedUser.Password))
                        {
                            break;
                        }

                        MessageBox.Show(string.Format(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation));
                        // Clears the typed password after a failed match, so the dialog shows an
                        // empty field on the next pass of the loop.
                        this._authorizationViewModel.Password = null;
                    }

                    // Records who authorized the adjustment and who asked for it. The entry is
                    // marked as a revision adjustment of type ADJUSTMENT.
                    AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                    authorizeTrackingEntity.DocType = (int)AuthorizationType.REVISIONADJUST;
                    authorizeTrackingEntity.IsAdjust = true;
                    authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTrackingEntity.ChangeType = (int)TypeOfChange.ADJUSTMENT;

                    // A reason code is copied only when the dialog has one selected. Otherwise
                    // ReasonCode keeps its default.
                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                    {
                        authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }

                    // The entry is added to the shared tracking list and is not written anywhere
                    // by this method.
                    this._authorizeTrackingList.Add(authorizeTrackingEntity);
                }
                catch (Exception ex)
                {
                    this.IsLoadingOrConverting = false;
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }

            // Reset before any of the following validation runs, whatever the document type.
            this._isFixDocNumber = false;

            // From here to the matching catch, any exception is shown and then the form is
            // cleared. GetRevisionDetails is run again and the method ends, so a failed check
            // never leaves the document half unlocked.
            try
            {
                if (this._transactionType == ARSalesType.SALES_INVOICE ||
                    this._transactionType == ARSalesType.DEBIT_NOTE)
                {
                    // An invoice or debit note dated before the earliest allowed date cannot be
                    // adjusted. The resulting exception goes to the catch below and clears the
                    // form.
                    if (this._documentDate < mSysVariables.dteEarliestAllowed)
                        throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);

                    // A false result stops the adjustment with the busy flag cleared. Unlike a
                    // thrown error, this exit does not clear the form.
                    if (!await AllowProfitCenterAlloc(this.DocNumber))
                    {
                        this.IsLoadingOrConverting = false;
                        return;
                    }

                    // With session-only invoicing, the document date and both date limits are all
                    // pinned to the session date. Otherwise the date can range between the
                    // system's earliest and maximum allowed dates.
                    if (this._defaultOptions.InvSessOnly)
                    {
                        this.ResetDateCombo();
                        this._documentDate = mSysVariables.dteSessionDate;
                        this._minDocumentDate = mSysVariables.dteSessionDate;
                        this._maxDocumentDate = mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        this._minDocumentDate = mSysVariables.dteEarliestAllowed;
                        this._maxDocumentDate = mSysVariables.dteMaximumAllowed;
                    }
                }
                else
                {
                    // For non-invoice documents, the dates are reset only for free-hand quotes or
                    // documents being converted. Those cases are SO to invoice, quote to invoice
                    // and quote to SO. All other orders and quotes keep their stored dates.
                    if (this.IsSalesFreeHandQuotes || this.IsSoToInvoice || this.IsQuoteToInvoice || this.IsQuoteToSo)
                    {
                        this.ResetDateCombo();
                        if (this._defaultOptions.InvSessOnly)
                        {
                            this._minDocumentDate = mSysVariables.dteSessionDate;
                            this._maxDocumentDate = mSysVariables.dteSessionDate;
                        }
                        else
                        {
                            this._minDocumentDate = mSysVariables.dteEarliestAllowed;
                            this._maxDocumentDate = mSysVariables.dteMaximumAllowed;
                        }

                        // Here the document date always moves to the session date, even when the
                        // range allows earlier dates.
                        this._documentDate = mSysVariables.dteSessionDate;
                        this._minRequiredDate = mSysVariables.dteEarliestAllowed;
                        // A required date earlier than the session date is pushed forward by the
                        // ReqRec number of days. For example, with ReqRec of 7 the new required
                        // date is a week after the session date. A later required date is left as
                        // it is.
                        if (this._requiredDatePicker < mSysVariables.dteSessionDate)
                        {
                            this._requiredDatePicker =
                                mSysVariables.dteSessionDate.AddDays(this._defaultOptions.ReqRec);
                        }
                    }
                }

                this.RecurringName = String.Empty;
                // Whether terms can be changed depends only on the user's credit-control right.
                this.IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                // The result of these branches is that departments can be edited only when
                // departments are enabled system-wide and the user has ARChangeDept. Either
                // setting being false disables the field.
                if (!SystemVariables.PL_DepartmentsEnabled)
                {
                    this.IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                }
                else
                {
                    if (!CommonProperties.PL_oCurrentUser.ARChangeDept)
                    {
                        this.IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept;
                    }
                    else
                    {
                        this.IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                }

                // Unlocks the fields that are locked while the document is posted. It also clears
                // the conversion flags and disables the commands that only apply to a posted
                // document, such as adjust, credit, remove and save.
                this.IsExchangeEnabled = true;
                this.IsExchangeBtnEnabled = true;
                this.IsFieldEnabled = true;
                this.IsFieldDateEnabled = true;
                this._isDontCalcTotals = false;
                // From here the document counts as unposted. This is why the guard at the top of
                // the method rejects a second adjust.
                this.IsPosted = false;
                this.IsDeliveryLocationEnabled = true;
                this.IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                this.IsSalesPersonEnabled = true;
                this.IsStatusTypeEnabled = true;
                this.IsCreditNoteEnabled = true;
                this.IsAddInfoReadOnly = false;
                this.IsShipDescriptionReadOnly = false;
                this.IsReferenceReadOnly = false;
                this.IsAllowEditingGridCol = true;
                this.IsDocDateEnabled = true;
                this.IsReqDateEnabled = true;
                this.IsNotesReadOnly = false;
                this.IsSoToInvoice = false;
                this.IsQuoteToInvoice = false;
                this.IsQuoteToSo = false;
                this.IsConvertingDA = false;
                this.IsMultipleDA = false;
                this.IsMultipleSOSQ = false;
                this.IsNavPreviousCustomerEnabled = false;
                this.IsNavNextCustomerEnabled = false;
                this.IsChangeDocInfoEnabled = false;
                this.IsAdjustEnabled = false;
                this.IsCreditEnabled = false;
                this.IsFileRemovedEnabled = false;
                this.IsRemoveEnabled = false;
                this.IsRecordEnabled = true;
                this.IsContainerEnabled = true;
                this._isContainerItemsOpened = false;
                this.IsSaveEnabled = false;
                this.IsSalesCenterEnabled = false;

                // Credit notes do not get the history bookmarks and history drop-down.
                if (this._transactionType != ARSalesType.CREDIT_NOTE)
                {
                    this.IsHistorySeparatorVisible = true;
                    this.IsHistoryBookmarksVisible = true;
                    this.IsBookmarkEnabled = true;
                    this.IsHistoryDropDownEnabled = true;
                }

                // Payment controls apply only to invoices and debit notes. Whether payment can be
                // entered follows the InvRec default option.
                if(this._transactionType==ARSalesType.SALES_INVOICE || this._transactionType==ARSalesType.DEBIT_NOTE)
                {
                    this.IsPaymentEnabled = this._defaultOptions.InvRec;
                    this.IsChangeEnabled = true;
                    this.IsPaymentVisible = true;
                    // Account number, account description and change are hidden for on-account
                    // sales, split payments and IS-term sales. They are shown in every other case.
                    if (this._isOnAccount==true || this.SelectedPayment.Equals("Split Payment") || this._isISTerm==true)
                    {
                        this.IsAccNumberVisible = false;
                        this.IsAccDescVisible = false;
                        this.IsChangeVisible = false;
                    }
                    else
                    {
                        this.IsAccNumberVisible = true;
                        this.IsAccDescVisible = true;
                        this.IsChangeVisible = true;
                    }
                }

                // Free-hand quotes skip the journal, serial, item and tax reloading below. They go
                // straight to the customer-settings step.
                if (!this.IsSalesFreeHandQuotes)
                {
                    if (this._transactionType == ARSalesType.SALES_INVOICE ||
                        this._transactionType == ARSalesType.DEBIT_NOTE)
                    {
                        // The journal lookup uses the document's own type, so an invoice and a
                        // debit note with the same number are looked up separately.
                        if (this._transactionType == ARSalesType.SALES_INVOICE)
                        {
                            IEnumerable<JournalIdEntity> response = await this._salesDB.GetJournalId(this._docNumber, (int)ARSalesType.SALES_INVOICE);
                            this._journalId = new List<JournalIdEntity>(response);
                        }
                        else
                        {
                            IEnumerable<JournalIdEntity> response = await this._salesDB.GetJournalId(this._docNumber, (int)ARSalesType.DEBIT_NOTE);
                            this._journalId = new List<JournalIdEntity>(response);
                        }

                        this._isRevAdjust = false;
                        // These checks run only when journal records exist for the document. With
                        // no records, the serial reload below proceeds directly.
                        if (this._journalId.Count > 0)
                        {
                            if (!this._journalId.Where(x => x.IsReversed = false).Select(x => x.IsReversed).FirstOrDefault())
                            {
                                this._isRevAdjust = false;
                                var JID = this._journalId.Select(x => x.JournalId).FirstOrDefault();
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionContainPaymentDoc + JID);
                            }

                            if (this._journalId.Where(x => x.IsReversed = true).Select(x => x.IsReversed).FirstOrDefault())
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionPaymentReverse);
                            }

                            if (this._journalId.Where(x => x.IsDocReRated = true).Select(x => x.IsDocReRated).FirstOrDefault())
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionReRated);
                            }
                        }

                        //On Inventory
                        string model = string.Empty;
                        string doc = string.Empty;
                        int status = 0;
                        List<InvoiceOrderDocDTSerialEntity> salesInvDocDTEntity = new List<InvoiceOrderDocDTSerialEntity>();

                        // Walks the grid by position and loads serial data only for lines marked
                        // IsInventorySerial. The row index x, not the line's LineNumber, is what
                        // gets passed to GetInvoiceDocDTSerialDataForAdjust.
                        for (int x = 0; x < this.SalesEntities.Count; x++)
                        {
                            if (this.SalesEntities.ElementAt(x).IsInventorySerial == true)
                            {
                                // A new adjust list is created for each serial line, so only the
                                // last serial line's entries stay in _serialNumberAdjusts after
                                // the loop.
                                this._serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
                                IEnumerable<InvoiceOrderDocDTSerialEntity> response_1 = await this._salesDB.GetInvoiceDocDTSerialDataForAdjust(this.DocNumber, x);
                                salesInvDocDTEntity=new List<InvoiceOrderDocDTSerialEntity>(response_1);
                                if (salesInvDocDTEntity != null)
                                {
                                    foreach (InvoiceOrderDocDTSerialEntity entity in salesInvDocDTEntity)
                                    {
                                        this._serialNumberAdjust = new SerialNumberAdjustEntity();
                                        // Status parsing applies only to entries with
                                        // SerialLotType 0 and a non-empty status. Other entries
                                        // still get their line, serial, location, quantity and
                                        // unit copied below.
                                        if (entity.SerialLotType == 0 && entity.Status.Length > 0) // is serial
                                        {
                                            model = entity.Status.Substring(0, 3);
                                            doc = entity.Status.Substring(1);
                                            status = Convert.ToInt16(model.Substring(0, 1));

                                            if (model.Length > 0)
                                            {
                                                int compareStatus;
                                                // The status to compare against is 1 when the credit
                                                // button is selected or the line quantity is
                                                // negative, and 2 otherwise. LastDoc is filled only
                                                // when the parsed status or document differs from
                                                // the expected values.
                                                if (this._isCreditBtnSelected ||
                                                    this.SalesEntities.ElementAt(x).Qty < 0)
                                                    compareStatus = 1;
                                                else
                                                    compareStatus = 2;

                                                //Differ Status and Doc, then either update or error
                                                if (status != compareStatus ||
                                                    string.Compare(this.DocNumber, doc) != 0)
                                                    this._serialNumberAdjust.LastDoc =
                                                        model.Substring(1, 2);
                                            }

                                            this._serialNumberAdjust.LastStatus = status;
                                        }

                                        // The row index x is stored as the line number, matching
                                        // the index used for the serial lookup above.
                                        this._serialNumberAdjust.LineNumber = x;
                                        this._serialNumberAdjust.SerialNumber = entity.SerialNumber;
                                        this._serialNumberAdjust.Location = this.SalesEntities.ElementAt(x).Location;
                                        this._serialNumberAdjust.Quantity = entity.Qty;
                                        this._serialNumberAdjust.Unit = entity.Unit;
                                        this._serialNumberAdjust.IsExpiryDateExists = entity.IsExpiryDate;
                                        if (entity.IsExpiryDate)
                                        {
                                            this._serialNumber.ExpiryDate =
                                                Convert.ToDateTime(entity.ExpiryDate);
                                        }

                                        this._serialNumber.SerialLotType = entity.SerialLotType;
                                        this._serialNumber.IsDimensionExists =
                                            entity.IsDimensionExist;
                                        this._serialNumber.Dimension = entity.Dimension;
                                    }

                                    this._serialNumberAdjusts.Add(this._serialNumberAdjust);
                                }
                            }
                        }
                    }
                    else
                    {
                        //On Sales
                        if (this._transactionType == ARSalesType.SALES_ORDER ||
                            this._transactionType == ARSalesType.PICK_INVOICE || 
                            this._transactionType == ARSalesType.CREDIT_NOTE)
                        {
                            if (this._transactionType == ARSalesType.CREDIT_NOTE)
                            {
                                IEnumerable<JournalIdEntity> response = await this._salesDB.GetJournalId(this._docNumber, (int)ARSalesType.CREDIT_NOTE);
                                this._journalId = new List<JournalIdEntity>(response);
                            }
                            else
                            {
                                // Sales orders and lay-bys are both looked up with the SALES_ORDER
                                // type code.
                                IEnumerable<JournalIdEntity> response = await this._salesDB.GetJournalId(this._docNumber, (int)ARSalesType.SALES_ORDER);
                                this._journalId = new List<JournalIdEntity>(response);
                                if (this._journalId.Count > 0)
                                {
                                    // A positive InvoiceDocCount on the first record means
                                    // invoices already exist for this order. The user must confirm
                                    // with OK to continue. Cancel clears the form and stops the
                                    // adjustment. The message says "Lay-By" instead of "Sales
                                    // Order" for PICK_INVOICE documents.
                                    if (this._journalId.Select(x => x.InvoiceDocCount).FirstOrDefault() > 0)
                                    {
                                        string mess = "Sales Order";
                                        if (this._transactionType == ARSalesType.PICK_INVOICE)
                                            mess = "Lay-By";

                                        if (MessageBox.Show(string.Format(SystemVariables.SalesOrderConvertedToInvoce,
                                            this._journalId.Select(x => x.InvoiceDocCount).FirstOrDefault(), mess),
                                            SystemVariables.ApplicationProductName, MessageBoxButtons.OKCancel,
                                            MessageBoxIcon.Asterisk) != DialogResult.OK)
                                        {
                                            await this.ClearForm(true, true);
                                            this.IsLoadingOrConverting = false;
                                            return;
                                        }
                                    }
                                }
                            }

                            // If the first journal record carries a journal id, the document is
                            // linked to a payment document and adjustment is refused. The id is
                            // appended to the error message. This check runs for credit notes as
                            // well as orders.
                            if (this._journalId.Count > 0)
                            {
                                if (this._journalId.Select(x => x.JournalId).FirstOrDefault() != null)
                                {
                                    throw new InvalidUserOperationException(ExceptionMessage.TransactionContainPaymentDoc + this._journalId.Select(x => x.JournalId).FirstOrDefault());
                                }
                            }
                        }
                    }

                    // Refreshes each grid line from the inventory master. Lines with an empty item
                    // number are skipped, which covers blank rows.
                    if (this.SalesEntities != null)
                    {
                        if (this.SalesEntities.Count > 0)
                        {
                            for (int x = 0; x < this.SalesEntities.Count; x++)
                            {
                                if (this.SalesEntities[x].Number.Length > 0)
                                {
                                    // Restores the item type, price-change permission and
                                    // sell-from-stock flag on the line. If an item number no
                                    // longer exists in inventory, InventoryNotFoundException
                                    // aborts the whole adjustment and clears the form.
                                    InvEntity invEntity = await this._commonAccessDB.GetHiddenColumns(this.SalesEntities[x].Number);
                                    if (invEntity != null)
                                    {
                                        this.SalesEntities[x].Type = invEntity.Type;
                                        this.SalesEntities[x].IsAllowChngPrice = invEntity.AllowPriceChg;
                                        this.SalesEntities[x].SellFromStock = invEntity.SellFromStock;
                                    }
                                    else
                                    {
                                        throw new InventoryNotFoundException(
                                            string.Format(SystemVariables.ItemNotFound,
                                                this.SalesEntities[x].Number));
                                    }

                                    // Orders, lay-bys, quotes and credit notes reload the original
                                    // and remaining stock quantities by the line's stored
                                    // LineNumber. If no row is returned, the line keeps its
                                    // current values.
                                    if (this._transactionType != ARSalesType.SALES_INVOICE && 
                                        this._transactionType != ARSalesType.DEBIT_NOTE)
                                    {
                                        OrderDocDTEntity orderDocDTEntity = await this._salesDB.GetRemainingQtyForOrderDoc(this.DocNumber,
                                                this.SalesEntities[x].LineNumber);
                                        if (orderDocDTEntity != null)
                                        {
                                            this.SalesEntities[x].OrigSOQtyStock = orderDocDTEntity.StockQty;
                                            this.SalesEntities[x].RemainOnSO = orderDocDTEntity.StockQtyRemain;
                                        }
                                    }

                                    // When tax is not set up, the line's tax code is blanked and
                                    // its tax is not recalculated.
                                    if (!this.TaxCodes.TaxNotSetup)
                                    {
                                        // Builds an exemption set from the tax names linked to the
                                        // item. It is combined with the tax codes and the
                                        // customer's exemptions into a tax line for this grid row.
                                        clTaxExemptions taxExemptions = new clTaxExemptions();
                                        IEnumerable<string> response = await _commonAccessDB.GetTaxInvName(this.SalesEntities[x].Number);
                                        this._taxNamesList = new List<string>(response);
                                        foreach (string s in this._taxNamesList)
                                        {
                                            taxExemptions.Add(s);
                                        }
                                        clTaxLine taxLine = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions,
                                            ref taxExemptions);
                                        taxLine.InputTaxCode = this._salesEntities[x].TaxCode;
                                        taxLine.InputLineAmount = this._salesEntities[x].Amount;

                                        this.SalesEntities[x].TaxObject = taxLine;
                                        // A line with exactly one tax detail and a non-zero stored
                                        // tax keeps that stored amount as the entered tax. The
                                        // total is then read back from the tax line. In every
                                        // other case the tax is recalculated from the code and
                                        // line amount.
                                        if (taxLine.Count == 1 && this.SalesEntities[x].Tax != 0)
                                        {
                                            taxLine.get_DetailLine(0).EnterTaxAmount = this.SalesEntities[x].Tax;
                                            this.SalesEntities[x].Tax = taxLine.ReturnTotalTax();
                                        }
                                        else
                                        {
                                            this.SalesEntities[x].Tax = taxLine.ReturnTotalTax();
                                        }

                                        taxExemptions = null;
                                    }
                                    else
                                    {
                                        this.SalesEntities[x].TaxCode = String.Empty;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                await this.ClearForm(true, true);
                this.GetRevisionDetails();
                this.IsLoadingOrConverting = false;
                return;
            }

            // Errors from here on are shown, but the form is neither cleared nor reset.
            try
            {
                //Cust Settings
                string term = this.SelectedTerms;
                string delMethod = this.SelectedDeliveryMethod;

                await this.RetrieveCustomerSettings(true);
                this.RetrieveCustomerLocation();
                await this.PopulateCustomerDeliveryMethods();
                this.SelectedTerms = this.TermsList.Contains(term) ? term : null;
                this.SelectedDeliveryMethod = this.DeliveryMethodList.Contains(delMethod) ? delMethod : null;
                await this.RemoveHPFinanceCharge();
                this.SetVATNumber();
                // Upsell items are fetched only for orders, quotes and invoices when
                // _isCopyNoUpsell is not set. A sales invoice with a negative total gets no upsell
                // items.
                if (!this._isCopyNoUpsell && this._transactionType != ARSalesType.DEBIT_NOTE &&
                    this._transactionType != ARSalesType.CREDIT_NOTE)
                {
                    if (this._transactionType != ARSalesType.SALES_INVOICE || this.Total >= 0)
                        this.FetchUpsellItems();
                }

                // After the grid check, invoices and debit notes set the inventory-adjusting
                // flags. All other types set IsAdjusting instead.
                this.ValidateGridAddNewIfNeeded(false, true, false);
                {
                    if (this._transactionType == ARSalesType.SALES_INVOICE ||
                        this._transactionType == ARSalesType.DEBIT_NOTE)
                    {
                        this._isFlagAdjustingInv = true;
                        this.IsAdjustingInv = true;
                    }
                    else
                    {
                        this._isFlagAdjustingInv = false;
                        this.IsAdjusting = true;
                    }
                }
                // Contract pricing is applied before the totals are calculated, so the totals use
                // the contract prices.
                this.CalcContractPricing();
                this.CalcTotals();

                // The buyout cost field is enabled and highlighted only when the grid contains a
                // buyout item and recording is enabled. Otherwise only the selection flag is
                // cleared.
                if (this.GridContainsBuyout() && this.IsRecordEnabled)
                {
                    this.IsBuyoutCostEnabled = true;
                    this._isBuyoutItemSelected = true;
                    this.BuyoutCostBackColor = "#1e90ff";
                }
                else
                {
                    this._isBuyoutItemSelected = false;
                }

                if (!this.IsSalesFreeHandQuotes)
                {
                    try
                    {
                        try
                        {
                            // _isSPIgnore stays true while the delivery location is restored, and
                            // the finally block always resets it.
                            this._isSPIgnore = true;
                            string deliveryLocationString = string.Empty;
                            // The ship description's first line names the delivery location. If
                            // there is no newline, or the newline is at position 0, the whole
                            // description is used.
                            if (ShipDescription.IndexOf(Environment.NewLine) > 0)
                            {
                                deliveryLocationString =
                                    ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                            }
                            else
                            {
                                deliveryLocationString = ShipDescription;
                            }

                            // Looks up the delivery location by its exact name. When no name
                            // matches, the selection becomes null. Only an exception falls back to
                            // the first location in the list.
                            var delLoc = (from dl in this.DeliveryLocationList
                                where dl.LocationName == deliveryLocationString
                                select dl).FirstOrDefault();
                            this.DeliveryLocationSelected = delLoc;
                            // Assigns the property to itself so its setter runs again after the
                            // delivery location changes.
                            this.SelectedDeliveryMethod = this.SelectedDeliveryMethod;
                        }
                        catch (Exception)
                        {
                            this.DeliveryLocationSelected = this.DeliveryLocationList.FirstOrDefault();
                        }
                    }
                    finally
                    {
                        this._isSPIgnore = false;
                    }
                }

                // Refills the delivery cost list that was cleared at the start of the method, so
                // delivery costs are part of the document again.
                this.FetchDeliveryCosts(this._transactionType);

                // Totals are calculated a second time so the reloaded delivery costs are included.
                this.CalcTotals();

                this.IsLoadingOrConverting = false;
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
