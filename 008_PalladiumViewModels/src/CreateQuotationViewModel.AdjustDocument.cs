/*
 * Turns a posted workshop document (quotation, process job or invoice) back into an editable
 * adjustment and handles the grid's blank-row rules. AdjustClick is the entry point: it re-enables
 * the controls and makes sure a revision record exists. When the current user lacks adjust rights
 * for the transaction type, it asks another user to authorize. It then limits the document date
 * range, and for invoices it checks journal state and builds serial and bin adjustment data before
 * totals are recalculated. LockDownAfterOpen sets the opposite control state, _deliveryCostList is
 * emptied here and refilled by FetchDeliveryCosts, and _authorizeTrackingList collects one
 * authorization record per authorized adjust.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Forms;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Leaves the Adjust button as the only enabled action and turns off the header pickers,
        /// the record button and status type editing; AdjustClick turns most of these same flags
        /// back on, so the two must be kept in step.
        /// </summary>
        private void LockDownAfterOpen()
        {
            try
            {
                IsEnabledAdjustButton = true;
                IsEnabledAdjust = false;
                IsEnabledJobTemplate = false;
                IsEnabledSameAsCustomer = false;
                IsEnabledCustomer = false;
                IsEnabledOwner = false;
                IsEnabledSIPicker = false;
                IsEnabledRecordButton = false;
                IsStatusTypeEnabled = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Does nothing unless the document is posted. Any exception, including the
        /// InvalidUserOperationException thrown by the date, reversal and re-rating checks below,
        /// reaches the outer catch, which shows the error and clears the form.
        /// </summary>
        private async void AdjustClick()
        {
            try
            {
                if (!IsPosted)
                {
                    return;
                }

                // These flags switch the form from viewing into update mode; IsPosted is cleared
                // further down so that a cancelled authorization can put it back.
                _isUpdateRecord = true;
                IsStatusTypeEnabled = true;
                IsChangeDocInfoEnabled = false;
                _isEditMode = false;
                IsEnabledAdjust = true;
                IsEnabledJobTemplate = true;
                IsEnabledSameAsCustomer = true;
                IsShipDescriptionReadOnly = true;
                IsDeliveryLocationEnabled = true;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                // Awaited so the customer's delivery methods are loaded before the delivery cost
                // list is emptied; the list is filled again by FetchDeliveryCosts near the end of
                // this method.
                await PopulateCustomerDeliveryMethods();
                if (_deliveryCostList.Count > 0)
                {
                    _deliveryCostList.Clear();
                }
                IsExchangeEnabled = true;
                IsExchangeBtnEnabled = true;
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                // From here the document counts as unposted; the authorization loop sets this back
                // to true when the user cancels the dialog.
                IsPosted = false;

                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                
                // Ensures a revision record exists for the selected revision before
                // GetRevisionDetails reads it; being async void, it is not awaited, so execution
                // continues while its queries run.
                ValidateRevisionDataEntry();

                // Set for the revision work; the invoice branch below resets it to false before
                // checking the journal.
                _isRevAdjust = true;

                GetRevisionDetails();

                // IsProceed becomes true only when the current user is not an admin and lacks the
                // adjust permission for this transaction type, meaning someone else must
                // authorize. Example: a non-admin with WSQuoteAdjAllowed false adjusting a
                // quotation gets true; any transaction type not listed leaves it false.
                bool IsProceed = false;
                #region verify admin and status type control permission
                switch (_transactionType)
                {
                    case WSTransactionType.Quotation:
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.WSQuoteAdjAllowed)
                        {
                            IsProceed = true;
                        }
                        break;
                    case WSTransactionType.ProcessRecords:
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.WSProcessJobAdjAllowed)
                        {
                            IsProceed = true;
                        }
                        break;
                    case WSTransactionType.InvoiceRecords:
                        if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.WSInvoiceAdjAllowed)
                        {
                            IsProceed = true;
                        }
                        break;
                }
                #endregion
                if (IsProceed)
                {
                    try
                    {
                        // The authorization dialog is created for an adjust, and its title is
                        // prefixed so the user can see what is being authorized.
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.RetrieveRecordsAdjust, false);
                        _authorizationViewModel.WindowTitle = $"Adjustment {_authorizationViewModel.WindowTitle}";

                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>();
                        // Only users who could adjust this transaction type themselves are offered
                        // as authorizers: admins, or users holding the matching per-type
                        // permission, the same test applied to the current user above.
                        foreach (var user in new List<UserEntity>(await _commonAccessDB.GetARUsers()))
                        {
                            switch (_transactionType)
                            {
                                case WSTransactionType.Quotation:
                                    if (user.IsAdmin || user.WSQuoteAdjAllowed)
                                    {
                                        _authorizationViewModel.UserList.Add(user);
                                    }
                                    break;
                                case WSTransactionType.ProcessRecords:
                                    if (user.IsAdmin || user.WSProcessJobAdjAllowed)
                                    {
                                        _authorizationViewModel.UserList.Add(user);
                                    }
                                    break;
                                case WSTransactionType.InvoiceRecords:
                                    if (user.IsAdmin || user.WSInvoiceAdjAllowed)
                                    {
                                        _authorizationViewModel.UserList.Add(user);
                                    }
                                    break;
                            }
                        }

                        // Repeats until the chosen user's password matches or the dialog is
                        // cancelled. Cancelling marks the document posted again and ends the
                        // adjust; a wrong password clears the entry and reopens the dialog.
                        while (true)
                        {
                            if (!EventOpenAuthorization(_authorizationViewModel))
                            {
                                IsPosted = true;
                                return;
                            }
                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                break;
                            }
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));
                            _authorizationViewModel.Password = null;
                        }

                        // Records both the authorizing user and the current user for this
                        // adjustment; the reason code is copied only when a reason was selected.
                        var authorizeTracking = new AuthorizeTrackingEntity();
                        authorizeTracking.DocType = 4;
                        authorizeTracking.IsAdjust = true;
                        authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        authorizeTracking.ChangeType = 19;
                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                        {
                            authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                        }
                        _authorizeTrackingList.Add(authorizeTracking);
                    }
                    catch (Exception ex)
                    {
                        // A failure while authorizing ends the adjust but, unlike the outer catch,
                        // leaves the form loaded.
                        ErrorDialog.ShowDialog(ex, false);
                        return;
                    }
                }

                #region Retrieving Records and Updating of DocumentDate
                // Invoices dated before the earliest allowed date cannot be adjusted. Otherwise,
                // with the session-only option the date is pinned to the session date by making
                // the minimum and maximum equal; without it the full allowed range applies.
                if (_transactionType == WSTransactionType.InvoiceRecords)
                {
                    if (DocumentDate < mSysVariables.dteEarliestAllowed)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);
                    }
                    else
                    {
                        if (_defaultOptions.InvSessOnly)
                        {
                            ResetDateCombo();
                            // Assigns the backing field directly, whereas the conversion branch
                            // below goes through the DocumentDate property.
                            _documentDate = mSysVariables.dteSessionDate;
                            MinDocumentDate = mSysVariables.dteSessionDate;
                            MaxDocumentDate = mSysVariables.dteSessionDate;
                        }
                        else
                        {
                            MinDocumentDate = mSysVariables.dteEarliestAllowed;
                            MaxDocumentDate = mSysVariables.dteMaximumAllowed;
                        }
                    }
                }
                else if (IsPJBToIJB || IsQuoteToPJB)
                {
                    // For a document being converted (process job to invoice or quotation to
                    // process job), the date always restarts at the session date, with the same
                    // session-only range rule as invoices.
                    ResetDateCombo();
                    if (_defaultOptions.InvSessOnly)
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
                }
                #endregion Retrieving Records and Updating of DocumentDate 

                // Editing is enabled and both conversion flags are cleared, so a later adjust on
                // this form will not take the conversion date branch again.
                SetAllowEditing(true);
                IsEnabledAdjustButton = false;
                IsEnabledRemoveBtn = false;
                IsEnabledRecordButton = true;
                IsQuoteToPJB = false;
                IsPJBToIJB = false;
                IsSalesCenterEnabled = false;

                // Appends a blank line only when every existing line is complete, giving the user
                // a row to type into.
                ValidateGridAddNewIfNeeded();
                // IsEnabledRecordButton was just set true, so in practice buyout cost editing
                // depends only on whether the grid holds a buyout line.
                if (GridContainsBuyout() && IsEnabledRecordButton)
                {
                    IsBuyoutCostEnabled = true;
                    _isBuyoutItemSelected = true;
                }
                else
                {
                    _isBuyoutItemSelected = false;
                }
                #region Dispay WSs - payment and accounting details
                if (_transactionType == WSTransactionType.InvoiceRecords)
                {
                    IsPaymentEnabled = _defaultOptions.InvRec;
                    IsChangeEnabled = true;
                    IsPaymentVisible = true;
                    // On-account, split payment and IS-term invoices hide the account number,
                    // account description and change fields; every other payment shows them.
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
                #endregion
                #region Populate journal Id to check reversed
                int index;
                string recptUsed;
                string adjustSource;
                int status;
                int newStatus;
                List<InvoiceOrderDocDTSerialEntity> serialDocs = new List<InvoiceOrderDocDTSerialEntity>();
                if (_transactionType == WSTransactionType.InvoiceRecords)
                {
                    IEnumerable<JournalIdEntity> getJournalId;
                    if (_transactionType == WSTransactionType.InvoiceRecords)
                    {
                        // Loads the invoice's journal entries so the checks below can refuse
                        // adjusting an invoice whose journal is reversed or re-rated.
                        getJournalId = await _salesDB.GetJournalId(_docNumber, 0);
                        _journalId = new List<JournalIdEntity>(getJournalId);
                    }
                    else
                    {
                        getJournalId = await _salesDB.GetJournalId(_docNumber, 4);
                        _journalId = new List<JournalIdEntity>(getJournalId);
                    }

                    _isRevAdjust = false;
                    if (_journalId.Count > 0)
                    {
                        // The values selected here are all false, so this condition holds whenever
                        // any journal row exists. With a viewer handler attached, the document is
                        // shown in the viewer, the form is reloaded from the same number and
                        // locked down, and the adjust ends.
                        if (!_journalId.Where(x => x.IsReversed == false).Select(x => x.IsReversed).FirstOrDefault())
                        {
                            _isRevAdjust = false;
                            _journalId.Select(x => x.JournalId).FirstOrDefault();
                            if (EventOpenDocumentViewer != null)
                            {
                                EventOpenDocumentViewer(_docNumber);
                                // The number is captured before ClearForm so the reload can
                                // navigate back to the same document.
                                var docNum = _docNumber;
                                ClearForm(true);
                                DocNumberForNavigate = docNum;
                                LoadInvoiceJob(false);
                                SetAttachedFiles(_tempGuid);
                                LockDownAfterOpen();
                                return;
                            }
                        }
                        // Reached only when no viewer handler is attached; any reversed entry
                        // stops the adjust.
                        if (_journalId.Where(x => x.IsReversed == true).Select(x => x.IsReversed).FirstOrDefault())
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.TransactionPaymentReverse);
                        }
                        // Any re-rated entry likewise stops the adjust.
                        if (_journalId.Where(x => x.IsDocReRated == true).Select(x => x.IsDocReRated).FirstOrDefault())
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.TransactionReRated);
                        }
                    }

                    adjustSource = string.Empty;
                    recptUsed = string.Empty;
                    status = 0;
                    serialDocs = new List<InvoiceOrderDocDTSerialEntity>();
                    //step 3 get all serial items in this transaction
                    for (index = 0; index < ProcessDocDTEntities.Count; index++)
                    {
                        // Serial rows are fetched only for serial-tracked lines, using the
                        // document number and the zero-based line index.
                        if (ProcessDocDTEntities.ElementAt(index).IsInventorySerial)
                        {
                            _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
                            serialDocs = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialDataForAdjust(DocNumber, index));
                            if (serialDocs != null && serialDocs.Count() > 0)
                            {
                                foreach (var serialDoc in serialDocs)
                                {
                                    _serialNumberAdjust = new SerialNumberAdjustEntity();
                                    // Status is parsed only for SerialLotType 0 with a non-empty
                                    // status. Example: a status of "2Q1" gives adjustSource "2Q1",
                                    // recptUsed "Q1" and status 2.
                                    if (serialDoc.SerialLotType == 0 && serialDoc.Status.Length > 0)
                                    {
                                        adjustSource = serialDoc.Status.Substring(0, 3);
                                        recptUsed = serialDoc.Status.Substring(1);
                                        status = Convert.ToInt16(adjustSource.Substring(0, 1));
                                        if (adjustSource.Length > 0)
                                        {
                                            adjustSource.Substring(1, 2);
                                            // A negative invoiced quantity expects status 1,
                                            // otherwise 2; LastDoc is filled only when the stored
                                            // status or receipt differs from that expectation for
                                            // this document.
                                            if (ProcessDocDTEntities.ElementAt(index).InvoicedQty < 0)
                                            {
                                                newStatus = 1;
                                            }
                                            else
                                            {
                                                newStatus = 2;
                                            }
                                            if (status != newStatus || string.Compare(DocNumber, recptUsed) != 0)
                                            {
                                                _serialNumberAdjust.LastDoc = adjustSource.Substring(1, 2);
                                            }
                                        }
                                        _serialNumberAdjust.LastStatus = status;
                                    }

                                    // Line numbers here are one-based, while the serial query
                                    // above used the zero-based index.
                                    _serialNumberAdjust.LineNumber = index + 1;
                                    _serialNumberAdjust.PartNumber = ProcessDocDTEntities.ElementAt(index).Number;
                                    _serialNumberAdjust.SerialNumber = serialDoc.SerialNumber;
                                    _serialNumberAdjust.Location = ProcessDocDTEntities.ElementAt(index).Location;
                                    _serialNumberAdjust.Quantity = serialDoc.Qty;
                                    _serialNumberAdjust.Unit = serialDoc.Unit;
                                    _serialNumberAdjust.IsExpiryDateExists = serialDoc.IsExpiryDate;
                                    if (serialDoc.IsExpiryDate)
                                    {
                                        _serialNumberAdjust.ExpiryDate = Convert.ToDateTime(serialDoc.ExpiryDate);
                                    }
                                    _serialNumberAdjust.SerialLotType = serialDoc.SerialLotType;
                                    _serialNumberAdjust.IsDimensionExists = serialDoc.IsDimensionExist;
                                    _serialNumberAdjust.Dimension = serialDoc.Dimension;
                                    // An empty bin ID is stored as 0 rather than parsed.
                                    _serialNumberAdjust.BinID = !string.IsNullOrEmpty(serialDoc.BinID) ? Convert.ToInt64(serialDoc.BinID) : 0;
                                    _serialNumberAdjust.Bin = serialDoc.BinCode;
                                    _serialNumberAdjusts.Add(_serialNumberAdjust);
                                }
                            }
                        }
                    }
                    for (index = 0; index < ProcessDocDTEntities.Count; index++)
                    {
                        // Second pass over the lines: every line with a part number has its bin
                        // assignments rebuilt, and only lines of a Type other than 5 load their
                        // bin items first.
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(index).Number))
                        {
                            if (ProcessDocDTEntities.ElementAt(index).Type != 5)
                            {
                                GetAllBinItems(Convert.ToString(ProcessDocDTEntities.ElementAt(index).Number), ProcessDocDTEntities.ElementAt(index).Location, ProcessDocDTEntities.ElementAt(index).RowId, DocNumber);
                            }
                            var revBinLocation = ProcessDocDTEntities.ElementAt(index).BinLocation;
                            var revBinId = string.Empty;
                            // A missing bin ID falls back to "0" so the Convert.ToInt64 calls
                            // below have a value to parse.
                            if (!string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(index).BinId)))
                            {
                                revBinId = Convert.ToString(ProcessDocDTEntities.ElementAt(index).BinId);
                            }
                            else
                            {
                                revBinId = "0";
                            }
                            // A comma-separated bin location is paired with the bin IDs by
                            // position, and each bin gets the line's full UsedQty. Example:
                            // locations "A,B" with IDs "3,7" produce calls for (A, 3) and (B, 7).
                            if (!string.IsNullOrEmpty(revBinLocation) && revBinLocation.Contains(","))
                            {
                                var revBinLoc = revBinLocation.Split(',');
                                var revBinIdArray = revBinId.Split(',');
                                for (int i = 0; i < revBinLoc.Length; i++)
                                {
                                    UpdateBinQtyAssignList(index, ProcessDocDTEntities.ElementAt(index).Number, revBinLoc[i], ProcessDocDTEntities.ElementAt(index).UsedQty, Convert.ToInt64(revBinIdArray[i]), false, true);
                                }
                            }
                            else
                            {
                                UpdateBinQtyAssignList(index, ProcessDocDTEntities.ElementAt(index).Number, revBinLocation, ProcessDocDTEntities.ElementAt(index).UsedQty, Convert.ToInt64(revBinId), false, true);
                            }
                        }
                    }
                }
                // Runs for every transaction type, refilling the delivery cost list emptied at the
                // start; it is async void, so the totals below can be computed before the costs
                // arrive.
                FetchDeliveryCosts(_transactionType);
                #endregion
                // Totals are recalculated after all line and delivery changes, and bins are
                // prepared last.
                CalcTotals();
                PrepareBinForAdjust();
            }
            catch (Exception ex)
            {
                // Clearing the form after an error leaves no half-adjusted document on screen.
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
            }
        }

        /// <summary>
        /// Appends one included delivery cost per returned sales line, using the tax-inclusive line
        /// total as the cost. It never clears the list itself, so callers empty it first, as
        /// AdjustClick does.
        /// </summary>
        public async void FetchDeliveryCosts(WSTransactionType transactionType)
        {

            List<OrderDocDTEntity> _dtSales = new List<OrderDocDTEntity>(await _createQuotationDB.FetchDeliveryCosts(transactionType, DocNumber));
            if (_dtSales != null && _dtSales.Count > 0)
            {
                foreach (var item in _dtSales)
                {
                    _deliveryCostList.Add(new DeliveryCostsEntity
                    {
                        IsInclude = true,
                        PartNumber = item.PartNumber,
                        PartDescription = item.PartDesc,
                        DeliveryCost = Convert.ToDecimal(item.LineTotInc),
                        TaxCode = item.TaxCode,
                        BillingMethod = item.BillingMethod
                    });
                }
            }
        }

        /// <summary>
        /// Counts revision records for the document and selected revision and inserts the revision
        /// header and detail rows only when none exist. A failed insert shows the error dialog; a
        /// failure of the count query shows the no-document message instead.
        /// </summary>
        public async void ValidateRevisionDataEntry()
        {
            int count;

            try
            {
                count = await _createQuotationDB.GetCountProcessDocREV(DocNumber, Convert.ToInt32(SelectedRevisionNumber));
                if (count <= 0)
                {
                    try
                    {
                        await _createQuotationDB.InsertToProceeDocREVAndProcessDocREVDT(DocNumber, Convert.ToInt32(_transactionType));
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show(ExceptionMessage.NODocumentFound);
            }
        }

        /// <summary>
        /// Recalculates totals, then adds a blank SalesEntity only if every line is complete. A
        /// line counts as complete when it has a part number, a non-zero quantity (Qty for
        /// quotations and unlisted types, JobQty for process records, none needed for invoices), a
        /// location, and a tax code unless tax is not set up. An empty grid skips the loop and
        /// always gets a row.
        /// </summary>
        public void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false)
        {
            try
            {
                CalcTotals();
                for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                {
                    // Only lines visited before an early return get the used-quantity tooltip
                    // enabled.
                    ProcessDocDTEntities.ElementAt(i).IsVisibleUsedQtyTooltip = true;
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quotation:
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number)
                                || ProcessDocDTEntities.ElementAt(i).Qty == 0)
                            {
                                return;
                            }
                            break;
                        case WSTransactionType.ProcessRecords:
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number)
                                || ProcessDocDTEntities.ElementAt(i).JobQty == 0)
                            {
                                return;
                            }
                            break;
                        case WSTransactionType.InvoiceRecords:
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                            {
                                return;
                            }
                            break;
                        default:
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number)
                                || ProcessDocDTEntities.ElementAt(i).Qty == 0)
                            {
                                return;
                            }
                            break;
                    }

                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Location))
                    {
                        return;
                    }

                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).TaxCode))
                    {
                        if (!TaxCodes.TaxNotSetup)
                        {
                            return;
                        }
                    }
                }

                ProcessDocDTEntities.Add(new SalesEntity());

                // Moving focus to the new last row happens only while processing as an invoice,
                // and only when a handler is attached.
                if (ReferenceProcessDocsSales == ProcessingEnum.Invoice)
                {
                    if (EventGridLastrowFocus != null)
                    {
                        EventGridLastrowFocus();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Works only when grid columns are editable and always marks the lines as changed. An
        /// empty grid gets its first row through ValidateGridAddNewIfNeeded; otherwise the handler
        /// refreshes SelectedRowIndex, a blank line is inserted at that position and its Number
        /// cell is focused. Either way the row numbers are renumbered afterwards.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (IsAllowEditingGridCol)
            {
                _isDTLinesChanged = true;
                if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
                {
                    ValidateGridAddNewIfNeeded();
                }
                else
                {
                    if (EventGetIndexOfCell != null)
                    {
                        EventGetIndexOfCell();
                    }
                    ProcessDocDTEntities.Insert(SelectedRowIndex, new SalesEntity());
                    FocusedGridCell(SelectedRowIndex, SalesFieldName.Number.GetDescriptionAttribute());
                }

                CorrectRowNumberForAddDeleteRow(true);
            }
        }
    }
}
