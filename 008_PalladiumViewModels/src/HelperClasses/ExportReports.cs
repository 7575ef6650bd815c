using DevExpress.Pdf;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using System;
using System.Data.SqlClient;
using System.IO;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The file side of exported documents (clExportReports in the main program): names made safe
    /// for paths, the export folder, and password protection of PDFs mailed to a customer.
    /// </summary>
    public static class ExportReports
    {
        /// <summary>The folder exports are written to: the user's temp folder.</summary>
        public static string GetDirectoryPath()
        {
            return Path.GetTempPath();
        }

        /// <summary>Makes a name usable in a file path: "\" becomes "_", and / * : ? " &lt; &gt; | are dropped.</summary>
        public static string ReplaceUnwantedCharaters(string originalPath)
        {
            string modifiedPath = originalPath.Replace("\\", "_");
            foreach (string character in new[] { "/", "*", ":", "?", "\"", "<", ">", "|" })
                modifiedPath = modifiedPath.Replace(character, "");
            return modifiedPath;
        }

        /// <summary>
        /// Protects the PDF with the customer's document password (tblCustomers.strDocPassword): printing
        /// allowed, copying blocked, edits limited to page assembly. A blank customer name leaves the file
        /// as it is; a customer without a password gets the limits only. The file is rewritten in place.
        /// </summary>
        public static void EncryptPDF(string strFilePath, string customerName)
        {
            if (string.IsNullOrWhiteSpace(customerName))
                return;

            FileInfo fileInfo = new FileInfo(strFilePath);
            string strTmpFilePath = Path.Combine(fileInfo.DirectoryName, fileInfo.Name.Replace(fileInfo.Extension, "") + " Tmp" + fileInfo.Extension);
            fileInfo.MoveTo(strTmpFilePath);
            using (PdfDocumentProcessor processor = new PdfDocumentProcessor())
            {
                processor.LoadDocument(strTmpFilePath);
                PdfEncryptionOptions options = new PdfEncryptionOptions
                {
                    PrintingPermissions = PdfDocumentPrintingPermissions.Allowed,
                    DataExtractionPermissions = PdfDocumentDataExtractionPermissions.NotAllowed,
                    ModificationPermissions = PdfDocumentModificationPermissions.DocumentAssembling,
                    InteractivityPermissions = PdfDocumentInteractivityPermissions.Allowed,
                    UserPasswordString = GetCustomerDocPassword(customerName),
                    Algorithm = PdfEncryptionAlgorithm.AES256
                };
                processor.SaveDocument(strFilePath, new PdfSaveOptions { EncryptionOptions = options });
            }
            File.Delete(strTmpFilePath);
        }

        // The stored password is kept encrypted; one that does not decrypt makes the name itself the password.
        private static string GetCustomerDocPassword(string customerName)
        {
            using (SqlConnection connection = new SqlConnection(new BaseViewModelDB().GetConnectionString()))
            using (SqlCommand command = new SqlCommand("SELECT strDocPassword FROM tblCustomers WHERE strCustName = @strName", connection))
            {
                command.Parameters.AddWithValue("@strName", customerName);
                connection.Open();
                object stored = command.ExecuteScalar();
                if (stored == null || stored == DBNull.Value || string.IsNullOrWhiteSpace((string)stored))
                    return string.Empty;
                try
                {
                    return EncryptionHelper.DecryptString((string)stored, SystemVariables.PL_EncryptKeyOwnership);
                }
                catch (Exception)
                {
                    return customerName;
                }
            }
        }

        /// <summary>
        /// Writes the report as a PDF named after the title into the export folder; for an e-mail
        /// (isEmail) the file goes as the attachment of a mail to emailTo, else it is opened.
        /// isEncrypt protects the file with the password of the customer named by accountNumber.
        /// </summary>
        public static void ExportReportToPDF(string title, object report, bool isEmail, string emailTo, string emailSubject, string accountNumber, bool isEncrypt)
        {
            string filePath = ExportFilePath(title, ".pdf");
            new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(GetDocument(report), filePath);
            if (isEncrypt)
                EncryptPDF(filePath, accountNumber);
            SendOrOpen(filePath, title, isEmail, emailTo, emailSubject);
        }

        /// <summary>
        /// Writes the report (a report or its laid out document) as a PDF named fileName (".pdf" is
        /// added when missing) into folderPath; a file of that name is written over.
        /// </summary>
        public static void ExportReportToPDFAtGivenPath(string folderPath, string fileName, object report)
        {
            string name = ReplaceUnwantedCharaters(fileName);
            if (!name.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                name += ".pdf";
            new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport().Export(GetDocument(report), Path.Combine(folderPath, name));
        }

        /// <summary>As ExportReportToPDF, as an Excel workbook; isPageDocument: the report is an already laid out PageDocument.</summary>
        public static void ExportReportToExcel(string title, object report, bool isEmail, string emailTo, string emailSubject, bool isPageDocument, string accountNumber, bool isEncrypt)
        {
            string filePath = ExportFilePath(title, ".xls");
            GrapeCity.ActiveReports.Export.Excel.Section.XlsExport export = new GrapeCity.ActiveReports.Export.Excel.Section.XlsExport();
            if (isEncrypt)
                export.Security.Password = accountNumber;
            export.Export(isPageDocument ? (GrapeCity.ActiveReports.Document.SectionDocument)report : GetDocument(report), filePath);
            SendOrOpen(filePath, title, isEmail, emailTo, emailSubject);
        }

        /// <summary>As ExportReportToPDF, as a Word (rich text) document.</summary>
        public static void ExportReportToWord(string title, object report, bool isEmail, string emailTo, string emailSubject, string accountNumber, bool isEncrypt)
        {
            string filePath = ExportFilePath(title, ".doc");
            new GrapeCity.ActiveReports.Export.Word.Section.RtfExport().Export(GetDocument(report), filePath);
            SendOrOpen(filePath, title, isEmail, emailTo, emailSubject);
        }

        // A section report is run first when it has no pages yet; a document is taken as it is.
        private static GrapeCity.ActiveReports.Document.SectionDocument GetDocument(object report)
        {
            GrapeCity.ActiveReports.SectionReport sectionReport = report as GrapeCity.ActiveReports.SectionReport;
            if (sectionReport != null)
            {
                if (sectionReport.Document.Pages.Count == 0)
                    sectionReport.Run();
                return sectionReport.Document;
            }
            GrapeCity.ActiveReports.PageReport pageReport = report as GrapeCity.ActiveReports.PageReport;
            return pageReport != null ? pageReport.Document : (GrapeCity.ActiveReports.Document.SectionDocument)report;
        }

        private static string ExportFilePath(string title, string extension)
        {
            return Path.Combine(GetDirectoryPath(), ReplaceUnwantedCharaters(title) + extension);
        }

        private static void SendOrOpen(string filePath, string title, bool isEmail, string emailTo, string emailSubject)
        {
            if (isEmail)
                new Email().SendMail(emailTo ?? "", string.IsNullOrEmpty(emailSubject) ? title : emailSubject, "", filePath);
            else
                System.Diagnostics.Process.Start(filePath);
        }
    }
}
