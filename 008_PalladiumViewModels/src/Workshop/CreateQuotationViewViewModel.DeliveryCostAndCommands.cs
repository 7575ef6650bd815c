/*
 * Builds the item weight summary, works out delivery costs, sets field and grid edit flags, and
 * runs the remove, issue-work and convert actions for the workshop quotation screen, which is also
 * used for job orders and invoices. Most methods read the document lines in ProcessDocDTEntities
 * and use _transactionType to choose which quantity column counts: Qty for quotations, JobQty for
 * job orders and InvoicedQty for invoices. Dialogs are opened by raising events, and the methods
 * act on what those events return. _deliveryCostList keeps the delivery costs confirmed with OK so
 * later calls can reuse them. Removal runs in two steps: RemoveDocument creates
 * _salesOrderReasonCodeViewModel, and AfterRemoveDocumentClick reads the chosen reason from that
 * same instance.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using DevExpress.Mvvm.Native;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using System.Windows.Forms;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Event Handlers
        /// <summary>
        /// Turns each numbered document line into a weight row and passes the list to the item
        /// weight form. Each row's weight is the line's unit weight times its quantity, rounded to
        /// three decimals. For example, ItemWeight 0.25 with a quantity of -4 gives 0.25 × 4 =
        /// 1.000.
        /// </summary>
        private void OpenItemWeight()
        {
            try
            {
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // A new list is created on each call, so rows from an earlier call are
                    // dropped, and the handler receives this same instance.
                    _lstPartNumbers = new List<ItemWeightListEntity>();
                    // Blank grid rows (no part number) are skipped, so they add no weight.
                    foreach (var item in ProcessDocDTEntities.Where(s => !string.IsNullOrEmpty(s.Number)))
                    {
                        decimal qty;
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quotation:
                                // Math.Abs makes negative quantities add positive weight and
                                // volume rather than reduce the total.
                                qty = Math.Abs(item.Qty);
                                break;
                            case WSTransactionType.JobOrder:
                                qty = Math.Abs(item.JobQty);
                                break;
                            case WSTransactionType.Invoice:
                                qty = Math.Abs(item.InvoicedQty);
                                break;
                            default:
                                qty = Math.Abs(item.Qty);
                                    break;
                        }
                        // When the line has no weight unit, the row shows the line's ordinary Unit
                        // instead.
                        _lstPartNumbers.Add(new ItemWeightListEntity { PartNumber = item.Number, PartDescription = item.Description, Weight = Math.Round(item.ItemWeight * qty, 3), Volumetric = Math.Round(item.VolumetricWeight * qty, 3), Unit = (string.IsNullOrEmpty(item.UnitOfMeasureWeight) ? item.Unit : item.UnitOfMeasureWeight) });
                    }

                    // If no line had a part number, the form is not opened.
                    if (_lstPartNumbers.Count == 0)
                    {
                        return;
                    }

                    // With no subscriber, the list is built but nothing is shown.
                    if (EventOpenItemWeightForm != null)
                    {
                        EventOpenItemWeightForm(_lstPartNumbers);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // The exception is rethrown after the dialog, so the caller still gets it.
                throw;
            }
        }

        /// <summary>
        /// Resets the weight list and the Weight and Volumetric totals, but only when the list has
        /// entries. When the list is null or empty, both totals keep their current values.
        /// </summary>
        private void ClearPartNumbers()
        {
            if (_lstPartNumbers != null && _lstPartNumbers.Count() > 0)
            {
                _lstPartNumbers.Clear();
                Weight = decimal.Zero;
                Volumetric = decimal.Zero;
            }
        }

        /// <summary>
        /// Loads the delivery method names into a new collection. If the query fails, the error
        /// dialog is shown and DeliveryMethodList keeps its previous contents.
        /// </summary>
        public async Task PopulateCustomerDeliveryMethods()
        {
            try
            {
                var deliveryMethodData =await _salesDB.GetCustomerDeliveryMethods();
                DeliveryMethodList = new ObservableCollection<string>(deliveryMethodData);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Works out one delivery charge per rate group for the selected delivery method, lets the
        /// user review the charges in the delivery cost form, and then recalculates the document
        /// totals. It does nothing unless the delivery method is visible and one is selected.
        /// Charges already confirmed with OK in _deliveryCostList are reused as they are, so their
        /// amounts are not recalculated from the current Weight, Volumetric, quantities or
        /// distance.
        /// </summary>
        private async void CalculateDeliveryCost()
        {
            if (IsDeliveryMethodVisible && SelectedDeliveryMethod != null)
            {
                // This holds the rate row seen last, which is how a change of group is detected.
                // The first row always counts as a change, and no entry is added for it provided a
                // new entity's PartNumber is null or empty.
                var delMethodEntityTemp = new DisplayDeliveryMethodRateServicesAndBillingEntity();
                decimal deliveryCost = new decimal();
                var deliveryCostsViewModel = new DeliveryCostsViewModel();

                //Sets Pallet data from Inventory
                IEnumerable<InvEntity> invPalletData = await _salesDB.GetPallet();

                // Sum of line quantities whose part number matches an inventory pallet record
                // flagged IsPallet. These quantities are not made absolute.
                decimal palletItems;
                // Sum of line quantities whose part number matches any returned inventory record,
                // pallet or not. For example, line A qty 2 (pallet), B qty 5 (listed, not pallet)
                // and C qty 1 (not listed) give palletItems 2 and totalOrdersUnits 7.
                decimal totalOrdersUnits;
                switch (_transactionType)
                {
                    case WSTransactionType.Quotation:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);
                        break;
                    case WSTransactionType.JobOrder:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.JobQty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.JobQty);
                        break;
                    case WSTransactionType.Invoice:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.InvoicedQty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.InvoicedQty);
                        break;
                    default:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);
                        break;
                }

                // Distance for this customer and method, used only by Kilometer tiers.
                var distance = await _salesDB.GetDistance(CustomerName, SelectedDeliveryMethod);
                //If _deliveryCostList is filled then this means the user has opened the delivery cost form.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    // Reusing the confirmed list keeps the user's earlier edits and inclusions in
                    // the form.
                    deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>(_deliveryCostList);
                }
                else
                {
                    //Default Data for Delivery Cost Form.
                    try
                    {
                        // Rows that share PartNumber, BillingMethods, MinCharge and TaxCode form
                        // one charge only when they come next to each other. If a group appears
                        // again later in the list, it produces a separate entry.
                        var deliveryMethodRateData = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod));
                        if (deliveryMethodRateData != null)
                        {
                            deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
                            foreach (var item in deliveryMethodRateData)
                            {
                                // If one rate row fails, it is skipped and the remaining rows are
                                // still processed.
                                try
                                {
                                    //Resets the variable used for computation.
                                    if (delMethodEntityTemp.PartNumber != item.PartNumber
                                        || delMethodEntityTemp.BillingMethods != item.BillingMethods
                                        || delMethodEntityTemp.MinCharge != item.MinCharge
                                        || delMethodEntityTemp.TaxCode != item.TaxCode)
                                    {
                                        //Add the delivery cost to the list.
                                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                                        {
                                            // Adds the group that just ended. Its charge is at
                                            // least MinCharge: tiers summing to 30 with MinCharge
                                            // 50 give 50, and a sum of 80 gives 80.
                                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity
                                            {
                                                IsInclude = true,
                                                PartNumber = delMethodEntityTemp.PartNumber,
                                                PartDescription = delMethodEntityTemp.Description,
                                                BillingMethod = delMethodEntityTemp.BillingMethods,
                                                DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge,
                                                TaxCode = delMethodEntityTemp.TaxCode
                                            });
                                        }

                                        // Starts the total for the new group at zero so charges
                                        // from the previous group are not carried over.
                                        deliveryCost = new decimal();
                                    }

                                    //Set the delMethodEntityTemp to the current item being iterated. This will be the base for checking on the next iteration
                                    delMethodEntityTemp = item;

                                    //Compute delivery cost.
                                    switch (delMethodEntityTemp.BillingMethods)
                                    {
                                        // Amount rows add their Amount with no range check, so
                                        // every row of the group counts.
                                        case (int)DeliveryCostBillingMethodEnum.Amount: //Amount.
                                            deliveryCost = deliveryCost + delMethodEntityTemp.Amount;
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.Weight: //Weight.
                                            // A tier counts only when Weight lies within From to
                                            // To, both ends included. Fixed adds Amount, PerUnit
                                            // adds Amount × Weight, and any other rate type adds
                                            // zero. For example, Weight 12 in a 10–20 PerUnit tier
                                            // at 1.5 adds 18. Tiers that share a boundary, such as
                                            // 0–10 and 10–20, both count at exactly 10.
                                            if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost +
                                                    (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                        ? delMethodEntityTemp.Amount
                                                        : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                            ? delMethodEntityTemp.Amount * Weight
                                                            : decimal.Zero);
                                            }
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.Volumetric: //Volumetric.
                                            if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost +
                                                    (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                        ? delMethodEntityTemp.Amount
                                                        : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                            ? delMethodEntityTemp.Amount * Volumetric
                                                            : decimal.Zero);
                                            }
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.WeightOrVolumetric: //Weight or Volumetric, whichever is higher.
                                            // Uses whichever measure is larger, and a tie uses
                                            // Volumetric. For example, Weight 8 and Volumetric 8
                                            // are matched against the tier range as Volumetric 8.
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost = deliveryCost +
                                                        (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                            ? delMethodEntityTemp.Amount
                                                            : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                                ? delMethodEntityTemp.Amount * Volumetric
                                                                : decimal.Zero);
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost = deliveryCost +
                                                        (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                            ? delMethodEntityTemp.Amount
                                                            : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                                ? delMethodEntityTemp.Amount * Weight
                                                                : decimal.Zero);
                                                }
                                            }
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.Quantity: //Quantity.
                                            // Quantity tiers use the units of listed inventory
                                            // parts, pallets included.
                                            if (totalOrdersUnits >= delMethodEntityTemp.From && totalOrdersUnits <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost +
                                                    (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                        ? delMethodEntityTemp.Amount
                                                        : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                            ? delMethodEntityTemp.Amount * totalOrdersUnits
                                                            : decimal.Zero);
                                            }
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.Kilometer: //Kilometer.
                                            // Kilometer tiers use the distance fetched above, with
                                            // the same inclusive range test.
                                            if (distance >= delMethodEntityTemp.From && distance <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost = deliveryCost +
                                                    (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                        ? delMethodEntityTemp.Amount
                                                        : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                            ? delMethodEntityTemp.Amount * distance
                                                            : decimal.Zero);
                                            }
                                            break;
                                        case (int)DeliveryCostBillingMethodEnum.Pallet: //Pallet items.
                                            // A pallet quantity of zero adds nothing, even if a
                                            // tier range starts at zero.
                                            if (palletItems != decimal.Zero)
                                            {
                                                if (palletItems >= delMethodEntityTemp.From && palletItems <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost = deliveryCost +
                                                        (delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.Fixed
                                                            ? delMethodEntityTemp.Amount
                                                            : delMethodEntityTemp.DeliveryRateType == (int)DeliveryRateTypeEnum.PerUnit
                                                                ? delMethodEntityTemp.Amount * palletItems
                                                                : decimal.Zero);
                                                }
                                            }
                                            break;
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                        }

                        //For Adding the last entry.
                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                        {
                            // A group is only added when the next row differs from it, so the last
                            // group is added here after the loop.
                            deliveryCostsViewModel.DeliveryCostList.Add(new DeliveryCostsEntity
                            {
                                IsInclude = true,
                                PartNumber = delMethodEntityTemp.PartNumber,
                                PartDescription = delMethodEntityTemp.Description,
                                BillingMethod = delMethodEntityTemp.BillingMethods,
                                DeliveryCost = deliveryCost > delMethodEntityTemp.MinCharge ? deliveryCost : delMethodEntityTemp.MinCharge,
                                TaxCode = delMethodEntityTemp.TaxCode
                            });
                        }
                    }
                    catch (Exception ex)
                    {
                        // If building the default charges fails, the form is still opened with
                        // whatever charges were added before the failure.
                        ErrorDialog.ShowDialog(ex);

                    }
                }
                
                //Launches the Delivery Cost form.
                try
                {
                    //Sets the Is Enabled Data Editing property of the Delivery Cost View Model.
                    deliveryCostsViewModel.IsEnableData = IsEnabledRecordButton;

                    //Determines if the user clicked Ok, else keep the default delivery cost value.
                    if (EventOpenDeliveryCostForm(deliveryCostsViewModel))
                    {
                        // Only OK saves the charges for later calls. On cancel, _deliveryCostList
                        // stays as it was, so an empty list means the defaults are recalculated
                        // next time.
                        _deliveryCostList = deliveryCostsViewModel.DeliveryCostList.ToList();
                    }
                }
                catch (Exception ex)
                {

                }

                // Totals are recalculated whether the form was confirmed or cancelled.
                CalcTotals();
            }
        }

        /// <summary>
        /// Sets all the grid column edit flags to the same value. IsAllowEditingGridCol is also set
        /// by SetAllFieldsEnableStat, so whichever of the two runs last decides its value.
        /// </summary>
        public void SetAllowEditing(bool isEditing)
        {
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingMarginPercentage = isEditing;
            IsAllowEditingAmount = isEditing;
            IsAllowEditingSerialOrLot = isEditing;
            IsAllowEditingGridCol = isEditing;
        }

        /// <summary>
        /// Enables or disables the header fields and buttons together. IsDeliveryCostReadOnly is
        /// set to true whatever the argument is, so this method never makes the delivery cost
        /// editable.
        /// </summary>
        private void SetAllFieldsEnableStat(bool isEnable)
        {
            try
            {
                IsEnabledSameAsOwner           = isEnable;
                IsEnabledCustomer              = isEnable;
                IsEnabledAdjust                = isEnable;
                IsEnabledJobTemplate           = isEnable;
                IsSalesPersonEnabled           = isEnable;
                IsDepartmentEnabled            = isEnable;
                IsTechnicianEnabled            = isEnable;
                IsTermsEnabled                 = isEnable;
                IsExchangeSpinEditEnabled      = isEnable;
                IsExchangeBtnEnabled           = isEnable;
                IsWeightBtnEnabled             = isEnable;
                IsWeightEnabled                = isEnable;
                IsDeliverMethodEnabled         = isEnable;
                IsVolumetricEnabled            = isEnable;
                IsDeliveryCostReadOnly         = true;
                IsAllowEditingGridCol          = isEnable;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reloads the exchange rate when its button is clicked.
        /// </summary>
        private void ExchangeRateClick()
        {
            LoadExchangeRate();
        }

        /// <summary>
        /// The checks run in order. The document must be posted, invoices are refused, and
        /// quotations and job orders need the WSProcessJobRemove permission. Only then does the
        /// user confirm, and RemoveDocument starts the removal.
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            if (!IsPosted) return;
            if (_transactionType == WSTransactionType.Invoice) return;
            if ((_transactionType == WSTransactionType.JobOrder) && !CommonProperties.PL_oCurrentUser.WSProcessJobRemove) return;
            if ((_transactionType == WSTransactionType.Quotation) && !CommonProperties.PL_oCurrentUser.WSProcessJobRemove) return;

            if ((_transactionType == WSTransactionType.Quotation) || (_transactionType == WSTransactionType.JobOrder))
            {
                // Quotations and job orders show the cancel-order reminder, and answering No stops
                // the removal.
                if (MessageBox.Show(string.Format(SystemVariables.CancelOrderReminder), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
            }
            else
            {
                // Reached only for types other than quotation, job order and invoice, which are
                // not passed to RemoveDocument below.
                if (MessageBox.Show(string.Format(SystemVariables.RemoveDocumentMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
            }

            switch (_transactionType)
            {
                case WSTransactionType.Quotation:
                    RemoveDocument();
                    break;
                case WSTransactionType.JobOrder:
                    RemoveDocument();
                    break;
            }
        }

        /// <summary>
        /// Opens the reason code form for quotations and job orders. Other non-invoice types go
        /// straight to AfterRemoveDocumentClick with no reason.
        /// </summary>
        private void RemoveDocument()
        {
            if (_transactionType == WSTransactionType.Invoice) return;

            try
            {
                // A new view model is created on every call so the reason chosen for an earlier
                // document cannot carry over. AfterRemoveDocumentClick(true) reads the selection
                // from this instance.
                _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();
                if ((_transactionType == WSTransactionType.Quotation) || (_transactionType == WSTransactionType.JobOrder))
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
        /// Removes the document on the server with the user name, reason code, customer and
        /// document number, then clears the form and fetches the next document numbers. Those two
        /// steps run after the catch, so they still happen if the removal throws. If no reason
        /// entity is selected, reading its code throws, the dialog shows the error, and the form is
        /// cleared anyway.
        /// </summary>
        public async void AfterRemoveDocumentClick(bool isSalesOrderReasonCodeFormOpened)
        {
            #region For SO's
            try
            {
                var soReasonCode = string.Empty;
                if (isSalesOrderReasonCodeFormOpened)
                {
                    soReasonCode = _salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode;
                }
                else
                {
                    soReasonCode = string.Empty;
                }
                   
                // The server call needs a flag saying whether the document is a job order, and the
                // flag is false for quotations and all other types.
                var isForJobOrder = false;
                if (_transactionType == WSTransactionType.JobOrder)
                {
                    isForJobOrder = true;
                }

                await _createQuotationDB.RemoveQuotationDocument(CommonProperties.PL_oCurrentUser.UserName, soReasonCode, CustomerName, DocNumber, isForJobOrder);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            // The form is cleared before the next numbers are fetched, so the fresh numbers are
            // not wiped out by the clear.
            await ClearForm(true);
            GetNextDocNumbersWorkshop();
            #endregion
        }

        /// <summary>
        /// Issues stock for the job and updates each line's JobQty from the quantities posted in
        /// the inventory requisition. Before opening the issue form, it warns about lines added
        /// through Adjust that have not been saved yet.
        /// </summary>
        private async void IssueWorkClick()
        {
            try
            {
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // The warning is checked only when there are more numbered lines than
                    // _recordedDocDTDataCount.
                    if (ProcessDocDTEntities.Where(x => x.Number != "").Count() > _recordedDocDTDataCount) //This is to check if the Adjust button is clicked and theres a new line added but not saved.
                    {
                        int count = 0;
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (item.IsNewInAdjust) //This is so that we only check a new record from adjust.
                            {
                                // A new Adjust line counts as unsaved when its part number,
                                // description or location is filled.
                                if (!string.IsNullOrEmpty(item.Number) || !string.IsNullOrEmpty(item.Description) || !string.IsNullOrEmpty(item.Location))
                                {
                                    ++count;
                                }
                            }
                        }

                        // The user is asked only when such lines exist. No cancels, and Yes
                        // carries on with the issue.
                        if (count > 0 && MessageBox.Show(string.Format(SystemVariables.UnsavedComponents), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        {
                            return;
                        }
                    }

                    #region Inventory Work Issue Form
                    var isClickOk = false;
                    // With no subscriber, isClickOk stays false and the method returns without
                    // issuing.
                    if (EventOpenInventoryIssueFormOnIssueWork != null)
                    {
                        isClickOk = EventOpenInventoryIssueFormOnIssueWork();
                    }

                    if (!isClickOk)
                    {
                        return;
                    }

                    var invReqDTEntityData = await _createQuotationDB.GetProcessDocDTDataFromInvReq(DocNumber);
                    var wipCompDtEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(invReqDTEntityData);
                    var dtData = new ObservableCollection<ProcessDocDTEntity>(await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB, DefaultInvLocation));

                    if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                    {
                        foreach (var item in ProcessDocDTEntities)
                        {
                            // Lines with no matching requisition part keep their current JobQty.
                            if (wipCompDtEntities.Any(x=> x.PartNumber == item.Number)) //Check if the physical data has similar part number in issue work data.
                            {
                                // JobQty takes the PostQty of the first matching requisition row.
                                // For example, rows for part X with PostQty 3 and then 5 give
                                // JobQty 3.
                                item.JobQty = wipCompDtEntities.Where(x => x.PartNumber == item.Number).Select(x => x.PostQty).FirstOrDefault();
                            }
                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Clears the form, lets the user pick a source document, and loads it for conversion. Job
        /// orders pick from quotations and invoices pick from job orders. For a quotation, no
        /// picker case matches, so isOkClicked stays false and the form is cleared again.
        /// </summary>
        private async void ConvertDocumentClick()
        {
            try
            {
                await ClearForm(true);

                // The picker is opened with both date limits and two flags (false, true) that are
                // passed straight through to the event handler.
                IsEnabledSIPicker = false;
                var isOkClicked = false;
                if (EventOpenWorkshopDocPickerQuotation != null)
                {
                    switch (_transactionType)
                    {
                        case WSTransactionType.JobOrder:
                            isOkClicked = EventOpenWorkshopDocPickerQuotation(WSTransactionType.Quotation, PickerStartDate, PickerEndDate, false, true);
                            break;
                        case WSTransactionType.Invoice:
                            isOkClicked = EventOpenWorkshopDocPickerQuotation(WSTransactionType.JobOrder, PickerStartDate, PickerEndDate, false, true);
                            break;
                    }

                    // A cancel or an unmatched type leaves the form empty.
                    if (!isOkClicked)
                    {
                        await ClearForm(true);
                        return;
                    }

                    // After OK, the document to convert is taken from DocNumberForNavigate.
                    DocNumber = DocNumberForNavigate;
                    switch (_transactionType)
                    {
                        case WSTransactionType.JobOrder:
                            // IsQuoteToPJB is set and the quote number is kept before the load, so
                            // the load handles the document as a conversion.
                            IsQuoteToPJB = true;
                            _existingQuoteNumber = DocNumber;
                            LoadJobsForConversion();
                            break;
                        case WSTransactionType.Invoice:
                            // IsPJBToIJB is also passed to GetProcessDocDTData in IssueWorkClick,
                            // so it changes how later line reloads are done.
                            IsPJBToIJB = true;
                            _existingJobNumber = DocNumber;
                            LoadJobsForConversion();
                            break;
                    }

                    // Buyout cost is enabled only when the grid has a buyout line and the record
                    // button is enabled. Otherwise only _isBuyoutItemSelected is cleared.
                    if (GridContainsBuyout() && IsEnabledRecordButton)
                    {
                        IsBuyoutCostEnabled = true;
                        _isBuyoutItemSelected = true;
                    }
                    else
                    {
                        _isBuyoutItemSelected = false;
                    }
                    IsEnabledJobTemplate = false;

                    // RowColChange runs last, after the lines and flags above are set.
                    RowColChange();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
