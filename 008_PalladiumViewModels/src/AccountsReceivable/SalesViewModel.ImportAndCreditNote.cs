/*
 * Handles the sales grid's row focus changes, upsell prompts when a row is validated, importing
 * matched items into the grid (negating quantities on credit documents), invoice revision records,
 * optional-field lookups through the string indexer, courier detail prompts, and linking a credit
 * request to a chosen credit note. The view is reached through Event* delegates that the form
 * attaches, and a call is skipped when its delegate is null. Imported lines go through the same
 * grid path as typed ones: a blank row is ensured, the part number is set and processed by
 * GridAfterEdit, then the quantity is set and processed. While an import runs, the menu, toolbar,
 * company selector and payment button are turned off, and the finally block turns them back on
 * whatever happens. Applying to a credit note checks shared parts and receipts on both documents
 * before writing the link, then reloads the form as a credit note.
 */
using System;
using System.Linq;  
using System.Windows.Forms;
using System.Collections.Generic;
using Newtonsoft.Json;
using Palladium.Entities;
using Palladium.Common; 
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Threading.Tasks;
using System.ComponentModel;
using Palladium.DataAccess.Repository;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region "Public Methods"

        /// <summary>
        /// Refreshes row-dependent state after the grid's current row or column moves. Warehouse
        /// info is cleared before anything else, so an old value is not left showing when the grid
        /// is empty or no row is selected.
        /// </summary>
        public void RowColChange()
        {
            WarehouseInfo = string.Empty;

            if (SalesEntities != null && SalesEntities.Count != 0 && SelectedSalesItem != null)
            {
                // The view-images button is active only when the row's item has at least one
                // image.
                IsViewImagesEnabled = (SelectedSalesItem.ImageCount > 0);

                // Item enquiries need a non-service item, a current user with the inventory
                // browser right, and a part number already on the row; for example, a blank new
                // row keeps the button off.
                IsItemEnquiriesEnabled = ((SelectedSalesItem.Type != (int)InventoryMasterType.Service) && (CommonProperties.PL_oCurrentUser.InvBrowser && (!string.IsNullOrEmpty(SelectedSalesItem.Number))));

                // The row position is found by reference in SalesEntities, so SelectedSalesItem
                // must be an element of that list for the index passed to GetWarehouseDetails to
                // be valid.
                GetWarehouseDetails(SalesEntities.IndexOf(SelectedSalesItem));
                
                // Asks the view for the current cell; this is raised before FieldName is compared
                // below.
                if (EventGetIndexOfCell != null)
                    EventGetIndexOfCell();
                
                // When focus is on the open-quantity column, a Tab key is sent so the cursor moves
                // on past that column.
                if (FieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.OpenQty))
                    this.SendKeys("{TAB}");
                
            }
        }

        /// <summary>
        /// Forwards a key string in SendKeys syntax to the view; with no handler attached nothing
        /// happens.
        /// </summary>
        private void SendKeys(string key)
        {
            if (EventSendKeys != null)
                EventSendKeys(key);
        }

        /// <summary>
        /// Offers upsell items for the selected row when the row is validated; with no selected row
        /// nothing happens.
        /// </summary>
        public void ValidateRow()
        {
            if (SelectedSalesItem != null)
            {
                // Only rows flagged as upsell items whose upsell has not yet been launched
                // qualify, and none do while _isCopyNoUpsell is set.
                if (SelectedSalesItem.IsUpsellItem && !SelectedSalesItem.IsUpsellItemLaunched && !_isCopyNoUpsell)
                {
                    // Credit notes and credit requests never prompt for upsell.
                    if (_transactionType != ARSalesType.CreditNote && _transactionType != ARSalesType.CreditRequest)
                    {
                        // An invoice with a negative Total is skipped as well; for example, an
                        // invoice with Total -50 gets no prompt, while Total 0 or more does.
                        if (!((_transactionType == ARSalesType.Invoice) && (Total < 0)))
                        {
                            // Any exception from the upsell fetch is discarded, so row validation
                            // carries on whether or not the fetch worked.
                            try
                            {
                                // The row quantity is stored in the shared _quantityUpsell field
                                // before the fetch runs.
                                _quantityUpsell = SelectedSalesItem.Qty;
                                FetchUpsellItems(SelectedSalesItem.Number, false, -1);

                                // The row is marked as launched only when _isUpsellItemLoad is
                                // false after the fetch, so a row whose fetch leaves it true can
                                // prompt again on the next validation.
                                if (!_isUpsellItemLoad)
                                    SelectedSalesItem.IsUpsellItemLaunched = true;
                            }
                            catch { }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// async void, so callers cannot await it: IsFileEditChangeCustEnabled is updated only once
        /// the IS term lookup finishes, which can be after this call returns.
        /// </summary>
        public async void CustomerEnabledChanged()
        {
            // 8210 - 48605 - proceed only when customer is in IS template.
            bool isISCustomer = await IsISTermSelected();
            // A customer on an IS term cannot be changed; this method only ever turns the flag
            // off, never on.
            if (isISCustomer && IsChangeCustomerEnabled)
                IsChangeCustomerEnabled = false;

            // The file menu's change-customer item copies the final value, whether or not it was
            // just turned off.
            IsFileEditChangeCustEnabled = IsChangeCustomerEnabled;
        }

        /// <summary>
        /// Imports order lines from an Excel file through the item import dialog, adds each matched
        /// line to the grid, then copies the order number and reference into the header.
        /// </summary>
        public void ExcelOrderImport()
        {
            SalesItemImportViewModel oSalesItemImportViewModel;
            int iIndex;
            decimal oQuantity;

            try
            {
                if (EventOpenSalesItemImport != null)
                {
                    oSalesItemImportViewModel = new SalesItemImportViewModel();
                    // Marks the dialog as an Excel order import and gives it the customer account
                    // from CustName.
                    oSalesItemImportViewModel.IsExcelOrderImport = true;
                    oSalesItemImportViewModel.CustomerAccountNumber = CustName;

                    // Opens the dialog through the view and keeps whether the user confirmed it.
                    bool DialogResult = EventOpenSalesItemImport(oSalesItemImportViewModel);
                    
                    // The progress bar is shown as soon as import data exists, even if the user
                    // then cancels; the finally block closes it in either case.
                    if (oSalesItemImportViewModel.ImportData != null)
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, oSalesItemImportViewModel.ImportData.Count));

                    // On cancel the method returns here, but the finally block still runs, so the
                    // controls are turned back on and every row with a part number is processed
                    // again.
                    if (!DialogResult)
                        return;

                    // The menu, toolbar and company selector stay disabled while rows are added
                    // and are re-enabled in finally.
                    IsMenuStrip1Enabled = false;
                    IsToolStrip1Enabled = false;
                    IsCompanyEnabled = false;

                    // The payment button is changed only when it is visible, here and in finally.
                    if (IsToolPaymentVisible)
                        IsToolPaymentEnabled = false;

                    if (oSalesItemImportViewModel.ImportData != null)
                    {
                        foreach (SalesItemImportEntity oDefault in oSalesItemImportViewModel.ImportData)
                        {
                            oQuantity = oDefault.Quantity;

                            // Only lines the dialog matched to an item and with a non-zero
                            // quantity are added; other lines are skipped without a message.
                            if (oDefault.IsMatched && oQuantity != 0)
                            {
                                // Ensures a blank row at the end of the grid, which the following
                                // lines fill.
                                ValidateGridAddNewIfNeeded(false, false, true, false);

                                // The last row is taken as the blank one; it is replaced by a new
                                // SalesEntity and selected, so later grid handlers work on this
                                // row.
                                iIndex = SalesEntities.Count - 1;
                                SalesEntities[iIndex] = new SalesEntity();
                                SelectedSalesItem = SalesEntities[iIndex];

                                SalesEntities.ElementAt(iIndex).Number = oDefault.PartNumber;
                                // Processes the part number through the normal after-edit path
                                // first; the quantity is set only after this returns.
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), iIndex, false, false, false, false, false, false, true, false);

                                // Credit notes and credit requests store negative quantities: an
                                // imported 5 becomes -5 and an imported -3 stays -3. Other
                                // document types keep the sign as imported.
                                if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.CreditRequest)
                                {
                                    if (oQuantity > 0)
                                        oQuantity *= -1;
                                    else if (oQuantity == 0)
                                        oQuantity = -1;
                                }
                                else if (oQuantity == 0)
                                    oQuantity = 1;

                                SalesEntities.ElementAt(iIndex).Qty = oQuantity;
                                // Processes the quantity through the same after-edit path; the
                                // third argument is true here, while OpenItemImport passes the
                                // current _isSNLotCancelled value.
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), iIndex, true, false, false, false, false, false, true, false);
                            }
                        }
                    }

                    // Runs the add-new check once more after all lines, with the third flag false,
                    // then recalculates contract pricing over the whole grid.
                    ValidateGridAddNewIfNeeded(false, false, false, false);
                    CalcContractPricing(false);

                    // 11116 - fill order number and reference in reference and additional info.
                    Reference = oSalesItemImportViewModel.ExcelOrderNumber;
                    // Reference gets the Excel order number and AdditionalInfo the order
                    // reference; these are set only when the dialog was confirmed and no exception
                    // occurred before this point.
                    AdditionalInfo = oSalesItemImportViewModel.OrderReferenceNumber;
                }
            }
            catch (Exception ex)
            {
                // The progress bar is closed before the error dialog opens; finally closes it
                // again, which covers the success and cancel paths too.
                ProgressBarHelper.CloseProgressBar();
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Reset before the loop below, so the processing there always passes false for
                // that argument.
                _isSNLotCancelled = false;
                ProgressBarHelper.CloseProgressBar();

                IsMenuStrip1Enabled = true;
                IsToolStrip1Enabled = true;
                IsCompanyEnabled = true;

                if (IsToolPaymentVisible)
                    IsToolPaymentEnabled = true;


                //12407 - Payment was allowed on an empty invoice
                for (int i = 0; i < SalesEntities.Count(); i++)
                {
                    // Every row with a part number has its quantity processed again, even when the
                    // import was cancelled or failed; rows without a part number are skipped.
                    if ((!string.IsNullOrEmpty(SalesEntities[i].Number) && SalesEntities[i].Number.Length > 0))
                    {
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), i, _isSNLotCancelled, false, false, false, false, false, true, false);
                    }
                }
            }
        }

        /// <summary>
        /// Same import flow as ExcelOrderImport, but the dialog gets no Excel flag or customer
        /// account, the header fields are left unchanged, and finally does not process the existing
        /// rows again.
        /// </summary>
        public void OpenItemImport()
        {
            SalesItemImportViewModel oSalesItemImportViewModel;
            int iIndex;
            decimal oQuantity;

            try
            {

                if (EventOpenSalesItemImport != null)
                {
                    oSalesItemImportViewModel = new SalesItemImportViewModel();
                    bool DialogResult = EventOpenSalesItemImport(oSalesItemImportViewModel);

                    // As in the Excel import, the progress bar appears before the cancel check and
                    // finally closes it.
                    if (oSalesItemImportViewModel.ImportData != null)
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, oSalesItemImportViewModel.ImportData.Count));

                    if (!DialogResult)
                        return;

                    IsMenuStrip1Enabled = false;
                    IsToolStrip1Enabled = false;
                    IsCompanyEnabled = false;

                    if (IsToolPaymentVisible)
                        IsToolPaymentEnabled = false;

                    if (oSalesItemImportViewModel.ImportData != null)
                    {
                        foreach (SalesItemImportEntity oDefault in oSalesItemImportViewModel.ImportData)
                        {
                            oQuantity = oDefault.Quantity;

                            // Unmatched lines and lines with quantity zero are skipped here as
                            // well.
                            if (oDefault.IsMatched && oQuantity != 0)
                            {
                                ValidateGridAddNewIfNeeded(false, false, true, false);

                                iIndex = SalesEntities.Count - 1;
                                SalesEntities[iIndex] = new SalesEntity();
                                SelectedSalesItem = SalesEntities[iIndex];

                                SalesEntities.ElementAt(iIndex).Number = oDefault.PartNumber;
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), iIndex, false, false, false, false, false, false, true, false);

                                // Credit notes and credit requests get negative quantities, for
                                // example 2 becomes -2; other documents keep the imported sign.
                                if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.CreditRequest)
                                {
                                    if (oQuantity > 0)
                                        oQuantity *= -1;
                                    else if (oQuantity == 0)
                                        oQuantity = -1;
                                }
                                else if (oQuantity == 0)
                                    oQuantity = 1;

                                SalesEntities.ElementAt(iIndex).Qty = oQuantity;
                                // Passes the current _isSNLotCancelled value, which finally resets
                                // to false once the import ends.
                                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), iIndex, _isSNLotCancelled, false, false, false, false, false, true, false);
                            }
                        }
                    }

                    // After the loop the add-new check runs again and contract pricing is
                    // recalculated over all rows.
                    ValidateGridAddNewIfNeeded(false, false, false, false);
                    CalcContractPricing(false);
                }
            }
            catch (Exception ex)
            {
                ProgressBarHelper.CloseProgressBar();
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isSNLotCancelled = false;
                ProgressBarHelper.CloseProgressBar();

                IsMenuStrip1Enabled = true;
                IsToolStrip1Enabled = true;
                IsCompanyEnabled = true;

                if (IsToolPaymentVisible)
                    IsToolPaymentEnabled = true;
            }
        }

        /// <summary>
        /// Asks the view to open the import form; nothing happens without a handler.
        /// </summary>
        public void OpenImportForm()
        {
            if (EventOpenImportForm != null)
                EventOpenImportForm();
        }

        /// <summary>
        /// Asks the view to close the form; nothing happens without a handler.
        /// </summary>
        public void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm();
        }

        /// <summary>
        /// Makes sure a revision record exists: when the count for DocNumber and the selected
        /// revision is zero or less, the invoice revision header and detail rows are inserted.
        /// async void, so callers cannot await it or see its errors.
        /// </summary>
        public async void ValidateRevisionDataEntry()
        {
            try
            {
                // If the conversion of SelectedRevisionNumber or the count query throws, the outer
                // catch reports that no document was found.
                if (await _salesDB.GetCountInvoiceDocREV(DocNumber, Convert.ToInt32(SelectedRevisionNumber)) <= 0)
                {
                    try
                    {
                        // Insert errors are shown in their own error dialog and do not reach the
                        // outer catch, so they are not reported as a missing document.
                        await _salesDB.InsertToInvoiceREVAndInvoiceREVDT(DocNumber, Convert.ToInt32(_transactionType));
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }

                }
            }
            catch (Exception)
            {
                MessageBox.Show(ExceptionMessage.NODocumentFound);
            }
        }

        /// <summary>
        /// IDataErrorInfo lookup that returns the text of an optional field for the names
        /// OptionalField0 to OptionalField14 and for an empty name; a blank field gives null and
        /// any other name gives an empty string.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string Result = string.Empty;
                // Refreshes the optional field data before reading it; indexes 0 to 14 are read,
                // so the list must hold an entry for each requested field.
                CheckForOptionalFields();


                // An empty name and OptionalField0Text both map to the same entry as
                // OptionalField0.
                if (propertyName == string.Empty || propertyName == "OptionalField0" || propertyName == "OptionalField0Text")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[0]))
                    {
                        return SelectedFieldDataList[0];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField1")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[1]))
                    {
                        return SelectedFieldDataList[1];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField2")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[2]))
                    {
                        return SelectedFieldDataList[2];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField3")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[3]))
                    {
                        return SelectedFieldDataList[3];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField4")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[4]))
                    {
                        return SelectedFieldDataList[4];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField5")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[5]))
                    {
                        return SelectedFieldDataList[5];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField6")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[6]))
                    {
                        return SelectedFieldDataList[6];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField7")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[7]))
                    {
                        return SelectedFieldDataList[7];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField8")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[8]))
                    {
                        return SelectedFieldDataList[8];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField9")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[9]))
                    {
                        return SelectedFieldDataList[9];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField10")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[10]))
                    {
                        return SelectedFieldDataList[10];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField11")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[11]))
                    {
                        return SelectedFieldDataList[11];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField12")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[12]))
                    {
                        return SelectedFieldDataList[12];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField13")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[13]))
                    {
                        return SelectedFieldDataList[13];
                    }
                    return null;
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField14")
                {
                    if (!string.IsNullOrEmpty(SelectedFieldDataList[14]))
                    {
                        return SelectedFieldDataList[14];
                    }
                    return null;
                }
                // Names that match no branch get an empty string, which IDataErrorInfo treats as
                // no error.
                return Result;
            }
        }

        /// <summary>
        /// Decides whether courier item details must be captured for the chosen delivery method and
        /// opens that dialog. It returns false only when the courier prefix is empty or the user
        /// does not confirm the dialog, and true in every other case, including no handler or no
        /// delivery method.
        /// </summary>
        private async Task<bool> OpenSalesInvoiceItemDetails()
        {
            if (EventOpenSalesInvoiceItemDetails != null)
            {
                if (!string.IsNullOrEmpty(SelectedDeliveryMethod))
                {
                    // Loads the delivery method's environment settings; the dialog opens only when
                    // the environment is enabled and the flag for this document type is set.
                    DeliveryMethodsEntity oDeliveryMethodsDB = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);
                    if (oDeliveryMethodsDB.IsEnableEnvironment)
                    {
                        // Invoices use IsSalesInvoice; every other transaction type, lay-by
                        // included, uses IsSalesOrder.
                        if (_transactionType == ARSalesType.Invoice ? oDeliveryMethodsDB.IsSalesInvoice : oDeliveryMethodsDB.IsSalesOrder)
                        {
                            // An empty courier prefix stops the process with a message naming the
                            // document type: Lay-By for lay-by documents and Sales Order for all
                            // others.
                            if (oDeliveryMethodsDB.CourierPrefix == string.Empty)
                            {
                                string labelSO = "Sales Order";
                                if (_transactionType == ARSalesType.LayBy)
                                    labelSO = "Lay-By";

                                MessageBox.Show(string.Format(SystemVariables.PrefixShouldNotBlankForInvoice, labelSO));
                                return false;
                            }
                            // 15180 - updated the logic to have document number as prefix only instead Working Prefix + Document Number
                            string[] totalDocNo = DocNumber.Split('-');
                            oDeliveryMethodsDB.CourierPrefix = oDeliveryMethodsDB.CourierPrefix + totalDocNo[1];

                            // A details view model is stored with the same arguments that are
                            // passed to the view handler on the next line.
                            _salesInvoiceItemDetailsViewModel = new SalesInvoiceItemDetailsViewModel(DocNumber, oDeliveryMethodsDB.CourierPrefix, oDeliveryMethodsDB.CourierServiceType, _transactionType, this.IsAdjustingInv, this.CustName, this.ShipDescription);

                            // If the user does not confirm the details dialog, the add-new check
                            // runs with its second and fourth flags set and false is returned to
                            // the caller.
                            if (!(EventOpenSalesInvoiceItemDetails(DocNumber, oDeliveryMethodsDB.CourierPrefix, oDeliveryMethodsDB.CourierServiceType, _transactionType, this.IsAdjustingInv, this.CustName, this.ShipDescription)))
                            {
                                this.ValidateGridAddNewIfNeeded(false, true, false, true);
                                return false;
                            }
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Links the current credit request to a credit note chosen in a document picker for this
        /// customer between the picker dates, after checking that both share at least one part and
        /// that any receipts cover the note. On success the form switches to credit note mode and
        /// loads the chosen document. Exceptions, including those after an await, are caught here
        /// and shown in the error dialog.
        /// </summary>
        private async void ApplyToCreditNote()
        {
            try
            {
                SalesDocPickerViewModel oSalesDocPickerViewModel;

                if (EventOpenSalesDocPickerForm != null)
                {
                    oSalesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CreditRequest, PickerStartDate, PickerEndDate, false, false, false, string.Empty, false, "", CustName, false, false);
                    if ((EventOpenSalesDocPickerForm(oSalesDocPickerViewModel)))
                    {
                        bool valid = false;
                        // At least one picker row must be ticked; otherwise the user is asked to
                        // select a credit note.
                        foreach (SalesDocPartialEntity item in oSalesDocPickerViewModel.SalesDocData)
                        {
                            if (item.IsSelected)
                            {
                                valid = true;
                                break;
                            }
                        }

                        if (valid)
                        {
                            // The work below uses SelectedSalesDoc, not the ticked rows; when it
                            // is null nothing happens and no message is shown.
                            if (oSalesDocPickerViewModel.SelectedSalesDoc != null)
                            {
                                string custname = oSalesDocPickerViewModel.SelectedSalesDoc.CustomerName;

                                // Loads the chosen document's lines for the customer name taken
                                // from that document.
                                IEnumerable<InvoiceDocDtCreditNote> parts = await _salesDB.GetInvoiceDoctDtForCreditNote(oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber, custname); 

                                List<string> listItemsFromCN = new List<string>();
                                List<string> listItemsFromCR = new List<string>();
                                decimal creditNoteAmount = 0;

                                // Sums each line in its own currency, AmountF for foreign lines
                                // and Amount otherwise, and collects each part number.
                                foreach (InvoiceDocDtCreditNote part in parts)
                                {
                                    if (part.IsForeign)
                                        creditNoteAmount += part.AmountF;
                                    else
                                        creditNoteAmount += part.Amount;

                                    listItemsFromCN.Add(part.PartNumber);
                                }

                                // Collects the part numbers on the current grid, including any
                                // blank row.
                                for (int i = 0; i < SalesEntities.Count(); i++)
                                {
                                    listItemsFromCR.Add(SalesEntities[i].Number);
                                }

                                // The two documents must share at least one part number; for
                                // example note parts A and B with grid parts B and C pass on B.
                                if (listItemsFromCN.Any(x => listItemsFromCR.Contains(x)))
                                {


                                    //verfiy any receipt for the Credit Request
                                    long custTransIdCR = await _salesDB.GetCustomerCreditRequestTranId(oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber);
                                    // With receipts on the credit request, the amounts are checked
                                    // before linking; without any, the link is made as soon as the
                                    // user confirms.
                                    if (await _salesDB.GetReceiptCount(custTransIdCR) > 0)  //if there is any receipts
                                    {
                                        CustTransDTEntity oCustTransDB = await _salesDB.GetReceiptAmount(custTransIdCR);
                                        decimal receiptAmountCR;
                                        // The receipt amount is taken in its own currency, the
                                        // same way as the line amounts.
                                        if (oCustTransDB.IsForeign)
                                            receiptAmountCR = oCustTransDB.AmountF;
                                        else
                                            receiptAmountCR = oCustTransDB.Amount;

                                        //verify any receipt is there for the Credit Note, we need this because already there is some receipt assign for the Credit Note, so we need to combime the total.
                                        long custTransIdCN = await _salesDB.GetCustomerCreditNoteTranId(oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber);
                                        int intReceiptCountCN = await _salesDB.GetReceiptCount(custTransIdCN);
                                        // When the credit note also has receipts, the two receipt
                                        // amounts are added and written with the current header
                                        // totals against the credit request transaction.
                                        if (intReceiptCountCN > 0)
                                        {
                                            oCustTransDB = await _salesDB.GetReceiptAmount(custTransIdCN);
                                            decimal receiptAmountCN;
                                            if (oCustTransDB.IsForeign)
                                                receiptAmountCN = oCustTransDB.AmountF;
                                            else
                                                receiptAmountCN = oCustTransDB.Amount;

                                            // For example, receipts of 40 on the request and 25 on
                                            // the note give 65.
                                            decimal Amount = receiptAmountCR + receiptAmountCN;

                                            //update the Total value of Credit Note (reclculate based on Credit Request Amount + Receipt Total)
                                            UpdateCustTranDTEntity oCustUpdateDB = new UpdateCustTranDTEntity();
                                            oCustUpdateDB.CRCustTrID = custTransIdCR;
                                            oCustUpdateDB.Total = Total;
                                            oCustUpdateDB.SubTotal = SubTotal;
                                            oCustUpdateDB.Exchange = ExchangeValue;
                                            oCustUpdateDB.Discount = Discount;
                                            oCustUpdateDB.Vat = VAT;
                                            oCustUpdateDB.CreditReuestCreditNoteAmount = Amount;
                                            await _salesDB.UpdateCustTranDetailTable(oCustUpdateDB);

                                        }

                                        //check for all part of Credit request, with the Credit Note if Credit Note part Amount is less than Credit Request part amount then Throw Exception
                                        if (creditNoteAmount > -receiptAmountCR)
                                            throw new InvalidUserOperationException(ExceptionMessage.CreditNoteAmount);

                                        //if Credit Note part Amount is greater than Credit Request part amount then Assign the Credit Note for the Credit Request
                                        if (creditNoteAmount <= -receiptAmountCR)
                                        {
                                            // Reached only when the note total is no more than the
                                            // negated request receipt: a receipt of -100 allows a
                                            // note total up to 100, while 120 throws and nothing
                                            // is linked. Answering No here stops the link, but any
                                            // combined amount written above stays written.
                                            if (MessageBox.Show(SystemVariables.AssigningCreditRequestToCreditNote, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No) return;

                                            //after completing Update the Credit Note ID, Number and Reference on Credit Request
                                            UpdateCustTranDTEntity oCustUpdateDB = new UpdateCustTranDTEntity();
                                            // The request records this document's number and
                                            // reference, the note's number and both transaction
                                            // IDs; custTransIdCN is passed even when the note had
                                            // no receipts.
                                            oCustUpdateDB.CreditRequestDocId = DocNumber;
                                            oCustUpdateDB.CreditRequestRefId = Reference;
                                            oCustUpdateDB.CreditNoteDocId = oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber;
                                            oCustUpdateDB.CRCustTrID = custTransIdCR;
                                            oCustUpdateDB.CNCustTrID = custTransIdCN;
                                            await _salesDB.UpdateCustTranDtTableForApplyToCreditNote(oCustUpdateDB);
                                        }
                                    }
                                    else //Assign Credit Note to the Credit Request
                                    {
                                        // Without receipts on the request, only the request's
                                        // transaction ID is passed, through a different update
                                        // method.
                                        if (MessageBox.Show(SystemVariables.AssigningCreditRequestToCreditNote, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No) return;

                                        //after completing Update the Credit Note ID, Number and Reference on Credit Request
                                        UpdateCustTranDTEntity oCustUpdateDB = new UpdateCustTranDTEntity();
                                        oCustUpdateDB.CreditRequestDocId = DocNumber;
                                        oCustUpdateDB.CreditRequestRefId = Reference;
                                        oCustUpdateDB.CreditNoteDocId = oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber;
                                        oCustUpdateDB.CRCustTrID = custTransIdCR;
                                        await _salesDB.UpdateCustTranTableForApplyToCreditNote(oCustUpdateDB);
                                    }

                                    // After linking, the apply button is turned off and the
                                    // transaction type becomes credit note before the form reloads
                                    // and the chosen credit note is loaded into it.
                                    IsApplyToCNEnable = false;
                                    _transactionType = ARSalesType.CreditNote;

                                    await LoadTheForm();
                                    LoadInv(oSalesDocPickerViewModel.SelectedSalesDoc.DocumentNumber);
                                    return;
                                }
                                else
                                    MessageBox.Show(SystemVariables.CreditedItemNotExist, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                        {
                            // Shown when the picker was confirmed with no row ticked.
                            MessageBox.Show(SystemVariables.SelectCreditNote, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                // This also catches InvalidUserOperationException from the amount check, so that
                // rule reaches the user through the error dialog.
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Asks the view to turn the notes control on or off; nothing happens without a handler.
        /// </summary>
        public void EnableNotes(bool isEnable)
        {
            if (EventEnableNotes != null)
                EventEnableNotes(isEnable);
        }

        /// <summary>
        /// Looks up a part's inventory location in a warehouse: locationName when isOverride is
        /// set, otherwise DefaultInvLocation. Lookup errors are discarded, and result keeps its
        /// empty-string start value when the lookup throws.
        /// </summary>
        public async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            string result = string.Empty;
            string invLoc = string.Empty;

            try
            {
                if (isOverride)
                    invLoc = locationName; // override location based on focus to warehouse (contract order)
                else
                    invLoc = DefaultInvLocation;

                result = await _salesDB.FetchInvLocation(partNumber, invLoc);
            }
            catch (Exception)
            { }

            return Convert.ToString(result);
        }
        #endregion
    }
}
