/*
 * Lets a user manage and email the files attached to one business transaction, staging every file
 * as a local copy under a per-user application data folder. On construction it loads the stored
 * documents for the transaction ID and Type, writes their bytes to that folder, and lists the
 * local paths in FileList. Browse and delete change only FileList and the staged copies; nothing
 * reaches the database until SaveDocuments or AttachToEmail passes the whole FileList to
 * FileBrowserDB. The view supplies the current selection through eventGetSelectedItems and closes
 * the window when eventCloseForm is raised.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    public class FileBrowserViewModel : BaseViewModel
    {
        #region Declarations

        /// <summary>
        /// Used only by GetEmailAddress for vendor-side transaction types; nothing in this class
        /// assigns it, so it must be set before the email command runs.
        /// </summary>
        public string VendorName;
        /// <summary>
        /// Used only by GetEmailAddress for customer-side transaction types, and likewise never
        /// assigned in this class.
        /// </summary>
        public string CustomerName;
        /// <summary>
        /// Staging folder for every listed file; a file name maps to FileBasePath plus that name,
        /// so "C:\Docs\a.pdf" is staged as FileBasePath + "a.pdf".
        /// </summary>
        public string FileBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\";
        /// <summary>
        /// Mirrors FileList.Count after loading, browsing and removing, but not when AddFiles is
        /// called directly from outside.
        /// </summary>
        public int FilesCount;
        FileBrowserDB _fileBrowserDB;
        /// <summary>
        /// The real transaction key passed to every database call; unlike _transactionIDTemp,
        /// nothing changes it after construction.
        /// </summary>
        string _transactionID;
        /// <summary>
        /// Display copy of the transaction ID, which the constructor replaces with "N/A" when the
        /// ID is a Guid.
        /// </summary>
        string _transactionIDTemp;
        FileBrowserTransactionTypes _transactionType;
        List<string> _transactionTypeList;
        string _selectedTransactionType;
        ObservableCollection<string> _fileList;
        /// <summary>
        /// Filled from the view through GetSelectedDocuments; if no handler is attached it keeps
        /// whatever value it held before.
        /// </summary>
        List<string> _selectedFiles;
        bool _isItemLine;
        bool _posted;
        int _lineNo;
        ObservableCollection<string> _deliveryAdviceList;
        string _selectedDeliveryAdvice;
        bool _isDeliveryAdviceVisible;
        string _type;
        bool _isEmailButtonVisible;
        int _attachmentCount;

        #endregion

        #region Properties

        /// <summary>
        /// Bound for display only; setting it changes _transactionIDTemp and never the key used for
        /// loading or saving.
        /// </summary>
        public string TransactionID
        {
            get
            {
                return _transactionIDTemp;
            }
            set
            {
                _transactionIDTemp = value;
                RaisePropertyChanged(() => TransactionID);
            }
        }

        public FileBrowserTransactionTypes TransactionType
        {
            get
            {
                return _transactionType;
            }
            set
            {
                _transactionType = value;
                RaisePropertyChanged(() => TransactionType);
            }
        }

        public List<String> TransactionTypeList
        {
            get
            {
                return _transactionTypeList;
            }
            set
            {
                _transactionTypeList = value;
                RaisePropertyChanged(() => TransactionTypeList);
            }
        }

        public string SelectedTransactionType
        {
            get
            {
                return _selectedTransactionType;
            }
            set
            {
                _selectedTransactionType = value;
                RaisePropertyChanged(() => SelectedTransactionType);
            }
        }

        public ObservableCollection<string> FileList
        {
            get
            {
                return _fileList;
            }
            set
            {
                _fileList = value;
                RaisePropertyChanged(() => FileList);
            }
        }

        public List<string> SelectedFiles
        {
            get
            {
                return _selectedFiles;
            }
            set
            {
                _selectedFiles = value;
                RaisePropertyChanged(() => SelectedFiles);
            }
        }

        /// <summary>
        /// Read-only and without change notification; it is set once loading finishes and after a
        /// successful save or email.
        /// </summary>
        public int AttachmentCount
        {
            get
            {
                return _attachmentCount;
            }
        }

        public bool IsItemLine
        {
            get
            {
                return _isItemLine;
            }
            set
            {
                _isItemLine = value;
                RaisePropertyChanged(() => IsItemLine);
            }
        }

        public bool Posted
        {
            get
            {
                return _posted;
            }
            set
            {
                _posted = value;
                RaisePropertyChanged(() => Posted);
            }
        }

        public int LineNo
        {
            get
            {
                return _lineNo;
            }
            set
            {
                _lineNo = value;
                RaisePropertyChanged(() => LineNo);
            }
        }

        public ObservableCollection<string> DeliveryAdviceList
        {
            get
            {
                return _deliveryAdviceList;
            }
            set
            {
                _deliveryAdviceList = value;
                RaisePropertyChanged(() => DeliveryAdviceList);
            }
        }

        public string SelectedDeliveryAdvice
        {
            get
            {
                return _selectedDeliveryAdvice;
            }
            set
            {
                _selectedDeliveryAdvice = value;
                RaisePropertyChanged(() => SelectedDeliveryAdvice);
            }
        }

        public bool IsDeliveryAdviceVisible
        {
            get
            {
                return _isDeliveryAdviceVisible;
            }
            set
            {
                _isDeliveryAdviceVisible = value;
                RaisePropertyChanged(() => IsDeliveryAdviceVisible);
            }
        }

        public string Type
        {
            get
            {
                return _type;
            }
            set
            {
                _type = value;
                RaisePropertyChanged(() => Type);
            }
        }

        public bool IsEmailButtonVisible
        {
            get
            {
                return _isEmailButtonVisible;
            }
            set
            {
                _isEmailButtonVisible = value;
                RaisePropertyChanged(() => IsEmailButtonVisible);
            }
        }

        public RelayCommand BrowseCommand { get; set; }

        public RelayCommand EmailCommand { get; set; }

        public RelayCommand DeleteCommand { get; set; }

        public RelayCommand SaveCommand { get; set; }

        public RelayCommand CloseFormCommand { get; set; }

        public RelayCommand OpenAttachedFileCommand { get; set; }

        #endregion

        #region Delegates

        /// <summary>
        /// Raised by CloseFileBrowser so the hosting view can close itself.
        /// </summary>
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        /// <summary>
        /// The view answers this with the file paths currently selected in its list.
        /// </summary>
        public delegate List<string> dlgtGetSelectedItems();
        public event dlgtGetSelectedItems eventGetSelectedItems;

        #endregion

        #region Constructor

        /// <summary>
        /// GetDocuments is async void, so the constructor returns while the documents may still be
        /// loading, and FileList and FilesCount can stay empty until the database call completes.
        /// </summary>
        public FileBrowserViewModel(FileBrowserTransactionTypes transactionType, string transactionID, string type = "")
        {
            FilesCount = 0;
            _fileBrowserDB = new FileBrowserDB();

            BrowseCommand = new RelayCommand(BrowseFile);
            EmailCommand = new RelayCommand(AttachToEmail);
            DeleteCommand = new RelayCommand(RemoveFile);
            SaveCommand = new RelayCommand(SaveDocuments);
            CloseFormCommand = new RelayCommand(CloseFileBrowser);
            OpenAttachedFileCommand = new RelayCommand(OpenAttachedFile);

            _transactionType = transactionType;
            _transactionID = transactionID;
            _transactionIDTemp = transactionID;
            Type = type;

            // The load runs before the Guid check, so it uses the unaltered transaction ID even
            // when the displayed value becomes "N/A".
            GetDocuments(Type);
            RefreshTransactionTypes();

            //check if transactionID is guid then set _transactionIDTemp to N/A
            Guid correctGuid;
            // Only the displayed TransactionID changes here; _transactionID keeps the Guid for
            // database calls.
            if (Guid.TryParse(_transactionID, out correctGuid))
            {
                TransactionID = "N/A";
            }

            //Enable/diable email button according to the selected transaction
            if (_transactionType == FileBrowserTransactionTypes.CreditNote ||
                _transactionType == FileBrowserTransactionTypes.PurchaseCreditNote ||
                _transactionType == FileBrowserTransactionTypes.PurchOrder ||
                _transactionType == FileBrowserTransactionTypes.PurchOrderQuote ||
                _transactionType == FileBrowserTransactionTypes.ReturnOrder ||
                _transactionType == FileBrowserTransactionTypes.SalesOrder ||
                _transactionType == FileBrowserTransactionTypes.SalesOrderQuote ||
                _transactionType == FileBrowserTransactionTypes.SalesQuoteRequest ||
                _transactionType == FileBrowserTransactionTypes.JobCard ||
                _transactionType == FileBrowserTransactionTypes.CustomerAdvanceInvoice ||
                _transactionType == FileBrowserTransactionTypes.CustomerCashSale ||
                _transactionType == FileBrowserTransactionTypes.CustomerProformaInvoice ||
                _transactionType == FileBrowserTransactionTypes.DebitNote ||
                _transactionType == FileBrowserTransactionTypes.ServiceQuotation ||
                _transactionType == FileBrowserTransactionTypes.NonStockConsumption ||
                _transactionType == FileBrowserTransactionTypes.QuoteRequest ||
                _transactionType == FileBrowserTransactionTypes.Hire ||
                _transactionType == FileBrowserTransactionTypes.Emails)
            {
                // Types missing from this list, such as SalesInvoice or PurchaseInvoice, keep the
                // button hidden even though GetEmailAddress has a lookup for them.
                IsEmailButtonVisible = true;
            }
            else
            {
                IsEmailButtonVisible = false;
            }

        }

        #endregion

        #region Methods
        private void CloseFileBrowser()
        {
            // With no subscriber this does nothing, so the window stays open.
            if (eventCloseForm != null)
                eventCloseForm();
        }

        private void RefreshTransactionTypes()
        {
            // Offers the description text CommonFunctions gives for each
            // FileBrowserTransactionTypes value, and selects the one matching the type passed to
            // the constructor.
            TransactionTypeList = new List<string>(CommonFunctions.GetListOfDescription<FileBrowserTransactionTypes>());
            SelectedTransactionType = CommonFunctions.GetDescription(_transactionType);
        }

        private async void GetDocuments(string type)
        {
            // FileList is replaced before the await, so bindings see an empty list at once and it
            // fills as documents are written.
            FileList = new ObservableCollection<string>();
            string fileName;
            string fileNameWithPath;
            try
            {
                // The query uses the Type property set in the constructor.
                IEnumerable<DocumentsEntity> documents = await _fileBrowserDB.GetDocuments(_transactionID, Type);
                if (documents != null)
                {
                    foreach (var item in documents)
                    {
                        fileName = Path.GetFileName(item.FileName);
                        // Documents that share a file name map to the same local path, so the
                        // later one's bytes overwrite the earlier file.
                        fileNameWithPath = FileBasePath + fileName;
                        // Existing files at the path are overwritten, so the listed copy always
                        // holds the stored bytes rather than an older local edit.
                        File.WriteAllBytes(fileNameWithPath, item.File);
                        FileList.Add(fileNameWithPath);
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception,false);
            }

            // These counts are set after a failure too, and then reflect whatever files were
            // written before the exception.
            FilesCount = FileList.Count;
            _attachmentCount = _fileList.Count;
        }

        private void BrowseFile()
        {
            try
            {
                // A null result means nothing was picked and leaves the list and count as they
                // were.
                string[] filePaths = CommonFunctions.BrowseDocuments(2);
                if (filePaths != null)
                {
                    AddFiles(filePaths);
                    FilesCount = FileList.Count;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception,false);
            }
        }

        private void RemoveFile()
        {
            // Removal works on the view's current selection; files are taken off FileList before
            // their staged copies are deleted.
            GetSelectedDocuments();
            foreach (string file in SelectedFiles)
            {
                FileList.Remove(file);
            }

            // Only the local copies go here; the stored documents change only when the reduced
            // list is saved.
            RemoveLocalFiles(SelectedFiles);
            FilesCount = FileList.Count;
           
        }

        private async void AttachToEmail()
        {
            GetSelectedDocuments();
            
            try
            {
                // Nothing is saved or sent without a selection; the user is told to pick files
                // first.
                if (SelectedFiles == null || SelectedFiles.Count == 0)
                {
                    MessageBox.Show("Please select the files in the list that you would like to email.", "Email", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }


                // May return an empty string, for example for stock types or when the lookup
                // fails; that address is passed on to SendMail unchanged.
                string emailAddress = await GetEmailAddress();
                Email email = new Email();
                await email.GetCompanyOptions();
                // The current list is saved before the mail is sent, so the emailed files are also
                // kept on the transaction. This save passes the loaded type, like SaveDocuments.
                await _fileBrowserDB.SaveDocuments(_transactionID, FileList, IsItemLine, LineNo, Posted, Type);
                _attachmentCount = _fileList.Count;
                // Only the selected files are attached, while the save above stored the whole
                // list; the subject is built from the EmailDocuments format and the current
                // company name.
                email.SendMail(string.Format(SystemVariables.EmailDocuments, mSysVariables.PL_CurrentCompanyName), "", SelectedFiles, emailAddress);
                // The form closes only after the send call returns; any exception skips the close
                // and shows the error instead.
                CloseFileBrowser();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception,false);
            }
        }

        /// <summary>
        /// Stores every path in FileList against the transaction, then closes the form.
        /// </summary>
        private async void SaveDocuments()
        {
            try
            {
                ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, SystemVariables.UploadFileProgressStatus);
                await _fileBrowserDB.SaveDocuments(_transactionID, FileList, IsItemLine, LineNo, Posted, Type);
                // The progress bar is closed before the form closes, and the catch closes it too,
                // so it does not stay open after either outcome.
                ProgressBarHelper.CloseProgressBar();
                CloseFileBrowser();
                // Runs after the close event, so a listener that reads AttachmentCount while
                // closing still sees the previous value.
                _attachmentCount = _fileList.Count;
            }
            catch (Exception exception)
            {
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(exception,false);
            }
        }

        /// <summary>
        /// Chooses vendor or customer lookup from the transaction type; types not named in any
        /// case, such as JobCard or Emails, fall through and return an empty string.
        /// </summary>
        private async Task<string> GetEmailAddress()
        {
            string toEmailAddress = string.Empty;
            switch (_transactionType)
            {
                case FileBrowserTransactionTypes.PurchOrder:
                case FileBrowserTransactionTypes.PurchaseInvoice:
                case FileBrowserTransactionTypes.PurchaseCreditNote:
                case FileBrowserTransactionTypes.DebitNote:
                case FileBrowserTransactionTypes.GRN:
                case FileBrowserTransactionTypes.PurchOrderQuote:
                case FileBrowserTransactionTypes.RFQFromVendor:
                case FileBrowserTransactionTypes.CustomerOrder:
                case FileBrowserTransactionTypes.ReturnOrder:
                    try
                    {
                        // A failed vendor lookup is not reported; the address becomes empty and
                        // the email continues.
                        toEmailAddress = await _fileBrowserDB.GetVendorEmail(VendorName);
                    }
                    catch (Exception)
                    {
                        toEmailAddress = "";
                    }
                    break;
                case FileBrowserTransactionTypes.SalesInvoice:
                case FileBrowserTransactionTypes.CreditNote:
                case FileBrowserTransactionTypes.SalesOrder:
                case FileBrowserTransactionTypes.SalesOrderQuote:
                case FileBrowserTransactionTypes.CustomerAdvanceInvoice:
                case FileBrowserTransactionTypes.CustomerCashSale:
                case FileBrowserTransactionTypes.CustomerProformaInvoice:
                case FileBrowserTransactionTypes.ServiceQuotation:
                case FileBrowserTransactionTypes.SalesQuoteRequest:
                    try
                    {
                        // As with vendors, a lookup failure yields an empty address instead of an
                        // error.
                        toEmailAddress = await _fileBrowserDB.GetCustomerEmail(CustomerName);
                    }
                    catch (Exception)
                    {
                        toEmailAddress = "";
                    }
                    break;
                case FileBrowserTransactionTypes.StockAdj:
                case FileBrowserTransactionTypes.StockIssue:
                case FileBrowserTransactionTypes.StockReceive:
                case FileBrowserTransactionTypes.StockTransfer:
                    toEmailAddress = "";
                    break;
                case FileBrowserTransactionTypes.NonStockConsumption:
                case FileBrowserTransactionTypes.QuoteRequest:
                case FileBrowserTransactionTypes.Hire:
                    toEmailAddress = "";
                    break;
            }

            return toEmailAddress;
        }

        /// <summary>
        /// Public so a caller, for example a drag-and-drop handler, can add files without the
        /// browse dialog; a null array is ignored.
        /// </summary>
        public void AddFiles(string[] pickedFiles)
        {
            if (pickedFiles == null) return;
            string fileName;
            string fileNameWithPath;
            foreach (var file in pickedFiles)
            {
                fileName = Path.GetFileName(file);
                fileNameWithPath = FileBasePath + fileName;

                // Matching is on the staged path, so a second file with the same name from another
                // folder is skipped, and the first copy stays listed.
                if (!FileList.Contains(fileNameWithPath))
                {
                    // Overwrite is allowed because a leftover staged file that is no longer in the
                    // list may still sit at this path.
                    File.Copy(file, fileNameWithPath, true);
                    FileList.Add(fileNameWithPath);
                }
            }
        }

        /// <summary>
        /// Refreshes SelectedFiles from the view before each command that acts on the selection.
        /// </summary>
        private void GetSelectedDocuments()
        {
            if (eventGetSelectedItems != null)
                SelectedFiles = eventGetSelectedItems();
        }

        /// <summary>
        /// Deletes staged copies, skipping null or empty entries and paths that no longer exist.
        /// </summary>
        public void RemoveLocalFiles(List<string> fileList)
        {
            try
            {
                foreach(var item in fileList)
                {
                    if(!string.IsNullOrEmpty(item))
                    {
                        if(File.Exists(item))
                        {
                            File.Delete(item);
                            
                        }
                    }
                }
            }
            catch
            {

            }
        }

        private void OpenAttachedFile()
        {
            try
            {
                GetSelectedDocuments();
                if(SelectedFiles != null && SelectedFiles.Count>0)
                {
                    // Only the first selected file is opened, handed to the operating system to
                    // launch with its default program for that file type.
                    System.Diagnostics.Process.Start(SelectedFiles[0]);
                }
                
            }
            catch(Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        #endregion

    }
}
