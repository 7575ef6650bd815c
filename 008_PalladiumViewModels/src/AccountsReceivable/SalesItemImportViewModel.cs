/*
 * Imports sales lines from a text or Excel file and checks each line against inventory. LoadData
 * chooses between the Excel order import and the item import. The item import asks a subscriber to
 * provide FileName, reads part numbers from the first column and quantities from the second, and
 * marks each part as matched when it equals an inventory part number or barcode. Matched,
 * unmatched and total counts are exposed for display, and closing with OK asks for confirmation
 * while unmatched lines remain.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.IO;
    using System.Linq;
    using System.Net.Http;
    using System.Runtime.InteropServices;
    using System.Threading.Tasks;
    using System.Windows.Forms;

    using DataAccess.Repository.AccountsReceivable;
    using DataAccess.Repository.Inventory;
    using Entities;
    using Common.Helpers;
    using Common.Shared;

    using CustomControls;
    using GalaSoft.MvvmLight.Command;
    using Newtonsoft.Json;

    public partial class SalesItemImportViewModel : BaseViewModel
    {
        #region Membervariables
        private SalesItemImportDB _salesItemImportDB;
        private ObservableCollection<SalesItemImportEntity> _importData;
        private List<InvEntity> _inventoryList;
        /// <summary>
        /// The counts are decimals, although they only ever hold whole numbers of imported lines.
        /// </summary>
        private decimal _matchedCount;
        private decimal _unmatchedCount;
        private decimal _totalCount;
        /// <summary>
        /// Set once a file name is available, and cleared again when the file turns out blank or
        /// has only one column.
        /// </summary>
        public bool HasFile;
        public string CustomerAccountNumber;
        public string ExcelOrderNumber;
        public string OrderReferenceNumber;
        public bool IsExcelOrderImport;
        private bool _isExcelOrderFormInvalid;
        private string _fileName;
        private List<string> _lstFilesPath;
        #endregion Membervariables

        #region Properties

        public RelayCommand<bool> CloseFormCommand { get; set; }

        public bool IsExcelOrderFormInvalid
        {
            get { return _isExcelOrderFormInvalid; }
            set
            {
                _isExcelOrderFormInvalid = value;
                RaisePropertyChanged(() => IsExcelOrderFormInvalid);
            }
        }

        public ObservableCollection<SalesItemImportEntity> ImportData
        {
            get { return _importData; }
            set
            {
                _importData = value;
                RaisePropertyChanged(() => ImportData);
            }
        }

        public decimal MatchedCount
        {
            get { return _matchedCount; }
            set
            {
                _matchedCount = value;
                RaisePropertyChanged(() => MatchedCount);
            }
        }
        public decimal UnmatchedCount
        {
            get { return _unmatchedCount; }
            set
            {
                _unmatchedCount = value;
                RaisePropertyChanged(() => UnmatchedCount);
            }
        }
        public decimal TotalCount
        {
            get { return _totalCount; }
            set
            {
                _totalCount = value;
                RaisePropertyChanged(() => TotalCount);
            }
        }

        public string FileName
        {
            get { return _fileName; }
            set
            {
                _fileName = value;
                RaisePropertyChanged(() => FileName);
            }
        }

        public List<string> LstFilesPath
        {
            get { return _lstFilesPath; }
            set
            {
                _lstFilesPath = value;
                RaisePropertyChanged(() => LstFilesPath);
            }
        }
        #endregion Properties

        #region Private/Public Methods

        public SalesItemImportViewModel()
        {
            _salesItemImportDB = new SalesItemImportDB();
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        /// <summary>
        /// Cancelling closes without a prompt. An OK close with unmatched lines goes ahead only
        /// when the user answers Yes. Any other answer returns without raising the event.
        /// </summary>
        private void CloseForm(bool isOk)
        {

            if (isOk && _unmatchedCount > 0)
            {
                if (MessageBox.Show(SystemVariables.UnmatchedSalesImport, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    != DialogResult.Yes)
                {
                    return;
                }
            }
                       
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }

        public async Task ItemImport()
        {
            try
            {
                #region ItemImport

                var fileName = string.Empty;

                // FileName is read right after the event is raised, so whatever a handler sets in
                // FileName during this call is the file used. An empty or whitespace name ends the
                // import quietly.
                if (EventOpenOrderItemImportForm != null)
                {
                    EventOpenOrderItemImportForm(this.IsExcelOrderImport);
                }

                fileName = this.FileName;

                if (string.IsNullOrWhiteSpace(fileName))
                {
                    return;
                }

                HasFile = true;
                DataTable dt;
                // Any name containing ".TXT" in any letter case is read as delimited text, and
                // every other file is read as Excel.
                if (fileName.ToUpper().Contains(".TXT"))
                {
                    dt = CommonFunctions.GetDataTableFromCSV(fileName, 2);
                }
                else
                {
                    dt = CommonFunctions.GetDataTableFromExcel(fileName, false, true);
                }


                // The listed files are deleted once the table has been read, before it is
                // validated, so they are removed even when the import is rejected below.
                foreach (var fileToDelete in LstFilesPath)
                {
                    if (File.Exists(fileToDelete))
                    {
                        File.Delete(fileToDelete);   
                    }
                  
                }

                //Check if blank file
                if (dt.Columns.Count == 0 || dt.Rows.Count == 0)
                {
                    HasFile = false;
                    throw new ImportArgumentException(ExceptionMessage.ImportBlankFileMessage);
                }
                //If missing quantity
                else if (dt.Columns.Count == 1)
                {
                    HasFile = false;
                    throw new ImportArgumentException(ExceptionMessage.MissingQtyMessage);
                }

                var invData = await _salesItemImportDB.GetInvDataForSalesImport();
                _inventoryList = new List<InvEntity>(invData);
                ImportData = new ObservableCollection<SalesItemImportEntity>();
                decimal qtyData = 0;
                int lineNumber = 0;
                foreach (DataRow row in dt.Rows)
                {
                    // Rows with an empty first cell are skipped without using a line number. For
                    // example, the rows "A1", "" and "B2" get line numbers 1 and 2.
                    if (string.IsNullOrEmpty(row[0].ToString()))
                    {
                        continue;
                    }

                    var salesData = new SalesItemImportEntity();
                    //Assign Row Number
                    salesData.LineNumber = ++lineNumber;

                    //Assign Part Number
                    salesData.PartNumber = Convert.ToString(row[0]);

                    //Check if part number is valid
                    if (_inventoryList != null && !string.IsNullOrEmpty(salesData.PartNumber))
                    {
                        // Matching is exact, case-sensitive string equality against PartNumber,
                        // BarCode or BarCode2. A hit on any one of them marks the line as matched.
                        salesData.IsMatched = _inventoryList.Any(i => i.PartNumber == salesData.PartNumber || i.BarCode == salesData.PartNumber || i.BarCode2 == salesData.PartNumber);
                    }

                    //Assign Quantity
                    decimal.TryParse(Convert.ToString(row[1]), out qtyData);
                    // decimal.TryParse sets qtyData to 0 when parsing fails, so a non-numeric
                    // quantity is imported as 0 and does not reuse the value from the previous
                    // row.
                    salesData.Quantity = qtyData;

                    ImportData.Add(salesData);
                }

                //Calculate for matched, unmatched and total count
                MatchedCount = ImportData.Count(i => i.IsMatched);
                UnmatchedCount = ImportData.Count(i => !i.IsMatched);
                // The total always equals the number of lines added. For example, 5 lines with 3
                // matches give Matched 3, Unmatched 2 and Total 5.
                TotalCount = MatchedCount + UnmatchedCount;

                #endregion ItemImport
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ReleaseObject(object obj)
        {
            try
            {
                Marshal.ReleaseComObject(obj);
                obj = null;
            }
            catch (Exception)
            {
                obj = null;
            }
            finally
            {
                GC.Collect();
            }
        }

        /// <summary>
        /// In Excel order mode, the form is closed with a false result when IsExcelOrderFormInvalid
        /// is set after the import finishes. Otherwise the item import runs, and it reports its own
        /// errors.
        /// </summary>
        public async Task LoadData()
        {
            try
            {
                if(IsExcelOrderImport)
                {
                    await ExcelOrderImport();
                    if(IsExcelOrderFormInvalid && EventCloseForm != null)
                    {
                        EventCloseForm(false);
                    }
                }
                else
                {
                    await ItemImport();
                }
               
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Private/Public Methods

        #region Events
        /// <summary>
        /// The bool tells the subscriber which kind of import form to open before FileName is read.
        /// </summary>
        public delegate void DlgtOpenOrderItemImportForm(bool isExcelOrderImport);
        public event DlgtOpenOrderItemImportForm EventOpenOrderItemImportForm;
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;
        #endregion Events
    }
}
