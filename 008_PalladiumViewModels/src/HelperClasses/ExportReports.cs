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
    }
}
