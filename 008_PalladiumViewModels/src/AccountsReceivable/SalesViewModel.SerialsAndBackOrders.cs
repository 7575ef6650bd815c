/*
 * Holds the sales view model's logic that sits between the line grid and its serial, lot and
 * back-order handling. AfterPickingSerialNumber copies the serials the user picked into the row's
 * UserData, marks the row "Assigned", rescales Qty from the serial quantities and then re-runs the
 * Qty after-edit logic through GridAfterEdit. BackOrderRequest asks what to do when an invoice
 * line ships less than its remaining order quantity. ValidateGridAddNewIfNeeded appends a blank
 * grid line once every existing line is complete. The methods share the SalesEntities collection,
 * the _serialNumber and _serialNumbers scratch fields and the _recordTag and _transactionType
 * state. The file also has a date-based price lookup and a toggle for the buyout cost button.
 */
#region --. Using .--

using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using System.Windows.Forms;
using Clipboard = System.Windows.Clipboard;
using Palladium.Reports;

#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Applies the serials in SerialNumbersEntities to the line at row. When IsDPSingleSN is
        /// set, each serial gets its own one-item list; otherwise all serials go into one list on
        /// the picked line. Qty is set in stock units divided by SellFromStock and keeps the sign
        /// of StockQty. For example, serials totalling 10 with SellFromStock 4 give Qty 2.5, or
        /// -2.5 when StockQty is negative.
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            try
            {
                decimal oldQty = 0;
                // Cleared on every call, so a cancel flag left by an earlier pick does not carry
                // into this one.
                _isSNLotCancelled = false;
                if (_serialTypeData.IsDPSingleSN == true)
                {
                    foreach (SerialNumberEntity data in SerialNumbersEntities)
                    {
                        // Holds the current serial's quantity for the Qty update below; each
                        // serial's value replaces the one before it.
                        oldQty = data.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        // A new list is made for each serial, so each list that is assigned holds
                        // exactly one serial.
                        _serialNumbers = new List<SerialNumberEntity>();
                        if (data.LastDoc != null)
                        {
                            _serialNumber.LastDoc = data.LastDoc;
                            _serialNumber.LastStatus = data.LastStatus;
                        }
                        _serialNumber.SerialNumber = data.SerialNumber;
                        _serialNumber.Location = data.Location;
                        _serialNumber.Quantity = data.Quantity;
                        _serialNumber.Unit = data.Unit;
                        _serialNumber.IsExpiryDateExists = _serialTypeData.IsExpiryDate;
                        _serialNumber.ExpiryDate = data.ExpiryDate;
                        _serialNumber.SerialLotType = data.SerialLotType;
                        _serialNumber.LineNumber = data.LineNumber;
                        _serialNumber.IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = data.Dimension;
                        //Update/Replace Serial Number 03/03/2023
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = data.OldSerialNumber;
                            _serialNumber.OldQuantity = data.OldQuantity;
                            _serialNumber.OldExpiryDate = data.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = decimal.Zero;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }
                        _serialNumber.BinId = data.BinId;
                        _serialNumber.Bin = data.Bin;
                        _serialNumber.InvSerialType = _serialTypeData.InvSerialType;
                        _serialNumbers.Add(_serialNumber);
                        // The first serial goes on the picked line itself. Its Qty is that
                        // serial's quantity divided by SellFromStock, rounded to 4 places.
                        if (data == SerialNumbersEntities.FirstOrDefault())
                        {
                            _salesEntities.ElementAt(row).UserData = _serialNumbers;
                            _salesEntities.ElementAt(row).SerialOrLot = "Assigned";
                            _isSerialNumberAssigned = true;
                            if (SalesEntities.ElementAt(row).StockQty < decimal.Zero)
                            {
                                SalesEntities.ElementAt(row).Qty = Math.Round(oldQty / (SalesEntities.ElementAt(row).SellFromStock), 4) * -1;
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Qty = Math.Round(oldQty / (SalesEntities.ElementAt(row).SellFromStock), 4);
                            }
                        }
                        else
                        {
                            // Each later serial first asks for a blank line to be added. Then it
                            // writes its one-item list and its unscaled quantity onto the line at
                            // row, with the sign taken from the last line's StockQty.
                            ValidateGridAddNewIfNeeded();
                            int index = SalesEntities.Count - 1;
                            SalesEntities.ElementAt(index);
                            SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(index).StockQty < decimal.Zero ? oldQty * -1 : oldQty;
                            SalesEntities.ElementAt(row).UserData = _serialNumbers;
                        }
                    }
                    // Re-runs the Qty after-edit for the picked line once for each entry in
                    // SalesEntities, but only while that line has a Number.
                    foreach (SalesEntity item in SalesEntities)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                        {
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row, false, true);
                        }
                    }
                }
                else
                {
                    // Sums the picked quantities so the result can be compared with the quantity
                    // the caller asked for.
                    decimal serialsQuantity = 0;
                    _serialNumbers = new List<SerialNumberEntity>();
                    foreach (SerialNumberEntity data in SerialNumbersEntities)
                    {
                        serialsQuantity = serialsQuantity + data.Quantity;
                        _serialNumber = new SerialNumberEntity();
                        if (data.LastDoc != null)
                        {
                            _serialNumber.LastDoc = data.LastDoc;
                            _serialNumber.LastStatus = data.LastStatus;
                        }
                        _serialNumber.SerialNumber = data.SerialNumber;
                        _serialNumber.Location = data.Location;
                        _serialNumber.Quantity = data.Quantity;
                        _serialNumber.Unit = data.Unit;
                        _serialNumber.IsExpiryDateExists = _serialTypeData.IsExpiryDate;
                        _serialNumber.ExpiryDate = data.ExpiryDate;
                        _serialNumber.SerialLotType = data.SerialLotType;
                        _serialNumber.LineNumber = data.LineNumber;
                        _serialNumber.IsDimensionExists = SalesEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = data.Dimension;
                        //Update/Replace Serial Number 03/03/2023
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = data.OldSerialNumber;
                            _serialNumber.OldQuantity = data.OldQuantity;
                            _serialNumber.OldExpiryDate = data.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = decimal.Zero;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }
                        _serialNumber.BinId = data.BinId;
                        _serialNumber.Bin = data.Bin;
                        _serialNumber.InvSerialType = _serialTypeData.InvSerialType;
                        _serialNumbers.Add(_serialNumber);
                    }
                    SalesEntities.ElementAt(row).UserData = _serialNumbers;
                    SalesEntities.ElementAt(row).SerialOrLot = "Assigned";
                    _isSerialNumberAssigned = true;
                    // Qty is recalculated only when the serial total differs from the requested
                    // quantity. For example, a request for 5 with serials of 2 and 2 and
                    // SellFromStock 1 sets Qty to 4; serials totalling exactly 5 leave Qty as it
                    // is.
                    if (quantity != serialsQuantity)
                    {
                        if (SalesEntities.ElementAt(row).StockQty < decimal.Zero)
                        {
                            SalesEntities.ElementAt(row).Qty = Math.Round(serialsQuantity / (SalesEntities.ElementAt(row).SellFromStock), 4) * -1;
                        }
                        else
                        {
                            SalesEntities.ElementAt(row).Qty = Math.Round(serialsQuantity / (SalesEntities.ElementAt(row).SellFromStock), 4);
                        }
                        // Lines of Type 1 and dimension lines use the extended GridAfterEdit
                        // flags; other lines use its defaults.
                        if (SalesEntities.ElementAt(row).Type == 1)
                        {
                            GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row, false, true);
                        }
                        else
                        {
                            if (isDimension)
                            {
                                if (_transactionType == ARSalesType.SIN || _transactionType == ARSalesType.CRN)
                                {
                                    // For SIN and CRN documents, OldQty is made equal to the new
                                    // Qty before the recompute runs.
                                    SalesEntities[row].OldQty = SalesEntities[row].Qty;
                                }
                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row, false, true);
                            }
                            else
                            {
                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions are shown in an error dialog and are not rethrown, so the caller
                // keeps running.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Handles a short shipment on an invoice line that carries a line number. It runs when Qty
        /// is below OrigQtyRemain, or when a row is being deleted from a sales-order-to-invoice
        /// conversion. What happens next depends on _partialBackorders: the user can keep the back
        /// order, cancel the remainder, or restore the quantity.
        /// </summary>
        public void BackOrderRequest(int row, bool isDeletingRow = false)
        {
            try
            {
                // When a row is not being deleted, nothing happens unless _recordTag equals
                // SystemVariables.RecordTag.
                if (isDeletingRow == false)
                {
                    if (_recordTag != SystemVariables.RecordTag)
                    {
                        return;
                    }
                }
                if (_transactionType == ARSalesType.SIN && !_isCreditBtnSelected)
                {
                    // Lines with LineNumber 0 are skipped, because there is no ordered quantity to
                    // compare against.
                    if (SalesEntities.ElementAt(row).LineNumber == 0)
                    {
                        return;
                    }
                    if (SalesEntities.ElementAt(row).Qty < SalesEntities.ElementAt(row).OrigQtyRemain ||
                        ((isDeletingRow == true) && (IsSoToInvoice == true || SalesEntities.ElementAt(row).IsSOToSI == true)))
                    {
                        if (_partialBackorders == ARPartialBackordersEnum.True)
                        {
                            DialogResult result = System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.BackOrderForShortDeliveryQuantity, SalesEntities.ElementAt(row).Number,
                                    SalesEntities.ElementAt(row).LineNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);

                            // Yes leaves the shortened quantity in place and changes nothing else.
                            if (result == DialogResult.Yes)
                            {
                                return;
                            }
                            else if (result == DialogResult.No)
                            {
                                // No marks the line's remaining order as cancelled. For a row
                                // being deleted, its line number is queued in
                                // _lstDeleteSOLinesToBeCancelled so that sales-order line can be
                                // cancelled too.
                                _isPartialBackordersAllowed = true;
                                SalesEntities.ElementAt(row).IsCancelItemOrder = true;
                                //For sales order delete the line if IsCancelItemOrder = true
                                if (isDeletingRow == true)
                                {
                                    _lstDeleteSOLinesToBeCancelled.Add(SalesEntities.ElementAt(row).LineNumber);
                                }
                            }
                            else if (result == DialogResult.Cancel)
                            {
                                // Cancel restores the full remaining quantity and recalculates the
                                // line.
                                SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).OrigQtyRemain;
                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row);
                            }
                        }
                        else if (_partialBackorders == ARPartialBackordersEnum.False)
                        {
                            // When partial back orders are turned off, OK cancels the remainder
                            // the same way No does above. Cancel restores OrigQtyRemain.
                            if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.PartialOrdersNotAllowed, SalesEntities.ElementAt(row).Number,
                                    SalesEntities.ElementAt(row).LineNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) == DialogResult.OK)
                            {
                                _isPartialBackordersAllowed = true;
                                SalesEntities.ElementAt(row).IsCancelItemOrder = true;

                                //For sales order delete the line if IsCancelItemOrder = true
                                if (isDeletingRow == true)
                                {
                                    _lstDeleteSOLinesToBeCancelled.Add(SalesEntities.ElementAt(row).LineNumber);
                                }
                            }
                            else
                            {
                                SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).OrigQtyRemain;
                                GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), row);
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
        /// Clears the serial assignment on a line for SIN and CRN documents unless isCancelAssign
        /// is set. In every other case the line is left unchanged.
        /// </summary>
        public void ValidateQuantitySerialNumbers(int row, bool isCancelAssign)
        {
            if (!isCancelAssign)
            {
                if (_transactionType == ARSalesType.SIN || _transactionType == ARSalesType.CRN)
                {
                    _salesEntities.ElementAt(row).UserData = null;
                    _salesEntities.ElementAt(row).SerialOrLot = string.Empty;
                    return;
                }
            }
            var serialNumbers = _salesEntities.ElementAt(row).UserData;
        }
        /// <summary>
        /// Appends an empty SalesEntity so the grid always offers a fresh entry line, but only
        /// after every existing line is complete. When the rows are checked, totals are
        /// recalculated first, unless isItemImport is set.
        /// </summary>
        public void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false, bool isIgnoreRecordFlag = false)
        {
            // Unless isIgnoreRecordFlag is set, nothing happens when _recordTag equals
            // SystemVariables.RecordTag and the call is not for a discount line.
            if (isIgnoreRecordFlag == false)
            {
                if (_recordTag == SystemVariables.RecordTag && _isDiscountLine == false)
                {
                    return;
                }
            }
            if (!isItemImport)
            {
                CalcTotals(isBypassMatrixType);
            }
            // Cycle-billing sales never get an automatic blank line, although totals have already
            // been recalculated by this point.
            if (IsSalesCycleBilling == true)
            {
                return;
            }
            // A user who may not create credit notes and request items (workshop or AR setting,
            // chosen by IsWorkshop) gets no new line on credit documents. This applies only when
            // not loading and not during a discount check.
            if (IsWorkshop ? CommonProperties.PL_oCurrentUser.WSAllowCreditNotesAndRequestItems == false : CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems == false)
            {
                if (_isLoading == false)
                {
                    if (isDiscountCheck == false)
                    {
                        if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                        {
                            return;
                        }
                    }
                }
            }
            // Any line missing a Number, Location or Qty, missing StockQty, or missing a TaxCode
            // while taxes are set up stops the add. An empty grid passes this check and gets its
            // first row.
            for (int i = 0; i < SalesEntities.Count; i++)
            {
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
                if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).TaxCode) && TaxCodes.TaxNotSetup == false)
                {
                    return;
                }
            }
            SalesEntities.Add(new SalesEntity());
            // Focus moves to the new last row only for new records and only when a handler is
            // subscribed.
            if (ReferenceProcessDocsSales == ProcessingEnum.NewRecord && EventGridLastrowFocus != null)
            {
                EventGridLastrowFocus();
            }
        }
        /// <summary>
        /// Looks up the price whose StartDate to EndDate range, both ends inclusive, contains
        /// docDate. It returns the first match in repository order, or 0 when no range matches. For
        /// example, a docDate of the 15th inside a range from the 1st to the 31st returns that
        /// range's price.
        /// </summary>
        public async Task<decimal> GetPricebyDocDate(string partnumber,string docDate,string priceList)
        {
            List<PriceListByStartEndDateEntity> data = new List<PriceListByStartEndDateEntity>(await _salesDB.GetPriceListByDocDate(partnumber, priceList));
            // Convert.ToDateTime parses with the current culture and throws a FormatException for
            // text it cannot read.
            DateTime selectDate = Convert.ToDateTime(docDate);
            decimal Price= data.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).Select(a => a.Price).FirstOrDefault();
            return Price;
        }
        /// <summary>
        /// The buyout cost button is enabled only while at least one buyout item is selected and
        /// the record is editable.
        /// </summary>
        public void EnableDisableBOCostBtn()
        {
            if (_buyoutItemSelected > 0 && _isRecordEnabled == true)
            {
                IsBuyoutCostEnabled = true;
            }
            else
            {
                IsBuyoutCostEnabled = false;
            }
        }
    }
}
