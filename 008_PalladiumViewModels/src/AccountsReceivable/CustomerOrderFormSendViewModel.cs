/*
 * Generates a PDF ordering form for each checked customer into a folder the user picks, with the
 * list filtered by price list, search text and an inactive toggle. SendNowClick checks the
 * selection on the UI thread, then runs the Excel work on a separate STA thread while the UI
 * thread pumps messages until that thread ends. The worker reports progress through the dialog's
 * dispatcher and hands any exception back to be shown. Each form is built in one Excel instance
 * and saved as .xlsx, then reopened in a second instance, exported to PDF, and the .xlsx is
 * deleted. Other commands select rows, toggle inactive customers and override the price-list end
 * date of selected rows.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Microsoft.Office.Interop.Excel;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using System.Windows.Forms;
using Palladium.DataAccess.Repository;

using AppExel = Microsoft.Office.Interop.Excel.Application;
using DialogResult = System.Windows.Forms.DialogResult;
using MessageBox = System.Windows.Forms.MessageBox;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
using System.ComponentModel;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class CustomerOrderFormSendViewModel : BaseViewModel
    {
        #region Members

        private string _customerSendPricelistTitle;
        /// <summary>
        /// The constructor replaces these initial values: the minimum becomes the current time, and
        /// both the maximum and the selected expiry become DateTime.MaxValue.
        /// </summary>
        private DateTime _expiryDate = new DateTime(2007, 5, 7);
        private DateTime _minExpiryDate = new DateTime(1753, 1, 1);
        private DateTime _maxExpiryDate = new DateTime(2099, 12, 31);
        private ObservableCollection<CustomerEntity> _customerOrderFormEntities;
        private CustomerOrderFormSendDB _customerOrderFormSendDB;
        private string _searchText;
        private bool _isCheckedEmail;
        private bool _isCheckedExportExcel;
        private bool _isInActive;
        /// <summary>
        /// A new dialog is created on each SendNowClick. The worker thread touches it only through
        /// its dispatcher or its DoEvents helpers.
        /// </summary>
        private ProgressDialog _myStatusForm;
        private string _folderPath;
        private FolderBrowserDialog folderBrowserDialog;
        private ContractBillingDB _contractBillingDB;
        private CustomerDB _customerDB;
        private ReceiptsDB _receiptsDB;
        private CustomerEntity customerEntity;
        private CustomerEntity _customerEmail;
        private bool _isSelectAll;
        private bool _isSelectOverride;
        private bool _isEnableUpdate;
        private List<PriceListEntity> _priceListEntity;
        private PriceListEntity _selectedPriceList;
        /// <summary>
        /// Private toggle state for CheckAllClick, kept apart from the IsSelectAll property; it
        /// flips only when the list has rows.
        /// </summary>
        private bool IsCheckAll;
        #endregion

        #region Public Properties

        public string CustomerSendPricelistTitle
        {
            get { return _customerSendPricelistTitle; }
            set
            {
                _customerSendPricelistTitle = value;
                RaisePropertyChanged(() => CustomerSendPricelistTitle);
            }
        }

        public DateTime ExpiryDate
        {
            get { return _expiryDate; }
            set
            {
                _expiryDate = value;
                RaisePropertyChanged(() => ExpiryDate);
            }
        }

        public DateTime MinExpiryDate
        {
            get { return _minExpiryDate; }
            set
            {
                _minExpiryDate = value;
                RaisePropertyChanged(() => MinExpiryDate);
            }
        }

        public DateTime MaxExpiryDate
        {
            get { return _maxExpiryDate; }
            set
            {
                _maxExpiryDate = value;
                RaisePropertyChanged(() => MaxExpiryDate);
            }
        }

        public ObservableCollection<CustomerEntity> CustomerOrderFormEntities
        {
            get { return _customerOrderFormEntities; }
            set
            {
                _customerOrderFormEntities = value;
                RaisePropertyChanged(() => CustomerOrderFormEntities);
            }
        }

        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each change of text reloads the customer list from the database.
                RefreshForm();
            }
        }

        public bool IsCheckedExportExcel
        {
            get
            {
                return _isCheckedExportExcel;
            }
            set
            {
                _isCheckedExportExcel = value;
                RaisePropertyChanged(() => IsCheckedExportExcel);
            }
        }

        public bool IsCheckedEmail
        {
            get
            {
                return _isCheckedEmail;
            }
            set
            {
                _isCheckedEmail = value;
                RaisePropertyChanged(() => IsCheckedEmail);
            }
        }

        public bool IsInActive
        {
            get
            {
                return _isInActive;
            }
            set
            {
                _isInActive = value;
                RaisePropertyChanged(() => IsInActive);
            }
        }

        public bool IsSelectAll
        {
            get
            {
                return _isSelectAll;
            }
            set
            {
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);

                // Pushes the new value onto every loaded row; with no rows loaded, only the flag
                // changes.
                if (CustomerOrderFormEntities != null)
                {
                    for (int i = 0; i < CustomerOrderFormEntities.Count; i++)
                    {
                        CustomerOrderFormEntities[i].IsRowSelected = IsSelectAll;
                    }
                }
            }
        }

        public bool IsSelectOverride
        {
            get { return _isSelectOverride; }
            set
            {
                _isSelectOverride = value;
                RaisePropertyChanged(() => IsSelectOverride);
            }
        }

        public bool IsEnableUpdate
        {
            get { return _isEnableUpdate; }
            set
            {
                _isEnableUpdate = value;
                RaisePropertyChanged(() => IsEnableUpdate);
            }
        }

        public List<PriceListEntity> AllPriceList
        {
            get { return _priceListEntity; }
            set
            {
                _priceListEntity = value;
                RaisePropertyChanged(() => AllPriceList);
            }
        }

        public PriceListEntity SelectedPriceList
        {
            get { return _selectedPriceList; }
            set
            {
                _selectedPriceList = value;
                RaisePropertyChanged(() => SelectedPriceList);
                // Selecting a price list reloads the customers filtered by that list's code.
                PriceListSelectedChanged();
            }
        }
        #endregion

        #region Commands

        public RelayCommand InActiveClickCommand { get; set; }
        public RelayCommand SendNowClickCommand { get; set; }
        public RelayCommand checkedChangeCommand { get; set; }
        public RelayCommand UpdateComand { get; set; }
        public RelayCommand CheckAllCommand { get; set; }
        #endregion

        #region OpenFolderBrowserPicker Event

        public delegate bool DlgtOpenFolderBrowserPicker();

        public event DlgtOpenFolderBrowserPicker EventOpenFolderBrowserPicker;

        #endregion OpenFolderBrowserPicker Event

        #region Constructor

        /// <summary>
        /// RefreshPricelist is started first but not awaited, so the RefreshForm call below runs
        /// with no price list selected and filters on an empty string. When the lists arrive,
        /// selecting the first one triggers a second reload through the SelectedPriceList setter.
        /// Both reloads are async void, and either may finish last.
        /// </summary>
        public CustomerOrderFormSendViewModel()
        {
            _customerOrderFormSendDB = new CustomerOrderFormSendDB();
            _contractBillingDB = new ContractBillingDB();
            _customerDB = new CustomerDB();
            _receiptsDB = new ReceiptsDB();
            // Export is on by default, which makes SendNowClick open the output folder after a
            // successful run.
            IsCheckedExportExcel = true;
            CustomerSendPricelistTitle = "Send " + SystemVariables.PL_NameCustomer + " Order Forms";
            MinExpiryDate = DateTime.Now;
            MaxExpiryDate = DateTime.MaxValue;
            ExpiryDate = DateTime.MaxValue;
            InActiveClickCommand = new RelayCommand(InActiveClick);
            SendNowClickCommand = new RelayCommand(SendNowClick);
            checkedChangeCommand = new RelayCommand(OverrideCheckedChange);
            UpdateComand = new RelayCommand(UpdateClick);
            CheckAllCommand = new RelayCommand(CheckAllClick);
            RefreshPricelist();
            RefreshForm();
        }


        #endregion Constructor

        #region Public Methods

        /// <summary>
        /// Flips the inactive filter and reloads the list with it.
        /// </summary>
        public void InActiveClick()
        {
            IsInActive = !IsInActive;
            RefreshForm();
        }

        public async void RefreshForm()
        {
            // Passes the inactive flag, the search text, and the selected list's PriceList
            // converted to text, or an empty string when no list is selected.
            IEnumerable<CustomerEntity> customerOrderFormEntities = await _customerOrderFormSendDB.GetCustomerInfo(IsInActive, SearchText, SelectedPriceList == null ? string.Empty : Convert.ToString(SelectedPriceList.PriceList));
            // A new collection replaces every row object, so checks made on the old rows are not
            // carried over.
            CustomerOrderFormEntities = new ObservableCollection<CustomerEntity>(customerOrderFormEntities);
        }

        /// <summary>
        /// Works in three stages: a selection check, a folder pick with an optional confirmation,
        /// and the generation thread. Any return after the second try begins still passes through
        /// its finally block, which closes the progress dialog.
        /// </summary>
        public async void SendNowClick()
        {
            try
            {
                bool ischecked = false;

                // Stops at the first checked row; a null list throws here, and the catch below
                // shows the error.
                for (int iRowInx = 0; iRowInx < CustomerOrderFormEntities.Count; iRowInx++)
                {
                    if (CustomerOrderFormEntities[iRowInx].IsRowSelected)
                    {
                        ischecked = true;
                        break;
                    }
                }

                // Both branches reject the same condition, no checked row; the email option only
                // chooses which message is shown.
                if (IsCheckedEmail)
                {
                    if (!ischecked)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.NoCustomerChecked);
                    }
                }
                else
                {
                    if (!ischecked)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.NoCustomerCheckedForExport);
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return;
            }

            // The dialog is created before the try so that the catch and finally blocks below can
            // always hide and close it.
            _myStatusForm = new ProgressDialog();
            _myStatusForm.SetStaus("Generating Order Form...");
            int generationCounter = 0;

            try
            {
                _folderPath = Environment.CurrentDirectory;
                folderBrowserDialog = new FolderBrowserDialog();

                string fileName;

                AppExel app = null;
                Workbook workBook = null;
                Worksheet worksheet = null;

                folderBrowserDialog = new FolderBrowserDialog();
                // Cancelling the folder picker, or getting a blank path, ends the command without
                // generating anything.
                if (folderBrowserDialog.ShowDialog() != DialogResult.OK) return;

                _folderPath = folderBrowserDialog.SelectedPath;
                if (string.IsNullOrEmpty(_folderPath))
                    return;

                Email email = new Email();
                FormsSets formsSets = new FormsSets(false, "");

                int checkedCount = 0;
                // Counts the checked rows to decide whether to ask for confirmation before a batch
                // run.
                if (CustomerOrderFormEntities != null && CustomerOrderFormEntities.Count > 0)
                {
                    foreach (CustomerEntity entity in CustomerOrderFormEntities)
                    {
                        if (entity.IsRowSelected)
                        {
                            checkedCount = checkedCount + 1;
                        }
                    }
                }

                // The dialog is shown only after a folder is chosen, so a cancelled picker never
                // displays it.
                _myStatusForm.SetStaus("Generating Order Form, Please Wait...");
                _myStatusForm.Show();

                // Only runs with two or more checked customers ask the yes/no question; answering
                // No ends the command before the worker starts.
                if (checkedCount > 1)
                {
                    if (MessageBox.Show(string.Format(ExceptionMessage.FunctionNotTerminated), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        return;
                }

                // The worker writes this, and the UI thread reads it only after the worker has
                // finished, so the failure is reported on the UI thread.
                Exception threadEx = null;

                // Everything inside this delegate runs on the worker thread. Database tasks are
                // waited on with GetAwaiter().GetResult(), which blocks this thread but not the UI
                // thread.
                Thread threadProcess = new Thread(delegate ()
                {
                    try
                    {
                        // Company details are loaded once and used in the header of every form.
                        CompanyEntity companyEntity = _customerDB.GetCompanyInfo().GetAwaiter().GetResult();

                        //// Read all the necessary details      


                        IEnumerable<CustomerEntity> customerEntities = CustomerOrderFormEntities;
                        // This inventory list is also the lookup used later for each product's
                        // vial size, so every product on a form must appear in it.
                        IEnumerable<InvEntity> invEntities = _customerOrderFormSendDB.GetInventoryInfo().GetAwaiter().GetResult();

                        IEnumerable<TradeDiscountMatrixEntity> tradeDiscountMatrixEntities = _customerOrderFormSendDB.GetTradeDiscountMatrixInfo().GetAwaiter().GetResult();

                        IEnumerable<ValueBasedPricingDTEntity> _valuePriceMatrixEntities = _customerOrderFormSendDB.GetValueBasedPricingInfo().GetAwaiter().GetResult();

                        IEnumerable<ValueBasedPricingDTEntity> _excludeMatrixEntities = _valuePriceMatrixEntities.Where(x => x.Type == (byte)ValuePricingType.ExcludeProducts);
                        IEnumerable<ValueBasedPricingDTEntity> _growthMatrixEntities = _valuePriceMatrixEntities.Where(x => x.Type == (byte)ValuePricingType.PharmacyGrowth);

                        if (invEntities != null)
                        {
                            List<InvEntity> selectedInvEntities = invEntities.ToList();
                            selectedInvEntities = selectedInvEntities.OrderBy(i => i.Category).ThenBy(i => i.ItemNumber).ToList();
                            for (int fieldIndex = 0; fieldIndex < selectedInvEntities.Count; fieldIndex++)
                            {
                                InvEntity invEntity = selectedInvEntities[fieldIndex];
                                FormsSetsFields field = new FormsSetsFields(invEntity.ItemNumber, invEntity.Category, invEntity.ItemDescription);
                                formsSets.FormsSetsFieldList.Add(field);
                            }
                        }

                        //// Generate the pdf file

                        string fileNameXlsx = string.Empty;
                        string fileNamePdf = string.Empty;

                        // The dialog belongs to the UI thread: this thread changes it through its dispatcher.
                        _myStatusForm.Dispatcher.Invoke(new System.Action(() =>
                        {
                            // Makes the progress bar visible before the first form is built.
                            _myStatusForm.ProgBar.Visibility = System.Windows.Visibility.Visible;
                            _myStatusForm.ProgBar.Maximum = generationCounter;
                        }));

                        // Iterates every row of the displayed collection itself, reading
                        // IsRowSelected as it goes.
                        foreach (CustomerEntity orderEntity in customerEntities)
                        {
                            if (orderEntity.IsRowSelected)
                            {
                                // Files are named from the division and customer number. For
                                // example, ARDivNo 01 and CustomerNo 123 give
                                // 01-123-Customer_Ordering_Form.xlsx and the matching .pdf in the
                                // chosen folder.
                                fileName = orderEntity.ARDivNo + "-" + orderEntity.CustomerNo + "-";

                                fileNameXlsx = _folderPath + @"\" + fileName + @"Customer_Ordering_Form" + @".xlsx";
                                fileNamePdf = _folderPath + @"\" + fileName + @"Customer_Ordering_Form" + @".pdf";


                                // Each customer gets its own Excel instance, which quits again
                                // once the workbook is saved.
                                app = new AppExel();
                                app.Workbooks.Add(Type.Missing);

                                workBook = app.ActiveWorkbook;
                                // Saving under the final path right away binds the workbook to
                                // that .xlsx, so the later Save writes there and the export step
                                // can reopen it.
                                workBook.SaveAs(fileNameXlsx, XlFileFormat.xlOpenXMLWorkbook, Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing, XlSaveAsAccessMode.xlExclusive, Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing, Type.Missing);


                                // Excel collections are 1-based, so Sheets[1] is the first
                                // worksheet of the new workbook.
                                worksheet = (Worksheet) workBook.Sheets[1];
                                worksheet.Name = @"OrderingFormTemplate";

                                // Rows 1 to 11 hold company and customer details in column A. Row
                                // 12 holds a banner in B12 stamped with the current month and year
                                // as MM-yyyy. Row 13 holds the column headers.
                                worksheet.Range["A1", "E1"].EntireRow.RowHeight = 20; // Company Name
                                worksheet.Range["A2", "E2"].EntireRow.RowHeight = 30; // Customer Name
                                worksheet.Range["A3", "E3"].EntireRow.RowHeight = 15; // Address1
                                worksheet.Range["A4", "E4"].EntireRow.RowHeight = 15; // Blank
                                worksheet.Range["A5", "E5"].EntireRow.RowHeight = 15; // Address2
                                worksheet.Range["A6", "E6"].EntireRow.RowHeight = 15; // City State Zip
                                worksheet.Range["A7", "E7"].EntireRow.RowHeight = 15; // Country
                                worksheet.Range["A8", "E8"].EntireRow.RowHeight = 15; // Blank
                                worksheet.Range["A9", "E9"].EntireRow.RowHeight = 15; // Email
                                worksheet.Range["A10", "E10"].EntireRow.RowHeight = 15; // PhoneNumber
                                worksheet.Range["A11", "E11"].EntireRow.RowHeight = 15; // FaxNumber
                                worksheet.Range["A12", "A12"].EntireRow.RowHeight = 20; // Blank
                                worksheet.Range["A12", "C12"].EntireRow.RowHeight = 20; // Please Complete
                                worksheet.Range["D12", "E12"].EntireRow.RowHeight = 20; // Blank
                                worksheet.Range["A13", "E13"].EntireRow.RowHeight = 15; // Blank

                                ((Range) worksheet.Cells[1, 1]).Value2 = companyEntity.CompanyName; // Company Name
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[1, 1]).Font)).Bold =
                                    true;
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[1, 1]).Font)).Name =
                                    "Calibri";
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[1, 1]).Font)).Size =
                                    15;
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[1, 1]).Font)).Color =
                                    0x7a5c3b;

                                ((Range) worksheet.Cells[2, 1]).Value2 = orderEntity.CustomerName; // Customer Name
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[2, 1]).Font)).Bold =
                                    true;
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[2, 1]).Font)).Name =
                                    "Calibri";
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[2, 1]).Font)).Size =
                                    26;
                                ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[2, 1]).Font)).Color =
                                    0x7a5c3b;

                                ((Range) worksheet.Cells[3, 1]).Value2 = orderEntity.Address1; // Address 1
                                ((Range) worksheet.Cells[3, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[3, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[3, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[4, 1]).Value2 = string.Empty; // Blank

                                ((Range) worksheet.Cells[5, 1]).Value2 = orderEntity.Address2; // Address 2
                                ((Range) worksheet.Cells[5, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[5, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[5, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[6, 1]).set_Value(null, orderEntity.City + @", " +
                                                                                orderEntity.StateOrProvince + @" " +
                                                                                orderEntity.ZipCode);
                                ((Range) worksheet.Cells[6, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[6, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[6, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[7, 1]).Value2 = orderEntity.Country; // Country
                                ((Range) worksheet.Cells[7, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[7, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[7, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[8, 1]).Value2 = string.Empty; // Blank

                                ((Range) worksheet.Cells[9, 1]).Value2 = orderEntity.Email; // Email
                                ((Range) worksheet.Cells[9, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[9, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[9, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[10, 1]).set_Value(null, orderEntity.PhoneNum); // Phone Number
                                ((Range) worksheet.Cells[10, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[10, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[10, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[11, 1]).set_Value(null, orderEntity.FaxNumber); // Fax Number
                                ((Range) worksheet.Cells[11, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[11, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[11, 1]).EntireRow.Font.Color = 0x7a5c3b;

                                ((Range) worksheet.Cells[12, 1]).Value2 = string.Empty; // Blank
                                ((Range) worksheet.Cells[12, 2]).Value2 = string.Format("Please Complete - " + DateTime.Now.ToString("MM-yyyy")); // Please complete
                                ((Range) worksheet.Cells[12, 2]).Merge(Type.Missing);
                                ((Range) worksheet.Cells[12, 2]).Font.Name = "Calibri";
                                ((Range) worksheet.Cells[12, 2]).Font.Bold = true;
                                ((Range) worksheet.Cells[12, 2]).Font.Italic = true;
                                ((Range) worksheet.Cells[12, 2]).Font.Size = 16;
                                ((Range) worksheet.Cells[12, 2]).Font.Color = 0x7a5c3b;
                                ((Range) worksheet.Cells[12, 2]).HorizontalAlignment = (XlHAlign) XlVAlign.xlVAlignCenter;
                                ((Range) worksheet.Cells[12, 2]).VerticalAlignment = (XlVAlign) XlVAlign.xlVAlignCenter;
                                ((Range) worksheet.Cells[12, 4]).Value2 = string.Empty; // Blank

                                // col is post-incremented, so the five headers land in A13 to E13
                                // and col ends at 5.
                                int row = 13;
                                int col = 1;

                                ((Range) worksheet.Cells[row, col++]).Value2 = @"Category";
                                ((Range) worksheet.Cells[row, col++]).Value2 = @"Product Number";
                                ((Range) worksheet.Cells[row, col++]).Value2 = @"Product Description";
                                ((Range) worksheet.Cells[row, col++]).Value2 = @"Vial Size";
                                ((Range) worksheet.Cells[row, col]).Value2 = @"Quantity";

                                ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Name = "Calibri";
                                ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Bold = true;
                                ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Size = 11;
                                ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Color = 0x7a5c3b;
                                ((Range) worksheet.Cells[row, 1]).EntireRow.HorizontalAlignment =
                                    (XlHAlign) XlVAlign.xlVAlignCenter;
                                ((Range) worksheet.Cells[row, 1]).EntireRow.VerticalAlignment =
                                    (XlVAlign) XlVAlign.xlVAlignCenter;

                                // Product rows start at row 14. rowFormula keeps that first row
                                // for the grand-total formula after row has moved on.
                                row++;
                                int rowFormula = row;

                                List<FormsSetsFields> seletedField = null;

                                // With FormsSetsID "-1", the form lists every inventory item,
                                // ordered by category and then item number. Any other ID lists
                                // that forms set's products, ordered by category code only.
                                if (orderEntity.FormsSetsID != "-1")
                                {
                                    FormsSets formsSet = _customerOrderFormSendDB.getItemsList(orderEntity.FormsSetsID).GetAwaiter().GetResult();

                                    seletedField = formsSet
                                        .FormsSetsFieldList
                                        .OrderBy(c => c.CategoryCode)
                                        .ToList()
                                    ;
                                }
                                else
                                {
                                    List<InvEntity> _invEntitiesTemp = new List<InvEntity>();

                                    seletedField = new List<FormsSetsFields>();

                                    // Queries the inventory again for this customer and orders it
                                    // the same way as the earlier list.
                                    _invEntitiesTemp = (List<InvEntity>) _customerOrderFormSendDB.GetInventoryInfo().GetAwaiter().GetResult();
                                    _invEntitiesTemp = _invEntitiesTemp.OrderBy(i => i.Category).ThenBy(i => i.ItemNumber).ToList();

                                    for (int fieldIndex = 0; fieldIndex < _invEntitiesTemp.Count; fieldIndex++)
                                    {
                                        InvEntity entity = (InvEntity) _invEntitiesTemp[fieldIndex];
                                        FormsSetsFields invField = new FormsSetsFields(entity.ItemNumber,
                                            entity.Category, entity.ItemDescription);

                                        seletedField.Add(invField);
                                    }
                                }

                                #region export for no split or sliplt same with free

                                // Only division codes 01, 03 and 05 here, or 04 and 06 in the next
                                // branch, get product rows, and both branches write identical
                                // rows. Any other code produces a form with the header but no
                                // products.
                                if (orderEntity.ARDivNo == @"01" || orderEntity.ARDivNo == @"03" ||
                                    orderEntity.ARDivNo == @"05")
                                {
                                    for (int eachRow = 0; eachRow < seletedField.Count; eachRow++)
                                    {
                                        FormsSetsFields field = (FormsSetsFields) seletedField[eachRow];

                                        double result;
                                        // A product number missing from the first inventory list
                                        // gives null here. Reading VialSize then throws, which
                                        // ends the whole run with that error.
                                        InvEntity invEntity =
                                            invEntities.FirstOrDefault(i => i.ItemNumber == field.ProductNumber);

                                        string vialSize = invEntity.VialSize;
                                        // Numeric text gets " units" appended ("10" becomes "10
                                        // units"). Other text gets " allowed" appended ("vial"
                                        // becomes "vial allowed"). Null becomes an empty string.
                                        if (double.TryParse(vialSize, out result))
                                        {
                                            vialSize += @" units";
                                        }
                                        else
                                        {
                                            if (vialSize == null) vialSize = "";
                                            else vialSize += " allowed";
                                        }

                                        // "0 units" and the empty string are both written as "-",
                                        // so a zero or missing vial size shows a dash in column D.
                                        if (vialSize == "0 units" |
                                            vialSize == "" |
                                            vialSize == null)
                                        {
                                            ((Range) worksheet.Cells[row, 4]).Value2 =
                                                "-"; //Empty that need to be change the format into C whilst the result is not required. 
                                        }
                                        else
                                        {
                                            ((Range) worksheet.Cells[row, 4]).Value2 =
                                                vialSize; //Vial Size
                                        }

                                        ((Range) worksheet.Cells[row, 1]).Value2 = field.CategoryCode; // Category
                                        ((Range) worksheet.Cells[row, 2]).Value2 = field.ProductNumber; // ItemNumber
                                        ((Range) worksheet.Cells[row, 3]).Value2 =
                                            field.ProductDescription; // ItemDescription

                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Name = "Calibri";
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Bold = false;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Size = 11;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Color = 0x7a5c3b;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.HorizontalAlignment =
                                            (XlHAlign) XlVAlign.xlVAlignCenter;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.VerticalAlignment =
                                            (XlVAlign) XlVAlign.xlVAlignCenter;

                                        row++;
                                    }
                                }

                                #endregion export for no split or sliplt same with free

                                #region export for split

                                else if (orderEntity.ARDivNo == @"04" || orderEntity.ARDivNo == @"06")
                                {
                                    // Writes the same row layout as the branch above.
                                    for (int eachRow = 0; eachRow < seletedField.Count; eachRow++)
                                    {
                                        FormsSetsFields field = (FormsSetsFields) seletedField[eachRow];

                                        double result;
                                        InvEntity invEntity =
                                            invEntities.FirstOrDefault(i => i.ItemNumber == field.ProductNumber);

                                        string vialSize = invEntity.VialSize;
                                        if (double.TryParse(vialSize, out result))
                                        {
                                            vialSize += @" units";
                                        }
                                        else
                                        {
                                            if (vialSize == null) vialSize = "";
                                            else vialSize += " allowed";
                                        }

                                        if (vialSize == "0 units" |
                                            vialSize == "" |
                                            vialSize == null)
                                        {
                                            ((Range) worksheet.Cells[row, 4]).Value2 =
                                                "-"; //Empty that need to be change the format into C whilst the result is not required. 
                                        }
                                        else
                                        {
                                            ((Range) worksheet.Cells[row, 4]).Value2 =
                                                vialSize; //Vial Size
                                        }

                                        ((Range) worksheet.Cells[row, 1]).Value2 = field.CategoryCode; // Category
                                        ((Range) worksheet.Cells[row, 2]).Value2 = field.ProductNumber; // ItemNumber
                                        ((Range) worksheet.Cells[row, 3]).Value2 =
                                            field.ProductDescription; // ItemDescription

                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Name = "Calibri";
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Bold = false;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Size = 11;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.Font.Color = 0x7a5c3b;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.HorizontalAlignment =
                                            (XlHAlign) XlVAlign.xlVAlignCenter;
                                        ((Range) worksheet.Cells[row, 1]).EntireRow.VerticalAlignment =
                                            (XlVAlign) XlVAlign.xlVAlignCenter;

                                        row++;
                                    }
                                }

                                #endregion export for split

                                // Divisions 03 and 06 also get a total and a comments block below
                                // the products. With 10 products, rows 14 to 23 are filled and row
                                // is 24. "Grand Total:" goes in F28, and G28 holds
                                // =SUM(SUBTOTAL(9,$G$14:$G$23)), covering rowFormula through
                                // rowFormula + count - 1 as an absolute address. "Comments:" sits
                                // in the merged cells A31:B31, and a bordered box spans A32:J32.
                                if (orderEntity.ARDivNo == @"03" || orderEntity.ARDivNo == @"06")
                                {
                                    ((Range) worksheet.Cells[row + 4, 6]).Value2 = @"Grand Total:";
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 4, 6]).Font))
                                        .Name = "Calibri";
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 4, 6]).Font))
                                        .Bold = true;
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 4, 6]).Font))
                                        .Size = 11;
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 4, 6]).Font))
                                        .Color = 0x7a5c3b;

                                    ((Range) worksheet.Cells[row + 4, 7]).set_Value(null,
                                        @"=SUM(SUBTOTAL(9," +
                                        ((Range) worksheet.Range[
                                                ((Range) worksheet.Cells[rowFormula, 7]).get_Address(false, false,
                                                    XlReferenceStyle.xlA1, Type.Missing, Type.Missing),
                                                ((Range) worksheet.Cells[rowFormula + seletedField.Count - 1, 7])
                                                .get_Address(false, false, XlReferenceStyle.xlA1, Type.Missing,
                                                    Type.Missing)]).get_Address(true, true, XlReferenceStyle.xlA1,
                                            Type.Missing, Type.Missing) + @"))");
                                    ((Range) worksheet.Cells[row + 4, 7]).Borders.LineStyle =
                                        XlLineStyle.xlContinuous;
                                    ((Range) worksheet.Cells[row + 4, 8]).Borders.LineStyle =
                                        XlLineStyle.xlContinuous;

                                    ((Range) worksheet.Cells[row + 7, 1]).Value2 = "Comments:";
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 7, 1]).Font))
                                        .Name = "Calibri";
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 7, 1]).Font))
                                        .Bold = true;
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 7, 1]).Font))
                                        .Size = 11;
                                    ((Microsoft.Office.Interop.Excel.Font) (((Range) worksheet.Cells[row + 7, 1]).Font))
                                        .Color = 0x7a5c3b;
                                    ((Range) worksheet.Cells[row + 7, 1]).EntireRow.RowHeight = 23;

                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 7, 1]),
                                        ((Range) worksheet.Cells[row + 7, 2])]).Merge(Type.Missing);
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 7, 1]),
                                        ((Range) worksheet.Cells[row + 7, 2])]).MergeCells = true;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 7, 1]),
                                        ((Range) worksheet.Cells[row + 7, 2])]).HorizontalAlignment =
                                        XlHAlign.xlHAlignLeft;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 7, 1]),
                                        ((Range) worksheet.Cells[row + 7, 2])]).VerticalAlignment =
                                        XlVAlign.xlVAlignCenter;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 7, 1]),
                                        ((Range) worksheet.Cells[row + 7, 2])]).Borders.LineStyle =
                                        XlLineStyle.xlContinuous;

                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 8, 1]),
                                        ((Range) worksheet.Cells[row + 8, 10])]).Merge(Type.Missing);
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 8, 1]),
                                        ((Range) worksheet.Cells[row + 8, 10])]).MergeCells = true;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 8, 1]),
                                        ((Range) worksheet.Cells[row + 8, 10])]).HorizontalAlignment =
                                        XlHAlign.xlHAlignLeft;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 8, 1]),
                                        ((Range) worksheet.Cells[row + 8, 10])]).VerticalAlignment =
                                        XlVAlign.xlVAlignCenter;
                                    ((Range) worksheet.Range[((Range) worksheet.Cells[row + 8, 1]),
                                        ((Range) worksheet.Cells[row + 8, 10])]).Borders.LineStyle =
                                        XlLineStyle.xlContinuous;

                                    // The print area runs from A1 to column E of the comment-box
                                    // row, for example A1:E32 in the 10-product case.
                                    worksheet.PageSetup.PrintArea =
                                        ((Range) worksheet.Range[((Range) worksheet.Cells[1, 1]),
                                            ((Range) worksheet.Cells[row + 8, 5])]).get_Address(false, false, XlReferenceStyle.xlA1, Missing.Value, Missing.Value);
                                }
                                else
                                {
                                    // Without the total block, the print area ends at column E of
                                    // the row after the last product: A1:E24 for 10 products, or
                                    // A1:E14 when no product rows were written.
                                    worksheet.PageSetup.PrintArea =
                                        ((Range) worksheet.Range[((Range) worksheet.Cells[1, 1]),
                                            ((Range) worksheet.Cells[row, 5])]).get_Address(false, false, XlReferenceStyle.xlA1,
                                            Missing.Value, Missing.Value);
                                }

                                worksheet.Columns.AutoFit();
                                worksheet.Columns.AutoFit();
                                worksheet.Columns.AutoFit();

                                // The workbook is already bound to the .xlsx path, so Save writes
                                // the finished sheet there before Excel quits.
                                workBook.Save();
                                app.Workbooks.Close();
                                app.Quit();

                                // A second Excel instance reopens the saved file to export it. In
                                // the Open call, the third argument passes ReadOnly as false and
                                // the seventh passes IgnoreReadOnlyRecommended as true.
                                Microsoft.Office.Interop.Excel.Application exApp = new Microsoft.Office.Interop.Excel.Application();
                                Microsoft.Office.Interop.Excel.Workbooks wbs = exApp.Application.Workbooks;
                                Microsoft.Office.Interop.Excel.Workbook wb = wbs.Open(fileNameXlsx, Type.Missing, false, Type.Missing, Type.Missing, Type.Missing, true, Type.Missing, Type.Missing, Type.Missing, false, Type.Missing, Type.Missing, null, null);

                                // Writes the PDF beside the .xlsx. The workbook is then closed
                                // without saving and the .xlsx deleted, so only the PDF stays in
                                // the folder.
                                wb.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, fileNamePdf);
                                wb.Close(false);

                                File.Delete(fileNameXlsx);

                                _myStatusForm.DoEvents();
                                // The worker cannot set the progress bar directly, so it goes
                                // through the dialog's dispatcher; DoEvents lets the dialog
                                // repaint.
                                _myStatusForm.Dispatcher.Invoke(new System.Action(() => { ++_myStatusForm.PgStatus.Value; }));
                            }

                            // This increment runs for every row in the list, checked or not, in
                            // addition to the one above for each generated form.
                            _myStatusForm.Dispatcher.Invoke(new System.Action(() => { ++_myStatusForm.PgStatus.Value; }));
                            _myStatusForm.PgStatus.DoEvents();
                        }
                    }
                    catch (Exception exception)
                    {
                        threadEx = exception;
                    }
                });

                // The apartment state must be set before Start. The Excel COM objects are created
                // on this single-threaded apartment thread.
                threadProcess.SetApartmentState(ApartmentState.STA);
                threadProcess.Start();

                // The UI thread spins here pumping Windows Forms messages. This keeps the window
                // responsive and lets the worker's Dispatcher.Invoke calls, which wait on the UI
                // thread, complete.
                while (threadProcess.IsAlive)
                {
                    System.Windows.Forms.Application.DoEvents();
                }

                // A failure inside the worker is rethrown here, so the catch below hides the
                // dialog and shows the error.
                if (threadEx != null)
                {
                    throw threadEx;
                }

                // The finally block closes the dialog as well, which also covers the early returns
                // above.
                _myStatusForm.Close();

                // With export checked, the chosen folder is passed to Process.Start, which opens
                // it in the shell.
                if (IsCheckedExportExcel)
                {
                    System.Diagnostics.Process.Start(_folderPath);
                }
            }
            catch (Exception exception)
            {
                _myStatusForm.Hide();
                ErrorDialog.ShowDialog(exception, false);
            }
            finally
            {
                _myStatusForm.Close();
            }
        }
        /// <summary>
        /// Releases one reference held by a COM wrapper, then forces a garbage collection in
        /// finally whether or not the release threw.
        /// </summary>
        public void ReleaseObject(object obj)
        {
            try
            {
                Marshal.ReleaseComObject(obj);
                obj = null;
            }
            catch (Exception ex)
            {
                obj = null;
            }
            finally
            {
                GC.Collect();
            }
        }


        /// <summary>
        /// Does nothing unless override is on. Stamps the expiry date onto the selected rows only.
        /// The round trip through ToString("d") and Convert.ToDateTime drops the time of day, so an
        /// expiry at 14:30 becomes midnight of that day.
        /// </summary>
        public void UpdateClick()
        {
            if (IsSelectOverride)
            {
                if (CustomerOrderFormEntities != null && CustomerOrderFormEntities.Count > 0)
                {
                    for (int iRowInx = 0; iRowInx < CustomerOrderFormEntities.Count; iRowInx++)
                    {
                        if (CustomerOrderFormEntities[iRowInx].IsRowSelected)
                        {
                            CustomerOrderFormEntities[iRowInx].ExcelPricelistEndDate = Convert.ToDateTime(ExpiryDate.ToString("d"));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Turning override on only enables Update. Turning it off reloads the customers with the
        /// current filters and copies each end date back onto the displayed row at the same index,
        /// replacing any dates UpdateClick stamped.
        /// </summary>
        public async void OverrideCheckedChange()
        {
            ObservableCollection<CustomerEntity> _customerEntities = new ObservableCollection<CustomerEntity>();

            if (IsSelectOverride)
            {
                IsEnableUpdate = true;
            }
            else
            {
                IsEnableUpdate = false;

                _customerEntities =
                    new ObservableCollection<CustomerEntity>(
                        await _customerOrderFormSendDB.GetCustomerInfo(IsInActive, SearchText, SelectedPriceList == null ? string.Empty : Convert.ToString(SelectedPriceList.PriceList)));

                if (_customerEntities != null && _customerEntities.Count > 0)
                {
                    // Rows are matched by position only, so this assumes the reload returns the
                    // same rows in the same order and at least as many as are displayed.
                    for (int iRowInx = 0; iRowInx < CustomerOrderFormEntities.Count; iRowInx++)
                    {
                        CustomerOrderFormEntities[iRowInx].ExcelPricelistEndDate =
                            _customerEntities[iRowInx].ExcelPricelistEndDate;
                    }
                }
            }
        }

        /// <summary>
        /// Selecting the first list goes through the SelectedPriceList setter and so reloads the
        /// customers. With no lists, the selection stays null and customers are filtered on an
        /// empty price-list string.
        /// </summary>
        public async void RefreshPricelist()
        {
            IEnumerable<PriceListEntity> customerOrderFormEntities = await _customerOrderFormSendDB.GetPriceList();
            AllPriceList = new List<PriceListEntity>(customerOrderFormEntities);

            if (AllPriceList != null && AllPriceList.Count > 0)
            {
                SelectedPriceList = AllPriceList[0];
            }
        }

        /// <summary>
        /// Alternates between checking and clearing every row. The toggle only changes when rows
        /// exist, so a click on an empty list leaves it as it was.
        /// </summary>
        public void CheckAllClick()
        {
            if (!IsCheckAll)
            {
                if (CustomerOrderFormEntities != null && CustomerOrderFormEntities.Count > 0)
                {
                    for (int iRowInx = 0; iRowInx < CustomerOrderFormEntities.Count; iRowInx++)
                    {
                        CustomerOrderFormEntities[iRowInx].IsRowSelected = true;
                    }
                    IsCheckAll = true;
                }
            }
            else
            {
                if (CustomerOrderFormEntities != null && CustomerOrderFormEntities.Count > 0)
                {
                    for (int iRowInx = 0; iRowInx < CustomerOrderFormEntities.Count; iRowInx++)
                    {
                        CustomerOrderFormEntities[iRowInx].IsRowSelected = false;
                    }
                    IsCheckAll = false;
                }
            }
        }
        /// <summary>
        /// Called from the SelectedPriceList setter after its change notification.
        /// </summary>
        public void PriceListSelectedChanged()
        {
            RefreshForm();
        }
        #endregion Public Methods
    }
}
