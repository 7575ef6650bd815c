/*
 * View model for a bulk SMS screen. It keeps one message of up to 160 characters and a list of
 * recipient numbers, and sends the message to all of them through an SMS gateway. Recipients are
 * added in three ways: typed into CellNumber, picked from a chosen column of an imported Excel
 * sheet, or checked in a list of Outlook contacts that have mobile numbers. The Excel and Outlook
 * paths open and close their own windows by raising events that the view handles. CreditsRequired
 * is recounted from the list after each change to it, and CharsRemaining is recomputed whenever
 * Message is set. Sending first reads the SMS control settings from the database, stops if they
 * are missing or disabled, and reports the gateway's reply in a message box.
 */
#region Usings

using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Outlook = Microsoft.Office.Interop.Outlook;

#endregion



namespace Palladium.ViewModels.SMS
{
    /// <summary>
    /// Setters raise change notifications through the base class on every assignment, even when the
    /// value is unchanged, so the bound view refreshes each time.
    /// </summary>
    public class SendBulkSMSViewModel:BaseViewModel
    {

        #region Fields
       
        private ObservableCollection<SMSMessagesEntity> _smsMessagesEntities;
        private SMSMessagesEntity _smsMessagesEntity;
        /// <summary>
        /// Holds 160 minus the message length as text. Only the file-reading path cuts Message to
        /// 160 characters, so a longer message set another way gives a negative figure here.
        /// </summary>
        private string _charsRemaining = string.Empty; 
        private string _creditsRequired=string.Empty; 
        /// <summary>
        /// A 1-based column number kept as text, where "0" means no column has been chosen yet.
        /// ExcelOKClick subtracts one from it to index a row of Contacts.
        /// </summary>
        private string _importColumn = "0"; 
        private bool _excelOKIsEnabled;
        private string _message = string.Empty;
        private string _cellNumber = string.Empty;
        private bool _isValidOutlookMessage;
        private bool _isSelectAll;
        /// <summary>
        /// Index into Recipients for the selected list row. A value of -1 means no row is selected,
        /// and DeleteRecipient then does nothing.
        /// </summary>
        private int _selectedRecipient; 
        /// <summary>
        /// A copy of the imported sheet whose columns are all typed string and named "0", "1", "2"
        /// and so on by position. These names are what GridCellSelection parses back into a number.
        /// </summary>
        private DataTable _contacts;
        /// <summary>
        /// Source of the SMS control record that SendSMS reads before each send.
        /// </summary>
        private CommonAccessDB _smsMessagesdb;
        private ObservableCollection<string> _recipients;
        private ObservableCollection<SMSOutlookEntity> _smsOutlookEntities;


        #endregion


        #region Delegate
       
        /// <summary>
        /// Events that ask the view to open, close or focus windows. Only eventOpenSMSBulkOutlook
        /// is checked for null before it is raised, so the view must subscribe to the others before
        /// their commands run, or a NullReferenceException follows.
        /// </summary>
        public delegate void dlgtCloseExcelForm();
        public event dlgtCloseExcelForm eventCloseExcelForm;

        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        public delegate void dlgtOpenExcelForm();
        public event dlgtOpenExcelForm eventOpenExcelForm;

        public delegate void dlgtOpenSMSBulkOutlook();
        public event dlgtOpenSMSBulkOutlook eventOpenSMSBulkOutlook;

        public delegate void dlgtCloseSMSBulkOutlook();
        public event dlgtCloseSMSBulkOutlook eventCloseSMSBulkOutlook;

        public delegate void dlgtMainFormFocus();
        public event dlgtMainFormFocus eventMainFormFocus;

       
        #endregion

        #region Properties
       
        public ObservableCollection<SMSMessagesEntity> SMSMessagesEntities
        {
            get { return _smsMessagesEntities; }
            set { _smsMessagesEntities = value; RaisePropertyChanged(() => SMSMessagesEntities); }
        }


        public SMSMessagesEntity SMSMessageEntity
        {
            get { return _smsMessagesEntity; }
            set { _smsMessagesEntity = value; RaisePropertyChanged(() => SMSMessageEntity);}
        }

        /// <summary>
        /// Every assignment recomputes CharsRemaining, including the constructor's reset to an
        /// empty string.
        /// </summary>
        public string Message
        {
            get { return _message; }
            set { _message = value; RaisePropertyChanged("Message"); CheckCharacterRemaining(); }
        }

