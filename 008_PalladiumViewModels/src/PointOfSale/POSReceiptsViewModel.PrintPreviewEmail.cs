/*
 * Builds a point-of-sale receipt from a page-report layout file and then prints it, shows it in a
 * report viewer, or exports it to PDF and emails it. PrintData, PreviewData and Email each pick a
 * layout path from FormsSets, using the configured path or else the default. Each loads that
 * layout into the shared report field and fetches the company record. Each then fills named report
 * parameters with company, customer and receipt values before acting, but only when
 * EventPrintReport returns true. PreviewData and Email first require a posted receipt and can
 * record it through FileRecordClick, which guards against re-entry. Each method ends by clearing
 * report and forcing a garbage collection, and sends any failure to ErrorDialog.
 */
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports;
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Linq;
using System.Windows.Forms;
using Palladium.Entities;
using System.IO;
using Palladium.ViewModels.HelperClasses;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.Rendering.IO;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        /// <summary>
        /// Prints the receipt on the configured form printer. Unlike PreviewData and Email, it does
        /// not require the receipt to be posted first. Because it is async void, callers cannot
        /// await it, and failures reach the user only through the error dialog in the outer catch.
        /// </summary>
        public async void PrintData()
        {
            try
            {
                // Both values stay empty unless the settings below supply a layout path or printer
                // name.
                string selectedFormLocation = string.Empty;
                string formPrinter = string.Empty;
                FormsSets formsSets;
                // Terminals build formsSets on their own connection string. Other callers pass an
                // empty connection string. The choice only decides where the per-transaction-type
                // layout and printer settings are read from.
                if (IsTerminal())
                {
                    string instancConnectionString = GetTerminalConnectionString();
                    formsSets = new FormsSets(false, instancConnectionString);
                }
                else
                {
                    formsSets = new FormsSets(false, "");
                }
                // Loads the layout and printer paths for _transTypeForReportPathPOSRC into
                // formsSets. When these paths are filled in, they take priority over the general
                // defaults loaded into forms below.
                await formsSets.FetchPOSReportsPath(_transTypeForReportPathPOSRC);

                // A second FormsSets, loaded through LoadData, supplies the fallback default
                // layout paths used when formsSets has no path for this transaction type.
                FormsSets forms = new FormsSets(false, "");
                await forms.LoadData();
                // The copy layout is used only when the reprint-blocking option is on and an
                // original has already been printed. IsOriginalReportPrinted is set after a
                // successful print below. Example: with the option on, the first print uses POSRC
                // and the next PrintData on this view model uses POSRCCopy. With the option off,
                // the original layout is always used.
                if ((DefaultOptions.POSBlockOrigReceiptReprint) && (IsOriginalReportPrinted))
                {
                    if (!string.IsNullOrEmpty(formsSets.POSRCCopy))
                    {
                        selectedFormLocation = formsSets.POSRCCopy;
                    }
                    else
                    {
                        selectedFormLocation = forms.POSRCCopyDefault;
                    }
                    // If no copy printer is configured, formPrinter stays empty and the printer
                    // assignment below is skipped.
                    if (!string.IsNullOrEmpty(formsSets.PrinterPOSRCCopy))
                    {
                        formPrinter = formsSets.PrinterPOSRCCopy;
                    }
                }
                else
                {
                    if (!string.IsNullOrEmpty(formsSets.POSRC))
                    {
                        selectedFormLocation = formsSets.POSRC;
                    }
                    else
                    {
                        selectedFormLocation = forms.POSRCDefault;
                    }
                    // If no printer is configured for the original layout, formPrinter stays empty
                    // and the report's own printer setting is left unchanged.
                    if (!string.IsNullOrEmpty(formsSets.PrinterPOSRC))
                    {
                        formPrinter = formsSets.PrinterPOSRC;
                    }
                }

                // The chosen layout is read from disk and wrapped in a PageDocument held in the
                // shared report field. The rest of the method fills that field and then clears it.
                GrapeCity.ActiveReports.PageReport pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(selectedFormLocation));
                report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

                // The company record is required. A null record throws NoDataFoundException, which
                // the outer catch shows, so nothing is printed.
                CompanyEntity companyEntity = await _contractBillingDB.GetCompanyData();
                if (companyEntity == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                // Each block wraps one value in a ParameterValue and appends it to the report
                // parameter of the same name, but only if the layout defines that parameter. This
                // lets layouts that omit some parameters still print. Because report is rebuilt on
                // every call, each parameter receives exactly one value here.
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoName.Value = companyEntity.Name;
                if (report.Parameters["CoName"] != null)
                {
                    report.Parameters["CoName"].Values.Add(CoName);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress1.Value = companyEntity.Street1;
                if (report.Parameters["CoAddress1"] != null)
                {
                    report.Parameters["CoAddress1"].Values.Add(CoAddress1);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress2.Value = companyEntity.Street2;
                if (report.Parameters["CoAddress2"] != null)
                {
                    report.Parameters["CoAddress2"].Values.Add(CoAddress2);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoCity.Value = companyEntity.City;
                if (report.Parameters["CoCity"] != null)
                {
                    report.Parameters["CoCity"].Values.Add(CoCity);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoProvince.Value = companyEntity.Province;
                if (report.Parameters["CoProvince"] != null)
                {
                    report.Parameters["CoProvince"].Values.Add(CoProvince);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPostal.Value = companyEntity.Postal;
                if (report.Parameters["CoPostal"] != null)
                {
                    report.Parameters["CoPostal"].Values.Add(CoPostal);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone1.Value = companyEntity.Phone1;
                if (report.Parameters["CoPhone1"] != null)
                {
                    report.Parameters["CoPhone1"].Values.Add(CoPhone1);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone2.Value = companyEntity.Phone2;
                if (report.Parameters["CoPhone2"] != null)
                {
                    report.Parameters["CoPhone2"].Values.Add(CoPhone2);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoFax.Value = companyEntity.Fax;
                if (report.Parameters["CoFax"] != null)
                {
                    report.Parameters["CoFax"].Values.Add(CoFax);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoEmail.Value = companyEntity.Email;
                if (report.Parameters["CoEmail"] != null)
                {
                    report.Parameters["CoEmail"].Values.Add(CoEmail);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // CoCK and CoVAT are copied from the company record under their names as they
                // stand.
                CoCK.Value = companyEntity.CK;
                if (report.Parameters["CoCK"] != null)
                {
                    report.Parameters["CoCK"].Values.Add(CoCK);
                }
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoVAT.Value = companyEntity.VAT;
                if (report.Parameters["CoVAT"] != null)
                {
                    report.Parameters["CoVAT"].Values.Add(CoVAT);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The footer text comes from the application-wide setting, not from the company
                // record.
                ReportFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters["ReportFooter"] != null)
                {
                    report.Parameters["ReportFooter"].Values.Add(ReportFooter);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue logoPath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

                // The layout receives the logo as Base64 text. A missing logo becomes an empty
                // string, so the parameter always gets a text value and never null.
                if (companyEntity.Logo == null)
                {
                    logoPath.Value = string.Empty;
                }
                else
                {
                    logoPath.Value = Convert.ToBase64String(companyEntity.Logo);
                }
                if (report.Parameters["logoPath"] != null)
                {
                    report.Parameters["logoPath"].Values.Add(logoPath);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue IsLogoDisplayed = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // This flag comes from the PL_LogoARReceipts setting and is passed to the layout
                // alongside logoPath.
                IsLogoDisplayed.Value = mSysVariables.PL_LogoARReceipts;
                if (report.Parameters["IsLogoDisplayed"] != null)
                {
                    report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Customer = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Customer.Value = CustName;
                if (report.Parameters["Customer"] != null)
                {
                    report.Parameters["Customer"].Values.Add(Customer);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Reference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The reference joins the source document and the comment with ", ". Example:
                // SourceDoc "INV100" and Comment "Paid" give "INV100, Paid". An empty or null
                // comment gives "INV100, " because string concatenation treats null as empty.
                Reference.Value = SourceDoc + ", " + Comment;
                if (report.Parameters["Reference"] != null)
                {
                    report.Parameters["Reference"].Values.Add(Reference);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Date = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Date.Value = DocumentDate;
                if (report.Parameters["Date"] != null)
                {
                    report.Parameters["Date"].Values.Add(Date);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReceiptTotal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Total is turned into currency text using the customer's currency code, so the
                // layout receives formatted text rather than a number. The withholding amount
                // below is formatted the same way.
                ReceiptTotal.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                if (report.Parameters["ReceiptTotal"] != null)
                {
                    report.Parameters["ReceiptTotal"].Values.Add(ReceiptTotal);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue WithholdingTax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                WithholdingTax.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode);
                if (report.Parameters["WithholdingTax"] != null)
                {
                    report.Parameters["WithholdingTax"].Values.Add(WithholdingTax);
                }

                // The printer name is applied only when one is configured. Any exception from
                // assigning it is replaced by InvalidPrinterException carrying the name, which the
                // outer catch then shows.
                if (!string.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        throw new NorreLio.Palladium.Common.Settings.InvalidPrinterException(formPrinter);
                    }
                }

                // EventPrintReport acts as a go-ahead hook. Printing happens only when a handler
                // is attached and returns true. Otherwise nothing is printed and neither the
                // stored printed flag nor IsOriginalReportPrinted changes.
                if (this.EventPrintReport != null && this.EventPrintReport())
                {
                    GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                    // The printed flag is stored for _payIDLoaded only after Print returns.
                    // IsOriginalReportPrinted is then set, so later PrintData calls choose the
                    // copy layout when reprint blocking is on.
                    await _receiptsDB.UpdateReceiptsIsPrintedFlag(_payIDLoaded);
                    IsOriginalReportPrinted = true;
                }
                // Cleanup runs only when the steps above finish without throwing. It drops the
                // report reference and forces a full collection after pending finalizers, and
                // swallows any exception so cleanup never opens the error dialog.
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
            }
            catch (Exception Ex)
            {
                // Every failure above lands here, including missing company data, an invalid
                // printer and layout loading errors, and is shown to the user instead of
                // propagating.
                ErrorDialog.ShowDialog(Ex, true); return;
            }
        }
        /// <summary>
        /// Shows the receipt in the report viewer window. The receipt must be posted first. Layout
        /// selection ignores transaction type, copy layouts and printer settings.
        /// </summary>
        public async void PreviewData()
        {
            // For an unposted receipt, the user is asked whether to record it, and No cancels.
            // After FileRecordClick, _isPosted is checked again. FileRecordClick returns silently
            // on re-entry and catches its own errors, so the receipt may still be unposted.
            if (!_isPosted)
            {
                if (CustomMessageBoxPOS.Show(SystemVariables.TransactionRecord,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                FileRecordClick();
                if (!_isPosted)
                    return;
            }
            string selectedFormLocation = string.Empty;
            try
            {

                // Only the general FormsSets paths are used here: POSRC when set, otherwise
                // POSRCDefault.
                FormsSets forms = new FormsSets(false, "");
                await forms.LoadData();
                if (!string.IsNullOrEmpty(forms.POSRC))
                {
                    selectedFormLocation = forms.POSRC;
                }
                else
                {
                    selectedFormLocation = forms.POSRCDefault;
                }

                GrapeCity.ActiveReports.PageReport pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(selectedFormLocation));
                report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

                // As in PrintData, a missing company record aborts through NoDataFoundException
                // before any parameter is set.
                CompanyEntity companyEntity = await _contractBillingDB.GetCompanyData();
                if (companyEntity == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoName.Value = companyEntity.Name;
                // Parameters are set here without a null check, so the layout is expected to
                // define every name used below. A missing name makes this access throw, the outer
                // catch reports it, and no preview opens.
                report.Parameters["CoName"].Values.Add(CoName);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress1.Value = companyEntity.Street1;
                report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress2.Value = companyEntity.Street2;
                report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoCity.Value = companyEntity.City;
                report.Parameters["CoCity"].Values.Add(CoCity);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoProvince.Value = companyEntity.Province;
                report.Parameters["CoProvince"].Values.Add(CoProvince);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPostal.Value = companyEntity.Postal;
                report.Parameters["CoPostal"].Values.Add(CoPostal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone1.Value = companyEntity.Phone1;
                report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone2.Value = companyEntity.Phone2;
                report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoFax.Value = companyEntity.Fax;
                report.Parameters["CoFax"].Values.Add(CoFax);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoEmail.Value = companyEntity.Email;
                report.Parameters["CoEmail"].Values.Add(CoEmail);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoCK.Value = companyEntity.CK;
                report.Parameters["CoCK"].Values.Add(CoCK);
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoVAT.Value = companyEntity.VAT;
                report.Parameters["CoVAT"].Values.Add(CoVAT);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue logoPath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

                // The logo is encoded the same way as in PrintData: Base64 text, or an empty
                // string when there is no logo.
                if (companyEntity.Logo == null)
                {
                    logoPath.Value = string.Empty;
                }
                else
                {
                    logoPath.Value = Convert.ToBase64String(companyEntity.Logo);
                }
                report.Parameters["logoPath"].Values.Add(logoPath);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue IsLogoDisplayed = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                IsLogoDisplayed.Value = mSysVariables.PL_LogoARReceipts;
                report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Customer = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Customer.Value = CustName;
                report.Parameters["Customer"].Values.Add(Customer);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Reference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The same "SourceDoc, Comment" joining as in PrintData, so previews and prints
                // show the same reference text.
                Reference.Value = SourceDoc + ", " + Comment;
                report.Parameters["Reference"].Values.Add(Reference);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Date = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Date.Value = DocumentDate;
                report.Parameters["Date"].Values.Add(Date);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReceiptTotal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ReceiptTotal.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                report.Parameters["ReceiptTotal"].Values.Add(ReceiptTotal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue WithholdingTax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                WithholdingTax.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode);
                report.Parameters["WithholdingTax"].Values.Add(WithholdingTax);

                // A fresh ActiveReportViewerViewModel replaces the field on each preview. The
                // document is loaded and the viewer marked visible before
                // EventOpenActiveReportViewer is raised, so the window opens with content already
                // in place.
                if (this.EventPrintReport != null && this.EventPrintReport())
                {
                    activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Receipt";
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

                    //Invoke the EventOpenActiveReportViewer so that, GrapeCity Report Viewer is shown in a window.
                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
                // The report field is cleared right after the document is handed to the viewer,
                // followed by the same forced collection as in PrintData.
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
            }
            catch (Exception Ex)
            {
                // Failures, including a layout missing one of the parameter names above, are shown
                // in the error dialog.
                ErrorDialog.ShowDialog(Ex, true); return;
            }
        }

        /// <summary>
        /// Exports the receipt to PDF and mails it to the customer's stored email address. It uses
        /// the same posting check and layout choice as PreviewData.
        /// </summary>
        public async void Email()
        {
            // This is the same posting gate as PreviewData. The receipt must end up posted, or the
            // method returns without emailing.
            if (!_isPosted)
            {
                if (CustomMessageBoxPOS.Show(SystemVariables.TransactionRecord,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                FileRecordClick();
                if (!_isPosted)
                    return;
            }
            string formLocation = string.Empty;
            try
            {
                // The Email helper is created up front. It is used only at the end, if
                // EventPrintReport allows the send.
                Email email = new Email();
                FormsSets forms = new FormsSets(false, "");
                await forms.LoadData();
                // The layout is chosen as in PreviewData. forms also supplies ReceivablesEmailRC,
                // which is passed to SendMail below.
                if (!string.IsNullOrEmpty(forms.POSRC))
                {
                    formLocation = forms.POSRC;
                }
                else
                {
                    formLocation = forms.POSRCDefault;
                }

                string EmailAddress = string.Empty;

                // Any exception from the customer lookup is swallowed and leaves the address
                // empty. A lookup with no match (FirstOrDefault returning null) also leaves it
                // empty. The method still goes on to build and send with that address.
                try
                {
                    CustomerEntity customerEntity = (await _customerDB.GetSingleCustomer(CustNumber)).FirstOrDefault();
                    if (customerEntity != null)
                    {
                        EmailAddress = customerEntity.Email;
                    }
                }
                catch
                {
                    EmailAddress = string.Empty;
                }
                GrapeCity.ActiveReports.PageReport pageReport = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                report = new GrapeCity.ActiveReports.Document.PageDocument(pageReport);

                // A missing company record aborts here, before any PDF is written or mail is sent.
                CompanyEntity companyEntity = await _contractBillingDB.GetCompanyData();
                if (companyEntity == null)
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);

                // As in PreviewData, each parameter name must exist in the layout, or the access
                // throws and the outer catch reports it.
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoName.Value = companyEntity.Name;
                report.Parameters["CoName"].Values.Add(CoName);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress1.Value = companyEntity.Street1;
                report.Parameters["CoAddress1"].Values.Add(CoAddress1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoAddress2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoAddress2.Value = companyEntity.Street2;
                report.Parameters["CoAddress2"].Values.Add(CoAddress2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCity = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoCity.Value = companyEntity.City;
                report.Parameters["CoCity"].Values.Add(CoCity);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoProvince = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoProvince.Value = companyEntity.Province;
                report.Parameters["CoProvince"].Values.Add(CoProvince);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPostal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPostal.Value = companyEntity.Postal;
                report.Parameters["CoPostal"].Values.Add(CoPostal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone1 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone1.Value = companyEntity.Phone1;
                report.Parameters["CoPhone1"].Values.Add(CoPhone1);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoPhone2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoPhone2.Value = companyEntity.Phone2;
                report.Parameters["CoPhone2"].Values.Add(CoPhone2);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoFax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoFax.Value = companyEntity.Fax;
                report.Parameters["CoFax"].Values.Add(CoFax);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoEmail.Value = companyEntity.Email;
                report.Parameters["CoEmail"].Values.Add(CoEmail);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoCK = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoCK.Value = companyEntity.CK;
                report.Parameters["CoCK"].Values.Add(CoCK);
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue CoVAT = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                CoVAT.Value = companyEntity.VAT;
                report.Parameters["CoVAT"].Values.Add(CoVAT);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue logoPath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

                // The logo is handed to the layout as Base64 text, or as an empty string when
                // there is no logo.
                if (companyEntity.Logo == null)
                {
                    logoPath.Value = string.Empty;
                }
                else
                {
                    logoPath.Value = Convert.ToBase64String(companyEntity.Logo);
                }
                report.Parameters["logoPath"].Values.Add(logoPath);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue IsLogoDisplayed = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                IsLogoDisplayed.Value = mSysVariables.PL_LogoARReceipts;
                report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Customer = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Customer.Value = CustName;
                report.Parameters["Customer"].Values.Add(Customer);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Reference = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Reference.Value = SourceDoc + ", " + Comment;
                report.Parameters["Reference"].Values.Add(Reference);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Date = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Date.Value = DocumentDate;
                report.Parameters["Date"].Values.Add(Date);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue ReceiptTotal = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                ReceiptTotal.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                report.Parameters["ReceiptTotal"].Values.Add(ReceiptTotal);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue WithholdingTax = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                WithholdingTax.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(WithholdTaxAmt, CustomerCurrencyCode);
                report.Parameters["WithholdingTax"].Values.Add(WithholdingTax);

                // The export and send happen only when EventPrintReport returns true. Otherwise
                // the report is built and then discarded.
                if (this.EventPrintReport != null && this.EventPrintReport())
                {
                    // The attachment path is the current user's InternetCache folder joined with
                    // the fixed name shown, so every emailed receipt is written to the same path.
                    string attachmentLocation = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\ Receipt.pdf";
                    PdfExport pdfExport = new PdfExport();
                    pdfExport.Export(report, attachmentLocation);
                    // The subject is "Receipt from " followed by PL_CurrentCompanyName from
                    // settings, not the name from companyEntity. The recipient is the address
                    // looked up above, which may be empty.
                    email.SendMail(EmailAddress, "Receipt from " + NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName,
                        forms.ReceivablesEmailRC, attachmentLocation, null, null);
                }
                // Cleanup mirrors the other two methods and runs only on the success path.
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
            }
            catch (Exception Ex)
            {
                ErrorDialog.ShowDialog(Ex, true); return;
            }
        }

        /// <summary>
        /// Records the current receipt through RecordPOSReceipt. It guards against re-entry and
        /// never lets an exception escape to the caller.
        /// </summary>
        public void FileRecordClick()
        {
            // The call is skipped only when both markers show a recording in progress: the
            // in-progress flag is set and PL_NameRecord equals "Record". Either marker alone does
            // not block it.
            if (_isRecordInProgress && SystemVariables.PL_NameRecord == "Record")
                return;

            try
            {
                // Both markers are set before RecordPOSReceipt runs, so a nested or repeated call
                // made during recording hits the guard above and returns.
                _isRecordInProgress = true;
                SystemVariables.PL_NameRecord = "Record";
                this.RecordPOSReceipt();
            }
            catch (Exception Ex)
            {
                // The error is shown here and not rethrown. PreviewData and Email learn of a
                // failure only by finding _isPosted still false.
                ErrorDialog.ShowDialog(Ex, true);
                return;
            }
            finally
            {
                // The finally block resets both markers whether recording succeeded or failed, so
                // a later call can record again. It also runs after the error dialog closes.
                _isRecordInProgress = false;
                SystemVariables.PL_NameRecord = "";
                //[PP-21096] - For POS Credit Request process - For enabling record button
                if (ProccessCreditRequestVisible)
                {
                    // When the credit request action is visible, its enabled state is made to
                    // match IsRecordEnabled as it stands after recording.
                    IsProccessCreditRequestEnabled = IsRecordEnabled;
                }
            }
        }
    }
}
