/*
 * Runs the proof-of-delivery attachment dialog for one transaction. The constructor writes each
 * incoming document's bytes to a working folder under AppData\Palladium and lists those paths in
 * FileList. Browsing copies picked files into the same folder, and removing deletes their working
 * copies. The view supplies its current selection through eventGetSelectedItems and is closed
 * through eventCloseForm. Saving rebuilds the caller's FilesDocumentList in place as "POD"
 * documents, deletes the working copies and closes with true. Multi-line delivery-advice text
 * becomes a list from which the saved document number is chosen.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    public class PODViewerViewModel : BaseViewModel
    {
        #region Properties

        private string _transactionID;
        public string TransactionID
        {
            get { return _transactionID; }
            set { _transactionID = value; RaisePropertyChanged(() => TransactionID); }
        }

        /// <summary>
        /// This holds the list instance passed in by the caller. SaveDocuments clears and refills
        /// that same instance, so the caller sees the saved documents through its own reference.
        /// </summary>
        private List<DocumentEntity> _filesDocumentList;
        public List<DocumentEntity> FilesDocumentList
        {
            get { return _filesDocumentList; }
            set { _filesDocumentList = value; RaisePropertyChanged(() => FilesDocumentList); }
        }

        private FileBrowserTransactionTypes _transactionType;
        public FileBrowserTransactionTypes TransactionType
        {
            get { return _transactionType; }
            set { _transactionType = value; RaisePropertyChanged(() => TransactionType); }
        }

        private string _custName;
        public string CustName
        {
            get { return _custName; }
            set { _custName = value; RaisePropertyChanged(() => CustName); }
        }

        /// <summary>
        /// Holds one entry per line of DeliveryAdvice, with any trailing "(...)" part cut off. It
        /// is null when there is no advice.
        /// </summary>
        private ObservableCollection<string> _deliveryAdviceList;
        public ObservableCollection<string> DeliveryAdviceList
        {
            get { return _deliveryAdviceList; }
            set { _deliveryAdviceList = value; RaisePropertyChanged(() => DeliveryAdviceList); }
        }

        private string _selectedDeliveryAdvice;
        public string SelectedDeliveryAdvice
        {
            get { return _selectedDeliveryAdvice; }
            set { _selectedDeliveryAdvice = value; RaisePropertyChanged(() => SelectedDeliveryAdvice); }
        }

        /// <summary>
        /// Starts true and is cleared by RefreshForm when there is no advice. SaveDocuments uses it
        /// to choose between SelectedDeliveryAdvice and DocumentNumber.
        /// </summary>
        private bool _isDeliveryAdviceVisible = true;
        public bool IsDeliveryAdviceVisible
        {
            get { return _isDeliveryAdviceVisible; }
            set { _isDeliveryAdviceVisible = value; RaisePropertyChanged(() => IsDeliveryAdviceVisible); }
        }


        /// <summary>
        /// Holds full working-copy paths inside FileBasePath. Duplicate checks, removal and
        /// DocumentID matching all compare these exact strings.
        /// </summary>
        private ObservableCollection<string> _fileList;
        public ObservableCollection<string> FileList
        {
            get { return _fileList; }
            set { _fileList = value; RaisePropertyChanged(() => FileList); }
        }


        /// <summary>
        /// Used only to look up the customer's e-mail address.
        /// </summary>
        private PODViewerDB _pODViewerDB;

        #endregion

        #region Commands

        public RelayCommand BrowseCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand OpenAttachedFileCommand { get; set; }

        #endregion

        #region Events

        /// <summary>
        /// Raised with true after a save and with false when the dialog is closed without saving.
        /// </summary>
        public delegate void dlgtCloseForm(bool result);
        public event dlgtCloseForm eventCloseForm;

        /// <summary>
        /// The view returns the paths currently selected. If nothing subscribes, SelectedFiles
        /// keeps whatever value it had before.
        /// </summary>
        public delegate List<string> dlgtGetSelectedItems();
        public event dlgtGetSelectedItems eventGetSelectedItems;

        #endregion


        #region Member variables

        /// <summary>
        /// Raw advice text whose lines are separated by Environment.NewLine.
        /// </summary>
        public string DeliveryAdvice = string.Empty;
        public string DocumentNumber = string.Empty;
        /// <summary>
        /// Refreshed only after browse and remove, not after the constructor loads the initial
        /// files.
        /// </summary>
        public int FilesCount;
        /// <summary>
        /// Ends with a separator so a file name can be appended directly, as in
        /// "...\Roaming\Palladium\scan.pdf". Nothing in this class creates the folder, and
        /// File.WriteAllBytes and File.Copy need it to exist.
        /// </summary>
        public string FileBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\";

        private List<string> _selectedFiles;
        public List<string> SelectedFiles
        {
            get { return _selectedFiles; }
            set { _selectedFiles = value; RaisePropertyChanged(() => SelectedFiles); }
        }

        #endregion

        #region Constructors


        /// <summary>
        /// Description becomes CustName, which is later used for the e-mail lookup. The commands
        /// are wired before RefreshForm fills the lists.
        /// </summary>
        public PODViewerViewModel(List<DocumentEntity> listDocument, FileBrowserTransactionTypes type, string Description, string deliveryAdvice, string documentNumber)
        {
            BrowseCommand = new RelayCommand(BrowseFile);
            DeleteCommand = new RelayCommand(RemoveFile);
            EmailCommand = new RelayCommand(AttachToEmail);
            CloseFormCommand = new RelayCommand(CloseFileBrowser);
            SaveCommand = new RelayCommand(SaveDocuments);
            OpenAttachedFileCommand = new RelayCommand(OpenAttachedFile);
            FilesDocumentList = listDocument;
            TransactionType = type;
            CustName = Description;
            DeliveryAdvice = deliveryAdvice;
            DocumentNumber = documentNumber;
            _pODViewerDB = new PODViewerDB();

            RefreshForm();
        }

        #endregion

        #region Private Method
        /// <summary>
        /// Contains no await, so it runs to completion inside the constructor.
        /// </summary>
        private async void RefreshForm()
        {
            FileList = new ObservableCollection<string>();

            if (FilesDocumentList != null)
            {
                foreach (var upload in FilesDocumentList)
                {
                    // Only the file name is kept, so the working copy sits directly in
                    // FileBasePath, and any file already there with that name is overwritten.
                    string destFileName = FileBasePath + Path.GetFileName(upload.FileName);
                    File.WriteAllBytes(destFileName, upload.File);
                    FileList.Add(destFileName);
                }
            }
            List<string> splitDeliveryAdvice = new List<string>();
            List<string> deliveryAdviceList = new List<string>();

            // Blank or whitespace-only advice hides the selector and leaves the list null.
            if (!string.IsNullOrEmpty(DeliveryAdvice.Trim()))
            {
                splitDeliveryAdvice = DeliveryAdvice.Split(new string[] { Environment.NewLine }, StringSplitOptions.None).ToList();

                if (splitDeliveryAdvice != null && splitDeliveryAdvice.Count > 0)
                {
                    foreach (var item in splitDeliveryAdvice)
                    {
                        // Cuts at the last "(". For example, "DA123 (Pallet 2)" becomes "DA123 "
                        // with its trailing space kept, and "A(B)(C)" becomes "A(B)".
                        if (item.Contains("("))
                        {
                            deliveryAdviceList.Add(item.Substring(0, item.LastIndexOf("(")));
                        }
                        else
                        {
                            deliveryAdviceList.Add(item);
                        }
                    }

                    DeliveryAdviceList = new ObservableCollection<string>(deliveryAdviceList as List<string>);
                    // Preselects the first advice line.
                    SelectedDeliveryAdvice = DeliveryAdviceList.FirstOrDefault();
                }
                else
                {
                    DeliveryAdviceList = null;
                    IsDeliveryAdviceVisible = false;
                }
            }
            else
            {
                DeliveryAdviceList = null;
                IsDeliveryAdviceVisible = false;
            }
        }

        private void BrowseFile()
        {
            try
            {
                // A null result means the user picked nothing, and the list is left unchanged.
                string[] pickedFiles = CommonFunctions.BrowseDocuments(2);
                if (pickedFiles != null)
                {
                    AddFiles(pickedFiles);
                    FilesCount = FileList.Count;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Process all the file for document class
        /// </summary>
        /// <param name="pickedFiles"></param>
        public void AddFiles(string[] pickedFiles)
        {
            // Copies each file into FileBasePath, overwriting a same-named file, and lists its
            // path. A file whose target path is already listed is skipped entirely, so picking
            // "C:\a\x.pdf" while "x.pdf" is listed neither copies nor re-adds it. FilesCount is
            // not updated here; BrowseFile does that.
            if (pickedFiles == null) { return; }

            foreach (var file in pickedFiles)
            {
                string filename = Path.GetFileName(file);
                string destFileName = FileBasePath + filename;
                if (!FileList.Contains(destFileName))
                {
                    File.Copy(file, destFileName, true);
                    FileList.Add(destFileName);
                }
            }
        }

        private void RemoveFile()
        {
            // Refreshes SelectedFiles from the view before removing. The removed paths are taken
            // off the list and their working copies deleted.
            GetSelectedDocuments();
            foreach (var item in SelectedFiles)
            {
                FileList.Remove(item);
            }

            RemoveLocalFiles(SelectedFiles);

            FilesCount = FileList.Count;
        }

        private void GetSelectedDocuments()
        {
            if (eventGetSelectedItems != null)
                SelectedFiles = eventGetSelectedItems();
        }

        /// <summary>
        /// Remove local files from appdata folder
        /// </summary>
        public void RemoveLocalFiles(List<string> fileList)
        {
            try
            {
                // The catch sits outside the loop, so the first deletion that throws stops all
                // remaining deletions without any message.
                foreach (var files in fileList)
                {
                    if (!string.IsNullOrEmpty(files) && File.Exists(files))
                        File.Delete(files);
                }
            }
            catch { }
        }

        /// <summary>
        /// Attach and display mail form
        /// </summary>
        private async void AttachToEmail()
        {
            // The selection is read before the try block. The mail needs at least one selected
            // file; otherwise the thrown message is shown through ErrorDialog.
            GetSelectedDocuments();
            try
            {
                if (SelectedFiles == null || (SelectedFiles != null && SelectedFiles.Count == 0))
                    throw new Exception(ExceptionMessage.SelectFileForMailMessage);
                // Awaits the lookup so the UI thread stays free while it runs.
                string emailAddress = await GetEmailAddress();
                Email email = new Email();
                await email.GetCompanyOptions();
                // The subject is the EmailDocuments format filled with the current company name,
                // the body is empty, and the recipient may be an empty string.
                email.SendMail(string.Format(SystemVariables.EmailDocuments, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName), "", SelectedFiles, emailAddress);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        // <summary>
        ///Close document widnow
        /// </summary>
        private void CloseFileBrowser()
        {
            if (eventCloseForm != null)
                eventCloseForm(false);
        }

        /// <summary>
        /// Only BillingSale transactions look up the customer's address by CustName. Other types,
        /// or a failed lookup, give an empty string.
        /// </summary>
        private async Task<string> GetEmailAddress()
        {
            string emailAdress = string.Empty;
            if (TransactionType == FileBrowserTransactionTypes.BillingSale)
            {
                try
                {
                    emailAdress = await _pODViewerDB.GetCustomerEmail(CustName);
                }
                catch (Exception)
                {
                    emailAdress = "";
                }
            }

            return emailAdress;
        }

        private async void SaveDocuments()
        {
            // This snapshot is taken before FilesDocumentList is cleared below, so the old
            // DocumentIDs can still be matched.
            List<DocumentEntity> OldFilesDocumentList = new List<DocumentEntity>(FilesDocumentList);

            List<DocumentEntity> newDocumentList = new List<DocumentEntity>();
            try
            {
                if (FileList.Count > 0)
                {
                    foreach (var item in FileList)
                    {
                        DocumentEntity document = new DocumentEntity();

                        // Every document in one save gets the same number: the chosen advice line
                        // when the selector is shown, otherwise DocumentNumber.
                        document.DocumentNumber = IsDeliveryAdviceVisible ? SelectedDeliveryAdvice : DocumentNumber;

                        // A path equal to an old document's FileName keeps that DocumentID;
                        // otherwise 0 marks the document as new.
                        if (OldFilesDocumentList.Where(x => x.FileName == item).Count() > 0)
                            document.DocumentID = OldFilesDocumentList.Where(x => x.FileName == item).Select(x => x.DocumentID).FirstOrDefault();
                        else
                            document.DocumentID = 0;

                        document.Description = null;
                        document.FileName = item;
                        document.Extension = Path.GetExtension(item);
                        // The bytes must be read before the working copy is deleted below.
                        document.File = File.ReadAllBytes(item);
                        document.Size = File.ReadAllBytes(item).Length;
                        document.IsEnc = false;
                        document.Modified = File.GetLastWriteTime(Path.GetFullPath(item));
                        document.AttachOn = 0;
                        document.Type = "POD";

                        newDocumentList.Add(document);
                    }
                }
            }
            catch (Exception ex)
            {
                // A read failure shows the error and returns before anything changes, so the
                // caller's list, the working copies and the open form stay as they were.
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // Clears and refills in place rather than assigning a new list, so the caller's
            // reference holds the result.
            FilesDocumentList.Clear();
            FilesDocumentList.AddRange(newDocumentList);

            foreach (var item in FileList)
            {
                // This is the same path as FileBasePath plus the file name, so the working
                // copy is deleted once all bytes are captured.
                string appdataFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + Path.GetFileName(item);
                if (File.Exists(appdataFolder))
                    File.Delete(appdataFolder);
            }

            // Signals a successful save.
            if (eventCloseForm != null)
                eventCloseForm(true);
        }

        /// <summary>
        /// Open the first selected file.
        /// </summary>
        private void OpenAttachedFile()
        {
            try
            {
                // The selection is refreshed first. Errors from Process.Start, such as a file that
                // no longer exists, go to ErrorDialog.
                GetSelectedDocuments();
                if (SelectedFiles != null && SelectedFiles.Count > 0)
                {
                    Process.Start(SelectedFiles[0]);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
