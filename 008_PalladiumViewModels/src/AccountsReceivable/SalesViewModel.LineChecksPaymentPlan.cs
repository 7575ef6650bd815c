/*
 * Validates a sales document's lines and totals, then runs the installment payment plan step and
 * posts the record according to the transaction type. CheckIfValidLineToPost walks every line
 * once, checking it against lookups loaded before the loop: location security, bin security and
 * per-location sale or return activation. It then checks that the document totals balance and that
 * Receipt on Sales Order is allowed for HP terms. LoadPaymentPlan is the next step: for
 * installment terms it opens the payment plan form, writes a finance charge row and shows the zero
 * price warning flagged during validation. ProcessRecord then dispatches to the right save or post
 * routine.
 */
#region Assemblies
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Model;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using DataAccess = Palladium.DataAccess;
using NorreLio.Palladium.Common.Settings;
using System.ComponentModel;
#endregion
namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Returns false and clears _recordTag when a rule fails or the user declines a warning.
        /// Any exception thrown inside, including the InvalidUserOperationException rule failures,
        /// is shown by the catch block at the end rather than passed to the caller.
        /// </summary>
        private async Task<bool> CheckIfValidLineToPost()
        {
            try
            {
                // An empty document is rejected up front, which also guarantees that
                // SalesEntities.FirstOrDefault() further down returns a line.
                if (!SalesEntities.Any())
                {
                    throw new InvalidUserOperationException(ExceptionMessage.InvalidLineMessage);
                }

                int i = 0;
                // Security and location lookups are fetched once before the loop and then filtered
                // in memory for each line.
                List<InvLocSecEntity> locationSecurityList = new List<InvLocSecEntity>(await _salesDB.GetLocationSecurityData());
                List<InvLocEntity> invoiceLocationList = new List<InvLocEntity>(await _salesDB.GetCustomerReturnData());
                List<InvExtEntity> inventorySearchList = new List<InvExtEntity>(await _salesDB.GetInvExtStockData(null, null));
                List<InvLocSecEntity> locationBinSecurityList = new List<InvLocSecEntity>(await _salesDB.GetLocationBinSecurityData());

                decimal totalSubTotal = decimal.Zero;
                decimal totalDeliveryCost = decimal.Zero;
                bool isSPWarning = false;

                for (int counter = 0; counter < SalesEntities.Count; counter++)
                {
                    // Check if BinLocation field is empty. Throw error if TrackBins is True.
                    if ((_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CashSale))
                    {
                        // When bins are allowed, each line except type 5 must carry a bin location
                        // on invoices and cash sales.
                        if (SystemVariables.PL_BinAllow && (SalesEntities[counter].Type != 5 && string.IsNullOrEmpty(SalesEntities[counter].BinLocation)))
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.BinLocationBlank, counter + 1));
                        }
                    }

                    // The bin message above formats counter + 1 directly; from here on the same
                    // one-based number is held in i.
                    i = counter + 1;

                    // Check Sell Unit field if line type is 1 or 11, if empty throw error
                    if (SalesEntities.ElementAt(counter).Type == 1 || (SalesEntities.ElementAt(counter).Type == 11))
                    {
                        // Line types 1 and 11 need both the sell unit and the stock unit filled
                        // in.
                        if (string.IsNullOrEmpty(SalesEntities.ElementAt(counter).Unit))
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.SellUnitBlank, i));
                        }

                        if (string.IsNullOrEmpty(SalesEntities.ElementAt(counter).StockUnit))
                        {
                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.StockUnitBlank, i));
                        }
                    }

                    //Validation Qty field per row if blank.
                    if (SalesEntities.ElementAt(counter).Qty == decimal.Zero && !SalesEntities.ElementAt(counter).IsCancelItemOrder)
                    {
                        // A zero quantity is only allowed on lines flagged IsCancelItemOrder; the
                        // stock quantity below follows the same rule.
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.SellQuantityBlank, i));
                    }

                    if (SalesEntities.ElementAt(counter).StockQty == decimal.Zero && !SalesEntities.ElementAt(counter).IsCancelItemOrder)
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.StockQuantityBlank, i));
                    }

                    // Check if taxcode is empty
                    if (string.IsNullOrEmpty(SalesEntities.ElementAt(counter).TaxCode) && !TaxCodes.TaxNotSetup)
                    {
                        // Tax code is required unless tax is marked as not set up.
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.TaxCodeBlank, i));
                    }

                    if (SalesEntities.ElementAt(counter).IsInventorySerial)
                    {
                        // A serial or lot tracked line counts as unassigned when it has no
                        // UserData or its SerialOrLot text is "Unassigned".
                        if (SalesEntities.ElementAt(counter).UserData == null || SalesEntities.ElementAt(counter).SerialOrLot == "Unassigned")
                        {
                            if (_transactionType != ARSalesType.Order && _transactionType != ARSalesType.Layby)
                            {
                                throw new InvalidUserOperationException(String.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, i));
                            }
                            else
                            {
                                // On orders and lay-bys only lines with a zero or positive
                                // quantity need assigned serials, so a negative quantity line
                                // passes without them.
                                if (SalesEntities.ElementAt(counter).Qty >= decimal.Zero)
                                {
                                    throw new InvalidUserOperationException(String.Format(ExceptionMessage.AssignedSerialLotNumbersBlank, i));
                                }
                            }
                        }
                    }

                    // A zero price does not stop validation here; it only sets the flag that
                    // LoadPaymentPlan later turns into a Yes/No warning.
                    if (SalesEntities.ElementAt(counter).Price == decimal.Zero && !_isShowRecordWarning)
                    {
                        _isShowRecordWarning = true;
                    }

                    if (IsSPLineLevel && string.IsNullOrEmpty(SalesEntities.ElementAt(counter).SalesPerson))
                    {
                        // SalesPersonReq 1 asks once per validation run, and isSPWarning keeps
                        // later blank lines from asking again. A No answer cancels without the
                        // error dialog. SalesPersonReq 2 makes a blank line an error.
                        if (DefaultOptions.SalesPersonReq == 1) //Warning Required
                        {
                            if (!isSPWarning)
                            {
                                if (MessageBox.Show(ExceptionMessage.SalesPersonLineLevelBlankWarning,
                                        Application.ProductName, MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) != DialogResult.Yes)
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                                else
                                {
                                    isSPWarning = true;
                                }
                            }
                        }
                        else if (DefaultOptions.SalesPersonReq == 2) // Mandatory
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.SalesPersonRequired);
                        }
                    }

                    // Enforce location security
                    if (locationSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(counter).Location) > 0 &&
                        locationSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(counter).Location && s.UserName == CommonProperties.PL_oCurrentUser.UserName) == 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHSecurityEnforced, SalesEntities.ElementAt(counter).Location));
                    }

                    // Bin security follows the same rule, applied only to lines with a bin code
                    // and keyed by both location and bin.
                    if (!string.IsNullOrEmpty(SalesEntities.ElementAt(counter).BinCode) &&
                        locationBinSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(counter).Location && s.BinCode == SalesEntities.ElementAt(counter).BinCode) > 0 &&
                        locationBinSecurityList.Count(s => s.LocationName == SalesEntities.ElementAt(counter).Location && s.UserName == CommonProperties.PL_oCurrentUser.UserName && s.BinCode == SalesEntities.ElementAt(counter).BinCode) == 0)
                    {
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHBinSecurityEnforced, SalesEntities.ElementAt(counter).BinCode));
                    }

                    // Validate locations if location is activated for Customer Sale
                    if (!InteropHelper.LocationStuff.ContainsKey(SalesEntities.ElementAt(counter).Location))
                    {
                        // Returns and negative cash sales are checked against the customer-return
                        // flag; all other cases use the customer-sale flag.
                        if (_transactionType == ARSalesType.Return ||
                            (_transactionType == ARSalesType.CashSale && Total < 0))
                        {
                            // FirstOrDefault yields false when the location is missing from the
                            // lookup, so an unknown location is treated as not activated and fails
                            // the check below.
                            InteropHelper.LocationStuff.Add(SalesEntities.ElementAt(counter).Location, (invoiceLocationList.Where(l => l.LocName == SalesEntities.ElementAt(counter).Location).Select(x => x.CustReturn)).FirstOrDefault());
                        }
                        else
                        {
                            InteropHelper.LocationStuff.Add(SalesEntities.ElementAt(counter).Location, (invoiceLocationList.Where(l => l.LocName == SalesEntities.ElementAt(counter).Location).Select(x => x.CustSale)).FirstOrDefault());
                        }
                    }

                    // The cached flag decides whether this location may be used for this kind of
                    // sale.
                    if (!InteropHelper.LocationStuff[SalesEntities.ElementAt(counter).Location])
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.WHFunctionNotActivated, SalesEntities.ElementAt(counter).Location));
                    }

                    if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.Layby)
                    {
                        // SOUnavailable 0 skips the stock check, 1 warns and 2 prohibits. Only
                        // type 1 lines on orders and lay-bys are checked.
                        if (DefaultOptions.SOUnavailable != 0 && SalesEntities.ElementAt(counter).Type == 1)
                        {
                            decimal invoiceQty;
                            try
                            {
                                // Stock is looked up again for this part and location, replacing
                                // the list loaded before the loop.
                                inventorySearchList = new List<InvExtEntity>(await _salesDB.GetInvExtStockData(SalesEntities.ElementAt(counter).Number, SalesEntities.ElementAt(counter).Location));
                                if (inventorySearchList != null)
                                {
                                    var inventoryQty = inventorySearchList.Where(x => x.PartNumber == SalesEntities.ElementAt(counter).Number &&
                                                                                       x.LocName == SalesEntities.ElementAt(counter).Location)
                                                                          .Select(x => x.Avail).FirstOrDefault();
                                    invoiceQty = inventoryQty;
                                }
                                else
                                {
                                    invoiceQty = 0;
                                }

                            }
                            catch
                            {
                                // If the lookup fails, available stock is treated as 0, so any
                                // positive stock quantity then counts as a shortfall.
                                invoiceQty = 0;
                            }

                            //if available is negative minus to it
                            if ((invoiceQty - SalesEntities.ElementAt(counter).StockQty) < 0)
                            {
                                if (DefaultOptions.SOUnavailable == 1) // Warning
                                {
                                    if (MessageBox.Show(String.Format(ExceptionMessage.StockItemUnavailableWarning, SalesEntities.ElementAt(counter).Number, invoiceQty.ToString()),
                                            SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                    {
                                        _recordTag = string.Empty;
                                        return false;
                                    }
                                }
                                else if (DefaultOptions.SOUnavailable == 2) // Prohibit
                                {
                                    // Label used in the prohibition message, switched to "Lay-By"
                                    // for lay-by documents.
                                    string messageInfo = "Sales Order";
                                    if (_transactionType == ARSalesType.Layby)
                                    {
                                        messageInfo = "Lay-By";
                                    }
                                    throw new InvalidUserOperationException(String.Format(ExceptionMessage.StockItemUnavailableError, SalesEntities.ElementAt(counter).Number, messageInfo));
                                }
                            }
                        }
                    }

                    //Set totals for checking
                    if (DiscountPercent > decimal.Zero)
                    {
                        // These sums are only built when a document discount is set. Delivery cost
                        // lines are kept apart from the rest.
                        if (!SalesEntities.ElementAt(counter).IsCostDel)
                            totalSubTotal += SalesEntities.ElementAt(counter).Amount;
                        else
                            totalDeliveryCost += SalesEntities.ElementAt(counter).Amount;
                    }
                }

                if (DiscountPercent > decimal.Zero)
                {
                    // When the summed line amounts differ from SubTotal, the discount is
                    // recomputed from the percentage and rounded to two decimals. Example:
                    // SubTotal 200 and 10 percent give 200 + 20.00 * -1 = 180. Otherwise the
                    // stored Discount is added.
                    if (totalSubTotal != SubTotal)
                        totalSubTotal = SubTotal + Math.Round((SubTotal * (DiscountPercent / 100)), 2) * -1;
                    else
                        totalSubTotal = SubTotal + Discount;

                    // With ESD enabled the stored Discount is always used, overriding the
                    // recomputation above.
                    if (DefaultOptions.IsESDEnabled)
                    {
                        totalSubTotal = SubTotal + Discount;
                    }
                }
                else
                {
                    totalSubTotal = SubTotal;
                }

                //this will catch any imbalance in the Taxes
                var roundCompnents = (totalSubTotal + VAT + DeliveryCost);
                // The header total must equal the discounted subtotal plus VAT plus delivery cost
                // exactly. Example: 180 + 25.20 + 10.00 must equal a Total of 215.20, otherwise
                // posting is refused.
                if (Total != roundCompnents)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DocumentTotalNotBalanced);
                }

                #region validate negative invoice total
                // When invoices are set to create returns, an invoice with a total of zero or less
                // whose first line has a quantity of zero or less is rejected.
                if (_transactionType == ARSalesType.Invoice && SystemVariables.PL_ARCreateReturn == 1)
                {
                    if (Total <= decimal.Zero && SalesEntities.FirstOrDefault().Qty <= decimal.Zero)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CreditNoteLimitMessage);
                    }
                }
                #endregion

                #region HP Receipt on Sales Order

                // For orders and lay-bys on HP terms, receipts on sales orders must be allowed.
                // The dialog answer decides between updating the stored setting and its local
                // copy, or cancelling through the exception.
                if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.Layby)
                {
                    var receiptOnSalesOrder = await _salesDB.GetISTerm(SelectedTerms);
                    if (receiptOnSalesOrder.IsHP && !_defaultSalesPersons.IsAllowReceiptOnSalesOrder)
                    {
                        if (MessageBox.Show(ExceptionMessage.ActivateSettingConfirmation,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question) == DialogResult.No)
                        {
                            // Update System Setup Receipt on Salesorder field to Yes.
                            await _salesDB.UpdateReceiptOnSalesOrder();

                            // Update local variable that Receipt on salesorder was already set to Yes.
                            _defaultSalesPersons.IsAllowReceiptOnSalesOrder = true;
                        }
                        else
                        {
                            throw new InvalidUserOperationException(
                                ExceptionMessage.TransactionCancelledForReceiptProcessing);
                        }
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Rule failures reach here as well as unexpected errors. The grid's new-row state
                // is refreshed before returning false.
                ErrorDialog.ShowDialog(ex);

                ValidateGridAddNewIfNeeded(false, false, false, false);
                _recordTag = string.Empty;
                return false;
            }

            return true;
        }

        /// <summary>
        /// For installment terms this opens the payment plan form and records the finance charge
        /// row, then shows the zero price warning and hands over to ProcessRecord. A false return
        /// means the user cancelled or an error was shown.
        /// </summary>
        private async Task<bool> LoadPaymentPlan()
        {
            // Index of the finance charge line written from the payment plan; -1 means none was
            // written.
            int isFinChrgeRow = -1;

            if (_isISTerm)
            {
                try
                {
                    if (Total == decimal.Zero)
                    {
                        // Before rejecting a zero total, the payment method is reset to the On
                        // Account entry. If no such entry exists this sets it to null.
                        SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithZeroTotal);
                    }
                    else if (Total < 0 && _transactionType != ARSalesType.CashSale)
                    {
                        SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithNegativeTotal);
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                    _recordTag = string.Empty;
                    return false;
                }

                if (_transactionType == ARSalesType.Invoice)
                {
                    try
                    {
                        // When converting, the first installment date comes from the source quote
                        // or sales order. A failed lookup or conversion leaves _dueDate unchanged,
                        // because the catch block is empty.
                        string sDate = await _salesDB.GetFirstInstallmentDate(IsQuoteToInvoice ? _existingQuoteNumber : _existingSoNumber);
                        _dueDate = Convert.ToDateTime(sDate);
                    }
                    catch { }
                }

                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Order
                                                         || _transactionType == ARSalesType.Layby
                                                         || _transactionType == ARSalesType.Quote)
                {
                    // The form is skipped when converting a sales order, quote or DA, so an
                    // existing plan is kept.
                    if (!IsSoToInvoice && !IsQuoteToInvoice && !IsConvertingDA)
                    {
                        try
                        {
                            // Any earlier finance charge line is removed and totals are
                            // recalculated first, so Total passed to the form excludes the old
                            // charge.
                            await RemoveHPFinanceCharge();
                            CalcTotals(true);
                            if (EventOpenPaymentPlanForm != null)
                            {
                                // The form receives the lines as a DataTable. Its COGS column is
                                // filled from SellFromStock.
                                DataTable dtItem = new DataTable();

                                dtItem.Columns.Add("Code",     typeof(string));
                                dtItem.Columns.Add("Description", typeof(string));
                                dtItem.Columns.Add("Quantity",     typeof(int));
                                dtItem.Columns.Add("Unit",    typeof(string));
                                dtItem.Columns.Add("Price",     typeof(decimal));
                                dtItem.Columns.Add("Tax",       typeof(decimal));
                                dtItem.Columns.Add("Amount",    typeof(decimal));
                                dtItem.Columns.Add("Discount",  typeof(decimal));
                                dtItem.Columns.Add("COGS",      typeof(decimal));

                                foreach (SalesEntity item in SalesEntities)
                                {
                                    DataRow dtRow    = dtItem.NewRow();
                                    dtRow["Code"]    = item.Number;
                                    dtRow["Description"] = item.Description;
                                    dtRow["Quantity"]     = item.Qty;
                                    dtRow["Unit"]    = item.Unit;
                                    dtRow["Price"]     = item.Price;
                                    dtRow["Tax"]       = item.Tax;
                                    dtRow["Amount"]    = item.Amount;
                                    dtRow["Discount"]  = item.Discount;
                                    dtRow["COGS"]      = item.SellFromStock;
                                    dtItem.Rows.Add(dtRow);
                                }

                                bool bForHome = false;
                                decimal dExchRate = 1M;

                                // Foreign currency applies only when multicurrency is on and the
                                // customer currency differs from home; otherwise the rate stays 1.
                                if ((SystemVariables.PL_MulticurrencyEnabled) && (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0))
                                {
                                    bForHome = true;
                                    dExchRate = ExchangeValue;
                                }

                                _paymentPlanViewModel = new PaymentPlanViewModel();
                                if(_transactionType == ARSalesType.Quote)
                                    _paymentPlanViewModel.isSalesQuote = true;

                                _paymentPlanViewModel.LoadTheForm(dtItem, _paymentPlanDepositViewModel, Total, bForHome, CustomerCurrencyCode, dExchRate);
                                _paymentPlanViewModel.SetTermParameters(_period, _dateStatCalc);
                                _paymentPlanViewModel.SetCategoryParameters(_defDep, _defIns, _defFinCharge, _installSaleTaxCode);
                                _paymentPlanViewModel.SetReportParameters(CustDesc, ShipDescription, DocNumber, DocumentDate, Reference, CustName, VATNoText, SelectedSalesPerson);
                                // The form is opened through the event handler, and a false result
                                // cancels the record.
                                if (!EventOpenPaymentPlanForm(_paymentPlanViewModel))
                                {
                                    _recordTag = string.Empty;
                                    return false;
                                }
                                
                                // The plan's first installment date, contract value and finance
                                // charge are read back. The charge is written as a line dated with
                                // the session date, and its row index is kept for ProcessRecord.
                                _dueDate    = _paymentPlanViewModel.GetFirstInstallmentDate();
                                ISSaleValue = _paymentPlanViewModel.TotalContractVal();
                                isFinChrgeRow = WriteISFinChrgeEntry(_finChargeService, _paymentPlanViewModel.FinanceCharge(), NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                            }
                        }
                        catch(Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                            return false;
                        }
                        finally
                        {
                            // The plan view model is dropped on every path: success, cancel or
                            // error.
                            _paymentPlanViewModel = null;
                        }
                    }
                }
            }

            // The zero price warning flagged during line validation is shown here, after the
            // payment plan, unless required field checks are skipped.
            if (!_isSkipRequiredFields && _isShowRecordWarning)
            {
                if (MessageBox.Show(ExceptionMessage.ZeroSellingPriceWarning,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    _recordTag = string.Empty;
                    return false;
                }
            }

            // ProcessRecord is async void, so it returns at its first incomplete await. The lines
            // after it can therefore run before posting has finished.
            ProcessRecord(isFinChrgeRow);
            _recordTag = string.Empty;
            InteropHelper.ClearInvSettings();
            IsJobDone = true;
            return true;
        }

        /// <summary>
        /// Chooses the save or post routine for the transaction type. For a failed installment cash
        /// sale it takes the finance charge line back out.
        /// </summary>
        private async void ProcessRecord(int isFinChrgeRow)
        {
            switch (_transactionType)
            {
                case ARSalesType.Return:
                    await ProcessDocument();
                    // Returns marked as repairs also save a sales order after the document is
                    // processed.
                    if (IsRepairChecked)
                    {
                        SaveSO();
                    }
                    break;

                case ARSalesType.Quote:
                    await ProcessDocument();
                    break;

                case ARSalesType.Order:
                case ARSalesType.Layby:
                    // Pick ticket issue and print are only offered when ProcessDocument returns
                    // false and auto issue is on. Printing sits inside this same branch, so it
                    // depends on that condition as well.
                    if (!await ProcessDocument() && SystemVariables.PL_AutoIssuePT)
                    {
                        if (MessageBox.Show(SystemVariables.AutoIssuePickTicketsConfirmation,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) ==
                            DialogResult.Yes)
                        {
                            AutoIssuePT();
                        }

                        if (SystemVariables.PL_AutoPrintPT)
                        {
                            AutoPrintPT();
                        }
                    }
                    break;

                case ARSalesType.CashSale:
                    if (!IsConvertingDA)
                    {
                        await ProcessInvoice();
                    }
                    else
                    {
                        await ProcessInvoiceConvert();
                    }

                    // A posted cash sale is reloaded by its document number.
                    if (IsPosted)
                    {
                        LoadInv(DocNumber);
                    }
                    else if (_isISTerm)
                    {
                        // An unposted installment cash sale has its finance charge line removed,
                        // so retrying does not add a second one.
                        if (isFinChrgeRow >= 0)
                        {
                            SalesEntities.RemoveAt(isFinChrgeRow);
                        }
                        // This early return skips the tax code flag reset and the saving of the
                        // payment method below.
                        return;
                    }
                    break;

                case ARSalesType.Invoice:
                    // Invoices handle the finance charge row themselves through RecordInvoice.
                    await RecordInvoice(isFinChrgeRow);
                    break;

                default:
                    MessageBox.Show(SystemVariables.SalesTransTypeNotDetermined,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    break;
            }

            // Reset the value of _taxCodeChanged
            if (_isTaxCodeChanged)
            {
                _isTaxCodeChanged = false;
            }

            if (_transactionType != ARSalesType.Return)
            {
                // The chosen payment method is stored as the user's default for later documents,
                // except after returns.
                mSysVariables.PL_UserSettings.SalesPayVia = SelectedPayment;
            }
        }
    }
}
