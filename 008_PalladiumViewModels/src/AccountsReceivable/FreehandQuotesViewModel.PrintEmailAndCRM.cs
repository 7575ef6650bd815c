/*
 * Prints, previews and emails a freehand quote, and also looks up the discount part number and
 * inventory location, clears temporary documents, and keeps the customer's CRM label, count and
 * notes current. Print, preview and email follow the same path. If the quote is not posted, the
 * user is asked to record it through FileRecordClick, and the action stops unless IsPosted is true
 * afterwards. The report file then comes from the default form set or the per-document form set.
 * It is bound to the current connection, given the same five parameters, output, and released from
 * the shared report field. Finally the quote's printed flag is set, and failures at that step are
 * ignored.
 */
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Grid.Native;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
   public partial class FreehandQuotesViewModel : BaseViewModel
   {
        #region Partnumber
        /// <summary>
        /// Keeps asking until a sales discount part number is configured. It returns the linked
        /// account and that part number, or null when the user declines to set up the journal code.
        /// </summary>
        private async Task<Tuple<LinkedAccount,string>> GetPartNumber()
        {
            LinkedAccount linkedAccount;
            string partNumberDiscounts;

            bool isAccount = false;
            // A new LinkedAccount is built on every pass, so codes set up in the journal code form
            // are read again on the next iteration. If no handler is attached, answering Yes
            // simply repeats the prompt.
            do
            {
                linkedAccount = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan);
                partNumberDiscounts = await _salesDB.GetPartnumbers(linkedAccount.SalesDiscount);
                if (String.IsNullOrEmpty(partNumberDiscounts))
                {
                    // Answering No drops the discount entirely: both the percent and the amount
                    // are zeroed and the totals are recalculated before returning null, so callers
                    // must handle the null result.
                    if (MessageBox.Show(SystemVariables.JounalCodeNotSetUp, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        DiscountPercent = decimal.Zero;
                        Discount = decimal.Zero;
                        await CalcTotals(false);
                        return null;
                    }
                    if (EventOpenInvJournalCodes != null)
                    {
                        InvJournalCodesViewModel invJournalCodesViewModel = new InvJournalCodesViewModel();
                        EventOpenInvJournalCodes(invJournalCodesViewModel);
                    }
                }
                else
                {
                    isAccount = true;
                }
            }
            while (!isAccount);

            return new Tuple<LinkedAccount, string>(linkedAccount, partNumberDiscounts);
        }

        /// <summary>
        /// Resolves the inventory location for a part, starting from either the caller's location
        /// name (when isOverride is true) or DefaultInvLocation. Any exception from the lookup is
        /// swallowed, and the result then stays at the initial empty string.
        /// </summary>
        public async Task<string> FetchInvLocation(string partNumber,bool isOverride=false,string locationName="")
        {
            string invLocation = string.Empty;
            string defaultLocation=string.Empty;
            try
            {
                if (isOverride)
                {
                    defaultLocation = locationName;
                }
                else
                {
                    defaultLocation =DefaultInvLocation;
                }
               
                 invLocation =await _freehandQuotesDB.GetLocation(partNumber, defaultLocation);
            }
            catch (Exception) { }

            return Convert.ToString(invLocation);
        }
        #endregion

        /// <summary>
        /// Only runs while a record is being entered and no adjustment is in progress. It clears
        /// documents stored under the temporary _tempGuid key. Because the method is async void,
        /// errors are shown in a dialog here rather than passed to the caller.
        /// </summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                if (IsRecordEnabled && !IsAdjusting)
                {
                    await _commonAccessDB.DocumentSearchAndDelete(_tempGuid,"");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sends the quote to the printer NoOfSalesCopy times, using the printer named in the
        /// document form set when one is configured.
        /// </summary>
        public async void FHQPrintClick()
        {
            // Re-entry guard: while a record triggered from here is in progress, a second print
            // click returns at once.
            if (_isRecordInProgress || _recordTag == "Record")
            {
                return;
            }
            if (!IsPosted)
            {
                try
                {
                    if (MessageBox.Show(SystemVariables.TransactionRecordWithContinue, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                    {
                        return;
                    }
                    // The flags are set before FileRecordClick and cleared in finally. This means
                    // a failed or declined record never leaves printing blocked.
                    _isRecordInProgress = true;
                    _recordTag = "Record";
                    FileRecordClick();
                }
                catch { }
                finally
                {
                    _isRecordInProgress = false;
                    _recordTag = "";
                }
                // Recording can fail or be cancelled inside FileRecordClick, so posting is checked
                // again and printing only continues for a posted quote.
                if (!IsPosted)
                {
                    return;
                }
            }
            try
            {
                string reportName = string.Empty;
                string formPrinter = string.Empty;
                // The default setting uses the quote form from the general form set and no
                // specific printer. Otherwise the form and printer come from the entry selected by
                // SelectedDocumentForm for the FreehandQuotes document type.
                if (_isDocFormDefault)
                {
                    var forms = new FormsSets(false, "");
                    await forms.LoadData();
                    reportName = forms.QSDefault;
                }
                else
                {
                    var formDocSets = new FormDocSets();
                    await formDocSets.LoadData(false, PL_INV_SO_DocType.FreehandQuotes);
                    reportName = formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.FreehandQuotes].Form;
                    formPrinter = formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.FreehandQuotes].Printer;
                }

                // The report layout is loaded from the chosen file path, and subreports are
                // resolved through CustomSubreportLocator. The first data source is pointed at the
                // current connection so the report queries the same database.
                GrapeCity.ActiveReports.PageReport rpt = new PageReport(new System.IO.FileInfo(reportName));
                rpt.ResourceLocator = (GrapeCity.ActiveReports.Extensibility.ResourceLocator)(new CustomSubreportLocator());
                report = new PageDocument(rpt);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                // Confirms the quote exists before building parameters. If it is missing, a
                // NoDataFoundException is raised and ends up in the error dialog below.
                OrderDocEntity SalesInvoiceReportEntity = await _salesDB.GetOrderDocQ(DocNumber);
                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity Comp = await _contractBillingDB.GetCompanyData();
                if (Comp == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                ParameterValue AddDocNumber = new ParameterValue();
                AddDocNumber.Value = DocNumber;
                report.Parameters["DocNumber"].Values.Add(AddDocNumber);

                ParameterValue AddReportFooter = new ParameterValue();
                AddReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(AddReportFooter);

                // The company logo is sent as a Base64 string. When there is no logo, an empty
                // string is sent, so the report parameter always has a value.
                ParameterValue AddarImg = new ParameterValue();
                if (Comp.Logo == null)
                { AddarImg.Value = string.Empty; }
                else
                { AddarImg.Value = Convert.ToBase64String(Comp.Logo); }
                report.Parameters["logoPath"].Values.Add(AddarImg);

                ParameterValue Addlogodisplay = new ParameterValue();
                Addlogodisplay.Value = mSysVariables.PL_LogoARFreehandQuotes;
                report.Parameters["IsLogoDisplayed"].Values.Add(Addlogodisplay);

                ParameterValue AddIsCustStockCodes = new ParameterValue();
                AddIsCustStockCodes.Value = _custStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(AddIsCustStockCodes);

                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.OrderInfoMissing);
                }

                // A printer name that cannot be assigned is reported as an InvalidPrinterException
                // naming that printer, instead of the underlying error.
                if (!string.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(formPrinter);
                    }
                }

                // If NoOfSalesCopy is zero or negative, no copy is printed, but the printed flag
                // is still set below.
                for (int i = 0; i < NoOfSalesCopy; i++)
                {
                    report.Print(false, false);
                }

                try
                {
                    // The report reference is dropped and a collection is forced to release the
                    // rendered document. Errors during this cleanup are ignored.
                    if ((this.report != null))
                    {
                        report = null;
                    }

                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }

                catch (Exception) { }

                try
                {
                    await _freehandQuotesDB.UpdatePrintedFlag(DocNumber);
                }
                catch { }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Shows the quote in the report viewer and marks it printed. It builds the same report as
        /// FHQPrintClick but never chooses a printer, and it has no re-entry guard.
        /// </summary>
        public async void FHQPreviewClick()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }
                FileRecordClick();
                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                string reportName = string.Empty;
                // Form selection mirrors FHQPrintClick: QSDefault when the default form is used,
                // otherwise the Form of the selected FreehandQuotes document form entry.
                if (_isDocFormDefault)
                {
                    var forms = new FormsSets(false, "");
                    await forms.LoadData();
                    reportName = forms.QSDefault;
                }
                else
                {
                    var formDocSets = new FormDocSets();
                    await formDocSets.LoadData(false, PL_INV_SO_DocType.FreehandQuotes);
                    reportName = formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.FreehandQuotes].Form;
                }

                GrapeCity.ActiveReports.PageReport rpt = new PageReport(new FileInfo(reportName));
                rpt.ResourceLocator = (GrapeCity.ActiveReports.Extensibility.ResourceLocator)(new CustomSubreportLocator());
                report = new PageDocument(rpt);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                OrderDocEntity SalesInvoiceReportEntity = await _salesDB.GetOrderDocQ(DocNumber);
                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity Comp = await _contractBillingDB.GetCompanyData();
                if (Comp == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                ParameterValue AddDocNumber = new ParameterValue();
                AddDocNumber.Value = DocNumber;
                report.Parameters["DocNumber"].Values.Add(AddDocNumber);

                ParameterValue AddReportFooter = new ParameterValue();
                AddReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(AddReportFooter);

                ParameterValue AddarImg = new ParameterValue();
                if (Comp.Logo == null)
                { AddarImg.Value = string.Empty; }
                else
                { AddarImg.Value = Convert.ToBase64String(Comp.Logo); }
                report.Parameters["logoPath"].Values.Add(AddarImg);

                ParameterValue Addlogodisplay = new ParameterValue();
                Addlogodisplay.Value =mSysVariables.PL_LogoARFreehandQuotes;
                report.Parameters["IsLogoDisplayed"].Values.Add(Addlogodisplay);

                ParameterValue AddIsCustStockCodes = new ParameterValue();
                AddIsCustStockCodes.Value = _custStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(AddIsCustStockCodes);

                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.OrderInfoMissing);
                }

                // A fresh viewer view model is created for each preview. Its title is "Freehand
                // Quotes" plus the document number, for example "Freehand Quotes Q100".
                activeReportViewerViewModel = new ActiveReportViewerViewModel();
                activeReportViewerViewModel.ActiveReportViewerTitle = "Freehand Quotes" + " " + DocNumber;
                activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

                // The viewer is opened only if a handler is attached. Its GrapeCity viewer is
                // disposed as soon as the event handler returns.
                if (EventOpenActiveReportViewer != null)
                {
                    EventOpenActiveReportViewer();
                }
                try
                {
                    if ((this.report != null))
                    {
                        report = null;
                    }

                    activeReportViewerViewModel.GrapeCityReportViewer.Dispose();

                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
                try
                {
                    await _freehandQuotesDB.UpdatePrintedFlag(DocNumber);
                }
                catch { }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Exports the quote to PDF and opens an email with that PDF and, optionally, the quote's
        /// stored documents attached.
        /// </summary>
        public async void EmailClick()
        {
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }
                FileRecordClick();
                if (!IsPosted)
                {
                    return;
                }
            }

            try
            {
                string reportName = string.Empty;
                // The general form set is always loaded here, even when a per-document form is
                // used, because its ReceivablesEmailFQ value is passed to SendMail.
                var forms = new FormsSets(false, "");
                await forms.LoadData();
                if (_isDocFormDefault)
                {
                    reportName =forms.QSDefault;
                }
                else
                {
                    var formDocSets = new FormDocSets();
                    await formDocSets.LoadData(false, PL_INV_SO_DocType.FreehandQuotes);
                    reportName = formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.FreehandQuotes].Form;
                }
                var email = new Email();
                GrapeCity.ActiveReports.PageReport rpt = new PageReport(new FileInfo(reportName));
                rpt.ResourceLocator = (GrapeCity.ActiveReports.Extensibility.ResourceLocator)(new CustomSubreportLocator());
                report = new PageDocument(rpt);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                OrderDocEntity SalesInvoiceReportEntity = await _salesDB.GetOrderDocQ(DocNumber);
                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }

                CompanyEntity Comp = await _contractBillingDB.GetCompanyData();
                if (Comp == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                ParameterValue AddDocNumber = new ParameterValue();
                AddDocNumber.Value = DocNumber;
                report.Parameters["DocNumber"].Values.Add(AddDocNumber);

                ParameterValue AddReportFooter = new ParameterValue();
                AddReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(AddReportFooter);

                ParameterValue AddarImg = new ParameterValue();
                if (Comp.Logo == null)
                { AddarImg.Value = string.Empty; }
                else
                { AddarImg.Value = Convert.ToBase64String(Comp.Logo); }
                report.Parameters["logoPath"].Values.Add(AddarImg);

                ParameterValue Addlogodisplay = new ParameterValue();
                Addlogodisplay.Value = mSysVariables.PL_LogoARFreehandQuotes;
                report.Parameters["IsLogoDisplayed"].Values.Add(Addlogodisplay);

                ParameterValue AddIsCustStockCodes = new ParameterValue();
                AddIsCustStockCodes.Value = _custStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(AddIsCustStockCodes);

                if (SalesInvoiceReportEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.OrderInfoMissing);
                }
                // The PDF is written to the internet cache folder, named from the cleaned company
                // name, a space and the document number. For DocNumber Q100 the name ends in "
                // Q100.pdf".
                string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\" + Palladium.ViewModels.HelperClasses.ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";
                var pdf = new PdfExport();
                pdf.Export(report, fileName);

                System.Collections.Generic.List<string> FilesToEmail = new System.Collections.Generic.List<string>();
                // The attachment prompt appears only when stored documents exist for this quote.
                // Otherwise only the PDF is sent.
                if (await _commonAccessDB.GetDocumentCount(DocNumber, "") > 0 && MessageBox.Show(SystemVariables.AttachFileForEmail, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                {
                    FilesToEmail = await GetAttachedFiles();
                }
                // The exported PDF is added after any returned attachment paths, so it is always
                // the last file in the list.
                FilesToEmail.Add(fileName);

                // The subject has no space between "Quote" and the number; for Q100 it reads
                // "QuoteQ100 from " followed by the company name.
                email.SendMail("", "Quote" + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, forms.ReceivablesEmailFQ, string.Empty, FilesToEmail);

                try
                {
                    if ((this.report != null))
                    {
                        report = null;
                    }

                    // If no viewer has been created yet, this call throws. The surrounding catch
                    // discards that, along with any other cleanup error.
                    activeReportViewerViewModel.GrapeCityReportViewer.Dispose();
                   
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception) { }
                try
                {
                    await _freehandQuotesDB.UpdatePrintedFlag(DocNumber);
                }
                catch { }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Loads every stored document for the current quote and copies each one to a file in the
        /// internet cache folder. It then lists the files in a new attachments view model and
        /// raises the event that opens the attachment form.
        /// </summary>
        public async Task<System.Collections.Generic.List<string>> GetAttachedFiles()
        {
            // Paths is reset to a new empty list, and that same list instance is what this method
            // returns.
            Paths = new System.Collections.Generic.List<string>();
            DocumentEntity documentEntity = new DocumentEntity();
            documentEntity.DocumentNumber = DocNumber;

            IEnumerable<DocumentEntity> listOfFilesAttached = await (_freehandQuotesDB.DocumentsSearch(documentEntity));

            SearchedFiles = new ObservableCollection<DocumentEntity>(listOfFilesAttached);


            emailDocumentAttachmentsViewModel = new EmailDocumentAttachmentsViewModel();
            if (emailDocumentAttachmentsViewModel.Attachments != null && emailDocumentAttachmentsViewModel.Attachments.Count > 0)
            {
                emailDocumentAttachmentsViewModel.Attachments.Clear();
            }

            foreach (var item in SearchedFiles)
            {
                ListViewItem attachmentListViewItem = new ListViewItem(Path.GetFileName(item.FileName));
                // Each temporary file is named only by the stored file name. Two documents with
                // the same name therefore write to the same file, and the later one wins.
                string tempFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\" + Path.GetFileName(item.FileName);
                File.WriteAllBytes(tempFileName, item.File);
                attachmentListViewItem.ImageKey = Path.GetFileName(item.FileName);
                // The entity's FileName is replaced with the temporary path, so after this loop
                // SearchedFiles points at the disk copies rather than the stored names.
                item.FileName = tempFileName;
                emailDocumentAttachmentsViewModel.Attachments.Add(attachmentListViewItem);
            }
            if (EventOpenAttachementForm != null)
            {
                EventOpenAttachementForm();
            }
            return Paths;
        }

        #region CRM

        /// <summary>
        /// A blank customer name disables CRM and resets the label. Otherwise the label shows the
        /// customer's CRM count, for example "CRM (3)", or just "CRM" when the count is "0", and
        /// CRM is enabled.
        /// </summary>
        private async void GetCustomerCRMdetails(string customerName)
        {
            if (string.IsNullOrWhiteSpace(customerName))
            {
                IsCRMEnabled = false;
                CRMLabel = "CRM";
                return;
            }
            CRMActivityDB cRMActivity = new CRMActivityDB();
            string count = await cRMActivity.GetCRMCustomerDetails(customerName);
            CRMLabel = count == "0" ? "CRM" : "CRM (" + count + ")";
            IsCRMEnabled = true;
        }

        /// <summary>
        /// Narrows the CRM count to one customer and document. The label and count are reset first,
        /// so they read "CRM" and 0 whenever CRM is disabled.
        /// </summary>
        private async void GetDocNumberdetailsCRMdetails
           (string customerName, string docnumber)
        {
            CRMLabel = "CRM"; CRMCount = 0;
            if (IsCRMEnabled)
            {
                CRMActivityDB cRMActivity = new CRMActivityDB();
                string count = await cRMActivity.GetCRMCustomerByDocDetails(customerName, docnumber);
                CRMLabel = count == "0" ? "CRM" : "CRM (" + count + ")";
                // The count arrives as a string. It is parsed here so CRMCount matches the number
                // shown in the label.
                CRMCount = Convert.ToInt32(count);
            }
        }

        /// <summary>
        /// Shows the CRM customer notes returned for the current user and customer in one message
        /// box, one bullet per note. When there are no notes, nothing is shown or written.
        /// </summary>
        public async void GetCRMCustomerNote()
        {
            try
            {
                CRMActivityDB cRMActivtiyDB = new CRMActivityDB();
                IEnumerable<CRMActivityActionEntity> count =
                     await cRMActivtiyDB.GetCRMActionCustomerNote(CommonProperties.PL_oCurrentUser.UserName, CustName);
                ObservableCollection<CRMActivityActionEntity> crmactionnote = new ObservableCollection<CRMActivityActionEntity>(count);
                if (crmactionnote != null && crmactionnote.Count() > 0)
                {
                    string Message = "Customer Note:" + System.Environment.NewLine + System.Environment.NewLine;
                    foreach (CRMActivityActionEntity item in
                        crmactionnote)
                    {
                        Message = Message + "•  " + item.ActionDescription + System.Environment.NewLine;
                        // Before the box is shown, a popup record is inserted for each note,
                        // tagged with the FreehandQuotes module, the user and the customer.
                        CRMCustomerNoteEntitiy cRMCustomerNotePopUp = new CRMCustomerNoteEntitiy();
                        cRMCustomerNotePopUp.ActivityActionId = item.ActivityActionID;
                        cRMCustomerNotePopUp.ActivityID = item.ActivityID;
                        cRMCustomerNotePopUp.CustomerNote = item.ActionDescription;
                        cRMCustomerNotePopUp.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        cRMCustomerNotePopUp.PoupModule = ARSalesType.FreehandQuotes.ToString();
                        cRMCustomerNotePopUp.CustomerName = CustName;
                        await cRMActivtiyDB.InsertCRMActionCustomerNote(cRMCustomerNotePopUp);
                    }
                    MessageBox.Show(Message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    // Runs only after the user closes the message box: each note shown is then
                    // marked as read through its activity and action ids.
                    foreach (CRMActivityActionEntity i in
                        crmactionnote)
                    {
                        CRMCustomerNoteEntitiy cRMCustomerNotePopUp = new CRMCustomerNoteEntitiy();
                        cRMCustomerNotePopUp.ActivityActionId = i.ActivityActionID;
                        cRMCustomerNotePopUp.ActivityID = i.ActivityID;
                        cRMCustomerNotePopUp.IsRead = true;
                        await cRMActivtiyDB.UpdateCRMActionCustomerNote(cRMCustomerNotePopUp);
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Opens the CRM form for the current customer if a handler is attached. It then refreshes
        /// the CRM label and count for this customer and document.
        /// </summary>
        private void OpenCRMClick()
        {
            try
            {
                if (EventOpenCRMUserProcessingForm != null)
                {
                    EventOpenCRMUserProcessingForm(CustName);
                }
                GetDocNumberdetailsCRMdetails(CustName, DocNumber);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
       
        #endregion
                       
   }
}
