/*
 * Drives the sales form's button handlers and its history and document-conversion flows. To
 * convert several sales orders and quotes, the code walks a comma-separated list one document at a
 * time. LastDocNumber_PickTickets_ShowResult picks the next number, and
 * CallForPickTicketsForMulSOSQDocs applies that document's picked quantities and serial or lot
 * allocations to the grid, then calls back. SNLotCancelled_PaymentTerm ends the walk by assigning
 * a new document number and refreshing terms, delivery method, rows and totals. The three _mulSOSQ
 * fields carry the walk's position between calls and are reset when it ends or fails. The history
 * handlers keep the copy dialog's view model in purchasesViewModel so SaleDataHistory can copy the
 * chosen lines.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows;
using Newtonsoft.Json;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using static NorreLio.Palladium.Common.Settings.mEnums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.ControlPanel;
using Palladium.Model;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using GalaSoft.MvvmLight;
using DevExpress.Mvvm.UI;
using DevExpress.Xpf.Core.Native;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Methods

        #region Private Methods

        /// <summary>
        /// Index of the document currently being processed in the multi-document walk; -1 means no
        /// walk is under way, and it is incremented before use, so the first document read is index
        /// 0.
        /// </summary>
        private int _mulSOSQDocCount = -1;
        /// <summary>
        /// Document numbers split from _existingSOSQNumber at the start of a walk; an empty list
        /// tells the next call to split the string afresh.
        /// </summary>
        private List<string> _mulSOSQNumbers = new List<string>();
        /// <summary>
        /// Keeps the full comma-separated value of _existingSOSQNumber while that field is
        /// overwritten with one document number at a time, so it can be put back when the walk
        /// finishes.
        /// </summary>
        private string _mulSOSQTemporaryNumber = string.Empty;

        /// <summary>
        /// Advances the multi-document walk by one step and either loads the next document's pick
        /// tickets, skips a quote, or finishes the walk.
        /// </summary>
        private void LastDocNumber_PickTickets_ShowResult(
            bool isFromMulSOSQsForConversion = false,
            bool isAssign = false)
        {
            string temporarySOSQNumber = _mulSOSQTemporaryNumber;
            int docCount = _mulSOSQDocCount;
            var soSQNumbersList = new List<string>();
            List<string> soSQNumbers = _mulSOSQNumbers;

            // On the first step of a walk the list is built from _existingSOSQNumber with single
            // quotes stripped, e.g. "'SO1','QU2'" becomes ["SO1", "QU2"], and the original string
            // is saved for restoring later.
            if (soSQNumbers == null || soSQNumbers.Count == 0)
            {
                soSQNumbersList.AddRange(_existingSOSQNumber.Replace("'", "").Split(','));
                soSQNumbers = new List<string>(soSQNumbersList);
                temporarySOSQNumber = _existingSOSQNumber;
                _mulSOSQNumbers = soSQNumbers;
                _mulSOSQTemporaryNumber = temporarySOSQNumber;
            }

            // The counter is stored back before any branch, so recursive calls and the callback
            // from CallForPickTicketsForMulSOSQDocs continue from this position.
            docCount = docCount + 1;
            _mulSOSQDocCount = docCount;
            // Past the last document: the full list string is restored and the walk ends with both
            // flags passed as false. For ["SO1", "QU2"], the steps run 0 → SO1 pick tickets, 1 →
            // QU2 skipped, 2 → finish.
            if (docCount == soSQNumbers.Count)
            {
                _existingSOSQNumber = temporarySOSQNumber;
                SNLotCancelled_PaymentTerm(false, false);
                return;
            }

            // From here on, _existingSOSQNumber holds just the current document, which PickTickets
            // and the picked-data query read.
            _existingSOSQNumber = soSQNumbers[docCount];

            // Numbers containing "QU" are quotes; they re-enter this method with the same
            // conversion flag to move to the next document, and no pick-ticket load runs for them.
            if (_existingSOSQNumber.Contains("QU"))
            {
                if (isFromMulSOSQsForConversion)
                {
                    LastDocNumber_PickTickets_ShowResult(true, false);
                }
                else
                {
                    LastDocNumber_PickTickets_ShowResult(false, false);
                }
                return;
            }

            // Only the flags given to this call travel on; when more than one document is listed,
            // the callback re-enters here with both flags false.
            CallForPickTicketsForMulSOSQDocs(soSQNumbers, isFromMulSOSQsForConversion, isAssign);

        }
        /// <summary>
        /// Refreshes payment terms, delivery method, grid rows and totals after a document number
        /// has been assigned during conversion.
        /// </summary>
        private async void GetNextDocNumberAndPaymentTerm(
            string delMethod,
            bool isFromMulSOSQsForConversion = false,
            bool isAssign = false,
            bool isIgnoreManualTax = false)
        {
            if (IsPaymentEnabled)
            {
                FetchPaymentTerms(CustName);
            }
            // Delivery methods are repopulated before the match below, so the selection is tested
            // against this customer's current list.
            await PopulateCustomerDeliveryMethods();

            if (IsDeliveryMethodVisible)
            {
                // List entries are trimmed before comparison; a method not in the list clears the
                // selection instead of keeping a stale value.
                if (DeliveryMethodList.Where(x => x.Trim() == delMethod).Any())
                {
                    SelectedDeliveryMethod = delMethod;
                }
                else
                {
                    SelectedDeliveryMethod = null;
                }
            }
            IsPosted = false;
            _isDontCalcTotals = false;

            int rowCount = SalesEntities.Count;
            int currentRow = 0;

            // Runs only when no pick ticket data was applied; CallForPickTicketsForMulSOSQDocs
            // sets _isPickTicketLoaded when it applied picked lines, and then the grid is left as
            // it stands.
            if (!_isPickTicketLoaded)
            {
                while (currentRow < rowCount)
                {
                    // Each row with a part number is re-evaluated as if its quantity had just been
                    // edited, so prices and taxes are recalculated for the new document.
                    if (SalesEntities[currentRow].Number != null)
                    {
                        GridAfterEdit((SalesFieldName.Qty.GetDescriptionAttribute(true)), currentRow, isAssign,
                                                  false, false, false, false, false, false);
                    }

                    // Rows without a part number are removed; the index is not advanced on removal
                    // because the next row shifts into the same position. Rows [A, null, B] become
                    // [A, B] with A and B each processed once.
                    if (SalesEntities[currentRow].Number == null)
                    {
                        SalesEntities.Remove(SalesEntities[currentRow]);
                        rowCount = rowCount - 1;
                    }
                    else
                    {
                        currentRow = currentRow + 1;
                    }
                }
            }

            // Called after the empty rows are gone so the grid's new-row handling sees the cleaned
            // list.
            ValidateGridAddNewIfNeeded(false, false, false, false);

            // When the IS term is selected, row deletion and editing are switched off for the
            // converted document.
            if (await IsISTermSelected())
            {
                _isISTerm = true;
                _isAllowDeleting = false;
                SetAllowEditing(false);
            }
            else
            {
                _isISTerm = false;
            }

            // Totals are calculated only after _isDontCalcTotals was cleared above and the rows
            // were rebuilt.
            CalcTotals(false);

            IsConvertingDocEnabled = true;

            if (_isDeserializeExceptionForDocConversion) //There was exception due to mutable property saved as part of quote data ...
            {               //...Inorder to prevent that exception we make the property non serializeble and we need to recalculate those tax snippets
                // ReCalcuateTaxObject is called once for each row in the grid.
                for (int currentSalesEntity = 0; currentSalesEntity < SalesEntities.Count; currentSalesEntity++)
                {
                    ReCalcuateTaxObject();
                }
            }

            // Focus goes to row index 1, the Qty column, whenever the grid has any rows.
            if (SalesEntities.Count > 0)
            {
                FocusedGridCell(1, SalesFieldName.Qty.GetDescriptionAttribute(true));
            }
        }

        /// <summary>
        /// Applies the current document's pick ticket results to the grid rows, then continues the
        /// walk or finishes it.
        /// </summary>
        private async void CallForPickTicketsForMulSOSQDocs(
            List<string> docNumbers,
            bool isFromMulSOSQsForConversion = false,
            bool isAssign = false)
        {
            try
            {
                PickTickets(_existingSOSQNumber);

                ObservableCollection<PickTicketsDTEntity> pickedDatalist = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickedDataForMulSOSQDoc(_existingSOSQNumber));

                // For each picked line, the first grid row with the same non-zero line number and
                // the same part number is updated.
                if (pickedDatalist != null && pickedDatalist.Count > 0)
                {
                    foreach (var pickedItem in pickedDatalist)
                    {
                        if (!_isPickTicketLoaded)
                        {
                            // Once any picked line exists, GetNextDocNumberAndPaymentTerm will
                            // skip its row re-evaluation and empty-row removal.
                            _isPickTicketLoaded = true;
                        }
                        var pickedLineNumber = string.Empty;
                        var pickedNumber = string.Empty;
                        var pickedPkTkDocID = string.Empty;

                        pickedLineNumber = Convert.ToString(pickedItem.LineNo);
                        pickedNumber = pickedItem.PartNumber;
                        pickedPkTkDocID = pickedItem.PkTkDocID;
                        int currentRow = 0;

                        while (currentRow < SalesEntities.Count)
                        {
                            if (SalesEntities[currentRow].LineNumber != 0
                                && pickedLineNumber == Convert.ToString(SalesEntities[currentRow].LineNumber)
                                && pickedNumber == SalesEntities[currentRow].Number)
                            {
                                // A line picked at zero quantity is removed from the grid by
                                // focusing its row and using the row-delete action.
                                if (pickedItem.QuantityPicked == decimal.Zero)
                                {
                                    FocusedGridCell(currentRow, (SalesFieldName.Number).GetDescriptionAttribute(true));
                                    //Added newly to delete row when all stock op as been cancelled...
                                    DeleteRowToolStripMenuItemClick();

                                }
                                else
                                {
                                    // Non-zero picks prepare the row's bins from the pick ticket's
                                    // document and line before serial or lot data is read.
                                    PrepareBinForAdjustStockPick(pickedPkTkDocID, Convert.ToInt32(pickedLineNumber), currentRow);

                                    if (SalesEntities[currentRow].IsInventorySerial)
                                    {
                                        decimal totalQty = default(decimal);

                                        // Serial and lot allocations are fetched for this pick
                                        // ticket, part, location and document line.
                                        ObservableCollection<PickTicketsDTSerialEntity> pkTkSerialStockOPList = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(pickedPkTkDocID, SalesEntities[currentRow].Number, SalesEntities[currentRow].Location, pickedLineNumber));

                                        if (pkTkSerialStockOPList != null && pkTkSerialStockOPList.Count > 0)
                                        {
                                            foreach (var pkTkSerialStockOPItem in pkTkSerialStockOPList)
                                            {
                                                //Check whether SO/SQ has adjusted which lot is missing out due to over allocation...
                                                if (pkTkSerialStockOPItem.Quantity <= pkTkSerialStockOPItem.SerialLotQty ||
                                                    !pkTkSerialStockOPItem.IsMethod)
                                                {
                                                    SerialNumberEntity _serialNumber = new SerialNumberEntity();

                                                    // LineNumber here is the grid row index, not the
                                                    // document line number.
                                                    _serialNumber.LineNumber = currentRow;
                                                    _serialNumber.SerialNumber = pkTkSerialStockOPItem.SerialNumber;
                                                    _serialNumber.Location = SalesEntities[currentRow].Location;
                                                    _serialNumber.Quantity = pkTkSerialStockOPItem.Quantity;
                                                    _serialNumber.Unit = pkTkSerialStockOPItem.Unit;
                                                    _serialNumber.IsExpiryDateExists = pkTkSerialStockOPItem.IsExpiryDate;
                                                    if (pkTkSerialStockOPItem.IsExpiryDate)
                                                    {
                                                        _serialNumber.ExpiryDate = pkTkSerialStockOPItem.ExpiryDate;
                                                    }
                                                    _serialNumber.SerialLotType = pkTkSerialStockOPItem.SerialLotType;
                                                    // A row whose bin is "<Multiple>" takes bin id and
                                                    // code from each serial or lot allocation; otherwise
                                                    // the row's single bin applies to all of them.
                                                    if (SalesEntities[currentRow].BinCode != "<Multiple>")
                                                    {
                                                        _serialNumber.BinId = SalesEntities[currentRow].BinId;
                                                        _serialNumber.Bin = SalesEntities[currentRow].BinCode;
                                                    }
                                                    else
                                                    {
                                                        _serialNumber.BinId = pkTkSerialStockOPItem.BinId;
                                                        _serialNumber.Bin = pkTkSerialStockOPItem.BinCode;
                                                    }


                                                    // _serialNumbers is not cleared in this method, so
                                                    // entries it already holds stay in the list assigned
                                                    // to UserData.
                                                    _serialNumbers.Add(_serialNumber);
                                                    // Only allocations that passed the check above count
                                                    // towards the total compared with the picked
                                                    // quantity.
                                                    totalQty = totalQty + pkTkSerialStockOPItem.Quantity;
                                                }
                                            }
                                        }
                                        // The allocated total is converted to the row's quantity
                                        // by dividing by SellFromStock and rounding to _decPlaces:
                                        // 12 allocated with SellFromStock 6 gives 2. A
                                        // SellFromStock of zero throws and lands in the catch
                                        // below.
                                        var stockQty = Math.Round(totalQty / SalesEntities.ElementAt(currentRow).SellFromStock, _decPlaces);
                                        // The row counts as Assigned only when the allocations
                                        // cover exactly the picked quantity; otherwise it is
                                        // Unassigned, and any partial list is still attached.
                                        if (pickedItem.QuantityPicked == stockQty)
                                        {
                                            SalesEntities[currentRow].UserData = _serialNumbers;
                                            SalesEntities[currentRow].SerialOrLot = SerialLotStatus.Assigned.ToString();
                                        }
                                        else
                                        {
                                            if (_serialNumbers.Count > 0)
                                            {
                                                SalesEntities[currentRow].UserData = _serialNumbers;
                                            }
                                            SalesEntities[currentRow].SerialOrLot = SerialLotStatus.Unassigned.ToString();
                                        }

                                        // Only serial or lot rows get the picked quantity written
                                        // back here; the Qty edit is then replayed with the assign
                                        // flag set so dependent values are recalculated.
                                        if (SalesEntities[currentRow].Qty != pickedItem.QuantityPicked)
                                        {
                                            SalesEntities[currentRow].Qty = pickedItem.QuantityPicked;
                                            GridAfterEdit((SalesFieldName.Qty.GetDescriptionAttribute(true)), currentRow, true, false,
                                                    false, false, false, false, false, false);
                                        }

                                    }
                                    // Stops the row scan after the first matching row for a
                                    // non-zero pick, so each picked line updates at most one row.
                                    break;
                                }
                            }
                            currentRow = currentRow + 1;
                        }
                    }
                }
                // With several documents the walk continues through the callback; a single
                // document finishes directly with this call's flags.
                if (docNumbers.Count > 1)
                {
                    LastDocNumber_PickTickets_ShowResult(false, false);
                }
                else
                {
                    SNLotCancelled_PaymentTerm(isFromMulSOSQsForConversion, isAssign);
                }
            }
            catch (Exception ex)
            {
                // A failed document ends the walk, so the next conversion starts its list afresh.
                _mulSOSQDocCount = -1;
                _mulSOSQNumbers = new List<string>();
                _mulSOSQTemporaryNumber = string.Empty;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Ends a conversion: clears the serial/lot-cancelled flag and the walk state, assigns a
        /// new document number, then refreshes the rest of the form.
        /// </summary>
        private async void SNLotCancelled_PaymentTerm(bool isFromMulSOSQsForConversion = false,
            bool isAssign = false)
        {
            _isSNLotCancelled = false;
            // The walk state is reset before the await, so a later conversion starts with a fresh
            // list.
            _mulSOSQDocCount = -1;
            _mulSOSQNumbers = new List<string>();
            _mulSOSQTemporaryNumber = string.Empty;
            // DocNumber is set before GetNextDocNumberAndPaymentTerm runs, which uses the delivery
            // method stored in _delMethodForMulSOSQDoc.
            DocNumber = await GetNextDocNumber(Int64.Parse("0"));
            GetNextDocNumberAndPaymentTerm(_delMethodForMulSOSQDoc, isFromMulSOSQsForConversion, isAssign);
        }

        /// <summary>
        /// Looks up the image count for each grid row's part number and stores it on the row.
        /// </summary>
        private async void GetImageCount()
        {
            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Rows without a part number are looked up with an empty string rather than
                    // null.
                    int imageCount = await _salesDB.GetInvImageCount(!string.IsNullOrEmpty(SalesEntities[i].Number) ? SalesEntities[i].Number : string.Empty);
                    SalesEntities[i].ImageCount = (decimal)imageCount;

                    // The flag is reassigned for each row, so its final value reflects only the
                    // last row's count.
                    IsViewImagesEnabled = imageCount > 0;
                }
            }
        }

        /// <summary>
        /// Puts the form into the editable state used once a record is loaded for editing, then
        /// optionally copies the source documents' attachments.
        /// </summary>
        private async void AfterLockDownAfterRecord(bool isAdditionalData, bool isDocument = false, string docNumber = "")
        {
            //Setting the base actionbuttons status
            IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
            IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
            IsStatusTypeEnabled = true;
            IsExchangeSpinEditEnabled = true;
            IsExchangeBtnEnabled = true;
            IsFieldEnabled = true;
            IsFieldDateEnabled = true;
            IsBookmarkEnabled = true;
            IsNavPreviousCustomerEnabled = false;
            IsNavNextCustomerEnabled = false;
            IsChangeDocInfoEnabled = false;
            IsDocDateEnabled = true;
            IsReqDateEnabled = true;
            IsDeliveryLocationEnabled = true;
            IsShipDescriptionReadOnly = false;
            IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
            IsAdjustEnabled = false;
            IsCreditEnabled = false;
            IsFileRemovedEnabled = false;
            IsRemoveEnabled = false;
            IsRecordEnabled = true;
            IsSaveEnabled = false;
            IsSalesCenterEnabled = false;
            _isAllowDeleting = true;
            SetAllowEditing(true);
            IsNotesReadOnly = false;
            IsPaymentEnabled = DefaultOptions.InvRec;
            IsChangeEnabled = true;
            IsPaymentVisible = true;

            if (isAdditionalData)
            {
                IsAddInfoReadOnly = false;
                IsReferenceReadOnly = false;
            }

            // Account number, description and change fields show only when a payment method is
            // selected.
            if (SelectedPayment == null || string.IsNullOrEmpty(SelectedPayment))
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

            try
            {
                LoadHiddenColumns(false, true, true);
                if (isDocument)
                {
                    // docNumber is a comma-separated list with optional single quotes; each
                    // number's documents are searched and saved under _tempGuid.
                    List<string> docNumbers = new List<string>(docNumber.Replace("'", "").Split(','));

                    foreach (string docNumbersItem in docNumbers)
                    {
                        DocumentEntity document = new DocumentEntity();
                        document.DocumentNumber = docNumbersItem;
                        List<DocumentEntity> documentFromDb = new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(document));
                        await _salesDB.SaveDocumentData(documentFromDb, _tempGuid);
                    }

                    // The same numbers are searched a second time with Type "POD", and those
                    // results are saved under _pODGuid, a separate key.
                    List<string> poDocNumbers = new List<string>(docNumber.Replace("'", "").Split(','));

                    foreach (string docNumbersItem in poDocNumbers)
                    {
                        DocumentEntity document = new DocumentEntity();
                        document.DocumentNumber = docNumbersItem;
                        document.Type = "POD";
                        List<DocumentEntity> documentFromDb = new List<DocumentEntity>( await _freehandQuotesDB.DocumentsSearch(document));
                        await _salesDB.SaveDocumentData(documentFromDb, _pODGuid);
                    }
                    
                    // Both attachment lists are set only after every document number has been
                    // saved.
                    SetAttachedFiles(_tempGuid);
                    SetPODAttachedFiles(_pODGuid);
                    

                }

                // Location focus goes to row index 1, so it needs at least two rows.
                if (SalesEntities.Count > 1)
                {
                    FocusedGridCell(1, (SalesFieldName.Location).GetDescriptionAttribute(true));
                }
            }
            catch (Exception ex)
            {
                // On failure, totals calculation is re-enabled before the form is cleared, and
                // revision details are reloaded.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(ex);
                await ClearForm(true, true);
                GetRevisionDetails();
            }
        }

        /// <summary>
        /// Clears the form and raises the event that opens the bulk recall form.
        /// </summary>
        private async void RecallBulkClick()
        {
            try
            {
                // If ClearForm returns false, nothing further happens.
                if (!await ClearForm(false, true))
                {
                    return;
                }
                // The split payment view model is created once and reused by later calls.
                if (_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                }
                if (EventOpenSalesREBulkForm != null)
                {
                    EventOpenSalesREBulkForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens the copy dialog over sales invoices for this customer and date range; lines are
        /// copied only when the event handler returns true.
        /// </summary>
        private void SalesHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                // The dialog's view model is kept in purchasesViewModel because SaleDataHistory
                // reads the selected lines from it.
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesInvoice,
                                                                  PickerStartDate, PickerEndDate,
                                                                  string.Empty, false, false,
                                                                  CustName, string.Empty);

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleDataHistory();
                }
            }
        }

        /// <summary>
        /// Same flow as SalesHistory, listing sales orders.
        /// </summary>
        private void SalesOrderHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesOrder,
                                                                  PickerStartDate, PickerEndDate,
                                                                  string.Empty, false, false,
                                                                  CustName, string.Empty);

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleDataHistory();
                }
            }
        }

        /// <summary>
        /// Same flow as SalesHistory, listing sales quotes.
        /// </summary>
        private void SalesQuoteHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesQuote,
                                                  PickerStartDate, PickerEndDate,
                                                  string.Empty, false, false,
                                                  CustName, string.Empty);

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleDataHistory();
                }
            }
        }

        /// <summary>
        /// Same flow as SalesHistory, listing bookmarked items.
        /// </summary>
        private void HistoryBookMarks()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.Bookmarks,
                                                                  PickerStartDate, PickerEndDate,
                                                                  string.Empty, false, false,
                                                                  CustName, string.Empty);

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleDataHistory();
                }
            }
        }

        /// <summary>
        /// Copies each line selected in the history dialog into the grid, one row per selection,
        /// starting at the last existing row.
        /// </summary>
        private async void SaleDataHistory()
        {
            try
            {
                _isDontCalcTotals = false;
                // Upsell is suppressed while lines are loaded; the finally block switches it back
                // on even if copying fails.
                _isCopyNoUpsell = true;

                ValidateGridAddNewIfNeeded(false, false, false, false);

                if (SalesEntities != null)
                {
                    // Starts at the last row, which the validate call above leaves as the empty
                    // row to fill; each copied line moves one row further.
                    int rowCount = SalesEntities.Count - 1;
                    int currentItem = 0;

                    while (currentItem < purchasesViewModel.PurchasesCopySOSearchGetEntities.Count)
                    {
                        if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).IsSelected)
                        {
                            //Set the new row's entity object (RowItem) to Grid's current item entity object (SelectedSalesItem)
                            SelectedSalesItem = SalesEntities[rowCount];

                            SalesEntities.ElementAt(rowCount).Number = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).PartNumber;

                            SalesEntities.ElementAt(rowCount).Location = await FetchInvLocation(purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).PartNumber, false, string.Empty);
                            if (_transactionType == ARSalesType.CreditNote)
                            {
                                // A one-unit quantity carrying the document's sign is placed
                                // before the part-number edit runs: -1 for credit notes, +1
                                // otherwise.
                                SalesEntities.ElementAt(rowCount).Qty = decimal.MinusOne;
                                SalesEntities.ElementAt(rowCount).StockQty = decimal.MinusOne;
                            }
                            else
                            {
                                SalesEntities.ElementAt(rowCount).Qty = decimal.One;
                                SalesEntities.ElementAt(rowCount).StockQty = decimal.One;
                            }
                            SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;

                            // Called before filling the next row, so the grid has a row ready at
                            // rowCount + 1 for the next selected line.
                            ValidateGridAddNewIfNeeded(false, false, false, false);

                            // The part-number edit fills the row from the item record; the history
                            // description and quantity are written afterwards so they take
                            // precedence.
                            GridAfterEdit((SalesFieldName.Number).GetDescriptionAttribute(true), rowCount,
                                          false, false, false, false, false,
                                          false, false);

                            SalesEntities.ElementAt(rowCount).Description = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).PartDesc;

                            if (_transactionType == ARSalesType.CreditNote)
                            {
                                // Credit notes negate the history quantity: a history line of 3
                                // becomes -3.
                                SalesEntities.ElementAt(rowCount).Qty = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).Qty * decimal.MinusOne;
                            }
                            else
                            {
                                SalesEntities.ElementAt(rowCount).Qty = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(currentItem).Qty;
                            }

                            // The quantity edit is replayed with _isSNLotCancelled as its assign
                            // flag, and the finally block clears that flag.
                            GridAfterEdit((SalesFieldName.Qty.GetDescriptionAttribute(true)), rowCount,
                                                _isSNLotCancelled, false, false, false, false, false, false);

                            //Increment for Next Row Row
                            rowCount++;
                        }
                        currentItem++;
                    }

                    SetAllowEditing(true);

                    //Enable Delete Row For User...
                    _isAllowDeleting = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                //Enable What We Have Disabled To Prevent UpSell Even When Loading...
                _isCopyNoUpsell = false;
                _isSNLotCancelled = false;
            }
        }

        /// <summary>
        /// Appends one included delivery cost entry per delivery cost line found for this
        /// transaction type and current document number.
        /// </summary>
        public async void FetchDeliveryCosts(ARSalesType transactionType)
        {
            // DeliveryCostList is not cleared here, so entries already in it remain alongside the
            // new ones.
            List<OrderDocDTEntity> deliveryCostFetchedData = new List<OrderDocDTEntity>(await _salesDB.FetchDeliveryCosts(transactionType, DocNumber));
            if (deliveryCostFetchedData != null && deliveryCostFetchedData.Count > 0)
            {
                foreach (var eachitem in deliveryCostFetchedData)
                {
                    DeliveryCostList.Add(new DeliveryCostsEntity()
                    {
                        IsInclude = true,
                        PartNumber = eachitem.PartNumber,
                        PartDescription = eachitem.PartDesc,
                        DeliveryCost = eachitem.LineTotInc,
                        TaxCode = eachitem.TaxCode,
                        BillingMethod = eachitem.BillingMethod
                    });
                }
            }
        }

        /// <summary>
        /// Builds the weight list for all rows that have a part number and opens the item weight
        /// form with it.
        /// </summary>
        private void OpenItemWeight()
        {
            try
            {
                if (SalesEntities != null && SalesEntities.Count > 0)
                {
                    // The list is rebuilt on each call.
                    _lstPartNumbers = new List<ItemWeightListEntity>();
                    decimal qty;
                    foreach (var entity in SalesEntities.Where(s => !string.IsNullOrEmpty(s.Number)))
                    {
                        // Absolute quantity keeps weights positive for credit notes: ItemWeight
                        // 0.25 with Qty -4 gives 1.000.
                        qty = Math.Abs(entity.Qty);
                        _lstPartNumbers.Add(new ItemWeightListEntity()
                        {
                            PartNumber = entity.Number,
                            PartDescription = entity.Description,
                            Weight = Math.Round(entity.ItemWeight * qty, 3),
                            Volumetric = Math.Round(entity.VolumetricWeight * qty, 3),
                            Unit = string.IsNullOrEmpty(entity.UnitOfMeasureWeight) ? entity.Unit : entity.UnitOfMeasureWeight,
                        });
                    }

                    // When no row has a part number, the form is not opened.
                    if (_lstPartNumbers.Count == 0)
                    {
                        return;
                    }

                    if (EventOpenItemWeightForm != null)
                    {
                        EventOpenItemWeightForm(_lstPartNumbers);
                    }
                }
            }
            catch (Exception)
            {
                // Any failure shows a fixed warning message; the exception's details are not
                // displayed.
                System.Windows.Forms.MessageBox.Show(SystemVariables.ItemWeightInfoError, SystemVariables.ApplicationProductName,
                                                     System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
            }
        }

        /// <summary>
        /// Opens, read-only, the quote or sales order this document is being converted from, in a
        /// separate sales form.
        /// </summary>
        private void DocumentConvertingInViewClick()
        {
            try
            {
                // With no source document number of any kind, there is nothing to open.
                if ((string.IsNullOrEmpty(_existingQuoteNumber)) && (string.IsNullOrEmpty(_existingSoNumber)) &&
                    (string.IsNullOrEmpty(_existingDANumber)) && (string.IsNullOrEmpty(_existingSOSQNumber)))
                {
                    return;
                }

                if (IsQuoteToSo || IsQuoteToInvoice)
                {
                    // The viewer's Title is the quote number, and its DocumentType is this form's
                    // Title; toolbars, menu and payment tool are hidden after loading.
                    SalesViewModel salesQuoteViewModel = new SalesViewModel(ARSalesType.SalesQuote, false, false, false, string.Empty, false);
                    salesQuoteViewModel.Title = _existingQuoteNumber;
                    salesQuoteViewModel.DocumentType = Title;

                    salesQuoteViewModel.LoadDocument(_existingQuoteNumber);

                    salesQuoteViewModel.IsVisibleToolStrip1 = false;
                    salesQuoteViewModel.IsVisibleMenuStrip1 = false;
                    salesQuoteViewModel.IsToolPaymentVisible = false;

                    if (EventOpenSalesForm != null)
                    {
                        EventOpenSalesForm(salesQuoteViewModel);
                    }
                }
                else if (IsSoToInvoice)
                {
                    SalesViewModel salesOrderViewModel;

                    // A direct prepayment opens the order as a direct prepayment; any other
                    // transaction type opens it as a sales invoice.
                    if (_transactionType == ARSalesType.DirectPrePayment)
                    {
                        salesOrderViewModel = new SalesViewModel(ARSalesType.DirectPrePayment, false, false, false, string.Empty, false);
                    }
                    else
                    {
                        salesOrderViewModel = new SalesViewModel(ARSalesType.SalesInvoice, false, false, false, string.Empty, false);
                    }
                    salesOrderViewModel.Title = _existingSoNumber;
                    salesOrderViewModel.DocumentType = Title;

                    salesOrderViewModel.LoadDocument(_existingSoNumber);

                    salesOrderViewModel.IsVisibleToolStrip1 = false;
                    salesOrderViewModel.IsVisibleMenuStrip1 = false;
                    salesOrderViewModel.IsToolPaymentVisible = false;

                    if (EventOpenSalesForm != null)
                    {
                        EventOpenSalesForm(salesOrderViewModel);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Sets the document-type text colour and delivery-method visibility from the DocumentType
        /// text, which must not be null.
        /// </summary>
        public void SetForeColor()
        {
            // Matching ignores case and surrounding spaces: " sales order " matches "SALES ORDER"
            // and gives Blue with delivery methods shown.
            switch (DocumentType.ToUpper().Trim())
            {
                case "SALES INVOICE":
                    DocumentTypeForeColor = "Black";
                    ShowHideDeliveryMethods(true);
                    break;
                case "SALES ORDER":
                case "LAY-BY":
                    DocumentTypeForeColor = "Blue";
                    ShowHideDeliveryMethods(true);
                    break;
                case "SALES QUOTE":
                    DocumentTypeForeColor = "Green";
                    ShowHideDeliveryMethods(true);
                    break;
                case "CREDIT NOTE":
                case "CREDIT REQUEST":
                    DocumentTypeForeColor = "Red";
                    ShowHideDeliveryMethods(false);
                    break;

                // Any unlisted type gets DarkGray and hides delivery methods, the same as credit
                // notes.
                default:
                    DocumentTypeForeColor = "DarkGray";
                    ShowHideDeliveryMethods(false);
                    break;
            }
        }

        /// <summary>
        /// Shows or hides the delivery method label and its control together.
        /// </summary>
        private void ShowHideDeliveryMethods(bool displayDeliveryMethod)
        {
            if (displayDeliveryMethod)
            {
                IsDeliveryMethodLabelVisible = true;
                IsDeliveryMethodVisible = true;
            }
            else
            {
                IsDeliveryMethodLabelVisible = false;
                IsDeliveryMethodVisible = false;
            }
        }

        /// <summary>
        /// Opens the account picker for receipt accounts in the customer's currency.
        /// </summary>
        private void ReceiptAccountChangeButtonClick()
        {
            try
            {
                AccountPickerViewModel accountPickerViewModel =
                    new AccountPickerViewModel(AcctToFind.Receipts, false,
                                               false, CustomerCurrencyCode);
                if (EventOpenAccountPickerForm != null)
                {
                    EventOpenAccountPickerForm(accountPickerViewModel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Opens the split payment dialog for the current total and, if confirmed while recording,
        /// switches the payment method to split payment.
        /// </summary>
        private async void SplitPaymentButtonClick()
        {
            try
            {
                if (_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                }

                string originalDocNumber = DocNumber;
                // In credit mode the original document number is passed instead of the current
                // one.
                if (_isCreditBtnSelected)
                {
                    originalDocNumber = _origDocNumber;
                }

                var currencyCode = string.Empty;

                // The customer's currency is used only when multi-currency is on and it differs
                // from the home currency; in every other case the home currency is used.
                currencyCode = SystemVariables.PL_MulticurrencyEnabled &&
                               string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0
                                   ? CustomerCurrencyCode
                                   : SystemVariables.PL_HomeCurrencyCode;

                bool isCODTerm = false;
                // The selected term counts as COD when it is non-empty and appears in
                // _CODTermNames.
                if (_CODTermNames != null && _CODTermNames.Count > 0 && SelectedTerms != null && SelectedTerms.Count() > 0)
                {
                    isCODTerm = _CODTermNames.Contains(SelectedTerms);
                }

                // A zero total resets the payment to OnAccount and raises a user error, which the
                // catch below shows.
                if (Total == decimal.Zero)
                {
                    SelectedPayment = OnAccount;
                    throw new InvalidUserOperationException(ExceptionMessage.SplitPaymentWithZeroTotal);
                }

                await _splitPaymentsViewModel.LoadTheForm(Total, IsRecordEnabled, _isCreditBtnSelected,
                                                      originalDocNumber, currencyCode, IsSplitPmtUsed, isCODTerm, string.Empty,
                                                      false, false, string.Empty, false, true, false, false, false,
                                                      decimal.Zero, ExchangeValue);

                // PaymentList must hold an entry named SystemVariables.SalesPaySplitPayment;
                // without one, FirstOrDefault returns null, ToString throws, and the catch shows
                // the error.
                if (OpenSplitPayment() && IsRecordEnabled)
                {
                    SelectedPayment =
                        PaymentList.Where(p => p.Name == SystemVariables.SalesPaySplitPayment).
                                    Select(x => x.Name).FirstOrDefault().ToString();
                    IsSplitPmtUsed = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
        #endregion
    }
}
