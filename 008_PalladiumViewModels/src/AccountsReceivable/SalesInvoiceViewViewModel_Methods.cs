/*
 * Runs the remove, save-as-recurring and convert actions of the sales document screen. Each action
 * starts in a private click handler that checks state such as IsPosted, _transactionType or user
 * rights, and asks the user through a message box or a picker raised by an event. It then either
 * calls _salesDB or loads another document into the form. Removal is split in two: RemoveDocument
 * may raise an event for a reason-code form, and AfterRemoveDocumentClick makes the repository
 * call and clears the form. Conversion runs ConvertDocumentClick, which clears the form and opens
 * a picker, and then AfterConvertDocumentClick, which loads the picked documents and restores the
 * delivery and buyout state.
 */
using DevExpress.Mvvm;
using GalaSoft.MvvmLight.Ioc;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Commands...        

        /// <summary>
        /// Runs the remove flow for the current document, and each early return leaves the document
        /// untouched. Only a posted document of type SORule, CRRule or QOTSORule reaches the
        /// confirmation. SORule and QOTSORule also need ARSalesOrdersRemove, and CRRule needs
        /// ARSalesCreditRequestsRemove. Any other type passes these guards but, after confirmation,
        /// matches no case in the final switch and does nothing.
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            if (!IsPosted)
            {
                return;
            }
            if (_transactionType == ARSalesType.Open || _transactionType == ARSalesType.Layby)
            {
                return;
            }
            if (_transactionType == ARSalesType.SORule && !CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove)
            {
                return;
            }
            if (_transactionType == ARSalesType.CRRule && !CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove)
            {
                return;
            }
            if (_transactionType == ARSalesType.QOTSORule && !CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove)
            {
                return;
            }
            // SORule and QOTSORule show the CancelOrderReminder prompt and every other remaining
            // type shows RemoveDocumentMessage; any answer but Yes aborts.
            if (_transactionType == ARSalesType.SORule || _transactionType == ARSalesType.QOTSORule)
            {
                if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CancelOrderReminder), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    return;
                }
            }
            else
            {
                if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.RemoveDocumentMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    return;
                }

            }
            switch (_transactionType)
            {
                case ARSalesType.SORule:
                case ARSalesType.CRRule:
                    // If the count lookup throws, the error is shown and the document is not
                    // removed.
                    int countDocId = 0;
                    try
                    {
                        countDocId = await _salesDB.GetCustomerTransactionCount(DocNumber);
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                        return;
                    }
                    // Any count above zero blocks removal, and the message depends on the type.
                    // For example, a count of 2 for a CRRule document shows
                    // CanNotRemoveCreditRequest and returns.
                    if (countDocId > 0)
                    {
                        if (_transactionType == ARSalesType.CRRule)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CanNotRemoveCreditRequest), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);

                        }
                        else if (_transactionType == ARSalesType.SORule)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CanNotRemoveSalesOrder), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        }
                        else if (_transactionType == ARSalesType.Layby)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.CanNotRemoveLayby), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        }
                        return;
                    }
                    //After Ok button clicked - sales doc is removed in AfterRemoveDocumentClick
                    RemoveDocument();
                    break;
                case ARSalesType.QOTSORule:
                    //No need check account movement for Quote type
                    //Remove Doc Directly
                    RemoveDocument();
                    break;
            }

        }

        /// <summary>
        /// Starts the second half of removal. SORule and QOTSORule raise
        /// EventOpenSalesOrderReasonCodeForm with a fresh SalesOrderReasonCodeViewModel and make no
        /// repository call here. That view model stays in _salesOrderReasonCodeViewModel so that
        /// AfterRemoveDocumentClick(true) can read the chosen reason from it. Remaining types call
        /// AfterRemoveDocumentClick(false) directly, with no reason. If no handler is attached to
        /// the event, nothing is removed.
        /// </summary>
        private void RemoveDocument()
        {
            if (_transactionType == ARSalesType.Open || _transactionType == ARSalesType.Layby)
            {
                return;
            }
            try
            {
                // A new instance is created on every call, so a reason picked during an earlier
                // removal is not carried over.
                _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();
                if (_transactionType == ARSalesType.SORule || _transactionType == ARSalesType.QOTSORule)
                {
                    if (EventOpenSalesOrderReasonCodeForm != null)
                    {
                        EventOpenSalesOrderReasonCodeForm(_salesOrderReasonCodeViewModel);
                    }
                }
                else
                {
                    AfterRemoveDocumentClick(false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Performs the removal and then resets the form. The reason code is read from the reason
        /// form's selected entity only when isSalesOrderReasonCodeFormOpened is true; otherwise an
        /// empty string is sent. isInvoiceCommissionCal is true for SORule and CRRule and false for
        /// QOTSORule. It is passed to RemoveSalesDocument along with the user name, the reason,
        /// CustName and DocNumber.
        /// </summary>
        public async void AfterRemoveDocumentClick(bool isSalesOrderReasonCodeFormOpened)
        {
            try
            {
                string reason = string.Empty;
                reason = isSalesOrderReasonCodeFormOpened ? _salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode : string.Empty;
                bool isInvoiceCommissionCal = false;
                if (_transactionType == ARSalesType.SORule || _transactionType == ARSalesType.CRRule)
                { // create a flag for invoice commission Cal 
                    isInvoiceCommissionCal = true;

                }
                await _salesDB.RemoveSalesDocument(CommonProperties.PL_oCurrentUser.UserName,reason, CustName, DocNumber, isInvoiceCommissionCal);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            // Sits outside the try, so the form is cleared whether the removal succeeded or its
            // error was shown.
            await ClearForm(true, true);
        }

        /// <summary>
        /// Saves the current posted document as a recurring entry. The picker opens through
        /// EventOpenSalesREPickerForm; if no handler is attached, or the handler returns false,
        /// nothing is saved. IsLoadingInv is set before the save starts, and the async save is not
        /// awaited, so this method returns at once.
        /// </summary>
        private void SaveSalesClick()
        {
            if (!IsPosted)
            {
                return;
            }
            _salesREPickerViewModel = new SalesREPickerViewModel(true);
            if (EventOpenSalesREPickerForm != null)
            {
                if (!EventOpenSalesREPickerForm(_salesREPickerViewModel))
                {
                    return;
                }
                IsLoadingInv = true;
                SaveSalesClickOperation(_salesREPickerViewModel);
            }
        }

        private async void SaveSalesClickOperation(SalesREPickerViewModel salesREPickerViewModel)
        {
            try
            {
            // The name entered in the picker keys the header, every line (REName) and every
            // dimension row (InvDocID), which links them within one save.
            string recurringName = salesREPickerViewModel.NameText;    // InvDocID
            SalesSaveDocSetEntity salesSaveDocSetEntity = new SalesSaveDocSetEntity();
            salesSaveDocSetEntity.SalesREEntity.RecurringName = recurringName;
            salesSaveDocSetEntity.SalesREEntity.LastProcDate = null;
            salesSaveDocSetEntity.SalesREEntity.CustomerName = CustName;
            salesSaveDocSetEntity.SalesREEntity.SoldTo = CustDesc;
            salesSaveDocSetEntity.SalesREEntity.ShipTo = ShipDescription;
            salesSaveDocSetEntity.SalesREEntity.Reference = Reference;
            salesSaveDocSetEntity.SalesREEntity.SubTotal = SubTotal;
            salesSaveDocSetEntity.SalesREEntity.VAT = VAT;
            salesSaveDocSetEntity.SalesREEntity.Total = Total;
            salesSaveDocSetEntity.SalesREEntity.Notes = Notes;
            // PaidByCode is the DisplayOrder of the payment whose Name equals SelectedPayment, or
            // the default value of its type when no payment matches.
            salesSaveDocSetEntity.SalesREEntity.PaidByCode = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault();
            // The account number is stored only when the sale is not on account; when _isOnAccount
            // is true, null is stored.
            salesSaveDocSetEntity.SalesREEntity.AccountNumber = _isOnAccount ? null : AccountNumber;
            // An empty sales person is stored as null on the header, while the lines below store
            // an empty string.
            salesSaveDocSetEntity.SalesREEntity.SalesName = string.IsNullOrEmpty(SelectedSalesPerson) ? null : SelectedSalesPerson;
            salesSaveDocSetEntity.SalesREEntity.AdditionalInfo = AdditionalInfo;
            salesSaveDocSetEntity.SalesREEntity.DiscountPerc = DiscountPercent;
            salesSaveDocSetEntity.SalesREEntity.DiscountAmount = Discount;
            salesSaveDocSetEntity.SalesREEntity.PaidBy = SelectedPayment;

            foreach (SalesEntity line in SalesEntities)
            {
                SalesREDTCustomEntity salesREDTCustomEntity = new SalesREDTCustomEntity();
                salesREDTCustomEntity.REName = recurringName;
                salesREDTCustomEntity.LineNo = line.LineNumber;
                salesREDTCustomEntity.PartNumber = line.Number;
                salesREDTCustomEntity.Location = line.Location;
                salesREDTCustomEntity.PartDesc = line.Description;
                salesREDTCustomEntity.Qty = line.Qty;
                salesREDTCustomEntity.Unit = line.Unit;
                salesREDTCustomEntity.PriceEaInc = line.Price;

                // There are three tax cases. With tax set up and a tax object present, the line's
                // tax code, tax amount, total and serialized clTaxLine are copied. With tax set up
                // but no tax object, a warning is shown and no tax or total fields are copied,
                // though the line is still added. With tax not set up, a blank tax code, zero tax,
                // the line total and a null tax object are stored.
                if (line.TaxObject != null && !TaxCodes.TaxNotSetup)
                {
                    salesREDTCustomEntity.TaxCode = line.TaxCode;
                    salesREDTCustomEntity.LineTaxAmt = line.Tax;
                    salesREDTCustomEntity.LineTotInc = line.Amount;
                    salesREDTCustomEntity.imgTaxObj = modTxFunctions.TaxObjectSerialize((clTaxLine)line.TaxObject);
                }
                else if (!TaxCodes.TaxNotSetup && line.TaxObject == null)
                {
                    ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning6), false);
                }
                else
                {
                    salesREDTCustomEntity.TaxCode = " ";
                    salesREDTCustomEntity.LineTaxAmt = 0;
                    salesREDTCustomEntity.LineTotInc = line.Amount;
                    salesREDTCustomEntity.imgTaxObj = null;
                }

                salesREDTCustomEntity.Type = line.Type;
                // Stored as 1 when price changes are allowed on the line and as 0 otherwise.
                salesREDTCustomEntity.IsAllowPrcChg = (line.IsAllowChngPrice ? 1 : 0);
                salesREDTCustomEntity.InvField1 = line.Inv1;
                salesREDTCustomEntity.InvField2 = line.Inv2;
                salesREDTCustomEntity.InvField3 = line.Inv3;
                salesREDTCustomEntity.InvField4 = line.Inv4;
                salesREDTCustomEntity.InvField5 = line.Inv5;
                salesREDTCustomEntity.InvField6 = line.Inv6;
                salesREDTCustomEntity.LineField1 = line.Line1;
                salesREDTCustomEntity.LineField2 = line.Line2;
                salesREDTCustomEntity.LineField3 = line.Line3;
                salesREDTCustomEntity.LineField4 = line.Line4;
                salesREDTCustomEntity.LineField5 = line.Line5;
                salesREDTCustomEntity.LineField6 = line.Line6;
                salesREDTCustomEntity.LineField7 = line.Line7;
                salesREDTCustomEntity.LineField8 = line.Line8;
                salesREDTCustomEntity.LineField9 = line.Line9;
                salesREDTCustomEntity.LineField10 = line.Line10;
                salesREDTCustomEntity.LineField11 = line.Line11;
                salesREDTCustomEntity.LineField12 = line.Line12;

                // _isSPLineLevel decides whether each line keeps its own sales person or takes the
                // header's SelectedSalesPerson; in both cases null or empty becomes an empty
                // string.
                if (_isSPLineLevel)
                {
                    //Commit Any Value, So enable value is true
                    salesREDTCustomEntity.SalesName = string.IsNullOrEmpty(line.SalesPerson) ? string.Empty : line.SalesPerson;
                }
                else
                {
                    //Take from item spec/ default sales at current time
                    salesREDTCustomEntity.SalesName = string.IsNullOrEmpty(SelectedSalesPerson) ? string.Empty : SelectedSalesPerson;
                }
                salesSaveDocSetEntity.SalesREDTCustomEntities.Add(salesREDTCustomEntity);
            }



            // Dimension rows are tied to document lines by matching each profile's DocGUID against
            // a line's DimensionGUID.
            if (DimensionsList != null && DimensionsList.Count > 0)
            {
                foreach (LineDimensionProfileEntity lineDimensionProfileEntity in DimensionsList)
                {
                    int docLineNo = 0;
                    // docLineNo is the 1-based position of the first line whose DimensionGUID
                    // equals the profile's DocGUID; for example, a match on SalesEntities[2] gives
                    // 3. With no match it stays 0, and the check below skips all of that profile's
                    // items.
                    for (int i = 1; i <= SalesEntities.Count; i++)
                    {
                        if (lineDimensionProfileEntity.DocGUID == SalesEntities[i - 1].DimensionGUID)
                        {
                            docLineNo = i;
                            break;
                        }
                    }

                    foreach (DimensionsEntity dimensionEntity in lineDimensionProfileEntity.ProfileItems)
                    {
                        if (docLineNo > 0)
                        {
                            InvoiceDocDimensionsEntity invoiceDocDimensionsEntity = new InvoiceDocDimensionsEntity();
                            invoiceDocDimensionsEntity.InvDocID = recurringName;
                            invoiceDocDimensionsEntity.DocLineNo = docLineNo;
                            invoiceDocDimensionsEntity.DimLineNo = dimensionEntity.LineNo;
                            invoiceDocDimensionsEntity.DimColNo = dimensionEntity.ColNo;
                            invoiceDocDimensionsEntity.Value = dimensionEntity.Value;
                            invoiceDocDimensionsEntity.DimColHeading = dimensionEntity.ColHeading;
                            invoiceDocDimensionsEntity.IsVisible = dimensionEntity.Visible;
                            invoiceDocDimensionsEntity.IsAllowEditing = dimensionEntity.AllowEditing;
                            salesSaveDocSetEntity.InvoiceDocDimensionsEntities.Add(invoiceDocDimensionsEntity);

                        }
                    }
                }
            }
            // A single repository call carries the header, the lines and the dimension rows
            // together.
            await _salesDB.SaveSalesClickOperation(salesSaveDocSetEntity);
            }
            catch (Exception ex)
            {
                // IsLoadingInv, which SaveSalesClick sets before this call, is cleared here when
                // building or saving throws.
                IsLoadingInv = false;
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Picks a source document to convert into the current type. ClearForm(false, true) runs
        /// first, and a false result cancels. The switch then chooses the picker filter: SORule
        /// looks for SR, Open looks for OSALSCRR and passes IsSPLineLevel, and Layby looks for CRR.
        /// QOTSORule, CRRule and unlisted types return after the form has already been cleared.
        /// AfterConvertDocumentClick runs only when a picker handler is attached and it returns
        /// true.
        /// </summary>
        private async void ConvertDocumentClick()
        {
            try
            {
                // _isFixDocNumber is reset before anything else, even if the clear is then
                // cancelled.
                _isFixDocNumber = false;
                SalesDocPickerViewModel salesDocPickerViewModel;
                if (!(await ClearForm(false, true)))
                {
                    return;
                }
                switch (_transactionType)
                {
                    case ARSalesType.QOTSORule:
                    case ARSalesType.CRRule:
                        return;
                    case ARSalesType.SORule:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.SR, PickerStartDate, PickerEndDate, true, false, false, string.Empty, false, string.Empty, string.Empty, false, false);
                        break;
                    case ARSalesType.Open:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.OSALSCRR, PickerStartDate, PickerEndDate, true, true, false, string.Empty, IsSPLineLevel, string.Empty, string.Empty, false, false);
                        break;
                    case ARSalesType.Layby:
                        salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CRR, PickerStartDate, PickerEndDate, true, false, false, string.Empty, false, string.Empty, string.Empty, false, false);
                        break;
                    default:
                        return;
                }
                if (EventOpenSalesDocPickerForm != null)
                {
                    if (EventOpenSalesDocPickerForm(salesDocPickerViewModel))
                    {
                        AfterConvertDocumentClick(salesDocPickerViewModel);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads the picked documents into the form and sets the conversion flag that matches the
        /// source. SORule loads the pick as a quote conversion with IsQuoteToSo set. Open routes on
        /// the prefix of the picked number, or handles a multi-selection when no single number was
        /// picked. Layby accepts only numbers with the CR prefix. Every path that loads a document
        /// goes on to the buyout and delivery restore below; an unknown prefix shows a message and
        /// returns early.
        /// </summary>
        public void AfterConvertDocumentClick(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            switch (_transactionType)
            {
                case ARSalesType.SORule:
                    _existingQuoteNumber = salesDocPickerViewModel.PickedDocNumber;
                    IsQuoteToSo = true;
                    LoadDocumentForConversion(salesDocPickerViewModel.PickedDocNumber,salesDocPickerViewModel, ARSalesType.Open);
                    break;
                case ARSalesType.Open:
                    string docNumberPicked = salesDocPickerViewModel.PickedDocNumber;
                    if(!string.IsNullOrEmpty(docNumberPicked))
                    {
                        // SO and CR prefixes set _existingSoNumber and IsSoToInvoice, and QU and
                        // QS prefixes set _existingQuoteNumber and IsQuoteToInvoice; any other
                        // prefix shows UnknownDocMessage and stops.
                        if (docNumberPicked.StartsWith("SO"))
                        {
                            _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsSoToInvoice = true;
                            LoadDocumentForConversion(docNumberPicked, salesDocPickerViewModel, ARSalesType.Open);
                        }
                        else if (docNumberPicked.StartsWith("QU") || docNumberPicked.StartsWith("QS"))
                        {
                            _existingQuoteNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsQuoteToInvoice = true;
                            LoadDocumentForConversion(docNumberPicked, salesDocPickerViewModel, ARSalesType.Open);
                        }
                        else if (docNumberPicked.StartsWith("CR"))
                        {
                            _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                            IsSoToInvoice = true;
                            LoadDocumentForConversion(docNumberPicked, salesDocPickerViewModel, ARSalesType.Open);

                            // Reference keeps at most the first 50 characters of the picked
                            // number: a 60-character number keeps its first 50, and a 12-character
                            // number is copied whole.
                            if (docNumberPicked.Length >= 50)
                            {
                                Reference = docNumberPicked.Substring(0, 50);
                            }
                            else
                            {
                                Reference = docNumberPicked;
                            }
                        }
                        else
                        {
                            System.Windows.Forms.MessageBox.Show(SystemVariables.UnknownDocMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                            return;
                        }
                        // _deliveryCostList is rebuilt from RemoveDeliveryCostLines applied to a
                        // list copy of the loaded lines, and then totals are recalculated. Any
                        // exception from CalcTotals is discarded, so the conversion still
                        // completes.
                        _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
                        if (SalesEntities != null)
                        {
                            try
                            {
                                CalcTotals(false);
                            }
                            catch { }
                        }
                    }
                    else
                    {
                        // In the multi-selection path, the numbers of the rows marked IsSelected
                        // in SalesDocData are joined into a quoted, comma-separated list; for
                        // example, rows A1 and B2 give 'A1','B2'.
                        bool isSelected = false;
                        string docNumber = string.Empty;

                        foreach (SalesDocPartialEntity salesDocPartialEntity in salesDocPickerViewModel.SalesDocData)
                        {
                            if (salesDocPartialEntity.IsSelected)
                            {
                                isSelected = true;
                                if (docNumber.Length == 0)
                                {
                                    docNumber = "'" + salesDocPartialEntity.DocumentNumber + "'";
                                }
                                else
                                {
                                    docNumber = docNumber + ",'" + salesDocPartialEntity.DocumentNumber + "'";
                                }
                            }
                        }

                        // CheckedSalesDocData is used only when no row of SalesDocData was
                        // selected, and its numbers are joined in the same format.
                        if (!isSelected)
                        {
                            foreach (SalesDocPartialEntity dr in salesDocPickerViewModel.CheckedSalesDocData)
                            {
                                docNumber = string.IsNullOrEmpty(docNumber) ? "'" + dr.DocumentNumber.ToString() + "'" : docNumber + ",'" + dr.DocumentNumber.ToString() + "'";
                            }
                        }

                        // IsMultipleSOSQ is set before the load, and the delivery-cost and totals
                        // steps that follow match the single-document path.
                        IsMultipleSOSQ = true;
                        LoadMultipleSOSQsForConversion(docNumber, salesDocPickerViewModel, ARSalesType.Open);

                        _deliveryCostList = new List<DeliveryCostsEntity>(CommonFunctions.RemoveDeliveryCostLines(SalesEntities.ToList(), true));
                        if (SalesEntities != null)
                        {
                            try
                            {
                                CalcTotals(false);
                            }
                            catch { }
                        }
                    }
                    break;
                case ARSalesType.Layby:
                    string docNum = salesDocPickerViewModel.PickedDocNumber;
                    // Layby accepts only numbers with the CR prefix; these load as Open with
                    // IsSoToInvoice set and follow the same 50-character Reference rule.
                    if (docNum.StartsWith("CR"))
                    {
                        _existingSoNumber = salesDocPickerViewModel.PickedDocNumber;
                        IsSoToInvoice = true;
                        LoadDocumentForConversion(docNum, salesDocPickerViewModel, ARSalesType.Open);

                        if (docNum.Length >= 50)
                        {
                            Reference = docNum.Substring(0, 50);
                        }
                        else
                        {
                            Reference = docNum;
                        }
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(SystemVariables.UnknownDocMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation);
                        return;
                    }
                    break;
            }

            // Buyout cost entry is enabled only when the loaded grid contains a buyout line and
            // the record is editable; otherwise only _isBuyoutItemSelected is cleared.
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
            string oDelMethod = string.Empty;
            try
            {
                // _isSPIgnore stays true while the delivery location and method are reassigned,
                // and the finally block clears it on every path.
                _isSPIgnore = true; 
                //Temporaraly Saving a Delivery Method as it binds to control when settingt the DeliveryLocationSelected
                try
                {
                    oDelMethod = SelectedDeliveryMethod;

                }
                catch (Exception ex)
                {
                }
                if (!string.IsNullOrEmpty(ShipDescription))
                {
                    // The delivery name is the text of ShipDescription before its first line
                    // break; for example, "Depot A" followed by a new line and more text selects
                    // the location named Depot A. With no line break, IndexOf returns -1,
                    // Substring throws, and the catch falls back to the first location. If no
                    // location has the name, DeliveryLocationSelected is set to null.
                    string deliveryName = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == deliveryName).FirstOrDefault();
                }
                // Restores the delivery method saved above, after the location has been assigned.
                SelectedDeliveryMethod = oDelMethod;
            }
            catch (Exception ex)
            {
                DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                try
                {
                    SelectedDeliveryMethod = oDelMethod;
                }
                catch { }
            }
            finally
            {
                _isSPIgnore = false;
            }

        }
        #endregion

    }
}
