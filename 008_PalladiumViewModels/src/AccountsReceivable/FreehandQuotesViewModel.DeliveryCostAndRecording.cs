/*
 * Prices delivery for a freehand quote from tiered rate rows, copies lines from earlier sales
 * documents, and runs a quote through the checks that lead to recording it. CalculateDeliveryCost
 * reuses the cached _deliveryCostList or builds a new list from rate rows, shows it in a dialog
 * raised through an event, keeps the edited list when the dialog returns true, and then
 * recalculates totals. The three history methods open a copy dialog, and SaleCommonDataHistory
 * writes the selected lines into the grid. Recording runs FileRecordClick, FileRecord,
 * CheckMandatoryFields, DataValidation and then ProcessDocument. Each step aborts by returning
 * early, and _recordTag is the shared flag that is set at the start and cleared on most aborts.
 */
using System;
using System.Linq;
using System.Data;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using DevExpress.Xpf.Grid;
using Palladium.Common.Shared;
using Palladium.Entities.AccountsReceivable;
using DevExpress.DataProcessing.InMemoryDataProcessor;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        /// <summary>
        /// Declared async void, so callers cannot await it or see its exceptions. It does nothing
        /// when no delivery method is selected.
        /// </summary>
        private async void CalculateDeliveryCost()
        {
            if (this.SelectedDeliveryMethod != null)
            {
                // Holds the previous rate row so that consecutive rows sharing PartNumber,
                // BillingMethods, MinCharge and TaxCode add into one charge. The new placeholder
                // does not trigger a flush as long as its PartNumber is empty.
                DisplayDeliveryMethodRateServicesAndBillingEntity delMethodEntityTemp = new DisplayDeliveryMethodRateServicesAndBillingEntity();
                decimal deliveryCost = 0;
                DeliveryCostsViewModel deliveryCostsViewModel = new DeliveryCostsViewModel();

                IEnumerable<InvEntity> invPalletData = await this._salesDB.GetPallet();
                // Pallet count is the summed Qty of quote lines whose part number matches a
                // GetPallet row flagged IsPallet.
                decimal palletItems = FreehandEntites.Where(s => invPalletData.Any(i => i.PartNumber == s.PartNumber && i.IsPallet == true)).Sum(s => s.Qty);
                // Unit count sums Qty only for lines whose part number appears anywhere in the
                // GetPallet result, whatever its IsPallet flag.
                decimal totalOrdersUnits = FreehandEntites.Where(s => invPalletData.Any(i => i.PartNumber == s.PartNumber)).Sum(s => s.Qty);
                decimal distance = await this._salesDB.GetDistance(CustName, SelectedDeliveryMethod);
                // Once the user has confirmed a list, it is reused here and no rates are
                // recalculated. Later changes to weight, units or distance are therefore not
                // repriced while the cached list is non-empty.
                if (_deliveryCostList != null && _deliveryCostList.Count > 0)
                {
                    deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>(this._deliveryCostList);
                }
                else
                {
                    try
                    {
                        var delMethodEntity = new List<DisplayDeliveryMethodRateServicesAndBillingEntity>(await this._salesDB.GetDeliveryMethodRateBilling(SelectedDeliveryMethod));
                        if (delMethodEntity != null)
                        {
                            deliveryCostsViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
                            foreach (DisplayDeliveryMethodRateServicesAndBillingEntity delMethod in delMethodEntity)
                            {
                                try
                                {
                                    // A change in any of the four key fields closes the current
                                    // group. Groups are only detected between adjacent rows, so
                                    // rows of one group must arrive together, otherwise they
                                    // produce separate entries.
                                    if (delMethodEntityTemp.PartNumber != delMethod.PartNumber || delMethodEntityTemp.BillingMethods != delMethod.BillingMethods || delMethodEntityTemp.MinCharge != delMethod.MinCharge || delMethodEntityTemp.TaxCode != delMethod.TaxCode)
                                    {
                                        // Flushes the finished group, charging at least MinCharge.
                                        // For example, an accumulated 8 with MinCharge 10 is
                                        // charged as 10, and 18 is charged as 18.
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
                                        // Restarts accumulation for the group that begins with the
                                        // current row.
                                        deliveryCost = 0;
                                    }

                                    delMethodEntityTemp = delMethod;

                                    // In every ranged case, From and To are both inclusive.
                                    // DeliveryRateType 2 adds Amount once, type 3 adds Amount
                                    // times the measured value, and any other type adds nothing.
                                    // With tiers 0–5 (type 2, Amount 8) and 5–20 (type 3, Amount
                                    // 1.5), a weight of 12 adds 18, and a weight of exactly 5
                                    // matches both tiers and adds 8 + 7.5.
                                    switch ((DeliveryCostBillingMethodEnum)delMethodEntityTemp.BillingMethods)
                                    {
                                        // A fixed-charge row adds its Amount without any range
                                        // test.
                                        case DeliveryCostBillingMethodEnum.Fix:
                                            deliveryCost += delMethodEntityTemp.Amount;
                                            break;

                                        case DeliveryCostBillingMethodEnum.ByWeight:
                                            if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * Weight) : 0;
                                            }
                                            break;

                                        case DeliveryCostBillingMethodEnum.ByVolumetricWeight:
                                            if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * Volumetric) : 0;
                                            }
                                            break;

                                        // Uses whichever of Volumetric and Weight is larger and
                                        // tests only that value against the tier. A tie goes to
                                        // Volumetric.
                                        case DeliveryCostBillingMethodEnum.MaximumBetweenWeightAndVolumetricWeight:
                                            if (Volumetric >= Weight)
                                            {
                                                if (Volumetric >= delMethodEntityTemp.From && Volumetric <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * Volumetric) : 0;
                                                }
                                            }
                                            else
                                            {
                                                if (Weight >= delMethodEntityTemp.From && Weight <= delMethodEntityTemp.To)
                                                {
                                                    deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * Weight) : 0;
                                                }
                                            }
                                            break;

                                        case DeliveryCostBillingMethodEnum.ByUnits:
                                            if (totalOrdersUnits >= delMethodEntityTemp.From && totalOrdersUnits <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * totalOrdersUnits) : 0;
                                            }
                                            break;

                                        case DeliveryCostBillingMethodEnum.ByDistance:
                                            if (distance >= delMethodEntityTemp.From && distance <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * distance) : 0;
                                            }
                                            break;

                                        case DeliveryCostBillingMethodEnum.ByPallet:
                                            // The extra non-zero test keeps a tier starting at 0
                                            // from charging a quote that has no pallet items.
                                            if (palletItems != 0 && palletItems >= delMethodEntityTemp.From && palletItems <= delMethodEntityTemp.To)
                                            {
                                                deliveryCost += (delMethodEntityTemp.DeliveryRateType == 2) ? delMethodEntityTemp.Amount : (delMethodEntityTemp.DeliveryRateType == 3) ? (delMethodEntityTemp.Amount * palletItems) : 0;
                                            }
                                            break;
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                        }
                        // Flushes the last group, which the change test inside the loop never
                        // closes. With no rate rows the placeholder is still current and nothing
                        // is added.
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

                    }
                }
                try
                {
                    // Passes the record's editable state so the dialog can show the list as
                    // read-only.
                    deliveryCostsViewModel.IsEnableData = IsRecordEnabled;
                    // The edited list is cached only when the handler returns true. Totals are
                    // recalculated below whether or not the dialog was confirmed.
                    if (EventOpenDeliveryCostForm.Invoke(deliveryCostsViewModel))
                    {
                        this._deliveryCostList = deliveryCostsViewModel.DeliveryCostList.ToList();
                    }
                }
                catch (Exception ex)
                {

                }
                await CalcTotals(false);
            }
        }

        /// <summary>
        /// Launches upsell suggestions for the selected row once per row. It does nothing when the
        /// grid holds a single row.
        /// </summary>
        public void RowValidation()
        {
            if (FreehandEntites.Count > 1)
            {
                if (EventGetIndexOfCell != null)
                {
                    // Raised before SelectedRowIndex is read below.
                    EventGetIndexOfCell();
                }
                if (FreehandEntites.ElementAt(SelectedRowIndex).IsUpsellItem && !FreehandEntites.ElementAt(SelectedRowIndex).IsUpsellItemLaunched)
                {
                    // Upsell is suppressed while history lines are being copied and when the
                    // document total is negative.
                    if (!_isCopyNoUpsell && !(Total < 0))
                    {
                        try
                        {
                            FetchUpsellItems(FreehandEntites.ElementAt(SelectedRowIndex).PartNumber, false, -1);
                            // The launched flag is set only after a successful fetch. If the fetch
                            // throws, the flag stays unset and the upsell is tried again on the
                            // next validation.
                            FreehandEntites.ElementAt(SelectedRowIndex).IsUpsellItemLaunched = true;
                        }
                        catch (Exception e)
                        {
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Each history method stores a new copy view model in purchasesViewModel, which
        /// SaleCommonDataHistory reads. Lines are copied only when the dialog handler returns true.
        /// The three methods differ only in the TranType passed.
        /// </summary>
        private void SalesHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                // Searches the current customer's sales invoices within the picker date range.
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesInvoiceFromSalesInvoice, PickerStartDate, PickerEndDate, "", false, false, CustName, "");

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleCommonDataHistory();
                }
            }
        }

        private void SalesOrderHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                // Same as SalesHistory, but searches sales orders.
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.SalesOrderFromSalesOrder, PickerStartDate, PickerEndDate, "", false, false, CustName, "");

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleCommonDataHistory();
                }
            }
        }

        private void FreehandQuoteQuoteHistory()
        {
            if (EventOpenPurchasesCopySO != null)
            {
                // Same as SalesHistory, but searches earlier freehand quotes.
                purchasesViewModel = new PurchasesCopySOViewModel(TranType.FreehandQuoteFromFreehandQuote, PickerStartDate, PickerEndDate, "", false, false, CustName, "");

                if (EventOpenPurchasesCopySO(purchasesViewModel))
                {
                    SaleCommonDataHistory();
                }
            }
        }

        /// <summary>
        /// Copies every line marked IsSelected in purchasesViewModel into consecutive grid rows,
        /// starting at the last row. This is async void, so an exception is reported through
        /// ErrorDialog rather than to the caller.
        /// </summary>
        private async void SaleCommonDataHistory()
        {
            try
            {
                _isDontCalcTotals = false;
                // Blocks the upsell launch in RowValidation while rows are filled. The finally
                // block resets it even on failure.
                _isCopyNoUpsell = true;
                ValidateGridAddNewIfNeeded();
                if (FreehandEntites != null)
                {
                    // Writing starts at the final row, so for example a grid of 3 rows receives
                    // its first copied line at index 2.
                    int rowCount = FreehandEntites.Count - 1;

                    for (int i = 0; i < this.purchasesViewModel.PurchasesCopySOSearchGetEntities.Count; i++)
                    {
                        if (this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).IsSelected)
                        {
                            SelectedFreehandItem = this.FreehandEntites[rowCount];
                            this.FreehandEntites.ElementAt(rowCount).PartNumber = this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber;
                            // The inventory location is preferred, and the source line's location
                            // is used only when the lookup returns null.
                            this.FreehandEntites.ElementAt(rowCount).Location = await FetchInvLocation(this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartNumber, false, "");
                            if (this.FreehandEntites.ElementAt(rowCount).Location == null)
                            {
                                this.FreehandEntites.ElementAt(rowCount).Location = this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Location;
                            }
                            this.FreehandEntites.ElementAt(rowCount).Qty = 1;
                            this.FreehandEntites.ElementAt(rowCount).TaxCode = this._taxCode;
                            // Rows are addressed by index, so a row must exist at rowCount for
                            // every selected line. This call runs once per copied line before
                            // rowCount moves on.
                            ValidateGridAddNewIfNeeded();
                            GridAfterEdit(FreehandFieldName.PartNumber.GetDescriptionAttribute(), rowCount);
                            // Description and quantity from the source line are written after the
                            // part-number edit has been processed, and the quantity edit is then
                            // processed for the row.
                            this.FreehandEntites.ElementAt(rowCount).PartDesc = this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).PartDesc;
                            this.FreehandEntites.ElementAt(rowCount).Qty = this.purchasesViewModel.PurchasesCopySOSearchGetEntities.ElementAt(i).Qty;
                            GridAfterEdit(FreehandFieldName.Qty.GetDescriptionAttribute(), rowCount);
                            rowCount++;
                        }
                    }

                    SetAllowEditing(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                _isCopyNoUpsell = false;
            }
        }

        /// <summary>
        /// Entry point for recording. The finally block clears _recordTag and _isRecordInProgress.
        /// Because FileRecord is async void, that finally block runs as soon as FileRecord reaches
        /// an await that does not complete immediately, not when recording ends.
        /// </summary>
        public void FileRecordClick()
        {
            FocusedGridCell(FreehandEntites.Count + 1, SalesFieldName.Number.GetDescriptionAttribute());
            if (_isRecordInProgress)
            {
                return;
            }
            FocusedGridCell(FreehandEntites.Count, SalesFieldName.Number.GetDescriptionAttribute());
            try
            {
                GetCRMCustomerNote();
                // FileRecord also sets this tag itself on entry.
                _recordTag = SystemVariables.RecordTag;
                FileRecord();
            }
            catch (Exception ex)
            {

            }
            finally
            {
                _isRecordInProgress = false;
                _recordTag = string.Empty;
            }
        }

        /// <summary>
        /// Returns false when the user cancels the mandatory-fields form or OptionalFields fails.
        /// Only the OptionalFields failure clears _recordTag here.
        /// </summary>
        private async Task<bool> CheckMandatoryFields()
        {
            // Materialising the iterator here runs its side effect of loading combo items into
            // each field it yields.
            List<MandatoryFieldsDetail> mandatoryFieldDetail = new List<MandatoryFieldsDetail>(CheckMandatoryFieldsValidation());
            if (mandatoryFieldDetail.Count != 0 && mandatoryFieldDetail != null)
            {
                if (EventOpenMandatoryFieldsForm.Invoke(mandatoryFieldDetail))
                {
                    foreach (var item in mandatoryFieldDetail)
                    {
                        // ControlName must be "Field" followed by a number from 1 upward. For
                        // example, "Field3" becomes 3 and writes slot 2 of SelectedFieldDataList.
                        // A non-numeric remainder makes Convert.ToByte throw.
                        byte fieldIndex = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                        SelectedFieldDataList[fieldIndex - 1] = item.ControlValue;
                    }
                    // The list is changed in place, so the property change is raised explicitly to
                    // refresh bindings.
                    RaisePropertyChanged(() => SelectedFieldDataList); //to refresh
                }
                else
                {
                    // On cancel, any values typed into the form are discarded from every mandatory
                    // field.
                    foreach (var item in this._mandatoryFields)
                    {
                        item.ControlValue = null;
                    }
                    return false;
                }
            }

            if (!await OptionalFields(true))
            {
                _recordTag = string.Empty;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reapplies the quantity edit to every row except the last, recalculates totals, and then
        /// stops if _recordTag has been cleared by then. Otherwise it runs the mandatory-field
        /// checks and, only if they pass, starts DataValidation, which is async void and is not
        /// awaited.
        /// </summary>
        public async void FileRecord()
        {
            _recordTag = SystemVariables.RecordTag;
            // With 4 rows, only indices 0 to 2 are reprocessed.
            int rows = FreehandEntites.Count - 1;
            for (int i = 0; i < rows; i++)
            {
                GridAfterEdit(FreehandFieldName.Qty.GetDescriptionAttribute(), i, true);
            }
            await CalcTotals();
            if (_recordTag == string.Empty)
            {
                return;
            }
            if (!await CheckMandatoryFields())
            {
                return;
            }
            DataValidation();
        }

        /// <summary>
        /// Lazily yields mandatory fields with an empty ControlValue whose slot in
        /// SelectedFieldDataList is not null. It yields nothing when _mandatoryFields is null or
        /// empty.
        /// </summary>
        private IEnumerable<MandatoryFieldsDetail> CheckMandatoryFieldsValidation()
        {
            if ((_mandatoryFields != null) && (_mandatoryFields.Count > 0))
            {
                foreach (var item in _mandatoryFields.Where(m => string.IsNullOrEmpty(m.ControlValue)))
                {
                    byte fieldIndex = Convert.ToByte(item.ControlName.Replace("Field", string.Empty));
                    if (SelectedFieldDataList[fieldIndex - 1] != null)
                    {
                        // Only fields numbered 1 to 11 get combo items loaded from FieldDataList.
                        // Higher-numbered fields are yielded without them.
                        if (fieldIndex < 12)
                        {
                            item.ControlComboBoxItems = FieldDataList[fieldIndex - 1].ToList();
                        }
                        yield return item;
                    }
                }
            }
        }

        /// <summary>
        /// Checks run in order: salesperson, department, hard header rules, date distance, line
        /// rules, and balance. Any failure or declined prompt returns before ProcessDocument.
        /// </summary>
        private async void DataValidation()
        {
            if (this.SelectedSalesPerson == null)
            {
                // _salesPersonRequired 1 asks the user and continues on Yes, 2 blocks, and any
                // other value skips the check.
                if (this._salesPersonRequired == 1)
                {
                    if (MessageBox.Show(ExceptionMessage.SalesPersonBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        return;
                    }
                }
                else if (this._salesPersonRequired == 2)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.SystemAdminDeterminedSalesPersonCannotBeBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
            }
            if (this.SelectedDepartment == null)
            {
                // The department setting works like the salesperson one: the prompt setting
                // continues on Yes and the stop setting blocks.
                if (this._departmentRequired == mEnums.PL_DepartmentReq.DEPARTMENT_REQ_PROMPT)
                {
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.DepartmentBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return;
                    }
                }
                else if (this._departmentRequired == mEnums.PL_DepartmentReq.DEPARTMENT_REQ_STOP)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionMessage.SystemAdminDeterminedDepartmentCannotBeBlank, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
            }
            try
            {
                // Everything thrown inside this try is shown by ErrorDialog, and the tag is then
                // cleared.
                if (string.IsNullOrEmpty(CustDesc) || string.IsNullOrEmpty(ShipDescription))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SelectCustomerAndShipMessage);
                }

                // With multicurrency disabled, an empty currency defaults to the home currency
                // when the list contains it, otherwise to null. It throws only when the currency
                // list itself is null.
                if (string.IsNullOrEmpty(SelectedCurrencyCode) && SystemVariables.PL_MulticurrencyEnabled == false)
                {
                    if (this.AllCurrencyCode != null)
                    {
                        this.SelectedCurrencyCode = this.AllCurrencyCode.Contains(SystemVariables.PL_HomeCurrencyCode) ? SystemVariables.PL_HomeCurrencyCode : null;
                    }
                    else
                    {
                        throw new Exception(ExceptionMessage.SelectCurrencyType);
                    }
                }

                if (string.IsNullOrEmpty(DocNumber))
                {
                    throw new Exception(ExceptionMessage.CannotProcessWithoutDocNumber);
                }

                // Rejects a subtotal and total with opposite signs. A zero on either side passes.
                if (SubTotal < 0 && Total > 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeSubtotalMessage);
                }
                else if (SubTotal > 0 && Total < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.NagativeTotalMessage);
                }

                if (SystemVariables.PL_DepartmentsEnabled && SelectedDepartment == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DepartmentSelectionRequired);
                }

                if (SelectedTermsCombo == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTermRequired);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                _recordTag = string.Empty;
                return;
            }

            // Asks for confirmation when the document date is more than 7 days after the session
            // date. With a session date of the 10th, the 17th passes and the 18th prompts.
            if (DocumentDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(7))
            {
                if (MessageBox.Show(ExceptionMessage.TransactionDateBeyondSessionDate, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }
            // Applies the same 7-day confirmation to dates before the session date.
            if (DocumentDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(-7))
            {
                if (MessageBox.Show(ExceptionMessage.TransactionDateBeforeSessionDate, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return;
                }
            }

            try
            {
                bool isRowFilled = false;

                // Walks backwards so that removing a row does not shift the indices still to be
                // visited. All rows without a part number are dropped, and isRowFilled notes
                // whether any remain.
                for (int i = FreehandEntites.Count - 1; i >= 0; i--)
                {
                    var rowEntity = FreehandEntites.ElementAt(i);
                    if (!string.IsNullOrEmpty(rowEntity.PartNumber))
                    {
                        isRowFilled = true;
                    }
                    else
                    {
                        this.FreehandEntites.Remove(rowEntity);
                    }
                }

                if (!isRowFilled)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }
                // count is the 1-based line number used in error messages. Blank rows are removed
                // first, so it refers to the remaining lines.
                int count = 1;
                decimal actualAmount = 0;
                decimal actualAmtOfDelCost = 0;
                bool _isSPLineBlankWarningAlreadyShow = false;

                foreach (var line in FreehandEntites)
                {
                    if (line.Qty == 0)
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.GridQuantityBlank, count));
                    }
                    if (string.IsNullOrEmpty(line.TaxCode) && !TaxCodes.TaxNotSetup)
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.TaxCodeBlank, count));
                    }

                    // With line-level salespersons, setting 1 prompts once per document, tracked
                    // by the local flag, and setting 2 throws on the first line without one.
                    if (_isSPLineLevel)
                    {
                        string _salesName = string.Empty;
                        if (!string.IsNullOrEmpty(line.SalesName))
                        {
                            _salesName = line.SalesName;
                        }
                        if (string.IsNullOrEmpty(_salesName))
                        {
                            if (this._salesPersonRequired == 1)
                            {
                                if (!_isSPLineBlankWarningAlreadyShow)
                                {
                                    if (MessageBox.Show(ExceptionMessage.SalesPersonLineLevelBlankWarning, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                                    {
                                        this._recordTag = string.Empty;
                                        return;
                                    }
                                    else
                                    {
                                        _isSPLineBlankWarningAlreadyShow = true;
                                    }
                                }
                            }
                            else if (this._salesPersonRequired == 2)
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.SalesPersonRequired);
                            }
                        }
                    }

                    // When a discount applies, non-delivery line amounts are summed to compare
                    // with SubTotal. The delivery-line sum is collected separately.
                    if (DiscountPercent > 0)
                    {
                        if (!line.IsDelCost)
                        {
                            actualAmount += line.Amount;
                        }
                        else
                        {
                            actualAmtOfDelCost += line.Amount;
                        }
                    }
                    count++;
                }
                if (DiscountPercent > 0)
                {
                    // If the line sum differs from SubTotal, the discount is recomputed from the
                    // percentage. For example, SubTotal 200 at 5% gives 200 − 10.00 = 190.
                    // Otherwise Discount is added to SubTotal as stored.
                    if (actualAmount != SubTotal)
                    {
                        actualAmount = SubTotal + (Math.Round(SubTotal * (DiscountPercent / 100), 2)) * -1;
                    }
                    else
                    {
                        actualAmount = SubTotal + Discount;
                    }
                }
                else
                {
                    actualAmount = SubTotal;
                }
                // Exact decimal equality is required, so any rounding difference between Total and
                // the rebuilt sum blocks recording.
                if (Total != actualAmount + VAT + DeliveryCost)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTotalNotBalanced);
                }
                if (FreehandEntites.Count == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.TransactionCancledMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // Blank rows were removed above, so the grid's entry row is restored before
                // returning to editing.
                ValidateGridAddNewIfNeeded();
                _recordTag = string.Empty;
                return;
            }
            // Reached only when every check passed. The tag is cleared once processing returns.
            ProcessDocument();
            _recordTag = string.Empty;
        }
    }
}
