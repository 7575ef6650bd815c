/*
 * Keeps a delivery advice document's numbering, revision list, customer settings, grid lines and
 * totals in step inside the view model. GridAfterEdit is the entry point for a grid cell change.
 * It normalises Qty or StockQty, reprices the line with its discount and tax line, and checks
 * serial assignments, and it ends by calling CalcTotals on every path after its early
 * DontCalcTotals check. CalcTotals sums line subtotals and taxes, applies the document discount,
 * and adds delivery cost through CalcDeliveryCost, which reports back through the DelCostVal and
 * DelCostVAT fields. DontCalcTotals and Posted, set together by LockDownAfterRecord, stop
 * recalculation. CustomerExemptions, rebuilt by RetrieveCustomerSettings, and TaxCodes are passed
 * by ref into every clTaxLine built here. Errors are shown through ErrorDialog or message boxes
 * instead of being thrown to callers.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf;
using GrapeCity.ActiveReports.Export.Excel;
using Palladium.BusinessService;
using Palladium.Entities;
using Palladium.ViewModels.Inventory;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using Palladium.Model;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Windows.Controls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {

        #region Auto Complete

        public async Task LoadOptionalFieldsAutoComplete()
        {
            try
            {
                // Clears the twelve text optional fields and sets the two date fields, 12 and 13,
                // to the session date before the lookup lists are rebuilt.
                OptionalField0 = string.Empty;
                OptionalField1 = string.Empty;
                OptionalField2 = string.Empty;
                OptionalField3 = string.Empty;
                OptionalField4 = string.Empty;
                OptionalField5 = string.Empty;
                OptionalField6 = string.Empty;
                OptionalField7 = string.Empty;
                OptionalField8 = string.Empty;
                OptionalField9 = string.Empty;
                OptionalField10 = string.Empty;
                OptionalField11 = string.Empty;
                OptionalField12 = mSysVariables.dteSessionDate;
                OptionalField13 = mSysVariables.dteSessionDate;

                // Fetches the auto-complete entries for the category passed as 2; each entry
                // carries a 1-based field number and a value.
                var list = new ObservableCollection<AutoCompleteEntity>(await _commonAccessDB.GetAutoCompleteData(2));
                // Replaces lists 0 to 11 with empty ones so that values from an earlier load do
                // not remain.
                for (int i = 0; i < 12; i++)
                {
                    FieldDataList[i] = new ObservableCollection<string>();
                }
                foreach (var item in list)
                {
                    try
                    {
                        // Field is 1-based, so an entry with Field 3 lands in FieldDataList[2]; an
                        // entry whose field falls outside 1 to 12 throws, is dropped by the empty
                        // catch, and the remaining entries still load.
                        FieldDataList[item.Field - 1].Add(item.Value);
                    }
                    catch { }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        public string GetNextDocNumber(long AddIncrement = 0)
        {
            string DocNo = string.Empty;
            // Adds AddIncrement to NextDANumber itself, so a non-zero argument permanently
            // advances the counter rather than only previewing a later number.
            NextDANumber += AddIncrement;
            // Left-pads to nine digits: NextDANumber 42 gives seven zeros and "DA-000000042", and
            // with a user DANumber of "AB" the result is "DA-AB-000000042"; a number of nine or
            // more digits gets no padding because nZeros is then zero or negative.
            int nZeros = 9 - NextDANumber.ToString().Length;
            for (int i = 1; i <= nZeros; i++) DocNo += "0";
            // The user prefix is inserted only when it is not blank after trimming, but the
            // untrimmed value is what goes into the number.
            if (CommonProperties.PL_oCurrentUser.DANumber.Trim().Length > 0)
                DocNo = CommonProperties.PL_oCurrentUser.DANumber + "-" + DocNo;
            return "DA-" + DocNo + NextDANumber.ToString();
        }

        public void ResetDateCombo()
        {
            // Resets the date picker bounds to the system-wide minimum and maximum dates.
            MinDocDate = SystemVariables.PL_MinDate;
            MaxDocDate = SystemVariables.PL_MaxDate;
        }

        /// <summary>
        /// GetRevisionDetails
        /// </summary>
        public async void GetRevisionDetails()
        {
            try
            {
                // Passes the current DocNumber, so GetRevisionNumber leaves DocNumber unchanged;
                // this method is async void, so callers cannot await the refreshed list, and a
                // failed fetch is shown rather than thrown.
                var revNum = await GetRevisionNumber(DocNumber);
                RevisionNumberList = new ObservableCollection<string>(revNum);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            // When the fetch returns nothing or fails, the combo is not rebuilt and keeps its
            // earlier contents.
            if (RevisionNumberList != null && RevisionNumberList.Count > 0)
            {
                RevisionNumberListCombo = new ObservableCollection<string>();

                foreach (string val in RevisionNumberList)
                {
                    RevisionNumberListCombo.Add(val);
                }

            }

            // Selects the last entry of the combo; if the combo was kept from an earlier load,
            // that earlier last entry is selected again.
            if (RevisionNumberListCombo != null && RevisionNumberListCombo.Count > 0)
                SelectedRevisionNumber = RevisionNumberListCombo.ElementAt(RevisionNumberListCombo.Count - 1);
        }

        public async Task<IEnumerable<string>> GetRevisionNumber(string DocNo = "")
        {
            ObservableCollection<string> revNumbers = null;
            try
            {
                // Module is a shared field, so setting it here also changes the value seen by any
                // later code that reads Module.
                Module = 10;
                // A non-empty DocNo replaces the view model's DocNumber; every query below reads
                // DocNumber, not the argument.
                if (!string.IsNullOrEmpty(DocNo))
                    DocNumber = DocNo;
                var revNumber = await _salesDB.GetInvoiceDocRevisionNumber(DocNumber, Module);
                revNumbers = new ObservableCollection<string>(revNumber);
                // With no stored revisions, the method falls back to the delivery advice count: a
                // count of 3 yields the single entry "3", a count of 0 asks the sales service for
                // a revision number, and a negative count leaves the list empty.
                if (revNumbers.Count == 0)
                {
                    var myCount = Convert.ToInt32(await _deliveryAdviceDB.GetOrdDADocIDCount(DocNumber));
                    if (myCount > 0)
                    {
                        revNumbers.Add(myCount.ToString());
                    }
                    else if (myCount == 0)
                    {
                        revNumbers.Add(await _salesDB.GetRevisionNumber(DocNumber, Module));
                        return revNumbers;
                    }
                    return revNumbers;
                }
                // When revisions exist and RevAdjust is set, one extra revision number is appended
                // and the flag is cleared, so the append happens once for each time RevAdjust is
                // set.
                if (RevAdjust)
                {
                    revNumbers.Add(await _salesDB.GetRevisionNumber(DocNumber, Module));
                    RevAdjust = false;
                    return revNumbers;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
            // Returns null if the first query throws, because the list is only created after that
            // query succeeds.
            return revNumbers;
        }
        public void LockDownAfterRecord()
        {
            // Posted and DontCalcTotals both make CalcTotals return at once, and DontCalcTotals
            // also makes GridAfterEdit return, so totals are no longer recalculated from grid
            // edits after this call.
            Posted = DontCalcTotals = true;
            IsFieldEnabled = IsFieldDateEnabled = IsDocDateEnable = false;
            IsRequestedEnabled = false;
            SetAllowEditing(false);
            // Adjust stays available and customer navigation is re-enabled, while header and grid
            // editing are switched off.
            IsNotesReadOnly = IsAdjustEnable = true;
            IsRecordEnable = false;
            IsReferenceReadOnly = IsAddInfoReadOnly = true;
            IsChkPrintEnable = false;
            IsNavPreviousCustomerEnabled = IsNavNextCustomerEnabled = true;
            // The remove buttons follow the current user's delivery advice remove permission
            // instead of being forced on or off.
            IsFileRemovedEnable = IsRemoveEnable = CommonProperties.PL_oCurrentUser.ARDeliveryAdviceRemove;
        }

        public void SetAllowEditing(bool isEditing)
        {
            // Switches all six grid edit flags together; LockDownAfterRecord passes false.
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingBin = isEditing;
            IsAllowEditingSerialOrLot = isEditing;
            IsAllowEditingGridCol = isEditing;
        }

        public async Task<bool> IsISTermSelected()
        {
            // Resets the flag first, so an empty term, a failed lookup, a missing term record or a
            // term of another type all report false.
            IsISTerm = false;
            if (string.IsNullOrEmpty(DocumentTerms))
                return IsISTerm;
            try
            {
                var term = await _salesDB.GetISTerm(DocumentTerms);
                // Only TermType 2 sets the flag.
                if (term != null && term.TermType == 2)
                {
                    IsISTerm = true;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return IsISTerm;
        }

        public async void CalcTotals(bool isBypassMatrixType = false)
        {
            // Nothing is recalculated for a posted document, while totals are suppressed, or while
            // IsDelCostLine is set; the displayed totals keep their last values.
            if (DontCalcTotals || IsDelCostLine || Posted)
                return;
            decimal TotQty = 0, TotSubTotal = 0, TotTax = 0, TotDisc = 0, DiscTax = 0, TotWeight = 0, TotVolumetric = 0;

            try
            {
                // A null or empty grid skips the loop and leaves every running total at zero.
                if (OrderDocDADTData != null && OrderDocDADTData.Count > 0)
                {
                    for (int i = 0; i < OrderDocDADTData.Count; i++)
                    {
                        // When tax is set up and the line has a tax object, its subtotal and tax
                        // come from that clTaxLine; otherwise LineTotInc goes into the subtotal
                        // and the line adds no tax.
                        if (!TaxCodes.TaxNotSetup && OrderDocDADTData.ElementAt(i).TaxObject != null)
                        {
                            var taxline = (NorreLio.Palladium.Common.Tax.clTaxLine)OrderDocDADTData.ElementAt(i).TaxObject;
                            // Lines flagged IsDelCost are left out of the subtotal, but their tax
                            // is still added on the next line.
                            if (!(OrderDocDADTData.ElementAt(i).IsDelCost && OrderDocDADTData.ElementAt(i).IsDelCost))
                                TotSubTotal += taxline.ReturnSubTotal();
                            TotTax += taxline.ReturnTotalTax();
                        }
                        else
                        {
                            if (!(OrderDocDADTData.ElementAt(i).IsDelCost && OrderDocDADTData.ElementAt(i).IsDelCost))
                                TotSubTotal += OrderDocDADTData.ElementAt(i).LineTotInc;
                        }
                        TotQty += OrderDocDADTData.ElementAt(i).Qty;

                        // Weight and volumetric totals are only gathered when processing documents
                        // are active; otherwise both stay zero.
                        if (IsActivateProcessingDoc)
                        {
                            TotWeight += OrderDocDADTData.ElementAt(i).Qty * OrderDocDADTData.ElementAt(i).ItemWeight;
                            TotVolumetric += OrderDocDADTData.ElementAt(i).Qty * OrderDocDADTData.ElementAt(i).VolumetricWeight;
                        }
                    }
                }

                // Worked example: a subtotal of 200.00, tax of 30.00 and DiscountPerc 10 give
                // Discount -20.00, a discounted subtotal of 180.00, DiscTax -3.00 and VAT 27.00
                // before delivery cost, while SubTotal keeps the pre-discount 200.00.
                if (DiscountPerc > 0)
                {
                    // At exactly 100 the whole subtotal is negated without rounding; DiscountPerc
                    // is not clamped here, so a value above 100 goes through the rounded formula.
                    if (DiscountPerc == 100)
                    {
                        TotDisc = TotSubTotal * -1;
                    }
                    else
                    {
                        TotDisc = Math.Round(TotSubTotal * (DiscountPerc / 100), 2) * -1;
                    }

                    SubTotal = TotSubTotal;
                    Discount = TotDisc;
                    // Lowers the running subtotal by the same rounded amount used for Discount,
                    // except at 100 percent, where Discount holds the exact negation.
                    TotSubTotal += Math.Round(TotSubTotal * (DiscountPerc / 100), 2) * -1;
                    DiscTax = Math.Round(TotTax * (DiscountPerc / 100), 2) * -1;
                }
                else
                {
                    SubTotal = TotSubTotal;
                    Discount = TotDisc;
                }
                TotTax += DiscTax;
                DiscountVAT = DiscTax;
                // Zeroes the delivery fields before CalcDeliveryCost adds into them; without this,
                // each recalculation would add the delivery cost again on top of the previous
                // value.
                DelCostVal = DelCostVAT = 0;
                await CalcDeliveryCost(DelCostVal, DelCostVAT);
                // DelCostVal and DelCostVAT are read back as fields after the await, because
                // CalcDeliveryCost accumulates into those fields and not into its parameters.
                DeliveryCost = DelCostVal;
                TotTax += DelCostVAT;
                VAT = TotTax;
                // Total is the discounted subtotal plus delivery cost plus all tax, and the tax
                // now includes both the discount tax and the delivery tax.
                Total = TotSubTotal + DelCostVal + TotTax;
                TotalQty = TotQty;

                // Negative quantities give negative weights, so the absolute value is kept and
                // rounded to three places.
                if (TotWeight < 0) TotWeight *= -1;
                if (TotVolumetric < 0) TotVolumetric *= -1;

                WeightCL = Math.Round(TotWeight, 3);
                VolumetricCL = Math.Round(TotVolumetric, 3);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }
        }
        

        public async Task CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            deliveryVATTotal = deliveryCostTotal = 0;
            // Delivery cost applies only when the delivery method is visible and selected and cost
            // lines exist; otherwise the fields stay at the zero that CalcTotals set.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod) && _deliveryCostList != null && _deliveryCostList.Count > 0)
            {
                foreach (var item in _deliveryCostList)
                {
                    try
                    {
                        // Only cost lines marked IsInclude contribute.
                        if (!item.IsInclude) continue;
                        var itemExemptions = new clTaxExemptions();
                        // The part's tax exemption names and the customer's exemptions are both
                        // passed to the tax line that prices this cost.
                        var invTaxList = new List<string>(await _commonAccessDB.GetTaxInvName(item.PartNumber));
                        foreach (var taxName in invTaxList)
                        {
                            itemExemptions.Add(taxName);
                        }
                        var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                        taxLine.InputTaxCode = item.TaxCode;
                        taxLine.InputLineAmount = item.DeliveryCost;
                        // Adds rather than assigns, so the totals over all included lines build up
                        // in the shared fields; a line that throws is skipped by the empty catch,
                        // and the other lines still count.
                        DelCostVal += taxLine.ReturnSubTotal();
                        DelCostVAT += taxLine.ReturnTotalTax();
                    }
                    catch { }
                }
            }
        }

        public async Task RetrieveCustomerSettings()
        {
            // Without a customer number nothing is loaded, and the workflow warning below is not
            // shown.
            if (string.IsNullOrEmpty(CustNumber)) return;

            bool InvWorkflow = false;
            try
            {
                RetrieveCustomerSetting = new CustomerEntity();
                RetrieveCustomerSetting = await _commonAccessDB.GetCustomerSettings(CustNumber);
                // A missing customer leaves a placeholder with credit hold set and raises a
                // not-found error, which the catch shows before clearing the form.
                if (RetrieveCustomerSetting == null)
                {
                    RetrieveCustomerSetting = new CustomerEntity { IsCreditHold = true };
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }

                // With multicurrency off, the customer's own currency is ignored and the home
                // currency is used.
                CustCurrencyCode = !SystemVariables.PL_MulticurrencyEnabled ?
                    SystemVariables.PL_HomeCurrencyCode : RetrieveCustomerSetting.Currency;
                DeliveryMethod = (NorreLio.Palladium.Common.Settings.mEnums.PL_DelMethod)RetrieveCustomerSetting.DelMethod;
                TaxCode = !string.IsNullOrEmpty(RetrieveCustomerSetting.TaxCode) ? RetrieveCustomerSetting.TaxCode : string.Empty;
                InvWorkflow = RetrieveCustomerSetting.IsInvWorkflowDA;
                PartialBackorders = (NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders)RetrieveCustomerSetting.PartialBackorders;
                CreditHold = RetrieveCustomerSetting.IsCreditHold;

                // Exemptions are rebuilt from scratch for each customer; the tax lines built in
                // CalcDeliveryCost and GridAfterEdit take this object by ref.
                CustomerExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                var taxMaster = new ObservableCollection<string>(await _commonAccessDB.GetTaxName(CustNumber));
                if (taxMaster != null && taxMaster.Count > 0)
                {
                    foreach (string str in taxMaster)
                    {
                        CustomerExemptions.Add(str);
                    }
                }
                HighLightDays(RequestedDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }

            // InvWorkflow stays false when the lookup fails or throws, so an error is also
            // followed by this warning and Adjust is disabled.
            if (!InvWorkflow)
            {
                System.Windows.Forms.MessageBox.Show(String.Format(Common.Shared.ExceptionMessage.CustomerNotSetupForInvoice, CustNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                IsAdjustEnable = false;
            }
        }

        #region Revision Controls

        public async void ValidateRevisionDataEntry()
        {
            long revisionNumber;
            try
            {
                // Convert.ToInt32 returns 0 for a null SelectedRevisionNumber and throws for
                // non-numeric text; that throw, or a failed count query, lands in the outer catch
                // and is reported as no document found.
                revisionNumber = await _salesDB.GetCountInvoiceDocREV(DocNumber, Convert.ToInt32(SelectedRevisionNumber));
                // When the selected revision has no stored count, the transaction type is set to
                // Adjust and the insert is called with the document number and that type as an
                // integer; an insert failure is shown here and does not reach the outer catch.
                if (revisionNumber <= 0)
                {
                    try
                    {
                        _transactionType = Common.Enums.ARSalesType.Adjust;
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
                System.Windows.Forms.MessageBox.Show(ExceptionMessage.NODocumentFound, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }

        #endregion

        /// <summary>
        /// GridAfterEdit
        /// </summary>
        /// <param name="fieldName"></param>
        /// <param name="row"></param>
        /// <param name="isSerialLot"></param>
        /// <param name="isCancelAssign"></param>
        /// <param name="isLineDiscOveride"></param>
        /// <param name="isIgnoreManualTax"></param>
        /// <param name="isBypassDimensionInvoke"></param>
        /// <param name="isBypassMarginAuth"></param>
        /// <param name="isBypassContractPricing"></param>
        /// <param name="isIgnoreSOItemAvail"></param>
        public async void GridAfterEdit(string fieldName, int row, bool isSerialLot = false,
            bool isCancelAssign = false, bool isLineDiscOveride = false, bool isIgnoreManualTax = false,
            bool isBypassDimensionInvoke = false, bool isBypassMarginAuth = false, bool isBypassContractPricing = false, bool isIgnoreSOItemAvail = false)
        {
            // Qty is read before the DontCalcTotals check, so row must be a valid index even when
            // editing is suppressed; returning there skips the try, so the finally does not run
            // and totals are not recalculated.
            var OldQty = OrderDocDADTData[row].Qty;
            if (DontCalcTotals)
                return;

            try
            {
                // A Qty edit normalises the quantity, checks it against the ordered quantity,
                // converts it to stock units, reprices and taxes the line, then checks serial
                // assignments.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.Qty, true)) == 0)
                {
                    // A zero quantity is put back to 1 and the user may remove the line; the
                    // method returns either way, and the finally still recalculates totals.
                    if (OrderDocDADTData[row].Qty == 0)
                    {
                        OrderDocDADTData[row].Qty = 1;
                        // Each warning in this method also clears a pending "Record" value in
                        // _recordTag.
                        if (_recordTag == "Record")
                            _recordTag = string.Empty;
                        if (MessageBox.Show(string.Format(Common.Shared.SystemVariables.RemoveItem, OrderDocDADTData[row].PartNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            OrderDocDADTData.RemoveAt(row);
                        }
                        return;
                    }
                    else
                    {
                        // Quantities are kept to two decimals; a negative quantity is only allowed
                        // on Type 4 lines, and on any other type it is flipped positive with a
                        // warning.
                        OrderDocDADTData[row].Qty = Math.Round(OrderDocDADTData[row].Qty, 2);
                        if (OrderDocDADTData[row].Qty < 0 && OrderDocDADTData[row].Type != 4)
                        {
                            OrderDocDADTData[row].Qty *= -1;
                            if (_recordTag == "Record")
                                _recordTag = string.Empty;
                            System.Windows.Forms.MessageBox.Show(SystemVariables.SellQuantitycannotbenegative, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                        }
                    }
                    // For delivery below OrigQty with backorders allowed, Yes keeps the short
                    // quantity, No keeps it and sets CancellBackOrder, and Cancel restores
                    // OrigQty; when backorders are not allowed, OK restores OrigQty and Cancel
                    // keeps the short quantity; any other setting accepts it without a prompt.
                    if (OrderDocDADTData[row].Qty < OrderDocDADTData[row].OrigQty)
                    {
                        // back order
                        if (PartialBackorders == NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders.Allowed)
                        {
                            var msgRet = System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.BackorderfortheShortDelivery, OrderDocDADTData[row].PartNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                            if (msgRet == DialogResult.No)
                            {
                                CancellBackOrder = true;
                            }
                            else if (msgRet == DialogResult.Cancel)
                            {
                                OrderDocDADTData[row].Qty = OrderDocDADTData[row].OrigQty;
                            }
                        }
                        else if (PartialBackorders == NorreLio.Palladium.Common.Settings.mEnums.PL_ARPartialBackorders.NotAllowed)
                        {
                            if (System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.PartialBackordersarenotAllowed, OrderDocDADTData[row].PartNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) == DialogResult.OK)
                            {
                                OrderDocDADTData[row].Qty = OrderDocDADTData[row].OrigQty;
                            }
                        }
                    }

                    // Type 4 copies Qty into StockQty; other types convert with SellFromStock, so
                    // Qty 3 with SellFromStock 12 gives StockQty 36.
                    if (OrderDocDADTData[row].Type == 4)
                    {
                        OrderDocDADTData[row].StockQty = OrderDocDADTData[row].Qty;
                    }
                    else
                    {
                        OrderDocDADTData[row].StockQty = Math.Round(OrderDocDADTData[row].Qty * OrderDocDADTData[row].SellFromStock, 4);
                    }

                    // Forces StockQty to carry the same sign as Qty, whatever the sign of
                    // SellFromStock.
                    if (OrderDocDADTData[row].Qty > 0 && OrderDocDADTData[row].StockQty < 0)
                    {
                        OrderDocDADTData[row].StockQty *= -1;
                    }
                    else if (OrderDocDADTData[row].Qty < 0 && OrderDocDADTData[row].StockQty > 0)
                    {
                        OrderDocDADTData[row].StockQty *= -1;
                    }
                    decimal qty;
                    // Type 1 lines are priced on Qty; all other types are priced on StockQty.
                    if (OrderDocDADTData[row].Type == 1)
                    {
                        qty = OrderDocDADTData[row].Qty;
                    }
                    else
                    {
                        qty = OrderDocDADTData[row].StockQty;
                    }
                    // Worked example: DisplayEaIncPrice 12.50, qty 4 and LineDiscPerc 10 give
                    // lineSubTot 50.00, LineDiscAmt -5.00 and DisplayLineTot 45.00.
                    decimal price = OrderDocDADTData[row].DisplayEaIncPrice;
                    decimal lineDisc = 0;
                    decimal lineSubTot = Math.Round(price * qty, 2);

                    // Discounts of 100 or more are clamped to 100 and cancel the whole line;
                    // negative discounts are clamped to 0.
                    if (OrderDocDADTData[row].LineDiscPerc >= 100)
                    {
                        OrderDocDADTData[row].LineDiscPerc = 100;
                        lineDisc = lineSubTot * -1;
                    }
                    else if (OrderDocDADTData[row].LineDiscPerc < 0)
                    {
                        OrderDocDADTData[row].LineDiscPerc = 0;
                        lineDisc = 0;
                    }
                    else
                    {
                        lineDisc = Math.Round((lineSubTot * OrderDocDADTData[row].LineDiscPerc / 100), 2) * -1;
                    }
                    OrderDocDADTData[row].LineDiscAmt = lineDisc;

                    price = Math.Round((price * qty) + lineDisc, 2);

                    OrderDocDADTData[row].DisplayLineTot = price;
                    // now set tax object
                    if (!TaxCodes.TaxNotSetup)
                    {
                        // If the row has no usable tax object, setting its inputs throws, and the
                        // catch builds a new one.
                        var calculateTax = false;
                        try
                        {

                            var taxline = (NorreLio.Palladium.Common.Tax.clTaxLine)OrderDocDADTData[row].TaxObject;
                            taxline.InputLineAmount = OrderDocDADTData[row].DisplayLineTot;
                            taxline.InputTaxCode = OrderDocDADTData[row].TaxCode;
                            // DisplayLineTaxAmt is only updated when the tax line reports itself
                            // valid; otherwise the previous amount stays.
                            if (!taxline.LineNotValid)
                            {
                                OrderDocDADTData[row].DisplayLineTaxAmt = taxline.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            if (calculateTax)
                            {
                                ErrorDialog.ShowDialog(ex);
                            }
                            else
                            {
                                try
                                {
                                    // The rebuilt tax line uses the part's exemptions, the
                                    // customer's exemptions and the document TaxCode, and is
                                    // stored on the row; no line amount is set on it, and
                                    // DisplayLineTaxAmt is not updated in this pass.
                                    calculateTax = true;

                                    var taxExemptions = new NorreLio.Palladium.Common.Tax.clTaxExemptions();
                                    var taxMaster = new ObservableCollection<string>(await _invJournalCodesDB.GetInvExempts(OrderDocDADTData[row].PartNumber));

                                    if (taxMaster != null && taxMaster.Count > 0)
                                    {
                                        foreach (var item in taxMaster)
                                        {
                                            taxExemptions.Add(item);
                                        }
                                    }

                                    NorreLio.Palladium.Common.Tax.clTaxLine taxLine;
                                    taxLine = new NorreLio.Palladium.Common.Tax.clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemptions);
                                    taxLine.InputTaxCode = TaxCode;
                                    OrderDocDADTData[row].TaxObject = taxLine;

                                }
                                catch (Exception ex1)
                                {
                                    ErrorDialog.ShowDialog(ex1);
                                }
                            }
                        }
                    }
                    // A quantity that differs from the row's OldQty marks serial numbers as no
                    // longer assigned.
                    if (OrderDocDADTData[row].OldQty != OrderDocDADTData[row].Qty)
                    {
                        _isSerialNumberAssigned = false;
                    }

                    CheckQtyAvailableInBin(row);
                    // For serial-tracked lines, unless the caller is cancelling an assignment, the
                    // serial quantities in UserData are summed and compared with StockQty.
                    if (!isCancelAssign && OrderDocDADTData[row].IsInvSerialType)
                    {
                        var lstSerial = new List<SerialNumberEntity>();
                        lstSerial = OrderDocDADTData[row].UserData;
                        if (lstSerial != null)
                        {
                            decimal totalSerial = 0;
                            for (int i = 1; i <= lstSerial.Count; i++)
                            {
                                totalSerial += lstSerial[i - 1].Quantity;
                            }
                            // A mismatch shows a warning only when the line is marked "Assigned",
                            // then refreshes the serials; with isSerialLot set, a zero total or a
                            // matching total, nothing happens. For example, StockQty 5 against
                            // serials totalling 3 shows the increased warning.
                            if (totalSerial > 0 && OrderDocDADTData[row].StockQty != totalSerial && !isSerialLot)
                            {
                                if (OrderDocDADTData[row].StockQty > totalSerial && OrderDocDADTData[row].SerialOrLot == "Assigned")
                                {
                                    if (_recordTag == "Record")
                                        _recordTag = string.Empty;
                                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.SellQuantityIncreased), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                }
                                else if (OrderDocDADTData[row].StockQty < totalSerial && OrderDocDADTData[row].SerialOrLot == "Assigned")
                                {
                                    if (_recordTag == "Record")
                                        _recordTag = string.Empty;
                                    System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.SellQuantityDecreased), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                }
                                await RefreshSerialNumbers(row);
                            }
                        }
                        else
                        {
                            // With no serial list yet, the serials are refreshed straight away.
                            await RefreshSerialNumbers(row);
                        }
                    }
                }

                // A StockQty edit works from the stock side and writes back to Qty only for Type 4
                // lines.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(DAFieldName.StockQty, true)) == 0)
                {
                    // A zero stock quantity produces a warning but is not corrected, so processing
                    // continues and the line total becomes zero.
                    if (OrderDocDADTData[row].StockQty == 0)
                    {
                        if (_recordTag == "Record")
                            _recordTag = string.Empty;
                        System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.StockQuantitycannotbezero), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    }
                    OrderDocDADTData[row].StockQty = Math.Round(OrderDocDADTData[row].StockQty, 2);
                    if (OrderDocDADTData[row].StockQty < 0 && OrderDocDADTData[row].Type != 4)
                    {
                        OrderDocDADTData[row].StockQty *= -1;
                        if (_recordTag == "Record")
                            _recordTag = string.Empty;
                        System.Windows.Forms.MessageBox.Show(string.Format(Common.Shared.SystemVariables.SellQuantitycannotbenegative), Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    }
                    if (OrderDocDADTData[row].Type == 4)
                    {
                        OrderDocDADTData[row].Qty = OrderDocDADTData[row].StockQty;
                    }

                    // Qty then takes the sign of StockQty, the reverse of what the Qty branch
                    // does.
                    if (OrderDocDADTData[row].Qty > 0 && OrderDocDADTData[row].StockQty < 0)
                    {
                        OrderDocDADTData[row].Qty *= -1;
                    }
                    else if (OrderDocDADTData[row].Qty < 0 && OrderDocDADTData[row].StockQty > 0)
                    {
                        OrderDocDADTData[row].Qty *= -1;
                    }

                    decimal qty;
                    // Here Type 4 lines are priced on Qty and all other types on StockQty, unlike
                    // the Qty branch, where only Type 1 is priced on Qty.
                    if (OrderDocDADTData[row].Type == 4)
                    {
                        qty = OrderDocDADTData[row].Qty;
                    }
                    else
                    {
                        qty = OrderDocDADTData[row].StockQty;
                    }
                    decimal price = OrderDocDADTData[row].DisplayEaIncPrice;
                    decimal lineDisc = 0;
                    decimal lineSubTot = Math.Round(price * qty, 2);

                    // The clamp test is strictly above 100; exactly 100 goes to the formula, which
                    // also gives the full negated subtotal because lineSubTot is already rounded
                    // to two places.
                    if (OrderDocDADTData[row].LineDiscPerc > 100)
                    {
                        OrderDocDADTData[row].LineDiscPerc = 100;
                        lineDisc = lineSubTot * -1;
                    }
                    else if (OrderDocDADTData[row].LineDiscPerc < 0)
                    {
                        OrderDocDADTData[row].LineDiscPerc = 0;
                        lineDisc = 0;
                    }
                    else
                    {
                        lineDisc = Math.Round((lineSubTot * OrderDocDADTData[row].LineDiscPerc / 100), 2) * -1;
                    }
                    OrderDocDADTData[row].LineDiscAmt = lineDisc;

                    price = Math.Round((price * qty) + lineDisc, 2);

                    OrderDocDADTData[row].DisplayLineTot = price;
                    // now set tax object
                    if (!TaxCodes.TaxNotSetup)
                    {
                        // This branch has no rebuild step: a missing tax object only shows an
                        // error.
                        try
                        {
                            var taxLine = (NorreLio.Palladium.Common.Tax.clTaxLine)OrderDocDADTData[row].TaxObject;
                            taxLine.InputLineAmount = OrderDocDADTData[row].DisplayLineTot;
                            taxLine.InputTaxCode = OrderDocDADTData[row].TaxCode;
                            if (!taxLine.LineNotValid)
                            {
                                OrderDocDADTData[row].DisplayLineTaxAmt = taxLine.ReturnTotalTax();
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs on every path that got past the DontCalcTotals check, including the early
                // return and caught errors; CalcTotals is async void and is not awaited.
                CalcTotals(false);
            }
        }
    }
}
