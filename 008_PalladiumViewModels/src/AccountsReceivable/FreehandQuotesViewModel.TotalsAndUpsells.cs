/*
 * Works out a freehand quote's money and shipping totals and runs its grid and dialog actions:
 * line totals, discounts, delivery charges, markup, new grid rows, upsell suggestions,
 * authorisation, document removal and per-line optional fields. CalcTotals sums the lines in
 * FreehandEntites, applies the discount percentage, which can come from the trade-discount matrix,
 * then awaits CalcDeliveryCost. That method reports back through the DelCostVal and DelCostVAT
 * properties before the final Total is set. Dialogs are opened only through the Event* delegates,
 * which return true when the user confirms. Grid edits made by code are followed by GridAfterEdit
 * so the row's usual field-change handling runs.
 */
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.ViewModels.HelperClasses;
using System.Data;
using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Methods

        /// <summary>
        /// Recomputes every total shown on the form from the current lines. Pass isBypassMatrixType
        /// as true to ignore the trade-discount matrix and keep the existing DiscountPercent. Any
        /// exception is shown to the user and the form is then cleared.
        /// </summary>
        private async Task CalcTotals(bool isBypassMatrixType = false)
        {
            decimal subTotal;
            decimal taxTotal;
            decimal discount;
            decimal totalMatrixForDisc;
            decimal totMatrixTax;
            decimal totalCost;
            decimal discountVAT;
            decimal totalAmount;
            decimal Volumetric;
            decimal Weight;
            decimal roundedWeight;
            bool fromMatrix = false;

            subTotal = decimal.Zero;
            taxTotal = decimal.Zero;
            discount = decimal.Zero;
            totalMatrixForDisc = decimal.Zero;
            totMatrixTax = decimal.Zero;
            totalCost = decimal.Zero;
            discountVAT = decimal.Zero;
            totalAmount = decimal.Zero;
            Volumetric = decimal.Zero;
            Weight = decimal.Zero;

            #region Dont Calc Totals Check

            // Callers set this flag to stop recalculation while they change many lines at once;
            // the totals keep their last values.
            if (this._isDontCalcTotals)
            {
                return;
            }

            #endregion

            #region Discount Line

            // While a discount line is being handled, totals are left untouched so a half-built
            // discount row is not summed.
            if (this._isDiscountLine)
            {
                return;
            }

            #endregion

            try
            {
                if (this.FreehandEntites != null)
                {
                    for (int i = 0; i < this.FreehandEntites.Count; i++)
                    {
                        // Discount-tax lines are left out of the money sums, but their quantity
                        // still counts toward weight and volume below.
                        if (!this.FreehandEntites.ElementAt(i).IsDiscountTax)
                        {
                            // When tax is set up and the line has a tax object, the subtotal and
                            // tax come from that object; otherwise only the raw Amount is added
                            // and no tax is collected for the line.
                            if (!TaxCodes.TaxNotSetup && this.FreehandEntites.ElementAt(i).TaxObj != null)
                            {
                                clTaxLine o = (clTaxLine)this.FreehandEntites.ElementAt(i).TaxObj;
                                subTotal += o.ReturnSubTotal();
                                taxTotal += o.ReturnTotalTax();

                                #region Matrix

                                // Only lines whose part number the trade-discount matrix includes
                                // add to the base used for the matrix discount and its VAT.
                                if (this._isMatrixType && !isBypassMatrixType && this._tradeDiscounts.PartNumberIncluded(this.FreehandEntites.ElementAt(i).PartNumber))
                                {
                                    totalMatrixForDisc += o.ReturnSubTotal();
                                    totMatrixTax += o.ReturnTotalTax();
                                }

                                #endregion
                            }
                            else
                            {
                                subTotal += this.FreehandEntites.ElementAt(i).Amount;

                                #region Matrix

                                if (this._isMatrixType && !isBypassMatrixType && this._tradeDiscounts.PartNumberIncluded(this.FreehandEntites.ElementAt(i).PartNumber))
                                {
                                    totalMatrixForDisc += this.FreehandEntites.ElementAt(i).Amount;
                                }

                                #endregion
                            }

                            // These untaxed sums feed only the markup figure at the end; they are
                            // not used for Total.
                            totalAmount += this.FreehandEntites.ElementAt(i).Amount;
                            totalCost += this.FreehandEntites.ElementAt(i).TotalCost;
                        }

                        // Weight and volume are gathered only when processing documents are
                        // switched on, as Qty times the per-unit figure. For example, Qty 3 at
                        // ItemWeight 1.25 adds 3.75.
                        if (this.FreehandEntites.ElementAt(i).Qty != decimal.Zero && this._defaultOptions.ActivateProcessingDoc)
                        {
                            Volumetric += this.FreehandEntites.ElementAt(i).Qty * this.FreehandEntites.ElementAt(i).VolumetricWeight;
                            Weight += this.FreehandEntites.ElementAt(i).Qty * this.FreehandEntites.ElementAt(i).ItemWeight;
                        }
                    }
                }

                #region Get Discount

                // The matrix sets DiscountPercent only for records whose tag differs from
                // SystemVariables.RecordTag. ApplyDiscount picks the base: the matrix-included
                // subtotal, or the whole subtotal.
                if (this._isMatrixType && !isBypassMatrixType && _recordTag != SystemVariables.RecordTag)
                {
                    fromMatrix = this._tradeDiscounts.ApplyDiscount();
                    this.DiscountPercent = fromMatrix ? this._tradeDiscounts.TradeDiscountAllowed(totalMatrixForDisc) : this._tradeDiscounts.TradeDiscountAllowed(subTotal);
                }

                #endregion

                if (this.DiscountPercent > decimal.Zero)
                {
                    #region Matrix Discount 

                    // The matrix discount is taken only on the included lines. For example, 80 of
                    // included lines at 10% gives a discount of -8, and the VAT is cut by the same
                    // share of the included tax only. SubTotal and Discount are set before
                    // subTotal is reduced, so the form shows the gross subtotal next to the
                    // discount.
                    if (this._isMatrixType && !isBypassMatrixType && _recordTag != SystemVariables.RecordTag && fromMatrix)
                    {
                        discount = (Math.Round((totalMatrixForDisc * (DiscountPercent / 100)), 2) * -1);
                        MatrixSubTotal = totalMatrixForDisc;
                        _matrixSubTotalTag = "Remain";
                        SubTotal = subTotal;
                        Discount = discount;
                        subTotal += (Math.Round((totalMatrixForDisc * (DiscountPercent / 100)), 2) * -1);
                        discountVAT = (Math.Round((totMatrixTax * (DiscountPercent / 100)), 2)) * -1;
                    }
                    else
                    {
                        // A full discount takes the exact negative of the subtotal, so no rounding
                        // remainder is left.
                        if (DiscountPercent == 100)
                        {
                            discount = (subTotal * -1);
                        }
                        else
                        {
                            discount = (Math.Round((subTotal * (DiscountPercent / 100)), 2) * -1);
                        }
                        SubTotal = subTotal;
                        Discount = discount;
                        // Worked example: subtotal 200 at 12.5% gives 25, so Discount is -25 and
                        // subTotal becomes 175. With tax of 40, discountVAT is -5.
                        subTotal += (Math.Round((subTotal * (DiscountPercent / 100)), 2) * -1);
                        discountVAT = (Math.Round((taxTotal * (DiscountPercent / 100)), 2)) * -1;
                    }

                    #endregion
                }
                else
                {
                    SubTotal = subTotal;
                    Discount = discount;
                }

                // Credit or return lines can carry negative quantities; the displayed weight and
                // volume are always made positive and rounded to three places.
                if (Weight < 0)
                {
                    Weight = Weight * -1;
                }
                if (Volumetric < 0)
                {
                    Volumetric = Volumetric * -1;
                }
                roundedWeight = Math.Round(Weight, 3);
                this.Weight = roundedWeight;
                this.Volumetric = Math.Round(Volumetric, 3);
                // Discount VAT is negative here, so adding it lowers the tax total.
                taxTotal += discountVAT;
                this._matrixSubTotalTag = string.Empty;

                //Totals
                DiscountVAT = discountVAT;
                // The delivery properties are zeroed first. CalcDeliveryCost writes its result
                // into them only when the lookup returns data, so a failed or skipped lookup
                // leaves delivery at zero.
                this.DelCostVal = this.DelCostVAT = decimal.Zero;
                await CalcDeliveryCost(this.DelCostVal, this.DelCostVAT);
                this.DeliveryCost = this.DelCostVal;
                taxTotal += this.DelCostVAT;
                VAT = taxTotal;
                // taxTotal already holds line tax, discount VAT and delivery VAT. Delivery cost is
                // added once more as the net charge.
                Total = subTotal + DelCostVal + taxTotal;
                TotalCost = totalCost;


                #region Total Markup

                // Markup mode measures profit against cost: amount 150 and cost 100 give 50. With
                // zero cost the markup is shown as 100.
                if (this._isUseMarkup)
                {
                    if (totalCost == decimal.Zero)
                    {
                        TotalMarkup = 100;
                    }
                    else
                    {
                        var mark = (((totalAmount - totalCost) / totalCost) * 100);
                        mark = Math.Round(mark, 2);
                        TotalMarkup = mark;
                    }
                }
                else
                {
                    if (totalAmount == decimal.Zero)
                    {
                        TotalMarkup = decimal.Zero;
                    }
                    else
                    {
                        // Margin mode measures profit against the sale amount: amount 150 and cost
                        // 100 give (1 - 0.6667) × 100 = 33.33. A zero amount gives 0 rather than
                        // dividing by zero.
                        var mark = Math.Round(((1 - (totalCost / totalAmount)) * 100),2);
                        TotalMarkup = mark;
                    }
                }
                #endregion

                #region Discount Percref

                // The discount-percentage field can be edited only when there is a subtotal and
                // the form is not in adjust mode.
                if (SubTotal != decimal.Zero && !IsAdjustEnabled)
                {
                    this.IsDiscountPercEnabled = true;
                }
                else
                {
                    this.IsDiscountPercEnabled = false;
                }

                #endregion
            }
            catch (Exception ex)
            {
                // Clearing the form here throws away all entered lines after any failure in the
                // calculation.
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
            }
        }

        /// <summary>
        /// In adjust mode, changing the delivery method empties the cached per-line delivery costs
        /// so they are not reused for the new method. Errors while clearing are ignored.
        /// </summary>
        private void SelectedDeliveryMethodSelectedIndexChanged()
        {
            #region Adjust

            if (this.IsAdjusting)
            {
                try
                {
                    if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                    {
                        _deliveryCostList.Clear();
                    }
                }
                catch (System.Exception ex)
                {
                }
            }

            #endregion
        }

        /// <summary>
        /// Asks the data layer for the delivery charge and its VAT. The result is stored in the
        /// DelCostVal and DelCostVAT properties, not returned through the parameters, which are
        /// only reset locally.
        /// </summary>
        private async Task CalcDeliveryCost(decimal deliveryCostTotal, decimal deliveryVATTotal)
        {
            deliveryVATTotal = deliveryCostTotal = decimal.Zero;

            // Delivery is priced only when the delivery-method control is shown and a method is
            // chosen; otherwise the properties keep the zeros CalcTotals set.
            if (IsDeliveryMethodVisible && !string.IsNullOrEmpty(SelectedDeliveryMethod))
            {

                // The lookup gets a snapshot of the lines plus the weight and volume already
                // rounded by CalcTotals. It uses the first delivery location, or null when there
                // is no location list.
                CalcDeliveryCostHelperEntity deleCostHelper = new CalcDeliveryCostHelperEntity
                {
                    FreehandEntities = this.FreehandEntites.ToList(),
                    CustName = this.CustName,
                    LocationName =  this.DeliveryLocationList !=null ?  this.DeliveryLocationList[0].LocationName : null,
                    SelectedDeliveryMethod = this.SelectedDeliveryMethod,
                    Volumetric = this.Volumetric,
                    Weight = this.Weight,
                    DeliveryCostList = this._deliveryCostList,
                    CustomerExemptions = this.CustomerExemptions
                };
                DeliveryCostHelperEntity data = null;
                try
                {
                   
                    // A failed lookup shows the error but does not stop CalcTotals; data stays
                    // null and delivery stays zero.
                    data =  await this._freehandQuotesDB.CalcDeliveryCostFreehand(deleCostHelper);
                  
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                if (data != null)
                {
                    DelCostVal = data.DelCostValue;
                    DelCostVAT = data.DelCostVat;
                }

            }
        }


        /// <summary>
        /// Loads the saved delivery-cost lines for the current document and appends them to
        /// _deliveryCostList; existing entries are kept. Being async void, callers cannot await it.
        /// </summary>
        private async void FetchDeliveryCosts()
        {
            var data = await _freehandQuotesDB.FetchDeliveryCosts(this.DocNumber);
            if (data != null)
            {
                foreach (var item in data)
                {
                    // Each fetched line is marked as included, and its tax-inclusive line total
                    // becomes the delivery cost.
                    _deliveryCostList.Add(new DeliveryCostsEntity
                    {
                        IsInclude = true,
                        PartNumber = item.PartNumber,
                        PartDescription = item.PartDesc,
                        DeliveryCost = item.LineTotInc,
                        TaxCode = item.TaxCode,
                        BillingMethod = item.BillingMethod
                    });
                }
            }
        }

        /// <summary>
        /// Recalculates totals, then adds one blank row at the end of the grid when every existing
        /// row is complete. The isDiscountCheck and isItemImport flags are not read in this method.
        /// </summary>
        private void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false)
        {
            try
            {
                this.CalcTotals(isBypassMatrixType);

              

                // The first row missing a part number, a non-zero quantity, a location, or a tax
                // code (needed only when tax is set up) stops the method without adding a row. An
                // empty grid passes straight through and gets its first blank row.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    if (string.IsNullOrEmpty(FreehandEntites.ElementAt(i).PartNumber) || FreehandEntites.ElementAt(i).Qty == decimal.Zero)
                    {
                        return;
                    }

                    if (string.IsNullOrEmpty(FreehandEntites.ElementAt(i).Location))
                    {
                        return;
                    }

                    if (string.IsNullOrEmpty(FreehandEntites.ElementAt(i).TaxCode) && !TaxCodes.TaxNotSetup)
                    {
                        return;
                    }
                }

                // After the row is added, the view is asked to move focus to the new last row.
                FreehandEntites.Add(new FreehandQuotesEntity());
                if (this.EventGridLastrowFocus != null)
                {
                    this.EventGridLastrowFocus();
                }
            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// Offers upsell items for the grid row at index row. The first stage sets
        /// IsUpsellItemEnabled by checking whether any part in the grid has upsells. The second
        /// stage opens the upsell dialog and writes the chosen quantities back into the grid. With
        /// the default row of -1 no row matches, so no dialog opens.
        /// </summary>
        public async void FetchUpsellItems(string partNumber, bool isCheckUpsellExistOnly, int row = -1)
        {
            #region Item Load Validation

            // Re-entry is blocked while upsell items are being loaded. The upsell button is
            // disabled until the check below turns it back on.
            if (_isUpsellItemLoad)
            {
                return;
            }
            IsUpsellItemEnabled = false;

            #endregion
            #region Upsell Exist Check

            // Part numbers are joined with a trailing tilde after each, for example "A1~B2~", and
            // sent as one lookup. A grid with no part numbers returns early, which also skips the
            // dialog.
            if (FreehandEntites.Count > 0)
            {
                var anyPartItem = false; StringBuilder partnumberstring = new StringBuilder();
                foreach (var item in FreehandEntites)
                {
                    if (!String.IsNullOrEmpty(item.PartNumber))
                    {
                        anyPartItem = true;
                        partnumberstring.Append(item.PartNumber); partnumberstring.Append("~");
                    }
                }

                if (!anyPartItem) { return; }

                if ((await _commonAccessDB.GetPartItemNumber(partnumberstring.ToString())) > 0)
                {
                    IsUpsellItemEnabled = true;
                }
            }

            #endregion

            // Callers that only need the button state stop here.
            if (isCheckUpsellExistOnly) { return; }

            #region Grid To list convert - Data Validation

            List<InvItemContainersEntity> ContainerList = new List<InvItemContainersEntity>();

            try
            {
                // Failures while building the suggestion list are swallowed; whatever was added to
                // ContainerList before the failure is still offered.
                var invUpsellList = await _freehandQuotesDB.GetInvUpsellList(partNumber);

                List<UpsellItemEntity> upsellItems = new List<UpsellItemEntity>(invUpsellList);

                // Fetch uptop Location
                List<String> primaryLoc = (new List<String>(await _salesDB.GetLocationDesc())).ToList();

                if ((FreehandEntites != null) && (upsellItems != null))
                {
                    int i = 0;

                    foreach (var item in FreehandEntites)
                    {
                        // Only the requested row builds suggestions, and only if it has a
                        // location. The row gets a new UpsellItemGuid the first time, and each
                        // suggestion carries it so later edits can find the lines it spawned.
                        if (row == i)
                        {
                            foreach (var upsellItem in upsellItems)
                            {
                                if (!String.IsNullOrEmpty(item.Location))
                                {
                                    if (FreehandEntites.ElementAt(row).UpsellItemGuid == null)
                                    {
                                        FreehandEntites.ElementAt(row).UpsellItemGuid = Guid.NewGuid();
                                    }

                                    var invItem = new InvItemContainersEntity();

                                    invItem.ItemNumber = upsellItem.PartNumber;
                                    invItem.LocationDesc = primaryLoc.Contains(item.Location) ? item.Location : "";
                                    invItem.Description = upsellItem.PartDescription;
                                    // Proportionate upsells scale with _quantityUpsell: QtyToUse 2
                                    // with an upsell quantity of 3 gives 6. Otherwise QtyToUse is
                                    // used as is.
                                    if (upsellItem.IsUseProportionateQty)
                                    {
                                        invItem.Quantity = upsellItem.QtyToUse * _quantityUpsell;
                                    }
                                    else
                                    {
                                        invItem.Quantity = upsellItem.QtyToUse;
                                    }
                                    invItem.LocationName = item.Location;
                                    invItem.IdGuid = FreehandEntites.ElementAt(row).UpsellItemGuid;
                                    ContainerList.Add(invItem);
                                }
                            }
                        }

                        i++;
                    }
                }
            }
            catch (Exception ex)
            {
            }

            // Grouping on every field drops exact duplicate suggestions before they reach the
            // dialog.
            var groupedList =
                from x in ContainerList
                group x by new
                {
                    ItemNumber = x.ItemNumber,
                    LocationDesc = x.LocationDesc,
                    Description = x.Description,
                    Quantity = x.Quantity,
                    IdGuid = x.IdGuid,
                    LocationName = x.LocationName
                } into g
                select new InvItemContainersEntity
                {
                    ItemNumber = g.Key.ItemNumber,
                    LocationDesc = g.Key.LocationDesc,
                    Description = g.Key.Description,
                    Quantity = g.Key.Quantity,
                    IdGuid = g.Key.IdGuid,
                    LocationName = g.Key.LocationName
                };

            #endregion

            // The location description is placed in UpsellDescription; it is blank when the row's
            // location is not among the fetched location descriptions.
            InvUpsellItemsViewModel invUpsellItemsViewModel = new InvUpsellItemsViewModel();
            foreach (var item in groupedList)
            {
                invUpsellItemsViewModel.InvUpsellItemsEntities.Add(new InvUpsellEntity
                {
                    PartItemNumber = item.ItemNumber,
                    UpsellDescription = item.LocationDesc,
                    Description = item.Description,
                    QtyToUse = item.Quantity,
                    Guid = item.IdGuid,
                    LocationName = item.LocationName
                });
            }

            #region Upsell Items Modal Open

            try
            {
                if (invUpsellItemsViewModel.InvUpsellItemsEntities != null && invUpsellItemsViewModel.InvUpsellItemsEntities.Count > 0)
                {
                    if (this.EventOpenInventoryUpsellsForm != null)
                    {
                        // The dialog delegate returns true only when the user confirms; otherwise
                        // nothing in the grid changes.
                        if (this.EventOpenInventoryUpsellsForm(invUpsellItemsViewModel))
                        {
                            #region Modal Result

                            // Entries for the same part, location and GUID are merged, and their
                            // quantities are added together.
                            var newGroupedList =

                             from x in invUpsellItemsViewModel.InvUpsellItemsEntities
                             group x by new
                             {
                                 PartItemNumber = x.PartItemNumber,
                                 LocationName = x.LocationName,
                                 Guid = x.Guid
                             } into g
                             select new InvItemContainersEntity
                             {
                                 ItemNumber = g.Key.PartItemNumber,
                                 LocationName = g.Key.LocationName,
                                 Quantity = g.Sum(ct => ct.QtyToUse),
                                 IdGuid = g.Key.Guid
                             };

                            foreach (var upsellItem in newGroupedList)
                            {
                                bool itemExist = false;

                                int x = 0;

                                foreach (var item in this.FreehandEntites)
                                {
                                    // An upsell line already in the grid is matched by part number
                                    // and by the GUID of the row that spawned it. Its quantity is
                                    // replaced even when the new quantity is zero, and
                                    // GridAfterEdit is run for its index.
                                    if ((item.PartNumber == upsellItem.ItemNumber) && item.IsUpsellItem)
                                    {
                                        if (item.UpsellItemGuid == upsellItem.IdGuid)
                                        {
                                            itemExist = true;
                                            item.Qty = upsellItem.Quantity;
                                            GridAfterEdit(FreehandFieldName.Qty.GetDescriptionAttribute(true), x, false);
                                        }
                                    }
                                    x++;
                                }
                                // New lines are added only for positive quantities; zero-quantity
                                // picks are skipped.
                                if (!itemExist)
                                {
                                    if (upsellItem.Quantity > decimal.Zero)
                                    {
                                        // This call makes sure a blank row sits at the end before
                                        // the fill below, which always writes into the last row.
                                        ValidateGridAddNewIfNeeded(false, false, false);

                                        var cnt = FreehandEntites.Count() - 1;

                                        // Part number, location and quantity are set in this
                                        // order, each followed by GridAfterEdit, so each field's
                                        // lookups run before the next value is written. The upsell
                                        // flag and GUID are set afterwards.
                                        FreehandEntites[cnt].PartNumber = upsellItem.ItemNumber;
                                        GridAfterEdit(FreehandFieldName.PartNumber.GetDescriptionAttribute(true), cnt, false);

                                        FreehandEntites[cnt].Location = upsellItem.LocationName;
                                        GridAfterEdit(FreehandFieldName.Location.GetDescriptionAttribute(true), cnt, false);

                                        FreehandEntites[cnt].Qty = upsellItem.Quantity;
                                        GridAfterEdit(FreehandFieldName.Qty.GetDescriptionAttribute(true), cnt, false);

                                        FreehandEntites[cnt].IsUpsellItem = true;

                                        FreehandEntites[cnt].UpsellItemGuid = upsellItem.IdGuid;

                                        // A second call recalculates totals and adds a fresh blank
                                        // row once the new upsell line is complete.
                                        ValidateGridAddNewIfNeeded(false, false, false);
                                    }
                                }
                            }

                            #endregion
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            #endregion
        }

        /// <summary>
        /// Asks the user to authorise and checks the entered password against the selected user's.
        /// With no dialog handler attached it returns true.
        /// </summary>
        public bool Authorization()
        {
            if (EventOpenAuthorization != null)
            {
                // A cancelled dialog returns false. A confirmed one is checked against the
                // selected user's password.
                if (EventOpenAuthorization(_authorizationViewModel))
                {
                    if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                    {
                        MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        _authorizationViewModel.Password = null;
                        // After a wrong password the field is cleared and the dialog opens again.
                        // This repeats until the password matches or the user cancels.
                        return Authorization();
                    }
                }
                else
                {
                    return false;
                }
            }

            return true;
        }

        

        /// <summary>
        /// Removes a posted document after a permission check, a confirmation and a reason code,
        /// then resets the form. Early returns inside the try leave the form as it was.
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            try
            {
                // Documents that are not posted are ignored here.
                if (!this.IsPosted)
                {
                    return;
                }
                else
                {
                    if (!CommonProperties.PL_oCurrentUser.ARSalesQuSystemRemove)
                    {
                        return;
                    }

                    // Anything but Yes in the confirmation box cancels the removal.
                    if (MessageBox.Show(string.Format(SystemVariables.CancelOrderReminder), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return;
                    }

                    string header = string.Empty;
                    // The removal is stored under the reason code picked in the dialog together
                    // with the current user name. If no reason-code handler is attached, no
                    // removal call is made, but the form is still reset below.
                    _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();
                    if (this.EventOpenSalesOrderReasonCodeForm != null)
                    {
                        if (EventOpenSalesOrderReasonCodeForm(_salesOrderReasonCodeViewModel))
                        {
                            header = _salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode;
                            await _freehandQuotesDB.RemoveDocument(CommonProperties.PL_oCurrentUser.UserName, header ,this.DocNumber);
                            
                        }
                        else
                        {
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
            // On an exception the method has already returned, so the file count and form are
            // reset only after the steps above complete without error.
            this.FileCount = 0;
            await this.ClearForm(true);
        }

        /// <summary>
        /// These wrappers raise view events only when a handler is attached, so having no view
        /// attached is a no-op.
        /// </summary>
        public void OpenPriceStockCheck()
        {
            if (this.EventOpenPriceCheck != null)
            {
                this.EventOpenPriceCheck();
            }
        }

        private void OpenFormsSetup()
        {
            if (this.EventOpenFormsSetupForm != null)
            {
                this.EventOpenFormsSetupForm();
            }
        }

        public void CloseForm()
        {
            if (this.EventCloseForm != null)
            {
                this.EventCloseForm();
            }
        }

        /// <summary>
        /// The Task from OptionalFields is not awaited here, so its result is discarded.
        /// </summary>
        private void LineDocumentClick()
        {
            this.OptionalFields();
        }

       

        /// <summary>
        /// Shows the optional-fields dialog for the lines that have part numbers and copies the
        /// edited values back onto the lines. Returns false on cancel or error, and true otherwise.
        /// With isMandatory set, the dialog can be skipped when GoodToGo reports that the fields
        /// are already complete.
        /// </summary>
        public async Task<bool> OptionalFields(bool isMandatory = false)
        {
            #region Data and Exception Check

            try
            {
                bool isValue = false;
                foreach (var item in FreehandEntites)
                {
                    if (!string.IsNullOrEmpty(item.PartNumber))
                    {
                        isValue = true;
                        break;
                    }
                }

                // With no part numbers in the grid there is nothing to edit, so the method reports
                // success.
                if (!isValue)
                {
                    return true;
                }
                #endregion

                OptDocLinesViewModel optDocLinesViewModel = new OptDocLinesViewModel(LoadType.Sales, isMandatory, null);

                #region Grid To list convert - Data Validation
                List<OptDocLinesGridDataFillEntity> optDocLinesDataFill = new List<OptDocLinesGridDataFillEntity>();

                #region Convert Freehand to Optional Fields

                foreach (var item in FreehandEntites)
                {
                    if (!string.IsNullOrEmpty(item.PartNumber))
                    {
                        optDocLinesDataFill.Add(new OptDocLinesGridDataFillEntity
                        {
                            Number = item.PartNumber,
                            Field1 = item.LineField1,
                            Field2 = item.LineField2,
                            Field3 = item.LineField3,
                            Field4 = item.LineField4,
                            Field5 = item.LineField5,
                            Field6 = item.LineField6,
                            Field7 = item.LineField7,
                            Field8 = item.LineField8,
                            Field9 = item.LineField9,
                            Field10 = item.LineField10,
                            Field11 = item.LineField11,
                            Field12 = item.LineField12
                        });
                    }
                }

                #endregion

                bool doSaveCurrentData = false;
                // When IsRecordEnabled is false, edits are written straight to the database after
                // the dialog, and the OK button reads "Save".
                if (!IsRecordEnabled)
                {
                    optDocLinesViewModel.OkButtonText = "Save";
                    doSaveCurrentData = true;
                }

                // A mandatory check that is already satisfied returns true without opening the
                // dialog.
                if (isMandatory && optDocLinesViewModel.GoodToGo())
                {
                    return true;
                }
                bool dialogResult = false;
                if (this.EventOpenOptDocLines != null)
                {
                    // With no dialog handler attached, dialogResult stays false and the method
                    // returns false.
                    dialogResult = this.EventOpenOptDocLines(optDocLinesViewModel, optDocLinesDataFill, isMandatory);
                }

                #endregion

                if (dialogResult)
                {
                    #region Convert Optional to Freehand Fields

                    if (optDocLinesViewModel.DataTableFromGridOptional != null && optDocLinesViewModel.DataTableFromGridOptional.Rows.Count > 0)
                    {

                        // Table row i is written back onto grid line i. Empty values, including
                        // those from DBNull, are stored as string.Empty.
                        DataTable dtLineOptionalsToDb = optDocLinesViewModel.DataTableFromGridOptional.Copy();
                        for (int i = 0; i < dtLineOptionalsToDb.Rows.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Number"].ToString()))
                            {
                                FreehandEntites[i].LineField1 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field1"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field1"].ToString();
                                FreehandEntites[i].LineField2 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field2"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field2"].ToString();
                                FreehandEntites[i].LineField3 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field3"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field3"].ToString();
                                FreehandEntites[i].LineField4 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field4"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field4"].ToString();
                                FreehandEntites[i].LineField5 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field5"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field5"].ToString();
                                FreehandEntites[i].LineField6 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field6"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field6"].ToString();
                                FreehandEntites[i].LineField7 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field7"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field7"].ToString();
                                FreehandEntites[i].LineField8 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field8"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field8"].ToString();
                                FreehandEntites[i].LineField9 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field9"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field9"].ToString();
                                FreehandEntites[i].LineField10 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field10"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field10"].ToString();
                                FreehandEntites[i].LineField11 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field11"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field11"].ToString();
                                FreehandEntites[i].LineField12 = (string.IsNullOrEmpty(dtLineOptionalsToDb.Rows[i]["Field12"].ToString())) ? string.Empty : dtLineOptionalsToDb.Rows[i]["Field12"].ToString();
                            }
                        }

                        #region Optional Save

                        // Each table row is saved with the document number and the LineNo of grid
                        // line i. A database failure is shown and makes the method return false.
                        if (doSaveCurrentData)
                        {
                            try
                            {
                                List<OptDocLinesGridDataFillEntity> optDocLines = new List<OptDocLinesGridDataFillEntity>();
                                for (int i = 0; i < optDocLinesViewModel.DataTableFromGridOptional.Rows.Count; i++)
                                {
                                    optDocLines.Add(new OptDocLinesGridDataFillEntity
                                    {
                                        Field1 = FreehandEntites[i].LineField1,
                                        Field2 = FreehandEntites[i].LineField2,
                                        Field3 = FreehandEntites[i].LineField3,
                                        Field4 = FreehandEntites[i].LineField4,
                                        Field5 = FreehandEntites[i].LineField5,
                                        Field6 = FreehandEntites[i].LineField6,
                                        Field7 = FreehandEntites[i].LineField7,
                                        Field8 = FreehandEntites[i].LineField8,
                                        Field9 = FreehandEntites[i].LineField9,
                                        Field10 = FreehandEntites[i].LineField10,
                                        Field11 = FreehandEntites[i].LineField11,
                                        Field12 = FreehandEntites[i].LineField12,
                                        DocID = DocNumber,
                                        LineNo = FreehandEntites[i].LineNo
                                    });
                                }
                                await _salesDB.OptDocLinesUpdate(optDocLines);
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex, false);
                                return false;
                            }
                        }

                        #endregion

                    }

                    #endregion
                }
                else
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            // Reached after a confirmed dialog, including when the dialog returned no rows to copy
            // back.
            return true;
        }

        #endregion
    }
}
