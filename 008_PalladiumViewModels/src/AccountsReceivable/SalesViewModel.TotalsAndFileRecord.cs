/*
 * Computes the totals of a sales document and drives the steps that file it. CalcTotals adds up
 * each line's subtotal, tax, weight and volumetric weight. It applies the document discount
 * percent by one of three routes: matrix trade discount, ESD or plain. It then adds delivery cost
 * from CalcDeliveryCost and sets the credit-note and bookmark controls from the sign of the total.
 * FileRecordClick sets _isRecordInProgress and _recordTag around FileRecord, which drops blank
 * lines, recalculates lines and totals, and runs checks that stop filing by returning false or by
 * clearing _recordTag. RecordDataValidation then checks fields and dates and ends in
 * LoadPaymentPlan, while CheckMandatoryFields copies values from the mandatory-fields form into
 * the optional field properties.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Recalculates SubTotal, Discount, VAT, DiscountVAT, DeliveryCost, Total, Weight and
        /// Volumetric from SalesEntities in one pass. isBypassMatrixType leaves every matrix
        /// trade-discount step out. Any exception shows the error dialog and clears the form.
        /// </summary>
        public async Task CalcTotals(bool isBypassMatrixType = false)
        {
            // Running sums for the loop. The ESD pair is kept apart from decSubTotal and decVAT
            // because the ESD discount route uses a different base.
            decimal decSubTotal = 0;
            decimal decVAT = 0;
            decimal decTotalWeight = 0;
            decimal decTotalVolumetric = 0;
            decimal decMatrixTags = 0;
            decimal decTotalMatrixTags = 0;
            decimal decTotalTax = 0;
            decimal decESDSubTotal = 0;
            decimal decESDVAT = 0;
            bool blnIsNegativeMTR = false;
            decimal decQty = 0;
            // Returns before any property is touched, so the previous totals stay on screen.
            if (_isDontCalcTotals)
                return;

            if (_isDiscountLine)
                return;
            try
            {
                if (SalesEntities != null)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // A line with a tax object contributes its clTaxLine subtotal and tax.
                        // Otherwise only its raw Amount counts, and no VAT is added for it.
                        if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                        {
                            clTaxLine tax = (clTaxLine)SalesEntities.ElementAt(i).TaxObject;

                            // Lines flagged IsCostDel are kept out of the subtotal, but their tax
                            // is still added to decVAT below.
                            if (!(SalesEntities.ElementAt(i).IsCostDel == true &&
                                  SalesEntities.ElementAt(i).IsCostDel == true))
                            {
                                decSubTotal = decSubTotal + tax.ReturnSubTotal();
                            }

                            decVAT = decVAT + tax.ReturnTotalTax();
                            // For matrix-type documents, lines whose part number is in the
                            // trade-discount set are also summed into their own subtotal and tax.
                            // These sums are the base for the matrix discount.
                            if (_isMatrixType && !isBypassMatrixType &&
                                _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                            {
                                decMatrixTags = decMatrixTags + tax.ReturnSubTotal();
                                decTotalMatrixTags = decTotalMatrixTags + tax.ReturnTotalTax();
                            }

                            if (DefaultOptions.IsESDEnabled)
                            {
                                // The line's MinTaxAmount is given the sign of the line total
                                // before it is compared with the line Tax. For example, a total of
                                // -100 and MinTaxAmount 5 compares -5 with Tax. When the rule
                                // applies, the whole tax-inclusive total counts as ESD subtotal
                                // and adds nothing to the ESD VAT.
                                if (SalesEntities.ElementAt(i).IsUseMTV &&
                                    (SalesEntities.ElementAt(i).MinTaxAmount *
                                     (tax.ReturnTotal() < 0 ? -1 : 1)) <= SalesEntities.ElementAt(i).Tax)
                                {
                                    decESDSubTotal = decESDSubTotal + tax.ReturnTotal();
                                }
                                else
                                {
                                    decESDSubTotal = decESDSubTotal + tax.ReturnSubTotal();
                                    decESDVAT = decESDVAT + tax.ReturnTotalTax();
                                }
                            }
                        }
                        else
                        {
                            if (!(SalesEntities.ElementAt(i).IsCostDel == true &&
                                  SalesEntities.ElementAt(i).IsCostDel == true))
                            {
                                decSubTotal = decSubTotal + SalesEntities.ElementAt(i).Amount;
                            }

                            if (DefaultOptions.IsESDEnabled)
                            {
                                decESDSubTotal = decESDSubTotal + SalesEntities.ElementAt(i).Amount;
                            }

                            if (_isMatrixType && !isBypassMatrixType &&
                                _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                            {
                                decMatrixTags = decMatrixTags + SalesEntities.ElementAt(i).Amount;
                            }
                        }

                        // Weight is only summed when processing documents are active, as Qty times
                        // the line's unit weight. Negative quantities make the sums negative, and
                        // they are turned positive further down.
                        if (SalesEntities.ElementAt(i).Qty != 0 && DefaultOptions.ActivateProcessingDocument)
                        {
                            decTotalWeight = decTotalWeight + (SalesEntities.ElementAt(i).Qty *
                                                               SalesEntities.ElementAt(i).ItemWeight);
                            decTotalVolumetric = decTotalVolumetric + (SalesEntities.ElementAt(i).Qty *
                                                                       SalesEntities.ElementAt(i).VolumetricWeight);
                        }
                    }
                }

                #region Matrix Type Calculate

                // The matrix discount percent is only recalculated while not filing, because
                // FileRecord sets _recordTag to SystemVariables.RecordTag. The value ApplyDiscount
                // returns decides whether the allowed discount is based on the tagged lines or on
                // the whole subtotal.
                if (_isMatrixType && !isBypassMatrixType && _recordTag != SystemVariables.RecordTag)
                {
                    blnIsNegativeMTR = _tradeDiscounts.ApplyDiscount();
                    DiscountPercent = blnIsNegativeMTR
                        ? _tradeDiscounts.TradeDiscountAllowed(decMatrixTags)
                        : _tradeDiscounts.TradeDiscountAllowed(decSubTotal);
                }

                #endregion Matrix Type Calculate
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue,
                    false, WSTransactionType.INVOICE);
                // SubTotal always receives the undiscounted sum, while decSubTotal carries the
                // discounted figure into Total. decTotalTax holds the negative tax share of the
                // discount.
                if (_discountPercent > 0)
                {
                    // Matrix route. With tagged lines of 200 and a 10 percent discount, Discount
                    // becomes -20.00, a subtotal of 500 drops to 480, and the tagged tax is
                    // reduced by the same percent.
                    if (_isMatrixType && !isBypassMatrixType && _recordTag != SystemVariables.RecordTag && blnIsNegativeMTR)
                    {
                        decimal decTotalDiscount =
                            Math.Round(decMatrixTags * (DiscountPercent / 100), 2) * -1;
                        _matrixSubTotal = decMatrixTags;
                        _matrixSubTotalTag = "Remain";
                        SubTotal = decSubTotal;
                        Discount = decTotalDiscount;
                        decSubTotal = decSubTotal + (Math.Round(decMatrixTags * (DiscountPercent / 100), 2) * -1);
                        decTotalTax = Math.Round(decTotalMatrixTags * (DiscountPercent / 100), 2) * -1;
                    }
                    else if (DefaultOptions.IsESDEnabled)
                    {
                        // ESD route: the discount base is the ESD subtotal, and the tax part comes
                        // from the ESD VAT. At exactly 100 percent, Discount is the unrounded
                        // negative ESD subtotal.
                        decimal decTotalDiscount = 0;
                        if (DiscountPercent == 100)
                        {
                            decTotalDiscount = decESDSubTotal * -1;
                        }
                        else
                        {
                            decTotalDiscount =
                                      Math.Round(decESDSubTotal * (DiscountPercent / 100), 2) * -1;
                        }
                        decTotalTax = Math.Round(decESDVAT * (DiscountPercent / 100), 2) * -1;
                        SubTotal = decSubTotal;
                        decSubTotal = decSubTotal + (Math.Round(decESDSubTotal * (DiscountPercent / 100), 2) * -1);
                        Discount = decTotalDiscount;
                    }
                    else
                    {
                        // Plain route. A subtotal of 250 at 10 percent gives a Discount of -25.00
                        // and a decSubTotal of 225, and the VAT is reduced by 10 percent rounded
                        // to 2 places. At 100 percent the discount is the exact negative subtotal.
                        decimal decTotalDiscount = 0;
                        if (DiscountPercent == 100)
                        {
                            decTotalDiscount = decSubTotal * -1;
                        }
                        else
                        {
                            decTotalDiscount =
                                       Math.Round(decSubTotal * (DiscountPercent / 100), 2) * -1;
                        }
                        decTotalTax = Math.Round(decVAT * (DiscountPercent / 100), 2) * -1;
                        SubTotal = decSubTotal;
                        decSubTotal = decSubTotal + (Math.Round(decSubTotal * (DiscountPercent / 100), 2) * -1);
                        Discount = decTotalDiscount;
                    }
                }
                else
                {
                    SubTotal = decSubTotal;
                    Discount = 0;
                }

                // Credit documents therefore still show positive weights, which are rounded to 3
                // decimals.
                if (decTotalWeight < 0)
                {
                    decTotalWeight = (decTotalWeight * -1);
                }
                if (decTotalVolumetric < 0)
                {
                    decTotalVolumetric = (decTotalVolumetric * -1);
                }
                Weight = Math.Round(decTotalWeight, 3);
                Volumetric = Math.Round(decTotalVolumetric, 3);
                // decTotalTax is zero or negative, so the discount's tax share lowers VAT.
                decVAT = decVAT + decTotalTax;
                _matrixSubTotalTag = string.Empty;
                DiscountVAT = decTotalTax;

                // Both delivery fields are reset first, so a branch that does not fill them leaves
                // zero.
                delCostValue = delCostVAT = 0;
                // On a credit, the entered delivery cost is forced negative and used as it is,
                // with no delivery VAT.
                if (_isCreditBtnSelected)
                {
                    if (DeliveryCost > 0)
                    {
                        DeliveryCost = DeliveryCost * -1;
                    }
                    delCostValue = DeliveryCost;
                }
                else
                {
                    // CalcDeliveryCost writes its result into the delCostValue and delCostVAT
                    // fields, and these are read right after.
                    await CalcDeliveryCost(delCostValue, delCostVAT);
                    DeliveryCost = delCostValue;
                }

                decVAT = decVAT + delCostVAT;
                VAT = decVAT;
                // Example: a discounted subtotal of 225, VAT of 31.50 including discount and
                // delivery tax, and delivery of 50 give a Total of 306.50.
                Total = decSubTotal + decVAT + delCostValue;
                // The discount percent can only be edited when there is a nonzero subtotal and
                // adjusting is off.
                IsDiscountPercEnabled = (SubTotal != decimal.Zero) && !IsAdjustEnabled;

                if (Total >= 0)
                {
                    IsBookMarkChkVisible = true;
                }
                // The first line's quantity lets a zero-total document still count as a credit
                // when that line is negative.
                if (SalesEntities != null && SalesEntities.Count > 0)
                    decQty = SalesEntities.ElementAt(0).Qty;
                // Credit-note controls are switched on only once, while the reason is not yet
                // visible. The bookmark checkbox is hidden for credits.
                if ((Total < 0 ) || (Total == 0 && decQty < 0))
                {
                    if (!IsCreditNoteReasonVisible)
                    {
                        IsCreditNoteEnabled = true;
                        IsCreditNoteReasonVisible = true;
                        IsBookMarkChkVisible = false;
                    }
                }
                else
                {
                    // For a non-credit total, the credit-note controls and the chosen reason are
                    // cleared. This only happens for document numbers not starting with CN or CR,
                    // and when the credit button is not selected.
                    if (!string.IsNullOrEmpty(DocNumber) && !DocNumber.StartsWith("CN") && !DocNumber.StartsWith("CR") && IsCreditNoteReasonVisible && !_isCreditBtnSelected)
                    {
                        IsCreditNoteEnabled = false;
                        IsCreditNoteReasonVisible = false;
                        SelectedCreditNote = null;
                        IsBookMarkChkVisible = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true, true);
            }
        }
        /// <summary>
        /// Asks the sales data layer for the delivery cost only when a delivery method is shown and
        /// selected. The parameters are reset but not read. The result reaches the caller through
        /// the delCostValue and delCostVAT fields.
        /// </summary>
        public async Task CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            deliveryCostTotal = deliveryVATTotal = 0;
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // The first entry of DeliveryLocationList is used, so that list must have at least
                // one item here. Weight and Volumetric hold the values CalcTotals set just before
                // this call.
                CalcDeliveryCostHelperEntity helper = new CalcDeliveryCostHelperEntity
                {
                    SalesEntities = SalesEntities.ToList(),
                    CustName = CustName,
                    LocationName = DeliveryLocationList[0].LocationName,
                    SelectedDeliveryMethod = SelectedDeliveryMethod,
                    Volumetric = Volumetric,
                    Weight = Weight,
                    DeliveryCostList = DeliveryCostList
                };

                DeliveryCostHelperEntity data = null;
                try
                {
                    // On failure the dialog is shown and data stays null, which leaves both
                    // delivery fields as they were.
                    data = await _salesDB.CalcDeliveryCost(helper);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                if (data != null)
                {
                    delCostValue = data.DelCostValue;
                    delCostVAT = data.DelCostVat;
                }
            }
        }

        /// <summary>
        /// Computes the margin percent over lines with a part number. Revenue is each line's
        /// tax-free subtotal, and cost is Cost times the absolute quantity, so credit lines add
        /// positive cost. Example: revenue 1000, a 10 percent discount of 100 and cost 600 give
        /// (900 - 600) / 900 * 100 = 33.33.
        /// </summary>
        public void CalcMarginTotals()
        {
            decimal decQty = 0;
            decimal decCost = 0;
            decimal decUnitMarg = 0;
            decimal decMarginPercentage = 0;
            decimal decTotalAmount = 0;
            decimal decTotalCostAmount = 0;
            decimal decDiscountAmount = 0;
            if (SalesEntities != null)
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number))
                    {
                        if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                        {
                            decUnitMarg =
                                ((clTaxLine)SalesEntities.ElementAt(i).TaxObject)
                                .ReturnSubTotal();
                        }
                        else
                        {
                            // On this path the line amount is converted with the exchange value.
                            decUnitMarg = SalesEntities.ElementAt(i).Amount * ExchangeValue;
                        }
                        decCost = SalesEntities.ElementAt(i).Cost;
                        decQty = Math.Abs(SalesEntities.ElementAt(i).Qty);

                        decTotalAmount = decTotalAmount + decUnitMarg;
                        decTotalCostAmount = decTotalCostAmount + (decCost * decQty);
                    }
                }
            }
            // The discount is taken from the summed revenue, not per line.
            decDiscountAmount = (decTotalAmount * DiscountPercent) / 100;
            // Zero or negative revenue, or a 100 percent discount that leaves nothing, would make
            // the divisor zero or meaningless, so the margin stays 0.
            if (decTotalAmount > 0 && decTotalAmount != decDiscountAmount)
            {
                decMarginPercentage = ((decTotalAmount - decDiscountAmount - decTotalCostAmount) / (decTotalAmount - decDiscountAmount) * 100);
            }
            TotalMarginPercentage = Math.Round(decMarginPercentage, 2);
        }
        /// <summary>
        /// Entry point for filing. It moves focus off the grid rows, refuses to re-enter while
        /// _isRecordInProgress is set, and calls FileRecord with _recordTag set. The flag and tag
        /// are reset in finally whatever happens.
        /// </summary>
        public void FileRecordClick()
        {
            // Focus is moved past the last row before the in-progress check, so a pending cell
            // edit is committed even when filing is refused.
            FocusedGridCell(SalesEntities.Count + 1, (SalesFieldName.Number).GetDescriptionAttribute());
            if (_isRecordInProgress)
                return;

            FocusedGridCell(SalesEntities.Count, (SalesFieldName.Number).GetDescriptionAttribute());

            //DEV3593:CP31:CRM Customer Overview:FT-UAT:13/09/2016:Start
            try
            {
                GetCRMCustomerNote();
                _isRecordInProgress = true;
                _recordTag = SystemVariables.RecordTag;
                FileRecord();
                // The CRM record is only updated when SalesFQDocNumber is set. It links the old
                // number with the new DocNumber for sales orders, quotations and sales invoices
                // only.
                if (!string.IsNullOrWhiteSpace(SalesFQDocNumber))
                {
                    switch (_transactionType)
                    {
                        case ARSalesType.SalesOrder:
                            UpdateCRMDocumentDetails(DocNumber, SalesFQDocNumber, ARSalesTypeCRM.SalesOrder.GetDescription(), CustName, CommonProperties.PL_oCurrentUser.UserName);
                            break;

                        case ARSalesType.Quotation:
                            UpdateCRMDocumentDetails(DocNumber, SalesFQDocNumber, ARSalesTypeCRM.Quotation.GetDescription(), CustName, CommonProperties.PL_oCurrentUser.UserName);
                            break;

                        case ARSalesType.SalesInvoice:
                            UpdateCRMDocumentDetails(DocNumber, SalesFQDocNumber, ARSalesTypeCRM.SalesInvoice.GetDescription(), CustName, CommonProperties.PL_oCurrentUser.UserName);
                            break;
                    }
                }

            }
            catch (Exception) { }
            finally
            {
                _isRecordInProgress = false;
                _recordTag = string.Empty;
            }
            //DEV3593:CP31:CRM Customer Overview:FT-UAT:13/09/2016:End

            try
            {
                // Focus returns to the first row, and a focus failure is ignored.
                FocusedGridCell(0, (SalesFieldName.Number).GetDescriptionAttribute());
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Passes the new and old document numbers and the document type to the CRM activity store.
        /// It then refreshes the CRM details for the current DocNumber property, not for the
        /// newDocNumber argument. Errors are shown and not rethrown.
        /// </summary>
        public async void UpdateCRMDocumentDetails(string newDocNumber, string oldDocNumber, string docType, string custName, string userName)
        {
            //DEV3593:CP31:CRM Customer Overview:FT-UAT:13/09/2016:Start
            try
            {
                CRMActivityDB crmDB = new CRMActivityDB();
                await crmDB.UpdateCRMDocumentDetails(newDocNumber, oldDocNumber, docType, custName, userName);
                GetDocNumberdetailsCRMdetails(custName, DocNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            //DEV3593:CP31:CRM Customer Overview:FT-UAT:13/09/2016:End

        }
        #region From File Record
        /// <summary>
        /// Prepares the document and runs the filing checks in order, stopping at the first one
        /// that fails. Each stop either returns directly or clears _recordTag first. The last step
        /// hands over to RecordDataValidation.
        /// </summary>
        public async void FileRecord()
        {
            try
            {
                if (!CheckBinQtyandRowIds())
                {
                    return;
                }

                _isShowRecordWarning = false;
                // The due date is reset to 1 January 1900 for this filing.
                _dueDate = new DateTime(1900, 1, 1);

                // The tag stays set while lines and totals are recalculated. CalcTotals reads it
                // to skip the matrix discount.
                _recordTag = SystemVariables.RecordTag;

                //To remove dummy line entry - RecordTag is necessary to pass this code

                SalesEntity salesEntity = null;
                // Lines without a part number are removed, walking from the end so that removals
                // do not shift indices not yet visited.
                for (int lastIndex = SalesEntities.Count - 1; lastIndex >= 0; lastIndex--)
                {
                    salesEntity = SalesEntities.ElementAt(lastIndex);
                    if (string.IsNullOrEmpty(salesEntity.Number))
                    {
                        SalesEntities.Remove(salesEntity);
                    }
                }

                //If LPO Number Activated - Order Number Req..then add LPO number - confirm 
                try
                {
                    // Sales orders that require an order number open the LPO dialog through the
                    // event, if one is attached. An empty LPO stops filing with a warning. The LPO
                    // number is only shown when it is non-empty and differs from the ten-zero
                    // string.
                    if (_transactionType == ARSalesType.SalesOrder && IsOrderNumberRequired)
                    {
                        if (EventOpenAddLPO != null)
                        {
                            POSAddLPOViewModel posAddLPOViewModel =
                                new POSAddLPOViewModel(await getTaxCodeEntity(_taxCode));
                            EventOpenAddLPO(posAddLPOViewModel);
                            LPO = posAddLPOViewModel.LPO;
                            IsLPONumberVisible = (!string.IsNullOrEmpty(LPO) && LPO != "0000000000");
                            if (string.IsNullOrEmpty(LPO))
                            {
                                MessageBox.Show(ExceptionMessage.LPOBlankMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }

                // _isInCRRecord stays set for sales orders and credit notes while the lines and
                // totals are recalculated, and is cleared after CalcTotals.
                if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.CreditNote)
                {
                    _isInCRRecord = true;
                }


                // A sales order converting a lay-by needs the user's confirmation. Declining
                // clears the tag and stops.
                if (_transactionType == ARSalesType.SalesOrder && IsLBToInvoice)
                {
                    if (MessageBox.Show(String.Format(ExceptionMessage.OutStandingLaybyAndSOBalance, "Lay-by"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return;
                    }
                }
                else if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.InvoiceToDelivery)
                {
                    // Filing is blocked when the payments already received exceed the document
                    // Total. Example: 500 received against a total of 400 stops with a message.
                    decimal decRecAmount = 0;
                    decimal decTotalDocAmount = Total;
                    decRecAmount = await _salesDB.GetCustTransTotalRecAmount(DocNumber);
                    if (decRecAmount != 0 && decRecAmount > decTotalDocAmount)
                    {
                        MessageBox.Show("The Transaction you are trying to Adjust contains Payment Documents. The Payments Allocated can't be Greater than the Document Total.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        _recordTag = string.Empty;
                        return;
                    }
                }

                // Each line is run through GridAfterEdit for Qty, and also for margin unless the
                // line has a margin override. A failed minimum-margin check resets its flag,
                // clears the tag and stops.
                int lastMarginIndex = SalesEntities.Count - 1;
                for (int intMarginIndex = 0; intMarginIndex <= lastMarginIndex; intMarginIndex++)
                {
                    GridAfterEdit((SalesFieldName.Qty).GetDescriptionAttribute(), intMarginIndex, false, false, false, true, false, false, true, false);
                    if (!SalesEntities.ElementAt(intMarginIndex).IsMarginOverride)
                    {
                        GridAfterEdit((SalesFieldName.MarginPercentage).GetDescriptionAttribute(), intMarginIndex, false, false, false, false, false, false, false, false);
                        if (_isMinMarginPercFailed)
                        {
                            _isMinMarginPercFailed = false;
                            _recordTag = string.Empty;
                            return;
                        }
                    }
                }
                // The totals are settled before the checks below read Total and SubTotal.
                await CalcTotals(false);

                if (_isInCRRecord)
                {
                    _isInCRRecord = false;
                }

                // Blank lines are removed again after the per-line recalculation, again from the
                // end backwards.
                for (int lastIndex = SalesEntities.Count - 1; lastIndex >= 0; lastIndex--)
                {
                    salesEntity = SalesEntities.ElementAt(lastIndex);
                    if (string.IsNullOrEmpty(salesEntity.Number))
                    {
                        SalesEntities.Remove(salesEntity);
                    }
                }

                // Filing ends here if any earlier step has cleared _recordTag.
                if (_recordTag == string.Empty)
                    return;

                //Check if VAT No. is blank .then stop
                if (!CheckVATNumberBlank())
                {
                    return;
                }

                //Check If Mandatory Fields is blank .then stop
                if (!await CheckMandatoryFields())
                {
                    return;
                }

                //Batch auto invoice for payment split for order and Refund
                if (!await SplitPaymentAutoInvoke())
                {
                    return;
                }

                //Batch auto invoice for payment split for lay-by order
                if (!await LaybySplitPaymentAutoInvoke())
                {
                    return;
                }

                // This call is not awaited, so FileRecord returns before validation finishes.
                RecordDataValidation();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region RecordDataValidation Methods
        /// <summary>
        /// Throws an InvalidUserOperationException for the first broken document rule. The catch
        /// shows it, clears _recordTag and stops. After that come the session-date prompts, the
        /// required-field checks unless _isSkipRequiredFields is set, the line check, and finally
        /// LoadPaymentPlan.
        /// </summary>
        private async void RecordDataValidation()
        {

            try
            {
                // Back-order stock lines must carry a positive cost.
                if (SalesEntities.Any(s => s.Type == (int)SalesLineType.BackOrderStock && s.Cost <= 0))
                    throw new InvalidUserOperationException(ExceptionMessage.ZeroCostBOItemsMessage);

                //Customer field must not be empty - If empty on recall - throw an error.
                if (string.IsNullOrEmpty(CustName))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCustomerMessage);
                }

                //Customer Status Flags
                if (_isCreditHold && (_transactionType == ARSalesType.SalesOrder))
                {
                    // A customer on credit hold cannot file a sales order with a positive total. A
                    // zero total counts too when the first line's quantity is positive, which
                    // mirrors the credit rule in CalcTotals.
                    decimal decQty = SalesEntities.FirstOrDefault() != null ? SalesEntities.FirstOrDefault().Qty : 0;
                    if (Total > 0 || (Total == 0 && decQty > 0))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CustOnCreditHoldMessage);
                    }
                }

                if (string.IsNullOrEmpty(DocNumber))
                {
                    throw new Exception(ExceptionMessage.DocNumberRequired);
                }

                // SubTotal and Total must not have opposite signs. For example, SubTotal -50 with
                // Total 10 is rejected.
                if (SubTotal < 0 && (Total > 0))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeSubtotalMessage);
                }
                if (SubTotal > 0 && (Total < 0))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeTotalMessage);
                }

                //Bank Account Check
                if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.CreditNote)
                {
                    if(SelectedPayment == null)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.PaymentMethodRequuired);
                    }

                    if (!_isOnAccount)
                    {
                        if (SelectedPayment != SystemVariables.SplitPayment  && !_isISTerm
                            && string.IsNullOrEmpty(AccountNumber))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.GLAccountRequired);
                        }
                    }
                }

                if (SystemVariables.PL_DepartmentsEnabled && SelectedDepartment == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DepartmentSelectionRequired);
                }

                //Term is required
                if (SelectedTerms == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTermRequired);
                }

                //Credit Note validation
                if (_transactionType == ARSalesType.CreditNote)
                {
                    // A credit note may have a zero or negative total but never a positive one.
                    // Customer returns follow the same rule unless repair is checked.
                    if (decimal.Compare(Total, decimal.Zero) > 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CNMustHaveTotoalZero);
                    }
                }

                //CR Validation
                if (_transactionType == ARSalesType.CustomerReturns)
                {
                    if (decimal.Compare(Total, decimal.Zero) > 0 && !IsRepairChecked)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CRMustHaveTotoalZero);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                _recordTag = string.Empty;
                return;
            }

            // A document date more than 7 days after the session date needs confirmation, unless
            // the customer was changed. With a session date on the 10th, the 18th prompts and the
            // 17th does not. The check before the session date mirrors this.
            if ((DocumentDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(7))
                && !_isCustomerChanged)
            {
                DialogResult result = MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (result != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }
            if ((DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7)) && !_isCustomerChanged)
            {
                DialogResult result = MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (result != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }


            // Each check below returns false to stop. These checks leave _recordTag as it is here.
            if (!_isSkipRequiredFields)
            {
                if (!CheckReferenceNumberBlank())
                {
                    return;
                }

                if (!CheckCreditNoteReason())
                {
                    return;
                }

                if (!CheckSalesPerson())
                {
                    return;
                }

                if (!CheckDeliveryDate().Result)
                {
                    return;
                }

                if (!CheckDepartment())
                {
                    return;
                }

                if (!await CheckOverDueInvoicesAllowed())
                {
                    return;
                }
                if (!await CheckCustomerCreditLimit())
                {
                    return;
                }
                if (!await CheckReferenceNumberUnique())
                {
                    return;
                }
            }

            if (!await CheckIfValidLineToPost())
                return;

            // Reached only when every check has passed.
            await LoadPaymentPlan();
        }

        /// <summary>
        /// When required fields are not skipped, shows the mandatory-fields form for the missing
        /// values and copies the confirmed values into SelectedFieldDataList and the matching
        /// OptionalField property. It then requires OptionalFields(true) to pass. It returns false
        /// to stop filing.
        /// </summary>
        private async Task<bool> CheckMandatoryFields()
        {
            if (!_isSkipRequiredFields)
            {
                List<MandatoryFieldsDetail> mandatoryFields = new List<MandatoryFieldsDetail>(CheckMandatoryFieldsValidation());
                if (mandatoryFields != null && mandatoryFields.Count > 0)
                {
                    if (EventOpenMandatoryFieldsForm != null)
                    {
                        if (EventOpenMandatoryFieldsForm(mandatoryFields))
                        {
                            byte intIndex;
                            foreach (var detail in mandatoryFields)
                            {
                                // The number after "Field" in the control name is the 1-based
                                // slot. For example, "Field13" gives slot 12, a date field. A
                                // non-numeric suffix throws.
                                intIndex = Convert.ToByte(detail.ControlName.Replace("Field", string.Empty));

                                SelectedFieldDataList[intIndex - 1] = detail.ControlValue;

                                // Values of the date fields are converted to a date and checked
                                // against the optional date range. A date value that cannot be
                                // parsed throws, and that exception is caught in FileRecord.
                                if ((intIndex - 1 == 12 || intIndex - 1 == 13) &&
                                    ((Convert.ToDateTime(detail.ControlValue) < MinOptionalDate) ||
                                    (Convert.ToDateTime(detail.ControlValue) > MaxOptionalDate)))
                                {
                                    // An out-of-range date clears that value and stops, so the
                                    // remaining details are not copied and _recordTag is left set.
                                    detail.ControlValue = null;
                                    return false;
                                }
                                // Slots 0 to 11 are text fields. Slots 12 and 13 are stored as
                                // dates.
                                switch (intIndex - 1)
                                {
                                    case 0:
                                        OptionalField0 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 1:
                                        OptionalField1 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 2:
                                        OptionalField2 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 3:
                                        OptionalField3 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 4:
                                        OptionalField4 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 5:
                                        OptionalField5 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 6:
                                        OptionalField6 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 7:
                                        OptionalField7 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 8:
                                        OptionalField8 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 9:
                                        OptionalField9 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 10:
                                        OptionalField10 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 11:
                                        OptionalField11 = SelectedFieldDataList[intIndex - 1];
                                        break;
                                    case 12:
                                        OptionalField12 = Convert.ToDateTime(SelectedFieldDataList[intIndex - 1]);
                                        break;
                                    case 13:
                                        OptionalField13 = Convert.ToDateTime(SelectedFieldDataList[intIndex - 1]);
                                        break;
                                }
                            }
                            // One change notice is raised after all values are copied, so bindings
                            // refresh once.
                            RaisePropertyChanged(() => SelectedFieldDataList);
                        }
                        else
                        {
                            // Cancelling the form clears the tag and empties the values held in
                            // the _mandatoryFields field.
                            _recordTag = string.Empty;

                            foreach (var detail in _mandatoryFields)
                            {
                                detail.ControlValue = null;
                            }
                            return false;
                        }
                    }
                }
                if (!await OptionalFields(true))
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }
            return true;
        }
        #endregion
    }
}
