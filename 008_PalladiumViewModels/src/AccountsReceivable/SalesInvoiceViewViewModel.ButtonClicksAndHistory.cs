/*
 * Holds the sales document view model's shared helpers and button handlers: finishing a document
 * conversion, loading delivery costs and image counts, enabling controls for a new record, and
 * copying items from history pickers. Conversion from several orders or quotes runs through
 * CallForPickTicketsForMulSOSQDocs. It applies picked quantities and serial/lot assignments to
 * matching grid rows, then either moves on to the next document or calls
 * SNLotCancelled_PaymentTerm. That method resets the multi-document fields, takes a new document
 * number and hands off to GetNextDocNumberAndPaymentTerm, which re-edits lines and totals. The
 * history handlers open a picker through an event, and when it returns true, SaleDataHistory
 * writes the selected items into the grid. Most handlers are async void and show failures in
 * ErrorDialog rather than throwing to the caller.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;

using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using Palladium.Reports;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region "Common Methods"
        /// <summary>
        /// Final step after a document has been loaded for conversion. It refreshes payment terms
        /// and delivery methods, re-runs the quantity edit on every line that has a part number,
        /// drops lines without one, applies the IS-term lock and recalculates totals. Being async
        /// void, callers cannot await it, so its work may still be running after they return.
        /// </summary>
        private async void GetNextDocNumberAndPaymentTerm(string delMethod, bool isFromMulSOSQsForConversion = false, bool isAssign = false, bool isIgnoreManualTax = false)
        {
            if(IsPaymentEnabled)
            {
                // Payment terms are only fetched while the payment area is enabled, and they are
                // looked up by the current customer name.
                FetchPaymentTerms(CustName);
            }

            // Delivery methods must be loaded before the selection below, because the list is
            // searched for the incoming method.
            await PopulateCustomerDeliveryMethods();
            if (IsDeliveryMethodVisible)
            {
                // List entries are trimmed before comparison but delMethod is not. A method
                // missing from the customer's list clears the selection to null instead of keeping
                // an invalid value.
                SelectedDeliveryMethod = DeliveryMethodList.Where(x => (x.Trim() == delMethod)).Any() ? delMethod : null;
            }
            IsPosted = false;
            // Totals calculation is switched back on here so that the GridAfterEdit calls below
            // update totals as they go.
            _isDontCalcTotals = false;
            // The count is cached and decremented by hand because rows are removed inside the
            // loop.
            int itemsCount = SalesEntities.Count;
            // When pick tickets have already been applied, quantities came from the pick and are
            // not re-edited here.
            if (!_isPickTicketLoaded)
            {
                for (int i = 0; i < itemsCount; i++)
                {
                    if (SalesEntities[i].Number != null)
                    {
                        // Replays a Qty edit so that each line's derived values (price, tax, line
                        // total) are rebuilt from the loaded data.
                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, isAssign, false, false, false, false, false, false, false);
                    }

                    //'---Remove any items that have had their part numbers removed
                    if (SalesEntities[i].Number == null)
                    {
                        // After a removal the next row shifts into index i, so i and the cached
                        // count both step back. For example, with 3 rows and row 1 empty, row 2
                        // becomes row 1, i returns to 1 and the loop now ends at 2.
                        SalesEntities.Remove(SalesEntities[i]);
                        i--;
                        itemsCount--;
                    }
                }
            }
            ValidateGridAddNewIfNeeded();

            // When the selected term is an IS term, deletion and grid editing are locked. The else
            // branch only clears the flag and leaves the editing state as it was.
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
            CalcTotals(false);

            IsConvertingDocEnabled = true;
            // Only if the tax data could not be deserialized recalculate the tax
            if (_isDeserializeExceptionForDocConversion)
            {
                // Runs once per row, and only when the stored tax data of the source document
                // failed to deserialize.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    ReCalcuateTaxObject();
                }
            }

            if (SalesEntities.Count > 0)
            {
                // Puts focus on the Qty cell of grid row 1 once any lines exist.
                FocusedGridCell(1, SalesFieldName.Qty.GetDescriptionAttribute());
            }
        }

        /// <summary>
        /// Applies pick-ticket results from the source orders or quotes to the grid. Each picked
        /// line is matched to a grid row by line number and part number. A zero pick deletes the
        /// row, and serial or lot items rebuild their serial list and assignment state from the
        /// ticket's serial records.
        /// </summary>
        private async void CallForPickTicketsForMulSOSQDocs(List<string> docNumbers, bool isFromMulSOSQsForConversion = false, bool isAssign = false)
        {
            try
            {
                // Loads pick ticket data for the existing document before the picked rows are
                // queried.
                PickTickets(_existingSOSQNumber);
                ObservableCollection<PickTicketsDTEntity> pickTicketsDTList = new ObservableCollection<PickTicketsDTEntity>(await _salesDB.GetPickedDataForMulSOSQDoc(_existingSOSQNumber));
                if (pickTicketsDTList != null && pickTicketsDTList.Count > 0)
                {
                    foreach (PickTicketsDTEntity pickedItem in pickTicketsDTList)
                    {
                        if (!_isPickTicketLoaded)
                        {
                            // Marks that pick tickets are in effect, so that
                            // GetNextDocNumberAndPaymentTerm skips its own Qty re-edit for these
                            // rows.
                            _isPickTicketLoaded = true;
                        }
                        string lineNumber = string.Empty;
                        string partNumber = string.Empty;
                        string pickTicketDocNumber = string.Empty;
                        // Line numbers are compared as strings on both sides, so the pick's LineNo
                        // and the row's LineNumber must render identically.
                        lineNumber = Convert.ToString(pickedItem.LineNo);
                        partNumber = pickedItem.PartNumber;
                        pickTicketDocNumber = pickedItem.PkTkDocID;
                        for (int salesRow = 0; salesRow < SalesEntities.Count; salesRow++)
                        {
                            if (SalesEntities[salesRow].LineNumber.ToString().Length > 0 && lineNumber == Convert.ToString(SalesEntities[salesRow].LineNumber) && partNumber == SalesEntities[salesRow].Number)
                            {
                                // A line picked with zero quantity is removed from the document by
                                // focusing it and running the grid's delete-row action.
                                if (pickedItem.QuantityPicked == 0m)
                                {
                                    FocusedGridCell(salesRow, SalesFieldName.Number.GetDescriptionAttribute());
                                    DeleteRowToolStripMenuItemClick();
                                    break;
                                }
                                // Non-serial rows stop here, so their quantity is not changed from
                                // the pick by this loop.
                                if (!SalesEntities[salesRow].IsInventorySerial)
                                {
                                    break;
                                }
                                decimal totalQty = 0;
                                ObservableCollection<PickTicketsDTSerialEntity> pickTicketsDTSerialList = new ObservableCollection<PickTicketsDTSerialEntity>(await _salesDB.GetPickTicketsDTSerialForDocConversion(pickTicketDocNumber, SalesEntities[salesRow].Number, SalesEntities[salesRow].Location, lineNumber));
                                if (pickTicketsDTSerialList != null && pickTicketsDTSerialList.Count > 0)
                                {
                                    foreach (PickTicketsDTSerialEntity pickTicketDTSN in pickTicketsDTSerialList)
                                    {
                                        // A serial record is taken when its quantity fits within
                                        // its serial/lot quantity, or when IsMethod is false for
                                        // it.
                                        if (pickTicketDTSN.Quantity <= pickTicketDTSN.SerialLotQty || !pickTicketDTSN.IsMethod)
                                        {
                                            SerialNumberEntity snInfo = new SerialNumberEntity();
                                            // LineNumber holds the grid row index, not the
                                            // document line number.
                                            snInfo.LineNumber = salesRow;
                                            snInfo.SerialNumber = pickTicketDTSN.SerialNumber;
                                            snInfo.Location = SalesEntities[salesRow].Location;
                                            snInfo.Quantity = pickTicketDTSN.Quantity;
                                            snInfo.Unit = pickTicketDTSN.Unit;
                                            snInfo.IsExpiryDateExists = pickTicketDTSN.IsExpiryDate;
                                            if (pickTicketDTSN.IsExpiryDate)
                                            {
                                                snInfo.ExpiryDate = pickTicketDTSN.ExpiryDate;
                                            }
                                            snInfo.SerialLotType = pickTicketDTSN.SerialLotType;
                                            _serialNumbers.Add(snInfo);
                                            totalQty += pickTicketDTSN.Quantity;
                                        }
                                    }
                                }
                                // Picked quantity is in selling units, while the serial quantities
                                // are in stock units. For example, 6 stock units with
                                // SellFromStock 2 gives 6 / 2 = 3, so a pick of 3 marks the row
                                // Assigned and any other value marks it Unassigned.
                                if (pickedItem.QuantityPicked == Math.Round((totalQty / SalesEntities.ElementAt(salesRow).SellFromStock), _decPlaces))
                                {
                                    SalesEntities[salesRow].UserData = _serialNumbers;
                                    SalesEntities[salesRow].SerialOrLot = "Assigned";
                                }
                                else
                                {
                                    // A partial serial list is still attached so that the user can
                                    // finish the assignment from it.
                                    if (_serialNumbers.Count > 0)
                                    {
                                        SalesEntities[salesRow].UserData = _serialNumbers;
                                    }
                                    SalesEntities[salesRow].SerialOrLot = "Unassigned";
                                }
                                // Only a changed quantity triggers a Qty edit, which recalculates
                                // that line with the assign flag set to true.
                                if (SalesEntities[salesRow].Qty != pickedItem.QuantityPicked)
                                {
                                    SalesEntities[salesRow].Qty = pickedItem.QuantityPicked;
                                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), salesRow, true, false, false, false, false, false, false, false);
                                }
                                // Each picked item updates at most one grid row.
                                break;
                            }
                        }
                    }
                }
               
                // With more than one source document the walk continues to the next one. A single
                // document goes straight to numbering and payment terms.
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
        /// Ends a multi-document conversion. It resets the serial/lot cancel flag and the
        /// multi-document tracking fields, obtains a new document number, and then finishes the
        /// document using the delivery method stored for the conversion.
        /// </summary>
        private async void SNLotCancelled_PaymentTerm(bool isFromMulSOSQsForConversion = false, bool isAssign = false)
        {
            _isSNLotCancelled = false;
            _mulSOSQDocCount = -1;
            _mulSOSQNumbers = new List<string>();
            _mulSOSQTemporaryNumber = string.Empty;
            // The new number is awaited before the follow-up call, so it is in place when lines
            // and totals are rebuilt.
            DocNumber = await GetNextDocNumber(0);
            GetNextDocNumberAndPaymentTerm(_delMethodForMulSOSQDoc, isFromMulSOSQsForConversion, isAssign);
        }

        /// <summary>
        /// Appends one delivery cost entry, marked as included, for each delivery line the
        /// repository returns for this transaction type and document number. The cost is taken from
        /// the line's tax-inclusive total. The list is not cleared first, so repeated calls add to
        /// existing entries.
        /// </summary>
        public async void FetchDeliveryCosts(ARSalesType transactionType)
        {
            List<OrderDocDTEntity> orderDocDTList = new List<OrderDocDTEntity>(await _salesDB.FetchDeliveryCosts(transactionType, DocNumber));
            if (orderDocDTList != null && orderDocDTList.Count > 0)
            {
                foreach (OrderDocDTEntity orderDoc in orderDocDTList)
                {
                    _deliveryCostList.Add(new DeliveryCostsEntity
                    {
                        IsInclude = true,
                        PartNumber = orderDoc.PartNumber,
                        PartDescription = orderDoc.PartDesc,
                        DeliveryCost = orderDoc.LineTotInc,
                        TaxCode = orderDoc.TaxCode,
                        BillingMethod = orderDoc.BillingMethod
                    });
                }
            }
        }

        #endregion

        #region Button Click Events

        #region "DataHistory By Right Click Btn"
        /// <summary>
        /// Stores an inventory image count on every line, with empty part numbers queried as an
        /// empty string. IsViewImagesEnabled is assigned on each pass, so after the loop it
        /// reflects the count of the last row.
        /// </summary>
        private async void GetImageCount()
        {
            if (SalesEntities != null && SalesEntities.Count > 0)
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    int imageCount = await _salesDB.GetInvImageCount(!string.IsNullOrEmpty(SalesEntities[i].Number) ? SalesEntities[i].Number : string.Empty);
                    SalesEntities[i].ImageCount = imageCount;
                    IsViewImagesEnabled = imageCount > 0;
                }
            }
        }
        /// <summary>
        /// Sets the controls for recording a new document. Header fields, dates, delivery location
        /// and grid editing are enabled, while navigation, save, adjust, credit and file actions
        /// are disabled. Terms and delivery method editing follow the current user's rights, and
        /// payment follows the invoice-receipt default option.
        /// </summary>
        private async void AfterLockDownAfterRecord(bool isAdditionalData = false)
        {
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
            IsPaymentEnabled = _defaultOptions.InvRec;
            IsChangeEnabled = true;
            IsPaymentVisible = true;

            // Additional info and reference are unlocked only on request, and are otherwise left
            // in their current read-only state.
            if (isAdditionalData)
            {
                IsAddInfoReadOnly = false;
                IsReferenceReadOnly = false;
            }
            // Account number, account description and the change button are shown only when a
            // payment method is selected.
            if (SelectedPayment == null || string.IsNullOrEmpty(SelectedPayment))
            {
                IsAccNumberVisible = false;
                IsAccDescVisible = false;
                IsChangeVisible = false; // Change button should be visible only when a payment is selected
            }
            else
            {
                IsAccNumberVisible = true;
                IsAccDescVisible = true;
                IsChangeVisible = true;
            }
            try
            {
                LoadHiddenColumns();
                // Focus moves to the Location cell of row 1 only when there are at least two rows.
                if (SalesEntities.Count > 1)
                {
                    FocusedGridCell(1, SalesFieldName.Location.GetDescriptionAttribute());
                }
            }
            catch (Exception ex)
            {
                // On failure the form is cleared and revision details are reloaded, so the user
                // does not continue with a half-prepared record.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(ex);
                await ClearForm(true, true);
                GetRevisionDetails();
            }
        }

        /// <summary>
        /// Picks a colour name from the document type, compared case-insensitively after trimming.
        /// For example, " sales order " becomes "SALES ORDER" and maps to Blue. Only invoices,
        /// orders and quotes show delivery methods; credit notes, credit requests and any other
        /// type hide them.
        /// </summary>
        private void SetForeColor()
        {
            switch (DocumentType.ToUpper().Trim())
            {
                case "SALES INVOICE":
                    DocumentTypeForeColor = "Black";
                    ShowHideDeliveryMethods(true);
                    break;

                case "SALES ORDER":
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

                default:
                    DocumentTypeForeColor = "DarkGray";
                    ShowHideDeliveryMethods(false);
                    break;
            }
        }

        /// <summary>
        /// Keeps the delivery method label and its field visible together or hidden together.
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

        #endregion "DataHistory By Right Click Btn"

        #region "DataHistory By Link Click Btn"
        /// <summary>
        /// Clears the current form and opens the bulk recall form through its event. It stops if
        /// ClearForm returns false. The split payments view model is created on first use so that
        /// it exists before the bulk form opens.
        /// </summary>
        private async void RecallBulkClick()
        {
            try
            {
                if (!await ClearForm(false, true))
                {
                    return;
                }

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
        /// Opens the sales history picker for the current customer and date range. SaleDataHistory
        /// copies the selected items only when the event returns true; a false return leaves the
        /// grid untouched. Nothing happens when the event has no subscriber.
        /// </summary>
        private void SalesHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesHistory, PickerStartDate, PickerEndDate, "", false, false, CustName, "");
                if (!EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    return;
                }
                SaleDataHistory();
            }
        }

        /// <summary>
        /// Same as SalesHistory, but lists sales order history.
        /// </summary>
        private void SalesOrderHistory()
        {
            if(EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesOrderHistory, PickerStartDate, PickerEndDate, "", false, false, CustName, "");
                if (!EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    return;
                }
                SaleDataHistory();
            }
        }

        /// <summary>
        /// Same as SalesHistory, but lists sales quote history.
        /// </summary>
        private void SalesQuoteHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesQuoteHistory, PickerStartDate, PickerEndDate, "", false, false, CustName, "");
                if (!EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    return;
                }
                SaleDataHistory();
            }
        }

        /// <summary>
        /// Same as SalesHistory, but lists bookmarked history entries.
        /// </summary>
        private void HistoryBookMarks()
        {
            if(EventOpenPurchasesCopySO != null)
            {
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesHistoryBookMarks, PickerStartDate, PickerEndDate, "", false, false, CustName, "");
                if (!EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    return;
                }
                SaleDataHistory();
            }
        }
        /// <summary>
        /// Writes each item selected in the picker into the grid, starting at the current last row
        /// and moving down one row per selected item. For example, with 3 rows present the first
        /// item goes into row 2 and the next into row 3. Upsell is suppressed while copying, and
        /// that flag and the serial/lot cancel flag are always reset in the finally block.
        /// </summary>
        private async void SaleDataHistory()
        {
            try
            {
                _isDontCalcTotals = false;
                _isCopyNoUpsell = true;
                ValidateGridAddNewIfNeeded();
                if (SalesEntities != null)
                {
                    int rowCount = SalesEntities.Count - 1;
                    int i = 0;

                    // Walks every picker result and acts only on the ones flagged IsSelected.
                    while ((i < purchasesViewModel.PurchasesCopySOSearchGetEntities.Count))
                    {
                        if (purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).IsSelected == true)
                        {
                            SelectedSalesItem = SalesEntities[rowCount];
                            SalesEntities.ElementAt(rowCount).Number = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber;
                            SalesEntities.ElementAt(rowCount).Location = await FetchInvLocation(purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber, false, string.Empty);
                            // A provisional quantity of one is set first, negated for credit
                            // notes, so that the part-number edit below sees a usable quantity.
                            if (_transactionType == ARSalesType.CreditNote)
                            {
                                SalesEntities.ElementAt(rowCount).Qty = -1;
                                SalesEntities.ElementAt(rowCount).StockQty = -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt(rowCount).Qty = 1;
                                SalesEntities.ElementAt(rowCount).StockQty = 1;
                            }
                            SalesEntities.ElementAt(rowCount).TaxCode = _taxCode;

                            // Called before the next row is used, so that a row is there for the
                            // following selected item.
                            ValidateGridAddNewIfNeeded();
                            // The part-number edit runs before the description and real quantity
                            // are set, which lets the copied description replace the one loaded by
                            // the edit.
                            GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), rowCount, false, false, false, false, false, false, false, false);
                            SalesEntities.ElementAt(rowCount).Description = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartDesc;
                            if (_transactionType == ARSalesType.CreditNote)
                            {
                                // Credit notes store the copied quantity as negative. For example,
                                // a history quantity of 4 becomes -4.
                                SalesEntities.ElementAt(rowCount).Qty = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Qty * (-1m);
                            }
                            else
                            {
                                SalesEntities.ElementAt(rowCount).Qty = purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Qty;
                            }
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), rowCount, _isSNLotCancelled, false, false, false, false, false, false, false);

                            rowCount++;
                        }
                        i++;
                    }
                    SetAllowEditing(true);
                    _isAllowDeleting = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isCopyNoUpsell = false;
                _isSNLotCancelled = false;
            }
        }

        /// <summary>
        /// Builds one weight entry per line that has a part number. Weight and volumetric weight
        /// are multiplied by the absolute quantity and rounded to 3 places; for example, 0.25 by a
        /// quantity of -4 gives 1.000. The weight unit of measure is used when set, otherwise the
        /// line's unit. Nothing opens when no lines qualify.
        /// </summary>
        private void OpenItemWeight()
        {
            try
            {
                if ((SalesEntities != null) && (SalesEntities.Count > 0))
                {
                    _lstPartNumbers = new List<ItemWeightListEntity>();
                    foreach (var oItem in SalesEntities.Where(s => (!string.IsNullOrEmpty(s.Number))))
                    {
                        var qty = Math.Abs(oItem.Qty);
                        _lstPartNumbers.Add
                        (
                            new ItemWeightListEntity
                            {
                                PartNumber = oItem.Number,
                                PartDescription = oItem.Description,
                                Weight = Math.Round((oItem.ItemWeight * qty), 3),
                                Volumetric = Math.Round((oItem.VolumetricWeight * qty), 3),
                                Unit = (string.IsNullOrEmpty(oItem.UnitOfMeasureWeight)) ? oItem.Unit : oItem.UnitOfMeasureWeight
                            }
                        );
                    }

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
                // Any failure here shows a fixed warning message instead of the exception details.
                MessageBox.Show(SystemVariables.ItemWeightInfoError, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }
        #endregion "DataHistory By Link Click Btn"

        /// <summary>
        /// Opens the source quote or sales order of the current conversion in a separate view with
        /// its tool, payment and menu strips hidden. It does nothing when no source number is held,
        /// or when none of the quote-to-order, quote-to-invoice or order-to-invoice flags is set.
        /// </summary>
        private void DocumentConvertingInViewClick()
        {
            try
            {
                if (!string.IsNullOrEmpty(_existingQuoteNumber) || !string.IsNullOrEmpty(_existingSoNumber) || !string.IsNullOrEmpty(_existingDANumber) || !string.IsNullOrEmpty(_existingSOSQNumber))
                {
                    SalesInvoiceViewViewModel salesInvoice;
                    if (IsQuoteToSo || IsQuoteToInvoice)
                    {
                        salesInvoice = new SalesInvoiceViewViewModel(ARSalesType.Quote);
                        salesInvoice.Title = _existingQuoteNumber; //--Sets the form's Header.
                        // The opened view's document type is taken from the current view's Title.
                        salesInvoice.DocumentType = Title;
                        salesInvoice.LoadDocument(_existingQuoteNumber);
                    }
                    else if (IsSoToInvoice)
                    {
                        salesInvoice = new SalesInvoiceViewViewModel(ARSalesType.Order);
                        salesInvoice.Title = _existingSoNumber; //--Sets the form's Header.
                        salesInvoice.DocumentType = Title;
                        salesInvoice.LoadDocument(_existingSoNumber);
                    }
                    else
                    {
                        return;
                    }
                    //---Hide tool,payment,menu strips
                    salesInvoice.IsVisibleToolStrip1 = false;
                    salesInvoice.IsToolPaymentVisible = false;
                    salesInvoice.IsVisibleMenuStrip1 = false;
                    if (EventOpenSalesForm != null)
                    {
                        EventOpenSalesForm(salesInvoice);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens an account picker limited to cash receipt accounts in the customer's currency,
        /// shown only when a form subscribes to the event.
        /// </summary>
        private void ReceiptAccountChangeButtonClick()
        {
            try
            {
                AccountPickerViewModel accountpicker = new AccountPickerViewModel(AcctToFind.CashReceipts, false, false,
                        CustomerCurrencyCode, "", 0);
                if (EventOpenAccountPickerForm != null)
                {
                    EventOpenAccountPickerForm(accountpicker);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Prepares and opens the split payment form for the current total. A credited document
        /// uses its original number. The currency passed is the customer's when multicurrency is on
        /// and it differs from the home currency, and the home currency otherwise. A zero total
        /// resets the payment to on-account and is reported through the error dialog.
        /// </summary>
        private async void SplitPaymentButtonClick()
        {
            try
            {
                if (_splitPaymentsViewModel == null)
                {
                    _splitPaymentsViewModel = new SplitPaymentsViewModel(false);
                }
                string docNumber = DocNumber;
                if (_isCreditBtnSelected)
                {
                    docNumber = _origDocNumber;
                }
                string multiCurrency = string.Empty;
                if (SystemVariables.PL_MulticurrencyEnabled && !(String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) == 0))
                {
                    multiCurrency = CustomerCurrencyCode;
                }
                else
                {
                    multiCurrency = SystemVariables.PL_HomeCurrencyCode;
                }
                bool isCorD = false;
                // isCorD is true only when the selected term is one of the COD term names.
                if (_CODTermNames != null && _CODTermNames.Count > 0 && SelectedTerms != null && SelectedTerms.Count() > 0)
                {
                    isCorD = _CODTermNames.Contains(SelectedTerms); 
                }
                if (Total == 0)
                {
                    SelectedPayment = OnAccount;
                    // Thrown to reach this method's own catch, which shows the message; the form
                    // is never opened for a zero total.
                    throw new InvalidUserOperationException(ExceptionMessage.SplitPaymentWithZeroTotal);
                }
                await _splitPaymentsViewModel.LoadTheForm(Total, IsRecordEnabled, _isCreditBtnSelected, docNumber, multiCurrency, IsSplitPmtUsed, isCorD);
                // The payment switches to split payment only when the form reports success and the
                // document can still be recorded.
                if (OpenSplitPayment() && IsRecordEnabled)
                {
                    SelectedPayment = (PaymentList.Where(p => p.Name == SystemVariables.SalesPaySplitPayment).Select(x => x.Name)).FirstOrDefault().ToString();
                    IsSplitPmtUsed = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
