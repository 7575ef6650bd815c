/*
 * Builds and edits the point-of-sale sale in the dashboard view model, with SalesEntities as the
 * shared list of sale lines that nearly every method here reads or changes. Buyout-cost lines and
 * mandatory fields go out to popups through events, and the edited values are written back into
 * the sale. Line edits are then reprocessed through GridAfterEdit. Totals are recalculated with
 * optional discontinued-coin rounding, and the last complete line is echoed to a serial pole
 * display. Payouts temporarily swap the global connection string and restore it in a finally
 * block, while menu and shortcut profiles are loaded asynchronously and announced through events.
 */
using System; 
using System.IO;
using System.Linq; 
using System.Text;
using System.Runtime.CompilerServices;
using System.Threading.Tasks; 
using System.Drawing.Printing; 
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Net;
using System.Windows;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Media.Imaging;
using DevExpress.Mvvm;
using DevExpress.Mvvm.POCO; 
using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Entities.PointOfSale;
using Palladium.CustomControls;
using Palladium.Reports;
using Palladium.BusinessService;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Common.Helpers; 
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Method to get all buyout cost items and save them 
        /// </summary>
        public void BuyoutCost()
        {
            try
            {   
                // The list is reset before the empty check, so an empty sale leaves an empty list
                // rather than the previous sale's buyout rows.
                BuyoutCostList = new List<BuyoutCostEntity>();
                if (SalesEntities == null || SalesEntities.Count == 0)
                {
                    return;
                }

                // Only lines whose Type is 11 take part; these same entries receive the edited
                // values later in the method.
                var lstBuyOutCost = SalesEntities.Where(s => s.Type == 11).ToList();
                foreach (var item in lstBuyOutCost)
                {
                    // Index carries the sale line's LineNumber so each popup row can be matched
                    // back to its line afterwards. ExtendedCost is computed once here, e.g. Qty 3
                    // at Cost 2.50 gives 7.50.
                    BuyoutCostList.Add(new BuyoutCostEntity
                    {
                        Index = item.LineNumber,
                        PartNumber = item.Number,
                        Description = item.Description,
                        Quantity = item.Qty,
                        Cost = item.Cost,
                        ExtendedCost = item.Qty * item.Cost
                    });
                }

                // Nothing is written back when no handler is attached or the popup returns false.
                if (!OpenBuyoutCost())
                {
                    return;
                }

                foreach (var item in BuyoutCostList)
                {
                    // Rows are matched on LineNumber; if several lines share a number, the first
                    // one gets the edit.
                    var obj = lstBuyOutCost.Where(b => b.LineNumber == item.Index).FirstOrDefault();
                    obj.Description = item.Description;
                    obj.Qty = item.Quantity;
                    obj.Cost = item.Cost;
                    
                    // The row passed is the edited line's position in SalesEntities.
                    GridAfterEdit(4, SalesEntities.IndexOf(obj), 0,0, false, true, false, false, false, false, false, "", false, false);
                }
            }
            catch (Exception oEx)
            {
                // Errors are shown to the user and not rethrown, so the caller carries on
                // normally.
                ErrorDialog.ShowDialog(oEx);
            }
        }

        /// <summary>
        /// Runs its checks in a fixed order: no sale in progress, network and server connection for
        /// terminals, then authorization for users without payout rights. After those checks it
        /// raises the payout form event. Being async void, any exception after the await is only
        /// handled by the catch below.
        /// </summary>
        public async void OpenPayouts()
        {
            // Captured before the try so the finally block can put back the connection string that
            // the terminal branch may replace.
            string sKeepOfflineConnectionString = SystemVariables.PL_CurrentConnectionString;

            try
            {
                if (SaleInProgress())
                {
                    // Thrown inside the try, so it is shown by ErrorDialog below and the finally
                    // block still restores the connection and focus.
                    throw new InvalidUserOperationException("Please finish current sale before processing a Payout/Payin.");
                }

                if (IsTerminal())
                {
                    if (!CommonFunctions.CheckNet())
                    {
                        // For example, this produces "Payouts are not available in Offline Mode".
                        throw new InvalidUserOperationException(string.Format("{0} are not available in Offline Mode", "Payouts"));
                    }

                    // When no server configuration is returned, the current connection string
                    // stays in use and the method continues.
                    var oTerminalServerConfiguration = GetTerminalServerConfiguration();
                    if (oTerminalServerConfiguration != null)
                    {
                        SystemVariables.PL_CurrentConnectionString = MakeConnectionString(oTerminalServerConfiguration.ServerName, oTerminalServerConfiguration.Database, oTerminalServerConfiguration.UserName, oTerminalServerConfiguration.Password);
                    }
                }

                // Users without their own payout permission need a passcode from an admin or a
                // user with POSPayouts.
                if (!CommonProperties.PL_oCurrentUser.POSAuthPayouts)
                {
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Passcode, true);

                    // Only admins and payout-enabled users appear in the authorization list.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>((new List<UserEntity>(await _commonAccessDB.GetARUsers())).Where(a => a.IsAdmin || a.POSPayouts));

                    _authorizationViewModel.WindowTitle = "Payouts Authorization";

                    // A failed or cancelled authorization returns early; the finally block still
                    // runs.
                    if (!AuthoriseDialog((int) SecureGridNumber.LT_SecureGridNumber.POSPayouts))
                    {
                        return;
                    }
                }

                // The handler receives the connection string captured on entry, not the server one
                // set above; with no subscriber nothing opens.
                EventOpenPayoutsForm?.Invoke(PL_POSDrawerSessionID, sKeepOfflineConnectionString);
            }
            catch (Exception oEx)
            {
                ErrorDialog.ShowDialog(oEx);
            }
            finally
            {
                // Runs after success, error or early return, so the temporary server connection
                // never outlives this call.
                SystemVariables.PL_CurrentConnectionString = sKeepOfflineConnectionString;

                FocusAutoSerch();
            }
        }

        /// <summary>
        /// method to open buyout cost popup 
        /// </summary>
        /// <returns></returns>
        private bool OpenBuyoutCost()
        {
            // With no subscriber this returns false, which makes BuyoutCost stop without writing
            // anything back.
            if (EventOpenBuyoutCostForm != null)
            {
                return (EventOpenBuyoutCostForm());
            }
            return false;
        }

        /// <summary>
        /// method to check is returns exists in the grid or not
        /// </summary>
        private void CheckForReturns()
        {
            // A return is any line with a negative Qty that is not an apply-discount row; the loop
            // stops at the first one found, and an empty sale counts as no return.
            bool isReturnVisibile = false;
            for (int i = 0; i < SalesEntities.Count; i++)
            {
                if (SalesEntities.ElementAt(i).Qty < 0 && !SalesEntities.ElementAt(i).IsApplyDiscountRow)
                {
                    isReturnVisibile = true;
                    break;
                }
            }

            // The bool and the visibility string are always set together so both kinds of binding
            // agree.
            if (isReturnVisibile)
            {
                IsCNReasonVisible = true;
                CNReasonVisiblilty = "Visible";
            }
            else
            {
                IsCNReasonVisible = false;
                CNReasonVisiblilty = "Collapsed";
            }
        }

        /// <summary>
        /// Method to set decimal places
        /// </summary>
        /// <param name="row"></param>
        public async void SetDecimal(int row)
        {
            // Being async void, the caller resumes before _decPlaces is assigned, so code reading
            // it straight after the call can still see the previous value.
            try
            {
                // An out-of-range row makes ElementAt throw, and the catch shows that error.
                var partNumber = SalesEntities.ElementAt(row).Number;
                _decPlaces = await _commonAccessDB.GetDecimalQuantity(partNumber);
            }
            catch (Exception oEx)
            {
                ErrorDialog.ShowDialog(oEx);
            }
        }

        /// <summary>
        /// Method to get upsell items for matching-->(if entered item has upsell items)
        /// </summary>
        /// <param name="strPartNumber"></param>
        /// <param name="isCheckUpsellExistOnly"></param>
        private async void FetchUpsellItems(string strPartNumber, bool isCheckUpsellExistOnly)
        {
            // This flag blocks re-entry while upsell prompts are being shown; it is set before the
            // prompts and cleared after them.
            if (_isUpsellItemLoad)
            {
                return;
            }

            // Runs only when at least one line has a part number.
            if (SalesEntities.Count > 0)
            {
                bool bresult = false;
                if (SalesEntities.Any(s => !string.IsNullOrEmpty(s.Number)))
                {
                    bresult = true;
                }

                if (!bresult)
                    return;

                // Every line's number is followed by "~", including blank ones, e.g. numbers A1,
                // empty, B2 give "A1~~B2~".
                var str = new StringBuilder();
                foreach (var salesEntity in SalesEntities)
                {
                    str.Append(salesEntity.Number);
                    str.Append("~");
                }

                await _commonAccessDB.GetPartItemNumber(str.ToString());
            }

            // Callers that only need the existence check stop here, before any upsell list is
            // fetched.
            if(isCheckUpsellExistOnly)
                return;

            // Upsell items depend on both the part number and the current Customer; an empty
            // result ends the method without prompting.
            var upSellEntities = await _posDashboardDB.GetInvUpsellList(strPartNumber, Customer);
            if (upSellEntities.Count() <= 0) return;

            _isUpsellItemLoad = true;
            if (_isUpsellItemLoad)
            {
                foreach (UpsellItemEntity oUpsellItem in upSellEntities)
                {
                    decimal decSellPrice;
                    try
                    {
                        // The price comes from the POS price list when PL_UsePosPricelist is on,
                        // otherwise from the customer's list; any pricing failure shows a price of
                        // 0 in the prompt.
                        var sPrice = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;
                        decSellPrice = await GetPricebyDocDate(oUpsellItem.PartNumber, sPrice);
                    }
                    catch
                    {
                        decSellPrice = 0;
                    }

                    // One Yes/No prompt is shown per upsell item; only Yes adds a line.
                    if (CustomMessageBoxPOS.Show("Include Related Item Now?" + Environment.NewLine + Environment.NewLine + "(" + Convert.ToString(oUpsellItem.PartNumber) + ") " + Convert.ToString(oUpsellItem.PartDescription) + " - " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decSellPrice, PL_HomeCurrencyCode), System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        // Incomplete lines are removed first, so after the Add below the new row
                        // is the last index.
                        ValidateGridAddNewIfNeeded();

                        SalesEntities.Add(new SalesEntity());
                        var rowIndex = _SalesEntities.Count - 1;
                        SalesEntities.ElementAt(rowIndex).Number = oUpsellItem.PartNumber;
                        SalesEntities.ElementAt(rowIndex).Location = await FetchInvLocation(oUpsellItem.PartNumber, false);
                        SalesEntities.ElementAt(rowIndex).Description = oUpsellItem.PartDescription;

                        // With proportionate quantity, e.g. QtyToUse 2 and QuantityUpsell 3 give
                        // 6; otherwise QtyToUse is used as is.
                        if (oUpsellItem.IsUseProportionateQty)
                            SalesEntities.ElementAt(rowIndex).Qty = oUpsellItem.QtyToUse * QuantityUpsell;
                        else
                            SalesEntities.ElementAt(rowIndex).Qty = oUpsellItem.QtyToUse;

                        SalesEntities.ElementAt(rowIndex).Number = oUpsellItem.PartNumber;
                        SalesEntities.ElementAt(rowIndex).TaxCode = _taxCode;

                        // The first pass runs after the part number, location, description and tax
                        // code are set.
                        GridAfterEdit(1, rowIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);

                        var decQty = oUpsellItem.QtyToUse;

                        // Upsell lines are negated while a return is shown or being processed.
                        if (IsReturnVisible || _isProcessingReturn)
                            decQty = decQty * (-1);

                        // Rounds to a whole quantity using banker's rounding, e.g. QtyToUse 1.6 in
                        // a return gives -2, and 2.5 gives 2.
                        SalesEntities.ElementAt(rowIndex).Qty = Math.Round(Convert.ToDecimal(decQty), 0);

                        // A second pass runs after the final quantity is in place.
                        GridAfterEdit(4, rowIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);
                    }
                }
                _isUpsellItemLoad = false;
            }
        }


        /// <summary>
        /// Method to get price from start date and end date
        /// </summary>
        /// <param name="partnumber"></param>
        /// <param name="docDate"></param>
        /// <param name="priceList"></param>
        /// <returns></returns>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string docDate, string priceList)
        {
            var data = new List<PriceListByStartEndDateEntity>(await _posDashboardDB.GetPriceListByDocDate(partnumber, priceList));
            // docDate is parsed with the current culture, so its text must match that culture's
            // date format.
            var selectDate = Convert.ToDateTime(docDate);
            // Both date bounds are inclusive; when no price row matches, the price is zero.
            var prcDetail = data.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).FirstOrDefault();
            if (prcDetail == null)
                return 0;

            // The promotional price needs both the flag and a date inside the promotional window,
            // bounds included; otherwise the regular Price applies.
            if (prcDetail.IsPromotionalPricing && selectDate >= prcDetail.PromotionalStartDate && selectDate <= prcDetail.PromotionalEndDate)
                return prcDetail.PromotionalPrice;
                
            return prcDetail.Price;
        }

        #region Check Mandatory Fields
        /// <summary>
        /// Method  to check mandatory fields before sale
        /// </summary> 
        private bool CheckMandatoryFields()
        {
            // When mandatory fields are off, the method returns true without any checks.
            if (IsMandatoryFields)
            {
                // The lazy validation sequence is fully evaluated here, so the combo items are
                // filled before the form opens.
                var mandatoryFieldsDetails = new List<MandatoryFieldsDetail>(CheckMandatoryFieldsValidation());

                if (mandatoryFieldsDetails != null && mandatoryFieldsDetails.Count > 0 && EventOpenMandatoryFieldsForm != null)
                {
                    // The form returns true when accepted; only then are the entered values copied
                    // back.
                    if (EventOpenMandatoryFieldsForm(mandatoryFieldsDetails))
                    {
                        foreach (var item in mandatoryFieldsDetails)
                        {
                            // ControlName must be "Field" plus a number, e.g. "Field3" gives 3,
                            // stored at index 2 and copied to OptionalField2.
                            byte fieldNumber = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                            SelectedFieldDataList[fieldNumber - 1] = item.ControlValue;
                            switch (fieldNumber - 1)
                            {
                                case 0:
                                    OptionalField0 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 1:
                                    OptionalField1 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 2:
                                    OptionalField2 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 3:
                                    OptionalField3 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 4:
                                    OptionalField4 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 5:
                                    OptionalField5 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 6:
                                    OptionalField6 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 7:
                                    OptionalField7 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 8:
                                    OptionalField8 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 9:
                                    OptionalField9 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 10:
                                    OptionalField10 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 11:
                                    OptionalField11 = SelectedFieldDataList[fieldNumber - 1];
                                    break;
                                case 12:
                                    // Field13 and Field14 hold dates, so their text is converted
                                    // with Convert.ToDateTime and must parse as a date.
                                    OptionalField12 = Convert.ToDateTime(SelectedFieldDataList[fieldNumber - 1]);
                                    break;
                                case 13:
                                    OptionalField13 = Convert.ToDateTime(SelectedFieldDataList[fieldNumber - 1]);
                                    break;
                            }
                        }
                        // Raised once after all writes so bindings to the list refresh.
                        RaisePropertyChanged(() => SelectedFieldDataList);
                    }
                    else
                    {
                        // A cancelled form leaves the sale blocked: optional fields are rechecked
                        // and false is returned.
                        CheckForOptionalFields();
                        return false;
                    }
                }

                // Runs even when nothing was missing or no form handler exists, so line-level
                // fields are still checked.
                if (!OptionalFields(true))
                    return false;
            }
            return true;
        }
        #endregion Check Mandatory Fields

        /// <summary>
        /// Method to open optional fields by check condition
        /// </summary>
        /// <param name="isMandatory"></param>
        /// <returns></returns>
        private bool OptionalFields(bool isMandatory = false)
        {
            try
            {
                bool bollocate = false;
                // Only a line with a part number needs the optional-field check; a sale without
                // one passes immediately.
                foreach (var salesEntity in from salesEntity in SalesEntities where !string.IsNullOrEmpty(salesEntity.Number) select salesEntity)
                {
                    bollocate = true;
                    break;
                }

                if (!bollocate) return true;
                var voptData = new OptDocLinesViewModel(LoadType.POS, isMandatory);
                var gridDataFillEntities = new List<OptDocLinesGridDataFillEntity>();
                // Each numbered line's Line1 to Line12 values map one to one onto Field1 to
                // Field12.
                foreach (var salesEntity in from salesEntity in SalesEntities where !string.IsNullOrEmpty(salesEntity.Number) select salesEntity)
                {
                    gridDataFillEntities.Add(new OptDocLinesGridDataFillEntity
                    {
                        Number = salesEntity.Number,
                        Field1 = salesEntity.Line1,
                        Field2 = salesEntity.Line2,
                        Field3 = salesEntity.Line3,
                        Field4 = salesEntity.Line4,
                        Field5 = salesEntity.Line5,
                        Field6 = salesEntity.Line6,
                        Field7 = salesEntity.Line7,
                        Field8 = salesEntity.Line8,
                        Field9 = salesEntity.Line9,
                        Field10 = salesEntity.Line10,
                        Field11 = salesEntity.Line11,
                        Field12 = salesEntity.Line12,
                    });
                }
                 
                // Both outcomes of GoodToGo end in true; this method returns false only when an
                // exception is caught.
                if (voptData.GoodToGo())
                {
                    return true;
                }
            }
            catch (Exception oEx)
            {
                ErrorDialog.ShowDialog(oEx);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Method to add new row for sales screen
        /// </summary>
        private void ValidateGridAddNewIfNeeded()
        {
            // Totals are recalculated first, then lines without a number, with zero Qty or with
            // zero StockQty are removed.
            CalcTotals();
            for (int i = 0; i < SalesEntities.Count; i++)
            {
                if (string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number) || SalesEntities.ElementAt(i).Qty == 0 || SalesEntities.ElementAt(i).StockQty == 0)
                {
                    SalesEntities.Remove(SalesEntities.ElementAt(i));
                    // Steps back so the line that slides into position i is also checked, e.g.
                    // empty lines at 1 and 2 are both removed.
                    i--;
                }
            }
            // The pole display is refreshed after removal so it shows the last remaining complete
            // line.
            PoleDisplayDoLastLine();
        }

        /// <summary>
        /// Method to display last selected item details to pole display
        /// </summary>
        private void PoleDisplayDoLastLine()
        {
            if (PL_PoleDisplayDisabled)
            {
                return;
            }

            try
            {
                // The loop keeps overwriting this index, so it ends on the last line that has both
                // a number and a description; -1 means none.
                int nSalesIndex = -1;

                int i = 0;
                foreach (var salesEntity in SalesEntities)
                {
                    if (string.IsNullOrEmpty(salesEntity.Number) || string.IsNullOrEmpty(salesEntity.Description))
                    {
                        i++;
                        continue;
                    }

                    nSalesIndex = i;
                    i++;
                }


                if (nSalesIndex == -1)
                {
                    return;
                }

                string PL_SaleDescription20;
                PL_SaleDescription20 = SalesEntities[nSalesIndex].Description;
                // The description is cut or padded with spaces to exactly 20 characters, filling
                // the display's first line.
                if (PL_SaleDescription20.Length > 20)
                    PL_SaleDescription20 = PL_SaleDescription20.Substring(0, 20);
                if(PL_SaleDescription20.Length <= 20){
                    var TotalSpaceLength = 20 - PL_SaleDescription20.Length;
                    for (int j = 0; j < TotalSpaceLength; j++)
                    {
                        PL_SaleDescription20 += " ";
                    }
                }
                
                var strQty = SalesEntities[nSalesIndex].Qty + "@";
                var strPrice = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SalesEntities[nSalesIndex].Price, PL_HomeCurrencyCode);
                // The second line right-aligns the price, e.g. "2@" (2 characters) and a
                // 6-character price leave 12 spaces, giving 20 in total.
                var spacesInBetween = 20 - (strQty.Length + strPrice.Length);
                var strMid = strQty;
                for (; spacesInBetween > 0; spacesInBetween--)
                {
                    strMid += " ";
                }
                strMid += strPrice;

                // When quantity and price together exceed 20 characters, no spaces are added and
                // the end of the price is cut off.
                if (strMid.Length > 20)
                    strMid = strMid.Substring(0, 20);

                SerialPort1.PortName = PL_PoleDisplayPort;
                // Each update opens the port, clears the display, writes 40 characters and closes
                // the port again.
                SerialPort1.Open();
                SerialPort1.Write(ClearCharacter);
                SerialPort1.Write(PL_SaleDescription20 + strMid);
                SerialPort1.Close();
            }
            catch (Exception)
            {
                // Any error while building or writing the line falls back to the idle text;
                // PoleDisplayDoIdle has no catch, so a second failure reaches the caller.
                PoleDisplayDoIdle();
            }
        }

        /// <summary>
        /// Method  to Clear lastline to pole display
        /// </summary>
        private void  PoleDisplayDoIdle()
        {
            if (PL_PoleDisplayDisabled)
            {
                return;
            }

            // The two idle lines are separated by Environment.NewLine after the clear character.
            SerialPort1.PortName = PL_PoleDisplayPort;
            SerialPort1.Open();
            SerialPort1.Write(ClearCharacter);
            SerialPort1.Write(PL_PoleDisplayIdleLine1 + Environment.NewLine + PL_PoleDisplayIdleLine2);
            SerialPort1.Close();
        }

        /// <summary>
        /// Returns the discount percentage of cashPrice against sellPrice, e.g. sell 20 and cash 15
        /// give 25. A zero sellPrice throws DivideByZeroException.
        /// </summary>
        private decimal CalculateDiscount(decimal sellPrice,decimal cashPrice)
        {
            var totalAmount100 = new decimal(100);
            return totalAmount100 - (totalAmount100*cashPrice/sellPrice);
        }

        /// <summary>
        /// Method to calculate total Including sub total, grand total, vat total and total discount
        /// </summary>
        private void CalcTotals()
        {
            // Totals are zeroed first so each call rebuilds them from the lines alone.
            SubTotal = 0;
            VATTotal = 0;
            GrandTotalDC = 0;
            GrandTotal = 0;
            try
            {
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Lines with a tax object (when tax is set up) supply both subtotal and tax;
                    // other lines add their Amount with no VAT.
                    if (SalesEntities.ElementAt(i).TaxObject != null && !oTaxCodes.TaxNotSetup)
                    {
                        NorreLio.Palladium.Common.Tax.clTaxLine objTax = (NorreLio.Palladium.Common.Tax.clTaxLine)SalesEntities.ElementAt(i).TaxObject;
                        SubTotal += objTax.ReturnSubTotal();
                        VATTotal += objTax.ReturnTotalTax();
                    }
                    else
                    {
                        SubTotal += Convert.ToDecimal(SalesEntities.ElementAt(i).Amount);
                    }
                }

                GrandTotal = SubTotal + VATTotal;

                if (PL_DiscontinuedCoinsRoundingOn)
                {
                    // Rounds to the nearest coin multiple, e.g. unit 0.05 and total 10.03: 200.6
                    // rounds to 201, giving 10.05. A zero rounding amount throws
                    // DivideByZeroException.
                    GrandTotalDC = (Math.Round(GrandTotal/PL_DiscontinuedCoinsRoundingAmt, 0))*PL_DiscontinuedCoinsRoundingAmt;
                    // For returns or negative totals the result moves back toward zero, e.g.
                    // -10.05 becomes -10.00 for -10.03, so a refund never exceeds the real amount.
                    if (IsReturnVisible || GrandTotal < 0)
                    {
                        if (GrandTotalDC < GrandTotal)
                        {
                            GrandTotalDC += PL_DiscontinuedCoinsRoundingAmt;
                        }
                    }
                    else
                    {
                        // For sales a result rounded up is stepped down one unit, e.g. 10.05
                        // becomes 10.00 for 10.03, so the customer never pays more than the real
                        // total.
                        if (GrandTotalDC > GrandTotal)
                        {
                            GrandTotalDC -= PL_DiscontinuedCoinsRoundingAmt;
                        }
                    }
                    TotalHeaderText = "Total:";
                    // Produces text such as "EUR 1,234.50" from the rounded total, while
                    // SubTotalText shows the unrounded subtotal.
                    TotalText = String.Format("{0} {1:#,##0.00}", CustomerCurrencyCode, GrandTotalDC);
                    SubTotalText = String.Format("{0:#,##0.00}", SubTotal);   
                }
                else
                {
                    TotalHeaderText = "Total:";
                    TotalText = String.Format("{0} {1:#,##0.00}", CustomerCurrencyCode, GrandTotal);
                    SubTotalText = String.Format("{0:#,##0.00}", SubTotal); 
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // On any error the form is cleared, discarding the current sale.
                ClearForm(true);
            }
        }

        /// <summary>
        /// Uses the same tax and coin-rounding rules as CalcTotals for a given list of lines, but
        /// returns the result without touching the on-screen totals.
        /// </summary>
        private decimal CalcTotalsCash(List<SalesEntity> cashSalesEntities)
        {
            decimal iCashSubTotal = 0;
            decimal iVatTotal = 0;
            decimal iCashTotal = 0;
            decimal iCashSaleTotal= 0;
            try
            {
                for (int i = 0; i < cashSalesEntities.Count; i++)
                {
                    if (cashSalesEntities.ElementAt(i).TaxObject != null && !oTaxCodes.TaxNotSetup)
                    {
                        NorreLio.Palladium.Common.Tax.clTaxLine objTax = (NorreLio.Palladium.Common.Tax.clTaxLine)cashSalesEntities.ElementAt(i).TaxObject;
                        iCashSubTotal += objTax.ReturnSubTotal();
                        iVatTotal += objTax.ReturnTotalTax();
                    }
                    else
                    {
                        iCashSubTotal += Convert.ToDecimal(cashSalesEntities.ElementAt(i).Amount);
                    }
                }

                iCashSaleTotal = iCashSubTotal + iVatTotal;

                if (PL_DiscontinuedCoinsRoundingOn)
                {
                    iCashTotal = (Math.Round(iCashSaleTotal/PL_DiscontinuedCoinsRoundingAmt, 0))*PL_DiscontinuedCoinsRoundingAmt;
                    if (IsReturnVisible || iCashSaleTotal < 0)
                    {
                        if (iCashTotal < iCashSaleTotal)
                        {
                            iCashTotal += PL_DiscontinuedCoinsRoundingAmt;
                        }
                    }
                    else
                    {
                        if (iCashTotal > iCashSaleTotal)
                        {
                            iCashTotal -= PL_DiscontinuedCoinsRoundingAmt;
                        }
                    }
                    // Returns the rounded amount when coin rounding is on, otherwise the plain
                    // total.
                    return iCashTotal;
                }
                return iCashSaleTotal;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }

            // Reached only after an error: zero if the failure happened inside the line loop,
            // otherwise the unrounded total.
            return iCashSaleTotal;
        }

        /// <summary>
        /// Method to Check Mandatory Fields Validation
        /// </summary>
        /// <returns></returns>
        private IEnumerable<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            // The iterator runs lazily and only when enumerated; it yields fields with an empty
            // ControlValue whose SelectedFieldDataList slot is not null.
            if (_mandatoryFields != null && _mandatoryFields.Count > 0)
            {
                foreach (var oItem in _mandatoryFields.Where(m => string.IsNullOrEmpty(m.ControlValue)))
                {
                    byte fieldNumber = Convert.ToByte(oItem.ControlName.Replace("Field", string.Empty));
                    if (SelectedFieldDataList[fieldNumber - 1] != null)
                    {
                        // Only Field1 to Field11 receive combo-box choices, taken from the
                        // FieldDataList slot of the same number.
                        if (fieldNumber < 12)
                        {
                            oItem.ControlComboBoxItems = FieldDataList[fieldNumber - 1].ToList();
                        }
                        yield return oItem;
                    }

                }
            }
        }

        #region Menu Button and Screens

                 
        /// <summary>
        /// Method to perform respective action on menu click of POS screen
        /// </summary>
        /// <param name="profileItemEntity"> Menu Button</param>
        /// <param name="isShortcutbar"> On click of Shortcut bar buttons, true</param>
        public void SelectMenuItem(object profileItemEntity, bool isShortcutbar = false)
        {
            if (profileItemEntity != null)
            {
                // Anything that is not a ProfileItemEntity is ignored.
                var oProfileItem = profileItemEntity as ProfileItemEntity;
                if (oProfileItem != null)
                {
                    if (oProfileItem.IsButtonType)
                    {
                        // A button with an ItemID adds a new sale line for that part, selects it,
                        // processes it and refreshes the apply-discount row.
                        if (!string.IsNullOrEmpty(oProfileItem.ItemID))
                        {
                            var oNewSalesEntity = new SalesEntity();
                            oNewSalesEntity.Number = oProfileItem.ItemID.ToString();
                            SalesEntities.Add(oNewSalesEntity);
                            int rowIndex = _SalesEntities.Count - 1;

                            SelectedSalesItem = SalesEntities.ElementAt(rowIndex);
                            GridAfterEdit(1, rowIndex, 0, 0, false, true, false, false, false, false, false, "", false, false);

                            RefreshApplyDiscount();
                        }
                    }
                    else
                    {
                        // A LinkProfileID of 0 means the item does nothing.
                        if (oProfileItem.LinkProfileID != 0)
                        {
                            if (isShortcutbar)
                            {
                                // On the shortcut bar the current screen's id is pushed, and
                                // navigation is skipped when the target is already showing.
                                if (ProfileEntity.ProfileId != oProfileItem.LinkProfileID)
                                {
                                    _openNewScreenList.Add(ProfileEntity.ProfileId);
                                    LoadMenuScreen(oProfileItem.LinkProfileID);
                                }
                            }
                            else
                            {
                                // From the menu, the item's own ProfileID is pushed and navigation
                                // always happens.
                                _openNewScreenList.Add(oProfileItem.ProfileID);
                                LoadMenuScreen(oProfileItem.LinkProfileID);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Method to load menu screen and menu items
        /// </summary>
        /// <param name="profileId"></param>
        public async void LoadMenuScreen(int profileId)
        {
            // Being async void, ProfileEntity changes only after these awaits finish, after the
            // caller has already resumed.
            ProfileEntity = await _posDashboardDB.GetProfile(profileId);
            var menuItems = await _posDashboardDB.GetProfileItems(profileId);
            ProfileItemEntities = new List<ProfileItemEntity>(menuItems);

            if (ProfileEntity != null && ProfileItemEntities != null)
            {
                // A profile without its own FontSize falls back to POSToolBoxFontSize.
                POSScreenItemGridFontSize = ProfileEntity.FontSize != null ? ProfileEntity.FontSize.Value : POSToolBoxFontSize;
                POSScreenItemGridFontFamily = ProfileEntity.FontFamily;
                POSScreenItemGridFontColor = ProfileEntity.FontColor;
                // The event is raised before ScreenName changes, so handlers still see the
                // previous screen name.
                EventLoadMenuScreen?.Invoke();
                ScreenName = ProfileEntity.ScreenName;
            }
        }

        /// <summary>
        /// Method to Load ShortCut Bar
        /// </summary>
        /// <param name="profileId"></param>
        public async void LoadShortCutBar(int profileId)
        {
            // Same loading as LoadMenuScreen but for the shortcut bar, with no font settings and
            // no screen name.
            ShortcutMenuEntity = await _posDashboardDB.GetProfile(profileId);
            var menuItems = await _posDashboardDB.GetProfileItems(profileId);
            ShortcutMenuItemEntities = new List<ProfileItemEntity>(menuItems);

            if (ShortcutMenuEntity != null && ShortcutMenuItemEntities != null)
            {
                EventLoadShortcutMenuScreen?.Invoke();
            }
        }

        /// <summary>
        /// Method to get item image by part name 
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public BitmapImage GetItemImageByPartName(string partNumber)
        {
            // The local thumbnail file wins; the database is queried only when that file does not
            // exist.
            string imfPath = GetInvThumbnaiImgPath(partNumber);
            if (File.Exists(imfPath))
            {
                return ConvertImageToBitMapImage(imfPath);
            }
            
            byte[] imageData = _posDashboardDB.GetItemImageByPartName(partNumber);
            // Returns null when the database gives no bytes or an empty array.
            return ConvertToBitMapImage(imageData);
        }

        /// <summary>
        /// Method to getInvThumbnaiImgPath 
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        private string GetInvThumbnaiImgPath(string partNumber)
        {
            var constSuffix = "_thum.jpg";
            string fileName = partNumber + constSuffix;
            // For part A100, for example, the path is <AppData>\Palladium\InvImg\A100_thum.jpg.
            return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\InvImg\" + fileName;
        }


        /// <summary>
        /// Method to get item description by part name 
        /// </summary>
        /// <param name="partName"></param>
        /// <returns></returns>
        public string GetItemDescriptionByPartName(string partName)
        {
            return _posDashboardDB.GetItemDescriptionByPartName(partName);
        }

        /// <summary>
        ///  convert to Bitmap image
        /// </summary>
        /// <param name="imageData"></param>
        /// <returns></returns>
        public BitmapImage ConvertToBitMapImage(byte[] imageData)
        {
            if (imageData == null || imageData.Length == 0) return null;
            var image = new BitmapImage();
            using (var mem = new MemoryStream(imageData))
            {
                mem.Position = 0;
                image.BeginInit();
                image.CreateOptions = BitmapCreateOptions.PreservePixelFormat;
                // OnLoad decodes the whole image in EndInit, so the MemoryStream can be disposed
                // right after the using block.
                image.CacheOption = BitmapCacheOption.OnLoad;
                image.UriSource = null;
                image.StreamSource = mem;
                image.EndInit();
            }
            // Freezing makes the bitmap read-only so it can be used from other threads and bound
            // without change tracking.
            image.Freeze();
            return image;
        }

        
        #endregion Menu              
    }
}
