/*
 * Copies vendor invoice history from the imported Pastel history tables into the invoice document
 * tables. Each history header whose trimmed document number is not yet stored becomes one invoice
 * header, built from the header's amounts plus the address and home/foreign flag of the vendors
 * matching its customer code. That document's history lines are then read and written as detail
 * rows numbered from 1. Comment lines, with item code "'", add their text to the previous row's
 * description instead of making a row. Documents of type 9 are treated as credits and have their
 * signs flipped. When the loop ends, the wizard's buttons, message and status bar are set for the
 * next step.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using GalaSoft.MvvmLight.Command;

using System.Collections.ObjectModel;
using Palladium.DataAccess.Repository.ControlPanel;

using Microsoft.Win32;
using System.Data;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// This method import the Vendor Invoice History from PastelPartners
        /// </summary>
        private async void ImportVendInvHistClick()
        {
            // The method is async void, so nothing awaits it and the outer try/catch must handle
            // every failure. The import and cancel buttons are disabled and skip is hidden while
            // the loop runs; only cancel is turned back on, in the finally block.
            IsVendorInvoiceEnabled = false;
            IsCancelButtonEnabled = false;
            SkipButtonVisibility = "Hidden";
            try
            {
                // The header list is loaded once up front. Its count sets the status bar maximum
                // and the total shown in the final message.
                ObservableCollection<UtilityPervHistoryHeaderEntity> utilityPervHistoryHeaderList = new ObservableCollection<UtilityPervHistoryHeaderEntity>(await _importPastelConvWizarddb.GetUtilityPervHistoryHeaderListVendor());
                
                int vendInvHistCount = utilityPervHistoryHeaderList.Count;
                // Only headers actually written are counted. For example, 10 headers with 3
                // already present end as "Imported (7) of (10)".
                int vendInvHistImportedCount = 0;

                StatusBarValue = 0;
                StatusBarMaximum = vendInvHistCount;

                foreach (UtilityPervHistoryHeaderEntity historyHeader in utilityPervHistoryHeaderList)
                {
                    Status = "Importing " + Common.Shared.SystemVariables.PL_NameVendors + " Invoice History (" + StatusBarValue + ") of (" + vendInvHistCount + ")";

                    try
                    {
                        // These locals are declared inside the loop, so the address, currency and
                        // credit flags start fresh for every header.
                        string temp = string.Empty;
                        string docnumber = string.Empty;
                        string vendCurrencyCode = string.Empty;
                        bool isForeign = false;
                        bool isCreditHDR = false;

                        // The trimmed number is the key for the existence check and for every
                        // detail row. The untrimmed DocumentNumber is what is passed when the
                        // lines are fetched.
                        docnumber = historyHeader.DocumentNumber.Trim();
                        // Document type 9 marks a credit. This flag negates the header totals and
                        // picks transType 9 for costing.
                        if (historyHeader.DocumentType == 9)
                        {
                            isCreditHDR = true;
                        }

                        // Only a document number with no existing invoice is imported. An existing
                        // one goes to the else branch and is neither written nor counted.
                        if (await _importPastelConvWizarddb.GetInvoiceDocPCount(docnumber) == 0)
                        {
                            // Create the Address
                            foreach (VendorEntity vendorEntity in await _importPastelConvWizarddb.GetVendorsListByVendName(historyHeader.CustomerCode))
                            {
                                // The address is built as description, street1 and street2 each on
                                // their own line, then city, province and postal separated by
                                // spaces, then country on a new line. For example, "Shop", "1
                                // Main", "Town", "1234", "ZA" gives "Shop⏎1 Main⏎Town 1234 ⏎ZA".
                                // If several vendors match, their addresses are concatenated. If
                                // none match, the address stays empty.
                                if (vendorEntity.Description.Length > 0) temp += vendorEntity.Description.Trim() + Environment.NewLine;
                                if (vendorEntity.Street1.Length > 0) temp += vendorEntity.Street1.Trim() + Environment.NewLine;
                                if (vendorEntity.Street2.Length > 0) temp += vendorEntity.Street2.Trim() + Environment.NewLine;
                                if (vendorEntity.City.Length > 0) temp += vendorEntity.City.Trim() + " ";
                                if (vendorEntity.Province.Length > 0) temp += vendorEntity.Province.Trim() + " ";
                                if (vendorEntity.Postal.Length > 0) temp += vendorEntity.Postal.Trim() + " ";
                                if (vendorEntity.Country.Length > 0) temp += Environment.NewLine + vendorEntity.Country.Trim();
                                // Any matching vendor with Home false marks the whole document
                                // foreign. That choice decides which amounts fill the foreign
                                // fields and the formatted strings.
                                if (vendorEntity.Home == false) isForeign = true;
                            }

                            // Set Default Vend Currency
                            if (Common.Shared.SystemVariables.PL_MulticurrencyEnabled == false) vendCurrencyCode = Common.Shared.SystemVariables.PL_HomeCurrencyCode;

                            // This counts invoices already stored for the same vendor and order
                            // number, so a repeated order number can be given a numeric suffix
                            // below.
                            int invoiceCount = await _importPastelConvWizarddb.GetInvoiceDocPCountByVend(historyHeader.CustomerCode, historyHeader.OrderNumber);

                            InvoiceDocPEntity invoiceDocPEntity = new InvoiceDocPEntity();
                            // The document ID is capped at 50 characters. The detail rows use the
                            // uncapped docnumber.
                            invoiceDocPEntity.InvPDocID = docnumber.Length > 50 ? docnumber.Substring(0, 50) : docnumber;
                            invoiceDocPEntity.SystemDate = historyHeader.DocumentDate;
                            invoiceDocPEntity.JournalDate = historyHeader.DocumentDate;
                            invoiceDocPEntity.Required = historyHeader.DocumentDate;

                            invoiceDocPEntity.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                            invoiceDocPEntity.VendName = historyHeader.CustomerCode;
                            // The vendor address built above is stored as the ship-to text, capped
                            // at 500 characters.
                            invoiceDocPEntity.ShipTo = temp.Length > 500 ? temp.Substring(0, 500) : temp;
                            if (invoiceCount == 0)
                            {
                                invoiceDocPEntity.VendInvNo = historyHeader.OrderNumber.Length > 50 ? historyHeader.OrderNumber.Substring(0, 50) : historyHeader.OrderNumber;
                            } else
                            {
                                // A repeat order number is cut to 45 characters and gets " #" plus
                                // the existing count. For example, "PO123" with 2 earlier invoices
                                // becomes "PO123 #2".
                                invoiceDocPEntity.VendInvNo = (historyHeader.OrderNumber.Length > 45 ? historyHeader.OrderNumber.Substring(0, 45) : historyHeader.OrderNumber) + " #" + invoiceCount;
                            }
                            invoiceDocPEntity.DiscPerc = historyHeader.DiscountPercent;
                            decimal subtotal = historyHeader.Total;
                            decimal totalTax = historyHeader.TotalTax;
                            // The total is subtotal plus tax. For example, Total 100 and TotalTax
                            // 15 give 115. For a credit all three are negated to -100, -15 and
                            // -115.
                            decimal total = +(subtotal + totalTax);
                            if (isCreditHDR)
                            {
                                subtotal *= -1;
                                totalTax *= -1;
                                total *= -1;
                            }
                            invoiceDocPEntity.SubTotal = subtotal;
                            // The discount percent is copied from the header, but the discount
                            // amount is always stored as 0.
                            invoiceDocPEntity.DiscAmt = 0;
                            invoiceDocPEntity.VAT = totalTax;
                            invoiceDocPEntity.Total = total;

                            invoiceDocPEntity.FromPO = false;
                            invoiceDocPEntity.SourceMOP = "";
                            invoiceDocPEntity.HistoryTrans = false;
                            
                            // The three message fields are trimmed and joined with no separator,
                            // then capped at 500 characters.
                            invoiceDocPEntity.Notes = (historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim()).Length > 500 ? (historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim()).Substring(0, 500) : historyHeader.Message01.Trim() + historyHeader.Message02.Trim() + historyHeader.Message03.Trim();
                            invoiceDocPEntity.Printed = true;
                            invoiceDocPEntity.Emailed = true;
                            invoiceDocPEntity.PaidBy = 0;
                            // A home vendor gets zero foreign amounts and exchange rate 1, and its
                            // formatted strings come from the home amounts. With "#,##0.00",
                            // 1234.5 formats as "1,234.50" and -115 as "-115.00", following the
                            // current culture's separators.
                            if (isForeign == false)
                            {
                                invoiceDocPEntity.Currency = Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                                invoiceDocPEntity.IsForeign = false;
                                invoiceDocPEntity.SubTotalF = 0;
                                invoiceDocPEntity.DiscAmtF = 0;
                                invoiceDocPEntity.VATF = 0;
                                invoiceDocPEntity.TotalF = 0;
                                invoiceDocPEntity.Exchange = 1;
                                invoiceDocPEntity.SubFormated = String.Format("{0:#,##0.00}", subtotal);
                                invoiceDocPEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                invoiceDocPEntity.VATFormatted = String.Format("{0:#,##0.00}", totalTax);
                                invoiceDocPEntity.TotFormatted = String.Format("{0:#,##0.00}", total);
                            } else
                            {
                                // The foreign amounts come from the header's foreign-currency
                                // fields and follow the same sum-and-negate rule as the home
                                // amounts. The formatted strings in this branch show these foreign
                                // values.
                                decimal fSubTotal = historyHeader.FCurrTotal;
                                decimal fVAT = historyHeader.FCurrTotalTax;
                                decimal fTotal = fSubTotal + fVAT;
                                if (isCreditHDR)
                                {
                                    fSubTotal *= -1;
                                    fVAT *= -1;
                                    fTotal *= -1;
                                }
                                // The source currency code is matched as a string against the
                                // currency mapping list, and the first match is used. Without a
                                // match, Currency is not assigned here.
                                UtilityCurrencyEntity utilityCurrencyEntity = UtilityCurrencyEntities.Where(a => a.PPCurrency == historyHeader.CurrencyCode.ToString()).FirstOrDefault();
                                if (utilityCurrencyEntity != null)
                                {
                                    invoiceDocPEntity.Currency = utilityCurrencyEntity.Currency;
                                }
                                invoiceDocPEntity.IsForeign = true;
                                invoiceDocPEntity.SubTotalF = fSubTotal;
                                invoiceDocPEntity.DiscAmtF = 0;
                                invoiceDocPEntity.VATF = fVAT;
                                invoiceDocPEntity.TotalF = fTotal;
                                // The exchange rate is copied as-is from the history header, with
                                // no check against the mapped currency.
                                invoiceDocPEntity.Exchange = historyHeader.ExchangeRate;
                                invoiceDocPEntity.SubFormated = String.Format("{0:#,##0.00}", fSubTotal);
                                invoiceDocPEntity.DiscFormatted = String.Format("{0:#,##0.00}", 0);
                                invoiceDocPEntity.VATFormatted = String.Format("{0:#,##0.00}", fVAT);
                                invoiceDocPEntity.TotFormatted = String.Format("{0:#,##0.00}", fTotal);
                            }

                            /* Terms */
                            UtilityTermsEntity termsEntity = UtilityTermsEntities.Where(a => a.PPTerm == historyHeader.Terms.ToString()).Count() > 0 ? UtilityTermsEntities.Where(a => a.PPTerm == historyHeader.Terms.ToString()).First() : null;
                            // Terms are mapped by the source term code as a string, using the
                            // first match. Without a mapping, the fixed text "30 Days From
                            // Invoice" is stored.
                            if (termsEntity != null)
                            {
                                invoiceDocPEntity.Term = termsEntity.Term;
                            } else
                            {
                                invoiceDocPEntity.Term = "30 Days From Invoice";
                            }
                            // The custom header fields are stored as empty strings rather than
                            // left unset.
                            invoiceDocPEntity.Field1 = "";
                            invoiceDocPEntity.Field2 = "";
                            invoiceDocPEntity.Field3 = "";
                            invoiceDocPEntity.Field4 = "";
                            invoiceDocPEntity.Field5 = "";
                            invoiceDocPEntity.Field6 = "";
                            invoiceDocPEntity.Field7 = "";
                            invoiceDocPEntity.Field8 = "";
                            invoiceDocPEntity.Field9 = "";
                            invoiceDocPEntity.Field10 = "";
                            invoiceDocPEntity.Field11 = "";
                            invoiceDocPEntity.Field12 = "";
                            invoiceDocPEntity.FQConvert = false;
                            invoiceDocPEntity.SOCopy = false;
                            invoiceDocPEntity.SOCopyMulti = false;
                            invoiceDocPEntity.Bookmark = false;
                            // Reference keeps the full order number, unlike VendInvNo, which may
                            // be cut or given a suffix.
                            invoiceDocPEntity.Reference = historyHeader.OrderNumber;
                            invoiceDocPEntity.AddInfo = "";
                            invoiceDocPEntity.PaidByText = "On Account";
                            invoiceDocPEntity.RevisionNumber = 1;
                            invoiceDocPEntity.AccrualProcess = 1;
                            // The header is written before any of its lines, and the lines refer
                            // to it by docnumber. A duplicate-key failure here jumps to the catch,
                            // so that header's lines are skipped and it is not counted.
                            await _importPastelConvWizarddb.ImportInvoiceDocP(invoiceDocPEntity);

                            // desc and lineNo live outside the line loop, so a following comment
                            // line can reach the last real row.
                            string desc = "";
                            int lineNo = 0;
                            // Lines are fetched by the untrimmed document number and the header's
                            // document type. They are processed in the order the query returns
                            // them.
                            ObservableCollection<UtilityPervHistoryLinesEntity> utilityPervHistoryLinesEntity = new ObservableCollection<UtilityPervHistoryLinesEntity> (await _importPastelConvWizarddb.GetUtilityPervHistoryLinesList(historyHeader.DocumentNumber, historyHeader.DocumentType));
                            foreach (UtilityPervHistoryLinesEntity historyline in utilityPervHistoryLinesEntity)
                            {
                                // A comment line appends " - " and its text to the running
                                // description, then rewrites the current row. For example, "Bolt"
                                // followed by comments "zinc" and "M8" ends as "Bolt - zinc - M8".
                                if (historyline.ItemCode == "'")
                                {
                                    desc += " - " + historyline.Description;
                                    await _importPastelConvWizarddb.UpdateInvoiceDocPDT(docnumber, lineNo, desc);
                                }
                                else
                                {
                                    bool isCreditLine = false;
                                    // Credit handling for a line follows the line's own document
                                    // type. The costing transType below follows the header's type.
                                    if (historyline.DocumentType == 9)
                                    {
                                        isCreditLine = true;
                                    }
                                    desc = historyline.Description.Trim();
                                    // Only real lines advance the number, so rows are numbered 1,
                                    // 2, 3… with no gaps for comment lines.
                                    lineNo++;
                                    InvoiceDocPDTEntity invoiceDocPDTEntity = new InvoiceDocPDTEntity();
                                    invoiceDocPDTEntity.InvPDocID = docnumber;
                                    invoiceDocPDTEntity.LineNo = lineNo;
                                    invoiceDocPDTEntity.PartNumber = historyline.ItemCode;
                                    // A blank MultiStore value falls back to the current user's
                                    // default inventory location.
                                    if (historyline.MultiStore.Trim() == "")
                                    {
                                        invoiceDocPDTEntity.Location = HelperClasses.CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                                    }
                                    else
                                    {
                                        invoiceDocPDTEntity.Location = historyline.MultiStore;
                                    }
                                    invoiceDocPDTEntity.PartDesc = desc;

                                    decimal qty = historyline.Qty;
                                    // The unit is capped at 15 characters. If it is empty it
                                    // becomes "EA" further down.
                                    string uom = historyline.UnitUsed.Length > 15 ? historyline.UnitUsed.Substring(0, 15) : historyline.UnitUsed;
                                    decimal exPrice = historyline.UnitPrice;
                                    decimal incPrice = historyline.InclusivePrice;
                                    decimal tax = historyline.TaxAmt;
                                    // The line's amount excluding tax is read from the
                                    // DiscountAmount field.
                                    decimal lineSubTotal = historyline.DiscountAmount;
                                    // Prices and the line amount are made non-negative here, and
                                    // the cases below then apply the sign. The stored unit prices
                                    // always stay positive.
                                    if (exPrice < 0) exPrice *= -1;
                                    if (incPrice < 0) incPrice *= -1;
                                    if (lineSubTotal < 0) lineSubTotal *= -1;

                                    invoiceDocPDTEntity.PriceEaExc = exPrice;
                                    invoiceDocPDTEntity.EaIncTax = incPrice;

                                    // For a credit line, qty and tax are negated first. Take qty 2
                                    // and unit price -5: qty is stored back as +2 and the amount
                                    // stays positive. Take qty -3: it is stored as 3. Otherwise,
                                    // for example qty 2, price 5, amount 10, tax 1.5, the row gets
                                    // BuyQty -2, LineTotExc -10, LineTaxAmt -1.5 and TotIncTax
                                    // -11.5.
                                    if (isCreditLine)
                                    {
                                        qty *= -1;
                                        tax *= -1;
                                        if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                        {
                                            invoiceDocPDTEntity.BuyQty = qty * -1;
                                            invoiceDocPDTEntity.StockQty = qty * -1;
                                        } else if (historyline.Qty < 0)
                                        {
                                            invoiceDocPDTEntity.BuyQty = qty;
                                            invoiceDocPDTEntity.StockQty = qty;
                                        } else
                                        {
                                            lineSubTotal *= -1;
                                            invoiceDocPDTEntity.BuyQty = qty;
                                            invoiceDocPDTEntity.StockQty = qty;
                                        }
                                        invoiceDocPDTEntity.LineTotExc = lineSubTotal;
                                        invoiceDocPDTEntity.LineTaxAmt = tax;
                                        invoiceDocPDTEntity.TotIncTax = lineSubTotal + tax;

                                        if (isForeign == false)
                                        {
                                            invoiceDocPDTEntity.Currency = Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                                            invoiceDocPDTEntity.IsForeign = false;
                                            invoiceDocPDTEntity.PriceEaExcF = 0;
                                            invoiceDocPDTEntity.LineTotExcF = 0;
                                            invoiceDocPDTEntity.LineTaxAmtF = 0;
                                            invoiceDocPDTEntity.EaIncTaxF = 0;
                                            invoiceDocPDTEntity.TotIncTaxF = 0;
                                        }
                                        else
                                        {
                                            // The foreign credit amounts follow the home rules.
                                            // Foreign prices stay positive and foreign tax is
                                            // always negated. The foreign line amount is negated
                                            // only in the third case, where the home amount was
                                            // negated too.
                                            decimal exPriceF = historyline.FCurrUnitPrice;
                                            decimal incPriceF = historyline.FCurrInclPrice;
                                            decimal lineXonSubTotal = historyline.FCDiscountAmount;
                                            if (exPriceF < 0) exPriceF *= -1;
                                            if (incPriceF < 0) incPriceF *= -1;
                                            if (lineXonSubTotal < 0) lineXonSubTotal *= -1;

                                            invoiceDocPDTEntity.PriceEaExcF = exPriceF;
                                            invoiceDocPDTEntity.EaIncTaxF = incPriceF;

                                            decimal taxF = historyline.FCurrTaxAmount;
                                            taxF *= -1;
                                            
                                            if (!(historyline.UnitPrice < 0 && historyline.Qty > 0) && historyline.Qty >= 0)
                                            {
                                                lineXonSubTotal *= -1;
                                            }

                                            // The foreign line takes the header currency, or
                                            // vendCurrencyCode when no mapping was found.
                                            invoiceDocPDTEntity.Currency = invoiceDocPEntity.Currency ?? vendCurrencyCode;
                                            invoiceDocPDTEntity.IsForeign = true;
                                            invoiceDocPDTEntity.LineTotExcF = lineXonSubTotal;
                                            invoiceDocPDTEntity.LineTaxAmtF = taxF;
                                            invoiceDocPDTEntity.TotIncTaxF = lineXonSubTotal + taxF;
                                        }
                                    }
                                    else
                                    {
                                        // For a normal line, a negative unit price with a positive
                                        // qty negates both qty and amount. For example, qty 2,
                                        // price -5, amount 10 gives BuyQty -2 and LineTotExc -10.
                                        // A negative qty keeps its sign and makes the amount
                                        // negative. Otherwise both stay positive.
                                        if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                        {
                                            lineSubTotal *= -1;
                                            invoiceDocPDTEntity.BuyQty = qty * -1;
                                            invoiceDocPDTEntity.StockQty = qty * -1;
                                        } else if (historyline.Qty < 0)
                                        {
                                            lineSubTotal *= -1;
                                            invoiceDocPDTEntity.BuyQty = qty;
                                            invoiceDocPDTEntity.StockQty = qty;
                                        } else
                                        {
                                            invoiceDocPDTEntity.BuyQty = qty;
                                            invoiceDocPDTEntity.StockQty = qty;
                                        }
                                        invoiceDocPDTEntity.LineTotExc = lineSubTotal;
                                        invoiceDocPDTEntity.LineTaxAmt = tax;
                                        invoiceDocPDTEntity.TotIncTax = lineSubTotal + tax;

                                        // A line of a home-currency document stores the home
                                        // currency with all foreign amounts set to zero, matching
                                        // the header.
                                        if (isForeign == false)
                                        {
                                            invoiceDocPDTEntity.Currency = Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                                            invoiceDocPDTEntity.IsForeign = false;
                                            invoiceDocPDTEntity.PriceEaExcF = 0;
                                            invoiceDocPDTEntity.LineTotExcF = 0;
                                            invoiceDocPDTEntity.LineTaxAmtF = 0;
                                            invoiceDocPDTEntity.EaIncTaxF = 0;
                                            invoiceDocPDTEntity.TotIncTaxF = 0;
                                        }
                                        else
                                        {
                                            decimal exPriceF = historyline.FCurrUnitPrice;
                                            decimal incPriceF = historyline.FCurrInclPrice;
                                            decimal lineXonSubTotal = historyline.FCDiscountAmount;
                                            if (exPriceF < 0) exPriceF *= -1;
                                            if (incPriceF < 0) incPriceF *= -1;
                                            if (lineXonSubTotal < 0) lineXonSubTotal *= -1;

                                            invoiceDocPDTEntity.PriceEaExcF = exPriceF;
                                            invoiceDocPDTEntity.EaIncTaxF = incPriceF;

                                            // Unlike the credit branch, foreign tax keeps its
                                            // source sign here.
                                            decimal taxF = historyline.FCurrTaxAmount;

                                            // The foreign line amount is negated in the same two
                                            // cases as the home amount: a negative price with a
                                            // positive qty, or a negative qty.
                                            if (historyline.UnitPrice < 0 && historyline.Qty > 0)
                                            {
                                                lineXonSubTotal *= -1;
                                            } else if (historyline.Qty < 0)
                                            {
                                                lineXonSubTotal *= -1;
                                            } else
                                            {
                                                if (historyline.Qty < 0)
                                                {
                                                    lineXonSubTotal *= -1;
                                                }
                                            }

                                            invoiceDocPDTEntity.Currency = invoiceDocPEntity.Currency ?? vendCurrencyCode;
                                            invoiceDocPDTEntity.IsForeign = true;
                                            invoiceDocPDTEntity.LineTotExcF = lineXonSubTotal;
                                            invoiceDocPDTEntity.LineTaxAmtF = taxF;
                                            invoiceDocPDTEntity.TotIncTaxF = lineXonSubTotal + taxF;
                                        }
                                    }

                                    // The same unit, defaulting to "EA" when blank, is used for
                                    // both buying and stock.
                                    if (uom.Length == 0) uom = "EA";
                                    invoiceDocPDTEntity.BuyUnit = uom;
                                    invoiceDocPDTEntity.StockUnit = uom;

                                    // A Physical value of 0 gives row type 4. Any other value
                                    // gives type 1.
                                    if (historyline.Physical == 0)
                                    {
                                        invoiceDocPDTEntity.Type = 4;
                                    } else
                                    {
                                        invoiceDocPDTEntity.Type = 1;
                                    }

                                    string taxCode = "";
                                    // The tax code is mapped from the line's tax type as a string,
                                    // using the first match's TaxCodeSales. When that value
                                    // contains a tab, only the text before the first tab is kept.
                                    // For example, "A\tStandard" becomes "A". With no mapping the
                                    // code stays empty.
                                    MapTaxCodeEntity mapTaxCodeEntity = MapTaxCodeEntities.Where(a => a.TaxCode == historyline.TaxType.ToString()).FirstOrDefault();
                                    if (mapTaxCodeEntity != null)
                                    {
                                        if (mapTaxCodeEntity.TaxCodeSales.Contains("\t"))
                                        {
                                            taxCode = mapTaxCodeEntity.TaxCodeSales.Substring(0, mapTaxCodeEntity.TaxCodeSales.IndexOf("\t"));
                                        } else
                                        {
                                            taxCode = mapTaxCodeEntity.TaxCodeSales;
                                        }
                                    }
                                                                        
                                    invoiceDocPDTEntity.TaxCode = taxCode;
                                    // The percentage becomes a fraction, so 15 is stored as 0.15.
                                    // Line discount amounts are always stored as 0.
                                    invoiceDocPDTEntity.LineDiscPerc = (decimal)(historyline.DiscountPercentage / 100);
                                    invoiceDocPDTEntity.LineDiscAmt = 0;
                                    invoiceDocPDTEntity.LineDiscAmtF = 0;
                                    // The row's custom fields are stored as empty strings, and the
                                    // row is marked as not sourced from an order.
                                    invoiceDocPDTEntity.InvField1 = "";
                                    invoiceDocPDTEntity.InvField2 = "";
                                    invoiceDocPDTEntity.InvField3 = "";
                                    invoiceDocPDTEntity.InvField4 = "";
                                    invoiceDocPDTEntity.InvField5 = "";
                                    invoiceDocPDTEntity.InvField6 = "";
                                    invoiceDocPDTEntity.LineField1 = "";
                                    invoiceDocPDTEntity.LineField2 = "";
                                    invoiceDocPDTEntity.LineField3 = "";
                                    invoiceDocPDTEntity.LineField4 = "";
                                    invoiceDocPDTEntity.LineField5 = "";
                                    invoiceDocPDTEntity.LineField6 = "";
                                    invoiceDocPDTEntity.LineField7 = "";
                                    invoiceDocPDTEntity.LineField8 = "";
                                    invoiceDocPDTEntity.LineField9 = "";
                                    invoiceDocPDTEntity.LineField10 = "";
                                    invoiceDocPDTEntity.LineField11 = "";
                                    invoiceDocPDTEntity.LineField12 = "";
                                    invoiceDocPDTEntity.DiscountTax = false;
                                    invoiceDocPDTEntity.PartExtendedDesc = "";
                                    invoiceDocPDTEntity.From = 0;
                                    invoiceDocPDTEntity.OrdPGDocID = String.Empty;

                                    // Costing
                                    byte transType = (isCreditHDR) ? (byte)9 : (byte)4;
                                    // Each row is written together with the line's cost code and a
                                    // transaction type taken from the header: 9 for a credit
                                    // document, 4 otherwise.
                                    await _importPastelConvWizarddb.ImportInvoiceDocPDT(invoiceDocPDTEntity, historyline.CostCode, transType);
                                }
                            }
                            // The count rises only after the header and all its lines have been
                            // written without an exception.
                            vendInvHistImportedCount++;
                        }
                        else
                        {
                            // For a document already present, no header or lines are written on
                            // this pass.
                            if (isCreditHDR)
                            {
                                docnumber = "CN" + docnumber;
                            } else
                            {
                                docnumber = "IN" + docnumber;
                            }
                        }
                    }
                    catch (System.Data.SqlClient.SqlException e)
                    {
                        // ignore duplicate key errors, raise all others
                        if (e.Number == 2627)
                        {
                        } else
                        {
                            // Any other SQL error leaves the loop and reaches the outer catch.
                            // Documents written before it remain stored.
                            throw e;
                        }
                    }
                    catch (System.Exception e)
                    {
                        // Non-SQL failures also end the whole import through the outer handler.
                        throw e;
                    }
                }
                
                // The message reports written headers against all headers read, for example
                // "Imported (7) of (10)" followed by the vendor label.
                MsgImportVendInvHist = "Imported (" + vendInvHistImportedCount + ") of (" + vendInvHistCount + ")" + Common.Shared.SystemVariables.PL_NameVendors + " Invoice History";

                // Going back is blocked after an import. Next is enabled only when the wizard's
                // OpenItems step is selected.
                IsPreviousButtonEnabled = false;
                if (PastelConvStepsEntity.OpenItems == false)
                {
                    IsNextButtonEnabled = false;
                } else
                {
                    IsNextButtonEnabled = true;
                }
                // The step is marked done and cancel is relabelled "Finish" so the wizard can be
                // closed from here.
                WizVendInvHist = true;
                CancelButtonContent = "Finish";
                Status = "";
                StatusBarValue = 0;
            } catch (Exception e)
            {
                IsCustInvoiceEnabled = true;
                // Any exception from loading or writing ends up here. The dialog shows it, and
                // headers written before the failure are not rolled back.
                CustomControls.ErrorDialog.ShowDialog(e, false);
            } finally
            {
                // Cancel is re-enabled whether the import succeeded or failed, so the wizard can
                // always be left.
                IsCancelButtonEnabled = true;
            }
        }
    }
}
