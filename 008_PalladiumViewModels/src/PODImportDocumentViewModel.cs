/*
 * Loads the invoice and delivery-advice rows for a date range with their POD attachments, lets the
 * user attach more files from a folder or a file picker, review them in a viewer and save them.
 * LoadCurrentPODs builds _invoiceDocumentsList, with one parent DocumentEntity per row that holds
 * its attachments in listDocument and their number in documentCount. PODsEntities, which the view
 * binds to, is rebuilt as a new collection from that list after each change. ImportPODs, AddImages
 * and ViewImages edit the parent entries in place, and UpdateClick gathers the attachments of
 * every row with documentCount above zero and saves them. Those methods search only
 * _invoiceDocumentsList, so LoadCurrentPODs must run first. Progress display, the viewer and the
 * report screen are reached only through events the view subscribes to.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Media;
using System.Drawing;
using System.IO;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.DataAccess.Repository.AccountsReceivable;
using System.Windows.Forms;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Microsoft.Win32;
using System.Drawing.Imaging;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Holds the parent rows, their attachment lists and the date range, and raises events so the
    /// view can show progress, the POD viewer and the report preview.
    /// </summary>
    public class PODImportDocumentViewModel : BaseViewModel
    {
        #region Global Variable Declaration
        /// <summary>
        /// Master list of parent rows, one per fetched row, each carrying its attachments in
        /// listDocument. Every method that matches files searches this list, not PODsEntities, and
        /// PODsEntities is rebuilt from it after each change, so both hold the same parent objects.
        /// </summary>
        List<DocumentEntity> _invoiceDocumentsList;
        public string ReportName;
        public bool IsRedo;
        /// <summary>
        /// Reset to zero by LoadCurrentPODs and UpdateClick. UpdateClick adds one for each
        /// attachment whose DocumentID is null or 0, which are the entries built by the import and
        /// add methods, and shows the total as the imported count.
        /// </summary>
        public Int32 CountExistingPODs;
        /// <summary>
        /// Flat list of every attachment copy found by the last LoadCurrentPODs, across all rows.
        /// It is replaced on each load and holds the same copy objects placed in the rows'
        /// listDocument lists.
        /// </summary>
        public List<DocumentEntity> _invoiceDoc1List;

        #endregion

        #region Global Object Declaration

        /// <summary>
        /// Bounds for the two date pickers. The constructor sets all four to the current year's
        /// start and end from Settings.
        /// </summary>
        private DateTime _startDateMinValue;
        private DateTime _startDateMaxValue;
        private DateTime _finishDateMinValue;
        private DateTime _finishDateMaxValue;
        /// <summary>
        /// The range sent to GetInvoicePODsData when loading and to PODImportDocumentSave when
        /// saving.
        /// </summary>
        private DateTime _startDate;
        private DateTime _finishDate;
        ObservableCollection<DocumentEntity> _pODsEntities;
        DocumentEntity _selectedPODsEntity;
        PODImportDocumentDB _pODImportDocumentDB;
        FreehandQuotesDB _freehandQuotesDB;

        public DateTime StartDateMinValue
        {
            get { return _startDateMinValue; }
            set
            {
                _startDateMinValue = value;
                RaisePropertyChanged(() => StartDateMinValue);
            }
        }

        public DateTime StartDateMaxValue
        {
            get { return _startDateMaxValue; }
            set
            {
                _startDateMaxValue = value;
                RaisePropertyChanged(() => StartDateMaxValue);
            }
        }

        public DateTime FinishDateMinValue
        {
            get { return _finishDateMinValue; }
            set
            {
                _finishDateMinValue = value;
                RaisePropertyChanged(() => FinishDateMinValue);
            }
        }

        public DateTime FinishDateMaxValue
        {
            get { return _finishDateMaxValue; }
            set
            {
                _finishDateMaxValue = value;
                RaisePropertyChanged(() => FinishDateMaxValue);
            }
        }

        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime FinishDate
        {
            get { return _finishDate; }
            set
            {
                _finishDate = value;
                RaisePropertyChanged(() => FinishDate);
            }
        }

        /// <summary>
        /// Always replaced with a new collection rather than edited, so the setter raises the
        /// change notification and the grid re-reads the counts and delivery-advice text of every
        /// row.
        /// </summary>
        public ObservableCollection<DocumentEntity> PODsEntities
        {
            get { return _pODsEntities; }
            set
            {
                _pODsEntities = value;
                RaisePropertyChanged(() => PODsEntities);
            }
        }

        /// <summary>
        /// The grid row the user picked. AddImages and ViewImages match rows against its
        /// DocumentNumber and DeliveryAdvice, so a row must be selected before either command runs.
        /// </summary>
        public DocumentEntity SelectedPODsEntity
        {
            get { return _selectedPODsEntity; }
            set
            {
                _selectedPODsEntity = value;
                RaisePropertyChanged(() => SelectedPODsEntity);
            }
        }

        #endregion

        #region Delegates


        /// <summary>
        /// Open Progress Dialog
        /// </summary>
        public delegate void DlgtOpenProgressStatus();

        /// <summary>
        /// Update Progress Dialog
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        /// <summary>
        /// The handler shows the viewer and returns its result. ViewImages replaces a row's
        /// attachments with the viewer's list only when this returns true.
        /// </summary>
        public delegate bool DlgtOpenPODViewerForm(PODViewerViewModel pODViewerViewModel);

        /// <summary>
        /// Passes a fresh report view model for the handler to show.
        /// </summary>
        public delegate void DlgtOpenImportPODReportForm(ImportPODReportViewModel importPODReportViewModel);

        #endregion

        #region Events

        /// <summary>
        /// Update Progress Status
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Open Progress Status event
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Open POD Viewer from
        /// </summary>
        public event DlgtOpenPODViewerForm EventOpenPODViewerForm;

        /// <summary>
        /// Raised by PrintClick only when a handler is attached.
        /// </summary>
        public event DlgtOpenImportPODReportForm EventOpenImportPODReportForm;

        #endregion

        #region Commands

        /// <summary>
        /// Load file paths and data
        /// </summary>
        public RelayCommand ImportPODsCommand { get; set; }

        public RelayCommand LoadCurrentPODsCommand { get; set; }

        public RelayCommand UpdateCommand { get; set; }

        public RelayCommand AddImagesCommand { get; set; }

        public RelayCommand ViewImagesCommand { get; set; }

        public RelayCommand PrintCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Binds each command to its method, creates the empty working lists and the two
        /// data-access objects, and sets the date limits and default range from Settings.
        /// </summary>
        public PODImportDocumentViewModel()
        {
            ImportPODsCommand = new RelayCommand(ImportPODs);
            LoadCurrentPODsCommand = new RelayCommand(LoadCurrentPODs);
            AddImagesCommand = new RelayCommand(AddImages);
            ViewImagesCommand = new RelayCommand(ViewImages);
            UpdateCommand = new RelayCommand(UpdateClick);
            PrintCommand = new RelayCommand(PrintClick);

            // Created here so the Clear and search calls in the other methods never meet a null
            // list.
            _invoiceDocumentsList = new List<DocumentEntity>();
            PODsEntities = new ObservableCollection<DocumentEntity>();
            _pODImportDocumentDB = new PODImportDocumentDB();
            _freehandQuotesDB = new FreehandQuotesDB();

            // Both pickers are limited to the current year as read from Settings.
            this.StartDateMinValue = Settings.mSysVariables.dteCurrentYearBegan;
            this.StartDateMaxValue = Settings.mSysVariables.dteCurrentYearEnds;
            this.FinishDateMinValue = Settings.mSysVariables.dteCurrentYearBegan;
            this.FinishDateMaxValue = Settings.mSysVariables.dteCurrentYearEnds;
            // Default range runs from one month before the session date up to it. AddMonths moves
            // a day that does not exist in the earlier month, such as the 31st, to that month's
            // last day.
            this.StartDate = Settings.mSysVariables.dteSessionDate.AddMonths(-1);
            this.FinishDate = Settings.mSysVariables.dteSessionDate;
        }
        #endregion

        #region Methods

        /// <summary>
        /// This method is used to laod paths of POD files, copy and save awaiting for upload
        /// </summary>
        public void ImportPODs()
        {
            // LoadImageFile1 contains no await, so the whole folder import, its dialogs included,
            // runs on the calling thread before this returns.
            LoadImageFile1();
        }

        /// <summary>
        /// Reloads the grid: fetches the rows for StartDate to FinishDate, searches the stored POD
        /// documents for each row, and builds one parent entry per row. As an async void command,
        /// errors are caught here and shown, not passed to the caller.
        /// </summary>
        public async void LoadCurrentPODs()
        {
            // Starts each load with a zero count so no value from an earlier save carries over.
            CountExistingPODs = 0;
            List<InvoiceDocEntity> invDocsList = new List<InvoiceDocEntity>();
            try
            {
                // Both lists are cleared so a reload replaces the earlier results instead of
                // adding to them.
                if (PODsEntities != null)
                {
                    PODsEntities.Clear();
                    _invoiceDocumentsList.Clear();
                }

                // Raised before the background work starts. It is raised directly, so the view
                // must have subscribed.
                this.EvenOpenProgressStatus();

                // Task.Run with an async lambda returns a task that completes only when the lambda
                // does, so this await covers the whole fetch and build. Exceptions thrown inside
                // come back here and reach the catch below.
                await Task.Run(async () =>
                {
                    // The filter after this fetch keeps, because && binds tighter than ||, rows
                    // whose ID starts with "IN-" or is blank and whose IsNoPODRequired is false,
                    // plus every "DA-" row whatever its flag.
                    invDocsList = new List<InvoiceDocEntity>(await _pODImportDocumentDB.GetInvoicePODsData(this.StartDate, this.FinishDate)).ToList();
                    //Filter Commission INvoices
                    invDocsList = invDocsList.Where(x => (x.InvDocID.StartsWith("IN-") || x.InvDocID == "") && x.IsNoPODRequired == false || x.InvDocID.StartsWith("DA-")).ToList();

                    // New on each load, so it holds only the attachments of this load.
                    _invoiceDoc1List = new List<DocumentEntity>();
                    foreach (var item in invDocsList)
                    {
                        // Search key for the stored documents: Type "POD" and, by default, the
                        // row's invoice ID as DocumentNumber.
                        DocumentEntity frmQuotesDocEntity = new DocumentEntity();
                        frmQuotesDocEntity.DocumentNumber = item.InvDocID;

                        // For a row with a blank invoice ID, the key comes from the delivery
                        // advice instead: the text before its last "(" if it has one, else the
                        // whole text. Example: "DA-100(2)" gives the key "DA-100".
                        if (item.InvDocID.Trim() == "" && !string.IsNullOrEmpty(item.DeliveryAdvice) && item.DeliveryAdvice.Trim() != "")
                        {
                            if (item.DeliveryAdvice.Contains("("))
                            {
                                frmQuotesDocEntity.DocumentNumber = item.DeliveryAdvice.Substring(0, item.DeliveryAdvice.LastIndexOf("("));
                            }
                            else
                            {
                                frmQuotesDocEntity.DocumentNumber = item.DeliveryAdvice;
                            }
                        }
                        frmQuotesDocEntity.Type = "POD";
                        List<DocumentEntity> InvoiceDocList = new List<DocumentEntity>();
                        List<DocumentEntity> foundDocList = new List<DocumentEntity>();
                        // One awaited search per row, run in order, so load time grows with the
                        // number of rows.
                        foundDocList = new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(frmQuotesDocEntity));
                        if (foundDocList.Count > 0)
                        {
                            // Each found document is copied field by field. The copy goes both to
                            // this row's list and to the flat _invoiceDoc1List, so both lists
                            // share the same copy.
                            foreach (DocumentEntity _invoiceDocEntity in foundDocList)
                            {
                                DocumentEntity _DocumentEntity = new DocumentEntity();
                                _DocumentEntity.DocumentID = _invoiceDocEntity.DocumentID;
                                _DocumentEntity.DocumentNumber = _invoiceDocEntity.DocumentNumber;
                                _DocumentEntity.Description = _invoiceDocEntity.Description;
                                _DocumentEntity.FileName = _invoiceDocEntity.FileName;
                                _DocumentEntity.Extension = _invoiceDocEntity.Extension;
                                _DocumentEntity.File = _invoiceDocEntity.File;
                                _DocumentEntity.Modified = _invoiceDocEntity.Modified;
                                _DocumentEntity.Type = _invoiceDocEntity.Type;
                                _DocumentEntity.Size = _invoiceDocEntity.Size;
                                _DocumentEntity.UserName = _invoiceDocEntity.UserName;
                                _DocumentEntity.IsEnc = _invoiceDocEntity.IsEnc;
                                _DocumentEntity.AttachOn = _invoiceDocEntity.AttachOn;
                                InvoiceDocList.Add(_DocumentEntity);
                                _invoiceDoc1List.Add(_DocumentEntity);
                            }

                            // A row that has stored files is enabled only when its delivery-advice
                            // text is blank.
                            bool enableCtrl = true;
                            if (item.DeliveryAdvice.Trim() != "")
                            {
                                enableCtrl = false;
                            }
                            // The parent keeps the raw InvDocID, which may be blank, rather than
                            // the search key built above. AddImages and ViewImages rely on that
                            // blank to match such rows by DeliveryAdvice.
                            DocumentEntity _DocumentEntityParent = new DocumentEntity();
                            _DocumentEntityParent.DocumentNumber = item.InvDocID;
                            _DocumentEntityParent.Description = item.CustName;
                            _DocumentEntityParent.listDocument = InvoiceDocList;
                            _DocumentEntityParent.documentCount = foundDocList.Count();
                            _DocumentEntityParent.DeliveryAdvice = item.DeliveryAdvice;
                            _DocumentEntityParent.IsEnable = enableCtrl;
                            _DocumentEntityParent.CustDesc = item.CustDesc;
                            _DocumentEntityParent.JournalDate = item.JournalDate;
                            _invoiceDocumentsList.Add(_DocumentEntityParent);
                        }

                        else
                        {
                            // A row with no stored files is disabled only when its delivery advice
                            // spans several lines. Single-line or blank text leaves it enabled,
                            // and the else-if branch only sets the same true value again.
                            bool enableCtrlNofiles = true;
                            if (item.DeliveryAdvice.Trim() != "" && item.DeliveryAdvice.Trim().Contains(Environment.NewLine))
                            {
                                enableCtrlNofiles = false;
                            }
                            else if (item.DeliveryAdvice.Trim() != "" && !item.DeliveryAdvice.Trim().Contains(Environment.NewLine))
                            {
                                enableCtrlNofiles = true;
                            }
                            DocumentEntity _DocumentEntityParent = new DocumentEntity();
                            _DocumentEntityParent.DocumentNumber = item.InvDocID;
                            _DocumentEntityParent.Description = item.CustName;
                            // An empty list, not null, so the import methods can add to it without
                            // a null check.
                            _DocumentEntityParent.listDocument = new List<DocumentEntity>();
                            _DocumentEntityParent.documentCount = 0;
                            _DocumentEntityParent.DeliveryAdvice = item.DeliveryAdvice;
                            _DocumentEntityParent.IsEnable = enableCtrlNofiles;
                            _DocumentEntityParent.CustDesc = item.CustDesc;
                            _DocumentEntityParent.JournalDate = item.JournalDate;
                            _invoiceDocumentsList.Add(_DocumentEntityParent);
                        }
                    }

                    // Published once every row is built. The view binds to this new collection,
                    // which holds the same parent objects as _invoiceDocumentsList.
                    this.PODsEntities = new ObservableCollection<DocumentEntity>(_invoiceDocumentsList);

                    // Runs only after all rows are built and sends one message for each index from
                    // 0 to count minus one, using the SystemVariables.LoadingPODDocs format.
                    for (int i = 0; i < invDocsList.Count; i++)
                    {
                        if (this.EventUpdateProgressStatus != null)
                        {
                            this.EventUpdateProgressStatus(String.Format(SystemVariables.LoadingPODDocs, i, invDocsList.Count()));
                        }

                    }

                });

            }
            catch (Exception ae)
            {
                // Any failure in the fetch, search or build ends up here, and the rows already
                // added to the lists stay there.
                ErrorDialog.ShowDialog(ae);
            }
            finally
            {
                // close progress status
                if (this.EventUpdateProgressStatus != null)
                {
                    // In the finally block, the empty message goes out on success and on failure
                    // alike, so the progress display is closed either way.
                    this.EventUpdateProgressStatus("");
                }
            }
        }


        /// <summary>
        /// Saves every attachment of every row that has at least one, along with the current date
        /// range, then reports how many entries were new. Errors are shown in a dialog.
        /// </summary>
        public async void UpdateClick()
        {
            CountExistingPODs = 0;
            try
            {
                // Nothing to save before a collection exists. An empty collection also ends
                // without any message.
                if (this.PODsEntities == null) return;
                // The dates are read before the await, so the save uses the range as it was at the
                // click.
                var startDate = this.StartDate;
                var finishDate = this.FinishDate;

                if (PODsEntities.Count > 0)
                {
                    // documentCount is kept equal to listDocument.Count by the import, add and
                    // view methods, so this picks the rows that hold files.
                    List<DocumentEntity> selectedPODList = PODsEntities.Where(x => x.documentCount > 0).ToList();

                    List<DocumentEntity> InvoiceDocList = new List<DocumentEntity>();

                    foreach (var item in selectedPODList)
                    {
                        if (item.listDocument.Count > 0)
                        {
                            foreach (DocumentEntity _document in item.listDocument)
                            {
                                InvoiceDocList.Add(_document);
                                // New entries carry DocumentID 0 from the import and add methods,
                                // and loaded ones keep their stored ID. Example: a row with two
                                // loaded files and one added file sends three entries and adds one
                                // to the count.
                                if (_document.DocumentID == null || _document.DocumentID == 0)
                                {
                                    CountExistingPODs++;
                                }
                            }

                        }
                    }

                    // Every attachment of the chosen rows is sent, those already stored as well as
                    // new ones.
                    await _pODImportDocumentDB.PODImportDocumentSave(InvoiceDocList, startDate
                                                                                   , finishDate);
                    // Shows the count of entries with no stored ID, not the number of entries
                    // sent.
                    System.Windows.Forms.MessageBox.Show("Imported PODs: " + CountExistingPODs.ToString(), System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);

                }
            }
            catch(Exception ex)
            {
                // Because this method is async void, a save failure is shown in an error dialog
                // instead of being rethrown.
                ErrorDialog.ShowDialog(ex);
            }


        }
        /// <summary>
        /// Accept file paths for pod file images
        /// </summary>
        private async void LoadImageFile1()
        {
            // Imports POD files from a folder the user picks: each file is matched to rows by
            // name, read and added to their attachment lists, and the loaded count is shown. A
            // file already attached with the same name and write time changes which path is taken.
            try
            {
                // Warns when there is no collection at all. An empty collection falls past the
                // next test and the method ends without any message.
                if (this.PODsEntities == null)
                {
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoInvoicesAvailableToImportPODs, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                if (PODsEntities.Count > 0)
                {
                    // WinForms folder picker. Cancelling, or a blank path, ends the method without
                    // a message.
                    FolderBrowserDialog folderDialog = new FolderBrowserDialog();

                    if (folderDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK && !string.IsNullOrEmpty(folderDialog.SelectedPath))
                    {
                        DirectoryInfo dirFolder = new DirectoryInfo(folderDialog.SelectedPath);

                        // Only files directly in the folder, not in subfolders, whose names start
                        // with "IN-" or "DA-" (case-sensitive) and whose extension, in any case,
                        // is .doc, .docx, .pdf, .jpg, .jpeg, .bmp or .png. The Where is deferred,
                        // so each later loop runs the filter again over the same file array.
                        var fileList = dirFolder.GetFiles().Where(x => (x.Name.StartsWith("IN-") || x.Name.StartsWith("DA-")) && (x.Extension.ToLower() == ".doc" || x.Extension.ToLower() == ".docx" || x.Extension.ToLower() == ".pdf" || x.Extension.ToLower() == ".jpg" || x.Extension.ToLower() == ".jpeg" || x.Extension.ToLower() == ".bmp" || x.Extension.ToLower() == ".png"));
                        // Counts one for each file and row pair that gets handled. A file that
                        // matches two rows adds two.
                        int addedPODCount = 0;

                        try
                        {

                            this.EvenOpenProgressStatus();
                            // The nested loops collect the attachments that already hold a folder
                            // file: same file name, ignoring case, and the same last-write time.
                            List<DocumentEntity> existingDocs = new List<DocumentEntity>();
                            string strExists = string.Empty;
                            foreach (var file in fileList)
                            {
                                foreach (DocumentEntity documentEntity in _invoiceDocumentsList)
                                {
                                    if (documentEntity != null && documentEntity.listDocument != null)
                                    {
                                        foreach (DocumentEntity doc in documentEntity.listDocument)
                                        {
                                            string fileName = Path.GetFileName(doc.FileName);

                                            if (fileName != null && fileName.ToLower() == file.Name.ToLower())
                                            {
                                                // Both times are compared as default-format strings,
                                                // which stop at whole seconds, so times that differ
                                                // only in milliseconds count as equal. Modified must
                                                // hold a value here.
                                                if (file.LastWriteTime.ToString().Equals(doc.Modified.Value.ToString()))
                                                {
                                                    existingDocs.Add(doc);
                                                    if (!strExists.Contains(doc.FileName))
                                                        strExists = strExists + Path.GetFileName(doc.FileName) + ", ";
                                                }
                                            }
                                        }
                                    }
                                }
                            }

                            if (strExists.Length > 0)
                                strExists = strExists.Substring(0, strExists.Length - 2);

                            // When at least one folder file is already attached unchanged, each
                            // match is checked against existing entries before adding. Otherwise,
                            // in the else branch, every match is added.
                            if (existingDocs.Count > 0)
                            {
                                foreach (var file in fileList)
                                {
                                    // A row matches when the file's stem (the text before the
                                    // first ".") contains its non-blank DocumentNumber, ignoring
                                    // case, or when its non-blank DeliveryAdvice contains the
                                    // stem. For the second test, if the last "-" in the file name
                                    // sits past index 5, only the stem up to that "-" is used.
                                    // Example: "DA-1234-2.pdf" has its last "-" at index 7, so
                                    // "da-1234" is searched, and it matches a row whose advice is
                                    // "DA-1234(1)".
                                    if (_invoiceDocumentsList.Count(x => (
                                                                             (file.Name.Split('.').FirstOrDefault().ToLower().Contains(x.DocumentNumber.ToLower())
                                                                              &&
                                                                              x.DocumentNumber != "")

                                                                             || (
                                                                                 (file.Name.LastIndexOf("-") > 2 && file.Name.LastIndexOf("-") > 5 ? x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().Substring(0, file.Name.LastIndexOf("-")).ToLower()) : (x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().ToLower())))
                                                                                 && x.DeliveryAdvice != "")

                                                                          )) > 0
                                                                    )
                                    {
                                        // Uses the same test as the count above, now to visit each
                                        // matching row. Because matching is by substring, one file
                                        // can reach several rows.
                                        foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => (
                                                                                                                     (file.Name.Split('.').FirstOrDefault().ToLower().Contains(x.DocumentNumber.ToLower())
                                                                                                                      &&
                                                                                                                      x.DocumentNumber != "")

                                                                                                                     || (
                                                                                                                         (file.Name.LastIndexOf("-") > 2 && file.Name.LastIndexOf("-") > 5 ? x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().Substring(0, file.Name.LastIndexOf("-")).ToLower()) : (x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().ToLower())))
                                                                                                                         && x.DeliveryAdvice != "")

                                                                                                                 )))
                                        {

                                            // Rows built by LoadCurrentPODs always have a list.
                                            // This guard covers any parent entry without one.
                                            if (documentEntity.listDocument == null)
                                            {
                                                documentEntity.listDocument = new List<DocumentEntity>();
                                            }

                                            // The file is read again for each row it matches.
                                            byte[] docFile = File.ReadAllBytes(file.FullName);

                                            // List.Contains uses DocumentEntity's equality, so
                                            // this asks whether this row holds any of the
                                            // unchanged entries found in the scan. If none, the
                                            // file is added as a new entry.
                                            if (!existingDocs.Any(x => documentEntity.listDocument.Contains(x)))
                                            {
                                                DocumentEntity listDocumentEntity = new DocumentEntity();
                                                listDocumentEntity.DocumentID = 0;

                                                // The stem ends at the first ".", so "DA-1234-2.pdf"
                                                // gives "DA-1234-2".
                                                string myString = file.Name.Split('.').FirstOrDefault();
                                                // get the first string - this way because myString can contain more than 1 '-' 

                                                if (documentEntity.DeliveryAdvice != "")
                                                {
                                                    // With delivery advice present, the new entry's
                                                    // number is the stem cut before its last "-" when
                                                    // that "-" is past index 5 and the advice contains
                                                    // the cut text, or the whole stem when the "-" is at
                                                    // index 5 or earlier. Otherwise it is the advice
                                                    // text before its last "(". Example: stem
                                                    // "DA-1234-2" with advice "DA-1234(1)" gives
                                                    // "DA-1234".
                                                    if (myString.LastIndexOf("-") > 5 ? documentEntity.DeliveryAdvice.Contains(myString.Substring(0, myString.LastIndexOf("-"))) : true)
                                                    {
                                                        listDocumentEntity.DocumentNumber = myString.LastIndexOf("-") > 5 ? myString.Substring(0, myString.LastIndexOf("-")) : myString;
                                                    }
                                                    else
                                                    {
                                                        listDocumentEntity.DocumentNumber = documentEntity.DeliveryAdvice.Substring(0, documentEntity.DeliveryAdvice.LastIndexOf("("));
                                                    }
                                                }
                                                else
                                                {
                                                    // Rows with no delivery advice give their own number
                                                    // to the file.
                                                    listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                                }
                                                listDocumentEntity.Description = documentEntity.Description;
                                                // FileName keeps the full path. The later scans
                                                // compare only its file-name part.
                                                listDocumentEntity.FileName = file.FullName;
                                                listDocumentEntity.Extension = file.Extension;

                                                // Images with one of these extensions are decoded
                                                // and re-encoded by CompressImgByte. Other files,
                                                // .pdf, .doc, .docx and .bmp among them, are stored
                                                // as read. The folder filter lets only .jpg, .jpeg
                                                // and .png reach this test.
                                                byte[] st = docFile;
                                                // Array of image extensions:
                                                if (file.Extension.ToUpper() == ".JPG" || file.Extension.ToUpper() == ".JPEG" || file.Extension.ToUpper() == ".JPE" || file.Extension.ToUpper() == ".JFIF" || file.Extension.ToUpper() == ".GIF" || file.Extension.ToUpper() == ".TIF" || file.Extension.ToUpper() == ".TIFF" || file.Extension.ToUpper() == ".PNG")
                                                {
                                                    System.Drawing.Image SourceImage1 = byteArrayToImage(st);

                                                    listDocumentEntity.File = CompressImgByte(SourceImage1, file.Extension.ToUpper());
                                                }
                                                else
                                                    listDocumentEntity.File = docFile;

                                                // This write time is what the next import compares
                                                // in its scan to recognise an unchanged file.
                                                listDocumentEntity.Modified = file.LastWriteTime;
                                                listDocumentEntity.Type = "POD";
                                                listDocumentEntity.Size = file.Length;
                                                listDocumentEntity.IsEnc = false;

                                                documentEntity.listDocument.Add(listDocumentEntity);
                                                // Keeps the count in step with the list after each
                                                // add.
                                                documentEntity.documentCount = documentEntity.listDocument.Count();
                                            }
                                            else
                                            {
                                                // This row already holds an unchanged file. If it
                                                // has an entry with this file name, that entry is
                                                // updated, and the continue below skips both the
                                                // recount and addedPODCount. If not, the file is
                                                // added as a new entry.
                                                if (documentEntity.listDocument.Where(z => System.IO.Path.GetFileName(z.FileName).ToLower() == file.Name.ToLower()) != null && documentEntity.listDocument.Where(z => System.IO.Path.GetFileName(z.FileName).ToLower() == file.Name.ToLower()).Count() > 0)
                                                {
                                                    foreach (DocumentEntity doc in documentEntity.listDocument)
                                                    {
                                                        // The comparison is made against the bytes as read
                                                        // from disk, not recompressed. A differing entry
                                                        // takes those raw bytes and the new path, while its
                                                        // Modified and Size stay as they were.
                                                        if (System.IO.Path.GetFileName(doc.FileName).ToLower() == file.Name.ToLower() && !doc.File.SequenceEqual(docFile))
                                                        {
                                                            doc.FileName = file.FullName;
                                                            doc.File = docFile;
                                                        }
                                                    }
                                                    // Moves to the next matching row without counting
                                                    // this file.
                                                    continue;
                                                }
                                                else
                                                {
                                                    // Builds the entry the same way as the add path
                                                    // above, for a file name this row does not hold yet.
                                                    DocumentEntity listDocumentEntity = new DocumentEntity();
                                                    listDocumentEntity.DocumentID = 0;
                                                    string myString = file.Name.Split('.').FirstOrDefault(); // get the first string - this way because myString can contain more than 1 '-' 

                                                    if (documentEntity.DeliveryAdvice != "")
                                                    {
                                                        if (myString.LastIndexOf("-") > 5 ? documentEntity.DeliveryAdvice.Contains(myString.Substring(0, myString.LastIndexOf("-"))) : true)
                                                        {
                                                            listDocumentEntity.DocumentNumber = myString.LastIndexOf("-") > 5 ? myString.Substring(0, myString.LastIndexOf("-")) : myString;
                                                        }
                                                        else
                                                        {
                                                            listDocumentEntity.DocumentNumber = documentEntity.DeliveryAdvice.Substring(0, documentEntity.DeliveryAdvice.LastIndexOf("("));
                                                        }
                                                    }
                                                    else
                                                    {
                                                        listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                                    }
                                                    listDocumentEntity.Description = documentEntity.Description;
                                                    listDocumentEntity.FileName = file.FullName;
                                                    listDocumentEntity.Extension = file.Extension;

                                                    byte[] st = docFile;
                                                    // Array of image extensions:
                                                    if (file.Extension.ToUpper() == ".JPG" || file.Extension.ToUpper() == ".JPEG" || file.Extension.ToUpper() == ".JPE" || file.Extension.ToUpper() == ".JFIF" || file.Extension.ToUpper() == ".GIF" || file.Extension.ToUpper() == ".TIF" || file.Extension.ToUpper() == ".TIFF" || file.Extension.ToUpper() == ".PNG")
                                                    {
                                                        System.Drawing.Image SourceImage1 = byteArrayToImage(st);

                                                        listDocumentEntity.File = CompressImgByte(SourceImage1, file.Extension.ToUpper());
                                                    }
                                                    else
                                                        listDocumentEntity.File = docFile;
                                                    listDocumentEntity.Modified = file.LastWriteTime;
                                                    listDocumentEntity.Type = "POD";
                                                    listDocumentEntity.Size = file.Length;
                                                    listDocumentEntity.IsEnc = false;

                                                    documentEntity.listDocument.Add(listDocumentEntity);
                                                    documentEntity.documentCount = documentEntity.listDocument.Count();
                                                }
                                            }
                                            // Recounts after either path, so documentCount matches
                                            // the list.
                                            documentEntity.documentCount = documentEntity.listDocument.Count();

                                            addedPODCount++;


                                        }

                                    }
                                }

                            }
                            else
                            {
                                // This branch runs when no folder file is already attached.
                                // Matching here is the same as in the branch above: by document
                                // number, and by delivery advice.
                                foreach (var file in fileList)
                                {
                                    // Each match gets a new entry with no duplicate check.
                                    // Importing the same unchanged folder again finds those
                                    // entries in the scan above and takes the other branch.
                                    foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => ((file.Name.Split('.').FirstOrDefault().ToLower().Contains(x.DocumentNumber.ToLower()) && x.DocumentNumber != "") || ((file.Name.LastIndexOf("-") > 2 && file.Name.LastIndexOf("-") > 5 ? x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().Substring(0, file.Name.LastIndexOf("-")).ToLower()) : (x.DeliveryAdvice.ToLower().Contains(file.Name.Split('.').FirstOrDefault().ToLower()))) && x.DeliveryAdvice != ""))))
                                    {

                                        if (documentEntity.listDocument == null)
                                        {
                                            documentEntity.listDocument = new List<DocumentEntity>();
                                        }

                                        // The file is read again for each row it matches.
                                        byte[] docFile = File.ReadAllBytes(file.FullName);

                                        DocumentEntity listDocumentEntity = new DocumentEntity();
                                        // All three branches copy the parent's DocumentNumber and
                                        // DeliveryAdvice unchanged, unlike the other branch, which
                                        // takes the number from the file name.
                                        if (documentEntity.DeliveryAdvice.ToString().Trim() != "" && !documentEntity.DeliveryAdvice.Trim().Contains(Environment.NewLine))
                                        {
                                            if (documentEntity.DeliveryAdvice.Trim().Contains("("))
                                            {
                                                listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                                listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                            }
                                            else
                                            {
                                                listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                                listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                            }
                                        }
                                        else
                                        {
                                            listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                            listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;

                                        }
                                        listDocumentEntity.DocumentID = 0;
                                        listDocumentEntity.Description = documentEntity.Description;
                                        listDocumentEntity.FileName = file.FullName;
                                        listDocumentEntity.Extension = file.Extension;

                                        // The same image test as above: listed image types are
                                        // recompressed, and everything else is stored as read.
                                        byte[] st = docFile;
                                        // Array of image extensions:
                                        if (file.Extension.ToUpper() == ".JPG" || file.Extension.ToUpper() == ".JPEG" || file.Extension.ToUpper() == ".JPE" || file.Extension.ToUpper() == ".JFIF" || file.Extension.ToUpper() == ".GIF" || file.Extension.ToUpper() == ".TIF" || file.Extension.ToUpper() == ".TIFF" || file.Extension.ToUpper() == ".PNG")
                                        {

                                            System.Drawing.Image SourceImage1 = byteArrayToImage(st);

                                            listDocumentEntity.File = CompressImgByte(SourceImage1, file.Extension.ToUpper());
                                        }
                                        else
                                            listDocumentEntity.File = docFile;

                                        listDocumentEntity.Modified = file.LastWriteTime;
                                        listDocumentEntity.Type = "POD";
                                        listDocumentEntity.Size = file.Length;
                                        listDocumentEntity.IsEnc = false;

                                        documentEntity.listDocument.Add(listDocumentEntity);
                                        // Keeps the count equal to the list size.
                                        documentEntity.documentCount = documentEntity.listDocument.Count();

                                        addedPODCount++;

                                    }
                                }
                            }

                            // Rebuilds the bound collection so the grid shows the new counts.
                            this.PODsEntities = new ObservableCollection<DocumentEntity>(_invoiceDocumentsList);

                            // Runs after all files are handled and sends one message for each
                            // index, using the SystemVariables.LoadingPOD format.
                            for (int i = 0; i < fileList.Count(); i++)
                            {
                                if (this.EventUpdateProgressStatus != null)
                                {
                                    this.EventUpdateProgressStatus(String.Format(SystemVariables.LoadingPOD, i, fileList.Count()));
                                }
                            }
                        }
                        catch (Exception aex)
                        {
                            // An error part-way is shown here, and the count message below still
                            // appears with the total reached before the failure.
                            ErrorDialog.ShowDialog(aex);
                        }
                        finally
                        {
                            // close progress status
                            if (this.EventUpdateProgressStatus != null)
                            {
                                // Closes the progress display whether or not the import failed.
                                this.EventUpdateProgressStatus("");
                            }
                        }

                        // Shown after any OK folder choice with a non-empty collection, even when
                        // nothing matched and the count is 0.
                        System.Windows.Forms.MessageBox.Show("Loaded PODs: " + addedPODCount.ToString(), System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Add new PODs to the file grid
        /// </summary>
        public void AddImages()
        {
            // Attaches files the user picks to the selected row. A file already attached with the
            // same name and write time is only refreshed when its bytes differ, and any other file
            // is added as a new entry.
            try
            {
                // Multiselect allows several files, and DereferenceLinks set to false returns a
                // shortcut's own path instead of its target.
                Microsoft.Win32.OpenFileDialog openDialog = new Microsoft.Win32.OpenFileDialog();
                openDialog.Title = "Please Select File(s) to Attach";
                openDialog.Filter = "All files(* .*)|*.*";
                openDialog.DereferenceLinks = false;
                openDialog.ValidateNames = true;
                openDialog.Multiselect = true;

                bool? dialogResult = openDialog.ShowDialog();
                // A cancelled dialog returns false, and nothing changes.
                if (!dialogResult.Value)
                {
                    return;
                }

                if (dialogResult == true)
                {
                    int iTotalFiles = openDialog.FileNames.Count();
                    List<DocumentEntity> existingDocs = new List<DocumentEntity>();

                    string strExists = string.Empty;
                    // Only rows whose non-blank DocumentNumber equals the selection are scanned.
                    // For a row with a blank number, existingDocs stays empty and the else branch
                    // below handles it.
                    foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => x.DocumentNumber == this.SelectedPODsEntity.DocumentNumber && x.DocumentNumber != ""))
                    {
                        for (int i = 0; i < iTotalFiles; i++)
                        {
                            if (documentEntity != null && documentEntity.listDocument != null)
                            {
                                foreach (DocumentEntity doc in documentEntity.listDocument)
                                {
                                    string fileName = Path.GetFileName(doc.FileName);

                                    // Same test as the folder import: file name, ignoring case,
                                    // plus the last-write time compared as a whole-second string.
                                    if (!string.IsNullOrEmpty(fileName) && fileName.ToLower() == Path.GetFileName(openDialog.FileNames.ElementAt(i)).ToLower())
                                    {
                                        if (File.GetLastWriteTime(Path.GetFullPath(openDialog.FileNames.ElementAt(i))).ToString().Equals(doc.Modified.Value.ToString()))
                                        {
                                            existingDocs.Add(doc);
                                            if (!strExists.Contains(doc.FileName))
                                                strExists = strExists + Path.GetFileName(doc.FileName) + ", ";
                                        }
                                    }
                                }
                            }
                        }
                    }

                    if (strExists.Length > 0)
                        strExists = strExists.Substring(0, strExists.Length - 2);

                    // At least one picked file is already attached unchanged, so each picked file
                    // is checked by name before adding.
                    if (existingDocs.Count > 0)
                    {
                        foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => x.DocumentNumber == this.SelectedPODsEntity.DocumentNumber && x.DocumentNumber != ""))
                        {
                            for (int i = 0; i < iTotalFiles; i++)
                            {
                                if (documentEntity.listDocument == null)
                                {
                                    documentEntity.listDocument = new List<DocumentEntity>();
                                }

                                // Each picked file is read once for each matching row.
                                byte[] docFile = File.ReadAllBytes(openDialog.FileNames.ElementAt(i));

                                // Unlike the folder import, which checks entry identity, this
                                // tests whether the picked file's name is among the unchanged
                                // entries found above.
                                if (!existingDocs.Any(x => Path.GetFileName(x.FileName).ToLower() == Path.GetFileName(openDialog.FileNames.ElementAt(i).ToLower())))
                                {
                                    DocumentEntity listDocumentEntity = new DocumentEntity();
                                    // A single-line advice with "(" gives the entry the text
                                    // before its last "(". Example: "DA-1234(2)" gives "DA-1234".
                                    // Multi-line or blank advice, or advice without "(", keeps the
                                    // parent's number.
                                    if (documentEntity.DeliveryAdvice.ToString().Trim() != "" && !documentEntity.DeliveryAdvice.Trim().Contains(Environment.NewLine) && documentEntity.DeliveryAdvice.Trim().Contains("("))
                                    {
                                        string changedStringDA = documentEntity.DeliveryAdvice.Substring(0, documentEntity.DeliveryAdvice.LastIndexOf("("));
                                        listDocumentEntity.DocumentNumber = changedStringDA;
                                        listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                    }
                                    else
                                    {
                                        listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                        listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                    }
                                    listDocumentEntity.DocumentID = 0;
                                    listDocumentEntity.Description = documentEntity.Description;
                                    listDocumentEntity.FileName = openDialog.FileNames.ElementAt(i);
                                    listDocumentEntity.Extension = Path.GetExtension(openDialog.FileNames.ElementAt(i));
                                    // Picked files are stored as read, with no image recompression
                                    // as in the folder import.
                                    listDocumentEntity.File = docFile;
                                    // Stored so a later pick of the same unchanged file is
                                    // recognised by the scan above.
                                    listDocumentEntity.Modified = File.GetLastWriteTime(Path.GetFullPath(openDialog.FileNames.ElementAt(i)));
                                    listDocumentEntity.Type = "POD";
                                    listDocumentEntity.Size = new FileInfo(openDialog.FileNames.ElementAt(i)).Length;
                                    listDocumentEntity.IsEnc = false;

                                    documentEntity.listDocument.Add(listDocumentEntity);
                                }
                                else
                                {
                                    // For a picked file that is already attached, only entries
                                    // with the same name and different bytes take the new path and
                                    // bytes.
                                    foreach (DocumentEntity doc in documentEntity.listDocument)
                                    {
                                        if ((Path.GetFileName(doc.FileName).ToLower() == Path.GetFileName(openDialog.FileNames.ElementAt(i).ToLower())) && (!doc.File.SequenceEqual(docFile)))
                                        {
                                            doc.FileName = openDialog.FileNames.ElementAt(i);
                                            doc.File = docFile;
                                        }
                                    }
                                }

                                // Recounted after each picked file, whether it was added or
                                // refreshed.
                                documentEntity.documentCount = documentEntity.listDocument.Count();
                            }
                        }
                    }
                    else
                    {
                        // This branch runs when no picked file is already attached, and every
                        // picked file is added. This filter, unlike the one above, also accepts a
                        // row with a blank DocumentNumber, matched by its delivery advice.
                        foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => (x.DocumentNumber != "" && x.DocumentNumber == this.SelectedPODsEntity.DocumentNumber) || (x.DocumentNumber == "" && x.DeliveryAdvice == this.SelectedPODsEntity.DeliveryAdvice)))
                        {
                            // Every picked file becomes a new entry on each matching row.
                            for (int i = 0; i < iTotalFiles; i++)
                            {
                                if (documentEntity.listDocument == null)
                                {
                                    documentEntity.listDocument = new List<DocumentEntity>();
                                }

                                // Read again for each matching row.
                                byte[] docFile = File.ReadAllBytes(openDialog.FileNames.ElementAt(i));

                                DocumentEntity listDocumentEntity = new DocumentEntity();
                                // Same rule as above: text before the last "(" of a single-line
                                // advice, otherwise the parent's number.
                                if (documentEntity.DeliveryAdvice.ToString().Trim() != "" && !documentEntity.DeliveryAdvice.Trim().Contains(Environment.NewLine) && documentEntity.DeliveryAdvice.Trim().Contains("("))
                                {
                                    string changedStringDA = documentEntity.DeliveryAdvice.Substring(0, documentEntity.DeliveryAdvice.LastIndexOf("("));
                                    listDocumentEntity.DocumentNumber = changedStringDA;
                                    listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                }
                                else
                                {
                                    listDocumentEntity.DocumentNumber = documentEntity.DocumentNumber;
                                    listDocumentEntity.DeliveryAdvice = documentEntity.DeliveryAdvice;
                                }

                                listDocumentEntity.DocumentID = 0;
                                listDocumentEntity.Description = documentEntity.Description;
                                listDocumentEntity.FileName = openDialog.FileNames.ElementAt(i);
                                listDocumentEntity.Extension = Path.GetExtension(openDialog.FileNames.ElementAt(i));
                                listDocumentEntity.File = docFile;
                                listDocumentEntity.Modified = File.GetLastWriteTime(Path.GetFullPath(openDialog.FileNames.ElementAt(i)));
                                listDocumentEntity.Type = "POD";
                                listDocumentEntity.Size = new FileInfo(openDialog.FileNames.ElementAt(i)).Length;
                                listDocumentEntity.IsEnc = false;

                                documentEntity.listDocument.Add(listDocumentEntity);

                                // Keeps the count equal to the list size after each add.
                                documentEntity.documentCount = documentEntity.listDocument.Count();
                            }
                        }
                    }
                }
            }
            catch (Exception Ex)
            {
                // Read, dialog and selection errors, including a missing selection, are shown
                // here, and files added before the error stay attached.
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Opens the POD viewer for each row matching the selection. When the viewer returns true,
        /// it rebuilds that row's attachments and delivery-advice text from the viewer's file list,
        /// then refreshes the grid.
        /// </summary>
        public void ViewImages()
        {
            try
            {
                // Rows match by a non-blank DocumentNumber, or, for rows with a blank number, by
                // equal non-blank delivery advice.
                foreach (DocumentEntity documentEntity in _invoiceDocumentsList.Where(x => (x.DocumentNumber != "" && x.DocumentNumber == this.SelectedPODsEntity.DocumentNumber) ||
                                                                                            (x.DeliveryAdvice != "" && x.DocumentNumber == "" && x.DeliveryAdvice == this.SelectedPODsEntity.DeliveryAdvice)))
                {
                    // Without a subscriber no viewer opens, but the grid is still rebuilt below.
                    if (this.EventOpenPODViewerForm != null)
                    {
                        string _internalDocRef = string.Empty;

                        // Rows with a blank number pass their delivery-advice text to the viewer,
                        // and other rows pass an empty string.
                        if (documentEntity.DocumentNumber == "")
                        {
                            _internalDocRef = documentEntity.DeliveryAdvice;
                        }
                        else
                        {
                            _internalDocRef = "";
                        }


                        // The viewer is given this row's own listDocument list, not a copy.
                        PODViewerViewModel podViewerViewModel = new PODViewerViewModel(documentEntity.listDocument, FileBrowserTransactionTypes.CustomerServiceInvoicesAttachDocs
                                                                                       , documentEntity.Description, _internalDocRef, documentEntity.DocumentNumber);
                        // Only a true result changes the row. On false the row keeps its list as
                        // it is.
                        if (this.EventOpenPODViewerForm(podViewerViewModel))
                        {

                            // A new list, filled below from the viewer's files.
                            documentEntity.listDocument = new List<DocumentEntity>();
                            // For rows with delivery advice, the text is rebuilt as one line for
                            // each distinct DocumentNumber in the viewer's files, each followed by
                            // its file count in parentheses. Example: files numbered DA-1, DA-1,
                            // DA-2 give "DA-1(2)" and "DA-2(1)" on separate lines. Then the last
                            // character of the text is dropped. LoadCurrentPODs and AddImages read
                            // this format back by cutting at the last "(".
                            if (documentEntity.DeliveryAdvice != "")
                            {
                                List<string> Das = podViewerViewModel.FilesDocumentList.Select(x => x.DocumentNumber).Distinct().ToList();

                                string DeliveryAdvice = string.Empty;
                                if (Das != null)
                                    if (Das.Count > 0)
                                    {
                                        foreach (string DA in Das)
                                        {

                                            int filesPerDa = podViewerViewModel.FilesDocumentList.Where(x => x.DocumentNumber == DA.ToString()).Count();
                                            DeliveryAdvice = DeliveryAdvice + DA.ToString() + "(" + filesPerDa.ToString() + ")" + Environment.NewLine;


                                        }
                                        DeliveryAdvice = DeliveryAdvice.Substring(0, DeliveryAdvice.Length - 1);
                                        documentEntity.DeliveryAdvice = DeliveryAdvice;
                                    }
                            }
                            // Each viewer file is copied field by field. UserName, AttachOn and
                            // DeliveryAdvice are not among the fields copied.
                            foreach (DocumentEntity item in podViewerViewModel.FilesDocumentList)
                            {

                                DocumentEntity listDocumentEntity = new DocumentEntity();
                                listDocumentEntity.DocumentID = item.DocumentID;
                                listDocumentEntity.DocumentNumber = item.DocumentNumber;
                                listDocumentEntity.Description = item.Description;
                                listDocumentEntity.FileName = item.FileName;
                                listDocumentEntity.Extension = item.Extension;
                                listDocumentEntity.File = item.File;
                                listDocumentEntity.Modified = item.Modified;
                                listDocumentEntity.Type = item.Type;
                                listDocumentEntity.Size = item.Size;
                                listDocumentEntity.IsEnc = item.IsEnc;

                                documentEntity.listDocument.Add(listDocumentEntity);
                            }

                            // The count follows the viewer's list, which UpdateClick uses to
                            // decide which rows to save.
                            documentEntity.documentCount = documentEntity.listDocument.Count();

                        }
                    }
                }

                // Rebuilt so the grid shows the new counts and delivery-advice text.
                this.PODsEntities = new ObservableCollection<DocumentEntity>(_invoiceDocumentsList);
            }
            catch (Exception exvw)
            {
                ErrorDialog.ShowDialog(exvw);
            }

        }


        /// <summary>
        /// Show Print preview form for import POD report
        /// </summary>
        public void PrintClick()
        {
            // Opens the report preview only when a handler is attached. The new view model is
            // given no data from this screen.
            if (this.EventOpenImportPODReportForm != null)
            {
                ImportPODReportViewModel importPODReportVM = new ImportPODReportViewModel();

                this.EventOpenImportPODReportForm(importPODReportVM);

            }
        }

        /// <summary>
        /// Image.FromStream needs its stream to stay open for the image's lifetime. Copying into a
        /// new Bitmap gives an image that does not depend on the stream, so both the stream and the
        /// first image can be disposed here. The caller owns the returned image.
        /// </summary>
        public static Image byteArrayToImage(byte[] byteArrayIn)
        {
            using (MemoryStream ms = new MemoryStream(byteArrayIn))
            using (Image streamImage = Image.FromStream(ms))
            {
                Image returnImage = new Bitmap(streamImage);
                return returnImage;
            }
        }

        /// <summary>
        /// Re-encodes an image at the quality value set below, choosing the encoder by its fixed
        /// position in the array GetImageEncoders returns, by extension. Returns null for any
        /// extension not listed, and the result is the encoded stream's bytes.
        /// </summary>
        public static byte[] CompressImgByte(System.Drawing.Image img, string Ext = ".PNG")
        {
            // compress
            var imgLocation = img;
            EncoderParameters ep = new EncoderParameters();
            long[] quality = new long[2];
            quality[0] = 75L; // The 75L is value for quality parameter.
            ep.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, quality);

            ImageCodecInfo[] info = ImageCodecInfo.GetImageEncoders();
            using (MemoryStream strmImg = new MemoryStream())
            {
                Ext = Ext.ToUpper();
                // JPG, JPEG, JPE and JFIF share one encoder, and TIF and TIFF share another. The
                // comparison is made after converting Ext to upper case.
                if (Ext == ".JPG" | Ext == ".JPEG" | Ext == ".JPE" | Ext == ".JFIF")
                {
                    imgLocation.Save(strmImg, info[1], ep);
                }
                else if (Ext == ".GIF")
                {
                    imgLocation.Save(strmImg, info[2], ep);
                }
                else if (Ext == ".TIF" || Ext == ".TIFF")
                {
                    imgLocation.Save(strmImg, info[3], ep);
                }
                else if (Ext == ".PNG")
                {
                    imgLocation.Save(strmImg, info[4], ep);
                }
                else
                {
                    // For an extension not listed, no encoding happens and null is returned.
                    return null;
                }
                // ToArray copies the bytes out before the using block disposes the stream.
                byte[] img1 = strmImg.ToArray();
                return img1;
            }
        }

        #endregion
    }
}
