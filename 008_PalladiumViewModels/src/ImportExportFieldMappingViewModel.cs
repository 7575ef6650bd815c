/*
 * Lets a user pick an Excel or comma-separated text file, pair each of its source columns with a
 * system field, and turn the file's rows into a DataTable shaped by the system field list.
 * Choosing a file rebuilds ImportExportFieldMappingList from the file's columns and pre-fills any
 * mapping whose source name equals a destination field name. Confirming checks that every
 * non-optional destination field is mapped, then copies the file's rows into dtResult and raises
 * eventCloseAddForm(true). DestinationFieldList must be filled by the caller before a file is
 * chosen, and FileType picks the branch in both steps.
 */
namespace Palladium.ViewModels
{
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using GalaSoft.MvvmLight.CommandWpf;
    using System.Net.Http;
    using System.IO;
    using System.Data;
    using System.Windows.Forms;
    using CustomControls;
    using DevExpress.Spreadsheet;
    using Entities;
    using Common.Helpers;
    using Common.Shared;

    public class ImportExportFieldMappingViewModel : BaseViewModel
    {
        /// <summary>
        /// Signature of the close callback; the argument is true after a successful import and
        /// false when the form is closed without one.
        /// </summary>
        public delegate void dlgtCloseAddForm(bool IsOk = false);

        public event dlgtCloseAddForm eventCloseAddForm;
        /// <summary>
        /// Holds the imported rows after OkButtonClick; it has one column per destination field, so
        /// a field that was not mapped stays empty in every row.
        /// </summary>
        public DataTable dtResult;
        private bool _isFirstRowHeader;
        private string _sourceFilePath;
        private string _fileType;
        /// <summary>
        /// Set to true only on a successful import and only when a close handler is attached.
        /// </summary>
        public bool Result;
        private ObservableCollection<ImportExportFieldMappingEntity> _importExportFieldMappingList;
        private ObservableCollection<ImportExportSystemFieldEntity> _destinationFieldList;

