/*
 * Reopens a posted workshop document (quote, job or invoice) for adjustment and recalculates the
 * document totals shown on the form. AdjustClick unlocks the form and sets the allowed date range
 * for the transaction type. For invoices it also checks the journal state, rebuilds serial and lot
 * adjust records and bin quantity assignments from stored data, and then calls
 * PrepareBinForAdjust. ValidateGridAddNewIfNeeded recalculates totals and appends a blank line
 * only when every existing line is complete. CalcTotals turns the ProcessDocDTEntities lines, the
 * discount and the delivery cost into the bound SubTotal, Discount, VAT, Weight and Total
 * properties. Both methods use _transactionType to choose which quantity field counts.
 */
using DevExpress.Mvvm;
using DevExpress.Mvvm.POCO;
using DevExpress.Spreadsheet;
using DevExpress.XtraRichEdit;
using GalaSoft.MvvmLight.CommandWpf;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net.Mail;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.BusinessService;
using System.Data.SqlTypes;
using System.Transactions;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Commands Handle

        /// <summary>
        /// Because this handler is async void, nothing can await it. Every exception, including the
        /// InvalidUserOperationException thrown by the date and journal checks, ends in the catch
        /// at the bottom and is shown in a dialog. Flags already changed before the throw are left
        /// as they are.
        /// </summary>
        private async void AdjustClick()
        {
            try
            {
                // Adjusting applies only to a posted document; for any other document the click
                // changes nothing.
                if (!IsPosted)
                {
                    return;
                }

                // These flags move the form from its posted, read-only state into update mode. The
                // customer field stays locked while same-as-owner is checked.
                _isUpdateRecord = true;
                IsStatusTypeEnabled = true;
                IsChangeDocInfoEnabled = false;
                _isEditMode = false;
                IsEnabledAdjust = true;
                IsEnabledJobTemplate = true;
                IsEnabledSameAsOwner = true;
                IsEnabledCustomer = !IsCheckedSameAsOwner;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                await PopulateCustomerDeliveryMethods();

                // The cached delivery cost list is emptied only after the customer's delivery
                // methods have been reloaded.
                if (_deliveryCostList.Count > 0)
                {
                    _deliveryCostList.Clear();
                }

                IsExchangeEnabled = true;
                IsExchangeBtnEnabled = true;
                // Clearing _isDontCalcTotals lets CalcTotals go past CalculateSummaryAmount again;
                // while it is set, CalcTotals returns early.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                IsPosted = false;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                // ValidateRevisionDataEntry is async void, so it returns at its first await and
                // its database work carries on alongside the following lines, including
                // GetRevisionDetails.
                ValidateRevisionDataEntry();
                _isRevAdjust = true;
                GetRevisionDetails();

                // Invoice dates: a document dated before the earliest allowed date cannot be
                // adjusted. With session-only invoicing the date and both range limits are pinned
                // to the session date. Otherwise the range runs from the earliest to the maximum
                // allowed date.
                if (_transactionType == WSTransactionType.Invo) //invoice
                {
                    if (DocumentDate < mSysVariables.dteEarliestAllowed)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);
                    }
                    else if (_defaultOptions.InvSessOnly)
                    {
                        ResetDateCombo();
                        // This writes the backing field, not the DocumentDate property, unlike the
                        // non-invoice branch further down.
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
                else
                {
                    // For other transaction types, the range is reset and the date moved to the
                    // session date only when IsPJBToIJB or IsQuoteToPJB is set. Both flags are
                    // cleared further down, so a later adjust does not repeat this.
                    if (IsPJBToIJB || IsQuoteToPJB)
                    {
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
                }

                // Grid editing is opened, and only the record button stays usable for this pass.
                SetAllowEditing(true);
                IsEnabledAdjustButton = false;
                IsEnabledRemoveBtn = false;
                IsEnabledRecordButton = true;

                IsQuoteToPJB = false;
                IsPJBToIJB = false;

                // This recalculates totals and appends a blank entry line if every current line is
                // complete.
                ValidateGridAddNewIfNeeded(false, false, false);

                // IsEnabledRecordButton was set to true just above, so in practice only
                // GridContainsBuyout decides whether the buyout cost becomes editable.
                if (GridContainsBuyout() && IsEnabledRecordButton)
                {
                    IsBuyoutCostEnabled = true;
                    _isBuyoutItemSelected = true;
                }
                else
                {
                    _isBuyoutItemSelected = false;
                }

                if (_transactionType == WSTransactionType.Invo)
                {
                    IsPaymentEnabled = _defaultOptions.InvRec;
                    IsChangeEnabled = true;
                    IsPaymentVisible = true;

                    // On-account, split-payment and _isISTerm invoices hide the account number,
                    // account description and change fields. Every other payment shows them.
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

                if (_transactionType == WSTransactionType.Invo)
                {
                    if (_transactionType == WSTransactionType.Invo)
                    {
                        // Journal rows for the document are loaded with 0 as the second argument
                        // on this invoice path.
                        _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 0).ConfigureAwait(true));
                    }
                    else
                    {
                        _journalId = new List<JournalIdEntity>(await _salesDB.GetJournalId(_docNumber, 4).ConfigureAwait(true));
                    }

                    _isRevAdjust = false;

                    // When journal rows exist and a viewer handler is subscribed, the first
                    // journal id is handed to it and the method returns. That return skips the
                    // reversed and re-rated checks, the serial and bin rebuilding, and
                    // PrepareBinForAdjust.
                    if (_journalId.Count > 0)
                    { 
                        if (!_journalId.Where(x => x.IsReversed == false).Select(x => x.IsReversed).FirstOrDefault())
                        {
                            _isRevAdjust = false;
                            long? intJournalId = _journalId.Select(x => x.JournalId).FirstOrDefault();
                           
                            if (EventOpenDocumentViewer != null)
                            {
                                EventOpenDocumentViewer(intJournalId.Value);
                                return;
                            }
                        }

                        // A reversed payment or a re-rated document stops the adjustment with an
                        // exception, which the outer catch shows to the user.
                        if (_journalId.Where(x => x.IsReversed == true).Select(x => x.IsReversed).FirstOrDefault())
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.TransactionPaymentReverse);
                        }

                        if (_journalId.Where(x => x.IsDocReRated == true).Select(x => x.IsDocReRated).FirstOrDefault())
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.TransactionReRated);
                        }
                    }


                    // Scratch values for parsing each stored serial status.
                    string strExpLotBinDate = string.Empty;
                    string strLastDoc = string.Empty;
                    int intLastStatus = 0;
                    List<InvoiceOrderDocDTSerialEntity> lstSerialBinData = new List<InvoiceOrderDocDTSerialEntity>();

                    // The first pass rebuilds serial and lot adjust records. For each
                    // serial-tracked line, its stored rows are fetched by document number and line
                    // index i.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (ProcessDocDTEntities.ElementAt(i).IsInventorySerial)
                        {
                            _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
                            lstSerialBinData = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialDataForAdjust(DocNumber, i));

                            if (lstSerialBinData != null)
                            { 
                                foreach (var item in lstSerialBinData)
                                {
                                    _serialNumberAdjust = new SerialNumberAdjustEntity();

                                    // Only serial rows (type 0) with a status carry a parsed last
                                    // status. Example: status "1XY9" gives strExpLotBinDate "1XY",
                                    // strLastDoc "XY9" and intLastStatus 1.
                                    if ((item.SerialLotType == 0) && item.Status.Length > 0)
                                    {
                                        strExpLotBinDate = item.Status.Substring(0, 3);
                                        strLastDoc = item.Status.Substring(1);
                                        intLastStatus = Convert.ToInt16(strExpLotBinDate.Substring(0, 1));

                                        if (strExpLotBinDate.Length > 0)
                                        {
                                            var strRemarks = strExpLotBinDate.Substring(1, 2);

                                            int intTotalStatus;

                                            // A negative invoiced quantity counts as status 1;
                                            // zero or a positive quantity counts as status 2.
                                            if (ProcessDocDTEntities.ElementAt(i).InvoicedQty < 0)
                                            {
                                                intTotalStatus = 1;
                                            }
                                            else
                                            {
                                                intTotalStatus = 2;
                                            }

                                            // LastDoc is filled from characters 1–2 of the status
                                            // prefix only when the stored status differs from this
                                            // line's status, or the stored document differs from
                                            // DocNumber.
                                            if ((intLastStatus != intTotalStatus) || (string.Compare(DocNumber, strLastDoc) != 0))
                                            {
                                                _serialNumberAdjust.LastDoc = strExpLotBinDate.Substring(1, 2);
                                            }
                                        }

                                        _serialNumberAdjust.LastStatus = intLastStatus;
                                    }

                                    // Line index, part number and location come from the grid
                                    // line. Quantity, unit, expiry, dimension and bin come from
                                    // the stored serial row.
                                    _serialNumberAdjust.LineNumber = i;
                                    _serialNumberAdjust.PartNumber = ProcessDocDTEntities.ElementAt(i).Number;
                                    _serialNumberAdjust.SerialNumber = item.SerialNumber;
                                    _serialNumberAdjust.Location = ProcessDocDTEntities.ElementAt(i).Location;
                                    _serialNumberAdjust.Quantity = item.Qty;
                                    _serialNumberAdjust.Unit = item.Unit;
                                    _serialNumberAdjust.IsExpiryDateExists = item.IsExpiryDate;

                                    if (item.IsExpiryDate)
                                    {
                                        _serialNumberAdjust.ExpiryDate = Convert.ToDateTime(item.ExpiryDate);
                                    }

                                    _serialNumberAdjust.SerialLotType = item.SerialLotType; //0 serial 1 lot
                                    _serialNumberAdjust.IsDimensionExists = item.IsDimensionExist;
                                    _serialNumberAdjust.Dimension = item.Dimension;
                                    // An empty or null BinID is stored as 0.
                                    _serialNumberAdjust.BinID = !string.IsNullOrEmpty(item.BinID) ? Convert.ToInt64(item.BinID) : 0;
                                    _serialNumberAdjust.Bin = item.BinCode;

                                    _serialNumberAdjusts.Add(_serialNumberAdjust);
                                }
                            }
                        }
                    }

                    // The second pass re-registers bin quantities for every line with a part
                    // number. Bin items are loaded first, except for lines of type 5.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                        {
                            if (ProcessDocDTEntities.ElementAt(i).Type != 5)
                            {
                                GetAllBinItems(Convert.ToString(ProcessDocDTEntities.ElementAt(i).Number), ProcessDocDTEntities.ElementAt(i).Location, i, DocNumber);
                            }

                            string binCode = ProcessDocDTEntities.ElementAt(i).BinLocation;
                            string strBinId = string.Empty;

                            // A missing BinId becomes "0", so Convert.ToInt64 below receives a
                            // number.
                            if (!string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId)))
                            {
                                strBinId = Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId);
                            }
                            else
                            {
                                strBinId = "0";
                            }

                            // Comma-separated bin codes are paired by position with
                            // comma-separated bin ids, and each bin receives the line's UsedQty.
                            // Example: bins "A1,B2" with ids "10,20" give two calls, (A1, 10) and
                            // (B2, 20).
                            if (!string.IsNullOrEmpty(binCode) && binCode.Contains(","))
                            {
                                string[] binSplit = binCode.Split(',');
                                string[] stBinID = strBinId.Split(',');
                                for (int j = 0; j < binSplit.Length; j++)
                                {
                                    UpdateBinQtyAssignList(i, ProcessDocDTEntities.ElementAt(i).Number, binSplit[j], ProcessDocDTEntities.ElementAt(i).UsedQty, Convert.ToInt64(stBinID[j]), false, true);
                                }
                            }
                            else
                            {
                                UpdateBinQtyAssignList(i, ProcessDocDTEntities.ElementAt(i).Number, binCode, ProcessDocDTEntities.ElementAt(i).UsedQty, Convert.ToInt64(strBinId), false, true);
                            }
                        }
                    }
                }

                // This runs for every transaction type, unless an earlier return or exception
                // stopped the method.
                PrepareBinForAdjust();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Ensures a revision record exists for the current document. The method counts revision
        /// rows for DocNumber and the selected revision number; when there are none, it inserts the
        /// revision header and detail rows for the document and its transaction type. An insert
        /// failure goes to the error dialog. A failure in the count, including converting
        /// SelectedRevisionNumber, shows the no-document message.
        /// </summary>
        public async void ValidateRevisionDataEntry()
        {
            try
            {
                int rvCountProcessDocREV = await _createQuotationDB.GetCountProcessDocREV(DocNumber, Convert.ToInt32(SelectedRevisionNumber));

                if (rvCountProcessDocREV <= 0)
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
                MessageBox.Show(ExceptionMessage.NODocumentFound);
            }
        }

        /// <summary>
        /// Totals are always recalculated first with matrix discounts applied. A blank SalesEntity
        /// is appended only if every line has a part number, a non-zero quantity, a location and,
        /// when tax is set up, a tax code. The method returns at the first incomplete line, so an
        /// empty grid always gets a row.
        /// </summary>
        public void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false)
        {
            try
            {
                CalcTotals(false);

                for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                {
                    // The used-quantity tooltip is switched on only for lines up to and including
                    // the first incomplete one.
                    ProcessDocDTEntities.ElementAt(i).IsVisibleUsedQtyTooltip = true;

                    // The quantity that must be non-zero depends on the type: Job lines use
                    // JobQty, invoice lines use InvoicedQty, quotes and every other type use Qty.
                    // Example: a job line with JobQty 0 stops the method and no row is added.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quot: //Quote
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number) || ProcessDocDTEntities.ElementAt(i).Qty == 0)
                            {
                                return;
                            }
                            break;
                        case WSTransactionType.Job: //Job
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number) || ProcessDocDTEntities.ElementAt(i).JobQty == 0)
                            {
                                return;
                            }
                            break;
                        case WSTransactionType.Invo: //Invoice
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number) || ProcessDocDTEntities.ElementAt(i).InvoicedQty == 0)
                            {
                                return;
                            }
                            break;
                        default:
                            if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number) || ProcessDocDTEntities.ElementAt(i).Qty == 0)
                            {
                                return;
                            }
                            break;
                    }

                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Location))
                    {
                        return;
                    }

                    // A missing tax code blocks a new row only when tax codes are set up.
                    if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).TaxCode) && !TaxCodes.TaxNotSetup)
                    {
                        return;
                    }
                }

                ProcessDocDTEntities.Add(new SalesEntity());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Inserts an empty line above the selected row, but only while grid columns are editable.
        /// An empty grid falls back to ValidateGridAddNewIfNeeded, which appends a first row.
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            if (!IsAllowEditingGridCol)
            {
                return;
            }

            _isDTLinesChanged = true;

            if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
            {
                ValidateGridAddNewIfNeeded();
                return;
            }

            // The cell-index event is raised before SelectedRowIndex is read for the insert
            // position.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            ProcessDocDTEntities.Insert(SelectedRowIndex, new SalesEntity());
            // Focus moves to the Number column of the new line, so entry starts with the part
            // number.
            FocusedGridCell(SelectedRowIndex, SalesFieldName.Number.GetDescriptionAttribute(true));
        }
        #endregion

        /// <summary>
        /// CalculateSummaryAmount always runs, even when totals are suppressed by _isDontCalcTotals
        /// or _isDiscountLine. After that, line amounts are summed, a discount is applied, and
        /// delivery cost is added. Passing isBypassMatrixType as true leaves the matrix trade
        /// discount out entirely.
        /// </summary>
        public void CalcTotals(bool isBypassMatrixType = false)
        {
            try
            {
                decimal decSubTotal = 0, decTotalTax = 0, decDiscount = 0, decDiscountVat = 0, decTotalByMatrix = 0;
                decimal decTotalTaxByMatrix = 0, decTotalWeight = 0, decTotalVolumetric = 0;

                CalculateSummaryAmount();

                if (_isDontCalcTotals)
                {
                    return;
                }

                if (_isDiscountLine)
                {
                    return;
                }

                if (ProcessDocDTEntities != null)
                {
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        // With tax set up and a tax object on the line, subtotal and tax come from
                        // its clTaxLine; otherwise only Amount counts and the line adds no tax.
                        // IsCostDel lines are left out of the subtotal, but on the tax path their
                        // tax is still added.
                        if (!TaxCodes.TaxNotSetup && ProcessDocDTEntities.ElementAt(i).TaxObject != null)
                        {
                            clTaxLine taxLine = (clTaxLine)ProcessDocDTEntities.ElementAt(i).TaxObject;

                            if (!(ProcessDocDTEntities.ElementAt(i).IsCostDel && ProcessDocDTEntities.ElementAt(i).IsCostDel))
                            {
                                decSubTotal += taxLine.ReturnSubTotal();
                            }

                            //tax total from taxLine
                            decTotalTax += taxLine.ReturnTotalTax();

                            // Matrix totals collect only parts that the trade discount setup
                            // includes; the matrix discount is later computed from them.
                            if (_isMatrixType && !isBypassMatrixType && _tradeDiscounts.PartNumberIncluded(ProcessDocDTEntities.ElementAt(i).Number))
                            {
                                decTotalByMatrix += taxLine.ReturnSubTotal();
                                decTotalTaxByMatrix += taxLine.ReturnTotalTax();
                            }
                        }
                        else
                        {
                            if (!(ProcessDocDTEntities.ElementAt(i).IsCostDel && ProcessDocDTEntities.ElementAt(i).IsCostDel))
                            {
                                decSubTotal += ProcessDocDTEntities.ElementAt(i).Amount;
                            }

                            if (_isMatrixType && !isBypassMatrixType && _tradeDiscounts.PartNumberIncluded(ProcessDocDTEntities.ElementAt(i).Number))
                            {
                                decTotalByMatrix += ProcessDocDTEntities.ElementAt(i).Amount;
                            }
                        }

                        // Weight and volumetric weight use the same quantity field per type as
                        // ValidateGridAddNewIfNeeded, and only when processing documents are
                        // active. Example: JobQty 3 with ItemWeight 1.5 adds 4.5.
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quot: //Quote
                                if (ProcessDocDTEntities.ElementAt(i).Qty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    decTotalWeight += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    decTotalVolumetric += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                                break;
                            case WSTransactionType.Job: //Job
                                if (ProcessDocDTEntities.ElementAt(i).JobQty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    decTotalWeight += ProcessDocDTEntities.ElementAt(i).JobQty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    decTotalVolumetric += ProcessDocDTEntities.ElementAt(i).JobQty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                                break;
                            case WSTransactionType.Invo: //Invoice
                                if (ProcessDocDTEntities.ElementAt(i).InvoicedQty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    decTotalWeight += ProcessDocDTEntities.ElementAt(i).InvoicedQty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    decTotalVolumetric += ProcessDocDTEntities.ElementAt(i).InvoicedQty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                                break;
                            default:
                                if (ProcessDocDTEntities.ElementAt(i).Qty != 0 && _defaultOptions.ActivateProcessingDocument)
                                {
                                    decTotalWeight += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).ItemWeight;
                                    decTotalVolumetric += ProcessDocDTEntities.ElementAt(i).Qty * ProcessDocDTEntities.ElementAt(i).VolumetricWeight;
                                }
                                break;
                        }
                    }
                }

                // The matrix discount percent is computed from the matrix-only subtotal when
                // ApplyDiscount is true, otherwise from the whole subtotal.
                if (_isMatrixType && !isBypassMatrixType)
                {
                    DiscountPercent = _tradeDiscounts.ApplyDiscount() ? _tradeDiscounts.TradeDiscountAllowed(decTotalByMatrix) : _tradeDiscounts.TradeDiscountAllowed(decSubTotal);
                }

                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);

                // The test reads the _discountPercent field, while the amounts use the
                // DiscountPercent property.
                if (_discountPercent > 0)
                {
                    // Matrix path: only the matrix subtotal is discounted, rounded to 2 places and
                    // made negative. Example: 250.00 at 10% gives Discount -25.00. SubTotal keeps
                    // the pre-discount figure, while decSubTotal drops by 25.00 for Total.
                    if (_isMatrixType && !isBypassMatrixType && _recordTag != SystemVariables.RecordTag)
                    {
                        decDiscount = Math.Round(decTotalByMatrix * (DiscountPercent / 100), 2) * (-1);
                        _matrixSubTotal = decTotalByMatrix;
                        _matrixSubTotalTag = "Remain";
                        SubTotal = decSubTotal;
                        Discount = decDiscount;
                        decSubTotal += (Math.Round(decTotalByMatrix * (DiscountPercent / 100), 2) * (-1));
                        decDiscountVat = Math.Round(decTotalTaxByMatrix * (DiscountPercent / 100), 2) * (-1);
                    }
                    else
                    {
                        // At 100% the discount is the exact negated subtotal; any other percent is
                        // rounded to 2 places. Example: 199.99 at 15% is 29.9985, which rounds to
                        // a discount of -30.00.
                        if (DiscountPercent != 100)
                        {
                            decDiscount = Math.Round(decSubTotal * (DiscountPercent / 100), 2) * (-1);
                        }
                        else
                        {
                            decDiscount = decSubTotal * (-1);
                        }

                        SubTotal = decSubTotal;
                        Discount = decDiscount;
                        decSubTotal += (Math.Round(decSubTotal * (DiscountPercent / 100), 2) * (-1));
                        // The discount also reduces tax by the same percent of the line tax total,
                        // rounded to 2 places.
                        decDiscountVat = Math.Round(decTotalTax * (DiscountPercent / 100), 2) * (-1);
                    }
                }
                else
                {
                    SubTotal = decSubTotal;
                    Discount = decDiscount;
                }

                // Negative quantities, such as credit lines, can make the weight sums negative;
                // only their size is shown.
                if (decTotalWeight < 0)
                {
                    decTotalWeight *= -1;
                }

                if (decTotalVolumetric < 0)
                {
                    decTotalVolumetric *= -1;
                }

                Weight = Math.Round(decTotalWeight, 3);
                Volumetric = Math.Round(decTotalVolumetric, 3);
                // Total is net subtotal plus VAT plus delivery cost, where VAT is line tax plus
                // the negative discount VAT plus delivery VAT. Example: subtotal 200, tax 40 and a
                // 10% discount give 180 + 36, so 216 before delivery.
                decTotalTax += decDiscountVat;
                DiscountVAT = decDiscountVat;
                // Both delivery fields are zeroed before the call, and DeliveryCost and VAT are
                // read from the fields after it.
                delCostValue = delCostVAT = 0;
                CalcDeliveryCost(delCostValue, delCostVAT);
                DeliveryCost = delCostValue;
                decTotalTax += delCostVAT;
                VAT = decTotalTax;
                Total = decSubTotal + VAT + DeliveryCost;
            }
            catch (Exception ex)
            {
                // On any error the dialog is shown and the form is cleared, so no partly computed
                // totals stay on screen.
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
            }
        }
    }
}
