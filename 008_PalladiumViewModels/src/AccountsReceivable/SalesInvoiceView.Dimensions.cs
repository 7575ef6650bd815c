/*
 * Part of the sales invoice view model that handles per-line dimension entry, contract and
 * trade-discount loading, sending the document to an external ERP web service, recalculating
 * document totals, checking customer delivery details for a courier integration, and authorising a
 * salesperson change. LoadDimensions records the grid row in _rowLoadDimensions and raises an
 * event to open a picker, and AfterSalesDimensionsOpen must follow it to read the picker's table
 * back into DimensionsList and the row's quantity. ERPSendInvoiceData reassigns the TaxCodes
 * member that CalcTotalsForConvert reads. CalcTotalsForConvert writes the underscore fields for
 * subtotal, discount, VAT, weight and total. Most methods catch exceptions and show them through
 * ErrorDialog instead of passing them on, while CalcTotalsForConvert shows and rethrows.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel
    {
        #region Dimensions
        /// <summary>
        /// Prepares the dimension picker for one grid row and raises EventOpenSalesDimensionsForm,
        /// but does not apply the result. The row index is kept in _rowLoadDimensions so that
        /// AfterSalesDimensionsOpen, which reads it later, works on the same line. Because the
        /// method is async void, any exception after an await is caught and shown here and never
        /// reaches the caller.
        /// </summary>
        private async void LoadDimensions(int row)
        {
            try
            {
                // Stored before any check, so a later failure or early return still leaves
                // _rowLoadDimensions pointing at this row.
                _rowLoadDimensions = row;

                // A profile code equal to string.Empty stops here, and the catch below shows the
                // user-facing message.
                if (SalesEntities.ElementAt(row).DimensionProfile == string.Empty) throw new InvalidUserOperationException(string.Format(ExceptionMessage.DimensionProfileNotSetUp));

                // When the lookup for this item number returns false, the method stops quietly
                // with no message and no form.
                if (!await _salesDB.GetDimProSales(SalesEntities.ElementAt(row).Number)) return;

                // A new picker is made on each call. AfterSalesDimensionsOpen later reads
                // TotalQuantity and the data table from this shared field.
                _salesDimensionsPickerVM = new SalesDimensionsPickerViewModel(false, false);
                _salesDimensionsPickerVM.DimProCode = SalesEntities.ElementAt(row).DimensionProfile;
                _salesDimensionsPickerVM.Price = SalesEntities.ElementAt(row).Price;
                var dimGUID = SalesEntities.ElementAt(row).DimensionGUID;
                // Finds the set already captured for this line by matching its DimensionGUID; null
                // means the picker starts empty.
                _salesDimensionsPickerVM.DimensionsObject = DimensionsList.FirstOrDefault(x => x.DocGUID == SalesEntities.ElementAt(row).DimensionGUID);

                if (_salesDimensionsPickerVM.DimensionsObject != null)
                {
                    var dimensions = await _salesDB.GetDimProLinesForLoadDimensions(SalesEntities.ElementAt(row).DimensionProfile);
                    // Compares the count returned for the profile with the number of visible
                    // stored items on LineNo 1, and treats a mismatch as a changed profile. For
                    // example, a returned 4 against 3 visible stored items raises the question.
                    if (dimensions != _salesDimensionsPickerVM.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible == true).Count)
                    {
                        DialogResult result = MessageBox.Show(string.Format(ExceptionMessage.DimensionProfileChanged, SystemVariables.PL_MessageDisplay), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                        // Answering No abandons the edit and leaves the stored set untouched.
                        if (result != DialogResult.Yes)
                            return;
                        // Answering Yes discards the set from the picker only. The form opens
                        // empty, while DimensionsList keeps the old entries until
                        // AfterSalesDimensionsOpen removes them.
                        _salesDimensionsPickerVM.DimensionsObject = null;
                    }
                }

                // Nothing opens when no handler is subscribed.
                if (EventOpenSalesDimensionsForm != null)
                    EventOpenSalesDimensionsForm(_salesDimensionsPickerVM);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Applies the picker result to the row saved by LoadDimensions. It replaces that line's
        /// entries in DimensionsList, sets its quantity from the picker total, and reruns the
        /// grid's quantity edit handling. It reads the row and picker fields that LoadDimensions
        /// sets, so it must run after that call.
        /// </summary>
        public void AfterSalesDimensionsOpen()
        {
            try
            {
                // FindAll collects the matches into a separate list first, so removing from
                // DimensionsList inside the loop is allowed. Every entry with the line's GUID is
                // removed, duplicates included.
                foreach (var dim in DimensionsList.FindAll(x => x.DocGUID == SalesEntities.ElementAt(_rowLoadDimensions).DimensionGUID).ToArray())
                    DimensionsList.Remove(dim);

                // Credit note types store the quantity negated. A picker total of 12 becomes -12
                // on a stock or non-stock credit note and stays 12 on any other type.
                SalesEntities.ElementAt(_rowLoadDimensions).Qty = _transactionType == ARSalesType.CreditNoteStock || _transactionType == ARSalesType.CreditNoteNonStock ? _salesDimensionsPickerVM.TotalQuantity * -1 : _salesDimensionsPickerVM.TotalQuantity;

                // Keyed by the same DimensionGUID, so LoadDimensions and the next call here find
                // this set again.
                LineDimensionProfileEntity lineDimensionProfileEntity = new LineDimensionProfileEntity();
                lineDimensionProfileEntity.DocGUID = SalesEntities.ElementAt(_rowLoadDimensions).DimensionGUID;
                // Every cell becomes one item, with its zero-based row as LineNo and its column as
                // ColNo, so a 3-row, 4-column table yields 12 items.
                for (int i = 0; i < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows.Count; i++)
                    for (int j = 0; j < _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns.Count; j++)
                    {
                        DimensionsEntity dimensionsObject = new DimensionsEntity();
                        dimensionsObject.LineNo = i;
                        dimensionsObject.ColNo = j;
                        // Each cell is read back as text and converted. An empty cell counts as
                        // zero; other non-numeric text throws, and the catch below reports it, so
                        // the line keeps neither its old set nor a new one.
                        string cellText = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Rows[i][j].ToString();
                        dimensionsObject.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                        // The column caption is stored with each value, so each item carries its
                        // own heading.
                        dimensionsObject.ColHeading = _salesDimensionsPickerVM.SalesDimensionsDataTableEntities.Columns[j].Caption;
                        lineDimensionProfileEntity.ProfileItems.Add(dimensionsObject);
                    };
                DimensionsList.Add(lineDimensionProfileEntity);

                // Runs the grid's after-edit handling for the Qty column on this row, as though
                // the quantity had been typed. The column name comes from the enum's description
                // attribute.
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), _rowLoadDimensions);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion Dimensions

        #region Contract Pricing

        /// <summary>
        /// Loads contract prices into _contractPricing as at DocumentDate. A failure is shown and
        /// swallowed, so callers carry on without an exception.
        /// </summary>
        private void LoadContractPricing()
        {
            try
            {
                _contractPrice.GetContractPriceList(_contractPricing, DocumentDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion Contract Pricing

        #region Matrix

        /// <summary>
        /// Same pattern for trade discount matrix data, keyed by _matrixType and DocumentDate.
        /// </summary>
        private void LoadTradeDiscountMatrixTypes()
        {
            try
            {
                _tradeDiscounts.GetTradeDiscounts(_matrixType, DocumentDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion Matrix

        #region ERP Integration

        /// <summary>
        /// Sends the document as a sales order to the ERP web service and reports the result. It
        /// returns true when integration is switched off or the send succeeds. It returns false
        /// when AR integration is off, another ERP system is configured, or any step throws; errors
        /// are shown to the user, not thrown.
        /// </summary>
        private async Task<bool> ERPSendInvoiceData()
        {
            // Created before the try block so the finally block can log out through it.
            var context = new Palladium.ViewModels.AcumaticaWebReference.Screen();
            bool success = false;
            try
            {
                bool isActivateERPIntegration = false;
                bool erpAR = false;
                string erpSystem = string.Empty;
                string erpUrl = string.Empty;
                string erpUser = string.Empty;
                string erpPassword = string.Empty;
                var posOptList = new ObservableCollection<POSOptEntity>(await _salesDB.GetPOSOptEntity());
                if (posOptList == null)
                    return false;

                // Each option row overwrites the locals, so with several rows the last one
                // decides. The password is decrypted in place on the entity.
                foreach (var items in posOptList)
                {
                    items.ERPPassword = EncryptionHelper.DecryptString(items.ERPPassword, SystemVariables.PL_EncryptKeyOwnership);
                    isActivateERPIntegration = items.ActivateERPIntegration;
                    erpAR = items.ERPAR;
                    erpSystem = items.ERPSystem;
                    erpUrl = items.ERPURL;
                    erpUser = items.ERPUser;
                    erpPassword = items.ERPPassword;
                }

                // Integration being off counts as success, since there is nothing to send.
                if (!isActivateERPIntegration)
                    return true;
                if (!erpAR)
                    return false;
                if (erpSystem != "Acumatica")
                    return false;

                // A fresh cookie container keeps any cookies the login sets for the later schema
                // and submit calls. The timeout is 10000 milliseconds.
                context.CookieContainer = new System.Net.CookieContainer();
                context.EnableDecompression = true;
                context.Timeout = 10000;
                context.Url = erpUrl.Trim();

                try
                {
                    context.Login(erpUser, erpPassword);
                    // Set right after login, so the finally block logs out only a session that was
                    // opened.
                    success = true;

                    Palladium.ViewModels.AcumaticaWebReference.SO301000Content content = context.SO301000GetSchema();

                    // Header values are order type "IN", a new-number placeholder, the customer
                    // name, the document number as description, and the date as month/day/year
                    // text.
                    var orderType = CreateValue("IN", content.OrderSummary.OrderType);
                    var orderNbr = CreateValue("<NEW>", content.OrderSummary.OrderNbr);
                    var customer = CreateValue(CustName, content.OrderSummary.Customer);
                    var description = CreateValue(DocNumber, content.OrderSummary.Description);
                    var customerOrder = CreateValue("OPTIONAL", content.OrderSummary.CustomerOrder);
                    var orderDate = CreateValue(DocumentDate.ToString("MM/dd/yyyy"), content.OrderSummary.Date);

                    // Sized as 7 header commands, 7 per line with an item number, and 5 closing
                    // commands. With 3 such lines that is 12 + 3 * 7 = 33, filled as 7 + 21 + 5.
                    // The count uses the same Number != null test as the loop's skip, so the two
                    // must stay in step or the array overflows or ends with null slots.
                    Palladium.ViewModels.AcumaticaWebReference.Command[] commands = new Palladium.ViewModels.AcumaticaWebReference.Command[12 + SalesEntities.Count(x => x.Number != null) * 7];
                    commands[0] = orderType;
                    commands[1] = orderNbr;
                    commands[2] = customer;
                    commands[3] = description;
                    commands[4] = customerOrder;
                    commands[5] = orderDate;
                    commands[6] = content.DocumentDetails.ServiceCommands.NewRow;
                    int commandIndex = 7;

                    // GetConnection is called before the tax code object is built from connect,
                    // which is passed by reference.
                    GetConnection();
                    TaxCodes = new NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Sales, ref connect);

                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // Lines without an item number are not sent.
                        if (SalesEntities.ElementAt(i).Number == null)
                            continue;

                        commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).Number, content.DocumentDetails.InventoryID);
                        commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).Qty.ToString(), content.DocumentDetails.Quantity);
                        commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).Unit, content.DocumentDetails.UOM);
                        commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).Price.ToString(), content.DocumentDetails.UnitPrice, true);
                        commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).Discount.ToString(), content.DocumentDetails.DiscountPercent, true);
                        // When tax is not set up, every line goes as "TAXABLE"; otherwise the
                        // line's own tax code is sent as the tax category.
                        if (TaxCodes.TaxNotSetup)
                            commands[commandIndex++] = CreateValue("TAXABLE", content.DocumentDetails.TaxCategory);
                        else
                            commands[commandIndex++] = CreateValue(SalesEntities.ElementAt(i).TaxCode, content.DocumentDetails.TaxCategory);

                        if (i != SalesEntities.Count)
                            commands[commandIndex++] = content.DocumentDetails.ServiceCommands.NewRow;
                    }

                    // Save comes first, then the four summary fields, so the response carries the
                    // saved type, number, quantity and total read in the message below.
                    commands[commandIndex++] = content.Actions.Save;
                    commands[commandIndex++] = content.OrderSummary.OrderType;
                    commands[commandIndex++] = content.OrderSummary.OrderNbr;
                    commands[commandIndex++] = content.OrderSummary.OrderedQty;
                    commands[commandIndex++] = content.OrderSummary.OrderTotal;

                    // Only the first returned content is used for the message.
                    content = context.SO301000Submit(commands)[0];

                    MessageBox.Show(string.Format(SystemVariables.DataPassedMessage,
                        content.OrderSummary.OrderType.Value.ToString(),
                        content.OrderSummary.OrderNbr.Value.ToString(),
                        content.OrderSummary.OrderedQty.Value.ToString(),
                        content.OrderSummary.OrderTotal.Value.ToString()),
                        "Palladium", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                catch (Exception ex)
                {
                    // Known error texts are turned into user messages. The checks run in order, so
                    // a message that matches several uses the first. Any other error is rethrown
                    // unchanged to the outer catch.
                    if (ex.Message.Contains(ExceptionMessage.RemoteNameNotResolved))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidUrlMessage);
                    if (ex.Message.Contains(ExceptionMessage.InvalidCredentials))
                        throw new InvalidUserOperationException(ExceptionMessage.InvalidUsernamePassword);
                    if (ex.Message.Contains(ExceptionMessage.CustomerNotFoundMessage))
                        throw new InvalidUserOperationException(ExceptionMessage.AddCustomerMessage);
                    if (ex.Message.Contains(ExceptionMessage.InventoryIDNotFoundMessage))
                        throw new InvalidUserOperationException(ExceptionMessage.InventoryIDNotInAcumaticaMessage);
                    if (ex.Message.Contains(ExceptionMessage.LoggedoutMessage))
                        throw new InvalidUserOperationException(ExceptionMessage.ConnectionFailedMessage);

                    throw;
                }

                // Reached only after a successful submit; an exception from the submit skips it.
                GetCustomerCreditLimitFromAcumatica();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
            finally
            {
                // Logs out only when login succeeded, on success and failure alike.
                if (success)
                {
                    context.Logout();
                }
            }
        }

        #endregion ERP Integration

        #region Total Calculations

        /// <summary>
        /// Recomputes subtotal, trade discount, VAT, total, weight and volume from SalesEntities,
        /// writing mostly underscore fields rather than properties. It then sets the credit note
        /// and bookmark flags from the sign of the total.
        /// </summary>
        private void CalcTotalsForConvert()
        {
            // Fixed false here, so every matrix test below depends only on its other conditions.
            bool posQtyChangesOnly = false; //only calc change in qty

            // Either flag skips the whole recalculation and leaves the earlier totals in place.
            if (_isDontCalcTotals)
                return;
            if (_isDiscountLine)
                return;

            decimal totalAmount = decimal.Zero, totalVAT = decimal.Zero, totalDelAmount = decimal.Zero, totalDelVAT = decimal.Zero, calcGrossTotal = decimal.Zero;
            decimal calcVolumeTotal = decimal.Zero;
            decimal matrixSubTotalLocal = decimal.Zero, matrixVATLocal = decimal.Zero;

            try
            {
                //Sales
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // A line with a tax object, when tax is set up, takes its subtotal and tax
                    // from the tax line. Otherwise Amount goes to the subtotal and the line adds
                    // no VAT.
                    if ((TaxCodes.TaxNotSetup == false) && (SalesEntities.ElementAt(i).TaxObject != null))
                    {
                        //required for taxing, not a taxable line
                        var taxLine = (NorreLio.Palladium.Common.Tax.clTaxLine)SalesEntities.ElementAt(i).TaxObject;

                        if (!(SalesEntities.ElementAt(i).IsCostDel && SalesEntities.ElementAt(i).IsCostDel))
                            totalAmount += (taxLine.ReturnSubTotal());
                        totalVAT += (taxLine.ReturnTotalTax());

                        // Only lines whose item the trade discount matrix includes add to the
                        // matrix subtotal and VAT, which later form the discount base.
                        if (_isMatrixType && (posQtyChangesOnly == false) && _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                        {
                            matrixSubTotalLocal += taxLine.ReturnSubTotal();
                            matrixVATLocal += taxLine.ReturnTotalTax();
                        }
                    }
                    else
                    {
                        if (!(SalesEntities.ElementAt(i).IsCostDel && SalesEntities.ElementAt(i).IsCostDel))
                            totalAmount += (SalesEntities.ElementAt(i).Amount);

                        if (_isMatrixType && (posQtyChangesOnly == false) && _tradeDiscounts.PartNumberIncluded(SalesEntities.ElementAt(i).Number))
                            matrixSubTotalLocal += SalesEntities.ElementAt(i).Amount;
                    }

                    // Weight and volume are summed only when processing documents are enabled;
                    // otherwise they stay zero.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        calcGrossTotal += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).ItemWeight;
                        calcVolumeTotal += SalesEntities.ElementAt(i).Qty * SalesEntities.ElementAt(i).VolumetricWeight;
                    }
                }

                // The trade discount percentage is recalculated only when _isMatrixType is set and
                // _recordTag differs from SystemVariables.RecordTag. ApplyDiscount decides whether
                // the qualifying matrix subtotal or the full subtotal sets the allowed percentage.
                if (_isMatrixType && (posQtyChangesOnly == false) && _recordTag != SystemVariables.RecordTag)
                {
                    //find subtotal for percentage matrix products

                    if (_tradeDiscounts.ApplyDiscount())
                    {
                        //find subtotal for qualifing percentage matrix products
                        DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(matrixSubTotalLocal);
                    }
                    else
                    {
                        DiscountPercent = _tradeDiscounts.TradeDiscountAllowed(totalAmount);
                    }
                }

                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.NonStock);

                decimal discTotal = decimal.Zero;
                // Example on the non-matrix path: a subtotal of 200.00 at 15% gives a discount of
                // -30.00, and the subtotal drops to 170.00. VAT of 30.00 gives a VAT discount of
                // -4.50, later stored in _discountVAT, while _subTotal keeps the pre-discount
                // 200.00.
                if (DiscountPercent > decimal.Zero)
                {
                    if (_isMatrixType && (posQtyChangesOnly == false) && _recordTag != SystemVariables.RecordTag)
                    {
                        // On the matrix path the discount applies only to the qualifying matrix
                        // subtotal, for example 15% of 80.00 gives -12.00. It is set through the
                        // Discount property, and totalAmount is cut by the same amount.
                        discTotal = (decimal)Math.Round(matrixSubTotalLocal * (DiscountPercent / 100), 2) * -1;
                        _matrixSubTotal = matrixSubTotalLocal;
                        _matrixSubTotalTag = "Remain";
                        _subTotal = totalAmount;

                        Discount = discTotal;
                        totalAmount += (decimal)Math.Round(matrixSubTotalLocal * (DiscountPercent / 100), 2) * -1;
                        discTotal = (decimal)Math.Round(matrixVATLocal * (DiscountPercent / 100), 2) * -1;
                    }
                    else
                    {
                        // At 100% the discount equals the negated subtotal without rounding, and
                        // the subtotal then falls to zero.
                        if (DiscountPercent == 100)
                            discTotal = totalAmount * -1; // If the discount percentage is 100%, then the discount amount should be equal to the total amount
                        else
                            discTotal = (decimal)Math.Round(totalAmount * (DiscountPercent / 100), 2) * -1;

                        _subTotal = totalAmount;
                        _discount = discTotal;
                        totalAmount += (decimal)Math.Round(totalAmount * (DiscountPercent / 100), 2) * -1;

                        // From here discTotal holds the VAT discount, which ends up in
                        // _discountVAT.
                        discTotal = (decimal)Math.Round(totalVAT * (DiscountPercent / 100), 2) * -1;
                    }
                }
                else
                {
                    _subTotal = totalAmount;
                    _discount = discTotal;
                }

                #region Weight
                // Negative quantities give negative sums, so weight and volume are stored as
                // positive values rounded to three decimals; for example, -12.3456 becomes 12.346.
                if (calcGrossTotal < 0)
                    calcGrossTotal = calcGrossTotal * -1;

                if (calcVolumeTotal < 0)
                    calcVolumeTotal = calcVolumeTotal * -1;


                //for freight carried over
                _weight = Math.Round(calcGrossTotal, 3);
                _volumetric = Math.Round(calcVolumeTotal, 3);

                #endregion Weight

                totalVAT += totalDelVAT;

                _matrixSubTotalTag = string.Empty;
                _discountVAT = discTotal;

                totalDelAmount = decimal.Zero;
                totalDelVAT = decimal.Zero;

                _deliveryCost = totalDelAmount;
                totalVAT += totalDelVAT;
                // VAT replaces the existing _vat.
                _vat = totalVAT;

                _total = totalAmount + totalVAT + totalDelAmount;
                // Discount percentage entry is enabled only when the subtotal is nonzero and
                // adjustment is off.
                if (totalAmount != 0 && !IsAdjustEnabled)
                    _isDiscountPercEnabled = true;
                else
                    _isDiscountPercEnabled = false;

                // A total of zero or more shows the bookmark check box.
                if (_total >= 0)
                    IsBookMarkChkVisible = true;

                decimal calcQty = 0;
                if (SalesEntities.Count > 0)
                {
                    calcQty = SalesEntities.ElementAt(0).Qty;
                }

                // The document is treated as a credit when the total is negative, or when it is
                // zero and the first line's quantity is negative. The reason fields are switched
                // on only if they are not already visible.
                if (_total < 0 || (_total == 0 && calcQty < 0))
                {
                    if (!IsCreditNoteReasonVisible)
                    {
                        IsCreditNoteReasonVisible = true;
                        IsCreditNoteEnabled = true;
                        IsBookMarkChkVisible = false;
                    }
                }
                else
                {
                    // Otherwise the credit note reason is hidden and cleared only when the number
                    // starts with neither CN nor CR and the credit button was not used, so
                    // documents already numbered as credits keep it.
                    if (!(DocNumber.StartsWith("CN")) && !(DocNumber.StartsWith("CR")) && IsCreditNoteReasonVisible == true && _isCreditBtnSelected == false)
                    {
                        IsCreditNoteReasonVisible = false;
                        IsCreditNoteEnabled = false;
                        IsBookMarkChkVisible = false;
                        SelectedCreditNote = null;
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // The error is shown and also rethrown, so callers see it too.
                throw;
            }
        }
        #endregion Total Calculations

        #region Environ Integrations

        /// <summary>
        /// When the chosen delivery method has the integration on for this document type, checks
        /// that the customer has the address and phone data it needs. If anything is missing, it
        /// warns and clears the delivery method. Errors are shown here, since the method is async
        /// void.
        /// </summary>
        private async void CustomerDatavalidationForEnviron()
        {
            try
            {
                bool isEnbleEnvironIntegration = false;
                bool isSalesInvoice = false;
                bool isSalesOrder = false;
                String Description = string.Empty;
                // Without a matching delivery method the flags stay false and no check runs.
                var deldata = await _salesDB.GetDeliveryMethods(SelectedDeliveryMethod);
                if (deldata != null)
                {
                    isEnbleEnvironIntegration = deldata.IsEnableEnvironment;
                    isSalesInvoice = deldata.IsSalesInvoice;
                    isSalesOrder = deldata.IsSalesOrder;
                    string CourierMethod = deldata.CourierOption;
                }

                if (isEnbleEnvironIntegration == true)
                {
                    // Applies only to orders whose delivery method has IsSalesOrder set, or
                    // invoices whose delivery method has IsSalesInvoice set.
                    if (((_transactionType == ARSalesType.Order && isSalesOrder == true) || (_transactionType == ARSalesType.Invoice && isSalesInvoice == true)))
                    {
                        string receiverName = string.Empty;
                        string receiverCell = string.Empty;
                        string receiverAdd1 = string.Empty;
                        string receiverAdd2 = string.Empty;
                        string receiverAdd3 = string.Empty;
                        string receiverAdd4 = string.Empty;
                        string receiverAdd5 = string.Empty;
                        var customerEntity = await _salesDB.GetCustomerDetails(CustName);
                        ObservableCollection<CustomerEntity> customerList = new ObservableCollection<CustomerEntity>(customerEntity);
                        // With several customer records the last one's values are checked; with
                        // none, all fields stay empty and all four are reported.
                        foreach (var items in customerList)
                        {
                            Description = items.Description;
                            receiverAdd1 = items.Street1;
                            receiverAdd2 = items.Street2;
                            receiverAdd3 = items.Suburb + " " + items.City;
                            receiverAdd4 = items.City + " " + items.Province;
                            receiverAdd5 = items.Postal;
                            receiverCell = items.Phone;
                        }
                        bool errorDataCheck = false;
                        string errorText = string.Empty;

                        if (receiverAdd1.Trim().Length == 0)
                        {
                            errorDataCheck = true;
                            errorText = errorText + "Street1,";
                        }
                        // receiverAdd4 joins city and province with a space, so this check passes
                        // if either one is filled.
                        if (receiverAdd4.Trim().Length == 0)
                        {
                            errorDataCheck = true;
                            errorText = errorText + "City,";
                        }
                        if (receiverAdd5.Trim().Length == 0)
                        {
                            errorDataCheck = true;
                            errorText = errorText + "Postal Code,";
                        }
                        if (receiverCell.Trim().Length == 0)
                        {
                            errorDataCheck = true;
                            errorText = errorText + "Phone Number,";
                        }
                        // Joins the missing names into a readable list. "Street1,City,Phone
                        // Number," splits into four parts with a trailing empty one and gives
                        // "Street1, City and Phone Number", while a single name appears alone.
                        string[] strArr = errorText.Split(',');
                        errorText = string.Empty;
                        for (int i = 0; i <= strArr.Length - 2; i++)
                        {
                            if (i == 0)
                                errorText = errorText + strArr[i];
                            else if (i == strArr.Length - 2)
                                errorText = errorText + " and " + strArr[i];
                            else
                                errorText = errorText + ", " + strArr[i];
                        }
                        if (errorDataCheck == true)
                        {
                            MessageBox.Show(string.Format(SystemVariables.MessageCannotbeBlank, errorText),
                            SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            // Clearing SelectedDeliveryMethod undoes the choice that failed the
                            // check.
                            SelectedDeliveryMethod = null;
                            return;
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        #endregion Environ Integrations

        #region Utilities

        #region Sales Person Change

        /// <summary>
        /// Asks an approving user to authorise a salesperson change and records the approval in
        /// _authorizeTrackingList. Only users with ARSalesPersonChangeApproval are offered. A
        /// refusal restores the previous salesperson.
        /// </summary>
        private async void SalesPersonChangeShowAuth()
        {
            var authorizationVM = new AuthorizationViewModel(AuthorizationType.InvoiceNumber, false);
            authorizationVM.WindowTitle = SystemVariables.SalesPersonTitle + authorizationVM.WindowTitle;
            try
            {
                var authUserList = await _commonAccessDB.GetARUsers();
                authorizationVM.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(authUserList).Where(a => a.ARSalesPersonChangeApproval));
                // No prompt is shown when the selection equals the last approved one, or when
                // nothing is being adjusted and no earlier salesperson was recorded.
                // _isApplyToAllLines becomes true only when the prompt goes ahead.
                if (SelectedSalesPerson == _selectedSalesPersonTag)
                {
                    _isApplyToAllLines = false;
                    return;
                }
                else if (IsAdjusting == false && IsAdjustingInv == false && _selectedSalesPersonTag == null)
                {
                    _isApplyToAllLines = false;
                    return;
                }
                else
                {
                    _isApplyToAllLines = true;
                }

                var previousSalesPerson = _selectedSalesPersonTag;
                bool invalidLogin;
                // Repeats until a password matches. A dialog that does not return true restores
                // the previous salesperson, sets _isAbnormalExit and leaves without recording
                // anything.
                do
                {
                    invalidLogin = false;
                    bool isValidUser = false;
                    if (EventOpenAuthorization != null)
                        isValidUser = EventOpenAuthorization(authorizationVM);

                    if (!isValidUser)
                    {
                        //restore previous salesperson
                        _selectedSalesPersonTag = previousSalesPerson;
                        SelectedSalesPerson = previousSalesPerson;
                        _isAbnormalExit = true;
                        return;
                    }
                    else
                        _selectedSalesPersonTag = SelectedSalesPerson;

                    // A wrong password clears the entered one and shows the dialog again, with the
                    // tag already updated to the new salesperson.
                    if (!CommonFunctions.PasswordMatches(authorizationVM.Password, authorizationVM.SelectedUser.Password))
                    {
                        MessageBox.Show(SystemVariables.PasswordFailure,
                            SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        authorizationVM.Password = null;
                        invalidLogin = true;
                    }

                } while (invalidLogin);

                AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                authorizeTrackingEntity.DocType = (int)PrimaryDocType.Invoice;
                // Invoices and non-stock credit notes record IsAdjustingInv; other types record
                // IsAdjusting.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CreditNoteNonStock)
                    authorizeTrackingEntity.IsAdjust = IsAdjustingInv;
                else
                    authorizeTrackingEntity.IsAdjust = IsAdjusting;
                authorizeTrackingEntity.AuthUserName = _airInfo.AirUsername;
                authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                // The stored change type is the enum value plus one.
                authorizeTrackingEntity.ChangeType = ((int)PrimaryDocumentTypes.SalesPersonChange) + 1;
                if (!string.IsNullOrEmpty(authorizationVM.SelectedAuthorizationReason))
                    authorizeTrackingEntity.ReasonCode = authorizationVM.SelectedAuthorizationReason;
                _authorizeTrackingList.Add(authorizeTrackingEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        #endregion Sales Person Change

        #region Open Google Map
        /// <summary>
        /// Raises the map form event only if a handler is attached.
        /// </summary>
        private void OpenGoogleMap()
        {
            if (EventOpenGoogleMapForm != null)
                EventOpenGoogleMapForm();
        }
        #endregion Open Google Map

        #region Open Forms Setup
        private void OpenFormsSetup()
        {
            if (EventOpenFormsSetupForm != null)
                EventOpenFormsSetupForm();
        }
        #endregion Open Forms Setup

        #region HyperLinks

        private void RevisionNumberDetailsClick()
        {
            if (_transactionType == ARSalesType.Invoice)
            {
                var x = SystemVariables.Invoice;
            }
            else if (_transactionType == ARSalesType.Order)
            {
                var x = SystemVariables.Order;
            }
            else if (_transactionType == ARSalesType.Quote)
            {
                var x = SystemVariables.Quote;
            }
            else if (_transactionType == ARSalesType.CreditNoteNonStock)
            {
                var x = SystemVariables.CreditNoteForRivisionNumber;
            }
            else
            {
                var x = _transactionType;
            }
        }

        private void ExchangeRateClick()
        {
            LoadExchangeRate();
        }

        #endregion HyperLinks
        #endregion Utilities
    }
}
