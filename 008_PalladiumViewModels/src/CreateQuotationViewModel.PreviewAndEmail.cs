/*
 * Builds the printed form for the current workshop transaction (invoice job, process job or
 * quotation), then either shows it in a report viewer or exports it to PDF and emails it.
 * PreviewData and EmailFunctionality both first make sure the record is posted, offering to file
 * it. They then pick a report definition for the transaction type, falling back to a default path
 * when none is configured. The report is loaded from that file, pointed at the current database
 * connection, and given company, document, customer, footer, logo and note parameters wherever the
 * definition declares them. Afterwards the document's printed or emailed flag is recorded in the
 * database, and a failure of that update is ignored. Both paths reuse the report and
 * activeReportViewerViewModel fields, overwriting them on each run.
 */
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Export.Xls.Section;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Mail;
using System.Windows.Documents;
using GrapeCity.ActiveReports;
using System.IO;
using DevExpress.XtraRichEdit;
using DevExpress.Docs;
using System.Diagnostics;
using DevExpress.Xpf.Grid;
using System.Windows;
using System.Windows.Forms;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Entry point for previewing the current document. It ensures the record is posted,
        /// resolves the report file for the transaction type, and hands it to PreviewCommonData. It
        /// then reads the viewer's IsPrinted and IsEmailed flags to update the matching database
        /// record. As an async void method, it catches errors in each branch and shows them in a
        /// dialog, because they cannot reach the caller.
        /// </summary>
        public async void PreviewData()
        {
            // An unposted record cannot be previewed. The user is asked whether to file it, and
            // answering No abandons the preview.
            if (!IsPosted)
            {
                DialogResult dialogResult = System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (dialogResult == DialogResult.No)
                {
                    return;
                }

                // FileRecord can leave the record unposted, for example when filing fails or is
                // rejected, so IsPosted is checked again before going on.
                FileRecord();

                if (!IsPosted)
                {
                    return;
                }
            }

            // Each branch fetches the report paths for its own transaction type into formsSets.
            // The type-specific path is used when set; otherwise a default path is used.
            if (_transactionType == WSTransactionType.IJB)
            {
                try
                {

                    string formLocation = string.Empty;
                    FormsSets formsSets = new FormsSets(false, "");
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathIJB);
                    if (!string.IsNullOrEmpty(formsSets.WSIJB))
                    {
                        formLocation = formsSets.WSIJB;
                    }
                    else
                    {
                        formLocation = formsSets.INDefaultWSIN;
                    }
                    // isProcessJob is false here, so the TransactionType report parameter is not
                    // filled for invoice jobs.
                    await PreviewCommonData(formLocation, false);

                    // The flags are read from the viewer model that PreviewCommonData created,
                    // once that call has returned.
                    if (activeReportViewerViewModel != null)
                    {
                        if (activeReportViewerViewModel.IsPrinted == true)
                        {
                            try
                            {
                                // An invoice job records its print state through the sales
                                // repository, while process jobs and quotes use the quotation
                                // repository. A failure here is swallowed so that it cannot hide a
                                // preview that already succeeded.
                                await _salesDB.UpdateInvoicePrint(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                        if (activeReportViewerViewModel.IsEmailed == true)
                        {
                            try
                            {
                                await _salesDB.UpdateInvoiceEmail(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Covers failures in path lookup and preview setup. PreviewCommonData already
                    // shows its own errors, so most of those never arrive here.
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (_transactionType == WSTransactionType.PJB)
            {
                try
                {
                    string formLocation = string.Empty;
                    FormsSets formsSets = new FormsSets(false, "");
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathPJB);
                    if (!string.IsNullOrEmpty(formsSets.WSPJB))
                    {
                        formLocation = formsSets.WSPJB;
                    }
                    else
                    {
                        formLocation = formsSets.INDefaultWSPJ;
                    }
                    // isProcessJob is true, so the numeric transaction type is passed to the
                    // report as well.
                    await PreviewCommonData(formLocation, true);

                    if (activeReportViewerViewModel != null)
                    {
                        if (activeReportViewerViewModel.IsPrinted == true)
                        {
                            try
                            {
                                // For process jobs, printing is recorded through ProcessJobUpdate,
                                // and emailing through UpdateProcessQuoteEmail below.
                                await _createQuotationDB.ProcessJobUpdate(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                        if (activeReportViewerViewModel.IsEmailed == true)
                        {
                            try
                            {
                                await _createQuotationDB.UpdateProcessQuoteEmail(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (_transactionType == WSTransactionType.PJB || _transactionType == WSTransactionType.WSQ)
            {
                // PJB is handled by the branch above, so in practice only WSQ quotations reach
                // this block.
                try
                {
                    string formLocation = string.Empty;
                    FormsSets formsSets = new FormsSets(false, "");

                    await formsSets.FetchWSReportsPath(_transTypeForReportPathQU);
                    if (!string.IsNullOrEmpty(formsSets.WSQU))
                    {
                        formLocation = formsSets.WSQU;
                    }
                    else
                    {
                        // When no quotation-specific form is configured, the quotation falls back
                        // to the process job default form INDefaultWSPJ.
                        formLocation = formsSets.INDefaultWSPJ;
                    }
                    await PreviewCommonData(formLocation, true);

                    if (activeReportViewerViewModel != null)
                    {
                        if (activeReportViewerViewModel.IsPrinted == true)
                        {
                            try
                            {
                                await _createQuotationDB.ProcessJobUpdate(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                        if (activeReportViewerViewModel.IsEmailed == true)
                        {
                            try
                            {
                                await _createQuotationDB.UpdateProcessQuoteEmail(DocNumber);
                            }
                            catch (Exception exc)
                            { }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }

        /// <summary>
        /// Common method of PreviewData().
        /// </summary>
        private async System.Threading.Tasks.Task PreviewCommonData(string formLocation, bool isProcessJob)
        {
            try
            {
                // The report definition is read from the resolved file path. If the path is empty
                // or the file is missing, the constructor throws and the outer catch reports the
                // error.
                var section1 = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                report = new PageDocument(section1);
                // Only the first data source is redirected to the current connection string, so
                // the report definition must declare at least one data source.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity comp = await _contractBillingDB.GetCompanyData();

                // Company details are mandatory for the header. Without them, NoDataFoundException
                // is thrown and shown through ErrorDialog by this method's catch.
                if (comp == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                var valueCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valueCoName.Value = comp.Name;
                // Each parameter is added only if the report declares it. A definition without a
                // given parameter simply skips that value instead of failing.
                if (report.Parameters.Contains("CoName"))
                {
                    report.Parameters["CoName"].Values.Add(valueCoName);
                }
                var valueDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valueDocNumber.Value = DocNumber;
                if (report.Parameters.Contains("DocNumber"))
                {
                    report.Parameters["DocNumber"].Values.Add(valueDocNumber);
                }
                var valuereportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valuereportFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters.Contains("ReportFooter"))
                {
                    report.Parameters["ReportFooter"].Values.Add(valuereportFooter);
                }

                var valulogoPath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The logo bytes are passed as a Base64 string. A company without a logo gets an
                // empty value rather than a missing parameter.
                if (comp.Logo == null)
                {
                    valulogoPath.Value = string.Empty;
                }
                else
                {
                    valulogoPath.Value = Convert.ToBase64String(comp.Logo);
                }
                if (report.Parameters.Contains("logoPath"))
                {
                    report.Parameters["logoPath"].Values.Add(valulogoPath);
                }

                var valCustomerName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valCustomerName.Value = _customerName;
                if (report.Parameters.Contains("CustomerName"))
                {
                    report.Parameters["CustomerName"].Values.Add(valCustomerName);
                }

                // The event is raised before Notes is read, so any subscriber gets a chance to
                // update Notes first.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(false);
                }

                var valuejobInstructionFormat = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Notes is run through GetPlainTestFromReachEdit, which returns an empty string if
                // the conversion throws.
                valuejobInstructionFormat.Value = GetPlainTestFromReachEdit(Notes);
                if (report.Parameters.Contains("strNote"))
                {
                    report.Parameters["strNote"].Values.Add(valuejobInstructionFormat);
                }

                var valueReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();

                // The title is picked by document number prefix, in this order. "CN12" gives
                // "Credit Note", "PJB0007" gives "PROCESS JOB", "WQ0005" gives "QUOTE", and
                // anything else, such as "IJ0100", gives "TAX INVOICE".
                if (DocNumber.StartsWith("CN")==true)
                {
                    valueReportName.Value = "Credit Note";
                }
                else if (DocNumber.StartsWith("PJB") == true)
                {
                    valueReportName.Value = "PROCESS JOB";
                }
                else  if (DocNumber.StartsWith("WQ") == true)
                {
                    valueReportName.Value = "QUOTE";
                }
                else
                {
                    valueReportName.Value = "TAX INVOICE";
                }
                if (report.Parameters.Contains("ReportName"))
                {
                    report.Parameters["ReportName"].Values.Add(valueReportName);
                }


                // The enum's integer value is sent as a string, so for example a type with
                // underlying value 2 is passed as "2".
                if (isProcessJob)
                {
                    var value3 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    value3.Value = Convert.ToString((int)_transactionType);
                    if (report.Parameters.Contains("TransactionType"))
                    {
                        report.Parameters["TransactionType"].Values.Add(value3);
                    }
                }

                var value2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                value2.Value = _custVATId;
                if (report.Parameters.Contains("CustVAT"))
                {
                    report.Parameters["CustVAT"].Values.Add(value2);
                }

                // A fresh viewer model is created for every preview. PreviewData later reads its
                // IsPrinted and IsEmailed flags.
                activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.IsRedoVisible = false;

                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                // The window title follows the transaction type. A type other than these three
                // keeps the viewer's default title.
                if (_transactionType == WSTransactionType.WSQ)
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Quotation " + DocNumber;
                }
                if (_transactionType == WSTransactionType.IJB)
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Invoice Job " + DocNumber;
                }
                if (_transactionType == WSTransactionType.PJB)
                {
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Process Job " + DocNumber;
                }
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

                // Open ActiveReport Preview Window
                if (EventOpenActiveReportView != null)
                {
                    // With no subscriber, the report is loaded into the viewer model but no window
                    // is opened.
                    EventOpenActiveReportView(activeReportViewerViewModel);
                }
              

                // Clear the report
                try
                {
                    // The field is cleared after the document has been handed to the viewer, and a
                    // garbage collection is forced. Any failure during this cleanup is ignored.
                    if(report!= null)
                    {
                        report = null;
                    }
          

                    // Use the GC to help clean out memory
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                { }
            }
            catch (Exception ex)
            {
                // Any failure while building or showing the report ends here. Because the error is
                // not rethrown, the caller still goes on to check the viewer flags.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Turns the stored note text into the string used by the report. It assigns the text to a
        /// RichTextEditControl's RichEditText and reads back RichEditString. Any exception yields
        /// an empty string, so a bad note never stops the report.
        /// </summary>
        public  string GetPlainTestFromReachEdit(string htmlText)
        {
            try
            {
                RichTextEditControl richTextEditControl = new RichTextEditControl
                {
                    RichEditText = htmlText
                };
                return richTextEditControl.RichEditString;
            }
            catch (Exception ex)
            {
                return "";
            }
        }


        /// <summary>
        /// Exports the current document to a PDF and emails it to the customer. It repeats the
        /// posting gate and parameter setup used by the preview path, except for the
        /// TransactionType parameter, and then marks the document as emailed.
        /// </summary>
        public async void EmailFunctionality()
        {
            if (!IsPosted)
            {
                DialogResult dialogResult = System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (dialogResult == DialogResult.No)
                {
                    return;
                }

                FileRecord();

                if (!IsPosted)
                {
                    return;
                }
            }

            string emailAddress;
            try
            {
                // Quotations and process jobs look up the address through the sales repository,
                // while other types use the contract billing lookup. Both are keyed by
                // CustomerName.
                if(_transactionType== WSTransactionType.WSQ || _transactionType == WSTransactionType.PJB)
                {
                    emailAddress = await _salesDB.GetCustomerEmailOso(CustomerName);
                }
                else
                {
                    emailAddress = await _contractBillingDB.GetCustomerEmailInv(CustomerName);
                }          
            }
            catch (Exception ex)
            {
                // A failed lookup leaves the address empty rather than stopping the email. What
                // SendMail does with an empty recipient depends on the Email class.
                emailAddress = string.Empty;
            }
        
            // No extra attachments are added, so SendMail always receives an empty list alongside
            // the PDF.
            List<string> inventoryFilePaths = new List<string>();
            try
            {
                Email email = new Email();
                string formLocation = string.Empty;
                FormsSets formsSets = new FormsSets(false, "");
                // Only IJB, PJB and WSQ set formLocation. Any other type leaves it empty, so the
                // FileInfo constructor below throws and the outer catch shows the error.
                if (_transactionType == WSTransactionType.IJB)
                {
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathIJB);
                    if (!string.IsNullOrEmpty(formsSets.WSIJB))
                    {
                        formLocation = formsSets.WSIJB;
                    }
                    else
                    {
                        formLocation = formsSets.INDefaultWSIN;
                    }
                }
                else if (_transactionType == WSTransactionType.PJB)
                {
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathPJB);
                    if (!string.IsNullOrEmpty(formsSets.WSPJB))
                    {
                        formLocation = formsSets.WSPJB;
                    }
                    else
                    {
                        formLocation = formsSets.INDefaultWSPJ;
                    }
                }
                else if (_transactionType == WSTransactionType.WSQ)
                {
                    await formsSets.FetchWSReportsPath(_transTypeForReportPathQU);
                    if (!string.IsNullOrEmpty(formsSets.WSQU))
                    {
                        formLocation = formsSets.WSQU;
                    }
                    else
                    {
                        formLocation = formsSets.INDefaultWSPJ;
                    }
                }

                var section1 = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                report = new PageDocument(section1);
                // As in PreviewCommonData, only the first data source is switched to the current
                // connection.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity comp = await _contractBillingDB.GetCompanyData();

                if (comp == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                var valueCoName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valueCoName.Value = comp.Name;
                if (report.Parameters.Contains("CoName"))
                {
                    report.Parameters["CoName"].Values.Add(valueCoName);
                }
                var valueDocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valueDocNumber.Value = DocNumber;
                if (report.Parameters.Contains("DocNumber"))
                {
                    report.Parameters["DocNumber"].Values.Add(valueDocNumber);
                }
                var valuereportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valuereportFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters.Contains("ReportFooter"))
                {
                    report.Parameters["ReportFooter"].Values.Add(valuereportFooter);
                }
                var valulogoPath = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                if (comp.Logo == null)
                {
                    valulogoPath.Value = string.Empty;
                }
                else
                {
                    valulogoPath.Value = Convert.ToBase64String(comp.Logo);
                }
                if (report.Parameters.Contains("logoPath"))
                {
                    report.Parameters["logoPath"].Values.Add(valulogoPath);
                }

                var value2 = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                value2.Value = _custVATId;
                if (report.Parameters.Contains("CustVAT"))
                {
                    report.Parameters["CustVAT"].Values.Add(value2);
                }

                // The notes event is raised here too, so that Notes can be refreshed before it is
                // converted for the report.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(false);
                }

                var valuejobInstructionFormat = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valuejobInstructionFormat.Value = GetPlainTestFromReachEdit(Notes);
                if (report.Parameters.Contains("strNote"))
                {
                    report.Parameters["strNote"].Values.Add(valuejobInstructionFormat);
                }
                var valueReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();


                if (DocNumber.StartsWith("CN") == true)
                {
                    valueReportName.Value = "Credit Note";
                }
                else if (DocNumber.StartsWith("PJB") == true)
                {
                    valueReportName.Value = "PROCESS JOB";
                }
                else if (DocNumber.StartsWith("WQ") == true)
                {
                    valueReportName.Value = "QUOTE";
                }
                else
                {
                    valueReportName.Value = "TAX INVOICE";
                }
                if (report.Parameters.Contains("ReportName"))
                {
                    report.Parameters["ReportName"].Values.Add(valueReportName);
                }
                // The PDF goes to the user's Internet cache folder, named after the cleaned
                // company name and the document number, for example "<cache>\<company>
                // WQ0005.pdf". A later export for the same document uses the same path.
                var fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";


                var valueInv = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                valueInv.Value = _customerName;
                if (report.Parameters.Contains("CustomerName"))
                {
                    report.Parameters["CustomerName"].Values.Add(valueInv);
                }

                // This viewer model is created and configured but never shown or loaded on the
                // email path.
                activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.IsRedoVisible = false;

                var pdfExport = new PdfExport();

                // Export this to Pdf
                pdfExport.Export(report, fileName);

                // The exported file is passed through ExportReports.EncryptPDF before it is
                // attached, so the attachment is the processed file at the same path.
                ExportReports.EncryptPDF(fileName, "");

                // Company email options are loaded before SendMail, which is called right after.
                await email.GetCompanyOptions();


                // The subject names the document type, number and current company. A type other
                // than these three sends nothing, although by this point such types have already
                // failed at FileInfo.
                if (_transactionType==WSTransactionType.IJB)
                    email.SendMail(emailAddress, "Invoice Job " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                else if (_transactionType == WSTransactionType.PJB)
                    email.SendMail(emailAddress, "Process Job " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                else if (_transactionType == WSTransactionType.WSQ)
                    email.SendMail(emailAddress, "Quotation " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);

                // Clear the report
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }

                    // Use the GC to help clean out memory
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {

                }

                // The emailed flag is written only when SendMail returns normally. If sending
                // throws, control jumps to the outer catch and the flag stays unchanged.
                try
                {
                    if (_transactionType == WSTransactionType.IJB)
                        await _salesDB.UpdateInvoiceEmail(DocNumber);
                    if (_transactionType == WSTransactionType.WSQ || _transactionType == WSTransactionType.PJB)
                        await _createQuotationDB.UpdateProcessQuoteEmail(DocNumber);
                }
                catch (Exception exc)
                { }


            }
            catch (Exception ex)
            {
                // Errors from loading the report, exporting, encrypting or sending are shown to
                // the user, and nothing is marked as emailed.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
     }
}