        public bool IsFirstRowHeader
        {
            get { return _isFirstRowHeader; }
            set
            {
                _isFirstRowHeader = value;
                RaisePropertyChanged(() => IsFirstRowHeader);
            }
        }        
        public string SourceFilePath
        {
            get { return _sourceFilePath; }
            set
            {
                _sourceFilePath = value;
                RaisePropertyChanged(() => SourceFilePath);
            }
        }
        public string FileType
        {
            get { return _fileType; }
            set
            {
                _fileType = value;
                RaisePropertyChanged(() => FileType);
            }
        }
        public ObservableCollection<ImportExportFieldMappingEntity> ImportExportFieldMappingList
        {
            get { return _importExportFieldMappingList; }
            set
            {
                _importExportFieldMappingList = value;
                RaisePropertyChanged(() => ImportExportFieldMappingList);
            }
        }
        public ObservableCollection<ImportExportSystemFieldEntity> DestinationFieldList
        {
            get { return _destinationFieldList; }
            set
            {
                _destinationFieldList = value;
                RaisePropertyChanged(() => DestinationFieldList);
            }
        }
        public RelayCommand OpenSouceFileCommand { get; set; }
        public RelayCommand OkButtonCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        #region Constructor
        public ImportExportFieldMappingViewModel()
        {
            try
            {
                ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                DestinationFieldList = new ObservableCollection<ImportExportSystemFieldEntity>();
                OpenSouceFileCommand = new RelayCommand(OpenSouceFileClick);
                OkButtonCommand = new RelayCommand(OkButtonClick);
                CloseFormCommand = new RelayCommand(CloseFormClick);
                // The switch blocks in OkButtonClick and OpenSouceFileClick match FileType against
                // exact literals; any other value makes both commands do nothing.
                FileType = "Excel (With Header)";                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Events     

        #region CloseFormClick
        private void CloseFormClick()
        {
            try
            {
                // With no subscriber the command does nothing, so the form stays open.
                if (eventCloseAddForm != null)
                    eventCloseAddForm(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region OkButton Click
        private void OkButtonClick()
        {
            try
            {
                // A mandatory field counts as mapped when any mapping row carries its FieldName,
                // whatever the source column. For example, if destinations "Code" (mandatory) and
                // "Note" (optional) exist and no row is mapped to "Code", the message shows and
                // nothing is imported.
                foreach (var fields in DestinationFieldList.Where(x=>x.IsOptional==false).ToList())
                {
                    if (ImportExportFieldMappingList.Where(x => x.FieldName == fields.FieldName).Count() <= 0)
                    {
                        MessageBox.Show("Please select all mandatory fields", SystemVariables.ApplicationProductName, MessageBoxButtons.OK,MessageBoxIcon.Asterisk);
                        return;
                    }
                }
                // A fresh table is built on each confirm, so a second press replaces the earlier
                // result instead of adding to it.
                dtResult = new DataTable();  
                switch (FileType)
                {
                    case "Excel (With Header)":
                    case "Excel (Without Header)":
                        {                                                            
                            // Columns follow the destination fields' FieldIndex order, not the
                            // order of the mapping rows.
                            foreach (var fields in DestinationFieldList.OrderBy(x=>x.FieldIndex))
                            {
                                dtResult.Columns.Add(new DataColumn(fields.FieldName));
                            }

                            // The file is read again here rather than reused from selection time,
                            // so it is read as it is at confirm time, with the same header choice
                            // as when it was loaded.
                            DataTable dtResultExcel =
                                 CommonFunctions.GetDataTableFromExcel(SourceFilePath, true,
                                 FileType == "Excel (With Header)" ? true : false);

                            if (dtResultExcel != null && dtResultExcel.Rows.Count > 0)
                            {
                                foreach (DataRow dr in dtResultExcel.Rows)
                                {
                                    DataRow dtNewRow = dtResult.NewRow();
                                    foreach (var maapingField in ImportExportFieldMappingList)
                                    {
                                        // Source columns left without a destination are skipped,
                                        // so their data is dropped.
                                        if (!string.IsNullOrWhiteSpace( maapingField.FieldName))
                                        {
                                            foreach (var field in DestinationFieldList.Where(x=>x.FieldName== maapingField.FieldName).OrderBy(x=>x.FieldIndex))
                                            {
                                                // Values are found by source column name. If two
                                                // source columns are mapped to the same destination
                                                // field, the one later in the mapping list wins.
                                                dtNewRow[field.FieldName] = dr[maapingField.SourceFieldName];
                                            }
                                        }                                        
                                    }
                                    dtResult.Rows.Add(dtNewRow);
                                }
                            }
                        }
                        break;
                    case "Text (Comma Separated)":                        
                        {
                            foreach (var fields in DestinationFieldList.OrderBy(x => x.FieldIndex))
                            {
                                dtResult.Columns.Add(new DataColumn(fields.FieldName));
                            }
                            // Every line is imported as data, including the first one, which was
                            // only used to count fields.
                            string[] strArrLines = System.IO.File.ReadAllLines(SourceFilePath);
                            if (strArrLines.Length > 0)
                            {
                                int intRowCount = 0;
                                foreach (var readText in strArrLines)
                                {
                                    // intRowCount advances with the loop, so this indexes the same
                                    // line that readText holds.
                                    var arrText = strArrLines[intRowCount].Split(',');
                                    DataRow dtNewRow = dtResult.NewRow();
                                    foreach (var maapingField in ImportExportFieldMappingList)
                                    {
                                        // This branch does not skip mappings with a blank
                                        // FieldName. A blank name only matches destination fields
                                        // whose name is also blank.
                                        foreach (var field in DestinationFieldList.Where(x => x.FieldName == maapingField.FieldName).OrderBy(x=>x.FieldIndex))
                                        {
                                            // Values are taken by position, using the index the
                                            // mapping row got when the first line was split. A
                                            // later line with fewer commas throws here; the catch
                                            // shows the error, and the form stays open with a
                                            // partly filled dtResult.
                                            dtNewRow[field.FieldName] = arrText[maapingField.FieldIndex];
                                        }
                                    }
                                    dtResult.Rows.Add(dtNewRow);
                                    intRowCount++;
                                }
                            }
                        }
                        break;
                    default:
                        // An unknown file type leaves without closing the form and without setting
                        // Result.
                        return;
                }
                
                if (eventCloseAddForm != null)
                {
                    Result = true;
                    // Runs only after every row was added. Any exception earlier skips this, so a
                    // failed import never reports success.
                    eventCloseAddForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion

        #region Open Open Source File Click
        private void OpenSouceFileClick()
        {
            try
            {
                // Multiselect is off, so FileName always names a single file.
                OpenFileDialog objOpenFileDialog = new OpenFileDialog();
                objOpenFileDialog.Multiselect = false;
                switch (FileType)
                {
                    case "Excel (With Header)":
                    case "Excel (Without Header)":
                        objOpenFileDialog.DefaultExt = "xlsx";
                        objOpenFileDialog.Filter = "Excel Files|*.xls;*.xlsx";
                        objOpenFileDialog.RestoreDirectory = true;
                        objOpenFileDialog.Title = "Select Excel File...";
                        if (objOpenFileDialog.ShowDialog() == DialogResult.OK)
                        {
                            // The mapping list is replaced only after the user confirms a file, so
                            // cancelling the dialog keeps the earlier mappings.
                            ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                            SourceFilePath = objOpenFileDialog.FileName;
                            DataTable dtLoadexcel =
                               CommonFunctions.GetDataTableFromExcel(SourceFilePath, true, FileType == "Excel (With Header)"?true:false);
                            if (dtLoadexcel != null && dtLoadexcel.Columns.Count > 0)
                            {
                                // FieldIndex records the column's position in the sheet. For Excel
                                // only the name is used when importing; the position matters for
                                // the text branch.
                                int intColumnCount = 0;
                                foreach (DataColumn cols in dtLoadexcel.Columns)
                                {
                                    ImportExportFieldMappingList.Add(new ImportExportFieldMappingEntity()
                                    {
                                        SourceFieldName = cols.ColumnName,
                                        FieldIndex= intColumnCount
                                    });
                                    intColumnCount++;
                                }
                                foreach (var objFileds in ImportExportFieldMappingList)
                                {
                                    // Auto-matching is by exact, case-sensitive name. For example,
                                    // a sheet column "Qty" is mapped to a destination field "Qty"
                                    // but not to "qty"; unmatched rows keep a null FieldName for
                                    // the user to choose.
                                    if(DestinationFieldList.Where(x=>x.FieldName== objFileds.SourceFieldName).Count() >0)
                                    {
                                        objFileds.FieldName = objFileds.SourceFieldName;
                                    }                                    
                                }
                            }
                        }
                        break;
                    case "Text (Comma Separated)":
                        objOpenFileDialog.DefaultExt = "txt";
                        objOpenFileDialog.Filter = "Text Files|*.txt";
                        objOpenFileDialog.RestoreDirectory = true;
                        objOpenFileDialog.Title = "Select Text File";
                        if (objOpenFileDialog.ShowDialog() == DialogResult.OK)
                        {
                            ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                            SourceFilePath = objOpenFileDialog.FileName;
                            // Text columns are named Field0, Field1 and so on, so auto-matching
                            // below only pairs destination fields that use those names.
                            GetFieldsFromTxtFile(SourceFilePath);
                            foreach (var objFileds in ImportExportFieldMappingList)
                            {
                                if (DestinationFieldList.Where(x => x.FieldName == objFileds.SourceFieldName).Count() > 0)
                                {
                                    objFileds.FieldName = objFileds.SourceFieldName;
                                }
                            }
                        }
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Load File
        /// <summary>
        /// Builds mapping rows from an already known SourceFilePath; a null or blank path does
        /// nothing.
        /// </summary>
        public void LoadFile()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(SourceFilePath))
                {
                    // Entries are appended to the current list without clearing it, so calling
                    // this twice duplicates every mapping row.
                    GetFieldsFromTxtFile(SourceFilePath);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Get All Fields From Text File
        /// <summary>
        /// Creates one mapping row per comma-separated field on the first line and appends them to
        /// ImportExportFieldMappingList. For example, "a,b,c" gives Field0, Field1 and Field2 with
        /// FieldIndex 0, 1 and 2. An empty file adds nothing, and a file that cannot be read shows
        /// the error instead of throwing.
        /// </summary>
        public void GetFieldsFromTxtFile(string ImportFilePath)
        {
            try
            {
                string[] strArrLines = System.IO.File.ReadAllLines(ImportFilePath);
                if (strArrLines.Length > 0)
                {
                    string strLine = strArrLines[0];
                    // A plain comma split, so a quoted value that contains a comma counts as extra
                    // fields.
                    var arrText = strLine.Split(',');
                    int intColumnCount = 0;
                    foreach (var col in arrText)
                    {
                        ImportExportFieldMappingList.Add(new ImportExportFieldMappingEntity
                        {
                            SourceFieldName = "Field" + intColumnCount,
                            FieldIndex= intColumnCount
                        });
                        intColumnCount++;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #endregion
    }
}
