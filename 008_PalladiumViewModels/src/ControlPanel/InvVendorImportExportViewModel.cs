/*
 * Backs a screen that loads vendor item rows from an Excel sheet, checks that its first ten column
 * headers match a fixed field list, shows the rows, and imports them one by one inside a single
 * database transaction. Loading and importing share the _isLoading flag, so only one of them runs
 * at a time. The progress window and the field-mapping form are driven through events that the
 * view subscribes to. When a vendor name is set and the sheet's first header matches neither
 * naming scheme, the mapping form is opened through CheckIsMappingExists and
 * InitializeMappingPage. Saving a mapping sets _isOK, which lets the mapping check run again.
 */
using Palladium.Entities;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Common.Shared;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using System.Windows.Forms;
using System.Reflection;
using System.Data;
using System.Transactions;
using System.Threading.Tasks;

namespace Palladium.ViewModels.ControlPanel
{
    public class InvVendorImportExportViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised by OpenFieldMappingForm after the mapping rows have been started, so the view can
        /// show the mapping form.
        /// </summary>
        public delegate void dlgtOpenFieldMapping();
        public event dlgtOpenFieldMapping eventOpenFieldMapping;

        /// <summary>
        /// Raised by CloseFieldMappingForm; _isOK is reset only when a handler is attached.
        /// </summary>
        public delegate void dlgtCloseFieldMapping();
        public event dlgtCloseFieldMapping eventCloseFieldMapping;

        /// <summary>
        /// Receives formatted progress text during loading and import, and an empty string when
        /// progress should be cleared.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Raised once before the per-row progress updates start, in both BindInvVendor and
        /// ImportFile.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;


        #region String 
        bool _isVisible;
        /// <summary>
        /// Set to true after a mapping is saved and reset by CloseFieldMappingForm; UpdateBinding
        /// and CheckIsMappingExists read it after the form is opened.
        /// </summary>
        bool _isOK;
        bool _isValidSave;
        /// <summary>
        /// Set in InitializeMappingPage when a saved mapping was found, and passed to
        /// AddUpdateMapping in the data layer.
        /// </summary>
        bool isMappingExists;

        string _vendName;
        string _currencyCode;

        /// <summary>
        /// Expected headers, in the order the sheet's first ten columns must follow; entry i
        /// matches entry i of _arrayFieldsOld.
        /// </summary>
        private string[] _arrayFields = { "Part Number", "Vendor Name", "Item Code", "Item Description", "Warranty Days", "Price", "Local Price", "Discount Percentage", "Landed Cost Factor", "Preferred" };
        /// <summary>
        /// Older header names: a column carrying one of these is renamed to the entry at the same
        /// index in _arrayFields before it is checked.
        /// </summary>
        private string[] _arrayFieldsOld = { "strPartNumber", "strVendName", "strItemCode", "strItemDesc", "intWarrantyDays", "decPrice", "decLocalPrice", "decDiscPerc", "decLandedCostFactor", "bitPreferred" };

        #endregion

        #region DB Class
        Palladium.DataAccess.Repository.ControlPanel.InvVendorImportExportDB _invVendorImportExportDB;
        #endregion

        #region Observable Collection
        ObservableCollection<Palladium.Entities.InvVendorEntity> _invVendorEntities;
        ObservableCollection<Palladium.Entities.VendorMappingEntity> _vendorMappingList;
        #endregion

        #region List
        /// <summary>
        /// Rows converted from the last loaded sheet; the screen shows a new collection built from
        /// this list.
        /// </summary>
        List<Palladium.Entities.InvVendorEntity> _lstExcelData;
        #endregion

        #region Entities
        Palladium.Entities.InvVendorEntity _selectedInvVendorEntity;
        Palladium.Entities.InvVendorMappingEntity _invVendorMappingEntity = null;
        Palladium.Entities.VendorEntity _vendorEntity = null;
        /// <summary>
        /// Property names of InvVendorMappingEntity read through reflection; each name except the
        /// first becomes the label of one mapping row.
        /// </summary>
        private string[] _vendorMappingEntityProperties;
        #endregion

        #region Commands
        public RelayCommand GetInvVendorCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand UpdateMappingCommand { get; set; }

        public RelayCommand AddUpdateCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        // Boolean
        bool _isVisibleInvVendorEntities;
        /// <summary>
        /// Shared by BindInvVendor and ImportFile: a call that finds it set returns at once, and
        /// only the call that set it clears it in its finally block.
        /// </summary>
        bool _isLoading;
        /// <summary>
        /// Set when BindInvVendor is turned away because a load is running, so the turned-away call
        /// does not clear the progress text that the running load still shows.
        /// </summary>
        bool _isReturn;
        #endregion

