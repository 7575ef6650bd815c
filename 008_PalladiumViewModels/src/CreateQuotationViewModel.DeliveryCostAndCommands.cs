/*
 * Builds delivery cost lines for the current workshop document and handles several toolbar
 * commands: removing a posted document, issuing work, and converting a quote or process job into
 * the next document type. CalculateDeliveryCost reads the document lines, pallet part data, the
 * customer distance and the rate tiers of the selected delivery method. It prices each rate group,
 * shows the result in a form raised through an event, and keeps the edited list only when that
 * form is accepted. Removal runs RemoveFileDocumentClick, then RemoveDocument, which creates the
 * reason-code view model that AfterRemoveDocumentClick later reads. The form is then cleared and
 * the next document numbers are loaded.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Async void, so callers cannot await it, and an exception outside the inner try blocks is
        /// not caught here. Nothing happens unless the delivery method is visible and one is
        /// selected. On completion, totals are recalculated whether or not the cost form was
        /// accepted.
        /// </summary>
        private async void CalculateDeliveryCost()
        {
            if (IsDeliveryMethodVisible
                && SelectedDeliveryMethod != null)
            {
                // Holds the rate row of the group being accumulated. Its PartNumber starts null or
                // empty, so the first change of group in the loop flushes nothing.
                var delMethodEntityTemp = new DisplayDeliveryMethodRateServicesAndBillingEntity();
                // Running cost of the current rate group. It is reset to 0 each time a group is
                // flushed.
                decimal deliveryCost = 0;

                var deliveryCostsViewModel = new DeliveryCostsViewModel();

                //Get the total layer skids, used in the freight cost
                var invPalletData = await _salesDB.GetPallet();

                // palletItems sums quantities of lines whose part is flagged IsPallet in the
                // pallet data. totalOrdersUnits sums quantities of every line whose part appears
                // in the pallet data at all; lines whose part is absent from it add nothing to
                // either total.
                decimal palletItems = 0, totalOrdersUnits = 0;

                // The quantity column depends on the document stage. Quotes and unknown types use
                // Qty, process jobs use JobQty, and weigh-ins use InvoicedQty, so the same lines
                // can give different unit counts at each stage.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);
                        break;
                    case WSTransactionType.ProcessJob:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.JobQty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.JobQty);
                        break;
                                case WSTransactionType.Weighin:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.InvoicedQty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.InvoicedQty);
                        break;
                    default:
                        palletItems = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number && i.IsPallet)).Sum(s => s.Qty);
                        totalOrdersUnits = ProcessDocDTEntities.Where(s => invPalletData.Any(i => i.PartNumber == s.Number)).Sum(s => s.Qty);
                        break;
                }

                // Distance between the customer and the delivery method. It is compared against
                // the tier range and multiplied by the rate only for the KM/Miles billing method.
                var distance = await _salesDB.GetDistance(CustomerName, SelectedDeliveryMethod);

                // Once a cost list has been accepted in the form, later calls show that saved list
                // as it stands and skip rate lookup and pricing entirely.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>(_deliveryCostList);
                }
                else
                {
                    try
                    {
                        // The rows are wrapped in a new List before being iterated.
                        var deliveryMethodRateBilling = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>
                        (await _salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod));

                        if (deliveryMethodRateBilling != null)
                        {
                            deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
                            // Rows are grouped by runs of equal PartNumber, BillingMethods,
                            // MinCharge and TaxCode. Rows of one group must arrive next to each
                            // other; if they do not, the same part can produce more than one cost
                            // line.
                            foreach (var item in deliveryMethodRateBilling)
                            {
                                try
                                {
                                    // A change in any of the four key fields closes the previous
                                    // group. That group is added to the list before the current
                                    // row starts a new one.
                                    if (delMethodEntityTemp.PartNumber != item.PartNumber || delMethodEntityTemp.BillingMethods != item.BillingMethods
                                        || delMethodEntityTemp.MinCharge != item.MinCharge || delMethodEntityTemp.TaxCode != item.TaxCode)
                                    {

                                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                                        {

                                            // A flushed group costs the larger of its accumulated
                                            // cost and its MinCharge. Example: accumulated 40 with
                                            // MinCharge 50 gives 50; accumulated 100 gives 100.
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
                                        deliveryCost = 0;
                                    }
                                    // The current row becomes the group reference, so its From/To
                                    // range, amount and rate type drive the switch below.
                                    delMethodEntityTemp = item;

                                    // Each row is a tier with an inclusive From..To range, and
                                    // only tiers whose range contains the measured value add to
                                    // the cost. FixAmount adds the flat Amount. AmountPerUnit adds
                                    // Amount times the measured value. Any other rate type adds 0.
                                    // Billing methods not listed in the switch add nothing.
                                    switch (delMethodEntityTemp.BillingMethods)
                                    {
                                        // Job charges have no range check, so every row of such a
                                        // group adds its Amount.
                                        case (byte)DeliveryCostBillingMethodEnum.JobCharge:
                                            deliveryCost += delMethodEntityTemp.Amount;
                                            break;
                                        case (byte)DeliveryCostBillingMethodEnum.Weight:
                                            // Example: Weight 200 with tiers 0–100 FixAmount 40
                                            // and 101–500 AmountPerUnit 0.5. Only the second tier
                                            // matches, adding 0.5 × 200 = 100.
                                            if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                    delMethodEntityTemp.Amount
                                                    :
                                                    delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                    delMethodEntityTemp.Amount * Weight
                                                    :
                                                    0;
                                            }
                                            break;
                                        case (byte)DeliveryCostBillingMethodEnum.Volume:
                                            if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                    delMethodEntityTemp.Amount
                                                    :
                                                    delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                    delMethodEntityTemp.Amount * Volumetric
                                                    :
                                                    0;
                                            }
                                            break;
                                        // Bills on whichever of volume and weight is larger. On a
                                        // tie, volume is used. Example: Weight 120 and Volumetric
                                        // 150 check the tiers against 150.
                                        case (byte)DeliveryCostBillingMethodEnum.FixedBasisLargerofVolumeWeight:
                                            if (Volumetric < Weight)
                                            {
                                                if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                        delMethodEntityTemp.Amount
                                                        :
                                                        delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                        delMethodEntityTemp.Amount * Weight
                                                        :
                                                        0;
                                                }
                                            }
                                            else
                                            {
                                                if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                        delMethodEntityTemp.Amount
                                                        :
                                                        delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                        delMethodEntityTemp.Amount * Volumetric
                                                        :
                                                        0;
                                                }
                                            }
                                            break;
                                        case (byte)DeliveryCostBillingMethodEnum.Units:
                                            // Uses totalOrdersUnits, which counts only lines whose
                                            // part exists in the pallet data.
                                            if (totalOrdersUnits >= delMethodEntityTemp.From && totalOrdersUnits <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                    delMethodEntityTemp.Amount
                                                    :
                                                    delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                    delMethodEntityTemp.Amount * totalOrdersUnits
                                                    :
                                                    0;
                                            }
                                            break;
                                        case (byte)DeliveryCostBillingMethodEnum.KMMilesDistance:
                                            if (distance >= delMethodEntityTemp.From && distance <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                    delMethodEntityTemp.Amount
                                                    :
                                                    delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                    delMethodEntityTemp.Amount * distance
                                                    :
                                                    0;
                                            }
                                            break;
                                        case (byte)DeliveryCostBillingMethodEnum.LayerSkids:
                                            // With no pallet items the tiers are not checked at
                                            // all, even one starting at 0. The group's MinCharge
                                            // still applies when it is flushed.
                                            if (palletItems != 0)
                                            {
                                                if (palletItems >= delMethodEntityTemp.From && palletItems <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.FixAmount ?
                                                                delMethodEntityTemp.Amount
                                                                :
                                                                delMethodEntityTemp.DeliveryRateType == (byte)DeliveryRateTypeEnum.AmountPerUnit ?
                                                                delMethodEntityTemp.Amount * palletItems
                                                                :
                                                                0;
                                                }
                                            }
                                            break;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    //Do nothing.
                                }
                            }
                        }

                        // The last group is never followed by a key change inside the loop, so it
                        // is flushed here using the same minimum-charge rule.
                        if (!string.IsNullOrEmpty(delMethodEntityTemp.PartNumber))
                        {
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
                        // A failure fetching rate rows is reported. The form is still opened
                        // afterwards with whatever list was built.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }


                try
                {
                    // The cost form is editable only when the Record button is enabled.
                    deliveryCostsViewModel.IsEnableData = IsEnabledRecordButton;
                    // The event opens the form and returns true when it is accepted. Only then is
                    // the edited list stored for later calls and for the totals.
                    if (EventOpenDeliveryCostForm(deliveryCostsViewModel))
                    {
                        _deliveryCostList = deliveryCostsViewModel.DeliveryCostList.ToList();
                    }
                }
                catch (Exception ex)
                {
                    //Do Nothing
                }


                // Runs on both accept and cancel, so totals always reflect the stored list,
                // whether kept or unchanged.
                CalcTotals(false);
            }

        }

        /// <summary>
        /// Turns the part number, location, quantity and grid column editing flags on or off
        /// together.
        /// </summary>
        public void SetAllowEditing(bool isEditing)
        {
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingGridCol = isEditing;
        }

        /// <summary>
        /// Enables or disables the header, pricing, exchange and weight/volume/delivery inputs
        /// together.
        /// </summary>
        private void SetAllFieldsEnableStat(bool isEnable)
        {
            try
            {
                IsEnabledSameAsCustomer = isEnable;
                IsEnabledCustomer = isEnable;
                IsEnabledOwner = isEnable;
                IsEnabledAdjust = isEnable;
                IsEnabledJobTemplate = isEnable;

                IsSalesPersonEnabled = isEnable;
                IsDepartmentEnabled = isEnable;
                IsTechnicianEnabled = isEnable;
                IsTermsEnabled = isEnable;

                IsExchangeSpinEditEnabled = isEnable;
                IsExchangeBtnEnabled = isEnable;

                IsWeightBtnEnabled = isEnable;
                IsWeightEnabled = isEnable;
                IsDeliverMethodEnabled = isEnable;
                IsVolumetricEnabled = isEnable;

                // The delivery cost field stays read-only regardless of isEnable. It is changed
                // only through the delivery cost form.
                IsDeliveryCostReadOnly = true;

                IsAllowEditingGridCol = isEnable;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void ExchangeRateClick()
        {
            LoadExchangeRate();
        }

        /// <summary>
        /// Only posted documents can be removed, and weigh-ins never can. Both process jobs and
        /// quotes require the current user's WSProcessJobRemove permission. The user then confirms
        /// with the cancel-order wording for quotes and process jobs, or the remove wording
        /// otherwise.
        /// </summary>
        private async void RemoveFileDocumentClick()
        {
            if (!IsPosted) return;

            if (_transactionType == WSTransactionType.Weighin)
                return;

            if (_transactionType == WSTransactionType.ProcessJob
                && !CommonProperties.PL_oCurrentUser.WSProcessJobRemove)
                return;

            if (_transactionType == WSTransactionType.Quote
                && !CommonProperties.PL_oCurrentUser.WSProcessJobRemove)
                return;

            if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.ProcessJob)
            {
                var orderCancel = MessageBox.Show(string.Format(SystemVariables.CancelOrderReminder),
                                        SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (orderCancel != System.Windows.Forms.DialogResult.Yes) return;
            }
            else
            {
                var result = MessageBox.Show(string.Format(SystemVariables.RemoveDocumentMessage),
                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (result != System.Windows.Forms.DialogResult.Yes) return;
            }

            // Only quotes and process jobs reach a removal call. Any other type stops after the
            // confirmation.
            switch (_transactionType)
            {
                case WSTransactionType.Quote:
                    RemoveDocument();
                    break;
                case WSTransactionType.ProcessJob:
                    // A process job that still has stock issued to it cannot be removed. Example:
                    // PostQty 5 and ReturnQty 3 leaves 2 outstanding and blocks removal; PostQty 5
                    // and ReturnQty 5 allows it. A null status result also allows removal.
                    var processJobCheckIssuedQtyStatus = await _createQuotationDB.CheckIssuedQtyStatusForProcessJob(DocNumber);
                    if (processJobCheckIssuedQtyStatus != null && (processJobCheckIssuedQtyStatus.PostQty - processJobCheckIssuedQtyStatus.ReturnQty) > 0)
                    {
                        MessageBox.Show(string.Format(SystemVariables.CanNotRemoveProcessJob),
                           SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }
                    else
                    {
                        RemoveDocument();
                    }
                    break;
            }
        }

        private void RemoveDocument()
        {
            if (_transactionType == WSTransactionType.Weighin) return;

            try
            {
                // A fresh reason-code view model is created on every removal.
                // AfterRemoveDocumentClick(true) reads the selected reason from it, so this method
                // must run before that call.
                _salesOrderReasonCodeViewModel = new SalesOrderReasonCodeViewModel();

                if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.ProcessJob)
                {
                    // For quotes and process jobs the reason-code form is opened through the
                    // event. If no handler is attached, nothing further happens here and the
                    // document is not removed by this method.
                    if (EventOpenSalesOrderReasonCodeForm != null)
                    {
                        EventOpenSalesOrderReasonCodeForm(_salesOrderReasonCodeViewModel);
                    }
                }
                else
                {
                    // Other types skip the reason-code form and remove the document with an empty
                    // reason code.
                    AfterRemoveDocumentClick(false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Public and async void; it completes removal after the reason-code step. When
        /// isSalesOrderReasonCodeFormOpened is true, a reason must have been selected in the view
        /// model created by RemoveDocument.
        /// </summary>
        public async void AfterRemoveDocumentClick(bool isSalesOrderReasonCodeFormOpened)
        {
            try
            {
                var soReasonCode = string.Empty;

                soReasonCode = isSalesOrderReasonCodeFormOpened ? _salesOrderReasonCodeViewModel.SelectedSalesOrderReasonEntity.SOReasonCode : string.Empty;

                var IsProcessJob = false;
                if (_transactionType == WSTransactionType.ProcessJob)
                {
                    IsProcessJob = true;
                }

                // Sends the current user, reason code, customer and document number, with a flag
                // marking process jobs.
                await _createQuotationDB.RemoveQuotationDocument(CommonProperties.PL_oCurrentUser.UserName, soReasonCode, CustomerName, DocNumber, IsProcessJob);

            }
            catch (Exception ex)
            {
                // A removal failure is shown, but execution still continues below.
                ErrorDialog.ShowDialog(ex, false);
            }

            // The form is cleared and the next document numbers are loaded even when the removal
            // call failed.
            await ClearForm(true);
            GetNextDocNumbersWorkshop();
        }

        /// <summary>
        /// Does nothing when the document has no lines. Otherwise the user may be warned about
        /// unsaved components before the issue-work form opens, and the lines then receive issued
        /// quantities afterwards.
        /// </summary>
        private async void IssueWorkClick()
        {
            try
            {
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    //check if new components are added but not yet saved. ask the user if he-she wants to save yet or not
                    //yes will return to rec button or remain in issue work form.

                    if (ProcessDocDTEntities.Where(x => x.Number != "").Count() > _recordedDocDTDataCount)
                    {
                        // Counts lines flagged IsNewInAdjust that have a number, description or
                        // location. Blank new rows do not trigger the warning.
                        int newComponent = 0;
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (item.IsNewInAdjust)
                            {
                                if (!string.IsNullOrEmpty(item.Number) || !string.IsNullOrEmpty(item.Description) || !string.IsNullOrEmpty(item.Location))
                                {
                                    newComponent += 1;
                                }
                            }
                        }

                        //show message box
                        if (newComponent > 0)
                        {
                            // Answering No cancels issuing work. Answering Yes continues to the
                            // issue form without saving.
                            if (MessageBox.Show(string.Format(SystemVariables.UnsavedComponents),
                                      Application.ProductName,
                                      MessageBoxButtons.YesNo,
                                      MessageBoxIcon.Question) == DialogResult.No) return;
                        }
                    }

                    // The issue form is opened through an event that returns true when work is
                    // issued. Without a handler, or on a false result, the method stops here.
                    var issueWork = false;
                    if (EventOpenInventoryIssueFormOnIssueWork != null)
                    {
                        issueWork = EventOpenInventoryIssueFormOnIssueWork();
                    }

                    if (!issueWork) return;

                    // Quantities posted against this job number are read before the document lines
                    // are reloaded.
                    var invReqDocNumbers = await _createQuotationDB.GetProcessDocDTDataFromInvReq(DocNumber);//get calculated qty from invreqdocdt (job no)
                    var wipCompDtEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(invReqDocNumbers);

                    // The line data for this document is reloaded, using the default
                    // inventory-level and price options, the process-job-to-weigh-in flag and the
                    // default inventory location.
                    await _createQuotationDB.GetProcessDocDTData
                                (DocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB, DefaultInvLocation);

                    if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                    {
                        // Each line whose part number appears in the posted data gets JobQty set
                        // to the first matching PostQty. Lines without a match keep their JobQty.
                        // Example: a part posted with PostQty 4 shows JobQty 4.
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (wipCompDtEntities.Any(x => x.PartNumber == item.Number))
                            {
                                item.JobQty = wipCompDtEntities.Where(x => x.PartNumber == item.Number).Select(x => x.PostQty).FirstOrDefault();
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// The form is cleared before the picker opens, so a cancelled conversion leaves an empty
        /// form.
        /// </summary>
        private async void ConvertDocumentClick()
        {
            try
            {
                await ClearForm(true);
                IsEnabledSIPicker = false;
                IsCustFilterLabelVisible = true;

                // Only process jobs and weigh-ins open a picker. Any other type leaves
                // isOpenSuccess false and ends in the clear-and-return branch.
                bool isOpenSuccess = false;
                if (EventOpenWorkshopDocPickerQuotation != null)
                {
                    switch (_transactionType)
                    {
                        case WSTransactionType.ProcessJob:
                            _isConvert = true;
                            // A process job is converted from a quote, so the picker lists quotes.
                            isOpenSuccess = EventOpenWorkshopDocPickerQuotation(WSTransactionType.Quote, PickerStartDate, PickerEndDate, false, true);
                            break;
                        case WSTransactionType.Weighin:
                            _isConvert = true;
                            // A weigh-in is converted from a process job, so the picker lists
                            // process jobs that are ready for issue.
                            isOpenSuccess = EventOpenWorkshopDocPickerQuotation(WSTransactionType.ProcessJobForIssue, PickerStartDate, PickerEndDate, false, true);
                            break;
                    }

                    if (!isOpenSuccess)
                    {
                        await ClearForm(true);
                        return;
                    }
                    else
                    {
                        // After a successful pick, the chosen number comes from
                        // DocNumberForNavigate. Each branch records the source number and a
                        // conversion flag before loading the lines.
                        DocNumber = DocNumberForNavigate;
                        switch (_transactionType)
                        {
                            case WSTransactionType.ProcessJob:
                                IsQuoteToPJB = true;
                                _existingQuoteNumber = DocNumber;
                                LoadJobsForConversion();
                                break;
                            case WSTransactionType.Weighin:
                                IsPJBToIJB = true;
                                _existingJobNumber = DocNumber;
                                LoadJobsForConversion();
                                break;
                        }
                        // Buyout cost editing is enabled only when the loaded lines contain a
                        // buyout item and the Record button is enabled.
                        if (GridContainsBuyout() && IsEnabledRecordButton)
                        {
                            IsBuyoutCostEnabled = true;
                            _isBuyoutItemSelected = true;
                        }
                        else
                        {
                            _isBuyoutItemSelected = false;
                        }

                        // The job template stays disabled after conversion, and row/column state
                        // is refreshed for the newly loaded lines.
                        IsEnabledJobTemplate = false;
                        RowColChange();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
