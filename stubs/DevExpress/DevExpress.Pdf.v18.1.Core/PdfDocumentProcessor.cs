// Stand-in for DevExpress.Pdf (DevExpress.Pdf.v18.1.Core): the PDF processor the report e-mailing
// uses to password-protect a PDF. It opens the file with PDFsharp and saves it encrypted with the
// given passwords, algorithm and permissions.
using System;
using System.IO;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;

namespace DevExpress.Pdf
{
    public enum PdfDocumentPrintingPermissions { NotAllowed, LowQuality, Allowed }
    public enum PdfDocumentDataExtractionPermissions { NotAllowed, Accessibility, Allowed }
    public enum PdfDocumentModificationPermissions { NotAllowed, DocumentAssembling, Allowed }
    public enum PdfDocumentInteractivityPermissions { NotAllowed, FormFillingAndSigning, Allowed }
    public enum PdfEncryptionAlgorithm { ARC4, AES128, AES256 }

    public class PdfEncryptionOptions
    {
        public string OwnerPasswordString { get; set; }
        public string UserPasswordString { get; set; }
        public PdfEncryptionAlgorithm Algorithm { get; set; } = PdfEncryptionAlgorithm.AES128;
        public PdfDocumentPrintingPermissions PrintingPermissions { get; set; } = PdfDocumentPrintingPermissions.Allowed;
        public PdfDocumentDataExtractionPermissions DataExtractionPermissions { get; set; } = PdfDocumentDataExtractionPermissions.Allowed;
        public PdfDocumentModificationPermissions ModificationPermissions { get; set; } = PdfDocumentModificationPermissions.Allowed;
        public PdfDocumentInteractivityPermissions InteractivityPermissions { get; set; } = PdfDocumentInteractivityPermissions.Allowed;
    }

    public class PdfSaveOptions
    {
        public PdfEncryptionOptions EncryptionOptions { get; set; }
    }

    public class PdfDocumentProcessor : IDisposable
    {
        PdfDocument document;

        public void LoadDocument(string path) => LoadDocument(File.ReadAllBytes(path));

        public void LoadDocument(Stream stream)
        {
            using (var copy = new MemoryStream()) { stream.CopyTo(copy); LoadDocument(copy.ToArray()); }
        }

        void LoadDocument(byte[] content)
        {
            document?.Dispose();
            document = PdfReader.Open(new MemoryStream(content), PdfDocumentOpenMode.Modify);
        }

        public void SaveDocument(string path) => SaveDocument(path, null);

        /// <summary>Writes the loaded document, encrypted when the options carry encryption settings.</summary>
        public void SaveDocument(string path, PdfSaveOptions options)
        {
            if (document == null) throw new InvalidOperationException("No PDF document is loaded.");
            var encryption = options?.EncryptionOptions;
            if (encryption != null)
            {
                var security = document.SecuritySettings;
                if (!string.IsNullOrEmpty(encryption.UserPasswordString)) security.UserPassword = encryption.UserPasswordString;
                if (!string.IsNullOrEmpty(encryption.OwnerPasswordString)) security.OwnerPassword = encryption.OwnerPasswordString;
                var handler = document.SecurityHandler;
                switch (encryption.Algorithm)
                {
                    case PdfEncryptionAlgorithm.AES256: handler.SetEncryptionToV5(); break;
                    case PdfEncryptionAlgorithm.AES128: handler.SetEncryptionToV4UsingAES(); break;
                    default: handler.SetEncryptionToV2With128Bits(); break;
                }
                security.PermitPrint = encryption.PrintingPermissions != PdfDocumentPrintingPermissions.NotAllowed;
                security.PermitFullQualityPrint = encryption.PrintingPermissions == PdfDocumentPrintingPermissions.Allowed;
                // Accessibility and NotAllowed both leave PermitExtractContent false here, so the
                // two give the same result. In DevExpress, Accessibility still allows content to
                // be extracted for accessibility.
                security.PermitExtractContent = encryption.DataExtractionPermissions == PdfDocumentDataExtractionPermissions.Allowed;
                security.PermitModifyDocument = encryption.ModificationPermissions == PdfDocumentModificationPermissions.Allowed;
                security.PermitAssembleDocument = encryption.ModificationPermissions != PdfDocumentModificationPermissions.NotAllowed;
                security.PermitAnnotations = encryption.InteractivityPermissions == PdfDocumentInteractivityPermissions.Allowed;
                security.PermitFormsFill = encryption.InteractivityPermissions != PdfDocumentInteractivityPermissions.NotAllowed;
            }
            document.Save(path);
        }

        public void CloseDocument()
        {
            document?.Dispose();
            document = null;
        }

        public void Dispose() => CloseDocument();
    }
}