        #region Constructors

        /// <summary>
        /// Both arguments may be empty. The currency code is passed to every import call, and the
        /// vendor name filters both the row query and the mapping lookup.
        /// </summary>
        public InvVendorImportExportViewModel(string currencyCode = "", string vendName = "")
        {
            _currencyCode = currencyCode;
            this.VendName = vendName;
            _invVendorImportExportDB = new Palladium.DataAccess.Repository.ControlPanel.InvVendorImportExportDB();
            GetInvVendorCommand = new RelayCommand(BindInvVendor);
            LoadFileCommand = new RelayCommand(LoadFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            ImportFileCommand = new RelayCommand(ImportFile);
            UpdateMappingCommand = new RelayCommand(UpdateBinding);
            AddUpdateCommand = new RelayCommand(AddUpdateMapping);
            CloseAddFormCommand = new RelayCommand(CloseFieldMappingForm);
            // Starts hidden; LoadFile shows it only for a sheet whose first header matches neither
            // naming scheme.
            ShowUpdateMapping = false;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Each get returns a new list copied from _arrayFields, so changes to it do not reach the
        /// field array; the setter ignores any value.
        /// </summary>
        public List<string> ArrayFields
        {
            get
            {
                return _arrayFields.ToList();
            }
            set { }
        }

        public ObservableCollection<Palladium.Entities.VendorMappingEntity> VendorMappingList
        {
            get { return _vendorMappingList; }
            set
            {
                _vendorMappingList = value;
                RaisePropertyChanged(() => VendorMappingList);
            }
        }
        public ObservableCollection<Palladium.Entities.InvVendorEntity> InvVendorEntities
        {
            get { return _invVendorEntities; }
            set
            {
                _invVendorEntities = value;
                RaisePropertyChanged(() => InvVendorEntities);
            }
        }

        public Palladium.Entities.InvVendorEntity SelectedInvVendorEntity
        {
            get { return _selectedInvVendorEntity; }
            set
            {
                _selectedInvVendorEntity = value;
                RaisePropertyChanged(() => SelectedInvVendorEntity);
            }
        }


        public Palladium.Entities.VendorEntity VendorEntity
        {
            get { return _vendorEntity; }
            set
            {
                _vendorEntity = value;
                RaisePropertyChanged(() => VendorEntity);
            }
        }

        public bool ShowUpdateMapping
        {
            get { return _isVisible; }
            set
            {
                _isVisible = value;
                RaisePropertyChanged(() => ShowUpdateMapping);
            }
        }
        public string VendName
        {
            get { return _vendName; }
            set
            {
                _vendName = value;
                RaisePropertyChanged(() => VendName);
            }
        }
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }
        public bool IsVisibleInvVendorEntities
        {
            get { return _isVisibleInvVendorEntities; }
            set
            {
                _isVisibleInvVendorEntities = value;
                RaisePropertyChanged(() => IsVisibleInvVendorEntities);
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Load Inv vendor
        /// </summary>
        public async void BindInvVendor()
        {
            // Lets the finally block tell whether this call took the loading flag, or returned
            // early and must leave the flag alone.
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                IsVisibleInvVendorEntities = true;

                // The query and the paced progress loop run on a worker thread so the UI stays
                // responsive; the await returns here when both are done.
                await Task.Run(async () =>
                {
                    // Fetches the vendor's rows before any progress is shown, so the count used in
                    // the status text is final.
                    var result = new ObservableCollection<Palladium.Entities.InvVendorEntity>(await _invVendorImportExportDB.GetInvVendorList(this.VendName));
                    // Check if we're running on the UI thread
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(
                        System.Windows.Threading.DispatcherPriority.Normal, (Action)(() =>
                        {
                            EvenOpenProgressStatus();
                        }));
                    }

                    //GetStatus
                    for (int i = 0; i < result.Count; i++)
                    {
                        // Sleeps one millisecond per row to pace the updates, so a list of 500
                        // rows adds at least half a second.
                        System.Threading.Thread.Sleep(1);
                        // Dispatcher.Invoke blocks until the handler has run, so the captured loop
                        // variable i still holds the current index; i runs from 0 to Count - 1.
                        if (EventUpdateProgressStatus != null)
                        {
                            // Raised on the UI thread because its handlers update the screen.
                            System.Windows.Application.Current.Dispatcher.Invoke(
                            System.Windows.Threading.DispatcherPriority.Background, (Action)(() =>
                            {
                                EventUpdateProgressStatus(string.Format(Common.Shared.SystemVariables.GetStatusStatic, i, result.Count()));
                            }));
                        }
                    }
                    // Publishes the list only after every progress step has been shown.
                    InvVendorEntities = result;
                });
                // Cleared only after a completed load, so the next finally block clears the
                // progress text.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Cleared only by the call that set it, so the early return leaves the running
                // load's flag alone.
                if (ownsLoad)
                    _isLoading = false;
                // Skipped for a call that returned early, so that call leaves the running load's
                // progress text in place.
                if (!_isReturn)
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }
                }
                
            }

        }

        /// <summary>
        /// Reads a sheet, maps old headers to new ones, checks the first ten columns by position,
        /// then converts the rows and shows them. Any failure, including a missing or misplaced
        /// column, is shown in the error dialog and leaves the current rows unchanged.
        /// </summary>
        public void LoadFile()
        {
            try
            {
                DataTable dt = CommonFunctions.GetDataTableFromExcel();
                // A null table means no sheet was read, and nothing changes.
                if (dt != null)
                {
                    if (!string.IsNullOrEmpty(this.VendName))
                    {
                        // A first header that matches neither naming scheme is taken to be a
                        // custom layout, so the mapping button is shown and the mapping check is
                        // started without awaiting it.
                        if ((_arrayFields[0] != dt.Columns[0].ColumnName) && (_arrayFieldsOld[0] != dt.Columns[0].ColumnName))
                        {
                            ShowUpdateMapping = true;
                            CheckIsMappingExists();
                        }
                    }
                    // Counts the columns checked so far and indexes both header arrays.
                    int cnt = 0;
                    foreach (DataColumn dc in dt.Columns)
                    {
                        try
                        {
                            // The lookup is by name, so it renames a column wherever it sits in
                            // the sheet; when no column has the old name, the exception is ignored
                            // and the header is left as it is.
                            dt.Columns[_arrayFieldsOld[cnt]].ColumnName = _arrayFields[cnt];
                        }
                        catch (Exception)
                        {

                        }
                        // The header at this position must now equal the expected one. For
                        // example, a sheet whose second column is "strVendName" passes because
                        // that column was just renamed, but a column named "decPrice" in third
                        // place becomes "Price" and fails against "Item Code".
                        if (string.Compare(_arrayFields[cnt], dc.ToString()) != 0)
                        {

                            // Picks a readable column label for the error message; Local Price,
                            // Landed Cost Factor and any other name go to the default case, which
                            // uses the field name itself.
                            switch (_arrayFields[cnt])
                            {
                                case "Part Number":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, "Inventory Part Number"));
                                case "Vendor Name":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Name"));
                                case "Item Code":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Item Code"));
                                case "Item Description":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Item Description"));
                                case "Warranty Days":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Warranty Days"));
                                case "Price":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Price"));
                                case "Discount Percentage":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Discount Percentage"));
                                case "Preferred":
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, "Preferred " + SystemVariables.PL_NameVendors));
                                default:
                                    throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, _arrayFields[cnt]));
                            }
                        }
                        cnt++;
                        // Only the first ten columns are checked, and any columns after them are
                        // not compared.
                        if (cnt == 10)
                        {
                            break;
                        }
                    }
                    // A sheet with fewer than ten columns is missing the field at position cnt.
                    if (cnt < _arrayFields.Length)
                    {
                        throw new ImportArgumentException(string.Format(Common.Shared.ExceptionMessage.MissingExcelColMessage, _arrayFields[cnt]));
                    }
                    //Step 2: Convert Datatable to List
                    _lstExcelData = CommonFunctions.ConvertTo<Palladium.Entities.InvVendorEntity>(dt, false, false);
                    InvVendorEntities = new ObservableCollection<Palladium.Entities.InvVendorEntity>(_lstExcelData);
                    this.IsVisibleInvVendorEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Imports every row on screen inside one transaction, counts inserts and updates from each
        /// call's reply text, and commits only when no reply reports an error. It uses the same
        /// loading flag as BindInvVendor, so a second click during an import does nothing.
        /// </summary>
        private async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                int itemIndex = 0;
                int insertCount = 0, updateCount = 0;
                string result = string.Empty, importResult = string.Empty;
                // Nothing happens with an empty or missing list, or when the user answers No.
                if (this.InvVendorEntities != null && this.InvVendorEntities.Count > 0)
                {
                    if (MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                    {
                        EvenOpenProgressStatus();
                        await Task.Run(async () =>
                        {
                            // RequiresNew starts a separate transaction even if one is already
                            // open, and async flow lets the scope stay current across the awaits
                            // in the loop. Leaving the using block without calling Complete rolls
                            // back every row written so far.
                            using (TransactionScope transactionScope = new TransactionScope(TransactionScopeOption.RequiresNew, new System.Transactions.TransactionOptions() { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }, TransactionScopeAsyncFlowOption.Enabled))
                            {
                                foreach (var item in InvVendorEntities)
                                {
                                    itemIndex++;
                                    // The last flag is true only for the final row (itemIndex
                                    // equals Count), and false for every row before it.
                                    if (itemIndex == InvVendorEntities.Count)
                                    {
                                        //get final insert and update count
                                        importResult = await _invVendorImportExportDB.ImportInvVendor(item, _currencyCode, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate, true);
                                    }
                                    else
                                    {
                                        importResult = await _invVendorImportExportDB.ImportInvVendor(item, _currencyCode, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate, false);
                                    }
                                    if (EventUpdateProgressStatus != null)
                                    {
                                        // Check if we're running on the UI thread
                                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                                        {
                                            EventUpdateProgressStatus(string.Format(Common.Shared.SystemVariables.ImportStatus, itemIndex, InvVendorEntities.Count));
                                        }
                                        else
                                        {
                                            // Invoke waits for the handler, so itemIndex in the
                                            // text is the row just processed; with 40 rows the
                                            // last update shows 40 of 40.
                                            System.Windows.Application.Current.Dispatcher.Invoke(
                                                System.Windows.Threading.DispatcherPriority.Background, (Action)(() =>
                                                {
                                                    EventUpdateProgressStatus(string.Format(Common.Shared.SystemVariables.ImportStatus, itemIndex, InvVendorEntities.Count));
                                                })
                                            );
                                        }
                                    }
                                    // The first error stops the loop; the 1-based row number is
                                    // appended straight to the reply text, so it ends up at the
                                    // end of the message shown later.
                                    if (importResult.Contains("Error"))
                                    {
                                        importResult += itemIndex;
                                        break;
                                    }
                                    else
                                    {
                                        // A reply whose text after the first ": " is exactly "1"
                                        // counts as an insert, and every other non-error reply
                                        // counts as an update. For example, "Success: 1" is an
                                        // insert and "Success: 2" is an update.
                                        if (!string.IsNullOrEmpty(importResult) && importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                        {
                                            insertCount++;
                                        }
                                        else
                                        {
                                            updateCount++;
                                        }
                                        result = "Success: " + updateCount + ", " + insertCount;
                                    }
                                }

                                // The transaction is committed only when the last reply holds no
                                // error, which is the case only when the loop ran through all
                                // rows.
                                if (!importResult.Contains("Error"))
                                {
                                    transactionScope.Complete();
                                }
                            }
                        });
                        // Strips surrounding double quotes before the reply text is parsed.
                        importResult = importResult.TrimStart('"').TrimEnd('"');
                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }
                            // The error number is the text between the first space and the first
                            // colon. For example, "Error 547: text3" has its space at 5 and colon
                            // at 9, so Substring(6, 3) gives "547" and errormsg is "text3".
                            var errornumber = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            var errormsg = importResult.Substring(importResult.IndexOf(':') + 2);
                            // Two error numbers each get their own message template, and any other
                            // number shows the reply text alone.
                            if (errornumber == 8152)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportError8152, errormsg), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else if (errornumber == 547)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportInvVendError547, errormsg), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else
                            {
                                MessageBox.Show(errormsg, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }
                            // The counts are passed to the template in the order updates, then
                            // inserts.
                            MessageBox.Show(string.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }

                    }
                }

            }
            catch (Exception ex)
            {
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Only the call that set the flag clears it, so an import that returned early
                // leaves a running load's flag alone.
                if (ownsLoad)
                    _isLoading = false;
            }
        }
        /// <summary>
        /// Opens the mapping form, and reloads the saved mapping when _isOK is false afterwards,
        /// meaning no save has been recorded.
        /// </summary>
        public async void UpdateBinding()
        {
            OpenFieldMappingForm();
            if (!_isOK)
            {
                _invVendorMappingEntity = await _invVendorImportExportDB.GetVendorMappingList(this.VendName);
            }
        }
        /// <summary>
        /// Removing a row from the grid also leaves it out of the next import, since ImportFile
        /// reads this same collection.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedInvVendorEntity != null)
            {
                InvVendorEntities.Remove(SelectedInvVendorEntity);
            }
        }

        /// <summary>
        /// InitializeMappingPage is async void and is not awaited, so the form may open before the
        /// mapping rows are filled from the database.
        /// </summary>
        public void OpenFieldMappingForm()
        {
            InitializeMappingPage();
            if (eventOpenFieldMapping != null)
            {
                eventOpenFieldMapping();
            }
        }

        public void CloseFieldMappingForm()
        {
            if (eventCloseFieldMapping != null)
            {
                eventCloseFieldMapping();
                // Runs after the handlers return, so a save must set _isOK again after closing the
                // form.
                _isOK = false;
            }
        }

        /// <summary>
        /// Saving is allowed only when every mapping row has a field selected; an empty list counts
        /// as valid.
        /// </summary>
        public void ValidateButton()
        {
            if (VendorMappingList.Any(i => string.IsNullOrEmpty(i.SelectedField)))
            {
                IsValidSave = false;
            }
            else
            {
                IsValidSave = true;
            }
        }

        /// <summary>
        /// Does nothing when no vendor name is set; otherwise it loads that vendor's record for the
        /// mapping form.
        /// </summary>
        public async void BindVendor()
        {
            try
            {
                if (!string.IsNullOrEmpty(this.VendName))
                {
                    VendorEntity = await _invVendorImportExportDB.GetVendorList(this.VendName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void AddUpdateMapping()
        {
            try
            {
                // The form is closed before _isOK is set, because closing resets the flag to
                // false.
                await _invVendorImportExportDB.AddUpdateMapping(this.VendName, this.VendorMappingList, isMappingExists);
                CloseFieldMappingForm();
                _isOK = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Loads the saved mapping for the vendor; when there is none, it opens the form. If _isOK
        /// is true once the event handlers return, the check runs again and repeats until a mapping
        /// is found or _isOK is false.
        /// </summary>
        public async void CheckIsMappingExists()
        {
            _invVendorMappingEntity = await _invVendorImportExportDB.LoadVendMapping(this.VendName);

            if (_invVendorMappingEntity == null)
            {
                OpenFieldMappingForm();
                if (_isOK)
                {
                    CheckIsMappingExists();
                }
            }
        }

        /// <summary>
        /// Rebuilds the mapping rows from scratch each time and fills in the saved choices.
        /// BindVendor is started without awaiting, so the vendor record may arrive after the rows
        /// are built.
        /// </summary>
        private async void InitializeMappingPage()
        {
            BindVendor();
            _invVendorMappingEntity = await _invVendorImportExportDB.GetVendorMappingList(this.VendName);
            _vendorMappingEntityProperties = typeof(InvVendorMappingEntity)
                        .GetProperties().Select(property => property.Name).ToArray();
            VendorMappingList = new ObservableCollection<Palladium.Entities.VendorMappingEntity>();
            // Starts at 1, so the first property returned by reflection gets no mapping row.
            for (int i = 1; i < _vendorMappingEntityProperties.Length; i++)
            {
                Palladium.Entities.VendorMappingEntity vEntity = new Palladium.Entities.VendorMappingEntity();
                // Every row calls ValidateButton when it changes, which keeps IsValidSave current
                // as fields are picked.
                vEntity.eventPropertyChanged += new VendorMappingEntity.PropertyChangedEventHandler(ValidateButton);
                vEntity.LabelText = _vendorMappingEntityProperties[i];
                vEntity.SelectedField = null;
                VendorMappingList.Add(vEntity);
            }

            // With no saved mapping, every row keeps a null selection and isMappingExists keeps
            // its earlier value.
            if (_invVendorMappingEntity != null)
            {
                foreach (var i in VendorMappingList)
                {
                    var value = _invVendorMappingEntity.GetType().GetProperties().Where(p => p.Name == i.LabelText).FirstOrDefault();
                    if (value != null && value.GetValue(_invVendorMappingEntity) != null)
                    {
                        // A saved value that is not one of the ten expected headers leaves
                        // SelectedField null, so that row still has to be chosen before saving.
                        i.SelectedField = _arrayFields.Where(a => a == value.GetValue(_invVendorMappingEntity).ToString()).FirstOrDefault();
                    }
                }

                isMappingExists = true;
            }

        }
        #endregion

    }
}
