/*
 * Switches a posted sales document that is already loaded in the view model into adjustment mode.
 * It first refuses documents that are not posted, and invoices for which IsISTermSelected reports
 * true. When the current user lacks the adjust right for the document type, it asks a permitted
 * user to authorize and records that approval. It then sets the date limits and unlocks the form,
 * and checks the journal state, which can hand the document to a viewer and reload it instead.
 * Next it rebuilds the serial, bin, inventory and tax data for each line. Finally it reloads the
 * customer settings, restores the chosen terms and delivery method, and recalculates totals,
 * delivery costs and attachments.
 */
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// The docNumber argument is never read: the method works on the document already loaded in
        /// DocNumber, _docNumber, SalesEntities and _transactionType. Being async void, it cannot
        /// be awaited, so callers see its progress only through IsLoadingOrConverting.
        /// </summary>
        public async void OpenInvoice(object docNumber)
        {
            // The posted check comes before IsLoadingOrConverting is raised, so this early return
            // has nothing to reset.
            if (!IsPosted)
            {
                return;
            }
            _isContainerItemsOpened = false;
            IsLoadingOrConverting = true;
            // Only invoices and recurring invoices run this terms check; a true result ends the
            // adjustment with a warning and clears the loading flag.
            if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.RecurringInvoice)
            {
                if (await IsISTermSelected())
                {
                    MessageBox.Show(SystemVariables.SaleNotadjusted, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    IsLoadingOrConverting = false;
                    return;
                }
            }
            // Old delivery cost rows are dropped here; FetchDeliveryCosts rebuilds them near the
            // end of the method.
            if (DeliveryCostList.Count > 0)
            {
                DeliveryCostList.Clear();
            }
            ValidateRevisionDataEntry();
            // _isRevAdjust is true while GetRevisionDetails runs; the invoice branch below sets it
            // back to false once the journal has been fetched.
            _isRevAdjust = true;
            GetRevisionDetails();
            // Authorization is needed when the current user is not an admin and lacks the adjust
            // permission for this document type. For invoices, orders, lay-bys and quotes,
            // IsSalesFreeHandQuotes also waives it. Credit notes and recurring invoices ignore
            // that flag and choose the workshop or AR permission by IsWorkshop. Example: a
            // non-admin with ARSOAdjAllowed false opening a sales order outside free-hand quotes
            // gets true.
            bool isAuthorizationRequired = false;
            switch (_transactionType)
            {
                case ARSalesType.SalesInvoice:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARInvoiceAdjAllowed && !IsSalesFreeHandQuotes)
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
                case ARSalesType.SalesOrder:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSOAdjAllowed && !IsSalesFreeHandQuotes)
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
                case ARSalesType.LayBy:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARLBAdjAllowed && !IsSalesFreeHandQuotes)
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
                case ARSalesType.SalesQuote:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARSQAdjAllowed && !IsSalesFreeHandQuotes)
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
                case ARSalesType.CreditNote:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !(IsWorkshop ? CommonProperties.PL_oCurrentUser.WSCRAdjAllowed : CommonProperties.PL_oCurrentUser.ARCRAdjAllowed))
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
                case ARSalesType.RecurringInvoice:
                {
                    if (!CommonProperties.PL_oCurrentUser.IsAdmin && !(IsWorkshop ? CommonProperties.PL_oCurrentUser.WSCNAdjAllowed : CommonProperties.PL_oCurrentUser.ARCNAdjAllowed))
                    {
                        isAuthorizationRequired = true;
                    }
                    break;
                }
            }
            if (isAuthorizationRequired)
            {
                try
                {
                    // The dialog model is built fresh on each call, and the word "Adjustment" is
                    // put in front of its default window title.
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Transaction, false);
                    _authorizationViewModel.WindowTitle = "Adjustment " + _authorizationViewModel.WindowTitle;
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                    // The candidate list uses the same permission test per type as the switch
                    // above, so only users who could adjust this type themselves are offered, and
                    // admins are always included. The fetched users are copied into a new List
                    // before the loop runs.
                    foreach (UserEntity userEntity in new List<UserEntity>(await _commonAccessDB.GetARUsers()))
                    {
                        switch (_transactionType)
                        {
                            case ARSalesType.SalesInvoice:
                            {
                                if (userEntity.IsAdmin || userEntity.ARInvoiceAdjAllowed)
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                            case ARSalesType.SalesOrder:
                            {
                                if (userEntity.IsAdmin || userEntity.ARSOAdjAllowed)
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                            case ARSalesType.LayBy:
                            {
                                if (userEntity.IsAdmin || userEntity.ARLBAdjAllowed)
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                            case ARSalesType.SalesQuote:
                            {
                                if (userEntity.IsAdmin || userEntity.ARSQAdjAllowed)
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                            case ARSalesType.CreditNote:
                            {
                                if (userEntity.IsAdmin || (IsWorkshop ? userEntity.WSCRAdjAllowed : userEntity.ARCRAdjAllowed))
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                            case ARSalesType.RecurringInvoice:
                            {
                                if (userEntity.IsAdmin || (IsWorkshop ? userEntity.WSCNAdjAllowed : userEntity.ARCNAdjAllowed))
                                {
                                    _authorizationViewModel.UserList.Add(userEntity);
                                }
                                break;
                            }
                        }
                    }
                    // The dialog reopens until the chosen user's password matches or the dialog
                    // returns false; a cancel ends the whole adjustment. A wrong password shows a
                    // warning and clears only the password, so the selected user stays selected.
                    while (true)
                    {
                        if (!EventOpenAuthorization(_authorizationViewModel))
                        {
                            IsLoadingOrConverting = false;
                            return;
                        }
                        if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                        {
                            break;
                        }
                        MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                        _authorizationViewModel.Password = null;
                    }
                    // One tracking entry is appended per authorization. It records both the
                    // approving user and the current user, with the DocType and ChangeType values
                    // set here. ReasonCode keeps its default unless a reason was selected.
                    AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                    authorizeTrackingEntity.DocType = 1;
                    authorizeTrackingEntity.IsAdjust = true;
                    authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTrackingEntity.ChangeType = 2;
                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                    {
                        authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }
                    _authorizeTrackingList.Add(authorizeTrackingEntity);
                }
                catch (Exception ex)
                {
                    IsLoadingOrConverting = false;
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }
            _isFixDocNumber = false;
            try
            {
                // For invoices, a document dated before the earliest allowed date throws; the
                // catch at the end of this try clears the form. A false result from
                // AllowProfitCenterAlloc stops quietly. With InvSessOnly set, the date and both
                // limits are pinned to the session date; otherwise the stored date is kept and the
                // range runs from the earliest to the maximum allowed date.
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.RecurringInvoice)
                {
                    if (_documentDate < mSysVariables.dteEarliestAllowed)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);
                    }
                    if (!await AllowProfitCenterAlloc(DocNumber))
                    {
                        IsLoadingOrConverting = false;
                        return;
                    }
                    if (DefaultOptions.InvSessOnly)
                    {
                        ResetDateCombo();
                        _documentDate = mSysVariables.dteSessionDate;
                        _minDocumentDate = mSysVariables.dteSessionDate;
                        _maxDocumentDate = mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        _minDocumentDate = mSysVariables.dteEarliestAllowed;
                        _maxDocumentDate = mSysVariables.dteMaximumAllowed;
                    }
                }
                else if (IsSalesFreeHandQuotes || IsSoToInvoice || IsQuoteToInvoice || IsQuoteToSo)
                {
                    // For free-hand quotes and conversions, the document date always becomes the
                    // session date, whatever InvSessOnly says. A required date earlier than the
                    // session date is moved to the session date plus ReqRec days: with session
                    // date the 10th, required date the 8th and ReqRec 3, it becomes the 13th.
                    ResetDateCombo();
                    if (DefaultOptions.InvSessOnly)
                    {
                        _minDocumentDate = mSysVariables.dteSessionDate;
                        _maxDocumentDate = mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        _minDocumentDate = mSysVariables.dteEarliestAllowed;
                        _maxDocumentDate = mSysVariables.dteMaximumAllowed;
                    }
                    _documentDate = mSysVariables.dteSessionDate;
                    _minRequiredDate = mSysVariables.dteEarliestAllowed;
                    if (_requiredDatePicker < mSysVariables.dteSessionDate)
                    {
                        _requiredDatePicker = mSysVariables.dteSessionDate.AddDays((double)DefaultOptions.ReqRec);
                    }
                }
                RecurringName = string.Empty;
                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                // Taken together, the three branches enable the department field only when
                // departments are enabled system-wide and the user has ARChangeDept; every other
                // case disables it.
                if (!SystemVariables.PL_DepartmentsEnabled)
                {
                    IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                }
                else if (!CommonProperties.PL_oCurrentUser.ARChangeDept)
                {
                    IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept;
                }
                else
                {
                    IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                }
                IsExchangeEnabled = true;
                IsExchangeBtnEnabled = true;
                IsFieldEnabled = true;
                IsFieldDateEnabled = true;
                _isDontCalcTotals = false;
                // Clearing IsPosted here means a second call on this document stops at the first
                // check of the method.
                IsPosted = false;
                IsDeliveryLocationEnabled = true;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                IsSalesPersonEnabled = true;
                IsStatusTypeEnabled = true;
                IsCreditNoteEnabled = true;
                IsAddInfoReadOnly = false;
                // A null or empty DocNumber leaves the ship description editable; otherwise it is
                // read-only only for numbers starting with "IJB".
                IsShipDescriptionReadOnly = (string.IsNullOrEmpty(DocNumber) ? false : DocNumber.StartsWith("IJB"));
                IsReferenceReadOnly = false;
                SetAllowEditing(true);
                IsAllowEditingGridCol = true;
                IsDocDateEnabled = true;
                IsReqDateEnabled = true;
                IsNotesReadOnly = false;
                // The conversion flags are cleared only after the date branch above has read them,
                // so moving this block earlier would change which date rules apply.
                IsSoToInvoice = false;
                IsLBToInvoice = false;
                IsQuoteToInvoice = false;
                IsQuoteToSo = false;
                IsConvertingDA = false;
                IsMultipleDA = false;
                IsMultipleSOSQ = false;
                IsNavPreviousCustomerEnabled = false;
                IsNavNextCustomerEnabled = false;
                IsChangeDocInfoEnabled = false;
                IsAdjustEnabled = false;
                IsCreditEnabled = false;
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                IsRecordEnabled = true;
                IsContainerEnabled = true;
                _isContainerItemsOpened = false;
                IsSaveEnabled = false;
                IsSalesCenterEnabled = false;
                IsPODRequiredEnabled = true;
                // Credit notes leave the history bookmark controls as they were; every other type
                // shows and enables them.
                if (_transactionType != ARSalesType.CreditNote)
                {
                    IsHistorySeparatorVisible = true;
                    IsHistoryBookmarksVisible = true;
                    IsBookmarkEnabled = true;
                    IsHistoryDropDownEnabled = true;
                }
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.RecurringInvoice)
                {
                    // Account number, description and change are hidden for on-account sales,
                    // split payments and IS terms. SelectedPayment is dereferenced here, so it
                    // must not be null for invoice types.
                    IsPaymentEnabled = DefaultOptions.InvRec;
                    IsChangeEnabled = true;
                    IsPaymentVisible = true;
                    if (_isOnAccount || SelectedPayment.Equals("Split Payment") || _isISTerm)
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
                    }
                }
                // Documents that are not free-hand quotes go through the journal, serial, bin and
                // inventory checks; free-hand quotes take the else branch at the bottom, which
                // only rebuilds line tax.
                if (!IsSalesFreeHandQuotes)
                {
                    if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.RecurringInvoice)
                    {
                        if (_transactionType == ARSalesType.SalesInvoice)
                        {
                            // GetJournalId gets a different numeric argument for each document
                            // type; invoices and recurring invoices each use their own value.
                            _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 0));
                        }
                        else
                        {
                            _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 4));
                        }
                        _isRevAdjust = false;
                        // With journal rows present, three outcomes are possible. If a viewer
                        // handler is subscribed, the document can be handed to that viewer and
                        // reloaded read-only. A reversed row stops with an exception, and so does
                        // a re-rated row; both are caught by the handler at the end of this try,
                        // which clears the form.
                        if (_journalId.Count > 0)
                        {
                            if (!_journalId.Where((JournalIdEntity x) => x.IsReversed == false).Select((JournalIdEntity x) => x.IsReversed).FirstOrDefault())
                            {
                                _isRevAdjust = false;
                                if (EventOpenDocumentViewer != null)
                                {
                                    // The number is captured before ClearForm, so LoadInv reloads
                                    // the document that was open when the adjustment began.
                                    string openedDocNumber = _docNumber;
                                    EventOpenDocumentViewer(_docNumber);
                                    await ClearForm(true, true);
                                    GetRevisionDetails();
                                    IsLoadingOrConverting = false;
                                    LoadInv(openedDocNumber);
                                    return;
                                }
                            }
                            if (_journalId.Where((JournalIdEntity x) => x.IsReversed == true).Select((JournalIdEntity x) => x.IsReversed).FirstOrDefault())
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionPaymentReverse);
                            }
                            if (_journalId.Where((JournalIdEntity x) => x.IsDocReRated == true).Select((JournalIdEntity x) => x.IsDocReRated).FirstOrDefault())
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TransactionReRated);
                            }
                        }
                        string statusCode = string.Empty;
                        string statusDocNumber = string.Empty;
                        int lastStatus = 0;
                        // Serial data is fetched for each serial-tracked line by its 1-based line
                        // number (index + 1), and one SerialNumberAdjustEntity is built for each
                        // stored serial row.
                        List<InvoiceOrderDocDTSerialEntity> serialList = new List<InvoiceOrderDocDTSerialEntity>();
                        for (int lineIndex = 0; lineIndex < SalesEntities.Count; lineIndex++)
                        {
                            if (SalesEntities.ElementAt(lineIndex).IsInventorySerial)
                            {
                                _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
                                serialList = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialDataForAdjust(DocNumber, lineIndex + 1));
                                if (serialList != null && serialList.Count() > 0)
                                {
                                    foreach (InvoiceOrderDocDTSerialEntity invoiceOrderDocDTSerialEntity in serialList)
                                    {
                                        _serialNumberAdjust = new SerialNumberAdjustEntity();
                                        // Status is parsed only for SerialLotType 0 with a
                                        // non-empty status. Its first three characters must exist
                                        // and the first must be a digit, or Substring and
                                        // Convert.ToInt16 throw into the outer catch.
                                        if (invoiceOrderDocDTSerialEntity.SerialLotType == 0 && invoiceOrderDocDTSerialEntity.Status.Length > 0)
                                        {
                                            statusCode = invoiceOrderDocDTSerialEntity.Status.Substring(0, 3);
                                            statusDocNumber = invoiceOrderDocDTSerialEntity.Status.Substring(1);
                                            lastStatus = Convert.ToInt16(statusCode.Substring(0, 1));
                                            if (statusCode.Length > 0)
                                            {
                                                int expectedStatus;
                                                // The expected status is 1 for a credit or a
                                                // negative quantity and 2 otherwise. Example: status
                                                // "2AB" on a positive line without credit gives
                                                // lastStatus 2, which matches, so LastDoc is set
                                                // only when DocNumber differs from the parsed
                                                // document number.
                                                if (_isCreditBtnSelected || SalesEntities.ElementAt(lineIndex).Qty < decimal.Zero)
                                                {
                                                    expectedStatus = 1;
                                                }
                                                else
                                                {
                                                    expectedStatus = 2;
                                                }
                                                if (lastStatus != expectedStatus || string.Compare(DocNumber, statusDocNumber) != 0)
                                                {
                                                    _serialNumberAdjust.LastDoc = statusCode.Substring(1, 2);
                                                }
                                            }
                                            // LastStatus is stored even when LastDoc is left
                                            // unset; rows of other lot types keep the defaults of
                                            // a new entity for both fields.
                                            _serialNumberAdjust.LastStatus = lastStatus;
                                        }
                                        _serialNumberAdjust.LineNumber = lineIndex + 1;
                                        _serialNumberAdjust.PartNumber = SalesEntities.ElementAt(lineIndex).Number;
                                        _serialNumberAdjust.SerialNumber = invoiceOrderDocDTSerialEntity.SerialNumber;
                                        _serialNumberAdjust.Location = SalesEntities.ElementAt(lineIndex).Location;
                                        _serialNumberAdjust.Quantity = invoiceOrderDocDTSerialEntity.Qty;
                                        _serialNumberAdjust.Unit = invoiceOrderDocDTSerialEntity.Unit;
                                        _serialNumberAdjust.IsExpiryDateExists = invoiceOrderDocDTSerialEntity.IsExpiryDate;
                                        if (invoiceOrderDocDTSerialEntity.IsExpiryDate)
                                        {
                                            // ExpiryDate is copied only when the row says an
                                            // expiry exists; otherwise it keeps the entity
                                            // default.
                                            _serialNumberAdjust.ExpiryDate = Convert.ToDateTime(invoiceOrderDocDTSerialEntity.ExpiryDate);
                                        }
                                        _serialNumberAdjust.SerialLotType = invoiceOrderDocDTSerialEntity.SerialLotType;
                                        _serialNumberAdjust.IsDimensionExists = invoiceOrderDocDTSerialEntity.IsDimensionExist;
                                        _serialNumberAdjust.Dimension = invoiceOrderDocDTSerialEntity.Dimension;
                                        // An empty BinID becomes 0; any other value must parse as
                                        // a long.
                                        _serialNumberAdjust.BinID = (string.IsNullOrEmpty(invoiceOrderDocDTSerialEntity.BinID) ? 0 : Convert.ToInt64(invoiceOrderDocDTSerialEntity.BinID));
                                        _serialNumberAdjust.Bin = invoiceOrderDocDTSerialEntity.BinCode;
                                        _serialNumberAdjusts.Add(_serialNumberAdjust);
                                    }
                                }
                            }
                        }
                        for (int lineIndex = 0; lineIndex < SalesEntities.Count; lineIndex++)
                        {
                            // GetAllBinItems runs for each line except those whose Type is 5; the
                            // bin quantity update below runs for every line.
                            if (SalesEntities.ElementAt(lineIndex).Type != 5)
                            {
                                GetAllBinItems(Convert.ToString(SalesEntities.ElementAt(lineIndex).Number), SalesEntities.ElementAt(lineIndex).Location, SalesEntities.ElementAt(lineIndex).RowId, DocNumber);
                            }
                            string binLocation = SalesEntities.ElementAt(lineIndex).BinLocation;
                            string binIds = string.Empty;
                            // An empty BinId is replaced by "0", so Convert.ToInt64 always
                            // receives a value.
                            if (!string.IsNullOrEmpty(Convert.ToString(SalesEntities.ElementAt(lineIndex).BinId)))
                            {
                                binIds = Convert.ToString(SalesEntities.ElementAt(lineIndex).BinId);
                            }
                            else
                            {
                                binIds = "0";
                            }
                            // BinLocation and BinId are comma lists read in step, so the i-th
                            // location pairs with the i-th id. Example: "A1,B2" with "10,20" gives
                            // calls for (A1, 10) and (B2, 20), each passing the whole line
                            // quantity. The id list needs at least as many entries as the location
                            // list.
                            if (binLocation.Contains(","))
                            {
                                string[] binLocations = binLocation.Split(',');
                                string[] binIdList = binIds.Split(',');
                                for (int i = 0; i < binLocations.Length; i++)
                                {
                                    UpdateBinQtyAssignList(lineIndex, SalesEntities.ElementAt(lineIndex).Number, binLocations[i], SalesEntities.ElementAt(lineIndex).Qty, Convert.ToInt64(binIdList[i]));
                                }
                            }
                            else
                            {
                                UpdateBinQtyAssignList(lineIndex, SalesEntities.ElementAt(lineIndex).Number, binLocation, SalesEntities.ElementAt(lineIndex).Qty, Convert.ToInt64(binIds));
                            }
                        }
                    }
                    else if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.LayBy)
                    {
                        // Credit notes, sales orders and lay-bys each pass their own numeric type
                        // to GetJournalId.
                        if (_transactionType == ARSalesType.CreditNote)
                        {
                            _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 3));
                        }
                        else
                        {
                            if (_transactionType == ARSalesType.SalesOrder)
                            {
                                _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 1));
                            }
                            if (_transactionType == ARSalesType.LayBy)
                            {
                                _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 9));
                            }
                            // An order or lay-by that has already been partly converted shows how
                            // many invoices came from it. Cancel clears the form and ends the
                            // adjustment, and OK carries on. msgConverted only changes the
                            // document name in the message.
                            if (_journalId.Count > 0 && _journalId.Select((JournalIdEntity x) => x.InvoiceDocCount).FirstOrDefault() > 0)
                            {
                                string msgConverted = "Sales Order";
                                if (_transactionType == ARSalesType.LayBy)
                                {
                                    msgConverted = "Lay-By";
                                }
                                if (MessageBox.Show(string.Format(SystemVariables.SalesOrderConvertedToInvoce, _journalId.Select((JournalIdEntity x) => x.InvoiceDocCount).FirstOrDefault(), msgConverted), SystemVariables.ApplicationProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) != DialogResult.OK)
                                {
                                    await ClearForm(true, true);
                                    IsLoadingOrConverting = false;
                                    return;
                                }
                            }
                        }
                        // A credit note whose first journal row carries a JournalId goes to the
                        // document viewer and is reloaded, just like the invoice hand-off above.
                        if (_transactionType == ARSalesType.CreditNote && _journalId.Count > 0)
                        {
                            long? journalId = _journalId.Select((JournalIdEntity x) => x.JournalId).FirstOrDefault();
                            if (journalId.HasValue && EventOpenDocumentViewer != null)
                            {
                                string docNumber2 = _docNumber;
                                EventOpenDocumentViewer(_docNumber);
                                await ClearForm(true, true);
                                GetRevisionDetails();
                                IsLoadingOrConverting = false;
                                LoadInv(docNumber2);
                                return;
                            }
                        }
                    }
                    if (SalesEntities != null && SalesEntities.Count > 0)
                    {
                        for (int lineIndex = 0; lineIndex < SalesEntities.Count; lineIndex++)
                        {
                            // Lines with an empty part number are skipped; the null or empty test
                            // on the free-hand branch below also covers a null number.
                            if (SalesEntities[lineIndex].Number.Length <= 0)
                            {
                                continue;
                            }
                            // Type, price-change permission and stock flag are refreshed from
                            // inventory for each line. A part no longer found throws
                            // InventoryNotFoundException, which the outer catch turns into a
                            // cleared form.
                            InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(SalesEntities[lineIndex].Number);
                            if (invEntity != null)
                            {
                                SalesEntities[lineIndex].Type = invEntity.Type;
                                SalesEntities[lineIndex].IsAllowChngPrice = invEntity.AllowPriceChg;
                                SalesEntities[lineIndex].SellFromStock = invEntity.SellFromStock;
                            }
                            else
                            {
                                throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, SalesEntities[lineIndex].Number));
                            }
                            // For orders, credit notes and lay-bys, the original and remaining
                            // stock quantity are reloaded by the line's own LineNumber, not by its
                            // grid index; no match leaves the values unchanged.
                            if (_transactionType != ARSalesType.SalesInvoice && _transactionType != ARSalesType.RecurringInvoice)
                            {
                                OrderDocDTEntity orderDocDTEntity = await _salesDB.GetRemainingQtyForOrderDoc(DocNumber, SalesEntities[lineIndex].LineNumber);
                                if (orderDocDTEntity != null)
                                {
                                    SalesEntities[lineIndex].OrigSOQtyStock = orderDocDTEntity.StockQty;
                                    SalesEntities[lineIndex].RemainOnSO = orderDocDTEntity.StockQtyRemain;
                                }
                            }
                            // When no tax codes are set up, the line's tax code is blanked and its
                            // tax object is left as it was.
                            if (TaxCodes.TaxNotSetup)
                            {
                                SalesEntities[lineIndex].TaxCode = string.Empty;
                                continue;
                            }
                            // The tax object is built from the tax codes, the customer exemptions
                            // and the item's own tax names. With exactly one detail line and a
                            // non-zero stored tax, the stored amount is entered on that detail
                            // before the total is read back. Otherwise the total comes from the
                            // tax code and line amount alone.
                            clTaxExemptions taxExemptions = new clTaxExemptions();
                            _taxNamesList = new List<string>(await _commonAccessDB.GetTaxInvName(SalesEntities[lineIndex].Number));
                            foreach (string taxName in _taxNamesList)
                            {
                                taxExemptions.Add(taxName);
                            }
                            clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemptions);
                            taxLine.InputTaxCode = _salesEntities[lineIndex].TaxCode;
                            taxLine.InputLineAmount = _salesEntities[lineIndex].Amount;
                            SalesEntities[lineIndex].TaxObject = taxLine;
                            if (taxLine.Count == 1 && SalesEntities[lineIndex].Tax != decimal.Zero)
                            {
                                taxLine.get_DetailLine(0).EnterTaxAmount = SalesEntities[lineIndex].Tax;
                                SalesEntities[lineIndex].Tax = taxLine.ReturnTotalTax();
                            }
                            else
                            {
                                SalesEntities[lineIndex].Tax = taxLine.ReturnTotalTax();
                            }
                        }
                    }
                }
                else
                {
                    // Free-hand quotes skip the journal, serial, bin and inventory work; only the
                    // per-line tax object is rebuilt here, using the same rule as above.
                    if (SalesEntities != null && SalesEntities.Count > 0)
                    {
                        for (int lineIndex = 0; lineIndex < SalesEntities.Count; lineIndex++)
                        {
                            if (string.IsNullOrEmpty(SalesEntities[lineIndex].Number))
                            {
                                continue;
                            }
                            clTaxExemptions taxExemptions = new clTaxExemptions();
                            if (TaxCodes.TaxNotSetup)
                            {
                                SalesEntities[lineIndex].TaxCode = string.Empty;
                                continue;
                            }
                            _taxNamesList = new List<string>(await _commonAccessDB.GetTaxInvName(SalesEntities[lineIndex].Number));
                            foreach (string taxName in _taxNamesList)
                            {
                                taxExemptions.Add(taxName);
                            }
                            clTaxLine taxLine2 = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemptions);
                            taxLine2.InputTaxCode = _salesEntities[lineIndex].TaxCode;
                            taxLine2.InputLineAmount = _salesEntities[lineIndex].Amount;
                            SalesEntities[lineIndex].TaxObject = taxLine2;
                            if (taxLine2.Count == 1 && SalesEntities[lineIndex].Tax != decimal.Zero)
                            {
                                taxLine2.get_DetailLine(0).EnterTaxAmount = SalesEntities[lineIndex].Tax;
                                SalesEntities[lineIndex].Tax = taxLine2.ReturnTotalTax();
                            }
                            else
                            {
                                SalesEntities[lineIndex].Tax = taxLine2.ReturnTotalTax();
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure in this stage shows the error, clears the form and reloads the
                // revision details, so no half-opened adjustment remains.
                ErrorDialog.ShowDialog(ex, false);
                await ClearForm(true, true);
                GetRevisionDetails();
                IsLoadingOrConverting = false;
                return;
            }
            try
            {
                // Terms and delivery method are captured before the customer data is reloaded.
                // Each is restored only if it still appears in the reloaded list, and becomes null
                // otherwise.
                string selectedTerms = SelectedTerms;
                string selectedDeliveryMethod = SelectedDeliveryMethod;
                await RetrieveCustomerSettings(true, false);
                RetrieveCustomerLocation();
                await PopulateCustomerDeliveryMethods();
                SelectedTerms = (TermsList.Contains(selectedTerms) ? selectedTerms : null);
                SelectedDeliveryMethod = (DeliveryMethodList.Contains(selectedDeliveryMethod) ? selectedDeliveryMethod : null);
                await RemoveHPFinanceCharge();
                SetVATNumber(true);
                // Upsell items are fetched unless _isCopyNoUpsell is set, the document is a
                // recurring invoice or credit note, or it is an invoice with a negative total.
                if (!_isCopyNoUpsell && _transactionType != ARSalesType.RecurringInvoice && _transactionType != ARSalesType.CreditNote && (_transactionType != ARSalesType.SalesInvoice || !(Total < decimal.Zero)))
                {
                    FetchUpsellItems("", true, -1);
                }
                // After a tax code change, a Qty edit is replayed on each row so every line is
                // recalculated; the count is read once before the loop.
                if (_isTaxCodeChanged)
                {
                    int count = SalesEntities.Count;
                    for (int j = 0; j < count; j++)
                    {
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), j, _isSNLotCancelled, false, false, false, false, false, false, false);
                    }
                }
                ValidateGridAddNewIfNeeded(false, true, false, false);
                // Invoices and recurring invoices set the invoice-specific adjusting flags; every
                // other type sets IsAdjusting instead.
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.RecurringInvoice)
                {
                    _isFlagAdjustingInv = true;
                    IsAdjustingInv = true;
                }
                else
                {
                    _isFlagAdjustingInv = false;
                    IsAdjusting = true;
                }
                // Contract pricing is applied before the first totals calculation so the totals
                // use the adjusted prices.
                CalcContractPricing(false);
                CalcTotals(false);
                // The buyout cost field is enabled and highlighted only when the grid holds a
                // buyout item and recording is enabled; otherwise only the selection flag is
                // cleared.
                if (GridContainsBuyout() && IsRecordEnabled)
                {
                    IsBuyoutCostEnabled = true;
                    _isBuyoutItemSelected = true;
                    BuyoutCostBackColor = "#1e90ff";
                }
                else
                {
                    _isBuyoutItemSelected = false;
                }
                if (!IsSalesFreeHandQuotes)
                {
                    try
                    {
                        // _isSPIgnore is held true while the delivery location is set, and the
                        // finally block clears it again even on error.
                        _isSPIgnore = true;
                        string locationName = string.Empty;
                        // The location name is the text before the first newline of
                        // ShipDescription. A newline at position 0 fails the > 0 test, so the
                        // whole text is used. No match gives a null selection, and an exception
                        // falls back to the first location in the list.
                        if (ShipDescription.IndexOf(Environment.NewLine) > 0)
                        {
                            locationName = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                        }
                        else
                        {
                            locationName = ShipDescription;
                        }
                        DeliveryLocationSelected = DeliveryLocationList.Where((CustomerLocEntity x) => x.LocationName == locationName).FirstOrDefault();
                        SelectedDeliveryMethod = SelectedDeliveryMethod;
                    }
                    catch (Exception)
                    {
                        DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                    }
                    finally
                    {
                        _isSPIgnore = false;
                    }
                }
                // Totals are calculated a second time, after the delivery costs for this type have
                // been fetched.
                FetchDeliveryCosts(_transactionType);
                CalcTotals(false);
                // The loading flag is cleared before bin preparation and attachments run;
                // free-hand quotes skip PrepareBinForAdjust.
                IsLoadingOrConverting = false;
                if (!IsSalesFreeHandQuotes)
                {
                    PrepareBinForAdjust();
                }
                // POD attachments and general attachments are loaded separately, keyed by their
                // own guids.
                SetPODAttachedFiles(_pODGuid);
                SetAttachedFiles(_tempGuid);
            }
            catch (Exception ex)
            {
                // Errors in this stage are only shown: the form stays in whatever adjust state was
                // reached, and IsLoadingOrConverting is not reset if the error came before it was
                // cleared.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
