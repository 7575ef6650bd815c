/*
 * Prints, previews and emails a delivery advice, assigns bins to a pick line, and collects stored
 * attachments for the email. Print, preview and email share one flow: the record must be posted
 * first, and the user can post it through FileRecordClick. Each then loads the layout file named
 * by FormsSets.DADefault into a PageDocument, points its first data source at the current
 * connection string, and fills the same eight report parameters from company data and view-model
 * state. All three use the shared `report` field, then set it to null and force a garbage
 * collection. Print and email then call UpdateOrderDocDAPrint and ignore any failure from it;
 * email also exports a PDF to the internet cache folder and can add stored files gathered by
 * GetAttachedFiles.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions;
using Palladium.Common.Helpers;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Entities;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using System.Windows.Forms;
using Palladium.DataAccess.Repository;
using ExpressionObjectModel = GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        /// <summary>
        /// Declared async void, so callers cannot await it or see its exceptions, and any failure
        /// is only shown through ErrorDialog. It fetches the bins with available quantity for one
        /// pick-ticket line, adds one InvExtBinEntity per bin to _listInvBinExtRowId, and sets the
        /// row's BinCode to a single bin code or "&lt;Multiple&gt;".
        /// </summary>
        private async void PrepareBinForAdjustStockPick(string pickTicket, int lineNo, int row)
        {
            try
            {
                // The location comes from the grid row at index `row`, so `row` must be a valid
                // index into OrderDocDADTData; an out-of-range index throws and ends in the catch
                // below.
                List<SerialNumberEntity> listOfBinWithAvailQty = new List<SerialNumberEntity>(await _salesDB.PrepareBinForAdjustStockPick(pickTicket, lineNo, OrderDocDADTData[row].Location));
                List<InvDocDTBinEntity> listInvDocDTBin = new List<InvDocDTBinEntity>();
                string strBinCode = string.Empty;
                string strBinId = string.Empty;
                foreach (SerialNumberEntity item in listOfBinWithAvailQty)
                {
                    if (listInvDocDTBin != null)
                    {
                        InvExtBinEntity objInvExtBinEntity = new InvExtBinEntity();
                        objInvExtBinEntity.RowId = OrderDocDADTData.ElementAt(row).RowId;
                        objInvExtBinEntity.PartNumber = OrderDocDADTData.ElementAt(row).PartNumber;
                        objInvExtBinEntity.LocName = OrderDocDADTData.ElementAt(row).Location;
                        objInvExtBinEntity.BinCode = item.Bin;
                        objInvExtBinEntity.BinId = Convert.ToInt64(item.BinId);
                        // For a bin-picking bin the entry takes the whole line quantity from the
                        // grid row, not the bin's own quantity.
                        if (item.IsBinPicking)
                        {
                            objInvExtBinEntity.IssueQty = OrderDocDADTData.ElementAt(row).Qty;
                        }
                        else
                        {
                            objInvExtBinEntity.IssueQty = item.Quantity;
                        }
                        // Available stock is copied from the first _listInvBinExt entry that
                        // matches on location, part number and bin code; when nothing matches,
                        // Avail keeps its default value.
                        int position = _listInvBinExt.FindIndex(x => x.LocName == objInvExtBinEntity.LocName && x.PartNumber == objInvExtBinEntity.PartNumber && x.BinCode == objInvExtBinEntity.BinCode);
                        if (position > -1)
                        {
                            objInvExtBinEntity.Avail = _listInvBinExt.ElementAt(position).Avail;
                        }
                        // Entries are only appended here, and this method removes nothing already
                        // in the list, so calling it twice for the same row adds a second set.
                        _listInvBinExtRowId.Add(objInvExtBinEntity);
                        // Builds a comma-separated bin list with a trailing comma, for example
                        // bins A1 and B2 give "A1,B2," before trimming.
                        strBinCode = strBinCode + item.Bin + ",";
                        strBinId = strBinId + item.BinId + ",";
                    }
                }

                strBinCode = strBinCode.Trim(',');
                strBinId = strBinId.Trim(',');
                // A comma left after trimming means more than one bin: "A1,B2" shows "<Multiple>",
                // "A1" stays "A1", and no bins at all leaves an empty BinCode.
                if (strBinCode.Contains(','))
                {
                    OrderDocDADTData.ElementAt(row).BinCode = "<Multiple>";
                }
                else
                {
                    OrderDocDADTData.ElementAt(row).BinCode = strBinCode.Trim(',');
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Async void like the other output actions, so the caller continues at the first await and
        /// errors reach the user only through ErrorDialog.
        /// </summary>
        public async void PrintData()
        {
            // An unposted record is printed only if the user agrees to file it and Posted is true
            // after FileRecordClick returns; a No answer or a failed post cancels silently.
            if (!Posted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }
                else
                {
                    FileRecordClick();
                    if (!Posted)
                    {
                        return;
                    }
                }
            }

            // Only the Delivery method asks for an extra confirmation; any answer other than Yes
            // cancels before the report is built.
            if ((DeliveryMethod == mEnums.PL_DelMethod.Delivery) &&
                (MessageBox.Show(SystemVariables.DeliveryMethodSalesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes))
            {
                return;
            }
            try
            {
                var setFormsSets = new FormsSets();
                string strReport = setFormsSets.DADefault;
                // The layout is read from the file path in DADefault, and CustomSubreportLocator
                // is set so the PageReport resolves its subreports through it.
                var objPageReport = new PageReport(new System.IO.FileInfo(strReport));
                objPageReport.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(objPageReport);
                // Only the first data source gets the current connection string, so the layout
                // must define at least one data source, or this index throws.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity dataTableCompany = await _contractBillingDB.GetCompanyData();
                // Company data is required for the logo; a null result raises
                // NoDataFoundException, which the outer catch shows to the user.
                if (dataTableCompany == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                ExpressionObjectModel.ParameterValue param = new ExpressionObjectModel.ParameterValue();
                param.Value = this.DocNumber;
                // Parameters are looked up by name, so each name used here must exist in the
                // layout's parameter list or the indexer fails.
                report.Parameters["DocNumber"].Values.Add(param);

                ExpressionObjectModel.ParameterValue paramReportFooter = new ExpressionObjectModel.ParameterValue();
                paramReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(paramReportFooter);

                ExpressionObjectModel.ParameterValue paramLogoPath = new ExpressionObjectModel.ParameterValue();
                // The logo bytes go to the report as Base64 text; a company with no logo sends an
                // empty string instead.
                if (dataTableCompany.Logo == null)
                {
                    paramLogoPath.Value = string.Empty;
                }
                else
                {
                    paramLogoPath.Value = Convert.ToBase64String(dataTableCompany.Logo);
                }
                report.Parameters["logoPath"].Values.Add(paramLogoPath);

                ExpressionObjectModel.ParameterValue paramIsLogoDisplayed = new ExpressionObjectModel.ParameterValue();
                paramIsLogoDisplayed.Value = mSysVariables.PL_LogoARDeliveryAdvices;
                report.Parameters["IsLogoDisplayed"].Values.Add(paramIsLogoDisplayed);

                ExpressionObjectModel.ParameterValue paramIsCustStockCodes = new ExpressionObjectModel.ParameterValue();
                paramIsCustStockCodes.Value = this.IsCustStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(paramIsCustStockCodes);

                ExpressionObjectModel.ParameterValue paramIsChkPrintChecked = new ExpressionObjectModel.ParameterValue();
                paramIsChkPrintChecked.Value = this.IsChkPrintChecked;
                report.Parameters["IsChkPrintChecked"].Values.Add(paramIsChkPrintChecked);

                ExpressionObjectModel.ParameterValue paramIsShowPricesDAPrint = new ExpressionObjectModel.ParameterValue();
                paramIsShowPricesDAPrint.Value = IsShowPricesDAPrint;
                report.Parameters["IsShowPricesDAPrint"].Values.Add(paramIsShowPricesDAPrint);

                ExpressionObjectModel.ParameterValue paramCustomerName = new ExpressionObjectModel.ParameterValue();
                // The CustomerName parameter receives CustNumber, not a separate name field.
                paramCustomerName.Value = CustNumber;
                report.Parameters["CustomerName"].Values.Add(paramCustomerName);

                // The printer is changed only when PrinterDA is set; otherwise the document keeps
                // the printer it already has. A rejected printer name is rethrown as
                // InvalidPrinterException carrying that name.
                if (!string.IsNullOrEmpty(setFormsSets.PrinterDA))
                {
                    try
                    {
                        report.Printer.PrinterName = setFormsSets.PrinterDA;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(setFormsSets.PrinterDA);
                    }
                }
                // One print call per copy; a NoOfSalesCopy of zero or less prints nothing, yet the
                // update call below still runs.
                for (int i = 0; i < this.NoOfSalesCopy; i++)
                {
                    PrintExtension.Print(report, false, false);
                }
                try
                {
                    // Drops the shared report reference and forces a collection; an error here is
                    // shown but does not stop the update call that follows.
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                try
                {
                    // A failure of this update is swallowed, so a printed document is never
                    // reported as failed because of it.
                    await _deliveryAdviceDB.UpdateOrderDocDAPrint(DocNumber);
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Follows the same posting check and report setup as PrintData, but has no delivery-method
        /// confirmation and makes no UpdateOrderDocDAPrint call.
        /// </summary>
        public async void PreviewData()
        {
            if (!Posted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }
                else
                {
                    FileRecordClick();
                    if (!Posted)
                    {
                        return;
                    }
                }
            }
            try
            {
                var setFormsSets = new FormsSets();
                string strReport = setFormsSets.DADefault;
                var objPageReport = new PageReport(new System.IO.FileInfo(strReport));
                objPageReport.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(objPageReport);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity dataTableCompany = await _contractBillingDB.GetCompanyData();
                if (dataTableCompany == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                ExpressionObjectModel.ParameterValue param = new ExpressionObjectModel.ParameterValue();
                param.Value = this.DocNumber;
                report.Parameters["DocNumber"].Values.Add(param);

                ExpressionObjectModel.ParameterValue paramReportFooter = new ExpressionObjectModel.ParameterValue();
                paramReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(paramReportFooter);

                ExpressionObjectModel.ParameterValue paramLogoPath = new ExpressionObjectModel.ParameterValue();
                if (dataTableCompany.Logo == null)
                {
                    paramLogoPath.Value = string.Empty;
                }
                else
                {
                    paramLogoPath.Value = Convert.ToBase64String(dataTableCompany.Logo);
                }
                report.Parameters["logoPath"].Values.Add(paramLogoPath);

                ExpressionObjectModel.ParameterValue paramIsLogoDisplayed = new ExpressionObjectModel.ParameterValue();
                paramIsLogoDisplayed.Value = mSysVariables.PL_LogoARDeliveryAdvices;
                report.Parameters["IsLogoDisplayed"].Values.Add(paramIsLogoDisplayed);

                ExpressionObjectModel.ParameterValue paramIsCustStockCodes = new ExpressionObjectModel.ParameterValue();
                paramIsCustStockCodes.Value = this.IsCustStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(paramIsCustStockCodes);

                ExpressionObjectModel.ParameterValue paramIsChkPrintChecked = new ExpressionObjectModel.ParameterValue();
                paramIsChkPrintChecked.Value = this.IsChkPrintChecked;
                report.Parameters["IsChkPrintChecked"].Values.Add(paramIsChkPrintChecked);

                ExpressionObjectModel.ParameterValue paramIsShowPricesDAPrint = new ExpressionObjectModel.ParameterValue();
                paramIsShowPricesDAPrint.Value = IsShowPricesDAPrint;
                report.Parameters["IsShowPricesDAPrint"].Values.Add(paramIsShowPricesDAPrint);

                ExpressionObjectModel.ParameterValue paramCustomerName = new ExpressionObjectModel.ParameterValue();
                paramCustomerName.Value = CustNumber;
                report.Parameters["CustomerName"].Values.Add(paramCustomerName);

                // The loaded document is passed to a new viewer view model, which is then raised
                // through EventOpenActiveReportView; with no subscriber nothing is shown, but the
                // report is still cleared below.
                ReportViewer.ActiveReportViewerViewModel objActiveReportViewerViewModel = new ReportViewer.ActiveReportViewerViewModel();
                objActiveReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                objActiveReportViewerViewModel.ActiveReportViewerTitle = "Delivery Advice " + DocNumber;
                objActiveReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                if (EventOpenActiveReportView != null)
                {
                    EventOpenActiveReportView(objActiveReportViewerViewModel, false);

                }
                //finally work to clear the memories
                try
                {
                    // Errors while clearing the report are ignored here, unlike in PrintData,
                    // where they are shown.
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Async void; builds the same report as PrintData and PreviewData, exports it to PDF and
        /// emails it to the customer's address with optional stored attachments.
        /// </summary>
        public async void EmailData()
        {
            if (!Posted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }
                else
                {
                    FileRecordClick();
                    if (!Posted)
                    {
                        return;
                    }
                }
            }
            // This confirmation applies to the Collection method, whereas PrintData asks for
            // Delivery; any answer other than Yes cancels.
            if ((DeliveryMethod == mEnums.PL_DelMethod.Collection) &&
                (MessageBox.Show(SystemVariables.DeliveryMethodDAConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes))
            {
                return;
            }
            try
            {
                var setFormsSets = new FormsSets();
                string strReport = setFormsSets.DADefault;
                var objEmail = new Email();
                var objPageReport = new PageReport(new System.IO.FileInfo(strReport));
                objPageReport.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(objPageReport);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                CompanyEntity dataTableCompany = await _contractBillingDB.GetCompanyData();
                if (dataTableCompany == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                ExpressionObjectModel.ParameterValue param = new ExpressionObjectModel.ParameterValue();
                param.Value = this.DocNumber;
                report.Parameters["DocNumber"].Values.Add(param);

                ExpressionObjectModel.ParameterValue paramReportFooter = new ExpressionObjectModel.ParameterValue();
                paramReportFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(paramReportFooter);

                ExpressionObjectModel.ParameterValue paramLogoPath = new ExpressionObjectModel.ParameterValue();
                if (dataTableCompany.Logo == null)
                {
                    paramLogoPath.Value = string.Empty;
                }
                else
                {
                    paramLogoPath.Value = Convert.ToBase64String(dataTableCompany.Logo);
                }
                report.Parameters["logoPath"].Values.Add(paramLogoPath);

                ExpressionObjectModel.ParameterValue paramIsLogoDisplayed = new ExpressionObjectModel.ParameterValue();
                paramIsLogoDisplayed.Value = mSysVariables.PL_LogoARDeliveryAdvices;
                report.Parameters["IsLogoDisplayed"].Values.Add(paramIsLogoDisplayed);

                ExpressionObjectModel.ParameterValue paramIsCustStockCodes = new ExpressionObjectModel.ParameterValue();
                paramIsCustStockCodes.Value = this.IsCustStockCodes;
                report.Parameters["IsCustStockCodes"].Values.Add(paramIsCustStockCodes);

                ExpressionObjectModel.ParameterValue paramIsChkPrintChecked = new ExpressionObjectModel.ParameterValue();
                paramIsChkPrintChecked.Value = this.IsChkPrintChecked;
                report.Parameters["IsChkPrintChecked"].Values.Add(paramIsChkPrintChecked);

                ExpressionObjectModel.ParameterValue paramIsShowPricesDAPrint = new ExpressionObjectModel.ParameterValue();
                paramIsShowPricesDAPrint.Value = IsShowPricesDAPrint;
                report.Parameters["IsShowPricesDAPrint"].Values.Add(paramIsShowPricesDAPrint);

                ExpressionObjectModel.ParameterValue paramCustomerName = new ExpressionObjectModel.ParameterValue();
                paramCustomerName.Value = CustNumber;
                report.Parameters["CustomerName"].Values.Add(paramCustomerName);

                // The PDF path is the user's internet cache folder plus the document number, for
                // example DocNumber "DA1001" gives "<cache>\DA1001.pdf".
                string fileName = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + DocNumber + ".pdf";
                var pdf = new PdfExport();
                pdf.Export(report, fileName);

                List<string> FilesToEmail = new List<string>();
                // The attachment question is asked only when at least one stored document exists
                // for this document number; otherwise FilesToEmail stays empty.
                if ((await _commonAccessDB.GetDocumentCount(DocNumber)) > 0)
                {
                    if (MessageBox.Show(SystemVariables.AttachFileForEmail, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        // FilesToEmail receives whatever list GetAttachedFiles returns, which is
                        // its Paths field.
                        FilesToEmail = await GetAttachedFiles();
                    }
                }

                // The recipient is the customer's stored email address; a null customer result
                // makes the property access throw, and the outer catch shows that error.
                CustomerEntity customerInvoice = await _contractBillingDB.GetCustomerData(CustNumber);
                 string strEmailTo = customerInvoice.Email;
                 // The subject is "Delivery Advice <DocNumber> from <company name>", the body text
                 // comes from ReceivablesEmailDA, and the exported PDF is passed along with any
                 // extra files.
                 objEmail.SendMail(strEmailTo, "Delivery Advice " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName,
                    setFormsSets.ReceivablesEmailDA, fileName, FilesToEmail, null);
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                }
                try
                {
                    // Called as in PrintData, and errors are likewise ignored, so a successful
                    // email is never undone by a failed update.
                    await _deliveryAdviceDB.UpdateOrderDocDAPrint(DocNumber);
                }
                catch (Exception)
                {

                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Finds stored documents for the current DocNumber, writes each one into the internet
        /// cache folder, lists them in a new EmailDocumentAttachmentsViewModel, and then raises
        /// EventOpenAttachementForm. It returns the Paths field, which it resets to an empty list
        /// and never adds to itself, so the result holds only what is added while the event
        /// handlers run.
        /// </summary>
        public async Task<List<string>> GetAttachedFiles()
        {
            Paths = new List<string>();
            DocumentEntity documentEntity = new DocumentEntity();
            documentEntity.DocumentNumber = DocNumber;
            IEnumerable<DocumentEntity> documentEntities = await _freehandQuotesDB.DocumentsSearch(documentEntity);
            SearchedFiles = new ObservableCollection<DocumentEntity>(documentEntities);
            emailDocumentAttachmentsViewModel = new EmailDocumentAttachmentsViewModel();
            if (emailDocumentAttachmentsViewModel.Attachments != null && emailDocumentAttachmentsViewModel.Attachments.Count > 0)
            {
                emailDocumentAttachmentsViewModel.Attachments.Clear();
            }
            emailDocumentAttachmentsViewModel.Attachments = new ObservableCollection<ListViewItem>();
            foreach (DocumentEntity item in SearchedFiles)
            {
                // Only the file-name part of the stored name is used, both as the list item's text
                // and as its image key.
                ListViewItem objListViewItem = new ListViewItem(System.IO.Path.GetFileName(item.FileName));
                string strPath = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + System.IO.Path.GetFileName(item.FileName);
                // Files go to the cache folder under their bare names, so two stored documents
                // with the same file name end up as one file on disk, holding the bytes of the
                // last one written.
                System.IO.File.WriteAllBytes(strPath, item.File);
                objListViewItem.ImageKey = System.IO.Path.GetFileName(item.FileName);

                // The entity's FileName is replaced with the local cache path, so SearchedFiles
                // now refers to the written copies rather than the stored names.
                item.FileName = strPath;
                emailDocumentAttachmentsViewModel.Attachments.Add(objListViewItem);

            }
            // The attachment form opens only if a handler is subscribed; otherwise the method
            // returns the empty Paths list at once.
            if (EventOpenAttachementForm != null)
            {
                EventOpenAttachementForm();
            }
            return Paths;
        }

    }
}
