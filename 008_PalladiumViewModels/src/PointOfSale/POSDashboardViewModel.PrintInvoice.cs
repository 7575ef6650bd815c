/*
 * Builds the point-of-sale invoice for the current document with an ActiveReports page report,
 * then prints it, emails it, or does both. Print first chooses a layout: a configured POS report
 * path, or else a bundled file picked by ESD country. It points the layout's first data source at
 * the right database and fills named report parameters from company data and view-model state. It
 * then records each print or email through _posDashboardDB. For Zambia ESD, nothing is loaded or
 * printed until an EFD invoice document exists for DocNumber.
 */
using Microsoft.CSharp.RuntimeBinder;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.Model;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Export.Pdf;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Awaiting callers never see a failure, because every exception, including the ones this
        /// method throws itself, ends in the catch at the bottom and is shown in an error dialog.
        /// The method also assigns the shared report field and clears it again before returning
        /// normally.
        /// </summary>
        private async Task Print()
        {
            try
            {
                string path = string.Empty;
                // Stays empty unless formsSets supplies PrinterPOS; when it is empty, the printer
                // on the loaded document is left as it is.
                string formPrinter = string.Empty;
                var formsSets = new FormsSets(false);
                // Awaited before formsSets.POS and formsSets.PrinterPOS are read below, so the
                // lookup for _transTypeForReportPathPOS has finished first.
                await formsSets.FetchPOSReportsPath(_transTypeForReportPathPOS);

                // Each flag needs ESD switched on and an exact, case-sensitive match of ESDCountry
                // against the enum name. Because ESDCountry can equal only one name, at most one
                // of the three flags is true.
                bool isZambia = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString();
                bool isKenya = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString();
                bool IsUganda = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString();

                if (isZambia)
                {
                    CreateQuotationDB createQuotationDB = new CreateQuotationDB();
                    // A count of zero or less means no EFD invoice document is found for
                    // DocNumber. The method then warns and returns before any report is loaded, so
                    // nothing is printed, emailed or recorded.
                    int Counter = await createQuotationDB.GetEFDInvoiceDocumentCount(DocNumber);
                    if (Counter <= 0)
                    {
                        CustomMessageBoxPOS.Show(SystemVariables.ESDBlockPrinting, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }

                // A configured POS report path wins over the country layouts, so the ESD country
                // only matters when no path is configured.
                if (!string.IsNullOrEmpty(formsSets.POS))
                {
                    path = formsSets.POS;
                }
                else
                {
                    // Checked in the order Zambia, Kenya, Uganda. For example, with ESD disabled
                    // all three flags are false, and the generic arEntInvoice_CPL.rdlx is used.
                    string reportPath = isZambia ? "arEntInvoiceESD_CPL.rdlx" :
                        isKenya ? "arEntInvoiceKenya_CPL.rdlx" :
                        IsUganda ? "arEntInvoiceUganda_CPL.rdlx" :
                        "arEntInvoice_CPL.rdlx";

                    // The fallback layout is looked up in a Reports folder next to the running
                    // assembly, joined with a backslash separator.
                    path = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\Reports\" + reportPath;
                }

                if (!string.IsNullOrEmpty(formsSets.PrinterPOS))
                {
                    formPrinter = formsSets.PrinterPOS;
                }
                var report_ = new GrapeCity.ActiveReports.PageReport(new FileInfo(path));
                // Resources that the layout refers to are resolved through CustomSubreportLocator.
                // The resulting PageDocument is stored in the class field report, which the rest
                // of the method fills and prints.
                report_.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(report_);

                // The current connection is used unless the terminal branch below replaces it.
                string connectionString = mSysVariables.PL_CurrentConnectionString;

                if (IsTerminal())
                {
                    // Only sales-order-to-invoice and quote-to-invoice conversions on a terminal
                    // read from the terminal server's database.
                    if (IsSoToInvoice || IsQuoteToInvoice)
                    {
                        if (!CommonFunctions.CheckNet())
                        {
                            // This check runs before the server configuration is read. The
                            // exception goes to the outer catch, so the user sees the message and
                            // nothing is printed.
                            throw new InvalidUserOperationException("Internet connection must be available for tender process.");
                        }
                        var serverConfig = GetTerminalServerConfiguration();
                        if (serverConfig != null)
                        {
                            // When no server configuration is returned, the current connection
                            // string is kept.
                            connectionString = MakeConnectionString(serverConfig.ServerName, serverConfig.Database, serverConfig.UserName, serverConfig.Password);
                        }
                    }
                }

                // set the connection
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = connectionString;

                // set dynamic report parameters
                CompanyEntity companyEntity = await _posDashboardDB.GetCompanyData();
                // Company details feed most header parameters, so a missing record stops the print
                // through the outer catch.
                if (companyEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // The title is TAX INVOICE when GrandTotal is zero or more, except for a zero
                // total whose first sales line has a negative quantity. For example, GrandTotal
                // -50 gives CREDIT NOTE, and 0 with a first Qty of -1 gives CREDIT NOTE. A total
                // of 0 with no sales lines gives TAX INVOICE. Only the first line is checked.
                string title = this.GrandTotal >= 0 && !(this.GrandTotal == 0 && SalesEntities.Count > 0 && SalesEntities.FirstOrDefault().Qty < 0) ? "TAX INVOICE" : "CREDIT NOTE";

                // Every parameter below follows the same pattern. A value is built, and it is
                // added only when the lookup by name is not null, so a parameter the layout lacks
                // is skipped without error.
                var CoNameValue = new ParameterValue();
                CoNameValue.Value = companyEntity.Name as Object;
                if (report.Parameters["CoName"] != null)
                {
                    report.Parameters["CoName"].Values.Add(CoNameValue);
                }
                var CoAddress1Value = new ParameterValue();
                CoAddress1Value.Value = companyEntity.Street1 as Object;
                if (report.Parameters["CoAddress1"] != null)
                {
                    report.Parameters["CoAddress1"].Values.Add(CoAddress1Value);
                }
                var CoAddress2Value = new ParameterValue();
                CoAddress2Value.Value = companyEntity.Street2 as Object;
                if (report.Parameters["CoAddress2"] != null)
                {
                    report.Parameters["CoAddress2"].Values.Add(CoAddress2Value);
                }
                var CoCityValue = new ParameterValue();
                CoCityValue.Value = companyEntity.City as Object;
                if (report.Parameters["CoCity"] != null)
                {
                    report.Parameters["CoCity"].Values.Add(CoCityValue);
                }
                var CoProvinceValue = new ParameterValue();
                CoProvinceValue.Value = companyEntity.Province as Object;
                if (report.Parameters["CoProvince"] != null)
                {
                    report.Parameters["CoProvince"].Values.Add(CoProvinceValue);
                }
                var CoPostalValue = new ParameterValue();
                CoPostalValue.Value = companyEntity.Postal as Object;
                if (report.Parameters["CoPostal"] != null)
                {
                    report.Parameters["CoPostal"].Values.Add(CoPostalValue);
                }
                var CoPhone1Value = new ParameterValue();
                CoPhone1Value.Value = companyEntity.Phone1 as Object;
                if (report.Parameters["CoPhone1"] != null)
                {
                    report.Parameters["CoPhone1"].Values.Add(CoPhone1Value);
                }
                var CoFaxValue = new ParameterValue();
                CoFaxValue.Value = companyEntity.Fax as Object;
                if (report.Parameters["CoFax"] != null)
                {
                    report.Parameters["CoFax"].Values.Add(CoFaxValue);
                }
                var CoEmailValue = new ParameterValue();
                CoEmailValue.Value = companyEntity.Email as Object;
                if (report.Parameters["CoEmail"] != null)
                {
                    report.Parameters["CoEmail"].Values.Add(CoEmailValue);
                }
                var CoCKValue = new ParameterValue();
                CoCKValue.Value = companyEntity.CK as Object;
                if (report.Parameters["CoCK"] != null)
                {
                    report.Parameters["CoCK"].Values.Add(CoCKValue);
                }
                var CoVATValue = new ParameterValue();
                CoVATValue.Value = companyEntity.VAT as Object;
                if (report.Parameters["CoVAT"] != null)
                {
                    report.Parameters["CoVAT"].Values.Add(CoVATValue);
                }

                // SQDocNumber and DocNumber both receive DocNumber, and SQCustName and Account
                // both receive _customer, so layouts may use either name.
                var SQDocNumberValue = new ParameterValue();
                SQDocNumberValue.Value = DocNumber as Object;
                if (report.Parameters["SQDocNumber"] != null)
                {
                    report.Parameters["SQDocNumber"].Values.Add(SQDocNumberValue);
                }
                var SQCustNameValue = new ParameterValue();
                SQCustNameValue.Value = _customer as Object;
                if (report.Parameters["SQCustName"] != null)
                {
                    report.Parameters["SQCustName"].Values.Add(SQCustNameValue);
                }


                // Passes the key as a ready SQL string literal: DocNumber is wrapped in single
                // quotes, with embedded quotes doubled and null treated as empty. For example, O'1
                // becomes 'O''1'. When the lookup returns null or empty, SQLocationCriteria gets
                // no value at all.
                var locationToPass = await _commonAccessDB.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", "'" + (this.DocNumber ?? string.Empty).Replace("'", "''") + "'", "strLocation");
                if (!string.IsNullOrEmpty(locationToPass))
                {
                    var SQLocationCriteriaValue = new ParameterValue();
                    SQLocationCriteriaValue.Value = locationToPass as Object;
                    if (report.Parameters["SQLocationCriteria"] != null)
                    {
                        report.Parameters["SQLocationCriteria"].Values.Add(SQLocationCriteriaValue);
                    }
                }

                var CoCurrencyValue = new ParameterValue();
                // CoCurrency uses the home currency symbol, while the saving below is formatted
                // with CustomerCurrencyCode.
                CoCurrencyValue.Value = SystemVariables.PL_HomeCurrencySymbol as Object;
                if (report.Parameters["CoCurrency"] != null)
                {
                    report.Parameters["CoCurrency"].Values.Add(CoCurrencyValue);
                }

                var TitleValue = new ParameterValue();
                TitleValue.Value = title as Object;
                if (report.Parameters["Title"] != null)
                {
                    report.Parameters["Title"].Values.Add(TitleValue);
                }

                var SavingValue = new ParameterValue();
                // Passed as an already formatted currency string, not a number, so the layout only
                // displays it.
                SavingValue.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(this.SavingOnCashOnTender, CustomerCurrencyCode) as Object;
                if (report.Parameters["CashDiscountSaving"] != null)
                {
                    report.Parameters["CashDiscountSaving"].Values.Add(SavingValue);
                }

                var totalItemsValue = new ParameterValue();
                totalItemsValue.Value = TotalItems as Object;
                if (report.Parameters["TotalItems"] != null)
                {
                    report.Parameters["TotalItems"].Values.Add(totalItemsValue);
                }

                var IsLogoDisplayedValue = new ParameterValue();
                IsLogoDisplayedValue.Value = mSysVariables.PL_LogoARInvoices as Object;
                if (report.Parameters["IsLogoDisplayed"] != null)
                {
                    report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayedValue);
                }

                var DocNumberValue = new ParameterValue();
                DocNumberValue.Value = DocNumber as Object;
                if (report.Parameters["DocNumber"] != null)
                {
                    report.Parameters["DocNumber"].Values.Add(DocNumberValue);
                }

                var ReportFooterValue = new ParameterValue();
                ReportFooterValue.Value = SystemVariables.PL_ReportFooter as Object;
                if (report.Parameters["ReportFooter"] != null)
                {
                    report.Parameters["ReportFooter"].Values.Add(ReportFooterValue);
                }

                var CompanyLogoValue = new ParameterValue();

                // logoPath receives the logo bytes as Base64 text, not a file path, and an empty
                // string when the company has no logo.
                if (companyEntity.Logo == null)
                {
                    CompanyLogoValue.Value = string.Empty as Object;
                }
                else
                {
                    CompanyLogoValue.Value = Convert.ToBase64String(companyEntity.Logo) as Object;
                }

                if (report.Parameters["logoPath"] != null)
                {
                    report.Parameters["logoPath"].Values.Add(CompanyLogoValue);
                }

                var CompanyAccountValue = new ParameterValue();
                CompanyAccountValue.Value = _customer as Object;
                if (report.Parameters["Account"] != null)
                {
                    report.Parameters["Account"].Values.Add(CompanyAccountValue);
                }

                var typeValue = new ParameterValue();
                // ReportName is chosen only from the CN prefix of DocNumber, separately from the
                // GrandTotal-based Title. The two can therefore disagree, for example on a CN
                // document with a positive total.
                if (DocNumber.StartsWith("CN"))
                {
                    typeValue.Value = "Credit Note" as Object;
                }
                else
                {
                    typeValue.Value = "TAX INVOICE" as Object;
                }

                if (report.Parameters["ReportName"] != null)
                {
                    report.Parameters["ReportName"].Values.Add(typeValue);
                }

                var IsCustStockCodes = new ParameterValue();
                IsCustStockCodes.Value = _defaultOptions.IsCustStockCodes as Object;
                if (report.Parameters["IsCustStockCodes"] != null)
                {
                    report.Parameters["IsCustStockCodes"].Values.Add(IsCustStockCodes);
                }

                var CustVATValue = new ParameterValue();
                CustVATValue.Value = _custVATID as Object;
                if (report.Parameters["CustVAT"] != null)
                {
                    report.Parameters["CustVAT"].Values.Add(CustVATValue);
                }

                // These parameters are added only for Zambia ESD layouts.
                if (isZambia)
                {
                    var InvoiceTypeValue = new ParameterValue();
                    // The value is a boolean, true for a zero or positive GrandTotal.
                    InvoiceTypeValue.Value = (GrandTotal >= 0) as Object;
                    if (report.Parameters["IsInvoiceType"] != null)
                    {
                        report.Parameters["IsInvoiceType"].Values.Add(InvoiceTypeValue);
                    }

                    // Starts empty, so for non-negative totals all three original-invoice
                    // parameters become empty strings. Only returns look up the original EFD
                    // numbers by Drawer and ReturnsInvoiceNo.
                    Dictionary<string, string> origionalInvoiceDetail = new Dictionary<string, string>();
                    if (GrandTotal < 0)
                    {
                        origionalInvoiceDetail = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers(Drawer, ReturnsInvoiceNo);
                    }

                    var OriginalInvoiceCode = new ParameterValue();
                    // Any key the helper does not return also falls back to an empty string.
                    OriginalInvoiceCode.Value = origionalInvoiceDetail.ContainsKey("OriginalInvoiceCode") ? origionalInvoiceDetail["OriginalInvoiceCode"] : string.Empty;
                    if (report.Parameters["OriginalInvoiceCode"] != null)
                    {
                        report.Parameters["OriginalInvoiceCode"].Values.Add(OriginalInvoiceCode);
                    }

                    var OriginalInvoiceNumber = new ParameterValue();
                    OriginalInvoiceNumber.Value = origionalInvoiceDetail.ContainsKey("OriginalInvoiceNumber") ? origionalInvoiceDetail["OriginalInvoiceNumber"] : string.Empty;
                    if (report.Parameters["OriginalInvoiceNumber"] != null)
                    {
                        report.Parameters["OriginalInvoiceNumber"].Values.Add(OriginalInvoiceNumber);
                    }

                    var OriginalLPO = new ParameterValue();
                    OriginalLPO.Value = origionalInvoiceDetail.ContainsKey("OriginalLPO") ? origionalInvoiceDetail["OriginalLPO"] : string.Empty;
                    if (report.Parameters["OriginalLPO"] != null)
                    {
                        report.Parameters["OriginalLPO"].Values.Add(OriginalLPO);
                    }
                }

                if (!string.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        // Any failure to set the printer name is rethrown with that name, and the
                        // outer catch shows it, so no output is produced.
                        throw new InvalidPrinterException(formPrinter);
                    }
                }

                // Each database update runs after its output step, so an exception while printing
                // or emailing skips the matching record. A PrintOptionType outside these three
                // cases produces no output and goes straight to cleanup.
                switch (PrintOptionType)
                {
                    case PrintOption.Print:
                        PrintExtension.Print(report, false, false);
                        await _posDashboardDB.UpdateInvoicePrint(DocNumber);
                        break;
                    case PrintOption.Email:
                        // On a terminal no email is sent, but the email details are still recorded
                        // on the next line.
                        if (!IsTerminal())
                            await EmailInvoice(report, formsSets);
                        await _posDashboardDB.UpdateDocumentsEmailDetails(DocNumber, EmailAddress, NewsSubscribed, DocumentTypeEnum.Invoice);
                        break;
                    // Emails first, then prints, recording each step right after the step itself.
                    case PrintOption.Email_Print:
                        if (!IsTerminal())
                            await EmailInvoice(report, formsSets);
                        await _posDashboardDB.UpdateDocumentsEmailDetails(DocNumber, EmailAddress, NewsSubscribed, DocumentTypeEnum.Invoice);
                        PrintExtension.Print(report, false, false);
                        await _posDashboardDB.UpdateInvoicePrint(DocNumber);
                        break;
                }
                if (report != null)
                {
                    // Clearing the field drops the document from the view model before the garbage
                    // collector is run.
                    report = null;
                }

                // Finalizers pending from earlier collections run first, then a full collection
                // follows.
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch (Exception ex)
            {
                // Reports every failure from the steps above. Nothing is rethrown, and report
                // keeps its assigned document when the failure happens after it was loaded.
                ErrorDialog.ShowDialog(ex, true);
            }
        }
    }
}
