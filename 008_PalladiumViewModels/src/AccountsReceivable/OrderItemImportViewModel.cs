/*
 * Lets the user pick an order import file, either from disk through a file dialog or as an
 * attachment taken from mail, and hands the choice back through EventCloseForm. Company options
 * are loaded once, and IsSendOutlook then decides the mail source: folders of a running or newly
 * started Outlook, or a POP3 mailbox reached with the stored server settings. Both mail paths save
 * the first attachment of each matching message into the temp folder and list it in LvwMailsData1,
 * with the saved path as Tag. The two radio properties, IsFileBrowserChecked and IsMailBoxChecked,
 * switch the enabled state of the controls and start the mailbox read. CloseFormClick then checks
 * the chosen path's extension before raising the close event.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using OpenPop.Pop3;
using OpenPop.Pop3.Exceptions;
using OpenPop.Mime;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using ArgumentException = Palladium.Common.Helpers.ArgumentException;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using Outlook = Microsoft.Office.Interop.Outlook;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Application = System.Windows.Forms.Application;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class OrderItemImportViewModel : BaseViewModel
    {
        #region Private variables
        /// <summary>
        /// WinForms list filled row by row next to LvwMailsData1. Each row holds the sender as
        /// text, the subject as a sub-item and the saved attachment path as Tag.
        /// </summary>
        private ListView _lvwMailsData;
        private ListView _selectedlvwMailsData { get; set; }
        #endregion

        #region Public Variables
        public bool IsReadReceipt;
        public bool IsHighPriority;
        public bool IsNoPreview;
        /// <summary>
        /// Chooses the mail source everywhere in this class: true reads Outlook folders, false
        /// reads the POP3 mailbox.
        /// </summary>
        public bool IsSendOutlook;
        public string EmailFrom;
        /// <summary>
        /// Host name passed to the POP3 client's Connect, together with SMTPPort and
        /// IsSMTPRequiresSSL.
        /// </summary>
        public string SMTP;
        public bool IsSMTPAuth;
        public string SMTPUser;
        public string SMTPPwd;
        public bool IsSMTPRequiresSSL;
        /// <summary>
        /// Starts at 25 and is replaced by the company option's port once OrderItemImportLoad finds
        /// an options row.
        /// </summary>
        public int SMTPPort = 25;
        public string FileName;
        public string FileNameWithoutPath;
        /// <summary>
        /// Name of the Outlook folder whose mail is shown. RefreshMail reloads this key from
        /// dicMailItems.
        /// </summary>
        public string CurrentFolder;
        /// <summary>
        /// Collects every attachment path saved from Outlook mail during this view model's life. It
        /// is created in OrderItemImportLoad, so Outlook loading assumes that load has already run.
        /// </summary>
        public List<string> lstFilesPath;
        private readonly Pop3Client pop3Client;
        public Outlook.Application appOutlook;
        /// <summary>
        /// Cache of mail items keyed by folder name, filled while the Outlook folder tree is
        /// walked. Later folder clicks and refreshes read from it instead of querying Outlook
        /// again. A folder whose name is already a key is not stored a second time.
        /// </summary>
        public Dictionary<string, List<Outlook.MailItem>> dicMailItems;
        public bool IsFirstTimeGettingMail = true;
        /// <summary>
        /// Compared with Search.Tag in the advanced-search completion handler, so results of any
        /// other search are ignored.
        /// </summary>
        private string advancedSearchTag = "Our first advanced search in Outlook";
        public bool IsExcelOrderImport;
        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// Raised by CloseFormClick with the OK/Cancel flag, after validation has passed or on
        /// Cancel.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        /// <summary>
        /// Outlook application object, either attached to a running Outlook or newly created in
        /// StartTreeviewBuild.
        /// </summary>
        public Outlook.Application oApp;
        #endregion

        #region Property

        #region Private Properties
        private OrderItemImportDB _orderItemImportDB;
        /// <summary>
        /// Open Dialog
        /// </summary>
        private OpenFileDialog openDialog;

        /// <summary>
        /// IsMailBox Check
        /// </summary>
        private bool _isMailBoxChecked;

        /// <summary>
        /// Choose File Name Text
        /// </summary>
        private string _chooseFileNameText;
        private string _serachMailText;
        private bool _istreeOutLookFoldersEnabled;

        /// <summary>
        /// Open TreeOutLookFoldersData
        /// </summary>
        private ObservableCollection<CenterPickerTreeViewDataEntity> _treeOutLookFoldersData;
        private bool _isGetMailsEnabled;
        private bool _isSerachMailTextEnabled;

        /// <summary>
        /// Open SelectedTreeOutLookFoldersData
        /// </summary>
        private CenterPickerTreeViewDataEntity _selectedTreeOutLookFoldersData;

        private OrderItemImportMailEntity _selectedlvwMailsData1;
        private ObservableCollection<OrderItemImportMailEntity> _lvwMailsData1;

        #endregion

        #region Public Properties

        /// <summary>
        /// Open TreeOutLookFoldersData
        /// </summary>
        public ObservableCollection<CenterPickerTreeViewDataEntity> TreeOutLookFoldersData
        {
            get
            {
                return _treeOutLookFoldersData;
            }
            set
            {
                _treeOutLookFoldersData = value;
                RaisePropertyChanged(() => TreeOutLookFoldersData);
            }
        }

        /// <summary>
        /// Open SelectedTreeOutLookFoldersData
        /// </summary>
        public CenterPickerTreeViewDataEntity SelectedTreeOutLookFoldersData
        {
            get
            {
                return _selectedTreeOutLookFoldersData;
            }
            set
            {
                _selectedTreeOutLookFoldersData = value;
                RaisePropertyChanged(() => SelectedTreeOutLookFoldersData);
                // Picking a tree node loads that folder's mail at once, so LoadTreeDataCommand
                // only repeats the same load.
                LoadTreeDataClick();
            }
        }


        /// <summary>
        /// Ok Enable
        /// </summary>
        public bool IsOkEnabled
        {
            get
            {
                return _isOkEnabled;
            }
            set
            {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        /// <summary>
        /// Is ChooseFile Visible
        /// </summary>
        public bool IsChooseFileNameTextVisible
        {
            get
            {
                return _isChooseFileNameTextVisible;
            }

            set
            {
                _isChooseFileNameTextVisible = value;
                RaisePropertyChanged(() => IsChooseFileNameTextVisible);
            }
        }

        /// <summary>
        /// Is ChooseFile Enabled
        /// </summary>
        public bool IsChooseFileEnabled
        {
            get
            {
                return _isChooseFileEnabled;
            }

            set
            {
                _isChooseFileEnabled = value;
                RaisePropertyChanged(() => IsChooseFileEnabled);
            }
        }

        /// <summary>
        /// Is IsSerachMailTextEnabled
        /// </summary>
        public bool IsSerachMailTextEnabled
        {
            get
            {
                return _isSerachMailTextEnabled;
            }

            set
            {
                _isSerachMailTextEnabled = value;
                RaisePropertyChanged(() => IsSerachMailTextEnabled);
            }
        }

        public bool IsGetMailsEnabled
        {
            get
            {
                return _isGetMailsEnabled;
            }

            set
            {
                _isGetMailsEnabled = value;
                RaisePropertyChanged(() => IsGetMailsEnabled);
            }
        }

        /// <summary>
        /// Is IstreeOutLookFolders Visible
        /// </summary>
        public bool IstreeOutLookFoldersVisible
        {
            get
            {
                return _istreeOutLookFoldersVisible;
            }

            set
            {
                _istreeOutLookFoldersVisible = value;
                RaisePropertyChanged(() => IstreeOutLookFoldersVisible);
            }
        }

        /// <summary>
        /// Is lvwMails Enabled
        /// </summary>
        public bool IslvwMailsEnabled
        {
            get
            {
                return _islvwMailsEnabled;
            }

            set
            {
                _islvwMailsEnabled = value;
                RaisePropertyChanged(() => IslvwMailsEnabled);
            }
        }

        /// <summary>
        /// Is File checked
        /// </summary>
        public bool IsFileBrowserChecked
        {
            get
            {
                return _isFileBrowserChecked;
            }
            set
            {
                _isFileBrowserChecked = value;
                RaisePropertyChanged(() => IsFileBrowserChecked);
                // The handler acts only when the new value is true. Clearing the check does
                // nothing here, because the mailbox option's setter does the opposite setup.
                FileBrowserOptionChanged();
            }
        }

        /// <summary>
        /// Is IsMailBox checked
        /// </summary>
        public bool IsMailBoxChecked
        {
            get
            {
                return _isMailBoxChecked;
            }
            set
            {
                _isMailBoxChecked = value;
                RaisePropertyChanged(() => IsMailBoxChecked);
                // As with the file option, only a true value triggers work, and here that work
                // includes reading the mailbox.
                MailBoxOptionChanged();
            }
        }

        /// <summary>
        /// Close OrderItemImport Command to bind the Close button
        /// </summary>
        public RelayCommand<bool> CloseOrderItemImportCommand { get; set; }

        /// <summary>
        /// Choose File Command to bind the ChooseFile button
        /// </summary>
        public RelayCommand ChooseFileCommand { get; set; }

        /// <summary>
        /// Get Mails of  SelectedlvwMailsData to the Choose File
        /// </summary>
        public ListView SelectedlvwMailsData
        {
            get { return _selectedlvwMailsData; }
            set
            {
                _selectedlvwMailsData = value;
                RaisePropertyChanged(() => SelectedlvwMailsData);
                // Any new selection object turns OK back on, including the empty ListView set in
                // the constructor.
                LvwMailsDataChanged();
            }
        }

        /// <summary>
        /// Get Mails of  lvwMailsData to the Choose File
        /// </summary>
        public ListView LvwMailsData
        {
            get { return _lvwMailsData; }
            set
            {
                _lvwMailsData = value;
                RaisePropertyChanged(() => LvwMailsData);
            }
        }

        /// <summary>
        /// Get Mails of  SelectedlvwMailsData1 to the Choose File
        /// </summary>
        public OrderItemImportMailEntity SelectedlvwMailsData1
        {
            get { return _selectedlvwMailsData1; }
            set
            {
                _selectedlvwMailsData1 = value;
                RaisePropertyChanged(() => SelectedlvwMailsData1);
                // OK is enabled only when the selected entity has a sender name that is not blank.
                // A null selection or an entity with a null or whitespace SenderName disables it.
                if (SelectedlvwMailsData1 != null && SelectedlvwMailsData1.SenderName != string.Empty && !string.IsNullOrWhiteSpace(SelectedlvwMailsData1.SenderName))
                {
                    IsOkEnabled = true;
                }
                else
                {
                    IsOkEnabled = false;
                }
            }
        }

        /// <summary>
        /// Get Mails of  lvwMailsData1 to the Choose File
        /// </summary>
        public ObservableCollection<OrderItemImportMailEntity> LvwMailsData1
        {
            get { return _lvwMailsData1; }
            set
            {
                _lvwMailsData1 = value;
                RaisePropertyChanged(() => LvwMailsData1);
            }
        }

        /// <summary>
        /// Choose File Name Text
        /// </summary>
        public string ChooseFileNameText
        {
            get
            {
                return _chooseFileNameText;
            }
            set
            {
                _chooseFileNameText = value;
                RaisePropertyChanged(() => ChooseFileNameText);
            }
        }

        /// <summary>
        /// Search Mail Text
        /// </summary>
        public string SerachMailText
        {
            get
            {
                return _serachMailText;
            }
            set
            {
                _serachMailText = value;
                RaisePropertyChanged(() => SerachMailText);
                // Every change, including the clears done by the option handlers, re-evaluates
                // whether Get Mails can be pressed.
                SerachMailTextChanged();
            }
        }

        /// <summary>
        /// Enable Disable TreeViewControl
        /// </summary>
        public bool IstreeOutLookFoldersEnabled
        {
            get
            {
                return _istreeOutLookFoldersEnabled;
            }

            set
            {
                _istreeOutLookFoldersEnabled = value;
                RaisePropertyChanged(() => IstreeOutLookFoldersEnabled);
            }
        }

        private bool _isChooseFileNameTextVisible = true;
        private bool _isChooseFileEnabled = true;

        private bool _isOkEnabled = true;

        public RelayCommand GetMailsCommand { get; set; }
        public RelayCommand LoadTreeDataCommand { get; set; }

        private bool _istreeOutLookFoldersVisible = true;
        private bool _islvwMailsEnabled = true;
        private bool _isFileBrowserChecked = true;

        #endregion

        #endregion

        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        public OrderItemImportViewModel(bool isExcelOrderImport = false)
        {
            LvwMailsData = new ListView();
            SelectedlvwMailsData = new ListView();
            LvwMailsData1 = new ObservableCollection<OrderItemImportMailEntity>();
            // Setting a fresh entity runs the setter's check. OK stays enabled only if that entity
            // already has a sender name.
            SelectedlvwMailsData1 = new OrderItemImportMailEntity();
            TreeOutLookFoldersData = new ObservableCollection<CenterPickerTreeViewDataEntity>();
            pop3Client = new Pop3Client();
            CloseOrderItemImportCommand = new RelayCommand<bool>(CloseFormClick);
            ChooseFileCommand = new RelayCommand(ChooseFileClick);
            GetMailsCommand = new RelayCommand(RefreshMail);
            LoadTreeDataCommand = new RelayCommand(LoadTreeDataClick);
            _orderItemImportDB = new OrderItemImportDB();

            // OrderItemImportLoad is async void, so the constructor returns before company options
            // arrive. Until then openDialog is null, and Choose File does nothing.
            OrderItemImportLoad(isExcelOrderImport);
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Order Item Import Load
        /// </summary>
        public async void OrderItemImportLoad(bool isExcelOrderImport = false)
        {
            try
            {
                System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
                lstFilesPath = new List<string>();
                CoOptEntity coOptEntity = new CoOptEntity();
                // Only the first options row is used. No rows leads to the exception below, which
                // the catch shows in a dialog.
                ObservableCollection<CoOptEntity> _coOpts = new ObservableCollection<CoOptEntity>(await _orderItemImportDB.GetCoOpts());
                if (_coOpts != null && _coOpts.Count > 0)
                {
                    coOptEntity = _coOpts[0];
                    // The stored SMTP user name and password are decrypted with the ownership key
                    // before they are copied into the public fields used for POP3 login.
                    coOptEntity.SMTPUser = EncryptionHelper.DecryptString(coOptEntity.SMTPUser, SystemVariables.PL_EncryptKeyOwnership);
                    coOptEntity.SMTPPwd = EncryptionHelper.DecryptString(coOptEntity.SMTPPwd, SystemVariables.PL_EncryptKeyOwnership);
                    IsReadReceipt = coOptEntity.ReadReceipt;
                    IsHighPriority = coOptEntity.HighPriority;
                    IsNoPreview = coOptEntity.NoPreview;
                    IsSendOutlook = coOptEntity.SendOutlook;
                    EmailFrom = coOptEntity.EmailFrom;
                    SMTP = coOptEntity.SMTP;
                    IsSMTPAuth = coOptEntity.SMTPAuth;
                    SMTPUser = coOptEntity.SMTPUser;
                    SMTPPwd = coOptEntity.SMTPPwd;
                    IsSMTPRequiresSSL = coOptEntity.SMTPRequireSSL;
                    SMTPPort = coOptEntity.SMTPPort;
                }
                else
                {
                    // Thrown inside the try, so it ends up in ErrorDialog. The import dialog is
                    // then left without an open-file dialog and with default mail settings.
                    throw new NoDataFoundException("Company Options not setup properly");
                }

                // The folder tree is shown only when mail comes from Outlook, since the POP3 path
                // has no folders.
                IstreeOutLookFoldersVisible = IsSendOutlook;
                IsExcelOrderImport = isExcelOrderImport;
                if (IsExcelOrderImport == true)
                {
                    // Excel order import accepts only .xlsm files. The general import accepts
                    // text, Excel and CSV. CloseFormClick still checks the extension itself, so a
                    // name typed into the dialog is validated again.
                    openDialog = new OpenFileDialog() { Filter = "Excel Order Form Files|*.xlsm;", DefaultExt = "xlsm" };
                }
                else
                {
                    openDialog = new OpenFileDialog() { Filter = "Text, Excel, CSV Files|*.txt;*.xls;*.xlsx;*.csv", DefaultExt = "txt;xls;xlsx;csv" };
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion

        #region Click Events

        /// <summary>
        /// CloseFormClick Event
        /// </summary>
        /// <param name="isOk"></param>
        public void CloseFormClick(bool isOk)
        {
            if (isOk == true)
            {
                try
                {
                    // Both paths validate the file first, and EventCloseForm fires once at the end
                    // of the method.
                    if (IsFileBrowserChecked == true)
                    {
                        // FileName is set only by ChooseFileClick and is reset to empty when the
                        // file option is chosen, so an empty value means nothing was picked.
                        if (string.IsNullOrEmpty(FileName))
                        {
                            throw new ImportArgumentException(SystemVariables.NoMailSelectedError);
                        }
                        // The browse path accepts .xlsm as well as .txt, .xls, .xlsx and .csv, and
                        // so does the mailbox path below.
                        if (!(Path.GetExtension(FileName).ToLower() == ".txt" || Path.GetExtension(FileName).ToLower() == ".xls" || Path.GetExtension(FileName).ToLower() == ".xlsx" || Path.GetExtension(FileName).ToLower() == ".xlsm" || Path.GetExtension(FileName).ToLower() == ".csv"))
                        {
                            throw new ImportArgumentException(SystemVariables.AttachmentFileError);
                        }
                    }
                    else if (IsMailBoxChecked == true)
                    {
                        // A selected row's Tag holds the saved attachment path. Without such a
                        // row, FileName keeps whatever value it had before.
                        if (SelectedlvwMailsData1 != null && SelectedlvwMailsData1.Tag != string.Empty && !string.IsNullOrWhiteSpace(SelectedlvwMailsData1.Tag))
                        {
                            FileName = SelectedlvwMailsData1.Tag;
                        }
                        if (string.IsNullOrEmpty(FileName))
                        {
                            throw new ImportArgumentException(SystemVariables.NoMailSelectedError);
                        }
                        // The check ignores case through ToLower. For example, "7_ORDER.CSV" gives
                        // ".csv" and passes, while "order.pdf" fails with the mailbox-specific
                        // message.
                        if (!(Path.GetExtension(FileName).ToLower() == ".txt" || Path.GetExtension(FileName).ToLower() == ".xls" || Path.GetExtension(FileName).ToLower() == ".xlsx" || Path.GetExtension(FileName).ToLower() == ".xlsm" || Path.GetExtension(FileName).ToLower() == ".csv"))
                        {
                            throw new ImportArgumentException(SystemVariables.AttachmentFileErrorForMailBox);
                        }
                    }
                }
                catch (Exception e)
                {
                    ErrorDialog.ShowDialog(e);
                    return;
                }
            }
            // Runs on both OK and Cancel, but not after a validation error has been shown.
            if (EventCloseForm != null)
                EventCloseForm(isOk);
        }

        /// <summary>
        /// Choose Files Button Click Event
        /// </summary>
        private void ChooseFileClick()
        {
            // The dialog exists only after company options have loaded. A cancelled dialog leaves
            // FileName and the search text unchanged.
            if (openDialog != null && openDialog.ShowDialog() == DialogResult.OK)
            {
                FileName = openDialog.FileName;
                FileNameWithoutPath = Path.GetFileName(openDialog.FileName);
                SerachMailText = FileNameWithoutPath;
                IsOkEnabled = true;
            }
        }
        /// <summary>
        /// File Browser Options Changed.
        /// </summary>
        private void FileBrowserOptionChanged()
        {
            if (IsFileBrowserChecked == true)
            {
                // Resets everything the mailbox path may have filled, so an earlier mail selection
                // cannot become the file name.
                SelectedlvwMailsData.Clear();
                FileName = string.Empty;
                IslvwMailsEnabled = false;
                IstreeOutLookFoldersEnabled = false;
                IsGetMailsEnabled = false;
                IsSerachMailTextEnabled = false;
                IsChooseFileEnabled = true;
                SerachMailText = string.Empty;
                IsOkEnabled = true;
                LvwMailsData.Clear();
                TreeOutLookFoldersData.Clear();
            }
        }
        /// <summary>
        /// Mail Box Options Changed.
        /// </summary>
        private void MailBoxOptionChanged()
        {
            if (IsMailBoxChecked == true)
            {
                // The mailbox is read before the search text is cleared below, so the read filters
                // subjects by whatever SerachMailText held at that moment.
                ReadMailBox();
                IslvwMailsEnabled = true;
                IstreeOutLookFoldersEnabled = true;
                IsGetMailsEnabled = true;
                IsSerachMailTextEnabled = true;
                IsChooseFileEnabled = false;
                // Clearing the text runs its setter, which already disables Get Mails because the
                // text is blank. That overrides the true value set three lines above, and the
                // following call repeats the same result.
                SerachMailText = string.Empty;
                EnableDisableRefreshButton();
            }
        }

        /// <summary>
        /// Refresh Mail
        /// </summary>
        private void RefreshMail()
        {
            if (IsSendOutlook == true)
            {
                // The Outlook path re-filters the cached mail of the current folder with the
                // current search text, without reading Outlook again.
                LoadMailsFromTreeNode(CurrentFolder);
            }
            else
            {
                // The POP3 path empties the WinForms list and downloads the mailbox again.
                // EmailViaMailServer clears only LvwMailsData1.
                LvwMailsData.Clear();
                ReadMailBox(true);
            }
        }
        /// <summary>
        /// LvwMailsData Datacontext Changed.
        /// </summary>
        private void LvwMailsDataChanged()
        {
            IsOkEnabled = true;
        }
        /// <summary>
        /// Serach MailText Changed.
        /// </summary>
        private void SerachMailTextChanged()
        {
            EnableDisableRefreshButton();
        }
        /// <summary>
        /// Read Mailbox
        /// </summary>
        private void ReadMailBox(bool IsRefresh = false)
        {
            try
            {
                if (IsSendOutlook == true)
                {
                    EmailViaOutlook();
                }
                else
                {
                    EmailViaMailServer();
                }
                // After any reload no row is selected yet, so OK stays off until a row with a
                // sender is chosen.
                IsOkEnabled = false;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Email Via Outlook
        /// </summary>
        private void EmailViaOutlook()
        {
            StartTreeviewBuild();
        }

        public void StartTreeviewBuild()
        {
            dicMailItems = new Dictionary<string, List<Outlook.MailItem>>();
            // Attaches to an already running Outlook process if there is one. Otherwise a new
            // Outlook instance is started through COM.
            if (Process.GetProcessesByName("Outlook").GetLength(0) > 0)
            {
                oApp = (Microsoft.Office.Interop.Outlook.Application)Interaction.GetObject(null, "Outlook.Application");
            }
            else
            {
                oApp = (Microsoft.Office.Interop.Outlook.Application)Interaction.CreateObject("Outlook.Application", "");
            }
            Outlook.NameSpace outlook_namespace = oApp.GetNamespace("mapi");
            Outlook.MAPIFolder Inbox = null;

            // Logs on to the "Outlook" profile without showing a dialog and with a new session.
            outlook_namespace.Logon("Outlook", "", false, true);
            // The last top-level folder of the session (a store root) becomes the tree root, and
            // its subfolders are walked from it.
            Inbox = outlook_namespace.Session.Folders.GetLast();
            if(Inbox != null && !String.IsNullOrEmpty(Inbox.Name))
            { 
                TreeOutLookFoldersData.Clear();
                CenterPickerTreeViewDataEntity rootTreeViewEntity = new CenterPickerTreeViewDataEntity();
                // IDs are the list count before adding, so the root is 0 and later nodes get 1, 2,
                // 3 in walk order. The root's ParentID is also 0, the same as its own ID.
                rootTreeViewEntity.ID = TreeOutLookFoldersData.Count;
                rootTreeViewEntity.Node = Inbox.Name;
                rootTreeViewEntity.ParentID = 0;
                TreeOutLookFoldersData.Add(rootTreeViewEntity);
                // Excel order import walks folders with a subject-restricted table and builds a
                // separate WinForms TreeNode tree. In that mode TreeOutLookFoldersData holds only
                // the root entry added above.
                if (IsExcelOrderImport)
                {
                    ExcelOrderBuildPSTTreeview(Inbox, new System.Windows.Forms.TreeNode(TreeOutLookFoldersData.FirstOrDefault().Node), outlook_namespace);
                }
                else
                {
                    buildPSTTreeview(Inbox, rootTreeViewEntity);
                }
            }
        }

        public void buildPSTTreeview(Outlook.MAPIFolder StartFolder, CenterPickerTreeViewDataEntity parentnode)
        {
            object o;
            Outlook.MailItem mail;
            // Folders with no items are not cached, but their subfolders are still walked below.
            if (StartFolder.Items.Count > 0)
            {
                string objectname = StartFolder.Name;
                List<Outlook.MailItem> MailsObj = new List<Outlook.MailItem>();
                // Outlook collections are 1-based, hence i + 1. Counting down puts the last item
                // of the folder first in MailsObj. Items that are not mail, such as meeting
                // requests, are skipped.
                for (int i = StartFolder.Items.Count - 1; i >= 0; i--)
                {
                    o = StartFolder.Items[i + 1];
                    if (o is Outlook.MailItem)
                    {
                        mail = (Outlook.MailItem)o;
                        MailsObj.Add(mail);
                    }
                }

                if (!dicMailItems.ContainsKey(objectname))
                {
                    dicMailItems.Add(objectname, MailsObj);
                    // The first cached folder whose name contains "inbox" (any case) becomes the
                    // current folder and is shown at once while the walk continues.
                    if (objectname.ToLower().Contains("inbox"))
                    {
                        CurrentFolder = objectname;
                        LoadMailsFromTreeNode(objectname);
                    }
                }
            }

            Outlook.MAPIFolder folder = null;
            for (int j = 1; j <= StartFolder.Folders.Count; j++)
            {
                folder = StartFolder.Folders[j];
                if (folder != null && folder.Name != null)
                {
                    CenterPickerTreeViewDataEntity treeViewEntity = new CenterPickerTreeViewDataEntity();
                    treeViewEntity.ID = TreeOutLookFoldersData.Count;
                    treeViewEntity.Node = folder.Name;
                    // Each child records the ID its parent got when it was added, which links the
                    // flat list into a tree. For example, a folder added at ID 3 under the root
                    // has ParentID 0.
                    treeViewEntity.ParentID = (int)parentnode.ID;
                    TreeOutLookFoldersData.Add(treeViewEntity);
                    // Lets the UI process pending messages between folders, because the recursive
                    // walk runs on the UI thread.
                    Application.DoEvents();
                    buildPSTTreeview(folder, treeViewEntity);
                }
            }
            folder = null;
            o = null;
        }

        /// <summary>
        /// Email Via MailServer
        /// </summary>
        private void EmailViaMailServer()
        {
            try
            {
                // Any earlier POP3 session is closed first, so each read starts from a fresh
                // connection.
                if (pop3Client.Connected)
                    pop3Client.Disconnect();
                LvwMailsData1.Clear();

                pop3Client.Connect(SMTP, SMTPPort, IsSMTPRequiresSSL);
                // Without SMTP authentication, the sender address is used as the user name with an
                // empty password.
                if (IsSMTPAuth == true)
                {
                    pop3Client.Authenticate(SMTPUser, SMTPPwd);
                }
                else
                {
                    pop3Client.Authenticate(EmailFrom, string.Empty);
                }

                // POP3 message numbers run from 1 to the count, so walking down lists the newest
                // message first.
                for (int i = pop3Client.GetMessageCount(); i >= 1; i--) //start from the latest message
                {
                    Application.DoEvents();
                    // Each message has its own try, and the empty catch below swallows its errors.
                    // One unreadable message or bad attachment name skips only that message.
                    try
                    {
                        OpenPop.Mime.Message msg = pop3Client.GetMessage(i); //reads one message at a time
                        // Matching is a case-insensitive subject substring test. A null search
                        // text becomes empty, which matches every subject. Messages without
                        // attachments are never listed.
                        if (msg.Headers.Subject.ToLower().Contains((SerachMailText ?? string.Empty).ToLower()) && msg.FindAllAttachments() != null && msg.FindAllAttachments().Count > 0)
                        {
                            System.Windows.Forms.ListViewItem lvi;
                            if (msg.Headers.Sender != null)
                            {
                                // The Sender display name is preferred, and the From header text
                                // is used when there is no Sender header.
                                lvi = LvwMailsData.Items.Add(msg.Headers.Sender.DisplayName);
                            }
                            else
                            {
                                lvi = LvwMailsData.Items.Add(msg.Headers.From.ToString());
                            }

                            lvi.SubItems.Add(msg.Headers.Subject);

                            // Only the first attachment of a message is saved. For example,
                            // message 7 with "order.csv" is saved as "7_order.csv" in the temp
                            // folder.
                            string attchmentSavePath = GetAttachmentSavePath(msg.FindAllAttachments()[0].FileName);
                            attchmentSavePath = Path.Combine(Path.GetDirectoryName(attchmentSavePath), i + "_" + Path.GetFileName(attchmentSavePath));
                            // The saved name is prefixed with the message number, so messages whose
                            // attachments share a name keep separate files. An earlier file with the
                            // same saved name is deleted and replaced.
                            if (File.Exists(attchmentSavePath))
                            {
                                File.Delete(attchmentSavePath);
                            }
                            FileInfo fi = new FileInfo(attchmentSavePath);
                            msg.FindAllAttachments()[0].Save(fi);
                            // The saved path in Tag is what CloseFormClick later takes as
                            // FileName.
                            lvi.Tag = attchmentSavePath;
                          
                            LvwMailsData1.Add(
                                new OrderItemImportMailEntity()
                                {
                                    SenderName = lvi.Text,
                                    SenderContent = msg.Headers.Subject,
                                    Tag = attchmentSavePath
                                }
                                );
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            catch (InvalidLoginException e)
            {
                // Login, server-not-found, locked-mailbox and login-delay errors are each shown
                // and end the read. Rows already added stay in the list.
                ErrorDialog.ShowDialog(e);
            }
            catch (PopServerNotFoundException e2)
            {
                ErrorDialog.ShowDialog(e2);
            }
            catch (PopServerLockedException e3)
            {
                ErrorDialog.ShowDialog(e3);
            }
            catch (LoginDelayException e4)
            {
                ErrorDialog.ShowDialog(e4);
            }
            catch (Exception e5)
            {
                ErrorDialog.ShowDialog(e5);
            }
        }

        private static string GetAttachmentSavePath(string attachmentFileName)
        {
            // The full temp path is the only folder attachments are written to.
            string tempFolder = Path.GetFullPath(Path.GetTempPath());
            // GetFileName drops any directory part of the attachment's name. For example,
            // "..\orders\a.csv" becomes "a.csv", so the file lands directly in the temp folder.
            string fileName = Path.GetFileName(attachmentFileName ?? string.Empty);
            if (string.IsNullOrWhiteSpace(fileName))
            {
                throw new ArgumentException("Attachment file name is empty.");
            }
            // The combined path is normalised and its directory compared with the temp folder,
            // ignoring case and trailing separators. Any mismatch throws instead of returning a
            // path.
            string savePath = Path.GetFullPath(Path.Combine(tempFolder, fileName));
            if (!string.Equals(Path.GetDirectoryName(savePath).TrimEnd(Path.DirectorySeparatorChar), tempFolder.TrimEnd(Path.DirectorySeparatorChar), StringComparison.OrdinalIgnoreCase))
            {
                throw new ArgumentException("Attachment file name is not valid.");
            }
            return savePath;
        }

        private void EnableDisableRefreshButton()
        {
            // Get Mails is enabled only while the search text has a non-blank character. An empty
            // or whitespace-only text disables it.
            if (!string.IsNullOrWhiteSpace(SerachMailText))
            {
                IsGetMailsEnabled = true;
            }
            else
            {
                IsGetMailsEnabled = false;
            }
        }
        #endregion

        #region Outlook Events
        private void LoadMailsFromTreeNode(string strNode)
        {
            // Both lists are emptied on every load, including refreshes, so rows from the previous
            // folder or filter never mix with new ones.
            LvwMailsData.Items.Clear();
            LvwMailsData1.Clear();
            IsOkEnabled = false;
            // Unknown folder names, such as an empty folder that was never cached, simply leave
            // the lists empty.
            if (dicMailItems != null && strNode != null && dicMailItems.ContainsKey(strNode))
            {
                List<Outlook.MailItem> MailsObj = dicMailItems[strNode];
                if (MailsObj != null)
                {
                    foreach (Outlook.MailItem m in MailsObj)
                    {
                        try
                        {

                            if (m != null && m.Attachments != null && m.Attachments.Count > 0)
                            {
                                // A null search text is replaced through the setter, which also
                                // updates the Get Mails button.
                                if (SerachMailText == null)
                                {
                                    SerachMailText = string.Empty;
                                }
                                // Mails with a null subject are skipped. Otherwise the same
                                // case-insensitive substring test as the POP3 path is used.
                                if (m.Subject != null && m.Subject.ToLower().Contains(SerachMailText.ToLower()))
                                {
                                    System.Windows.Forms.ListViewItem lvi = LvwMailsData.Items.Add(m.SenderName);
                                    lvi.SubItems.Add(m.Subject);
                                    // Outlook attachments are 1-based, so [1] is the first
                                    // attachment. Only that one is saved.
                                    string attchmentSavePath = GetAttachmentSavePath(m.Attachments[1].FileName);
                                    // The saved name is prefixed with the mail's place in the list,
                                    // so mails whose attachments share a name keep separate files.
                                    attchmentSavePath = Path.Combine(Path.GetDirectoryName(attchmentSavePath), LvwMailsData1.Count + "_" + Path.GetFileName(attchmentSavePath));
                                    if (File.Exists(attchmentSavePath))
                                    {
                                        File.Delete(attchmentSavePath);
                                    }
                                    // The file is written before the row is added, so a failed
                                    // save is caught below and leaves no row for this mail.
                                    m.Attachments[1].SaveAsFile(attchmentSavePath);
                                    lstFilesPath.Add(attchmentSavePath);
                                    lvi.Tag = attchmentSavePath;
                                    // Columns are resized after each added row to fit the new
                                    // content.
                                    LvwMailsData.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent);
                                    LvwMailsData1.Add(new OrderItemImportMailEntity()
                                    {
                                        SenderName = m.SenderName,
                                        SenderContent = m.Subject,
                                        Tag = attchmentSavePath
                                    });
                                }
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }
        }
        public string CreateSubjectRestriction(string criteria, Outlook.NameSpace oNS)
        {
            // Builds a DASL filter on the subject; Chr(34) supplies the double quotes around the
            // property name.
            if (oNS.DefaultStore.IsInstantSearchEnabled)
            {
                // With instant search available on the default store, a phrase match is used. For
                // example, "Order no:" gives @SQL="urn:schemas:httpmail:subject" ci_phrasematch
                // 'Order no:'.
                return "@SQL=" + Strings.Chr(34) + "urn:schemas:httpmail:subject" + Strings.Chr(34) + " ci_phrasematch " + "'" + criteria + "'";
            }
            else
            {

                // Without instant search, a LIKE substring match is used instead, for example like
                // '%Order no:%'.
                return "@SQL=" + Strings.Chr(34) + "urn:schemas:httpmail:subject" + Strings.Chr(34) + " like " + "'%" + criteria + "%'";

            }
        }
        public void ExcelOrderBuildPSTTreeview(Outlook.MAPIFolder StartFolder, System.Windows.Forms.TreeNode parentnode, Outlook.NameSpace oNS)
        {
            // The table returns only the rows whose subject matches "Order no:", so non-order mail
            // is never loaded in Excel mode.
            Outlook.Table table = StartFolder.GetTable(CreateSubjectRestriction("Order no:",oNS));

            string objectname = StartFolder.Name;
            List<Outlook.MailItem> reqult = new List<Outlook.MailItem>();
            while (!table.EndOfTable)
            {
                Outlook.Row item = table.GetNextRow();
                // Each row's EntryId is turned back into a full item through the namespace so that
                // it can be cached as a MailItem.
                Outlook.MailItem mapiItem = (dynamic)oNS.GetItemFromID(item["EntryId"]);
                reqult.Add(mapiItem);
            }

            // Unlike the general walk, a folder is cached even when no rows matched, giving it an
            // empty list.
            if (!dicMailItems.ContainsKey(objectname))
            {
                dicMailItems.Add(objectname, reqult);
                if (objectname.ToLower().Contains("inbox"))
                {
                    CurrentFolder = objectname;
                    LoadMailsFromTreeNode(objectname);
                }
            }

            Outlook.MAPIFolder folder = null;
            for (int j = 1; j <= StartFolder.Folders.Count; j++)
            {
                folder = StartFolder.Folders[j];
                // Child nodes are attached to the WinForms TreeNode passed in, not to
                // TreeOutLookFoldersData.
                System.Windows.Forms.TreeNode node = new System.Windows.Forms.TreeNode(StartFolder.Folders[j].Name);
                parentnode.Nodes.Add(node);
                ExcelOrderBuildPSTTreeview(folder, node, oNS);
            }
            folder = null;
        }

        /// <summary>
        /// load Tree SelectedItem
        /// </summary>
        public void LoadTreeDataClick()
        {
            // Does nothing until a node with a name is selected, and a name without a cache entry
            // shows an empty list.
            if (SelectedTreeOutLookFoldersData != null && SelectedTreeOutLookFoldersData.Node != null)
            {
                CurrentFolder = SelectedTreeOutLookFoldersData.Node;
                LoadMailsFromTreeNode(SelectedTreeOutLookFoldersData.Node);
            }
        }
        private void adxOutlookEvents_AdvancedSearchComplete(Outlook.Search SearchObject)
        {
            Outlook.Results advancedSearchResults = null;
            Outlook.MailItem item = null;

            try
            {
                // Only the search started with this tag is handled. Unlike the folder loader,
                // results are appended to the lists without clearing them and without a numeric
                // prefix on the saved file.
                if (SearchObject.Tag == advancedSearchTag)
                {
                    advancedSearchResults = SearchObject.Results;
                    if (advancedSearchResults.Count > 0)
                    {
                        foreach (Outlook.MailItem m in advancedSearchResults)
                        {
                            if (m.Attachments.Count > 0)
                            {
                                System.Windows.Forms.ListViewItem lvi = LvwMailsData.Items.Add(m.SenderName);
                                lvi.SubItems.Add(m.Subject);
                                string attchmentSavePath = GetAttachmentSavePath(m.Attachments[1].FileName);
                                if (File.Exists(attchmentSavePath))
                                {
                                    File.Delete(attchmentSavePath);
                                }
                                m.Attachments[1].SaveAsFile(attchmentSavePath);
                                lstFilesPath.Add(attchmentSavePath);
                                lvi.Tag = attchmentSavePath;
                                LvwMailsData1.Add(new OrderItemImportMailEntity()
                                {
                                    SenderName = m.SenderName,
                                    SenderContent = m.Subject,
                                    Tag = attchmentSavePath
                                });
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                if (item != null)
                    Marshal.ReleaseComObject(item);
                // The results collection's COM reference is released in finally, so it is freed
                // even when saving an attachment throws.
                if (advancedSearchResults != null)
                    Marshal.ReleaseComObject(advancedSearchResults);
            }
        }
        #endregion
    }
}
