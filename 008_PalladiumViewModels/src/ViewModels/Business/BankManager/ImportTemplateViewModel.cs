/*
 * Builds an import layout by mapping the columns of a source file onto the system's destination
 * fields. The user picks a file type and then a file. OpenSouceFileClick reads the file's columns
 * into ImportExportFieldMappingList: Excel goes through CommonFunctions, and text files are split
 * on commas in their first line. Columns whose name equals a destination field name are
 * pre-matched. OK checks that every non-optional destination field is mapped, copies the mappings,
 * name and file type into LayoutEntity, then sets Result and raises eventCloseAddForm(true).
 * LoadEditForm fills the same list from a saved layout and disables the inputs.
 */
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.Business;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;

namespace Palladium.ViewModels.ViewModels.Business.BankManager
{
    public class ImportTemplateViewModel : BaseViewModel
    {
        public DataTable dtResult;
        private bool _isFirstRowHeader;
        private string _sourceFilePath;
        /// <summary>
        /// Stays false until OK succeeds while a close handler is subscribed; the caller reads it
        /// after the dialog returns.
        /// </summary>
        public bool Result = false;

        /// <summary>
        /// All parameters are optional; a null field list becomes an empty one, so the later Where
        /// calls on DestinationFieldList do not throw.
        /// </summary>
        public ImportTemplateViewModel(string ImportFilePath = "", bool isFirstRowHeader = false, List<ImportExportSystemFieldEntity> importExportSystemFieldEntities = null)
        {
            try
            {
                this.ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                this.LayoutEntity = new ImportLayoutEntity();

                SourceFilePath = ImportFilePath;
                this.IsFirstRowHeader = isFirstRowHeader;
                this.DestinationFieldList = new ObservableCollection<ImportExportSystemFieldEntity>(importExportSystemFieldEntities ?? new List<ImportExportSystemFieldEntity>());
                OpenSouceFileCommand = new RelayCommand(this.OpenSouceFileClick);
                OkButtonCommand = new RelayCommand(this.OkButtonClick);
                CloseFormCommand = new RelayCommand(this.CloseFormClick);

                // The list order must match the switch in OpenSouceFileClick, because
                // SelectedFileType is the index: 0 is Excel with header, 1 is Excel without, 2 is
                // CSV with header, 3 is CSV without.
                this.FileTypeList = new List<string>() {"Excel (With Header)", "Excel (Without Header)", "Text/CSV (With Header)", "Text/CSV (Without Header)"};

                // Saving stays off until a non-blank layout name is typed (see GoodToGo).
                IsValidSave = false;
                IsFileTypeEnabled = true;
                IsSourceTextEnabled = true;
                IsSourceFileBtnEnabled = true;
                IsLayoutNameEnabled = true;
                AllowDestFieldsEditing = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public string SourceFilePath
        {
            get
            {
                return _sourceFilePath;
            }
            set
            {
                _sourceFilePath = value;
                RaisePropertyChanged(() => SourceFilePath);
            }
        }

        private string _layoutName;
        public string LayoutName
        {
            get
            {
                return _layoutName;
            }
            set
            {
                _layoutName = value;
                RaisePropertyChanged(() => LayoutName);
                // Recomputing on every set keeps IsValidSave in step with the name as the user
                // types.
                GoodToGo();
            }
        }

        public bool IsFirstRowHeader
        {
            get
            {
                return _isFirstRowHeader;
            }
            set
            {
                _isFirstRowHeader = value;
                RaisePropertyChanged(() => IsFirstRowHeader);
            }
        }

        private bool _isValidSave;
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// These auto-properties raise no change notification, so a bound view only sees values set
        /// before it binds. CustomLayoutViewModel calls LoadEditForm before raising its open event.
        /// </summary>
        public bool IsFileTypeEnabled { get; set; }
        public bool IsSourceTextEnabled { get; set; }
        public bool IsSourceFileBtnEnabled{ get; set; }
        public bool IsLayoutNameEnabled { get; set; }
        public bool AllowDestFieldsEditing { get; set; }

        private int _selectedFileType;
        /// <summary>
        /// Index into FileTypeList; it picks the dialog filter and the header handling when a file
        /// is opened.
        /// </summary>
        public int SelectedFileType
        {
            get
            {
                return _selectedFileType;
            }
            set
            {
                _selectedFileType = value;
                RaisePropertyChanged(() => SelectedFileType);
            }
        }

        public List<string> FileTypeList { get; set; }
        private ObservableCollection<ImportExportFieldMappingEntity> _importExportFieldMappingList;
        public ObservableCollection<ImportExportFieldMappingEntity> ImportExportFieldMappingList
        {
            get { return _importExportFieldMappingList; }
            set
            {
                _importExportFieldMappingList = value;
                RaisePropertyChanged(() => ImportExportFieldMappingList);
            }
        }

        private ObservableCollection<ImportExportSystemFieldEntity> _destinationFieldList;
        public ObservableCollection<ImportExportSystemFieldEntity> DestinationFieldList
        {
            get { return _destinationFieldList; }
            set
            {
                _destinationFieldList = value;
                RaisePropertyChanged(() => DestinationFieldList);
            }
        }

        public ImportLayoutEntity LayoutEntity { get; set; }

        public delegate void dlgtCloseAddForm(bool IsOk = false);

        public event dlgtCloseAddForm eventCloseAddForm;

        public RelayCommand OpenSouceFileCommand { get; set; }
        public RelayCommand OkButtonCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        //Methods
        private void CloseFormClick()
        {
            try
            {
                if (eventCloseAddForm != null)
                    eventCloseAddForm(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OkButtonClick()
        {
            try
            {
                // Mandatory means IsOptional is false; the check below is by field name only.
                var mandatoryFields = DestinationFieldList.Where(x => x.IsOptional == false).ToList();
                foreach (var fields in mandatoryFields)
                {
                    // Each mandatory field must appear as FieldName in at least one mapping. The
                    // first one missing stops the save with a message and leaves the dialog open.
                    // For example, with required A and optional B, mapping only B is refused.
                    if (ImportExportFieldMappingList.Where(x => x.FieldName == fields.FieldName).Count() <= 0)
                    {
                        MessageBox.Show("Please select all mandatory fields", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                    }
                }
                // Only rows given a destination are stored; source columns left unmapped are
                // dropped from the layout.
                foreach (ImportExportFieldMappingEntity fieldMapping in  ImportExportFieldMappingList.Where(s => !string.IsNullOrEmpty(s.FieldName)))
                {
                    // The DestFieldId lookup is by name; if no destination field matches,
                    // FirstOrDefault yields the default value of FieldIndex.
                    ImportLayoutMapping objLMapping = new ImportLayoutMapping()
                    {
                        SourceField = fieldMapping.SourceFieldName,
                        SourceFieldId = fieldMapping.FieldIndex,
                        DestField = fieldMapping.FieldName,
                        DestFieldId = DestinationFieldList.Where(s => s.FieldName == fieldMapping.FieldName).Select(s => s.FieldIndex).FirstOrDefault()
                    };

                    LayoutEntity.ImportLayoutMappings.Add(objLMapping);
                }
                // Name and file type are copied after the mappings, so the entity is complete
                // before the close event fires.
                LayoutEntity.LayoutName = LayoutName;
                LayoutEntity.ImportFileType = SelectedFileType;
                // Result is set only when someone handles the close, so without a subscriber the
                // layout is built but never reported.
                if (eventCloseAddForm != null)
                {
                    Result = true;
                    eventCloseAddForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenSouceFileClick()
        {
            try
            {
                OpenFileDialog of = new OpenFileDialog();
                of.Multiselect = false;
                // Types 0 and 1 share the Excel branch and types 2 and 3 share the text branch;
                // any other value does nothing.
                switch (SelectedFileType)
                {
                    case 0: //Excel With
                    case 1: //Excel Without
                        of.DefaultExt = "xlsx";
                        of.Filter = @"Excel Files|*.xls;*.xlsx";
                        of.RestoreDirectory = true;
                        of.Title = "Select Excel File...";
                        // The list is replaced only when a file is chosen; cancelling the picker
                        // keeps the earlier columns and mappings.
                        if (of.ShowDialog() == DialogResult.OK)
                        {
                            ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                            SourceFilePath = of.FileName;
                            // The third argument is true only for type 0, Excel with header.
                            DataTable dtImport = CommonFunctions.GetDataTableFromExcel(SourceFilePath, true, (SelectedFileType == 0) ? true : false);
                            if (dtImport != null && dtImport.Columns.Count > 0)
                            {
                                // FieldIndex is the zero-based column position: columns Date and
                                // Amount become 0 and 1.
                                int index = 0;
                                foreach (DataColumn column in dtImport.Columns)
                                {
                                    ImportExportFieldMappingList.Add(new ImportExportFieldMappingEntity() { SourceFieldName = column.ColumnName, FieldIndex = index });
                                    index++;
                                }

                                foreach (ImportExportFieldMappingEntity objFileds in ImportExportFieldMappingList)
                                {
                                    // Auto-matching uses exact, case-sensitive equality, so a
                                    // column named Amount maps to a destination Amount, but amount
                                    // does not.
                                    var count = DestinationFieldList.Where(x => x.FieldName == objFileds.SourceFieldName).Count();
                                    if (count > 0)
                                        objFileds.FieldName = objFileds.SourceFieldName;
                                }
                            }
                        }
                        break;
                    case 2: //Text/CSV With Header
                    case 3: //Text/CSV Without Header
                        of.DefaultExt = ".csv";
                        of.Filter = @"Comma-separated values|*.csv|Comma-separated Text|*.txt";
                        of.RestoreDirectory = true;
                        of.Title = "Select Text/CSV File";
                        if (of.ShowDialog() == DialogResult.OK)
                        {
                            // A new list is needed here because GetFieldsFromTxtFile only appends.
                            ImportExportFieldMappingList = new ObservableCollection<ImportExportFieldMappingEntity>();
                            SourceFilePath = of.FileName;

                            GetFieldsFromTxtFile(SourceFilePath, (SelectedFileType == 2) ? true : false);

                            foreach (ImportExportFieldMappingEntity objFileds in ImportExportFieldMappingList)
                            {
                                var count = DestinationFieldList.Where(x => x.FieldName == objFileds.SourceFieldName).Count();
                                if (count > 0)
                                    objFileds.FieldName = objFileds.SourceFieldName;
                            }
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Always treats the file as headerless and appends to the current list without clearing
        /// it.
        /// </summary>
        public void LoadFile()
        {
            try
            {
                if(!String.IsNullOrWhiteSpace(SourceFilePath))
                    GetFieldsFromTxtFile(SourceFilePath, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void GetFieldsFromTxtFile(string ImportFilePath, bool hasHeader)
        {
            try
            {
                // The whole file is read although only the first line is used; an empty file adds
                // no columns.
                var lines = System.IO.File.ReadAllLines(ImportFilePath);
                if (lines.Length > 0)
                {
                    // This is a plain comma split with no quote handling: the line a,"b,c" yields
                    // three fields.
                    string[] fields = lines[0].Split(',');
                    if (hasHeader)
                    {
                        int count = 0;
                        foreach (string fh in fields)
                        {
                            // Blank header cells get a generated name from their position, so the
                            // header Date,,Amount gives Date, Field1 and Amount.
                            ImportExportFieldMappingList.Add(new ImportExportFieldMappingEntity() { SourceFieldName = string.IsNullOrEmpty(fh) ? "Field" + count : fh, FieldIndex = count });
                            count++;
                        }
                    }
                    else
                    {
                        int count = 0;
                        foreach (string fh in fields)
                        {
                            // Without a header the first line is data, so only its field count
                            // matters: three values give Field0, Field1 and Field2.
                            ImportExportFieldMappingList.Add(new ImportExportFieldMappingEntity() { SourceFieldName = "Field" + count, FieldIndex = count });
                            count++;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// IsValidSave is true exactly when LayoutName has at least one non-whitespace character.
        /// </summary>
        public void GoodToGo()
        {
            try
            {
                if (String.IsNullOrWhiteSpace(LayoutName))
                {
                    IsValidSave = false;
                    return;
                }
                this.IsValidSave = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void LoadEditForm(ImportLayoutEntity _layoutEntity)
        {
            try
            {
                // Setting LayoutName runs GoodToGo, which briefly makes IsValidSave true; it is
                // set back to false further down.
                LayoutName = _layoutEntity.LayoutName;
                if (_layoutEntity.ImportLayoutMappings != null)
                {
                    foreach (ImportLayoutMapping objLayoutMapping in _layoutEntity.ImportLayoutMappings)
                    {
                        ImportExportFieldMappingEntity objfieldMapping = new ImportExportFieldMappingEntity()
                        {
                            FieldName = objLayoutMapping.DestField,
                            FieldIndex = objLayoutMapping.SourceFieldId,
                            SourceFieldName = objLayoutMapping.SourceField
                        };
                        ImportExportFieldMappingList.Add(objfieldMapping);
                    }
                }
                // Restores the saved file type so the selector shows it.
                SelectedFileType = _layoutEntity.ImportFileType;

                // Save and every input are turned off, so the loaded layout is shown for viewing.
                IsValidSave = false;
                IsFileTypeEnabled = false;
                IsSourceTextEnabled = false;
                IsSourceFileBtnEnabled = false;
                IsLayoutNameEnabled = false;
                AllowDestFieldsEditing = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
