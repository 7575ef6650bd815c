/*
 * Handles the remove, save-as-recurring and convert commands of the sales view model. Removal
 * checks the posted flag, the document type and the user's remove rights, asks for confirmation,
 * and for orders, credit requests and laybys also checks that no customer transactions use the
 * document. RemoveDocument then either raises EventOpenSalesOrderReasonCodeForm or calls
 * AfterRemoveDocumentClick directly, and the two share the _salesOrderReasonCodeViewModel field.
 * Saving copies the header, grid lines and dimension rows into one SalesSaveDocSetEntity under the
 * name from the recurring picker. Converting clears the form, opens a document picker suited to
 * the current type, then loads the picked document or documents, strips delivery cost lines and
 * restores the delivery location.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.ServiceModel;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Removes the current document after confirmation.
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            // The outer catch also receives the InvalidUserOperationException thrown below for
            // orders and laybys, so those reach the user through ErrorDialog rather than escaping
            // this async void method.
            try
            {
                // When IsPosted is false the command does nothing and shows no message.
                if (!IsPosted)
                {
                    return;
                }

                // Invoices and credit notes are never removed through this command; they return
                // silently before any confirmation.
                if (_transactionType == ARSalesType.SalesInvoice)
                {
                    return;
                }

                if (_transactionType == ARSalesType.SalesCreditNote)
                {
                    return;
                }

                // Each remaining type has its own remove right on the current user; a user without
                // it gets no message.
                if (_transactionType == ARSalesType.SalesOrder && !CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove)
                {
                    return;
                }

                if (_transactionType == ARSalesType.Layby && !CommonProperties.PL_oCurrentUser.ARLaybyRemove)
                {
                    return;
                }

                if (_transactionType == ARSalesType.SalesCreditRequest && !CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove)
                {
                    return;
                }

                if (_transactionType == ARSalesType.SalesQuote && !CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove)
                {
                    return;
                }

                // Quotes, orders and laybys are confirmed with the cancel-order reminder; any
                // other type that gets this far, such as a credit request, uses the
                // remove-document message. Any answer other than Yes stops here.
                if (_transactionType == ARSalesType.SalesQuote || _transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.Layby)
                {
                    if (MessageBox.Show(string.Format(SystemVariables.CancelOrderReminder), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return;
                    }
                }
                else
                {
                    if (MessageBox.Show(string.Format(SystemVariables.RemoveDocumentMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return;
                    }
                }

                switch (_transactionType)
                {
                    case ARSalesType.SalesOrder:
                    case ARSalesType.SalesCreditRequest:
                    case ARSalesType.Layby:
                        // If the lookup fails, the error is shown and the document is not
                        // removed.
                        int countDocId = 0;
                        try
                        {
                            // Counts the customer transactions recorded against DocNumber; a count
                            // above zero blocks removal.
                            countDocId = await _salesDB.GetCustomerTransactionCount(DocNumber);
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                            return;
                        }
                        // For example, a layby with a count of 1 throws
                        // InvalidUserOperationException, which the outer catch shows. A credit
                        // request gets a warning box instead, and the method returns without
                        // throwing.
                        if (countDocId > 0)
                        {
                            if (_transactionType == ARSalesType.SalesCreditRequest)
                            {
                                MessageBox.Show(SystemVariables.CanNotRemoveCreditRequest, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                            else if (_transactionType == ARSalesType.SalesOrder)
                            {
                                throw new InvalidUserOperationException(SystemVariables.CanNotRemoveDocument);
                            }
                            else if (_transactionType == ARSalesType.Layby)
                            {
                                throw new InvalidUserOperationException(string.Format(SystemVariables.CanNotRemoveLayby));
                            }
                            return;
                        }
                        else
                        {
                            // Only a count of zero reaches removal for these three types.
                            RemoveDocument();
                        }
                        break;
                    // Quotes skip the transaction count check and go straight to removal after
                    // confirmation.
                    case ARSalesType.SalesQuote:
                        RemoveDocument();
                        break;
                    // Any other type does nothing once confirmed.
                    default:
                        break;
                }
            }
            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes the document.
        /// </summary>
        private void RemoveDocument()
        {
            // The type guard is repeated here, so this method refuses invoices and credit notes on
            // its own, whatever the caller has checked.
            if (_transactionType == ARSalesType.SalesInvoice)
            {
                return;
            }

            if (_transactionType == ARSalesType.SalesCreditNote)
            {
                return;
            }

            try
            {
                // A new reason-code view model is created on every removal.
                // AfterRemoveDocumentClick(true) reads its selected reason, so this assignment
                // must come before that call.
                _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();
                if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.SalesQuote || _transactionType == ARSalesType.Layby)
                {
                    // For orders, quotes and laybys the removal is handed to the subscriber of
                    // this event. Nothing is removed here, and nothing happens at all when no
                    // handler is attached. The removal itself runs only when
                    // AfterRemoveDocumentClick is called.
                    EventOpenSalesOrderReasonCodeForm?.Invoke(_salesOrderReasonCodeViewModel);
                }
                else
                {
                    // Other types, such as credit requests, are removed at once with an empty
                    // reason.
                    AfterRemoveDocumentClick(false);
                }
            }
            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Afters the remove document click.
        /// </summary>
        /// <param name="isSalesOrderReasonCodeFormOpened">if set to <c>true</c> [is sales order reason code form opened].</param>
        public async void AfterRemoveDocumentClick(bool isSalesOrderReasonCodeFormOpened)
        {
            try
            {
                // The reason stays empty unless the reason-code form was opened.
                string reason = string.Empty;
                if (isSalesOrderReasonCodeFormOpened)
                {
                    // Reads the code of the reason chosen on the form. An exception here, like any
                    // in this block, goes to the catch, and the form is still cleared afterwards.
                    reason = _salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode;
                }

                // The flag is true for orders, credit requests and laybys and false for quotes,
                // and it is passed to the repository with the removal.
                bool isDocTypeMovementSales = false;
                if (_transactionType == ARSalesType.SalesOrder
                    || _transactionType == ARSalesType.SalesCreditRequest
                    || _transactionType == ARSalesType.Layby)
                {
                    isDocTypeMovementSales = true;
                }

                // The current user name, reason, customer name and document number identify the
                // removal to the repository.
                await _salesDB.RemoveSalesDocument(CommonProperties.PL_oCurrentUser.UserName, reason, CustName, DocNumber, isDocTypeMovementSales);
            }
            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            // ClearForm sits after the try/catch, so the form is cleared whether the removal
            // succeeded or failed.
            await ClearForm(true, true);
        }

        /// <summary>
        /// Saves the click.
        /// </summary>
        private void SaveSalesClick()
        {
            // Saving as a recurring entry is only allowed when IsPosted is true.
            if (!IsPosted)
            {
                return;
            }

            _salesREPickerViewModel = new SalesREPickerViewModel(true);
            // With no handler attached to the picker event, the command does nothing.
            if (EventOpenSalesREPickerForm != null)
            {
                // The handler returns false when the picker was cancelled, and then nothing is
                // saved.
                bool isDialogOpen = EventOpenSalesREPickerForm.Invoke(_salesREPickerViewModel);
                if (!isDialogOpen)
                {
                    return;
                }
                // IsLoadingInv is set before the save starts.
                IsLoadingInv = true;
                // This is not awaited: SaveSalesClickOperation is async void, so control returns
                // here at once, and its failures are handled inside its own catch.
                SaveSalesClickOperation(_salesREPickerViewModel);
            }
        }

        /// <summary>
        /// Saves the sales click operation.
        /// </summary>
        /// <param name="salesREPickerViewModel">The sales re picker view model.</param>
        private async void SaveSalesClickOperation(SalesREPickerViewModel salesREPickerViewModel)
        {
            try
            {
            // The name typed in the picker becomes the RecurringName of the header, the REName of
            // every detail row and the InvDocID of every dimension row, which ties the three sets
            // together.
            string documentName = salesREPickerViewModel.NameText;
            SalesSaveDocSetEntity salesSaveDocSetEntity = new SalesSaveDocSetEntity();

            // Setup the sales re entity
            salesSaveDocSetEntity.SalesREEntity.RecurringName = documentName;
            salesSaveDocSetEntity.SalesREEntity.LastProcDate = null;
            salesSaveDocSetEntity.SalesREEntity.CustomerName = CustName;
            salesSaveDocSetEntity.SalesREEntity.SoldTo = CustDesc;
            salesSaveDocSetEntity.SalesREEntity.ShipTo = ShipDescription;
            salesSaveDocSetEntity.SalesREEntity.Reference = Reference;
            salesSaveDocSetEntity.SalesREEntity.SubTotal = SubTotal;
            salesSaveDocSetEntity.SalesREEntity.VAT = VAT;
            salesSaveDocSetEntity.SalesREEntity.Total = Total;
            salesSaveDocSetEntity.SalesREEntity.Notes = Notes;
            // PaidByCode is the DisplayOrder of the first tender whose Name equals
            // SelectedPayment. When none matches, FirstOrDefault yields the default value of
            // DisplayOrder's type.
            salesSaveDocSetEntity.SalesREEntity.PaidByCode = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault();
            // AccountNumber is stored as null when _isOnAccount is true, and as the account number
            // otherwise.
            salesSaveDocSetEntity.SalesREEntity.AccountNumber = _isOnAccount ? null : AccountNumber;
            // An empty header salesperson is stored as null. The detail rows below use
            // string.Empty instead.
            salesSaveDocSetEntity.SalesREEntity.SalesName = string.IsNullOrEmpty(SelectedSalesPerson) ? null : SelectedSalesPerson;
            salesSaveDocSetEntity.SalesREEntity.AdditionalInfo = AdditionalInfo;
            salesSaveDocSetEntity.SalesREEntity.DiscountPerc = DiscountPercent;
            salesSaveDocSetEntity.SalesREEntity.DiscountAmount = Discount;
            salesSaveDocSetEntity.SalesREEntity.PaidBy = SelectedPayment;

            // Setup the sales re dt custom.
            foreach (SalesEntity salesLine in SalesEntities)
            {
                SalesREDTCustomEntity salesREDTCustomEntity = new SalesREDTCustomEntity();
                salesREDTCustomEntity.REName = documentName;
                salesREDTCustomEntity.LineNo = salesLine.LineNumber;
                salesREDTCustomEntity.PartNumber = salesLine.Number;
                salesREDTCustomEntity.Location = salesLine.Location;
                salesREDTCustomEntity.PartDesc = salesLine.Description;
                salesREDTCustomEntity.Qty = salesLine.Qty;
                salesREDTCustomEntity.Unit = salesLine.Unit;
                salesREDTCustomEntity.PriceEaInc = salesLine.Price;

                // There are three cases. With a tax object and tax set up, the code, amount, total
                // and serialized tax line are copied. With tax set up but no tax object, an error
                // is shown and the row is still added without those fields. With tax not set up,
                // the code is a single space and the tax is zero.
                if (salesLine.TaxObject != null && !TaxCodes.TaxNotSetup)
                {
                    salesREDTCustomEntity.TaxCode = salesLine.TaxCode;
                    salesREDTCustomEntity.LineTaxAmt = salesLine.Tax;
                    salesREDTCustomEntity.LineTotInc = salesLine.Amount;
                    // The tax object is cast to clTaxLine before serializing, so an object of any
                    // other type throws and is caught by the method's catch.
                    salesREDTCustomEntity.imgTaxObj = modTxFunctions.TaxObjectSerialize((clTaxLine)salesLine.TaxObject);
                }
                else if (!TaxCodes.TaxNotSetup && salesLine.TaxObject == null)
                {
                    // The dialog does not stop the loop; the row is still added after it.
                    ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning6), false);
                }
                else
                {
                    salesREDTCustomEntity.TaxCode = " ";
                    salesREDTCustomEntity.LineTaxAmt = 0;
                    salesREDTCustomEntity.LineTotInc = salesLine.Amount;
                    salesREDTCustomEntity.imgTaxObj = null;
                }

                salesREDTCustomEntity.Type = salesLine.Type;
                // The allow-price-change flag is stored as 1 for true and 0 for false.
                salesREDTCustomEntity.IsAllowPrcChg = salesLine.IsAllowChngPrice ? 1 : 0;
                salesREDTCustomEntity.InvField1 = salesLine.Inv1;
                salesREDTCustomEntity.InvField2 = salesLine.Inv2;
                salesREDTCustomEntity.InvField3 = salesLine.Inv3;
                salesREDTCustomEntity.InvField4 = salesLine.Inv4;
                salesREDTCustomEntity.InvField5 = salesLine.Inv5;
                salesREDTCustomEntity.InvField6 = salesLine.Inv6;
                salesREDTCustomEntity.LineField1 = salesLine.Line1;
                salesREDTCustomEntity.LineField2 = salesLine.Line2;
                salesREDTCustomEntity.LineField3 = salesLine.Line3;
                salesREDTCustomEntity.LineField4 = salesLine.Line4;
                salesREDTCustomEntity.LineField5 = salesLine.Line5;
                salesREDTCustomEntity.LineField6 = salesLine.Line6;
                salesREDTCustomEntity.LineField7 = salesLine.Line7;
                salesREDTCustomEntity.LineField8 = salesLine.Line8;
                salesREDTCustomEntity.LineField9 = salesLine.Line9;
                salesREDTCustomEntity.LineField10 = salesLine.Line10;
                salesREDTCustomEntity.LineField11 = salesLine.Line11;
                salesREDTCustomEntity.LineField12 = salesLine.Line12;
                salesREDTCustomEntity.LineDiscPerc = salesLine.DiscountPercentage;
                salesREDTCustomEntity.LineDiscAmt = salesLine.Discount;
                salesREDTCustomEntity.StockQty = salesLine.StockQty;
                salesREDTCustomEntity.StockUnit = salesLine.StockUnit;
                salesREDTCustomEntity.SellFromStock = salesLine.SellFromStock;
                // When salespeople are kept per line, each row takes its own salesperson;
                // otherwise every row takes the header salesperson.
                if (_isSPLineLevel)
                {
                    salesREDTCustomEntity.SalesName = string.IsNullOrEmpty(salesLine.SalesPerson) ? string.Empty : salesLine.SalesPerson;
                }
                else
                {
                    salesREDTCustomEntity.SalesName = string.IsNullOrEmpty(SelectedSalesPerson) ? string.Empty : SelectedSalesPerson;
                }

                salesSaveDocSetEntity.SalesREDTCustomEntities.Add(salesREDTCustomEntity);
            }

            // Setup the invoice document dimensions
            if (DimensionsList != null && DimensionsList.Count > 0)
            {
                foreach (LineDimensionProfileEntity line in DimensionsList)
                {
                    int lineItem = 0;
                    // lineItem is the 1-based grid position of the first line whose DimensionGUID
                    // matches the profile's DocGUID, not that line's LineNumber. For example, a
                    // match at index 2 gives DocLineNo 3.
                    for (int i = 1; i <= SalesEntities.Count; i++)
                    {
                        if (line.DocGUID == SalesEntities[i - 1].DimensionGUID)
                        {
                            lineItem = i;
                            break;
                        }
                    }

                    foreach (DimensionsEntity column in line.ProfileItems)
                    {
                        // A profile that matches no grid line keeps lineItem at 0 and adds no
                        // dimension rows.
                        if (lineItem > 0)
                        {
                            InvoiceDocDimensionsEntity invoiceDocDimensionsEntity = new InvoiceDocDimensionsEntity();
                            invoiceDocDimensionsEntity.InvDocID = documentName;
                            invoiceDocDimensionsEntity.DocLineNo = lineItem;
                            invoiceDocDimensionsEntity.DimLineNo = column.LineNo;
                            invoiceDocDimensionsEntity.DimColNo = column.ColNo;
                            invoiceDocDimensionsEntity.Value = column.Value;
                            invoiceDocDimensionsEntity.DimColHeading = column.ColHeading;
                            invoiceDocDimensionsEntity.IsVisible = column.Visible;
                            invoiceDocDimensionsEntity.IsAllowEditing = column.AllowEditing;
                            salesSaveDocSetEntity.InvoiceDocDimensionsEntities.Add(invoiceDocDimensionsEntity);
                        }
                    }
                }
            }

            // A failed save is passed to ErrorDialog by the catch below.
            await _salesDB.SaveSalesClickOperation(salesSaveDocSetEntity);
            }
            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Converts the document click.
        /// </summary>
        private async void ConvertDocumentClick()
        {
            try
            {
                // The fixed-document-number flag is reset before the form is cleared.
                _isFixDocNumber = false;
                // ClearForm returns false when the clear did not go ahead, and conversion stops
                // before any state changes.
                if (!await ClearForm(false, true))
                {
                    return;
                }

                // _isConverting is set only after a successful clear.
                _isConverting = true;

                SalesDocPickerViewModel salesDocPickerViewModel;
                // The current type chooses what can be converted into it. Invoices search with the
                // CreditRequest picker type and pass IsSPLineLevel, credit notes use
                // CreditRequestCSI with IsWorkshop, and orders and laybys use
                // SalesOrderSalesQuote. Any other type returns here, after the form has already
                // been cleared and _isConverting set.
                switch (_transactionType)
                {
                    case ARSalesType.SalesInvoice:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CreditRequest, PickerStartDate, PickerEndDate, true, true, false, string.Empty, IsSPLineLevel);
                        break;
                    case ARSalesType.SalesCreditNote:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CreditRequestCSI, PickerStartDate, PickerEndDate, true, false, false, string.Empty, false, string.Empty, string.Empty, IsWorkshop);
                        break;
                    case ARSalesType.SalesOrder:
                    case ARSalesType.Layby:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.SalesOrderSalesQuote, PickerStartDate, PickerEndDate, true);
                        break;
                    default:
                        return;
                }
                if (EventOpenSalesDocPickerForm != null)
                {
                    // A false result means the picker was cancelled, and nothing is loaded.
                    bool isPickerFormOpened = EventOpenSalesDocPickerForm.Invoke(salesDocPickerViewModel);
                    if (!isPickerFormOpened)
                    {
                        return;
                    }
                    AfterConvertDocumentClick(salesDocPickerViewModel);
                }
            }
            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Afters the convert document click.
        /// </summary>
        /// <param name="salesDocPickerViewModel">The sales document picker view model.</param>
        public void AfterConvertDocumentClick(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            switch (_transactionType)
            {
                case ARSalesType.SalesInvoice:
                    // A non-empty PickedDocNumber means a single document was picked. An empty one
                    // means the selection lists are used to load several documents at once.
                    string docNumber = salesDocPickerViewModel.PickedDocNumber;
                    if (!string.IsNullOrEmpty(docNumber))
                    {
                        // The number's prefix decides how it is loaded. "SO" and "LB" record
                        // _existingSoNumber and set IsSoToInvoice, and "LB" also sets
                        // IsLBToInvoice.
                        if (docNumber.StartsWith("SO") || docNumber.StartsWith("LB"))
                        {
                            _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsSoToInvoice = true;

                            if (docNumber.StartsWith("LB"))
                            {
                                IsLBToInvoice = true;
                            }

                            // Every conversion in this method loads with ARSalesType.SalesInvoice,
                            // whatever the current type.
                            LoadDocumentForConversion(docNumber, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                            if (docNumber.StartsWith("LB"))
                            {
                                // A layby forces the payment to the first tender whose name
                                // contains "Split Payment" and locks the payment controls. If no
                                // such tender exists, indexing [0] throws; when called from
                                // ConvertDocumentClick, that exception lands in its catch.
                                SelectedPayment = new ObservableCollection<TenderTypesEntity>(PaymentList.Where(x => x.Name.Contains("Split Payment")))[0].Name;
                                IsPaymentEnabled = false;
                                IsSplitPaymentEnabled = false;
                            }
                        }
                        else if (docNumber.StartsWith("QU") || docNumber.StartsWith("QS"))
                        {
                            // Quote numbers starting "QU" or "QS" set IsQuoteToInvoice instead.
                            _existingQuoteNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsQuoteToInvoice = true;
                            LoadDocumentForConversion(docNumber, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                        }
                        else if (docNumber.StartsWith("CR"))
                        {
                            // A credit request is loaded like an order, and its number is also
                            // copied into Reference.
                            _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsSoToInvoice = true;
                            LoadDocumentForConversion(docNumber, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                            // Reference is capped at 50 characters. A 60-character number keeps
                            // its first 50, and one of exactly 50 is unchanged either way.
                            if (docNumber.Length >= 50)
                            {
                                Reference = docNumber.Substring(0, 50);
                            }
                            else
                            {
                                Reference = docNumber;
                            }
                        }
                        else
                        {
                            // An unknown prefix warns and returns, skipping the delivery-cost
                            // cleanup and everything after the switch.
                            MessageBox.Show(SystemVariables.UnknownDocMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }

                        // The delivery cost lines are gathered into DeliveryCostList before the
                        // loop below deletes them from the grid.
                        DeliveryCostList = new List<Entities.AccountsReceivable.DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));

                        if (SalesEntities != null)
                        {
                            // The loop walks backwards so that RemoveAt never shifts an index
                            // still to be visited. With 5 lines, removing index 3 leaves indexes 0
                            // to 2 unchanged.
                            for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                            {
                                try
                                {
                                    if (SalesEntities.ElementAt(i).IsCostDel)
                                    {
                                        SalesEntities.RemoveAt(i);
                                    }
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }

                        if (SalesEntities != null)
                        {
                            try
                            {
                                // Totals are recalculated without the delivery lines, and any
                                // failure is ignored.
                                CalcTotals(false);
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                    else
                    {
                        // For a multiple selection, the selected numbers are built into a
                        // comma-separated list of quoted values, for example 'SO1','SO2'.
                        bool isChecked = false;
                        string queryDocumentNumbers = string.Empty;

                        foreach (SalesDocPartialEntity salesDocPartial in salesDocPickerViewModel.SalesDocData)
                        {
                            if (salesDocPartial.IsSelected)
                            {
                                isChecked = true;
                                if (queryDocumentNumbers.Length == 0)
                                {
                                    queryDocumentNumbers = "'" + salesDocPartial.DocumentNumber + "'";
                                }
                                else
                                {
                                    queryDocumentNumbers = queryDocumentNumbers + ",'" + salesDocPartial.DocumentNumber + "'";
                                }
                            }
                        }

                        if (!isChecked)
                        {
                            // When nothing in SalesDocData is selected, the numbers come from
                            // CheckedSalesDocData instead.
                            foreach (SalesDocPartialEntity salesDocPartial in salesDocPickerViewModel.CheckedSalesDocData)
                            {
                                queryDocumentNumbers = string.IsNullOrEmpty(queryDocumentNumbers) ? "'" + salesDocPartial.DocumentNumber.ToString() + "'" : queryDocumentNumbers + ",'" + salesDocPartial.DocumentNumber.ToString() + "'";
                            }
                        }

                        IsMultipleSOSQ = true;
                        // The quoted list is passed on unchanged, and IsMultipleSOSQ marks the
                        // form as holding several merged documents.
                        LoadMultipleSOSQsForConversion(queryDocumentNumbers, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                        // The same delivery-cost gathering, removal and recalculation as the
                        // single-document path follow.
                        DeliveryCostList = new List<Entities.AccountsReceivable.DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));

                        if (SalesEntities != null)
                        {
                            for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                            {
                                try
                                {
                                    if (SalesEntities.ElementAt(i).IsCostDel)
                                    {
                                        SalesEntities.RemoveAt(i);
                                    }
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }

                        if (SalesEntities != null)
                        {
                            try
                            {
                                CalcTotals(false);
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }

                    break;

                case ARSalesType.SalesCreditNote:
                    try
                    {
                        string creditRequest = salesDocPickerViewModel.PickedDocNumber;
                        // A credit note can only be made from a number starting "CR". A null
                        // number throws here and is shown by this case's catch.
                        if (creditRequest.StartsWith("CR"))
                        {
                            // With ESD enabled and the ESD country set to Uganda, the credit
                            // request must be approved first. Otherwise the method returns
                            // silently, before any conversion state is set and without running the
                            // code after the switch.
                            if (DefaultOptions.IsESDEnabled)
                            {
                                if (DefaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString())
                                {
                                    if (!_salesDB.IsUgandaCreditRequestApproved(creditRequest))
                                    {
                                        return;
                                    }
                                }
                            }
                            _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsSoToInvoice = true;
                            // The credit request is loaded with the invoice type, and Reference
                            // takes the number capped at 50 characters, as in the invoice path.
                            LoadDocumentForConversion(creditRequest, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                            if (creditRequest.Length >= 50)
                            {
                                Reference = creditRequest.Substring(0, 50);
                            }
                            else
                            {
                                Reference = creditRequest;
                            }
                        }
                        else
                        {
                            MessageBox.Show(SystemVariables.UnknownDocMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                    }
                    catch (System.Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                        // A failure here returns, skipping the buyout and delivery-location steps
                        // after the switch.
                        return;
                    }
                    break;

                case ARSalesType.SalesOrder:
                case ARSalesType.Layby:
                        // For orders and laybys the picked number is kept as _existingQuoteNumber,
                        // and IsQuoteToSo is set.
                        _existingQuoteNumber = salesDocPickerViewModel.PickedDocNumber;
                        IsQuoteToSo = true;
                        LoadDocumentForConversion(salesDocPickerViewModel.PickedDocNumber, salesDocPickerViewModel, ARSalesType.SalesInvoice);
                    break;

                default:
                    break;
            }

            // When the loaded grid contains a buyout item and recording is enabled, the buyout
            // cost field is switched on and highlighted; otherwise the buyout-selected flag is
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

            _isContainerItemsOpened = true;

            string holdShipMethod = string.Empty;

            try
            {
                // _isSPIgnore stays true while the delivery location and method are reset, and the
                // finally block always sets it back to false.
                _isSPIgnore = true;

                try
                {
                    // The current delivery method is kept so that it can be put back after the
                    // delivery location is set.
                    holdShipMethod = SelectedDeliveryMethod;
                }
                catch (Exception)
                {
                }

                if (!string.IsNullOrEmpty(ShipDescription))
                {
                    // The location name is the text of ShipDescription before its first line
                    // break; for example, "Main Store" followed by a new line and an address gives
                    // "Main Store". If there is no line break, IndexOf returns -1 and Substring
                    // throws, so the catch selects the first location instead.
                    string del = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                    // When no location has that name, the selection becomes null.
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == del).FirstOrDefault();
                }

                SelectedDeliveryMethod = holdShipMethod;
            }
            catch (Exception)
            {
                // The fallback selects the first delivery location, or null when the list is
                // empty, and then tries to restore the held delivery method.
                DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                try
                {
                    SelectedDeliveryMethod = holdShipMethod;
                }
                catch (Exception)
                {
                }
            }
            finally
            {
                _isSPIgnore = false;
            }
        }
    }
}