        public string ImportColumn
        {
            get { return _importColumn; }
            set { _importColumn = value; RaisePropertyChanged("ImportColumn");  }
        }

        public bool ExcelOKIsEnabled
        {
            get { return _excelOKIsEnabled; }
            set { _excelOKIsEnabled = value; RaisePropertyChanged("ExcelOKIsEnabled"); }
        }

        public string CharsRemaining
        {
            get { return _charsRemaining; }
            set { _charsRemaining = value; RaisePropertyChanged("CharsRemaining"); }
        }

        public string CreditsRequired
        {
            get { return _creditsRequired; }
            set { _creditsRequired = value; RaisePropertyChanged("CreditsRequired"); }
        }

        public string CellNumber
        {
            get { return _cellNumber; }
            set { _cellNumber = value; RaisePropertyChanged("CellNumber"); }
        }

        /// <summary>
        /// Only checks that CellNumber contains some non-whitespace character. Digits and length
        /// are not checked here, unlike the Excel and Outlook paths, which keep only 10-character
        /// numbers after stripping.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (!String.IsNullOrWhiteSpace(CellNumber) 
                    && CellNumber.Trim().Length>0) return true;  
                return false;
            }
        }

        public bool IsValidOutlookMessage
        {
            get { return _isValidOutlookMessage; }
            set { _isValidOutlookMessage = value; RaisePropertyChanged("IsValidOutlookMessage"); }
        }

        public ObservableCollection<string> Recipients
        {
            get { return _recipients; }
            set { _recipients = value; RaisePropertyChanged("Recipients"); }
        }

        /// <summary>
        /// Bound to the selection index of the recipient list. DeleteRecipient reads it and then
        /// moves it.
        /// </summary>
        public int SelectedRecipient
        {
            get { return _selectedRecipient; }
            set { _selectedRecipient = value; RaisePropertyChanged("SelectedRecipient"); }
        }

        public DataTable Contacts
        {
            get { return _contacts; }
            set { _contacts = value; RaisePropertyChanged(() => Contacts); }
        }

        public ObservableCollection<SMSOutlookEntity> SMSOutlookEntities
        {
            get { return _smsOutlookEntities; }
            set { _smsOutlookEntities = value; RaisePropertyChanged(() => SMSOutlookEntities); }
        }

        /// <summary>
        /// Bound to the select-all checkbox. OnSelectAllClick reads it after the view has toggled
        /// it, and OnCheckClick sets it to show whether every contact is checked.
        /// </summary>
        public bool IsSelectAll
        {
            get { return _isSelectAll; }
            set { _isSelectAll = value; RaisePropertyChanged("IsSelectAll"); }
        }

        #endregion

        #region Command

        public RelayCommand OpenMessageCommand { get; set; }
        public RelayCommand SaveMessageCommand { get; set; }
        public RelayCommand ReadFromExcelCommand { get; set; }
        public RelayCommand AddRecipientCommand { get; set; }
        public RelayCommand ClearRecipientCommand { get; set; }
        public RelayCommand DeleteRecipientCommand { get; set; }
        public RelayCommand ExcelCancelCommand { get; set; }
        public RelayCommand<object> ExcelOKCommand { get; set; }
        public RelayCommand<object> GridCellSelectionCommand { get; set; }
        public RelayCommand HomeCommand { get; set; }
        public RelayCommand OpenSMSOutlookCommand { get; set; }
        public RelayCommand CloseSMSOutlookCommand { get; set; }
        public RelayCommand PickOutlookMessageCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }
        public RelayCommand OnSelectAllCheckClickCommand { get; set; }
        public RelayCommand SendNowBulkSMSCommand { get; set; }

        #endregion

        #region Constructor
       
         /// <summary>
         /// The collections are created before the defaults are set, so bound lists are never null.
         /// CellNumber starts at SystemVariables.PL_SMSTelCode, the same value AddRecipientToList
         /// puts back after each add.
         /// </summary>
         public SendBulkSMSViewModel()
         {
             SMSMessagesEntities = new ObservableCollection<SMSMessagesEntity>();    
             SMSMessageEntity = new SMSMessagesEntity();
             SMSOutlookEntities = new ObservableCollection<SMSOutlookEntity>();
             _smsMessagesdb = new CommonAccessDB();

            #region Command

             OpenMessageCommand = new RelayCommand(OpenMessageFromFile);
             SaveMessageCommand = new RelayCommand(SaveMessageToFile);
             ReadFromExcelCommand = new RelayCommand(ReadFromExcelFile);
             AddRecipientCommand = new RelayCommand(AddRecipientToList);
             ClearRecipientCommand = new RelayCommand(ClearRecipients);
             DeleteRecipientCommand = new RelayCommand(DeleteRecipient);
             ExcelCancelCommand = new RelayCommand(ExcelCancelClick);
             ExcelOKCommand = new RelayCommand<object>(ExcelOKClick);
             GridCellSelectionCommand = new RelayCommand<object>(GridCellSelection);
             SendNowBulkSMSCommand = new RelayCommand(SendBulkSMSNow);
             OpenSMSOutlookCommand = new RelayCommand(OpenSMSOutlook);
             OnCheckClickCommand = new RelayCommand(OnCheckClick);
             OnSelectAllCheckClickCommand = new RelayCommand(OnSelectAllClick);
             HomeCommand = new RelayCommand(HomeMainWindowClick);
             PickOutlookMessageCommand = new RelayCommand(PickOutlookContact);
             CloseSMSOutlookCommand = new RelayCommand(CloseSMSOutlook);
        

             #endregion


             #region Setting Default Views

             Message = string.Empty;
             ImportColumn = "0";
             ExcelOKIsEnabled = false;
             IsValidOutlookMessage = false;
             IsSelectAll = false;

             // The earlier Message = string.Empty has already set this to "160" through the
             // setter. CreditsRequired "0" matches the empty recipient list.
             CharsRemaining = "160";
             CreditsRequired = "0";
             // -1 starts the list with no selection.
             SelectedRecipient = -1;
             Recipients = new ObservableCollection<string>();

             CellNumber = SystemVariables.PL_SMSTelCode;
             #endregion

         }
        
        #endregion

        #region Methods

        /// <summary>
        /// Reading a file replaces the whole message, so existing text is first confirmed with an
        /// OK/Cancel prompt. Cancel leaves Message unchanged, and an empty message goes straight to
        /// the file dialog.
        /// </summary>
        public void OpenMessageFromFile()
        {
            if (Message.Length > 0)
            {
                MessageBoxResult result = System.Windows.MessageBox.Show(ExceptionMessage.OpenTextFileAlert, SystemVariables.ApplicationProductName, MessageBoxButton.OKCancel, MessageBoxImage.Exclamation);
                if (result == MessageBoxResult.OK)
                {
                    ReadingtextFromFile();

                }
            }
            else ReadingtextFromFile();
        }

        /// <summary>
        /// Shows a .txt open dialog that starts on the desktop and puts the whole file into
        /// Message. Read errors and dialog errors are shown through ErrorDialog and are not
        /// rethrown to the caller.
        /// </summary>
        public void ReadingtextFromFile()
        {
            Stream myStream = null;
            OpenFileDialog openFileDialog = new OpenFileDialog();

            openFileDialog.Title = ExceptionMessage.TextFileOpen;
            openFileDialog.Filter = @"TXT files|*.txt";
            openFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);

            try
            {
                if (openFileDialog.ShowDialog() == DialogResult.OK)
                {
                    try
                    {
                        if ((myStream = openFileDialog.OpenFile()) != null)
                        {
                            using (myStream = openFileDialog.OpenFile())
                            {
                                StreamReader sr = new StreamReader(myStream);

                                Message = sr.ReadToEnd();
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex,false);
                    }

                    finally
                    {
                        if (myStream != null)
                            myStream.Close();
                    }
                    // Keeps the first 160 characters. For example, a 200-character file leaves 160
                    // characters and CharsRemaining becomes "0". This check runs after the read
                    // attempt, even if that read failed.
                    if (Message.Length > 160)
                        Message = Message.Substring(0, 160);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        /// <summary>
        /// An empty message shows an alert instead of opening the save dialog.
        /// </summary>
        public void SaveMessageToFile()
        {
            if (Message.Length == 0)
            {
                System.Windows.MessageBox.Show(ExceptionMessage.NoMessageAlert, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            else SavingMessageToFile();
        }

        /// <summary>
        /// The inner try reports write errors and the outer try reports dialog errors. Both go to
        /// ErrorDialog and nothing is thrown to the caller.
        /// </summary>
        public void SavingMessageToFile()
        {
            try
            {
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                saveFileDialog.Title = ExceptionMessage.SelectNameForTextFile;
                saveFileDialog.DefaultExt = "txt";
                saveFileDialog.Filter = "Text files (*.txt)|*.txt";
                saveFileDialog.FilterIndex = 2;
                

                if (saveFileDialog.ShowDialog() == DialogResult.OK)
                {
                    System.IO.StreamWriter stDummy = null;
                    try
                    {
                        // File.CreateText creates the file or overwrites an existing one. Flush
                        // pushes the text out, and the finally block closes the writer even after
                        // a failed write.
                        stDummy = System.IO.File.CreateText(saveFileDialog.FileName);
                        stDummy.Write(Message);
                        stDummy.Flush();
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex,false);
                    }
                    finally
                    {
                        if (stDummy != null)
                            stDummy.Close();
                    }

                   
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        /// <summary>
        /// For example, a 45-character message gives "115". The value is not clamped at zero.
        /// </summary>
        public void CheckCharacterRemaining()
        {
            CharsRemaining = (160 - Message.Length).ToString();
        }

        /// <summary>
        /// Resets the column choice and disables OK before each import, so a column picked from an
        /// earlier sheet does not carry over. A cancelled file dialog gives a table with no
        /// columns, so no window opens. Any exception during the copy or while raising
        /// eventOpenExcelForm ends in the same import message, without the exception detail.
        /// </summary>
        public void ReadFromExcelFile()
        {
            ImportColumn = "0";
            ExcelOKIsEnabled = false;

           
            try
            {
               DataTable table = ConvertExcelInDataTable();
                            
                if (table!=null && table.Columns.Count>0)
                {
                    DataTable dt = new DataTable();

                    // Names each column by its zero-based position. A three-column sheet gives
                    // "0", "1" and "2", which become the grid headers the user clicks.
                    for (int i = 0; i < table.Columns.Count; i++) dt.Columns.Add(i.ToString(), typeof(string));
                   

                    foreach (DataRow row in table.Rows)//loop for each row 
                    {
                        DataRow dr = dt.NewRow();
                        for (int i = 0; i < table.Columns.Count; ++i)//loop for each column 
                        {
                            dr[i] = row[i];
                        }
                        dt.Rows.Add(dr);
                    }
                    
                    Contacts = dt;

                    eventOpenExcelForm();               
                }
                                
            }
            catch (Exception)
            {
                System.Windows.MessageBox.Show(ExceptionMessage.ExcelImportValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
           
        }

        /// <summary>
        /// Adds the typed text exactly as it stands, with no stripping and no length check, and
        /// recounts the credits. It then resets the input to the telephone-code prefix. Blank input
        /// shows an invalid-number alert instead.
        /// </summary>
        public void AddRecipientToList()
        {
            if (IsValid)
            {
                Recipients.Add(CellNumber);
                CellNumber = string.Empty;
                CheckCreditsRequired();
                CellNumber = SystemVariables.PL_SMSTelCode;
            }
            else System.Windows.MessageBox.Show(ExceptionMessage.InvalidNumber, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);        
        }

        /// <summary>
        /// One credit per recipient, whatever the message length. For example, three numbers give
        /// "3". Duplicate numbers are counted again.
        /// </summary>
        public void CheckCreditsRequired()
        {
            CreditsRequired = Recipients.Count().ToString();
        }

        /// <summary>
        /// Sets the same value that CheckCreditsRequired would give for an empty list.
        /// </summary>
        public void ClearRecipients()
        {
            Recipients.Clear();
            CreditsRequired = "0";
        }

        /// <summary>
        /// Keeps a nearby row selected after a delete. With 4 items, deleting index 1 leaves 3
        /// items and index 1 stays selected, now showing the next number. Deleting index 3 selects
        /// index 2. Deleting the only item sets -1. SelectedRecipient must be inside the list, or
        /// RemoveAt throws.
        /// </summary>
        public void DeleteRecipient()
        {
            int position = SelectedRecipient;
            if (Recipients.Count() > 0 && position >= 0)
            {
                Recipients.RemoveAt(position);
                CheckCreditsRequired();

                if (position < Recipients.Count())
                {
                    SelectedRecipient = position;
                }
                else if (position == Recipients.Count())
                {
                    SelectedRecipient = position - 1;
                }
                else SelectedRecipient= 0;
            }
        }        

        /// <summary>
        /// Closes the import window without adding recipients. Contacts keeps the imported sheet
        /// until the next import replaces it.
        /// </summary>
        public void ExcelCancelClick()
        {
            eventCloseExcelForm();
        }

        /// <summary>
        /// Reads the chosen column from every row. ImportColumn "2" reads the column named "1".
        /// Field&lt;string&gt; works because all columns of Contacts are typed string. Each value
        /// is passed through StripCharsFromNumber and kept only if the result is exactly 10
        /// characters; other values are dropped without a message. An exception in any row stops
        /// the loop: numbers already added stay, credits are not recounted, and the window stays
        /// open.
        /// </summary>
        public void ExcelOKClick(object obj)
        {
            try
            {
                foreach (var item in Contacts.Rows)
                {
                    string number = (item as DataRow).Field<string>((Convert.ToInt32(ImportColumn) - 1));
                    number = CommonFunctions.StripCharsFromNumber(number);
                    if (number.Length == 10)
                    {
                        Recipients.Add(number);
                    }
                }

                CheckCreditsRequired();

                eventCloseExcelForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);                
            }

        }


        /// <summary>
        /// Expects obj to be a DevExpress ColumnBase whose chooser caption is the zero-based name
        /// given in ReadFromExcelFile. A caption of "0" gives ImportColumn "1". Those names are
        /// never negative, so any column click on Contacts enables OK.
        /// </summary>
        public void GridCellSelection(object obj)
        {
            string val = (((ColumnBase)obj).ActualColumnChooserHeaderCaption).ToString();

            ImportColumn = Convert.ToString(Convert.ToInt32(val) + 1);

            if (Convert.ToInt32(ImportColumn) > 0) ExcelOKIsEnabled = true;
        }

        #region Add Excel Data Into Grid

        /// <summary>
        /// Lets the user pick an Excel file and loads it through
        /// CommonFunctions.ExportExcelToDataTable. A sheet with no columns or no rows raises
        /// ImportArgumentException, which is shown here, and the same table is still returned. A
        /// cancelled dialog returns a new empty table, which ReadFromExcelFile treats as nothing to
        /// import.
        /// </summary>
        public DataTable ConvertExcelInDataTable()
        {
            Microsoft.Win32.OpenFileDialog browseFileDialog = new Microsoft.Win32.OpenFileDialog();
            {
                browseFileDialog.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm";
                browseFileDialog.Title = SystemVariables.BrowsExcelHeading2;
            }

            DataTable excelTable = new DataTable();

            if(browseFileDialog.ShowDialog()==true)
            {
                string excelDataFileName = browseFileDialog.FileName;
                try
                {
                    excelTable = CommonFunctions.ExportExcelToDataTable(excelDataFileName, true);
                    if (excelTable.Columns.Count == 0 || excelTable.Rows.Count == 0)
                    {
                        throw new ImportArgumentException(ExceptionMessage.BlankExcelMessage);
                    }
                    else return excelTable;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex,false); 
                }
                finally
                {
                    excelTable.Dispose();
                }
                return excelTable;
            }else return excelTable;
        }

        #endregion


        /// <summary>
        /// Reads a whole named sheet through OLE DB. HDR=NO treats the first row as data, and
        /// IMEX=1 asks the driver to read mixed-type columns as text. Single quotes in the file
        /// name and closing brackets in the sheet name are doubled, so they cannot end the quoted
        /// value or the bracketed identifier. Fill opens and closes the connection itself.
        /// </summary>
        private DataTable MakeDataTableFromExcel(string fileName, string sheetName)
        {
            OleDbConnection cnn = new OleDbConnection("Provider=Microsoft.ACE.OLEDB.4.0; data source='" + (fileName ?? string.Empty).Replace("'", "''") + "';Extended Properties=\"Excel 4.0;HDR=NO;IMEX=1\" ");
            DataTable dtRet = new DataTable();
            OleDbDataAdapter adpt = new OleDbDataAdapter("select * from [" + (sheetName ?? string.Empty).Replace("]", "]]") + "]", cnn);
            adpt.Fill(dtRet);

            return dtRet;
        }

        /// <summary>
        /// Loads the contacts first. The window opens only when a handler is attached and the load
        /// succeeded.
        /// </summary>
        public void OpenSMSOutlook()
        {
               if (eventOpenSMSBulkOutlook != null && GetOutlookMessage())
               {
                   eventOpenSMSBulkOutlook();
               }
        }

        /// <summary>
        /// Starts Outlook through COM and reads the default Contacts folder. Only contacts with a
        /// non-empty mobile number are kept. A new collection replaces the old one, so the grid
        /// rebinds. The select-all and pick flags are reset first, because nothing in the new list
        /// is checked yet.
        /// </summary>
        private bool GetOutlookMessage()
        {
            try
            {
                IsSelectAll = false;
                IsValidOutlookMessage = false;

                Outlook.Application outLookApp = new Outlook.Application();

                Outlook.NameSpace nameSpace = outLookApp.GetNamespace("MAPI");
                Outlook.MAPIFolder Folder = nameSpace.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts);
                Outlook.Items folderItems = Folder.Items;
                SMSOutlookEntities = new ObservableCollection<SMSOutlookEntity>();

                try
                {
                    foreach (Outlook.ContactItem item in folderItems)
                    {
                        if (!string.IsNullOrEmpty(item.MobileTelephoneNumber))
                        {
                            SMSOutlookEntity entity = new SMSOutlookEntity();
                            entity.Name = item.FullName;
                            entity.Company = item.CompanyName;
                            entity.CellNumber = item.MobileTelephoneNumber;

                            SMSOutlookEntities.Add(entity);
                        }
                    }
                    return true;
                }
                finally
                {
                    folderItems = null;
                }

            }
            catch (Exception exx)
            {
               // Any COM or Outlook failure is shown with the exception text formatted into the
               // message. Returning false keeps the contacts window closed.
               System.Windows.MessageBox.Show(String.Format(ExceptionMessage.OutlookConnectionError, exx), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
               return false;
            }
        }

        /// <summary>
        /// Takes a snapshot of the checked contacts. Each number is stripped, the stripped value is
        /// written back onto the entity, and it is added only if it is exactly 10 characters. For
        /// example, with 5 checked contacts of which 2 strip to another length, 3 are added and
        /// credits rise by 3. The loaded list is then emptied and the window closed.
        /// </summary>
        public void PickOutlookContact()
        {
            var s = SMSOutlookEntities.Where(c => c.IsSelected == true).ToList();
            foreach (SMSOutlookEntity entity in s)
            {
               entity.CellNumber = Palladium.Common.Helpers.CommonFunctions.StripCharsFromNumber(entity.CellNumber);

               if (!string.IsNullOrWhiteSpace(entity.CellNumber) && entity.CellNumber.Length ==10 )
               {
                   Recipients.Add(entity.CellNumber);
               }
            }
            CheckCreditsRequired();
            SMSOutlookEntities.Clear();
            eventCloseSMSBulkOutlook.Invoke();
        }

        /// <summary>
        /// Closes the window without adding anyone. Clearing the list means the next open reloads
        /// contacts from Outlook.
        /// </summary>
        public void CloseSMSOutlook()
        {
            eventCloseSMSBulkOutlook.Invoke();
            SMSOutlookEntities.Clear();
        }

        /// <summary>
        /// Runs after each contact checkbox. If any contact is unchecked, select-all turns off and
        /// picking is enabled only while at least one contact is checked. If every contact is
        /// checked, both flags turn on. An empty list has no unchecked contacts, so it also takes
        /// that branch.
        /// </summary>
        public void OnCheckClick()
        {
            if (SMSOutlookEntities.Where(x => x.IsSelected == false).Any() == true)
            {
                IsSelectAll = false;
                if (SMSOutlookEntities.Where(x => x.IsSelected == true).Any() == true)
                    IsValidOutlookMessage = true;
                else IsValidOutlookMessage = false;
            }
            else
            {
                IsSelectAll = true;
                IsValidOutlookMessage = true;
            }
        }

        /// <summary>
        /// IsSelectAll already holds the checkbox's new state, so this copies that state onto every
        /// contact. ToList is needed because ForEach is a List&lt;T&gt; method.
        /// </summary>
        public void OnSelectAllClick()
        {
            if (IsSelectAll == true)
            {
                SMSOutlookEntities.Where(c => c.IsSelected == false).ToList().ForEach(cc => cc.IsSelected = true);
                IsValidOutlookMessage = true;
            }
            else
            {
                SMSOutlookEntities.Where(c => c.IsSelected == true).ToList().ForEach(c => c.IsSelected = false);
                IsValidOutlookMessage = false;
            }
        }

        /// <summary>
        /// Checks for at least one recipient and a message with some non-whitespace text before
        /// sending. Being async void, it has no caller to pass errors to, so exceptions from
        /// SendSMS are caught and shown here.
        /// </summary>
        public async void SendBulkSMSNow()
        {
            if (Recipients.Count == 0)
            {
                System.Windows.MessageBox.Show(ExceptionMessage.EnterCellNoToSend, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
            else if (string.IsNullOrEmpty(Message) || string.IsNullOrWhiteSpace(Message))
            {
                System.Windows.MessageBox.Show(ExceptionMessage.EnterMsgNoToSend, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
            else
            {
                try
                {
                    await SendSMS();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }

        #region SMS Gateway


        /// <summary>
        /// this function sends sms to the provider
        /// </summary>
        internal async Task SendSMS()
        {
            try
            {

                #region Infobip

                // A missing control record or DisableSMS stops the send. Both exceptions are
                // caught by this method's own catch and shown, so SendBulkSMSNow does not receive
                // them.
                SMSControlEntity controlEntity = await _smsMessagesdb.GetSMSControlData();

                if (controlEntity == null)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SMSNotSetupMessage);
                }

                if (controlEntity.DisableSMS)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.SMSDisabled);
                }

                DataSet ds = new DataSet();
                DataTable dt = new DataTable();
                DataColumn dc1 = new DataColumn("Num", typeof(string));
                DataColumn dc2 = new DataColumn("Msg", typeof(string));
                DataColumn dc3 = new DataColumn("ID", typeof(string));

                dt.Columns.Add(dc1);
                dt.Columns.Add(dc2);
                dt.Columns.Add(dc3);
                ds.Tables.Add(dt);

                string cellNo = string.Empty;

                #region Loop Cell Numbers

                // Joins the recipients with commas, so numbers n1 and n2 become "n1,n2". This
                // string is split back into an array for the gateway call, so a comma inside a
                // number would split that entry.
                for (int i = 0; i < Recipients.Count; i++)
                {
                    if (!String.IsNullOrEmpty(cellNo)) cellNo += ",";

                    cellNo += Recipients.ElementAt(i).ToString();

                    DataRow dr1 = ds.Tables[0].Rows.Add();
                    dr1[0] = Recipients.ElementAt(i);
                    dr1[1] = Message;
                    dr1[2] = string.Empty;
                }
               
                #endregion


                #region Sending Messages

                // The gateway is called only when Provider equals this exact, case-sensitive
                // string.
                if (controlEntity.Provider == "Infobip")
                {
                    Infobip.PalladSMS2012 sms = new Infobip.PalladSMS2012();
                    string result = string.Empty;

                    try
                    {
                        // Passes the stored user, password and sender, the message, and the number
                        // array, and gets back a reply string that is checked below.
                        result = sms.BulkSMS(controlEntity.SMSUser, controlEntity.SMSPwd, controlEntity.Sender, Message, cellNo.Split(','));
                    }
                    catch (Exception ex)
                    {
                        // An error whose text names the gateway library's request exception
                        // becomes the invalid-cell-format message. Any other error keeps its own
                        // text. Either one is caught by the outer catch and shown.
                        if (ex.Message.Contains("OneApi.Exceptions.RequestException"))
                        {
                            throw new SMSGatewayException(ExceptionMessage.InvalidCellFormat);
                        }
                        else
                        {
                            throw new SMSGatewayException(ex.Message);
                        }
                    }

                    // Treats the send as successful when the reply is numeric, by Visual Basic's
                    // IsNumeric, or equals ExceptionMessage.MessagesSent. Any other reply text
                    // becomes the error that is shown.
                    if (Microsoft.VisualBasic.Information.IsNumeric(result) || result == ExceptionMessage.MessagesSent)
                        System.Windows.MessageBox.Show(ExceptionMessage.SentSuccess, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    else
                        throw new SMSGatewayException(result);
                }
                #endregion

                #endregion

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        #endregion

        /// <summary>
        /// Raises eventMainFormFocus without a null check, so a handler must be attached.
        /// </summary>
        public void HomeMainWindowClick()
        {
            eventMainFormFocus();
        }

        #endregion
    }
}
