/*
 * Imports customer invoice history from the source history header and line tables into invoice
 * documents, as one step of a conversion wizard. ImportCustInvHistClick loads the history header
 * list and walks it, skipping any document whose number already exists. For each new document it
 * builds an invoice header from the matched customers and from the salesperson, currency, terms
 * and tax mappings held on the view model, saves it, then reads that document's lines and saves
 * them one at a time. Signs of quantities and amounts are set per line from the credit flags and
 * the signs of the source quantity and unit price. Button states, status text and progress fields
 * are shared with the wizard and change before, during and after the run.
 */
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// Runs the whole import in one pass; being async void, it returns to its caller at the
        /// first await and handles its own exceptions. Any error other than the tolerated SQL error
        /// stops the loop at that header, and documents saved before it remain saved.
        /// </summary>
        private async void ImportCustInvHistClick()
        {
            // The import and cancel buttons are locked and skip is hidden while running; the
            // import button is set back to true only on failure, so after a successful run it
            // stays disabled.
            IsCustInvoiceEnabled = false;
            IsCancelButtonEnabled = false;
            SkipButtonVisibility = "Hidden";
            try
            {
                // The header list is read once; its count drives the progress maximum and the
                // final summary.
                ObservableCollection<UtilityPervHistoryHeaderEntity> lstHistHeader = new ObservableCollection<UtilityPervHistoryHeaderEntity>(await _importPastelConvWizarddb.GetUtilityPervHistoryHeaderList());
                int TotalCustInvHistCount = lstHistHeader.Count;
                // Counts only headers that were newly written together with all their lines;
                // skipped and failed headers are not counted.
                int CustInvHistImportedCount = 0;
                StatusBarValue = 0;
                StatusBarMaximum = TotalCustInvHistCount;
                foreach (var historyHeader in lstHistHeader)
                {
                    Status = "Importing " + SystemVariables.PL_NameCustomer + " Invoice History (" + StatusBarValue + ") of (" + TotalCustInvHistCount + ")";
                    try
                    {
                        // Per-document state starts fresh for each header: the address text, the
                        // mapped foreign currency code used later by the lines, and the foreign
                        // and credit flags.
                        var tempStreetaddress = "";
                        var invdocnumber = "";
                        var custCurrencyCode = string.Empty;
                        var IsForeign = false;
                        var IsCreditHDR = false;
                        invdocnumber = historyHeader.DocumentNumber.Trim();

                        // Document type 4 marks a credit header; it negates the header totals and
                        // selects entry type 7 for every line of this document.
                        if (historyHeader.DocumentType == 4)
                        {
                            IsCreditHDR = true;
                        }

                        // A document whose trimmed number already exists is not imported again, so
                        // rerunning the step skips it and leaves it out of the imported count.
                        if (await _importPastelConvWizarddb.GetInvoiceDocCount(invdocnumber) == 0)
                        {
                            // Customers are looked up by the header's customer code; each match
                            // appends its address, so several matches give concatenated addresses,
                            // and no match leaves the address empty and the document in home
                            // currency.
                            var lstCustomers = new ObservableCollection<CustomerEntity>(await _importPastelConvWizarddb.GetCustomersListByCustName(historyHeader.CustomerCode));

                            foreach (var cust in lstCustomers)
                            {
                                // Description and street lines end with a newline, city, province
                                // and postal code share one line separated by spaces, and the
                                // country goes on its own line. For example, Description "Shop",
                                // Street1 "1 Main", City "Town", Postal "1000" and Country "Land",
                                // with the others empty, give "Shop", "1 Main", "Town 1000 " and
                                // "Land" on four lines.
                                if (cust.Description.Length > 0)
                                    tempStreetaddress += cust.Description + Environment.NewLine;

                                if (cust.Street1.Length > 0)
                                    tempStreetaddress += cust.Street1 + Environment.NewLine;

                                if (cust.Street2.Length > 0)
                                    tempStreetaddress += cust.Street2 + Environment.NewLine;

                                if (cust.City.Length > 0)
                                    tempStreetaddress += cust.City + " ";

                                if (cust.Province.Length > 0)
                                    tempStreetaddress += cust.Province + " ";

                                if (cust.Postal.Length > 0)
                                    tempStreetaddress += cust.Postal + " ";

                                if (cust.Country.Length > 0)
                                    tempStreetaddress += Environment.NewLine + cust.Country;

                                // One non-home customer is enough to treat the whole document and
                                // all its lines as foreign.
                                if (cust.Home == false)
                                    IsForeign = true;
                            }

                            var invoiceDoc = new InvoiceDocEntity();

                            // The id keeps only its first 50 characters; a 60-character number
                            // keeps characters 1 to 50.
                            invoiceDoc.InvDocID = invdocnumber.Length > 50 ? invdocnumber.Substring(0, 50) : invdocnumber;
                            // The document date fills the system, journal and required dates here
                            // and Field13 and Field14 further down.
                            invoiceDoc.SystemDate = historyHeader.DocumentDate;
                            invoiceDoc.JournalDate = historyHeader.DocumentDate;
                            invoiceDoc.Required = historyHeader.DocumentDate;
                            invoiceDoc.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            invoiceDoc.CustName = historyHeader.CustomerCode;
                            // The same address text is used for sold-to and ship-to, each cut at
                            // 500 characters.
                            invoiceDoc.SoldTo = tempStreetaddress.Length > 500 ? tempStreetaddress.Substring(0, 500) : tempStreetaddress;
                            invoiceDoc.ShipTo = tempStreetaddress.Length > 500 ? tempStreetaddress.Substring(0, 500) : tempStreetaddress;
                            invoiceDoc.Reference = historyHeader.OrderNumber;
                            invoiceDoc.DiscPerc = historyHeader.DiscountPercent;

                            // The header total is treated as the pre-tax amount and tax is added
                            // to it: Total 100 and TotalTax 15 give 100, 15 and 115, which become
                            // -100, -15 and -115 on a credit.
                            decimal subTotal = historyHeader.Total;
                            decimal vat = historyHeader.TotalTax;
                            decimal total = subTotal + vat;

                            if (IsCreditHDR)
                            {
                                subTotal *= -1;
                                vat *= -1;
                                total *= -1;
                            }

                            invoiceDoc.SubTotal = subTotal;
                            invoiceDoc.DiscAmt = 0;
                            invoiceDoc.VAT = vat;

                            invoiceDoc.Total = total;
                            invoiceDoc.FromSO = false;
                            invoiceDoc.HistoryTrans = false;
                            // The three messages are trimmed and joined with no separator, then
                            // cut at 500 characters; "Thanks", "Call us" and "" give "ThanksCall
                            // us".
                            invoiceDoc.Notes = (historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim()).Length > 500 ? (historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim()).Substring(0, 500) : (historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim());
                            // The history document is marked printed and emailed, with payment
                            // method 0 and the payment text "On Account" set below.
                            invoiceDoc.Printed = true;
                            invoiceDoc.Emailed = true;
                            invoiceDoc.PaidBy = 0;

                            // The salesperson is the first entry whose code matches the header's
                            // salesman code; with no match the name is null on the header and on
                            // every line.
                            string salesname = "";
                            // Get Sales name
                            var salespersonentity = this.UtilitySalesPersonsEntities.Where(a => a.Code == historyHeader.SalesmanCode).Count() > 0 ? this.UtilitySalesPersonsEntities.Where(a => a.Code == historyHeader.SalesmanCode).First() : null;
                            if (salespersonentity != null)
                            {
                                salesname = salespersonentity.SalesName;
                            }
                            else
                            {
                                salesname = null;
                            }
                            invoiceDoc.SalesName = salesname;

                            invoiceDoc.AddInfo = "";

                            // Home documents zero every foreign amount and use exchange rate 1, so
                            // the formatted texts show home amounts.
                            if (IsForeign == false)
                            {
                                invoiceDoc.Currency = SystemVariables.PL_HomeCurrencyCode;
                                invoiceDoc.IsForeign = false;
                                invoiceDoc.SubTotalF = 0;
                                invoiceDoc.DiscAmtF = 0;
                                invoiceDoc.VATF = 0;
                                invoiceDoc.TotalF = 0;
                                invoiceDoc.Exchange = 1;

                                // Each of these fields receives the amount formatted with the
                                // pattern "#,##0.00".
                                invoiceDoc.SubFormated = string.Format("{0:#,##0.00}", subTotal);
                                // With a culture that groups with commas and uses a point for
                                // decimals, 1234.5 gives "1,234.50"; the discount text is always
                                // "0.00" in that culture.
                                invoiceDoc.DiscFormatted = string.Format("{0:#,##0.00}", 0);
                                invoiceDoc.VATFormatted = string.Format("{0:#,##0.00}", vat);
                                invoiceDoc.TotFormatted = string.Format("{0:#,##0.00}", total);
                            }
                            else
                            {
                                // Foreign totals come from the header's foreign-currency fields,
                                // summed and negated for credits in the same way as the home
                                // totals.
                                var fSubTotal = historyHeader.FCurrTotal;
                                var fVat = historyHeader.FCurrTotalTax;
                                var fTotal = fSubTotal + fVat;

                                if (IsCreditHDR)
                                {
                                    fSubTotal *= -1;
                                    fVat *= -1;
                                    fTotal *= -1;
                                }

                                // The currency mapped to the source code, or null when none maps.
                                var currencyentity = this.UtilityCurrencyEntities.Where(a => a.PPCurrency == historyHeader.CurrencyCode.ToString()).FirstOrDefault();
                                // When no currency maps, the document's Currency is not assigned
                                // here and custCurrencyCode stays empty, and the lines then store
                                // that empty code as their currency.
                                if (currencyentity != null)
                                {
                                    invoiceDoc.Currency = currencyentity.Currency;
                                    custCurrencyCode = currencyentity.Currency;
                                }
                                // The document is marked foreign even without a mapped currency,
                                // and the exchange rate is copied from the header unchanged.
                                invoiceDoc.IsForeign = true;
                                invoiceDoc.SubTotalF = fSubTotal;
                                invoiceDoc.DiscAmtF = 0;
                                invoiceDoc.VATF = fVat;

                                invoiceDoc.TotalF = fTotal;
                                invoiceDoc.Exchange = historyHeader.ExchangeRate;

                                // Same formatting as above, applied to the foreign amounts.
                                invoiceDoc.SubFormated = string.Format("{0:#,##0.00}", fSubTotal);
                                invoiceDoc.DiscFormatted = string.Format("{0:#,##0.00}", 0);
                                invoiceDoc.VATFormatted = string.Format("{0:#,##0.00}", fVat);
                                invoiceDoc.TotFormatted = string.Format("{0:#,##0.00}", fTotal);
                            }

                            // Delivery cost text is always a formatted zero.
                            invoiceDoc.DeliveryCostFormatted = string.Format("{0:#,##0.00}", 0);

                            // When no term maps to the source code, the fallback term below is
                            // used.
                            var termsentity = this.UtilityTermsEntities.Where(a => a.PPTerm == historyHeader.Terms.ToString()).FirstOrDefault();
                            // Terms are matched by comparing each mapping's PPTerm with the
                            // header's terms value as a string; the first match wins.
                            if (termsentity != null)
                            {
                                invoiceDoc.Term = termsentity.Term;
                            }
                            else
                            {
                                invoiceDoc.Term = "30 Days From Invoice";
                            }

                            // The twelve free text fields are blanked.
                            invoiceDoc.Field1 = "";
                            invoiceDoc.Field2 = "";
                            invoiceDoc.Field3 = "";
                            invoiceDoc.Field4 = "";
                            invoiceDoc.Field5 = "";
                            invoiceDoc.Field6 = "";
                            invoiceDoc.Field7 = "";
                            invoiceDoc.Field8 = "";
                            invoiceDoc.Field9 = "";
                            invoiceDoc.Field10 = "";
                            invoiceDoc.Field11 = "";
                            invoiceDoc.Field12 = "";
                            invoiceDoc.Field13 = historyHeader.DocumentDate;
                            invoiceDoc.Field14 = historyHeader.DocumentDate;
                            invoiceDoc.Bookmark = false;
                            invoiceDoc.PaidByText = "On Account";
                            invoiceDoc.ShipmentsAuditTrail = false;

                            // The header is saved before any line is read, and its lines are then
                            // written under the trimmed document number; a failure here skips all
                            // lines of this document.
                            await _importPastelConvWizarddb.ImportInvoiceDoc(invoiceDoc);

                            // desc and lineno carry the last real line across iterations so
                            // continuation rows can extend it.
                            string desc = "";
                            int lineno = 0;
                            // Lines are fetched with the untrimmed document number and the
                            // header's document type.
                            var lstHistoryLines = new ObservableCollection<UtilityPervHistoryLinesEntity>(await _importPastelConvWizarddb.GetUtilityPervHistoryLinesList(historyHeader.DocumentNumber, historyHeader.DocumentType));

                            foreach (var historyline in lstHistoryLines)
                            {
                                // A row whose item code is a single quote is a continuation: its
                                // text is appended to the previous line's description and that
                                // saved line is updated in place, with no new line added. For
                                // example, "Widget" followed by a continuation "blue" gives
                                // "Widget - blue"; if a continuation comes first, lineno is 0 and
                                // the text becomes "- blue".
                                if (historyline.ItemCode == "'")
                                {
                                    desc = desc + " - " + historyline.Description;
                                    await _importPastelConvWizarddb.UpdateInvoiceDocDT(invdocnumber.Trim(), lineno, desc.Trim());
                                    continue;
                                }

                                bool IsCreditDT = false;

                                // Credit status for signs comes from the line's own document type,
                                // while the entry type further down follows the header's.
                                if (historyline.DocumentType == 4)
                                {
                                    IsCreditDT = true;
                                }

                                // Only real lines advance the number, so line numbers run 1, 2, 3
                                // whatever continuation rows sit between them.
                                desc = historyline.Description.Trim();
                                lineno = lineno + 1;
                                var invoiceDocDT = new InvoiceDocDTEntity();
                                invoiceDocDT.InvDocID = invdocnumber.Trim();
                                invoiceDocDT.LineNo = lineno;
                                invoiceDocDT.PartNumber = historyline.ItemCode.Trim();

                                // An empty store code, or one of only spaces, falls back to the
                                // current user's default location.
                                if (historyline.MultiStore.Trim() == "")
                                {
                                    invoiceDocDT.Location = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                                }
                                else
                                {
                                    invoiceDocDT.Location = historyline.MultiStore.Trim();
                                }

                                invoiceDocDT.PartDesc = desc.Trim();

                                decimal qty = historyline.Qty;
                                // Units longer than 15 characters are cut to 15.
                                string unitused = historyline.UnitUsed.Length > 15 ? historyline.UnitUsed.Substring(0, 15) : historyline.UnitUsed;
                                decimal priceEaExc = historyline.UnitPrice;
                                decimal priceEaInc = historyline.InclusivePrice;
                                decimal taxamt = historyline.TaxAmt;
                                decimal discountAmount = historyline.DiscountAmount;

                                // Prices and the line amount are made positive first; the branches
                                // below reapply a sign to the amount and the quantity, while the
                                // stored unit prices stay positive.
                                if (priceEaExc < 0)
                                    priceEaExc *= -1;

                                if (priceEaInc < 0)
                                    priceEaInc *= -1;

                                if (discountAmount < 0)
                                    discountAmount *= -1;

                                invoiceDocDT.PriceEaExc = priceEaExc;
                                invoiceDocDT.PriceEaInc = priceEaInc;

                                // Credit lines negate quantity and tax first, then pick the final
                                // signs by case.
                                if (IsCreditDT)
                                {
                                    qty = qty * -1;

                                    taxamt = taxamt * -1;

                                    decimal cogs = 0;

                                    // Negative price with positive quantity: the stored quantity
                                    // flips back to the source quantity, which is positive, COGS
                                    // uses it, and the amount stays positive.
                                    if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                    {
                                        invoiceDocDT.Qty = qty * -1;
                                        invoiceDocDT.StockQty = qty * -1;
                                        // COGS is computed only for physical items, those with a
                                        // non-zero Physical value, and rounded to two decimals;
                                        // other items keep 0.
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * (qty * -1), 2);
                                    }
                                    else if (historyline.Qty < 0)
                                    {
                                        // Negative source quantity: after the negation above it is
                                        // positive, so quantity, COGS and amount are all positive.
                                        invoiceDocDT.Qty = qty;
                                        invoiceDocDT.StockQty = qty;
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * qty, 2);
                                    }
                                    else
                                    {
                                        // Any other credit line, such as Qty 2, DiscountAmount 20
                                        // and TaxAmt 3, stores quantity -2, amount -20, tax -3 and
                                        // inclusive total -23, with COGS negative as well.
                                        discountAmount *= -1;
                                        invoiceDocDT.Qty = qty;
                                        invoiceDocDT.StockQty = qty;
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * qty, 2);
                                    }

                                    // The possibly negated amount is the exclusive line total, and
                                    // the inclusive total adds the tax, which was negated above.
                                    invoiceDocDT.COGS = cogs;
                                    invoiceDocDT.LineTotExc = discountAmount;
                                    invoiceDocDT.LineTaxAmt = taxamt;
                                    invoiceDocDT.LineTotInc = discountAmount + taxamt;

                                    // Home lines zero every foreign field.
                                    if (IsForeign == false)
                                    {
                                        invoiceDocDT.Currency = SystemVariables.PL_HomeCurrencyCode;
                                        invoiceDocDT.IsForeign = false;
                                        invoiceDocDT.PriceEaExcF = 0;
                                        invoiceDocDT.LineTotExcF = 0;
                                        invoiceDocDT.LineTaxAmtF = 0;
                                        invoiceDocDT.EaIncTaxF = 0;
                                        invoiceDocDT.TotIncTaxF = 0;
                                    }
                                    else
                                    {
                                        // Foreign prices and the foreign amount are made positive,
                                        // as the home ones were.
                                        decimal tempFUnitPrice = historyline.FCurrUnitPrice;
                                        decimal tempFInclPrice = historyline.FCurrInclPrice;
                                        decimal tempFDiscountAmt = historyline.FCDiscountAmount;

                                        if (tempFUnitPrice < 0)
                                            tempFUnitPrice *= -1;

                                        if (tempFInclPrice < 0)
                                            tempFInclPrice *= -1;

                                        if (tempFDiscountAmt < 0)
                                            tempFDiscountAmt *= -1;

                                        invoiceDocDT.PriceEaExcF = tempFUnitPrice;
                                        invoiceDocDT.EaIncTaxF = tempFInclPrice;

                                        decimal fcTaxAmt = historyline.FCurrTaxAmount;
                                        // The foreign tax is always negated on credit lines,
                                        // whatever the sign of the source value.
                                        fcTaxAmt *= -1;

                                        // The foreign amount is negated in the same case as the
                                        // home amount, the last branch above, so both totals carry
                                        // the same sign.
                                        if (!(historyline.UnitPrice < 0 && historyline.Qty > 0) && !(historyline.Qty < 0))
                                        {
                                            tempFDiscountAmt *= -1;
                                        }

                                        // Foreign lines store the currency mapped for the header.
                                        invoiceDocDT.Currency = custCurrencyCode;
                                        invoiceDocDT.IsForeign = true;
                                        invoiceDocDT.LineTotExcF = tempFDiscountAmt;
                                        invoiceDocDT.LineTaxAmtF = fcTaxAmt;
                                        invoiceDocDT.TotIncTaxF = tempFDiscountAmt + fcTaxAmt;
                                    }
                                }
                                else
                                {
                                    // Non-credit lines keep the source tax sign; only the amount
                                    // and quantity signs are adjusted.
                                    decimal cogs = 0;

                                    // Negative price with positive quantity is stored as a
                                    // negative quantity and a negative amount; Qty 1, UnitPrice -5
                                    // and DiscountAmount 5 store quantity -1 and amount -5, and
                                    // COGS is negative too.
                                    if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                    {
                                        discountAmount *= -1;
                                        invoiceDocDT.Qty = qty * -1;
                                        invoiceDocDT.StockQty = qty * -1;
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * (qty * -1), 2);
                                    }
                                    else if (historyline.Qty < 0)
                                    {
                                        // A negative quantity keeps its sign and the amount is
                                        // made negative to match.
                                        discountAmount *= -1;
                                        invoiceDocDT.Qty = qty;
                                        invoiceDocDT.StockQty = qty;
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * qty, 2);
                                    }
                                    else
                                    {
                                        // Ordinary lines keep a positive quantity and a positive
                                        // amount.
                                        invoiceDocDT.Qty = qty;
                                        invoiceDocDT.StockQty = qty;
                                        if (historyline.Physical != 0)
                                            cogs = Math.Round(historyline.CostPrice * qty, 2);
                                    }

                                    invoiceDocDT.COGS = cogs;
                                    invoiceDocDT.LineTotExc = discountAmount;
                                    invoiceDocDT.LineTaxAmt = taxamt;
                                    invoiceDocDT.LineTotInc = discountAmount + taxamt;
                                    if (IsForeign == false)
                                    {
                                        invoiceDocDT.Currency = SystemVariables.PL_HomeCurrencyCode;
                                        invoiceDocDT.IsForeign = false;
                                        invoiceDocDT.PriceEaExcF = 0;
                                        invoiceDocDT.LineTotExcF = 0;
                                        invoiceDocDT.LineTaxAmtF = 0;
                                        invoiceDocDT.EaIncTaxF = 0;
                                        invoiceDocDT.TotIncTaxF = 0;
                                    }
                                    else
                                    {
                                        decimal tempFUnitPrice = historyline.FCurrUnitPrice;
                                        decimal tempFInclPrice = historyline.FCurrInclPrice;
                                        decimal tempFDiscountAmt = historyline.FCDiscountAmount;

                                        if (tempFUnitPrice < 0)
                                            tempFUnitPrice *= -1;

                                        if (tempFInclPrice < 0)
                                            tempFInclPrice *= -1;

                                        if (tempFDiscountAmt < 0)
                                            tempFDiscountAmt *= -1;

                                        invoiceDocDT.PriceEaExcF = tempFUnitPrice;
                                        invoiceDocDT.EaIncTaxF = tempFInclPrice;

                                        // Foreign tax keeps the source sign on non-credit lines,
                                        // unlike credit lines where it is always negated.
                                        decimal fcTaxAmt = historyline.FCurrTaxAmount;

                                        // The foreign amount is negated in the same two cases as
                                        // the home amount above.
                                        if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                        {
                                            tempFDiscountAmt *= -1;
                                        }
                                        else if (historyline.Qty < 0)
                                        {
                                            tempFDiscountAmt *= -1;
                                        }

                                        // The header's mapped currency is stored, which is empty
                                        // when no mapping was found.
                                        invoiceDocDT.Currency = custCurrencyCode;
                                        invoiceDocDT.IsForeign = true;
                                        invoiceDocDT.LineTotExcF = tempFDiscountAmt;
                                        invoiceDocDT.LineTaxAmtF = fcTaxAmt;
                                        invoiceDocDT.TotIncTaxF = tempFDiscountAmt + fcTaxAmt;
                                    }
                                }

                                // The same unit, defaulted to "EA" when empty, becomes both Unit
                                // and StockUnit.
                                if (unitused.Length == 0)
                                    unitused = "EA";

                                invoiceDocDT.Unit = unitused;

                                // Non-physical items are stored as type 4 and physical ones as
                                // type 1, matching the COGS rule above.
                                if (historyline.Physical == 0)
                                    invoiceDocDT.Type = 4;
                                else
                                    invoiceDocDT.Type = 1;

                                // The line's tax type, as a string, is matched to the first
                                // mapping with the same TaxCode; with no match the tax code stays
                                // empty.
                                string taxCode = "";

                                // Get Tax code
                                var taxCodeEntity = this.MapTaxCodeEntities.Where(a => a.TaxCode == historyline.TaxType.ToString()).Count() > 0 ? this.MapTaxCodeEntities.Where(a => a.TaxCode == historyline.TaxType.ToString()).First() : null;

                                if (taxCodeEntity != null)
                                {
                                    // When the mapped sales tax code contains a tab, only the text
                                    // before it is kept. For example, "VAT1\tdesc" gives "VAT1".
                                    if (taxCodeEntity.TaxCodeSales.Contains("\t"))
                                    {
                                        taxCode = taxCodeEntity.TaxCodeSales.Substring(0, taxCodeEntity.TaxCodeSales.IndexOf("\t"));
                                    }
                                    else
                                    {
                                        taxCode = taxCodeEntity.TaxCodeSales;
                                    }
                                }
                                invoiceDocDT.TaxCode = taxCode;
                                // The source percentage is divided by 100 and stored as a
                                // fraction.
                                invoiceDocDT.LineDiscPerc = (decimal)(historyline.DiscountPercentage / 100);
                                invoiceDocDT.LineDiscAmt = 0;
                                invoiceDocDT.LineDiscAmtF = 0;
                                invoiceDocDT.InvField1 = "";
                                invoiceDocDT.InvField2 = "";
                                invoiceDocDT.InvField3 = "";
                                invoiceDocDT.InvField4 = "";
                                invoiceDocDT.InvField5 = "";
                                invoiceDocDT.InvField6 = "";
                                invoiceDocDT.LineField1 = "";
                                invoiceDocDT.LineField2 = "";
                                invoiceDocDT.LineField3 = "";
                                invoiceDocDT.LineField4 = "";
                                invoiceDocDT.LineField5 = "";
                                invoiceDocDT.LineField6 = "";
                                invoiceDocDT.LineField7 = "";
                                invoiceDocDT.LineField8 = "";
                                invoiceDocDT.LineField9 = "";
                                invoiceDocDT.LineField10 = "";
                                invoiceDocDT.LineField11 = "";
                                invoiceDocDT.LineField12 = "";
                                invoiceDocDT.DiscountTax = false;
                                invoiceDocDT.StockUnit = unitused;
                                invoiceDocDT.StandardCost = 0;
                                invoiceDocDT.LastPPUnit = 0;
                                // Lines store null instead of an empty salesperson name; a
                                // salesperson that was not found is already null.
                                if (salesname == "")
                                {
                                    invoiceDocDT.SalesName = null;
                                }
                                else
                                {
                                    invoiceDocDT.SalesName = salesname;
                                }
                                invoiceDocDT.SOQty = 0;
                                invoiceDocDT.SOQtyRemain = 0;
                                invoiceDocDT.PartExtendedDesc = "";

                                // Entry type 7 for credit headers and 1 otherwise is passed along
                                // with the line's cost code; it follows the header flag even when
                                // a line's own type differs.
                                int entrytype = IsCreditHDR ? 7 : 1;

                                // A failed line save propagates to the per-header handlers,
                                // leaving the header and earlier lines saved and the document
                                // uncounted.
                                try
                                {
                                    await _importPastelConvWizarddb.ImportInvoiceDocDT(invoiceDocDT, historyline.CostCode, entrytype);
                                }
                                catch (Exception ex)
                                {
                                    throw ex;
                                }
                            }

                            // Counted only after every line of the document has been saved.
                            CustInvHistImportedCount = CustInvHistImportedCount + 1;
                        }
                        else
                        {
                            if (IsCreditHDR)
                            {
                                invdocnumber = "CN" + invdocnumber;
                            }
                            else
                            {
                                invdocnumber = "IN" + invdocnumber;
                            }
                        }
                    }
                    catch (SqlException ex)
                    {
                        // SQL errors numbered 2627 end this header quietly and the loop goes on
                        // with the next one; any other error leaves the loop through the outer
                        // catch.
                        if (ex.Number != 2627)
                            throw ex;
                    }
                    catch (Exception ex)
                    {
                        // Non-SQL errors are rethrown, ending the import at this header.
                        throw ex;
                    }
                }
                // The summary reports newly imported documents against all headers read, including
                // the ones skipped because they already existed.
                MsgImportCustInvHist = "Imported (" + CustInvHistImportedCount + ") of (" + TotalCustInvHistCount + ")" + SystemVariables.PL_NameCustomer + " Invoice History";
                // Going back is blocked once the step has run.
                IsPreviousButtonEnabled = false;
                // Next stays available only when the vendor invoices step or the open items step
                // is selected.
                if (PastelConvStepsEntity.VendorInvoices == false && PastelConvStepsEntity.OpenItems == false)
                {
                    IsNextButtonEnabled = false;
                }
                else
                {
                    IsNextButtonEnabled = true;
                }
                // Marks this step as done and turns the cancel button into Finish.
                WizCustInvHist = true;
                CancelButtonContent = "Finish";
                Status = "";
                StatusBarValue = 0;
            }
            catch (Exception ex)
            {
                // On failure the import button is re-enabled so the step can run again; documents
                // already written remain, and a rerun skips them by number.
                IsCustInvoiceEnabled = true;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Cancel is re-enabled whether the import succeeded or failed.
                IsCancelButtonEnabled = true;
            }
        }

    }
}
