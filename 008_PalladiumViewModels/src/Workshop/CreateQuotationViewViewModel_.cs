/*
 * Fills the quotation grid from a job template and sets up its lines, then works out how the
 * selected payment method is shown. LoadJobTemplate asks before overwriting a filled grid, loads
 * the template header and its detail lines, and turns each detail into a SalesEntity in
 * ProcessDocDTEntities. For each new line it calls SetGridValuesForJobTemplate, which reads stock
 * data for the part, applies prices, units, cost, serial and weight data, and sets StockQty and
 * OpenQty from the quantity field that matches _transactionType. Both methods read and write
 * shared view-model state such as _invList, _standardCost, _isNewLine, Weight and Volumetric.
 * GetPaymentMethodDetails is separate; it sets the account fields and their visibility for
 * SelectedPayment.
 */
using System.Collections.ObjectModel;
using System.Windows.Forms;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.ViewModels.HelperClasses;
using System.Linq;
using System;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using System.Threading.Tasks;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Rebuilds the grid from the selected job template. As an async void method, callers
        /// cannot await it; exceptions inside the try end in the error dialog instead of reaching
        /// the caller.
        /// </summary>
        private async void LoadJobTemplate()
        {
            try
            {
                // When this flag is set, template selection changes leave the grid as it is.
                if (_isDontGetDataFromJobTemplate)
                {
                    return;
                }

                // The confirm prompt appears only if the grid has a first line with a part number
                // and a template is selected; an empty grid is replaced without asking.
                if (ProcessDocDTEntities != null && this.ProcessDocDTEntities.Count > 0 && !string.IsNullOrEmpty(this.ProcessDocDTEntities[0].Number))
                {
                    if (this.SelectedJobTemplateCode != null)
                    {
                        // Any answer other than Yes cancels the load and keeps the current lines.
                        if (MessageBox.Show(string.Format(ExceptionMessage.GridDataLostMessage, SystemVariables.PL_MessageDisplay),
                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            return;
                        }
                    }
                }

                // If SelectedJobTemplateCode is null, this property access throws and the catch
                // below shows the error dialog.
                JobTemplateEntity jobTemplateEntitiesTask = await _jobTemplateDB.GetJobTemplateFromID(this.SelectedJobTemplateCode.JobTemplateID);
                ObservableCollection<JobTemplateDTEntity> jobTemplateDTEntities =
                new ObservableCollection<JobTemplateDTEntity>(
                    await _jobTemplateDB.GetJobTemplateDTFromID(this.SelectedJobTemplateCode.JobTemplateID));


                if (jobTemplateEntitiesTask != null)
                {
                    // Header notes are copied before the event is raised, so the handler that
                    // fills the rich edit control can read the new Notes.
                    this.Notes = jobTemplateEntitiesTask.Notes;
                    if (EventGetJobInstructionDataFromRichEditControl != null)
                    {
                        EventGetJobInstructionDataFromRichEditControl(true);
                    }

                }
                // Old lines are removed before the template's lines are added, so the template
                // replaces the grid instead of appending to it.
                if (ProcessDocDTEntities != null)
                {
                    this.ProcessDocDTEntities.Clear();
                }
                if (jobTemplateDTEntities != null)
                {
                    // i counts lines in the order they are added and is the row index passed to
                    // CalculateTotals.
                    int i = 0;
                    foreach (var jobTemplateDTEntity in jobTemplateDTEntities)
                    {
                        var salesDT = new SalesEntity();
                        {
                            salesDT.LineNumber = jobTemplateDTEntity.LineNo;
                            salesDT.Number = jobTemplateDTEntity.PartNumber;
                            salesDT.Location = jobTemplateDTEntity.Location;
                            salesDT.Description = jobTemplateDTEntity.PartDesc;
                            salesDT.Unit = jobTemplateDTEntity.Unit;
                            salesDT.Type = jobTemplateDTEntity.ItemType;
                            salesDT.TypeDesc = CommonFunctions.GetItemTypeDiscription(jobTemplateDTEntity.ItemType);
                            salesDT.DiscountPercentage = jobTemplateDTEntity.LineDiscPerc;
                            salesDT.Discount = jobTemplateDTEntity.LineDiscPerc;
                            salesDT.Price = jobTemplateDTEntity.Price;
                            salesDT.Amount = jobTemplateDTEntity.Amount;

                            // To set qty,jobqty & invoiceqty as per the transaction
                            switch (_transactionType)
                            {
                                case WSTransactionType.ReceiveCashTender:
                                    salesDT.Qty = Math.Round(jobTemplateDTEntity.Qty, _decPlaces);
                                    salesDT.JobQty = decimal.Zero;
                                    salesDT.InvoicedQty = decimal.Zero;
                                    break;
                                case WSTransactionType.StartJob:
                                    salesDT.Qty = decimal.Zero;
                                    salesDT.JobQty = Math.Round(jobTemplateDTEntity.Qty, _decPlaces);
                                    salesDT.InvoicedQty = decimal.Zero;
                                    break;
                                case WSTransactionType.JobCompletion:
                                    salesDT.Qty = decimal.Zero;
                                    salesDT.JobQty = decimal.Zero;
                                    salesDT.UsedQty = decimal.Zero;
                                    salesDT.InvoicedQty = Math.Round(jobTemplateDTEntity.Qty, _decPlaces);
                                    break;
                            }


                        }
                        // The line must be in the list before the next call, because
                        // SetGridValuesForJobTemplate reads it by index.
                        this.ProcessDocDTEntities.Add(salesDT);
                        // The template's LineNo is used as the list index, so it has to be a
                        // zero-based position already present in ProcessDocDTEntities. The call is
                        // not awaited, so it runs only up to its first await before
                        // CalculateTotals runs; the rest of the row setup finishes later.
                        SetGridValuesForJobTemplate(jobTemplateDTEntity.LineNo);
                        CalculateTotals(i, jobTemplateDTEntity.PartNumber, false, false, string.Empty, true);
                        i++;
                    }
                }
                // After all lines are added, these calls check the grid for a trailing row, note
                // any buyout lines and refresh the buyout cost button. The load flag is set last.
                ValidateGridAddNewIfNeeded();
                GridContainsBuyout();
                EnableDisableBOCostBtn();
                _isFromLoadJobTemplate = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Fills one grid row from inventory data for its part number: unit, price, cost, serial
        /// flags, weights and stock quantity. It then sets OpenQty and margin. The row's quantities
        /// must already be set, because StockQty and OpenQty are derived from them.
        /// </summary>
        private async void SetGridValuesForJobTemplate(int row)
        {
            var isNewBOIAdded = false;

            string part = this.ProcessDocDTEntities.ElementAt(row).Number;

            // Editing is allowed only for rows that have a part number; a blank row just gets the
            // add-new check and nothing else.
            SetAllowEditing((string.IsNullOrEmpty(part) ? false : true));

            if (string.IsNullOrEmpty(part))
            {
                ValidateGridAddNewIfNeeded();
                return;
            }

            try
            {
                // _standardCost and _invList are shared fields and are overwritten for each row
                // handled here.
                _standardCost = await this._commonAccessDB.GetStandardCost(part);
                _invList = await this._commonAccessDB.GetInventoryData(part, this.RetrieveCustomerSetting.Pricelist, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, this.DefaultInvLocation, CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsModes);
                var salesPrice = new decimal();

                // If the date-based price lookup fails, the error is ignored and salesPrice stays
                // zero. The inventory selling price then remains the line price.
                try
                {
                    decimal pPrice = await GetPricebyDocDate(part, Convert.ToString(this.DocumentDate), this.RetrieveCustomerSetting.Pricelist);
                    salesPrice = pPrice;
                }
                catch
                {

                }

                // A null inventory result means the part was not found; the else branch clears the
                // row and opens item picking with the part text.
                if (_invList != null)
                {
                    _isNewLine = true;
                    // Type 5 always shows the unit "Each"; every other type uses the item's sell
                    // unit.
                    if (_invList.Type == 5)
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Unit = "Each";
                    }
                    else
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Unit = _invList.SellUnit;
                    }

                    this.ProcessDocDTEntities.ElementAt(row).StockUnit = _invList.SellStockUnit;

                    // Every type except 1 sells one stock unit per line unit. Type 11 also marks a
                    // buyout item, increments the buyout counter and sets isNewBOIAdded so
                    // BuyoutCost can run at the end.
                    if (_invList.Type != 1)
                    {
                        this.ProcessDocDTEntities.ElementAt(row).SellFromStock = decimal.One;
                        if (_invList.Type == 11)
                        {
                            this._isBuyoutItemSelected = true;
                            this._buyoutItemSelected++;

                            isNewBOIAdded = true;

                            this.EnableDisableBOCostBtn();
                        }
                    }
                    else
                    {
                        this.ProcessDocDTEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;
                    }

                    // A zero exchange value is replaced with one before prices are used.
                    if (this.ExchangeValue == decimal.Zero)
                    {
                        this.ExchangeValue = decimal.One;
                    }

                    // Price is zero when the item has no selling price, or when it is set to show
                    // zero price and SumAvail is zero or less.
                    if (_invList.Selling != decimal.Zero)
                    {
                        if ((_invList.ShowZeroSellingPrice == true) && (_invList.SumAvail <= 0))
                        {
                            this.ProcessDocDTEntities.ElementAt(row).Price = decimal.Zero;
                            this.ProcessDocDTEntities.ElementAt(row).OrigPrice = decimal.Zero;
                        }
                        else
                        {
                            this.ProcessDocDTEntities.ElementAt(row).Price = _invList.Selling;
                            this.ProcessDocDTEntities.ElementAt(row).OrigPrice = _invList.Selling;
                        }
                    }
                    else
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Price = decimal.Zero;
                        this.ProcessDocDTEntities.ElementAt(row).OrigPrice = decimal.Zero;
                    }

                    // OrigPrice ends as the inventory price, and Price is replaced by the
                    // date-based price when that price is not zero. For example, with Selling
                    // 12.50 and salesPrice 11.00, OrigPrice is 12.50 and Price is 11.00.
                    this.ProcessDocDTEntities.ElementAt(row).OrigPrice = this.ProcessDocDTEntities.ElementAt(row).Price;
                    if (salesPrice != decimal.Zero)
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Price = salesPrice;
                    }
                    this.ProcessDocDTEntities.ElementAt(row).Type = _invList.Type;
                    this.ProcessDocDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(_invList.Type);
                    this.ProcessDocDTEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;
                    this.ProcessDocDTEntities.ElementAt(row).IsDiscountTAX = false;
                    this.ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = this.ProcessDocDTEntities.ElementAt(row).DiscountPercentage;
                    // Serial items are marked "Unassigned" and flagged as serial only at
                    // JobCompletion, or at StartJob when the item also has a serial dimension. In
                    // every other case IsInventorySerial is false.
                    if (_invList.IsSerialType)
                    {
                        if (_transactionType == WSTransactionType.JobCompletion || (_transactionType == WSTransactionType.StartJob && _invList.IsSerialDimension))
                        {
                            this.ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";
                            this.ProcessDocDTEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                        }
                        else
                        {
                            this.ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                        }
                    }
                    else
                    {
                        this.ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                    }

                    // The margin is cleared here and worked out again by GetLineMarginPercentage
                    // after the quantity fields are final.
                    this.ProcessDocDTEntities.ElementAt(row).MarginPercentage = decimal.Zero;
                    // Type 11 lines take the standard cost from the lookup; all other types use
                    // the item's GPCalc value.
                    if (this.ProcessDocDTEntities.ElementAt(row).Type == 11)
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                    }
                    else
                    {
                        this.ProcessDocDTEntities.ElementAt(row).Cost = _invList.GPCalc;
                    }

                    // The salesperson is filled only with line-level salespeople and no
                    // salesperson selected. Rows 2 and up copy the previous row's salesperson;
                    // rows 0 and 1 take SelectedSalesPerson, which is null in this branch.
                    if (_isSPLineLevel)
                    {
                        if (this.SelectedSalesPerson == null)
                        {
                            if (ProcessDocDTEntities.Count > 0 && ((row - 1) > 0))
                            {
                                this.ProcessDocDTEntities.ElementAt(row).SalesPerson = this.ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                                this.ProcessDocDTEntities.ElementAt(row).PreviousSalesperson = this.ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                            }
                            else
                            {
                                this.ProcessDocDTEntities.ElementAt(row).SalesPerson = this.SelectedSalesPerson;
                                this.ProcessDocDTEntities.ElementAt(row).PreviousSalesperson = this.SelectedSalesPerson;
                            }
                        }
                    }

                    this.ProcessDocDTEntities.ElementAt(row).IsVoucherEnabled = _invList.IsVoucherEnabled;
                    this.ProcessDocDTEntities.ElementAt(row).VoucherCode = _invList.VoucherCode;
                    this.ProcessDocDTEntities.ElementAt(row).DimensionProfile = _invList.DimProCode;

                    this.ProcessDocDTEntities.ElementAt(row).SOQty = decimal.Zero;
                    this.ProcessDocDTEntities.ElementAt(row).SOQtyRemain = decimal.Zero;
                    this.ProcessDocDTEntities.ElementAt(row).Extended = _invList.ExtendedDesc;

                    this.ProcessDocDTEntities.ElementAt(row).IsSOToSI = false;
                    this.ProcessDocDTEntities.ElementAt(row).IsSQToSI = false;
                    this.ProcessDocDTEntities.ElementAt(row).SODocNum = string.Empty;
                    this.ProcessDocDTEntities.ElementAt(row).SQDocNum = string.Empty;

                    // Line weights are the item's mass and volumetric weight times SellFromStock.
                    // For example, mass 2 and SellFromStock 0.5 give an ItemWeight of 1.
                    this.ProcessDocDTEntities.ElementAt(row).ItemWeight = Convert.ToDecimal(_invList.Mass * _invList.SellFromStock);
                    this.ProcessDocDTEntities.ElementAt(row).VolumetricWeight = Convert.ToDecimal(_invList.VolumetricWeight * _invList.SellFromStock);
                    this.ProcessDocDTEntities.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;

                    this.ProcessDocDTEntities.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;

                    this.ProcessDocDTEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;

                    // Document totals grow by each row's weight using the absolute SellFromStock.
                    // When processing documents are off, both totals are reset to zero.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = Weight + Convert.ToDecimal(Convert.ToDecimal(_invList.Mass * Math.Abs(_invList.SellFromStock)));
                        Volumetric = Volumetric + Convert.ToDecimal(Convert.ToDecimal(_invList.VolumetricWeight * Math.Abs(_invList.SellFromStock)));
                    }
                    else
                    {
                        var Zero = decimal.Zero;
                        Volumetric = Zero;
                        Weight = Zero;
                    }

                    // For types 1 and 11, StockQty is the active quantity times SellFromStock,
                    // rounded to four places. For example, JobQty 3 and SellFromStock 0.3333 at
                    // StartJob give 0.9999.
                    if (this.ProcessDocDTEntities.ElementAt(row).Type == 1 || this.ProcessDocDTEntities.ElementAt(row).Type == 11)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.ReceiveCashTender:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty =
                                    Math.Round(this.ProcessDocDTEntities.ElementAt(row).Qty * this.ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);

                                break;
                            case WSTransactionType.StartJob:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty =
                                    Math.Round(this.ProcessDocDTEntities.ElementAt(row).JobQty * this.ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                break;
                            case WSTransactionType.JobCompletion:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty =
                                    Math.Round(this.ProcessDocDTEntities.ElementAt(row).InvoicedQty * this.ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                break;
                            default:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty =
                                    Math.Round(this.ProcessDocDTEntities.ElementAt(row).Qty * this.ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                break;
                        }
                    }
                    else if (this.ProcessDocDTEntities.ElementAt(row).Type == 4)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.ReceiveCashTender:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty = this.ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.StartJob:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty = this.ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.JobCompletion:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty = this.ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;
                            default:
                                this.ProcessDocDTEntities.ElementAt(row).StockQty = this.ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        _processDocDTEntities.ElementAt(row).StockQty = decimal.One;
                        _processDocDTEntities.ElementAt(row).Unit = "Each";
                        _processDocDTEntities.ElementAt(row).StockUnit = "Each";
                    }

                    // _isNewLine is true only while this row is being filled, and is cleared once
                    // it is done.
                    _isNewLine = false;
                }
                else
                {
                    // Change system to clear number and isBOI part for wrong inventory code entering
                    ProcessDocDTEntities[row] = new SalesEntity();
                    FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                    AutoSearch = part;
                    PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), AutoSearch);
                }
                // SetDecimal runs for both the found and not-found paths, but not after an
                // exception.
                SetDecimal(row);
            }
            catch (Exception ex)
            {
                // Change system to clear number and isBOI part for wrong inventory code entering
                this.ProcessDocDTEntities[row] = new SalesEntity();
                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // OpenQty copies whichever quantity the transaction type uses, the same choice as in
            // LoadJobTemplate; any other type falls back to Qty.
            switch (_transactionType)
            {
                case WSTransactionType.ReceiveCashTender:
                    this.ProcessDocDTEntities.ElementAt(row).OpenQty = this.ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
                case WSTransactionType.StartJob:
                    this.ProcessDocDTEntities.ElementAt(row).OpenQty = this.ProcessDocDTEntities.ElementAt(row).JobQty;
                    break;
                case WSTransactionType.JobCompletion:
                    this.ProcessDocDTEntities.ElementAt(row).OpenQty = this.ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                    break;
                default:
                    this.ProcessDocDTEntities.ElementAt(row).OpenQty = this.ProcessDocDTEntities.ElementAt(row).Qty;
                    break;
            }
            this.ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);

            // BuyoutCost runs only when this row added a type 11 item and the PL_POSAIBC setting
            // is on.
            if (isNewBOIAdded && SystemVariables.PL_POSAIBC)
            {
                BuyoutCost();
            }
        }

        /// <summary>
        /// Sets whether the selected payment is on account, which GL account number and description
        /// to show, and whether the account and change fields are visible.
        /// </summary>
        public async Task GetPaymentMethodDetails()
        {
            try
            {
                // The on-account flag is reset first, so a failed lookup leaves it false.
                this._isOnAccount = false;

                // While inventory is loading, only the account status is read; the account number
                // and description are left as they are.
                if (!IsLoadingInv)
                {

                    string accountNumber = "0000-0000";
                    string accountDesc = string.Empty;

                    TenderTypesEntity TenderTypesEntityTask = await _commonAccessDB.GetPaymentMethodList(this.SelectedPayment);
                    this.AccountNumber = "0000 - 0000";
                    if (TenderTypesEntityTask != null)
                    {
                        this._isOnAccount = TenderTypesEntityTask.IsAccount;
                        // A GL number that is empty or "0" counts as no account, so the default
                        // number and an empty description are kept.
                        if (!string.IsNullOrEmpty(TenderTypesEntityTask.GLNumber) && TenderTypesEntityTask.GLNumber != "0")
                        {
                            accountNumber = TenderTypesEntityTask.GLNumber;
                            accountDesc = TenderTypesEntityTask.Description;
                        }
                    }

                    AccountSecurity accsec = new AccountSecurity();
                    LinkedAccount linkAcc = new LinkedAccount(mSysVariables.dteSessionDate);

                    // Access is checked against the tender's GL number. Without access, the
                    // account display falls back to "0000-0000".
                    if (await accsec.GLAccountAccess(accountNumber, CommonProperties.PL_oCurrentUser.UserName))
                    {
                        this.AccountNumber = accountNumber;
                        this.AccountDescription = accountDesc;
                    }
                    else
                    {
                        this.AccountNumber = "0000-0000";
                        this.AccountDescription = string.Empty;
                    }
                }
                else
                {
                    // This path reads only the on-account flag for SelectedPayment.
                    this._isOnAccount = await _commonAccessDB.GetAccountStatus(this.SelectedPayment);
                }

                // On-account, split-payment and term sales hide the account number, description
                // and change fields; all other payments show them.
                if (this._isOnAccount || this.SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
                {
                    this.IsAccNumberVisible = false;
                    this.IsAccDescVisible = false;
                    this.IsChangeVisible = false;
                }
                else
                {
                    this.IsAccNumberVisible = true;
                    this.IsAccDescVisible = true;
                    this.IsChangeVisible = true;
                }
            }
            catch (Exception ex)
            {
                // Any failure in the lookups or the access check is shown in the error dialog. By
                // then _isOnAccount has already been reset.
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
