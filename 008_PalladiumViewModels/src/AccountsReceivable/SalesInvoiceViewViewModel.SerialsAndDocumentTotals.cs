/*
 * Supports the sales invoice grid with serial and lot assignment, back-order prompts, appending
 * blank rows, and the document totals. AfterPickingSerialNumber copies the picked serial entries
 * onto a grid row, works out its quantity again and reruns GridAfterEdit.
 * ValidateGridAddNewIfNeeded recalculates the totals and appends a blank row only once every row
 * is complete. CalcTotals walks the SalesEntities rows to sum subtotal, tax, weight and volume,
 * applies the trade or percentage discount, and awaits CalcDeliveryCost. CalcDeliveryCost hands
 * its result back through the shared delCostValue and delCostVAT fields, which CalcTotals zeroes
 * before the call and reads after it. Rows are addressed by index into SalesEntities, so every row
 * argument must be a valid index there.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Threading;
using System.Windows.Forms;
using DevExpress.Xpf.Grid;
using DevExpress.Data.Filtering;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using CommonSystVar = Palladium.Common.Shared.SystemVariables;
using GalaSoft.MvvmLight.Messaging;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Functions
        /// <summary>
        /// Copies the entries in SerialNumbersEntities onto grid line row as SerialNumberEntity
        /// lists stored in UserData, then sets the line quantity from them. With IsDPSingleSN each
        /// picked serial gets its own one-item list. Otherwise all picks share one list and their
        /// quantities are summed. Any exception is shown in ErrorDialog rather than thrown.
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            try
            {
                decimal qty = 0;
                // Cleared on every pick so that an earlier cancelled assignment does not carry
                // over.
                _isSNLotCancelled = false;
                if (_serialTypeData.IsDPSingleSN)
                {
                    // Each pass builds a fresh entity and a one-element list, so each serial ends
                    // up in a list of its own.
                    foreach (SerialNumberEntity buffer in SerialNumbersEntities)
                    {
                        qty = buffer.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        _serialNumbers = new List<SerialNumberEntity>();

                        // SERIAL/LOT TRACK INFO
                        if (buffer.LastDoc != null)
                        {
                            _serialNumber.LastDoc = buffer.LastDoc;
                            _serialNumber.LastStatus = buffer.LastStatus;
                        }
                        _serialNumber.SerialNumber = buffer.SerialNumber;
                        _serialNumber.Location = buffer.Location;
                        _serialNumber.Quantity = buffer.Quantity;
                        _serialNumber.Unit = buffer.Unit;
                        // expiry date
                        _serialNumber.IsExpiryDateExists = buffer.IsExpiryDateExists;
                        _serialNumber.ExpiryDate = buffer.ExpiryDate;
                        _serialNumber.SerialLotType = buffer.SerialLotType;
                        _serialNumber.LineNumber = buffer.LineNumber;
                        // Dimension support comes from the target grid line, not from the picked
                        // entry.
                        _serialNumber.IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = buffer.Dimension;
                        // The Old* values are checked on the freshly created entity. When its
                        // OldSerialNumber is empty or equal to SerialNumber, they are reset to
                        // empty, zero and the current time.
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = buffer.OldSerialNumber;
                            _serialNumber.OldQuantity = buffer.OldQuantity;
                            _serialNumber.OldExpiryDate = buffer.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = decimal.Zero;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }

                        _serialNumbers.Add(_serialNumber);

                        // The first picked serial fills the line itself and marks it Assigned.
                        // Later serials take the else branch.
                        if (buffer == SerialNumbersEntities.FirstOrDefault())
                        {
                            _salesEntities.ElementAt(row).UserData = _serialNumbers;
                            _salesEntities.ElementAt(row).SerialOrLot = "Assigned";

                            // Fix for quantity Sell From Stock = IN,  the value must be negative.
                            if (SalesEntities.ElementAt(row).StockQty < 0)
                                SalesEntities.ElementAt(row).Qty = (Math.Round(qty / SalesEntities.ElementAt(row).SellFromStock, 4)) * -1;
                            else
                                SalesEntities.ElementAt(row).Qty = (Math.Round(qty / SalesEntities.ElementAt(row).SellFromStock, 4));
                        }
                        else
                        {
                            // May append a blank line and recalculate totals. The sign below is
                            // then taken from the StockQty of the last line in the grid.
                            ValidateGridAddNewIfNeeded();

                            int addRow = SalesEntities.Count - 1;

                            SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(addRow).StockQty < 0
                                                                    ? qty * (-1)
                                                                    : qty;
                            SalesEntities.ElementAt(row).UserData = _serialNumbers;
                        }
                    }

                    // Reruns the Qty edit logic for line row once per entry in SalesEntities, but
                    // only while that line has a part number. isSkipBOCheck keeps BackOrderRequest
                    // prompts out of these passes.
                    foreach (SalesEntity item in SalesEntities)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                        {
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row, isSkipBOCheck: true);
                        }
                    }
                }
                else
                {
                    // Running sum of every picked quantity, compared below with the quantity the
                    // line asked for.
                    decimal totalItemAllocated = 0;
                    _serialNumbers = new List<SerialNumberEntity>();
                    foreach (SerialNumberEntity buffer in SerialNumbersEntities)
                    {
                        totalItemAllocated += buffer.Quantity;
                        _serialNumber = new SerialNumberEntity();

                        // SERIAL/LOT TRACK INFO
                        if (buffer.LastDoc != null)
                        {
                            _serialNumber.LastDoc = buffer.LastDoc;
                            _serialNumber.LastStatus = buffer.LastStatus;
                        }
                        _serialNumber.SerialNumber = buffer.SerialNumber;
                        _serialNumber.Location = buffer.Location;
                        _serialNumber.Quantity = buffer.Quantity;
                        _serialNumber.Unit = buffer.Unit;
                        // expiry date
                        _serialNumber.IsExpiryDateExists = buffer.IsExpiryDateExists;
                        _serialNumber.ExpiryDate = buffer.ExpiryDate;
                        _serialNumber.SerialLotType = buffer.SerialLotType;
                        _serialNumber.LineNumber = buffer.LineNumber;
                        _serialNumber.IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = buffer.Dimension;
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = buffer.OldSerialNumber;
                            _serialNumber.OldQuantity = buffer.OldQuantity;
                            _serialNumber.OldExpiryDate = buffer.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = decimal.Zero;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }

                        _serialNumbers.Add(_serialNumber);
                    }

                    // All picked serials share this one list on the line.
                    SalesEntities.ElementAt(row).UserData = _serialNumbers;

                    SalesEntities.ElementAt(row).SerialOrLot = "Assigned";

                    // Qty is recomputed only when the picks don't cover the requested amount. For
                    // example, if 5 is requested and 4 is allocated with SellFromStock 1, Qty
                    // becomes 4.
                    if (quantity != totalItemAllocated)
                    {
                        // Fix for quantity Sell From Stock = IN,  the value must be negative.
                        if (SalesEntities.ElementAt(row).StockQty < 0)
                            SalesEntities.ElementAt(row).Qty = (Math.Round(totalItemAllocated / SalesEntities.ElementAt(row).SellFromStock, 4)) * -1;
                        else
                            SalesEntities.ElementAt(row).Qty = (Math.Round(totalItemAllocated / SalesEntities.ElementAt(row).SellFromStock, 4));

                        // Group items and dimension lines rerun the Qty edit with the back-order
                        // check skipped. Other lines run it with the check, which can raise the
                        // BackOrderRequest prompt.
                        if (SalesEntities.ElementAt(row).Type == (int)ItemType.Group)
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row, isSkipBOCheck: true);
                        else if (isDimension)
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row, isSkipBOCheck: true);
                        else
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row);
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Prompts on a short delivery of an invoice line against its remaining order quantity and
        /// records the user's choice on the line. Unless a row is being deleted, it acts only when
        /// _recordTag matches CommonSystVar.RecordTag. Exceptions are swallowed.
        /// </summary>
        public void BackOrderRequest(int row, bool isDeletingRow = false)
        {
            try
            {
                if (!isDeletingRow && _recordTag != CommonSystVar.RecordTag)
                    return;

                // Applies only to invoices and not while credit mode is selected. Lines with
                // LineNumber 0 are skipped.
                if (_transactionType == ARSalesType.Invoice && !_isCreditBtnSelected)
                {
                    if (SalesEntities.ElementAt(row).LineNumber == 0)
                        return;

                    // A line counts as short when Qty is below OrigQtyRemain. Deleting a row from
                    // a converted sales order always counts as short.
                    if (SalesEntities.ElementAt(row).Qty < SalesEntities.ElementAt(row).OrigQtyRemain || ((isDeletingRow && (IsSoToInvoice || SalesEntities.ElementAt(row).IsSOToSI))))
                    {
                        if (_partialBackorders == ARPartialBackordersEnum.Yes)
                        {
                            DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(CommonSystVar.BackOrderForShortDeliveryQuantity, SalesEntities.ElementAt(row).Number, SalesEntities.ElementAt(row).LineNumber), CommonSystVar.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                            // Yes leaves the line unchanged.
                            if (result == DialogResult.Yes)
                            {
                                return;
                            }
                            else if (result == DialogResult.No)
                            {
                                // No marks the line as cancelled and sets
                                // _isPartialBackordersAllowed. A deleted row's line number is also
                                // queued in _lstDeleteSOLinesToBeCancelled.
                                _isPartialBackordersAllowed = true;
                                SalesEntities.ElementAt(row).IsCancelItemOrder = true;

                                if (isDeletingRow)
                                {
                                    _lstDeleteSOLinesToBeCancelled.Add(SalesEntities.ElementAt(row).LineNumber);
                                }
                            }
                            else if (result == DialogResult.Cancel)
                            {
                                // Cancel puts the quantity back to the remaining order quantity
                                // and reruns the Qty edit so that amounts follow.
                                SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).OrigQtyRemain;
                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), row);
                            }
                        }
                        else if (_partialBackorders == ARPartialBackordersEnum.No)
                        {
                            DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(CommonSystVar.PartialOrdersNotAllowed, SalesEntities.ElementAt(row).Number, SalesEntities.ElementAt(row).LineNumber), CommonSystVar.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                            if (result == DialogResult.OK)
                            {
                                _isPartialBackordersAllowed = true;
                                SalesEntities.ElementAt(row).IsCancelItemOrder = true;

                                if (isDeletingRow)
                                {
                                    _lstDeleteSOLinesToBeCancelled.Add(SalesEntities.ElementAt(row).LineNumber);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// When the assignment is not being cancelled, clears a line's serial or lot assignment on
        /// invoices and debit notes. Other document types, and calls with isCancelAssign true,
        /// change nothing.
        /// </summary>
        public void ValidateQuantitySerialNumbers(int row, bool isCancelAssign)
        {
            if (!isCancelAssign)
            {
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.DebitNote)
                {
                    _salesEntities.ElementAt(row).UserData = null;
                    _salesEntities.ElementAt(row).SerialOrLot = string.Empty;
                    return;
                }
            }
        }

        /// <summary>
        /// Recalculates totals, unless importing items, and then appends one blank SalesEntity when
        /// every line is complete. A line is complete when it has a part number, nonzero Qty and
        /// StockQty, a location, and a tax code when tax is set up. An empty grid passes the check
        /// and gets a row.
        /// </summary>
        public void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false)
        {
            // CalcTotals is started without awaiting it, so totals may still be updating when the
            // row check below runs.
            if (!isItemImport)
                CalcTotals(isBypassMatrixType);

            // Sales cycle billing never gets a new row.
            if (IsSalesCycleBilling)
                return;

            // Users without the credit note right get no new row on credit requests or notes. This
            // block is skipped while loading or during a discount check.
            if (!CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems && !_isLoading && !isDiscountCheck)
            {
                if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                    return;
            }

            for (int i = 0; i < SalesEntities.Count; i++)
            {
                // An existing blank line fails this test, so repeated calls never stack more than
                // one empty row.
                if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number) ||
                      SalesEntities.ElementAt(i).Qty == decimal.Zero ||
                      SalesEntities.ElementAt(i).StockQty == decimal.Zero)
                {
                    return;
                }
                if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).Location))
                {
                    return;
                }

                if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).TaxCode) && !TaxCodes.TaxNotSetup)
                    return;
            }

            SalesEntities.Add(new SalesEntity());

            // Lets the view move focus to the newly added last row when a handler is attached.
            if (EventGridLastrowFocus != null)
                EventGridLastrowFocus();
        }

        /// <summary>
        /// Returns the price whose date range contains the document date, both dates included.
        /// It returns 0 when no range matches. If ranges overlap, the first one in the list wins.
        /// </summary>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string docDate, string priceList)
        {
            // Fetches every dated price for the part and price list, then filters them in memory.
            List<PriceListByStartEndDateEntity> _priceList = new List<PriceListByStartEndDateEntity>(await _salesDB.GetPriceListByDocDate(partnumber, priceList));

            // Convert.ToDateTime parses with the current culture. A text it cannot parse throws
            // FormatException, which is not caught here.
            DateTime selectDate = Convert.ToDateTime(docDate);

            var sellenddate = _priceList.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).Select(a => a.Price).FirstOrDefault();

            return sellenddate;
        }

        /// <summary>
        /// The buyout cost button is enabled only while a buyout item is selected and the record is
        /// editable.
        /// </summary>
        public void EnableDisableBOCostBtn()
        {
            if (_buyoutItemSelected > 0 && _isRecordEnabled)
            {
                IsBuyoutCostEnabled = true;
            }
            else
            {
                IsBuyoutCostEnabled = false;
            }
        }

        /// <summary>
        /// Sums the lines into subtotal, tax, weight and volume, then derives the discount,
        /// delivery cost, grand total and credit note UI state. It returns early when totals are
        /// suppressed or a discount line is being handled. On any exception it shows the error and
        /// clears the form.
        /// </summary>
        public async Task CalcTotals(bool isBypassMatrixType = false)
        {
            decimal subTotal = decimal.Zero,
                    vat = decimal.Zero,
                    qty = decimal.Zero,
                    discountTotal = decimal.Zero,
                    discountVatTotal = decimal.Zero,
                    matrixSubTotal = decimal.Zero,
                    matrixVatTotal = decimal.Zero,
                    itemWeightTotal = decimal.Zero,
                    itemVolumetricTotal = decimal.Zero;

            bool isTradeDiscountApplied = false;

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
                        // Lines with a tax object contribute their taxed subtotal and tax. Lines
                        // without one contribute only Amount and no tax.
                        if (!TaxCodes.TaxNotSetup && SalesEntities.ElementAt(i).TaxObject != null)
                        {
                            clTaxLine taxObj = (clTaxLine)SalesEntities.ElementAt(i).TaxObject;

                            // Lines with IsCostDel set are left out of the subtotal, yet their tax
                            // still counts.
                            if (!SalesEntities.ElementAt(i).IsCostDel)
                            {
                                subTotal += taxObj.ReturnSubTotal();
                            }

                            vat += taxObj.ReturnTotalTax();

                            // Matrix sums collect only part numbers covered by the trade discount
                            // set, for a percentage based on those items.
                            if (_isMatrixType && !isBypassMatrixType && _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                            {
                                matrixSubTotal += taxObj.ReturnSubTotal();
                                matrixVatTotal += taxObj.ReturnTotalTax();
                            }
                        }
                        else
                        {
                            if (!SalesEntities.ElementAt(i).IsCostDel)
                            {
                                subTotal += SalesEntities.ElementAt(i).Amount;
                            }

                            if (_isMatrixType && !isBypassMatrixType && _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                            {
                                matrixSubTotal += SalesEntities.ElementAt(i).Amount;
                            }
                        }
                        // Weight and volume are Qty times the per-unit figures, gathered only when
                        // document processing is active.
                        if(SalesEntities.ElementAt(i).Qty != decimal.Zero)
                        {
                            if (_defaultOptions.ActivateProcessingDocument)
                            {
                                itemWeightTotal += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).ItemWeight;
                                itemVolumetricTotal += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).VolumetricWeight;
                            }
                        }
                    }
                }

                // The trade discount percent is based on the matrix subtotal when ApplyDiscount
                // reports it applies, and on the whole subtotal otherwise.
                if (_isMatrixType && !isBypassMatrixType && _recordTag != CommonSystVar.RecordTag)
                {
                    isTradeDiscountApplied = _tradeDiscounts.ApplyDiscount();

                    if (isTradeDiscountApplied)
                        DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(matrixSubTotal);
                    else
                        DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(subTotal);
                }

                // The margin is computed from all lines, whatever the discount.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.Sales);

                if (_discountPercent > 0)
                {
                    if ((_isMatrixType && !isBypassMatrixType && _recordTag != CommonSystVar.RecordTag) && isTradeDiscountApplied)
                    {
                        // For example, a matrix subtotal of 200 at 12.5% gives a discount of
                        // -25.00. SubTotal still shows the undiscounted 200, while the local
                        // subtotal drops by 25.
                        discountTotal = Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1;
                        _matrixSubTotal = matrixSubTotal;
                        // The tag is set only during this calculation and is cleared again further
                        // down.
                        _matrixSubTotalTag = "Remain";

                        SubTotal = subTotal;
                        Discount = discountTotal;

                        subTotal = subTotal + (Math.Round(matrixSubTotal * (DiscountPercent / 100), 2) * -1);
                        discountVatTotal = Math.Round(matrixVatTotal * (DiscountPercent / 100), 2) * -1;
                    }
                    else
                    {
                        // At 100% the discount is the exact negated subtotal, so no rounding is
                        // applied.
                        if (DiscountPercent == 100)
                            discountTotal = subTotal * -1;
                        else
                            discountTotal = Math.Round(subTotal * (DiscountPercent / 100), 2) * -1;

                        SubTotal = subTotal;
                        Discount = discountTotal;

                        // From here the local subTotal holds the discounted amount used in Total.
                        // The SubTotal property keeps the pre-discount figure. Tax is reduced by
                        // the same percentage, so tax of 28 at 12.5% gives -3.50.
                        subTotal = subTotal + (Math.Round(subTotal * (DiscountPercent / 100), 2) * -1);
                        discountVatTotal = Math.Round(vat * (DiscountPercent / 100), 2) * -1;
                    }
                }
                else
                {
                    SubTotal = subTotal;
                    Discount = discountTotal;
                }
                // Credit lines have negative quantities, so weight and volume are stored as
                // positive magnitudes rounded to 3 places. For example, Qty -2 with ItemWeight 1.5
                // gives 3.
                if (itemWeightTotal < 0)
                    itemWeightTotal *= -1;
                if (itemVolumetricTotal <  0)
                    itemVolumetricTotal *= -1;
              

                Weight = Math.Round( itemWeightTotal,3);
                Volumetric = Math.Round(itemVolumetricTotal, 3);

                // Set Delivery Cost
                vat += discountVatTotal;
                _matrixSubTotalTag = string.Empty;
                DiscountVAT = discountVatTotal;
                // In credit mode the entered delivery cost is made negative and used as is, with
                // no lookup.
                if (_isCreditBtnSelected)
                {
                    if (DeliveryCost > 0)
                        DeliveryCost *= -1;

                    delCostValue = DeliveryCost;
                }
                else
                {
                    // CalcDeliveryCost reports through the delCostValue and delCostVAT fields, not
                    // through its parameters. Zeroing them first means they stay zero when no
                    // method is chosen or the lookup fails.
                    delCostValue = delCostVAT = decimal.Zero;
                    await CalcDeliveryCost(delCostValue, delCostVAT);

                    DeliveryCost = delCostValue;
                }

                vat += delCostVAT;
                VAT = vat;
                // The grand total is the discounted subtotal plus tax, which includes discount and
                // delivery tax, plus delivery cost.
                Total = subTotal + vat + delCostValue;

                IsDiscountPercEnabled = (SubTotal != 0 && !IsAdjustEnabled);

                // Fix for Total Display
                if (Total >= 0)
                {
                    IsBookMarkChkVisible = true;
                }

                // CHECK IF POSITIVE OR NEGATIVE QTY
                if (SalesEntities != null && SalesEntities.Count > 0)
                {
                    qty = SalesEntities.ElementAt(0).Qty;
                }

                // A negative total, or a zero total whose first line has a negative quantity,
                // switches the form to credit note mode by showing the reason selector.
                if (Total < 0 || (Total == 0 && qty < 0))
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
                    // Credit note mode is turned off again only for documents numbered other than
                    // CN or CR, and only when credit mode was not chosen by the user.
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
                ErrorDialog.ShowDialog(ex);
                ClearForm(true, true);
            }
        }

        /// <summary>
        /// Looks up the delivery cost and its tax for the chosen method from the lines, weight and
        /// volume. Results go to the delCostValue and delCostVAT fields, and the parameters are
        /// only overwritten locally.
        /// </summary>
        public async Task CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            deliveryVATTotal = deliveryCostTotal = 0;

            // When no delivery method is visible or selected, the fields keep whatever the caller
            // set.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {
                // DeliveryLocationList must have at least one entry, since only its first location
                // is used. Exceptions thrown here are not caught in this method.
                CalcDeliveryCostHelperEntity pr_oCalcDelCost = new CalcDeliveryCostHelperEntity()
                {
                    SalesEntities = SalesEntities.ToList(),
                    CustName = CustName,
                    LocationName = DeliveryLocationList[0].LocationName,
                    SelectedDeliveryMethod = SelectedDeliveryMethod,
                    Volumetric = Volumetric,
                    Weight = Weight,
                    DeliveryCostList = _deliveryCostList
                };

                DeliveryCostHelperEntity pr_oResult = null;

                try
                {
                    // A failed lookup is shown to the user and leaves pr_oResult null, so the
                    // fields are left unchanged.
                    pr_oResult = await _salesDB.CalcDeliveryCost(pr_oCalcDelCost);
                }
                catch (Exception x)
                {
                    ErrorDialog.ShowDialog(x);
                }

                if (pr_oResult != null)
                {
                    delCostValue = pr_oResult.DelCostValue;
                    delCostVAT = pr_oResult.DelCostVat;
                }
            }
        }

        #endregion Public Functions
    }
}
