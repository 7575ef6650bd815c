/*
 * Releases the held report and forces a garbage collection, and writes the file attachments of
 * each sales document to the report export folder, returning the written paths.
 * GetItemAttachmentList picks a document-kind code from the transaction type, fetches files for
 * each sales entity number, and writes each file to disk only after IsAttachmentPathInFolder
 * confirms the combined path stays inside the export folder. Any error shows a dialog and yields
 * an empty list.
 */
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Threading;

using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Export.Pdf;
using GrapeCity.ActiveReports.Document;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        public void ReportDataVerification()
        {
            try
            {
                if (report != null)
                {
                    report = null;
                }
                // Pending finalizers run before the forced collection, after the report reference
                // has been cleared.
                GC.WaitForPendingFinalizers();
                GC.Collect();

            }
            catch (Exception)
            {
                
            }

        }
        public async Task<List<string>> GetItemAttachmentList()
        {
            List<string> inventoryFilePaths = new List<string>();
            try
            {
                // The attach-on code is chosen from _transactionType: INV gives 2, SIV and SCIV
                // give 3, CRN gives 4, and any other type gives 1. salesDocument stays 1 for every
                // lookup.
                int attachOnDocument = 2;
                int salesDocument = 1;
                if (_transactionType == ARSalesType.INV)
                {
                    attachOnDocument = 2;
                }
                else if (_transactionType == ARSalesType.SIV || _transactionType == ARSalesType.SCIV)
                {
                    attachOnDocument = 3;
                }
                else if (_transactionType == ARSalesType.CRN)
                {
                    attachOnDocument = 4;
                }
                else
                {
                    attachOnDocument = 1;
                }
                if (SalesEntities != null && SalesEntities.Count > 0)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // Entities with a null, empty or whitespace Number are skipped, so no
                        // lookup is made for them.
                        if (!String.IsNullOrWhiteSpace(SalesEntities.ElementAt(i).Number))
                        {
                            string referenceId = SalesEntities.ElementAt(i).Number;

                            List<FileEntity> files = new List<FileEntity>(await _contractBillingDB.GetFileInfo(referenceId, attachOnDocument, salesDocument));
                            
                            foreach (var file in files)
                            {
                                byte[] buffer = file.File;
                                int length = buffer.Length;

                                string exportDirectory = ExportReports.GetDirectoryPath();
                                String FilePath = Path.Combine(exportDirectory, file.FileName);
                                // A FileName such as "..\x.pdf" whose combined path resolves
                                // outside exportDirectory fails this check, and that file is
                                // skipped rather than written.
                                if (!IsAttachmentPathInFolder(exportDirectory, FilePath))
                                {
                                    continue;
                                }
                                // FileMode.Create overwrites an existing file of the same name, so
                                // two attachments sharing a FileName leave only the last contents,
                                // yet both paths are added.
                                FileStream fs = new System.IO.FileStream(FilePath,
                                         System.IO.FileMode.Create, FileAccess.Write);

                                fs.Write(buffer, 0, length);
                                fs.Close();
                                if (File.Exists(FilePath))
                                {
                                    inventoryFilePaths.Add(FilePath);
                                }
                            }

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // On any failure, even midway through writing, the dialog is shown and an empty
                // list is returned, while files already written stay on disk.
                ErrorDialog.ShowDialog(ex, false);
                inventoryFilePaths = new List<string>();
            }
            return inventoryFilePaths;
        }

        /// <summary>
        /// Resolves both paths to full form, using the current directory when baseFolder is null or
        /// empty, and appends a trailing separator so "C:\out" does not match "C:\outside\a.pdf".
        /// The prefix comparison ignores case.
        /// </summary>
        private static bool IsAttachmentPathInFolder(string baseFolder, string filePath)
        {
            string basePath = Path.GetFullPath(String.IsNullOrEmpty(baseFolder) ? Directory.GetCurrentDirectory() : baseFolder);
            if (!basePath.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                basePath += Path.DirectorySeparatorChar;
            }
            return Path.GetFullPath(filePath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase);
        }

    }
}
