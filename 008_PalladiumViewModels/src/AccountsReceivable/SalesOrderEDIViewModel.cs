/*
 * Keeps the EDI setups used for sales orders and moves order files between the FTP server and the
 * database. The constructor loads the setups with GetSalesOrderEDI, and LoadSalesOrderEDI or
 * ClearFormSalesOrderEDI fill the bound form fields before the add/edit window opens.
 * AddSalesOrderEDI saves the form together with CustomerEntities and FileEntities. FileEntities is
 * the shared file buffer: RefreshFTP downloads incoming files into it, FTPProcessingItemClick
 * imports and marks them, and GenerateUTrans builds response XML files, uploads them, and then
 * reloads the buffer from the database through LoadOrders. FTP work runs synchronously on the
 * calling thread, while database calls are awaited inside async void methods.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;
using System.Windows;
using System.Xml.Linq;
using System.Threading;
using Palladium.Common.Shared;
using Palladium.CustomControls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesOrderEDIViewModel : BaseViewModel
    {
        #region Members
        /// <summary>
        /// Repository behind every database call here; it is created once in the constructor and
        /// reused by all the load and save methods.
        /// </summary>
        SalesOrderEDIDB _salesOrderEDIDB;

        #region - Properties
        string _code = default(string);
        public string Code
        {
            get
            {
                return _code;
            }
            set
            {
                _code = value;
                RaisePropertyChanged(() => Code);
            }
        }

        string _description = default(string);
        public string Description
        {
            get
            {
                return _description;
            }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
            }
        }

        /// <summary>
        /// Switch names offered to the form; the constructor adds one, and RefreshFTP only
        /// downloads when the selected name matches it, ignoring case.
        /// </summary>
        ObservableCollection<string> _EDISwitch;
        public ObservableCollection<string> EDISwitch
        {
            get
            {
                return _EDISwitch;
            }
            set
            {
                _EDISwitch = value;
                RaisePropertyChanged(() => EDISwitch);
            }
        }

        string _selectedEDISwitch;
        public string SelectedEDISwitch
        {
            get
            {
                return _selectedEDISwitch;
            }
            set
            {
                _selectedEDISwitch = value;
                RaisePropertyChanged(() => SelectedEDISwitch);
            }
        }

        /// <summary>
        /// The owner's GLN, written as sender, content owner and seller into every order response
        /// built by GenerateUTrans and used in the response file names.
        /// </summary>
        string _gln = default(string);
        public string GLN
        {
            get
            {
                return _gln;
            }
            set
            {
                _gln = value;
                RaisePropertyChanged(() => GLN);
            }
        }

        /// <summary>
        /// Base FTP address; RefreshFTP appends "/FromVB" to list incoming files and GenerateUTrans
        /// appends "/ToVB/" plus a file name to upload responses.
        /// </summary>
        string _ftpAddress = default(string);
        public string FtpAddress
        {
            get
            {
                return _ftpAddress;
            }
            set
            {
                _ftpAddress = value;
                RaisePropertyChanged(() => FtpAddress);
            }
        }

        string _ftpUserName = default(string);
        public string FtpUserName
        {
            get
            {
                return _ftpUserName;
            }
            set
            {
                _ftpUserName = value;
                RaisePropertyChanged(() => FtpUserName);
            }
        }

        string _ftpPassword = default(string);
        public string FtpPassword
        {
            get
            {
                return _ftpPassword;
            }
            set
            {
                _ftpPassword = value;
                RaisePropertyChanged(() => FtpPassword);
            }
        }

        /// <summary>
        /// Bound to the inactive flag: LoadSalesOrderEDI copies IsInactive into it and
        /// AddSalesOrderEDI copies it back.
        /// </summary>
        private bool _isChecked;
        public bool IsChecked
        {
            get
            {
                return _isChecked;
            }
            set
            {
                _isChecked = value;
                RaisePropertyChanged(() => IsChecked);
            }
        }

        string _textFocusValue = default(string);
        public string TextFocusValue
        {
            get
            {
                return _textFocusValue;
            }
            set
            {
                _textFocusValue = value;
                RaisePropertyChanged(() => TextFocusValue);
            }
        }

        /// <summary>
        /// Current setup in the list; GetSalesOrderEDI keeps it across reloads by matching its EDI
        /// code, and LoadSalesOrderEDI copies it into the form fields.
        /// </summary>
        SalesOrderEDIEntity _selectedSalesOrderEDIEntity = default(SalesOrderEDIEntity);
        public SalesOrderEDIEntity SelectedSalesOrderEDIEntity
        {
            get
            {
                return _selectedSalesOrderEDIEntity;
            }
            set
            {
                _selectedSalesOrderEDIEntity = value;
                RaisePropertyChanged(() => SelectedSalesOrderEDIEntity);
            }
        }

        ObservableCollection<SalesOrderEDIEntity> _salesOrderEDIEntity = default(ObservableCollection<SalesOrderEDIEntity>);
        public ObservableCollection<SalesOrderEDIEntity> SalesOrderEDIEntities
        {
            get
            {
                return _salesOrderEDIEntity;
            }
            set
            {
                _salesOrderEDIEntity = value;
                RaisePropertyChanged(() => SalesOrderEDIEntities);
            }
        }

        SalesOrderEDICustomerEntity _selectedCustomer = default(SalesOrderEDICustomerEntity);
        public SalesOrderEDICustomerEntity SelectedCustomerEntity
        {
            get
            {
                return _selectedCustomer;
            }
            set
            {
                _selectedCustomer = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
            }
        }

        ObservableCollection<SalesOrderEDICustomerEntity> _salesOrderEDICustomerEntity = default(ObservableCollection<SalesOrderEDICustomerEntity>);
        public ObservableCollection<SalesOrderEDICustomerEntity> CustomerEntities
        {
            get
            {
                return _salesOrderEDICustomerEntity;
            }
            set
            {
                _salesOrderEDICustomerEntity = value;
                RaisePropertyChanged(() => CustomerEntities);
            }
        }

        DirectoryItemEntity _selectedDirectoryItemEntity = default(DirectoryItemEntity);
        public DirectoryItemEntity SelectedDirectoryItemEntity
        {
            get
            {
                return _selectedDirectoryItemEntity;
            }
            set
            {
                _selectedDirectoryItemEntity = value;
                RaisePropertyChanged(() => SelectedDirectoryItemEntity);
            }
        }

        ObservableCollection<DirectoryItemEntity> _directoryItemEntity = default(ObservableCollection<DirectoryItemEntity>);
        public ObservableCollection<DirectoryItemEntity> DirectoryItemEntities
        {
            get
            {
                return _directoryItemEntity;
            }
            set
            {
                _directoryItemEntity = value;
                RaisePropertyChanged(() => DirectoryItemEntities);
            }
        }

        SalesOrderEDIOrdersEntity _selectedSalesOrderEDIOrdersEntity = default(SalesOrderEDIOrdersEntity);
        public SalesOrderEDIOrdersEntity SelectedSalesOrderEDIOrdersEntity
        {
            get
            {
                return _selectedSalesOrderEDIOrdersEntity;
            }
            set
            {
                _selectedSalesOrderEDIOrdersEntity = value;
                RaisePropertyChanged(() => SelectedSalesOrderEDIOrdersEntity);
            }
        }

        ObservableCollection<SalesOrderEDIOrdersEntity> _salesOrderEDIOrdersEntity = default(ObservableCollection<SalesOrderEDIOrdersEntity>);
        public ObservableCollection<SalesOrderEDIOrdersEntity> SalesOrderEDIOrdersEntities
        {
            get
            {
                return _salesOrderEDIOrdersEntity;
            }
            set
            {
                _salesOrderEDIOrdersEntity = value;
                RaisePropertyChanged(() => SalesOrderEDIOrdersEntities);
            }
        }

        FileEntity _selectedFileEntity = default(FileEntity);
        public FileEntity SelectedFileEntity
        {
            get
            {
                return _selectedFileEntity;
            }
            set
            {
                _selectedFileEntity = value;
                RaisePropertyChanged(() => SelectedFileEntity);
            }
        }

        /// <summary>
        /// File buffer for the setup in Code, filled by AddFile or by loads from the database, and
        /// read by SaveFiles, Extractfile, FTPProcessingItemClick and AddSalesOrderEDI.
        /// </summary>
        ObservableCollection<FileEntity> _fileEntity = default(ObservableCollection<FileEntity>);
        public ObservableCollection<FileEntity> FileEntities
        {
            get
            {
                return _fileEntity;
            }
            set
            {
                _fileEntity = value;
                RaisePropertyChanged(() => FileEntities);
            }
        }
        #endregion - Properties
        #endregion Members

        #region Constructors
        /// <summary>
        /// Filled with the codes of the linked customers just before eventOpenCustomerAddLinkedForm
        /// is raised, so the handler can read which customers are already linked.
        /// </summary>
        public List<string> Customers = new List<string>();
        /// <summary>
        /// EDI code as it was when the setup was loaded for editing, passed to the repository on
        /// save; it is empty after ClearFormSalesOrderEDI, so a new entry carries no previous code.
        /// </summary>
        string _oldEDI = string.Empty;

        /// <summary>
        /// Commands are wired before the load starts; GetSalesOrderEDI is async void, so the
        /// constructor returns before the setups arrive and the list fills later through property
        /// change notifications.
        /// </summary>
        public SalesOrderEDIViewModel()
        {
            _salesOrderEDIDB = new SalesOrderEDIDB();
            EDISwitch = new ObservableCollection<string>();
            SelectedCustomerEntity = new SalesOrderEDICustomerEntity();
            EDISwitch.Add("Vodacom");
            TextFocusValue = "txtSalesOrderEDICode";
            CustomerEntities = new ObservableCollection<SalesOrderEDICustomerEntity>();
            FileEntities = new ObservableCollection<FileEntity>();
            TestConnectionCommand = new RelayCommand(TestConnection);
            RefreshFTPCommand = new RelayCommand<bool>(RefreshFTP);
            FTPProcessingItemClickCommand = new RelayCommand(FTPProcessingItemClick);
            SendUtransCommand = new RelayCommand(GenerateUTrans);
            OpenCustomerAddLinkedFormCommand = new RelayCommand(OpenCustomerAddLinkedForm);
            DeleteCustomerCommand = new RelayCommand(DeleteCustomer);
            OpenAddFormSalesOrderEDICommand = new RelayCommand<bool>(OpenAddFormSalesOrderEDI);
            AddSalesOrderEDICommand = new RelayCommand<bool>(AddSalesOrderEDI);
            UpdateSalesOrderEDICommand = new RelayCommand(UpdateSalesOrderEDI);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            GetSalesOrderEDI();
            IsChecked = false;
        }
        #endregion Constructors

        #region Events
        /// <summary>
        /// EDI window for Sales Order eventhandler
        /// </summary>
        public event dlgtOpenAddForm eventOpenSalesOrderEDIForm;

        /// <summary>
        /// Close EDI window for Sales Order eventhandler
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Raised by OpenCustomerAddLinkedForm after Customers has been refreshed; the selected
        /// customers come back through CustomerAddLinked.
        /// </summary>
        public event dlgtOpenCustomerAddLinkedForm eventOpenCustomerAddLinkedForm;
        #endregion Events

        #region Delegates
        /// <summary>
        /// Delegate for event- open a window for new / edit Sales Order EDI
        /// </summary>
        /// <param name="isEdit">indicates if the form is in edit mode</param>
        public delegate void dlgtOpenAddForm(bool isEdit);

        /// <summary>
        /// Delegate for event- close a window for new / edit Sales Order EDI
        /// </summary>
        public delegate void dlgtCloseAddForm();

        public delegate void dlgtOpenCustomerAddLinkedForm();
        #endregion - Delegates

        #region Commands
        public RelayCommand TestConnectionCommand { get; set; }
        public RelayCommand<bool> RefreshFTPCommand { get; set; }
        public RelayCommand FTPProcessingItemClickCommand { get; set; }
        public RelayCommand SendUtransCommand { get; set; }

        /// <summary>
        /// Opens form for add/edit EDI for Sales Order
        /// </summary>
        public RelayCommand<bool> OpenAddFormSalesOrderEDICommand { get; set; }

        /// <summary>
        /// Add EDI for Sales Order to the entity
        /// </summary>
        public RelayCommand<bool> AddSalesOrderEDICommand { get; set; }

        /// <summary>
        /// Edits EDI for Sales Order
        /// </summary>
        public RelayCommand UpdateSalesOrderEDICommand { get; set; }

        /// <summary>
        /// Close a window Sales Order EDI form
        /// </summary>
        public RelayCommand CloseAddFormCommand { get; set; }

        /// <summary>
        /// Open window with customers/suppliers to link usage of an EDI
        /// </summary>
        public RelayCommand OpenCustomerAddLinkedFormCommand { get; set; }
        public RelayCommand DeleteCustomerCommand { get; set; }
        #endregion - Commands

        /// <summary>
        /// Reloads all setups and restores the selection: the EDI code of the current selection is
        /// saved before the reload and matched afterwards. On the first load, with nothing
        /// selected, the first setup is taken.
        /// </summary>
        public async void GetSalesOrderEDI()
        {
            try
            {
                string code = string.Empty;
                if (SelectedSalesOrderEDIEntity != null)
                {
                    code = SelectedSalesOrderEDIEntity.EDI;
                }

                IEnumerable<SalesOrderEDIEntity> salesOrderEDIs = await _salesOrderEDIDB.GetSalesOrderEDI();
                SalesOrderEDIEntities = new ObservableCollection<SalesOrderEDIEntity>(salesOrderEDIs);
                // Example: if setup "A" was selected, the new list is searched for EDI == "A";
                // with no selection yet, FirstOrDefault picks the first row.
                SelectedSalesOrderEDIEntity = (SelectedSalesOrderEDIEntity == null ? SalesOrderEDIEntities.FirstOrDefault() : SalesOrderEDIEntities.Where(a => a.EDI == code).FirstOrDefault());

                // Only the entity selected at this point has its FTP address, user and password
                // decrypted with the ownership key; LoadSalesOrderEDI later copies these values
                // into the form.
                SelectedSalesOrderEDIEntity.FTPAddress = Palladium.Common.Helpers.EncryptionHelper.DecryptString(SelectedSalesOrderEDIEntity.FTPAddress, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);
                SelectedSalesOrderEDIEntity.FTPUser = Palladium.Common.Helpers.EncryptionHelper.DecryptString(SelectedSalesOrderEDIEntity.FTPUser, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);
                SelectedSalesOrderEDIEntity.FTPPassword = Palladium.Common.Helpers.EncryptionHelper.DecryptString(SelectedSalesOrderEDIEntity.FTPPassword, Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership);

            }
            catch(Exception e)
            {
                // Any failure, including one from the repository or from decryption, is shown in
                // the error dialog and the list keeps what was assigned before the failure.
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Add or Edit EDI for Sales Orders
        /// </summary>
        /// <param name="isEdit"></param>
        async void AddSalesOrderEDI(bool isEdit)
        {
            try
            {
                // Builds a fresh entity from the form, turning null or empty fields into
                // string.Empty so the repository never receives null strings.
                SalesOrderEDIEntity newSalesOrderEDIEntity = new SalesOrderEDIEntity();
                newSalesOrderEDIEntity.EDI = (string.IsNullOrEmpty(Code) ? string.Empty : Code);
                newSalesOrderEDIEntity.EDIDescription = (string.IsNullOrEmpty(Description) ? string.Empty : Description);
                newSalesOrderEDIEntity.GLN = (string.IsNullOrEmpty(GLN) ? string.Empty : GLN);
                newSalesOrderEDIEntity.EDISwitch = (string.IsNullOrEmpty(SelectedEDISwitch) ? string.Empty : SelectedEDISwitch);
                newSalesOrderEDIEntity.FTPAddress = (string.IsNullOrEmpty(FtpAddress) ? string.Empty : FtpAddress);
                newSalesOrderEDIEntity.FTPUser = (string.IsNullOrEmpty(FtpUserName) ? string.Empty : FtpUserName);
                newSalesOrderEDIEntity.FTPPassword = (string.IsNullOrEmpty(FtpPassword) ? string.Empty : FtpPassword);
                newSalesOrderEDIEntity.IsInactive = IsChecked;

                // The old code, the linked customers and the file buffer are saved in the same
                // call; isEdit tells the repository whether this is a new entry or an update.
                await _salesOrderEDIDB.AddEditSalesOrderEDI(newSalesOrderEDIEntity, _oldEDI, CustomerEntities, FileEntities, isEdit);
                // The window is closed and the list reloaded only after the save succeeds; on
                // failure the window stays open and the error dialog is shown.
                CloseAddForm();
                GetSalesOrderEDI();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Command handler for editing; it reuses the add path in edit mode.
        /// </summary>
        private void UpdateSalesOrderEDI()
        {
            AddSalesOrderEDI(true);
        }

        /// <summary>
        /// Fills the form from SelectedSalesOrderEDIEntity and loads its customers and files by
        /// code; it needs a selection, and the two collections are replaced only after each awaited
        /// load returns.
        /// </summary>
        public async void LoadSalesOrderEDI()
        {
            this.Code = SelectedSalesOrderEDIEntity.EDI;
            // Remembers the code as loaded, so a save after the user edits Code still passes the
            // previous code.
            _oldEDI = this.Code;
            this.Description = SelectedSalesOrderEDIEntity.EDIDescription;
            this.GLN = SelectedSalesOrderEDIEntity.GLN;
            this.SelectedEDISwitch = SelectedSalesOrderEDIEntity.EDISwitch;
            this.FtpAddress = SelectedSalesOrderEDIEntity.FTPAddress;
            this.FtpUserName = SelectedSalesOrderEDIEntity.FTPUser;
            this.FtpPassword = SelectedSalesOrderEDIEntity.FTPPassword;
            this.IsChecked = SelectedSalesOrderEDIEntity.IsInactive;

            IEnumerable<SalesOrderEDICustomerEntity> customers = await _salesOrderEDIDB.LoadCustomersSalesOrderEDI(Code);
            CustomerEntities = new ObservableCollection<SalesOrderEDICustomerEntity>(customers);

            IEnumerable<FileEntity> files = await _salesOrderEDIDB.LoadFilesSalesOrderEDI(Code);
            FileEntities = new ObservableCollection<FileEntity>(files);
        }

        /// <summary>
        /// Resets the form for a new entry, including the previous code and the linked customers;
        /// the file buffer is not touched here.
        /// </summary>
        public void ClearFormSalesOrderEDI()
        {
            this.Code = string.Empty;
            _oldEDI = string.Empty;
            this.Description = string.Empty;
            this.GLN = string.Empty;
            this.SelectedEDISwitch = string.Empty;
            this.FtpAddress = string.Empty;
            this.FtpUserName = string.Empty;
            this.FtpPassword = string.Empty;
            this.IsChecked = false;
            this.CustomerEntities = new ObservableCollection<SalesOrderEDICustomerEntity>();
        }

        /// <summary>
        /// Close add/edit/view form for EDI for Sales Orders
        /// </summary>
        public void CloseAddForm()
        {
            // Raises the close event only when a view has subscribed; with no subscriber nothing
            // happens.
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        /// <summary>
        /// Command handler that tries the FTP fields as currently typed and reports the result in a
        /// message box.
        /// </summary>
        private void TestConnection()
        {
            try
            {
                if (TestFTP(FtpAddress, FtpUserName, FtpPassword))
                {
                    MessageBox.Show(Palladium.Common.Shared.SystemVariables.SOEDIConnectionSuccess, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
                else
                {
                    MessageBox.Show(Palladium.Common.Shared.SystemVariables.SOEDIConnectionFail, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                }
            }
            catch(Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Treats the connection as working when a directory listing request gets a response; any
        /// exception, such as a bad URI, a login failure or a timeout, returns false instead of
        /// being thrown.
        /// </summary>
        private bool TestFTP(string serverUri, string userName, string password)
        {
            try
            {
                FtpWebRequest request = (FtpWebRequest)FtpWebRequest.Create(serverUri);
                request.Method = WebRequestMethods.Ftp.ListDirectory;
                request.Credentials = new NetworkCredential(userName, password);
                FtpWebResponse response = (FtpWebResponse)request.GetResponse();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Downloads the incoming files for the selected switch into the file buffer and saves the
        /// buffer for the current code. With testConnection true, a failed FTP test shows a message
        /// and stops before anything is downloaded.
        /// </summary>
        private void RefreshFTP(bool testConnection = true)
        {
            if (testConnection)
            {
                if (!TestFTP(FtpAddress, FtpUserName, FtpPassword))
                {
                    MessageBox.Show(Palladium.Common.Shared.SystemVariables.SOEDIConnectionFail, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }
            }
            try
            {
                // Only the switch name added in the constructor has a download path; for any other
                // switch nothing is downloaded, but SaveFiles still runs.
                if (SelectedEDISwitch.ToLower() == "vodacom")
                {
                    // Each listed file is downloaded to the temp folder and then read back into
                    // the buffer by AddFile with file type 1; a failed download gives an empty
                    // path, which AddFile reports as not found.
                    DirectoryItemEntities = GetDirectoryInformation(FtpAddress + "/FromVB", FtpUserName, FtpPassword);
                    foreach (DirectoryItemEntity i in DirectoryItemEntities)
                    {
                        string downloadedFile = "";
                        // Download Vodacom XML files
                        downloadedFile = DownloadFTPFile(i.Name, i.AbsolutePath, FtpUserName, FtpPassword);
                        AddFile(downloadedFile, 1);
                    }
                }
                // SaveFiles is async void and not awaited, so RefreshFTP returns before the save
                // finishes; exceptions in this block are swallowed without a message.
                SaveFiles();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Stamps every buffered file with the current code before saving, because AddFile leaves
        /// VendName empty; failures are swallowed without a message.
        /// </summary>
        private async void SaveFiles()
        {
            try
            {
                foreach (var item in FileEntities)
                {
                    item.VendName = Code;
                }
                await _salesOrderEDIDB.SaveFilesSalesOrderEDI(Code, FileEntities);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Marks one file of the current code as processed in the database; FTPProcessingItemClick
        /// calls it without waiting for it to finish.
        /// </summary>
        private async void SetProcessed(string fileName)
        {
            try
            {
                string vendName = Code;
                await _salesOrderEDIDB.SetProcessed(vendName, fileName);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Lists file names in an FTP folder and wraps each in a DirectoryItemEntity. Only the
        /// names come from the server; DateCreated is set to the local time of the listing.
        /// </summary>
        private ObservableCollection<DirectoryItemEntity> GetDirectoryInformation(string address, string userName, string password)
        {
            FtpWebRequest ftpRequest = (FtpWebRequest)FtpWebRequest.Create(address);
            ftpRequest.Method = WebRequestMethods.Ftp.ListDirectory;
            ftpRequest.Credentials = new NetworkCredential(userName, password);
            ftpRequest.UsePassive = true;
            ftpRequest.UseBinary = true;
            ftpRequest.KeepAlive = false;
            FtpWebResponse response = (FtpWebResponse)ftpRequest.GetResponse();
            System.IO.Stream stream = response.GetResponseStream();
            System.IO.StreamReader sr = new System.IO.StreamReader(stream);
            string[] data;
            string directories = sr.ReadToEnd();
            ObservableCollection<DirectoryItemEntity> listDirectoryItemEntity = new ObservableCollection<DirectoryItemEntity>();
            // Splitting on all three line endings handles servers that end lines with CRLF, CR or
            // LF, and empty entries are dropped.
            data = directories.Split(new string[] {"\r\n", "\r", "\n" }, StringSplitOptions.RemoveEmptyEntries);
            foreach (string directory in data )
            {
                // Lines of 10 characters or fewer are skipped; the length check also guarantees
                // the 7-character Substring below cannot run past the end.
                if(directory.Count() > 10)
                {
                    string d = directory;
                    // Strips the folder prefix when the server returns paths instead of names,
                    // e.g. "FromVB/order_0001.xml" becomes "order_0001.xml".
                    if(d.Substring(0,7) == "FromVB/")
                    {
                        d = directory.Substring(7);
                    }
                    DateTime dt = DateTime.Now;
                    string n = d;
                    DirectoryItemEntity directoryItem = new DirectoryItemEntity();
                    directoryItem.BaseUri = new Uri(address);
                    directoryItem.DateCreated = dt;
                    directoryItem.IsDirectory = false;
                    directoryItem.Name = n;
                    // IsDirectory is set to false just above, so this recursion does not run for
                    // any entry built here.
                    if (directoryItem.IsDirectory)
                    {
                        directoryItem.Items = GetDirectoryInformation(directoryItem.AbsolutePath, userName, password);
                    }
                    listDirectoryItemEntity.Add(directoryItem);
                }
                
            }
            return listDirectoryItemEntity;
        }

        /// <summary>
        /// Downloads one FTP file into the temp folder under its own name and returns the local
        /// path, or an empty string on any failure.
        /// </summary>
        private string DownloadFTPFile(string fileName, string absoluteAddress, string userName, string password)
        {
            string fileLocation = "";
            try
            {
                // The temp path is normalised and given a trailing separator so the prefix test
                // below cannot match a sibling folder whose name merely starts with the same text.
                string tempFolder = System.IO.Path.GetFullPath(System.IO.Path.GetTempPath());
                if (!tempFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()))
                {
                    tempFolder += System.IO.Path.DirectorySeparatorChar;
                }
                fileLocation = System.IO.Path.GetFullPath(System.IO.Path.Combine(tempFolder, fileName));
                // A name that resolves outside the temp folder, or to the folder itself (such as
                // an empty name), throws, and the catch turns that into an empty result.
                if (!fileLocation.StartsWith(tempFolder, StringComparison.OrdinalIgnoreCase) || fileLocation.Length == tempFolder.Length)
                {
                    throw new InvalidOperationException(fileName);
                }
                WebClient request = new WebClient();
                request.Credentials = new NetworkCredential(userName, password);
                byte[] fileData = request.DownloadData(absoluteAddress);
                // OpenOrCreate does not truncate, so a shorter download over an older, longer file
                // of the same name keeps the old trailing bytes; FTPProcessingItemClick deletes
                // and rewrites the temp file before it imports.
                FileStream file = new FileStream(fileLocation, FileMode.OpenOrCreate, FileAccess.Write);
                file.Write(fileData, 0, fileData.Length);
                file.Close();
            }
            catch (Exception)
            {
                fileLocation = "";
            }
            return fileLocation;
        }

        /// <summary>
        /// Imports every buffered file as a sales order. Each one is written to the temp folder,
        /// loaded through SalesImportExportViewModel in its order type with prices imported, marked
        /// processed in the database and given Status 2.
        /// </summary>
        private void FTPProcessingItemClick()
        {
            foreach (FileEntity fl in FileEntities)
            {
                // Status 2 is what this loop sets after an import, so a file already imported asks
                // for confirmation; answering No stops the whole loop, not only that file.
                if (fl.Status == 2)
                {
                    if (MessageBox.Show(Palladium.Common.Shared.SystemVariables.SOEDIAlreadyExists, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                    {
                        return;
                    }
                }
                // Any earlier temp copy is deleted first so Extractfile writes the buffered bytes;
                // a failed delete is ignored and the write is still tried.
                string filePath = System.IO.Path.GetTempPath() + fl.FileName;
                try
                {
                    if (File.Exists(filePath) == true)
                    {
                        File.Delete(filePath);
                    }
                }
                catch (Exception)
                {
                }
                // The import only runs if the file now exists on disk; when extraction fails, the
                // error dialog is shown and the file keeps its status.
                Extractfile(fl.FileName, filePath);
                if (File.Exists(filePath) == true)
                {
                    SalesImportExportViewModel processItem = new SalesImportExportViewModel();
                    // The order type is found by its list text; if the list has no such entry,
                    // IndexOf returns -1 and the indexer throws.
                    int index = processItem.ItemTypesList.IndexOf("Orders (ZENVAFEN EDI)");
                    processItem.SelectedItemType = processItem.ItemTypesList[index];
                    processItem.LoadSOZenvafen(filePath);
                    processItem.IsImportPrice = true;
                    processItem.ImportSOZenvafen();
                    // SetProcessed is not awaited, so Status is set to 2 in memory before the
                    // database update completes.
                    SetProcessed(fl.FileName);
                    fl.Status = 2;
                }
            }
        }

        /// <summary>
        /// Reads a local file into a new FileEntity with Status 1 and the given file type (1 for
        /// downloads, 2 for generated responses) and adds it to the buffer. The type is the
        /// upper-cased extension without the dot, e.g. "order.xml" gives "XML".
        /// </summary>
        private void AddFile(string fileLocation, int fileType)
        {
            string active = "";
            try
            {
                if (!(File.Exists(fileLocation)))
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(Palladium.Common.Shared.SystemVariables.SOEDIFileNotFound);
                }
                FileInfo f = new FileInfo(fileLocation);
                // Size limit by integer kilobytes: 10,240,000 bytes gives 10000 and passes,
                // 10,241,024 bytes gives 10001 and is rejected; the message is formatted with 10.
                if ((f.Length / 1024) > 10000)
                {
                    throw new Palladium.Common.Helpers.InvalidUserOperationException(String.Format(Palladium.Common.Shared.SystemVariables.SOEDIFileSizeValidation, 10));
                }
                // Any buffered entry with a null or empty file name raises an IOException carrying
                // the overwrite message, which the catch below turns into a question.
                foreach (FileEntity fl in FileEntities)
                {
                    if (string.IsNullOrEmpty(fl.FileName))
                    {
                        throw new System.IO.IOException(Palladium.Common.Shared.SystemVariables.SOEDIOverWriteFile);
                    }
                }
                FileStream file = new FileStream(fileLocation, FileMode.Open, FileAccess.Read);
                byte[] fileData = new byte[file.Length];
                file.Read(fileData, 0, fileData.Length);
                file.Close();
                var fileEntity = new FileEntity();
                fileEntity.VendName = "";
                fileEntity.FileName = f.Name;
                string fileType1 = f.Extension;
                fileType1 = fileType1.Replace(".", "");
                fileType1 = fileType1.ToUpper();
                fileEntity.Type = fileType1;
                fileEntity.Size = (int)f.Length;
                fileEntity.UserName = Palladium.Common.Shared.SystemVariables.PL_NameCustomer;
                fileEntity.Enc = false;
                fileEntity.File = fileData;
                fileEntity.FileType = fileType;
                fileEntity.Status = 1;
                FileEntities.Add(fileEntity);
            }
            catch (System.IO.IOException ex)
            {
                // Only the overwrite case is answered; any other IOException, such as a locked
                // file, is swallowed without a message.
                if (ex.Message == Palladium.Common.Shared.SystemVariables.SOEDIOverWriteFile)
                {
                    if (MessageBox.Show(Palladium.Common.Shared.SystemVariables.SOEDIOverWriteFile, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                    {
                        return;
                    }
                    // On a Yes answer, entries named by active are removed and the whole add is
                    // retried from the start.
                    DeleteFile(active);
                    AddFile(fileLocation, fileType);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        
        /// <summary>
        /// Writes the buffered bytes of the first entry with this file name to the given path,
        /// replacing any existing file. With withEject true, the entry is then removed from the
        /// buffer.
        /// </summary>
        private void Extractfile(string fileName, string pathAndName, bool withEject = false)
        {
            try
            {
                // If no entry has this name, FirstOrDefault returns null, the property access
                // throws, and the error dialog is shown instead.
                byte[] tmpByte = FileEntities.Where(a => a.FileName == fileName).FirstOrDefault().File;                
                FileStream fs1 = new FileStream(pathAndName, FileMode.Create, FileAccess.Write);
                fs1.Write(tmpByte, 0, tmpByte.Length);
                fs1.Close();
                if (withEject == true)
                {
                    DeleteFile(fileName);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Removes every buffered entry with the given name.
        /// </summary>
        private void DeleteFile(string fileName)
        {
            try
            {
                // ToList takes a snapshot first, because removing items from the
                // ObservableCollection while enumerating it would throw.
                foreach (FileEntity fl in FileEntities.Where(a => a.FileName == fileName).ToList())
                {
                    FileEntities.Remove(fl);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Builds an order response XML for each pending order of the current code, saves it in the
        /// temp folder, adds it to the buffer, uploads it, and marks the order as sent in the
        /// database when the upload passes. After the loop, or after an error, the buffer is
        /// reloaded from the database.
        /// </summary>
        public async void GenerateUTrans()
        {
            try
            {
                string vendName = Code;
                IEnumerable<SalesOrderEDIOrdersEntity> orders = await _salesOrderEDIDB.GetSalesOrderEDIOrdersUTrans(vendName);
                SalesOrderEDIOrdersEntities = new ObservableCollection<SalesOrderEDIOrdersEntity>(orders);

                foreach (SalesOrderEDIOrdersEntity i in SalesOrderEDIOrdersEntities)
                { 
                    string customerGLN = i.CustomerGLN;
                    string storeGLN = i.StoreGLN;
                    string gln = GLN;
                    string entityIdentification = i.Reference;
                    Random rn = new Random();
                    int r = rn.Next(10000, 99999);
                    // Example: order ID 42, random 57310 and reference "PO-9" give "4257310PO-9".
                    string InstanceIdentifier = i.ID.ToString() + r.ToString() + entityIdentification;

                    // Sender, content owner and seller get the owner's GLN, the receiver gets the
                    // customer GLN and the buyer gets the store GLN; the response status and
                    // reason are fixed text.
                    XDocument doc = new XDocument(
                        new XDeclaration("1.0", null, null),
                        new XElement("orderResponseMessage",
                            new XAttribute("order_response", "urn:gs1:ecom:order_response:xsd:3"),
                            new XAttribute("sh", @"http:?/?/www.unece.org?/cefact?/namespaces?/StandardBusinessDocumentHeader"),
                            new XAttribute("xsi", @"http:?/?/www.w3.org?/2001?/XMLSchema-instance"),
                            new XAttribute("schemaLocation", @"urn:gs1:ecom:order_response:xsd:3 ..?/Schemas?/gs1?/ecom?/OrderResponse.xsd"),
                            new XElement("StandardBusinessDocumentHeader",
                                new XElement("HeaderVersion", "1.0"),
                                new XElement("Sender",
                                    new XElement("Identifier", new XAttribute("Authority", "GS1"), gln),
                                    new XElement("ContactInformation", "")
                                ),
                                new XElement("Receiver",
                                    new XElement("Identifier", new XAttribute("Authority", "GS1"), customerGLN),
                                    new XElement("ContactInformation", "")
                                ),
                                new XElement("DocumentIdentification",
                                    new XElement("Standard", "GS1"),
                                    new XElement("TypeVersion", "3.0"),
                                    new XElement("InstanceIdentifier", InstanceIdentifier),
                                    new XElement("Type", ""),
                                    new XElement("MultipleType", "false"),
                                    new XElement("creationDateAndTime", DateTime.Now.ToString("yyyy-dd-MM hh:mm tt"))
                                )
                            ),
                            new XElement("orderResponse",
                                new XElement("creationDateAndTime", DateTime.Now.ToString("yyyy-dd-MM hh:mm tt")),
                                new XElement("documentStatusCode", "ORIGINAL"),
                                new XElement("orderResponseIdentification",
                                    new XElement("entityIdentification", entityIdentification),
                                    new XElement("contentOwner",
                                        new XElement("gln", gln)
                                    ),
                                    new XElement("responseStatusCode", "REJECTED"),
                                    new XElement("orderResponseReasonCode", "Order Cancelled"),
                                    new XElement("buyer",
                                         new XElement("gln", storeGLN)
                                    ),
                                    new XElement("seller",
                                        new XElement("gln", gln)
                                    ),
                                    new XElement("originalOrder", "")
                                )
                            )
                        )
                    );

                    // The pause keeps consecutive file names apart, since the name below only has
                    // millisecond precision.
                    Thread.Sleep(100);
                    // The name is "UTRANS-", the owner's GLN, a timestamp down to milliseconds and
                    // ".xml", all in the temp folder.
                    string filePath = Path.GetTempPath() + "UTRANS-" + gln + "-" + DateTime.Now.ToString("yyyyMMddHHmmssfff") + ".xml";
                    try
                    {
                        if (File.Exists(filePath) == true)
                        {
                            File.Delete(filePath);
                        }
                    }
                    catch (Exception)
                    {
                    }
                    doc.Save(filePath);
                    if (File.Exists(filePath) == true)
                    {
                        // Type 2 marks the file as a generated response in the buffer; the upload
                        // reads the file from disk, not from the buffer.
                        AddFile(filePath, 2);
                        string nameOfFile = Path.GetFileName(filePath);
                        try
                        {
                            // Uploads to the "/ToVB/" folder under the same file name; a failed
                            // upload leaves the order unmarked, so a later run builds a new
                            // response for it.
                            string result = UploadFTPFile(filePath, FtpAddress + "/ToVB/" + nameOfFile, FtpUserName, FtpPassword);
                            if (result == "Passed")
                            {
                                // Awaited inside the loop, so orders are marked one at a time and
                                // only after their own upload passes.
                                await _salesOrderEDIDB.UpdateSalesOrderEDIOrders(i.ID);
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
                
            }
            catch(Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
            // Runs even after an error, so the buffer always ends up as the database's file list
            // for the current code, replacing the entries AddFile added above.
            LoadOrders();
        }

        /// <summary>
        /// Sends the local file with the STOR method and reports "Passed" or "Failed"; exceptions
        /// become "Failed" and are never thrown.
        /// </summary>
        private string UploadFTPFile(string fileName, string absoluteAddress, string userName, string password)
        {
            string result = "Passed";
            try
            {
                WebClient request = new WebClient();
                request.Credentials = new NetworkCredential(userName, password);
                request.UploadFile(absoluteAddress, "STOR", fileName);
            }
            catch (Exception)
            {
                result = "Failed";
            }
            return result;
        }

        /// <summary>
        /// Replaces the file buffer with the database's files for the current code; the old
        /// collection is dropped rather than cleared.
        /// </summary>
        public async void LoadOrders()
        {
            try
            {
                string vendName = Code;
                IEnumerable<FileEntity> files = await _salesOrderEDIDB.LoadOrders(vendName);
                FileEntities = new ObservableCollection<FileEntity>(files);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Open window with customers/suppliers to link usage of an EDI
        /// </summary>
        void OpenCustomerAddLinkedForm()
        {
            // Nothing is raised without a subscriber, and in that case Customers is not refreshed
            // either.
            if (eventOpenCustomerAddLinkedForm != null)
            {
                Customers = CustomerEntities.Select(cust => cust.Code).ToList();
                eventOpenCustomerAddLinkedForm();
            }
        }

        /// <summary>
        /// Push through linked customers and suppliers into Customers grid
        /// </summary>
        /// <param name="customerAddLinkedEntities"></param>
        public void CustomerAddLinked(ObservableCollection<CustomerAddLinkedEntity> customerAddLinkedEntities)
        {
            // Null or empty input leaves the customers and the selection unchanged.
            if (customerAddLinkedEntities != null)
            {
                if (customerAddLinkedEntities.Count > 0)
                {
                    foreach (CustomerAddLinkedEntity i in customerAddLinkedEntities)
                    {
                        SalesOrderEDICustomerEntity customer = new SalesOrderEDICustomerEntity();
                        customer.Code = i.CustName;
                        customer.Description = i.CustDesc;
                        customer.GLN = "";
                        // New customers are appended with an empty GLN, and no check is made for
                        // codes already in the list.
                        CustomerEntities.Add(customer);
                    }
                    //Load the first customer linked in to the selected
                    SelectedCustomerEntity = CustomerEntities.First();
                }
            }
        }

        /// <summary>
        /// Removes the selected customer from the in-memory list only; the change reaches the
        /// database when AddSalesOrderEDI saves CustomerEntities.
        /// </summary>
        private void DeleteCustomer()
        {
            try
            {
                if (SelectedCustomerEntity != null)
                {
                    CustomerEntities.Remove(SelectedCustomerEntity);
                }
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Opens a form for Add/Edit EDI for Sales order
        /// </summary>
        /// <param name="isEditForm"></param>
        private void OpenAddFormSalesOrderEDI(bool isEditForm)
        {
            // New mode clears the form before opening, and only when a view is listening, so
            // without a subscriber the form is not cleared.
            if (isEditForm == false)
            {
                if (eventOpenSalesOrderEDIForm != null)
                {
                    ClearFormSalesOrderEDI();
                    eventOpenSalesOrderEDIForm(isEditForm);
                }
            }
            else
            {
                // Edit mode needs a selected setup and does not load the form here; the fields
                // keep whatever LoadSalesOrderEDI or the last edit left in them.
                if (SelectedSalesOrderEDIEntity != null)
                {
                    if (eventOpenSalesOrderEDIForm != null)
                    {
                        eventOpenSalesOrderEDIForm(isEditForm);
                    }
                }
            }
        }
    }
}
