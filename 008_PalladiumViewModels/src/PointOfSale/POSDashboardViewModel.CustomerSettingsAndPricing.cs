/*
 * Loads the chosen customer's settings into the point-of-sale dashboard, applies contract
 * (value-based) pricing to sales lines, adds part numbers to the sales grid, maps function keys to
 * actions and compares picked quantities with document quantities. RetrieveCustomerSettings copies
 * the customer record into private fields, rebuilds credit text, tax exemptions and currency, then
 * reloads the contract price list and ends by calling CalcContractPricing. CalcContractPricing
 * totals the tax-adjusted line amounts and writes each line's contract value through GridAfterEdit
 * on column 7. AddMenuItem and SelectInventoryPicker append or update a SalesEntity, run
 * GridAfterEdit on column 1, then RefreshApplyDiscount. PickTickets leads to OpenSalesPickTickets,
 * which leads to AfterOpenSalesPickTickets.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using System.Collections;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Windows.Input;

namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// ViewModel for the POSDashboard.xaml
    /// </summary>
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region View Models Method

        #region public method

        /// <summary>
        /// Builds a WPF image from a file path or URI. OnLoad caching reads the whole image during
        /// EndInit, so the source is not held open afterwards. Freeze makes the result read-only so
        /// it can be used from other threads.
        /// </summary>
        private System.Windows.Media.Imaging.BitmapImage ConvertImageToBitMapImage(string fileName)
        {
            System.Windows.Media.Imaging.BitmapImage bitmapImage = new System.Windows.Media.Imaging.BitmapImage();
            bitmapImage.BeginInit();
            bitmapImage.CreateOptions = System.Windows.Media.Imaging.BitmapCreateOptions.PreservePixelFormat;
            bitmapImage.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad;
            bitmapImage.UriSource = new Uri(fileName);
            bitmapImage.EndInit();
            bitmapImage.Freeze();
            return bitmapImage;
        }
        /// <summary>
        /// Calls When F4 (POS Exchange) click
        /// Opens the split payments form 
        /// </summary>
        /// <returns> true or false </returns>
        bool OpenSplitPayment()
        {
            // Returns false when no handler is subscribed. Otherwise it returns the handler's
            // answer for the shared split payments view model.
            return (EventOpenSplitPaymentForm != null && EventOpenSplitPaymentForm(_splitPaymentsViewModel));
        }
        /// <summary>
        /// Calls when Sales Collection grid selection is changed 
        /// </summary>
        /// <param name="row">position of Index of selected row</param>
        /// <param name="fieldName">Name of field </param>
        public void FocusedGridCell(int row, string fieldName)
        {
            // The event is raised only when a subscriber exists, so with no view attached this
            // method does nothing.
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }

        /// <summary>
        /// Calls when press Enter after search the menu code(part number)
        ///Add an empty item on sales item collection if there is text on auto searchText property 
        ///and refreshes the discount
        /// </summary>
        public void EnterAutoSearchCode()
        {
            // IsNullOrWhiteSpace already covers the empty case, so text of only spaces adds no
            // line and leaves AutoSearch as it was.
            if (!(string.IsNullOrEmpty(AutoSearch) || string.IsNullOrWhiteSpace(AutoSearch)))
            {
                AddMenuItem(AutoSearch);
            }
        }
        /// <summary>
        /// Add has inventory item in grid when partNumber not empty and call gred after edit 
        /// </summary>
        /// <param name="partNumber">partnumber</param>
        /// <param name="row">the row index</param>
        /// <param name="changedLocation">changed location</param>
        public void SelectInventoryPicker(string partNumber, int row, string changedLocation = "")
        {
            // An empty or null part number changes nothing, and AutoSearch is not cleared.
            if (!string.IsNullOrEmpty(partNumber))
            {
                // A row of -1 means there is no target line, so a new SalesEntity is appended. Its
                // index is the last index of _SalesEntities: with 3 lines, the new one becomes row
                // 3.
                if (row == -1)
                {
                    SalesEntity salesEntity = new SalesEntity();
                    salesEntity.Number = partNumber;
                    SalesEntities.Add(salesEntity);
                    row = _SalesEntities.Count - 1;
                    // AllowEditing is set only on lines created here. AddMenuItem leaves it at its
                    // default.
                    SalesEntities[row].AllowEditing = true;
                    SelectedSalesItem = SalesEntities.ElementAt(row);
                }
                else
                {
                    // For an existing row only the part number is overwritten. The rest of the
                    // line is left for GridAfterEdit to recalculate.
                    SalesEntities[row].Number = partNumber;
                    SelectedSalesItem = SalesEntities.ElementAt(row);
                }
                // The location argument is passed only when one was given, so an empty string
                // never reaches GridAfterEdit as a location.
                if (string.IsNullOrEmpty(changedLocation))
                {
                    GridAfterEdit(col: 1, row: row);
                }
                else
                {
                    GridAfterEdit(col: 1, row: row, changedLocation: changedLocation);
                }
                // The discount refresh runs after the column-1 edit so that it sees the line as
                // GridAfterEdit left it. Clearing AutoSearch afterwards empties the search box.
                RefreshApplyDiscount();
                AutoSearch = string.Empty;
            }
        }
        /// <summary>
        /// Add Inventory Menu Item in grid when part number not empty and call gred after edit 
        /// </summary>
        /// <param name="autoSearch">part number</param>
        public void AddMenuItem(string autoSearch)
        {
            if (!string.IsNullOrEmpty(autoSearch))
            {
                // Same path as the new-row branch of SelectInventoryPicker: append the line,
                // select it, treat it as an edit of column 1, then refresh the discount.
                SalesEntity salesEntity = new SalesEntity();
                salesEntity.Number = autoSearch;
                SalesEntities.Add(salesEntity);
                int row = _SalesEntities.Count - 1;
                SelectedSalesItem = SalesEntities.ElementAt(row);
                GridAfterEdit(col: 1, row: row);
                RefreshApplyDiscount();
                AutoSearch = string.Empty;
            }
        }

        /// <summary>
        /// Calls to calculate the line ammount or applying discount
        /// </summary>
        /// <param name="isCashOnTenderDisc">paid with cash</param>
        async void RefreshApplyDiscount(bool isCashOnTenderDisc = false)
        {
            // Forwards the cash-tender flag. The call is not awaited, so callers continue at once.
            ApplyDiscountForCashTender(isCashOnTenderDisc); // Used to calc the line amount
        }
        /// <summary>
        /// Calculates the Contract prices
        /// </summary>
        /// <param name="isInvokeRecord">isInvokeRecord</param>
        public async void CalcContractPricing(bool isInvokeRecord = false)
        {
            try
            {
                decimal quantity = 0.0m;
                decimal temp;
                decimal costPriceTotal = 0.0m;
                decimal contractcurrentConerPrice;

                // DontCalcTotals suppresses every recalculation here, including the reset below.
                if (DontCalcTotals)
                    return;


                // An empty, non-null contract list means the customer has no contract pricing.
                // Only lines still holding a contract default are reset to no discount, and the
                // method returns without computing totals. A null list does not take this branch.
                if (_contractPriceList != null && _contractPriceList.Count == 0)
                {
                    if (SalesEntities != null)
                    {
                        for (int i = 0; i < SalesEntities.Count(); i++)
                        {
                            var entitiesRecord = SalesEntities.ElementAt(i);
                            if (entitiesRecord.IsCostPriceDefault)
                            {
                                //Reset
                                entitiesRecord.DiscountPercentage = 0.00m;
                                entitiesRecord.IsCostPriceDefault = false;
                                entitiesRecord.IsCostPriceOverride = false;
                                entitiesRecord.CostPriceValue = 0;
                                entitiesRecord.CostPriceTotal = 0;
                                // Column 7 is re-run for each reset line so its amounts follow the
                                // cleared discount.
                                GridAfterEdit(7, i, 0.0m, 0.0m, false, true, false, false, false, false, true);
                            }
                        }
                    }
                    return;
                }

                if (SalesEntities != null)
                {
                    foreach (var record in SalesEntities)
                    {
                        // Lines without a part number are skipped in both passes, so they neither
                        // add to the total nor receive a contract value.
                        if (string.IsNullOrEmpty(record.Number))
                            continue;
                        // Lines whose LineNumber is -1 are skipped unless isInvokeRecord is true.
                        // The same filter is used in the second pass, so the lines that build the
                        // total are the lines that get a price.
                        if (record.LineNumber == -1 && !(isInvokeRecord))
                            continue;
                        // Types 1 and 11 use the entered Qty. Every other type uses StockQty.
                        if (record.Type == 1 || record.Type == 11)
                        {
                            quantity = record.Qty;
                        }
                        else
                        {
                            quantity = record.StockQty;
                        }

                        temp = record.Price;
                        // The line amount is rounded to cents before tax is applied. For example,
                        // price 2.499 times quantity 3 is 7.497, which rounds to 7.50.
                        temp = Math.Round(temp * quantity, 2);
                        var costPrice = temp;
                        // Tax is considered only when tax codes are set up and the line is not
                        // flagged IsDiscountTAX. Otherwise the rounded amount is used as it
                        // stands.
                        if (!oTaxCodes.TaxNotSetup && !record.IsDiscountTAX)
                        {
                            var taxEx = new clTaxExemptions();

                            // InteropHelper.TaxName caches one exemption name per part number. An
                            // empty string marks a part with no exemption, and such a part adds
                            // nothing here.
                            if (Palladium.Common.Helpers.InteropHelper.TaxName.ContainsKey(record.Number))
                            {
                                if (Palladium.Common.Helpers.InteropHelper.TaxName[record.Number] != string.Empty)
                                    taxEx.Add(Palladium.Common.Helpers.InteropHelper.TaxName[record.Number]);
                            }
                            else
                            {
                                // On a cache miss the part's exemption names are read from the
                                // database. The key is stored empty first, then each name
                                // overwrites it, so the cache keeps only the last name returned
                                // while this call adds all of them.
                                var invTaxName = new List<string>(await _commonAccessDB.GetTaxInvName(record.Number));
                                Palladium.Common.Helpers.InteropHelper.TaxName.Add(record.Number, string.Empty);
                                foreach (string name in invTaxName)
                                {
                                    taxEx.Add(name);
                                    Palladium.Common.Helpers.InteropHelper.TaxName[record.Number] = name;
                                }
                            }

                            // The tax line combines the shared tax codes, the customer's
                            // exemptions and this part's exemptions, and is fed the line's tax
                            // code and rounded amount.
                            var line = new clTaxLine(ref oTaxCodes, ref CustomerExemptions, ref taxEx);
                            line.InputTaxCode = record.TaxCode;
                            line.InputLineAmount = temp;

                            if (!line.LineNotValid)
                            {
                                // For a valid line, temp becomes the amount without tax: the total
                                // minus its tax.
                                temp = line.ReturnTotal() - line.ReturnTotalTax();
                            }

                            // When contract pricing is not tax-exclusive, the cost price becomes
                            // the tax line total. A tax-included line that is not valid keeps the
                            // rounded amount.
                            if (!_contractPrice.ApplyTaxExcl())
                            {
                                if ((line.ReturnTaxIncluded()))
                                {
                                    if (!line.LineNotValid)
                                        costPrice = line.ReturnTotal();
                                }
                                else
                                {
                                    costPrice = line.ReturnTotal();
                                }
                            }
                            else if (line.ReturnTaxIncluded() && !line.LineNotValid)
                            {
                                // When contract pricing is tax-exclusive and tax is included in
                                // the price, the net amount computed above is used. Other cases
                                // keep the rounded amount.
                                costPrice = temp;
                            }
                        }
                        record.CostPriceTotal = costPrice;
                        // Each counted line's cost price is added to a basket total. For example,
                        // lines of 20.00 and 5.00 with no tax setup give 25.00, and that same
                        // total is passed for every line below.
                        costPriceTotal += costPrice;
                    }
                    for (int i = 0; i < SalesEntities.Count(); i++)
                    {
                        var entitiesRecord = SalesEntities.ElementAt(i);
                        if (string.IsNullOrEmpty(entitiesRecord.Number))
                            continue;
                        if (entitiesRecord.LineNumber == -1 && !(isInvokeRecord))
                            continue;
                        // The contract value for a part is looked up against the whole basket
                        // total, not the line's own amount. A result of zero or less means no
                        // contract value applies.
                        contractcurrentConerPrice = _contractPrice.ApplyContractPricing(entitiesRecord.Number, costPriceTotal);
                        if (contractcurrentConerPrice > 0.0m)
                        {
                            //If you set cost price manually, and emptybasket, the next sales, the cost price is updated after re-calc
                            if (!entitiesRecord.IsCostPriceOverride || entitiesRecord.DiscountPercentage == entitiesRecord.CostPriceValue)
                            {
                                entitiesRecord.IsCostPriceDefault = true;
                                entitiesRecord.DiscountPercentage = contractcurrentConerPrice;
                                entitiesRecord.CostPriceValue = contractcurrentConerPrice;
                                // Column 7 is re-run after the discount changes so the line
                                // amounts reflect the contract value.
                                GridAfterEdit(7, i, 0.0m, 0.0m, false, true, false, false, false, false, true);
                            }
                        }
                        else
                        {
                            //If value-based set and removed from customer, then rm from these, if the cost prive were the default
                            if(!entitiesRecord.IsCostPriceOverride && entitiesRecord.DiscountPercentage == entitiesRecord.CostPriceValue)
                            {
                                entitiesRecord.IsCostPriceDefault = false;
                                entitiesRecord.DiscountPercentage = entitiesRecord.OrigDiscountPercent;
                                entitiesRecord.CostPriceValue = entitiesRecord.OrigDiscountPercent;

                                GridAfterEdit(7, i, 0.0m, 0.0m, false, true, false, false, false, false, true);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a failed awaited lookup, is shown in a dialog. Because
                // the method is async void, callers are not told.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Gets the tender type and populate tender type list
        /// </summary>
        public async void GetTenderType()
        {
            var received = await _commonAccessDB.GetTenderTypes();
            // PaymentList is replaced with a new collection rather than filled in place.
            PaymentList = new ObservableCollection<TenderTypesEntity>(received);
        }
        /// <summary>
        /// Initializes the sql connection 
        /// </summary>
        public void GetConnection()
        {
            try
            {
                // The connection is created and opened once, then reopened only when it is Closed.
                // Any other state leaves it as it is. Failures propagate to the caller.
                if (connect == null)
                {
                    connect = new SqlConnection(GetConnectionString());
                    connect.Open();
                }
                else if (connect.State == ConnectionState.Closed)
                {
                    connect.Open();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Retrieve the customer settings according the combo box selection
        /// </summary>
        /// <param name="connectionString"></param>
        /// <returns></returns>
        public async Task RetrieveCustomerSettings(string connectionString = "")
        {
            // These local objects use the given connection string. The email lookups and the
            // contract price lookup use the instance fields _posDashboardDB and _commonAccessDB
            // instead.
            POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);
            CommonAccessDB commonAccessDB = new CommonAccessDB(connectionString);
            // in order to have the correct sales tax information. Otherwise tax information associated with the customer that 
            // HAD just been in the POS will be setup incorrectly.
            VATNo = string.Empty;
            // With a customer code, the customer record drives every setting below. Without one,
            // only a default tax code and the REGULAR price list are set.
            if (!string.IsNullOrEmpty(_customer))
            {
                try
                {
                    //Get Customer wise settings
                    RetrieveCustomerSetting = new CustomerEntity();

                    RetrieveCustomerSetting = await posDashboardDB.GetCustomerSettings(_customer);

                    //When customer setting is null
                    if (RetrieveCustomerSetting == null)
                    {
                        // A missing customer is marked as on credit hold before the exception. The
                        // catch below then shows the error and clears the form, and the method
                        // still continues to the currency and contract pricing steps.
                        _isCreditHold = true;
                        throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                    }

                    _custVATID = RetrieveCustomerSetting.VAT;
                    _isUseCreditLimit = RetrieveCustomerSetting.IsCreditCtrl;
                    _creditLimitAmount = RetrieveCustomerSetting.CreditLimit;
                    _isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                    _cellNumber = RetrieveCustomerSetting.CellPhone;

                    if (RetrieveCustomerSetting.TaxCode != null)
                        _taxCode = RetrieveCustomerSetting.TaxCode;
                    else
                        _taxCode = string.Empty;

                    CustomerPricelist = RetrieveCustomerSetting.Pricelist;
                    // open holds the balance due and balance holds the open orders amount, as used
                    // in the credit text below.
                    decimal open = RetrieveCustomerSetting.BalDue;
                    decimal balance = RetrieveCustomerSetting.OpenOrders;
                    _custTerm = RetrieveCustomerSetting.Term;
                    _tenderType = RetrieveCustomerSetting.TenderType;
                    _customerVAT = Convert.ToString(RetrieveCustomerSetting.VAT);
                    _isCreditHold = RetrieveCustomerSetting.IsCreditHold;
                    _isMatrixType = RetrieveCustomerSetting.IsMatrixType;
                    _matrixType = RetrieveCustomerSetting.MatrixType;
                    _tradeDiscPerc = RetrieveCustomerSetting.TradeDiscPerc;
                    _customerDefaultTenderType = RetrieveCustomerSetting.TenderType;
                    CustomerImg = RetrieveCustomerSetting.Picture;
                    #region Contract Pricing
                    // A null value-based code is stored as empty so the later contract price
                    // lookups always receive a string.
                    if (RetrieveCustomerSetting.ValueBased != null)
                        _contractPricing = RetrieveCustomerSetting.ValueBased;
                    else
                        _contractPricing = string.Empty;
                    #endregion
                    // A null or empty picture shows the default image. Otherwise the bytes are
                    // turned into a bitmap and the custom image is shown.
                    if (CustomerImg == null || CustomerImg.Length == 0)
                    {
                        IsVisiblePOSDefaultCustomerImg = true;
                        IsVisiblePOSCustomCustomerImg = false;
                    }
                    else
                    {
                        CustomerImgToBind = CommonFunctions.GetBitmapImage(CustomerImg);
                        IsVisiblePOSDefaultCustomerImg = false;
                        IsVisiblePOSCustomCustomerImg = true;
                    }

                    try
                    {
                        // Invoice mode reads the invoice email and otherwise the order email. Any
                        // failure leaves the address empty rather than stopping the load.
                        if (IsInvoiceChecked)
                        {
                            EmailAddress = await _posDashboardDB.GetCustomerEmailInv(_customer);
                        }
                        else
                        {
                            EmailAddress = await _posDashboardDB.GetCustomerEmailOso(_customer);
                        }
                    }
                    catch (Exception)
                    {
                        EmailAddress = string.Empty;
                    }

                    //Calculation account balance
                    if (!PL_POSCashMode)
                    {
                        // Available credit is the limit minus the balance due, clamped at zero.
                        // For example, a limit of 1000 with 1200 due shows 0 available.
                        var available = _creditLimitAmount - open;
                        if (available < 0)
                        {
                            available = 0;
                        }

                        // With credit control on, the text shows the limit, used, available and
                        // open orders amounts. Without it, the balance and open orders are
                        // appended to CreditInfoText.
                        if (_isUseCreditLimit)
                        {
                            CreditInfoText = "Credit Limit: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_creditLimitAmount, PL_HomeCurrencyCode);
                            CreditInfoText = CreditInfoText + "Used: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(open, PL_HomeCurrencyCode);
                            CreditInfoText = CreditInfoText + "Avail: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(available, PL_HomeCurrencyCode);
                            CreditInfoText = CreditInfoText + "Open Orders: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(balance, PL_HomeCurrencyCode);
                        }
                        else
                        {
                            CreditInfoText = CreditInfoText + "Account Balance: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(open, PL_HomeCurrencyCode);
                            CreditInfoText = CreditInfoText + "  Open Orders: " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(balance, PL_HomeCurrencyCode);
                        }
                    }

                    // Exemptions are rebuilt on every call, so a previous customer's tax
                    // exemptions do not carry over into CalcContractPricing.
                    CustomerExemptions = new clTaxExemptions();
                    var taxNames = new ObservableCollection<string>(await commonAccessDB.GetTaxName(Customer));

                    if (taxNames != null && taxNames.Count > 0)
                    {
                        foreach (var name in taxNames)
                        {
                            CustomerExemptions.Add(name);
                        }
                    }
                    // In cash mode both credit checks are turned off. Otherwise a customer on
                    // credit hold gets a warning, the form is cleared and the method returns, so
                    // currency and contract pricing are not loaded.
                    if (PL_POSCashMode)
                    {
                        _isCreditHold = false; //Do not perform credit check when Cash Mode
                        _isUseCreditLimit = false;
                    }
                    else
                    {
                        if (_isCreditHold)
                        {
                            CustomMessageBoxPOS.Show("This Customer is currently on credit hold. No further sales can be made to this Customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            ClearForm(true);
                            return;
                        }
                    }
                    // Overdue invoices are checked only in invoice mode and when BlockOnOverdueINV
                    // is nonzero. A positive amount only shows a message and does not block the
                    // sale.
                    if (IsInvoiceChecked && _defaultOptions.BlockOnOverdueINV != 0)
                    {
                        _overDueAmount = await commonAccessDB.GetOverDueAmount(_customer, mSysVariables.dteSessionDate);

                        if (_overDueAmount > 0.0m)
                        {
                            CustomMessageBoxPOS.Show(String.Format(ExceptionMessage.DisplayOverdueInvoiceConfirmationPOS, _customer), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                        _isOverDueMessage = false;
                    }

                    //Trade Discount for Matrix Type Customers.
                    if (_isMatrixType)
                        LoadTradeDiscountMatrixTypes();

                    RetrieveCustomerLocation();

                    // Description, Street1 and Street2 each end a line. City and Province share a
                    // line separated by a space. Postal comes last with no newline. For example,
                    // city A, province B and postal C give "A B" on one line and "C" on the next.
                    string billingAddress = string.Empty;
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.CustomerDesc))
                    {
                        billingAddress = billingAddress + RetrieveCustomerSetting.CustomerDesc + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.Street1))
                    {
                        billingAddress = billingAddress + RetrieveCustomerSetting.Street1 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.Street2))
                    {
                        billingAddress = billingAddress + RetrieveCustomerSetting.Street2 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.City))
                    {
                        billingAddress = billingAddress + RetrieveCustomerSetting.City + " ";
                    }
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.Province))
                    {
                        billingAddress = billingAddress + RetrieveCustomerSetting.Province + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(RetrieveCustomerSetting.Postal))
                    {
                        billingAddress += RetrieveCustomerSetting.Postal;
                    }
                    _customerInfo = billingAddress;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, disaplayMessage: true);
                    ClearForm(true);
                }
            }
            else
            {
                // With no customer, the default tax code is read only when taxes are set up.
                // Otherwise the tax code is empty.
                if (!oTaxCodes.TaxNotSetup)
                {
                    string dTaxCode = await posDashboardDB.GetDefaultTaxCode();
                    _taxCode = dTaxCode;
                }
                else
                {
                    _taxCode = "";
                }
                CustomerPricelist = "REGULAR";
            }
            // Check Multicurrency is enabled or not
            //Retrieve the currency code for the supplied customer
            CustomerCurrencyCode = !SystemVariables.PL_MulticurrencyEnabled ? SystemVariables.PL_HomeCurrencyCode : (RetrieveCustomerSetting?.Currency ?? SystemVariables.PL_HomeCurrencyCode);
            // The exchange display is shown when multicurrency is on and the customer's currency
            // differs from the home currency, and hidden when multicurrency is off. When no
            // customer record is loaded, the currency falls back to the home currency.
            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
            {
                IsExchangeVisible = true;
            }
            else if (!SystemVariables.PL_MulticurrencyEnabled)
            {
                IsExchangeVisible = false;
            }
            // The total is shown as the currency code followed by a grouped amount with two
            // decimals. For example, 1234.5 becomes "EUR 1,234.50".
            TotalText = String.Format("{0} {1:#,##0.00}", CustomerCurrencyCode, GrandTotal);
            if (SystemVariables.PL_MulticurrencyEnabled)
            {
                LoadExchangeRate();
            }


            // Whether an order number is required depends on the tax code resolved above.
            IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);

            // The contract list is reloaded for the current value-based code and document date
            // before pricing runs. An empty code gives CalcContractPricing its reset path when the
            // list comes back empty.
            IEnumerable<ContractPriceEntity> contractPriceUpdated = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);
            _contractPriceList = new List<ContractPriceEntity>(contractPriceUpdated);
            _contractPrice.GetContractPriceList(_contractPricing, DocumentDate);

            CalcContractPricing();
        }

        /// <summary>
        /// Calls by Retriving customer setting method that based on customer id -- used for matrix type customer only
        /// </summary>
        void LoadTradeDiscountMatrixTypes()
        {
            try
            {
                // Errors are shown and swallowed, so RetrieveCustomerSettings goes on to load
                // locations and the address even if trade discounts fail.
                _tradeDiscounts.GetTradeDiscounts(_matrixType, DocumentDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, disaplayMessage: true);
            }
        }

        /// <summary>
        /// Set allowing editing value on sales grid
        /// </summary>
        /// <param name="isEditing"></param>
        public void SetAllowEditing(bool isEditing)
        {
            // All five grid editing flags move together, so the grid is either fully editable or
            // fully locked.
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingSerialOrLot = isEditing;
            IsAllowEditingGridCol = isEditing;
        }
        /// <summary>
        /// Handle the key down event based on the key token
        /// </summary>
        /// <param name="Key"></param>
        public void Window_KeyDown(System.Windows.Input.Key Key)
        {
            // Keys F1 to F12 each start one dashboard action. Any other key is ignored.
            switch (Key)
            {
                case Key.F1:
                    OpenPOSSalesQtyForm();
                    break;
                case Key.F2:
                    OpenPayouts();
                    break;
                case Key.F3:
                    ProcessReturnClick();
                    break;
                case Key.F4:
                    ApplyDiscount();
                    break;
                case Key.F5:
                    VoidSaleClear();
                    break;
                case Key.F6:
                    ProcessRefund();
                    break;
                case Key.F7:
                    LockStation();
                    break;
                case Key.F8:
                    FinishSession();
                    break;
                case Key.F9:
                    CashOutCloseDay();
                    break;
                case Key.F10:
                    PriceCheckForm();
                    break;
                case Key.F11:
                    AccountPayment();
                    break;
                case Key.F12:
                    RecordClick();
                    break;
            }
        }
        /// <summary>
        /// Gets attached file count and set
        /// </summary>
        /// <param name="documentNumber">filter the attached file from DMS </param>
        async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                // A failed count is ignored and FileCount keeps its previous value.
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "");
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Initialize the record menu, project menu, recieving project and attached file to record
        /// </summary>
        public void RecordEnabled()
        {
            // The record menu and the project menus are enabled opposite to each other. The
            // attached file count is taken for TempGuid.
            IsMenuRecordEnabled = IsRecordEnable;
            IsProjectEnabled = !IsRecordEnable;
            IsReceivingProjectsEnabled = !IsRecordEnable;
            SetAttachedFiles(TempGuid);
        }

        /// <summary>
        /// Calls when sales pick tickets form is shown
        /// </summary>
        /// <param name="salesPickTicketsViewModel">sales pick tickets viewmodel</param>
        /// <param name="connectionString">sql connection string</param>
        async void AfterOpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel, string connectionString = "")
        {
            try
            {
                // Picked quantities come from the pick ticket detail of ExistingSoNumber and are
                // compared with the quantities on the sales lines.
                POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);
                // WH Change
                ObservableCollection<WHOrdersEntity> whOrders = new ObservableCollection<WHOrdersEntity>();

                // The detail is read only when a pick tickets view model was passed. Without one,
                // every part on the document is treated as unpicked.
                if (salesPickTicketsViewModel != null)
                {
                    var pickTicketDT = new ObservableCollection<PickTicketsDTEntity>(await posDashboardDB.GetPickTicketsDTData(ExistingSoNumber));
                    if (pickTicketDT != null)
                    {
                        foreach (var pickTicket in pickTicketDT)
                        {
                            WHOrdersEntity whOrdersEntity = new WHOrdersEntity();
                            whOrdersEntity.PartNumber = pickTicket.PartNumber;
                            whOrdersEntity.TatalQuantity = pickTicket.QuantityPicked;
                            whOrders.Add(whOrdersEntity);
                        }
                    }
                }

                // Quantities of sales lines that share a part number are added to the first entry
                // whose part number matches (case-sensitive). Parts not found get a new entry with
                // a picked quantity of 0.
                for (var i = 0; i < SalesEntities.Count; i++)
                {
                    string menu = SalesEntities[i].Number;
                    bool isAdded = false;
                    if (!string.IsNullOrEmpty(menu))
                    {
                        foreach (var order in whOrders)
                        {
                            if (string.Compare(order.PartNumber, menu) == 0)
                            {
                                order.QuantityOnDocument = order.QuantityOnDocument + SalesEntities[i].Qty;
                                isAdded = true;
                                break;
                            }
                        }
                        if (!isAdded)
                        {
                            WHOrdersEntity whOrdersEntity = new WHOrdersEntity();
                            whOrdersEntity.PartNumber = menu;
                            whOrdersEntity.TatalQuantity = 0;
                            whOrdersEntity.QuantityOnDocument = whOrdersEntity.QuantityOnDocument + SalesEntities[i].Qty;
                            whOrders.Add(whOrdersEntity);
                        }
                    }
                }

                WHCompareViewModel whCompareViewModel = new WHCompareViewModel();
                foreach (var order in whOrders)
                {
                    // Difference is 0 when the quantities match. It is the document quantity when
                    // nothing was picked, and otherwise picked minus document. For example, picked
                    // 5 and document 3 gives 2, while picked 0 and document 4 gives 4.
                    if (order.TatalQuantity == order.QuantityOnDocument)
                    {
                        whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                            {
                                PartNumber = order.PartNumber,
                                TatalQuantity = order.TatalQuantity,
                                QuantityOnDocument = order.QuantityOnDocument,
                                Difference = 0
                            });
                    }
                    else
                        if (order.QuantityOnDocument != 0 && order.TatalQuantity == 0)
                        {
                            whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                            {
                                PartNumber = order.PartNumber,
                                TatalQuantity = order.TatalQuantity,
                                QuantityOnDocument = order.QuantityOnDocument,
                                Difference = order.QuantityOnDocument
                            });
                        }
                        else
                        {
                            whCompareViewModel.ComparisionData.Add(new WHOrdersEntity
                            {
                                PartNumber = order.PartNumber,
                                TatalQuantity = order.TatalQuantity,
                                QuantityOnDocument = order.QuantityOnDocument,
                                Difference = order.TatalQuantity - order.QuantityOnDocument
                            });
                        }

                }
            }
            catch (Exception ex)
            {
                // Errors are shown in a dialog and go no further, because the method is async
                // void.
                ErrorDialog.ShowDialog(ex, disaplayMessage: true);
            }
        }

        /// <summary>
        /// Opens the sales pic tickets form 
        /// </summary>
        /// <param name="salesPickTicketsViewModel">sales pick tickets viewmodel</param>
        /// <param name="connectionString">sql connection string</param>
        async void OpenSalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel, string connectionString = "")
        {
            // When the warning flag is set, answering No clears the form and the pick tickets form
            // is not opened.
            if (_isShowNotPickedWarning)
            {
                if (CustomMessageBoxPOS.Show(String.Format(ExceptionMessage.PickedTicketsStatusMessage, SystemVariables.PL_MessageDisplay), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.No)
                {
                    ClearForm(true);
                    return;
                }
            }
            // The comparison runs only when a handler exists, a view model was passed and the
            // handler reports true.
            if ((EventOpenPickTicketsForm != null) && (salesPickTicketsViewModel != null) && (EventOpenPickTicketsForm(salesPickTicketsViewModel)))
            {
                AfterOpenSalesPickTickets(salesPickTicketsViewModel, connectionString);
            }
        }

        /// <summary>
        /// Retrieve the pick tickets and populate pick tickets list
        /// </summary>
        /// <param name="connectionString">sql connection string</param>
        async void PickTickets(string docID, string connectionString = "")
        {
            try
            {
                POSDashboardDB posDashboardDB = new POSDashboardDB(connectionString);
                // A fresh view model is filled for each call, so its list holds only the tickets
                // for docID.
                SalesPickTicketsViewModel salesPickTicketsViewModel = new SalesPickTicketsViewModel("", "");
                var pickTicket = await posDashboardDB.GetPickTicketsData(docID);
                ObservableCollection<PickTicketsEntity> booking = new ObservableCollection<PickTicketsEntity>(pickTicket);
                if (booking != null && booking.Count > 0)
                {
                    for (int i = 0; i < booking.Count; i++)
                    {
                        salesPickTicketsViewModel.PickTicketsList.Add(new PickTicketsEntity
                        {
                            PkTkDocID = booking[i].PkTkDocID,
                            JournalDate = booking[i].JournalDate,
                            Picked = booking[i].Picked == null ? (DateTime?)null : booking[i].Picked,
                            IsPicked = Convert.ToBoolean(booking[i].IsPicked)
                        });

                        // The flag is rewritten for every ticket, so after the loop it holds the
                        // IsPicked value of the last ticket.
                        _isShowNotPickedWarning = Convert.ToBoolean(booking[i].IsPicked);
                    }
                }
                else
                    salesPickTicketsViewModel = null;
                // With no tickets the view model is null, so the form is not opened, but the
                // warning prompt in OpenSalesPickTickets can still appear.
                OpenSalesPickTickets(salesPickTicketsViewModel, connectionString);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, disaplayMessage: true);
                // A failed load shows the error and clears the whole form.
                ClearForm(true);
            }
        }
        #endregion


        #endregion
    }
}
