/*
 * Lets a user view, load, check and import item master data, keeping one selected item type, file
 * format, status and category range as shared state. The fetch command reads rows from the
 * database on a worker thread, turns rich-text extended descriptions into plain text, and reports
 * progress through two events. The load command reads an Excel sheet into a table and checks its
 * column count. It then renames old-style headers to the current ones and rejects files missing a
 * column the current selection needs, before showing the rows in the grid. The import command
 * checks the grid rows, sends them to the database in one call and turns the returned text into a
 * message.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Windows.Threading;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Enums;
using DevExpress.XtraRichEdit;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Threading;
namespace Palladium.ViewModels.ControlPanel
{
    public class InvImportViewModel : BaseViewModel
    {
        InvImportDB _invImportDB;
        CommonAccessDB _commonAccessDB;
        ObservableCollection<InvCatEntity> _categoryEntity;
        InvCatEntity _selectedFromCategory;
        InvCatEntity _selectedToCategory;
        ObservableCollection<InvEntity> _inventoryEntities;
        InvEntity _selectedInventory;
        /// <summary>
        /// Rows converted from the last loaded sheet. The grid gets a new collection built from
        /// this list, so removing grid rows leaves this list as it was.
        /// </summary>
        List<InvEntity> _lstExcelData;
        ObservableCollection<string> _itemTypesList;
        string _selectedItemType;
        ObservableCollection<string> _formatList;
        string _selectedFormat;
        ObservableCollection<string> _statusList;
        string _selectedStatus;
        string _title;
        bool _isEnableCategory;
        bool _isInvWCCodeVisible;
        /// <summary>
        /// These column flags are recomputed together by ManageVisibleColumns from the item type
        /// and format. LoadFile also reads them to decide which missing columns are fatal.
        /// </summary>
        bool _showColSerialType;
        bool _showColInvNumConv;
        bool _showColStock;
        bool _showColWebItemPro;
        bool _showColVoucher;
        bool _showlastSixColumns;
        /// <summary>
        /// The country flags gate the HS and URA columns in LoadFile and the code-format checks in
        /// ImportFile. Nothing in this class assigns them.
        /// </summary>
        bool _isKenyaCountry;
        bool _isUgandaCountry;
        bool _isVisibleInventoryEntities;
        public RelayCommand GetInventoryCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        public ObservableCollection<string> ItemTypesList
        {
            get { return _itemTypesList; }
            set { _itemTypesList = value; RaisePropertyChanged(() => ItemTypesList); }
        }

        public string SelectedItemType
        {
            get { return _selectedItemType; }
            // Changing the item type also retitles the window, clears the grid and recomputes the
            // column flags through ChangeSelectedItem.
            set { _selectedItemType = value; RaisePropertyChanged(() => SelectedItemType); ChangeSelectedItem(); }
        }

        public ObservableCollection<string> FormatList
        {
            get { return _formatList; }
            set { _formatList = value; RaisePropertyChanged(() => FormatList); }
        }

        public string SelectedFormat
        {
            get { return _selectedFormat; }
            // Each change runs ChangeFormat, which may reject the choice and set this property
            // again.
            set { _selectedFormat = value; RaisePropertyChanged(() => SelectedFormat); ChangeFormat(); }
        }

        public ObservableCollection<string> StatusList
        {
            get { return _statusList; }
            set { _statusList = value; RaisePropertyChanged(() => StatusList); }
        }

        public string SelectedStatus
        {
            get { return _selectedStatus; }
            set { _selectedStatus = value; RaisePropertyChanged(() => SelectedStatus); }
        }

        public ObservableCollection<InvCatEntity> CategoryList
        {
            get { return _categoryEntity; }
            set { _categoryEntity = value; RaisePropertyChanged(() => CategoryList); }
        }

        /// <summary>
        /// The text is stored on a private InvCatEntity, not on an item of CategoryList, so the
        /// list items are left unchanged. The range check runs only once the other end has a value,
        /// so the first assignment during loading skips it.
        /// </summary>
        public string SelectedFromCategory
        {
            get { return _selectedFromCategory.Category; }
            set 
            { 
                _selectedFromCategory.Category = value; 
                RaisePropertyChanged(() => SelectedFromCategory);
                if (SelectedToCategory != null)
                {
                    ChangeInvFromCategory();
                }
            }
        }

        /// <summary>
        /// Mirror of SelectedFromCategory. The range check runs only when the From side is already
        /// set.
        /// </summary>
        public string SelectedToCategory
        {
            get { return _selectedToCategory.Category; }
            set 
            { 
                _selectedToCategory.Category = value; 
                RaisePropertyChanged(() => SelectedToCategory);
                if (SelectedFromCategory != null)
                {
                    ChangeInvToCategory();
                }
            }
        }

        public string WindowTitle
        {
            get { return _title; }
            set { _title = value; RaisePropertyChanged(() => WindowTitle); }
        }

        public bool IsEnableCategory
        {
            get { return _isEnableCategory; }
            set { _isEnableCategory = value; RaisePropertyChanged(() => IsEnableCategory); }
        }
        public bool IsInvWCCodeVisible
        {
            get { return _isInvWCCodeVisible; }
            set
            {
                _isInvWCCodeVisible = value;
                RaisePropertyChanged(() => IsInvWCCodeVisible);
            }
        }
        public ObservableCollection<InvEntity> InventoryEntities
        {
            get { return _inventoryEntities; }
            set { _inventoryEntities = value; RaisePropertyChanged(() => InventoryEntities); }
        }

        public InvEntity SelectedInventory
        {
            get { return _selectedInventory; }
            set { _selectedInventory = value; RaisePropertyChanged(() => SelectedInventory); }
        }

        /// <summary>
        /// Recomputed from SelectedFormat on every read and raises no change notice of its own.
        /// LoadFile uses it to require the numbering-convention columns.
        /// </summary>
        public bool ShowNumConv
        {
            get { return SelectedFormat == CommonFunctions.GetDescription(InvFormat.NumConv); }
        }

        public bool ShowColSerialType
        {
            get { return _showColSerialType; }
            set { _showColSerialType = value; RaisePropertyChanged(() => ShowColSerialType); }
        }

        public bool ShowlastSixColumns
        {
            get { return _showlastSixColumns; }
            set { _showlastSixColumns = value; RaisePropertyChanged(() => ShowlastSixColumns); }
        }

        public bool ShowColInvNumConv
        {
            get { return _showColInvNumConv; }
            set { _showColInvNumConv = value; RaisePropertyChanged(() => ShowColInvNumConv); }
        }

        public bool ShowColStock
        {
            get { return _showColStock; }
            set { _showColStock = value; RaisePropertyChanged(() => ShowColStock); }
        }

        public bool ShowColWebItemPro
        {
            get { return _showColWebItemPro; }
            set { _showColWebItemPro = value; RaisePropertyChanged(() => ShowColWebItemPro); }
        }

        public bool ShowColVoucher
        {
            get { return _showColVoucher; }
            set { _showColVoucher = value; RaisePropertyChanged(() => ShowColVoucher); }
        }
        public bool IsVisibleInventoryEntities
        {
            get { return _isVisibleInventoryEntities; }
            set { _isVisibleInventoryEntities = value; RaisePropertyChanged(() => IsVisibleInventoryEntities); }
        } 

        public bool IsKenyaCountry
        {
            get { return _isKenyaCountry; }
            set { _isKenyaCountry = value; RaisePropertyChanged(() => IsKenyaCountry); }
        }

        public bool IsUgandaCountry
        {
            get { return _isUgandaCountry; }
            set { _isUgandaCountry = value; RaisePropertyChanged(() => IsUgandaCountry); }
        }

        /// <summary>
        /// Progress text for the caller's status display. An empty string is sent once a fetch or
        /// import ends or fails.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised before a long fetch or import starts, so a subscriber can open its progress
        /// display. It is invoked without a null check.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        
        #region Variables
        /// <summary>
        /// This is the NEW HEADER
        /// </summary>
        private string[] _arrayFields = new string[] {"Part Number", "BarCode", "BarCode2", "Desc", "Category", "SubCategory", "SubCategory Group", "Buy Unit", "Stock Unit", "Buy To Stock", "Sell Unit", "Sell From Stock", "AddInfo",  "Field1", "Field2", "Field3", "Field4", "Field5", "Field6", "Repair Charge", "Is Serial Type", "Serial Type", "Default Sale Qty", "Extended Desc", "Is Inactive", "Is Webstore Item", "Dimension Profile", "IsItemNumConvUsed", "Item Segment 1", "Item Segment 2", "Item Segment 3", "Item Segment 4", "Inv Num Conv", "Voucher Code", "RST Terminal Sync", "Use LPP On PO", "Cost On PO", "Standard Cost", "BOM Notes", "Width", "Height", "Depth", "Cube", "Mass", "Volumetric Weight", "Unit Of Measure", "Factor", "IsInclInvForecast", "IsDimProSales", "IsDimProPurchases", "InvWCCode", "Safety Factor", "Order Lead Time", "Days Sales in Stock", "Economic Order Qty", "Minimum Order Quantity", "HS Code", "HS Desc", "URA Code"};
        /// <summary>
        /// This is the OLD HEADER
        /// </summary>
        private string[] _arrayFieldsOld = new string[] { "strPartNumber", "strBarCode", "strBarCode2", "strDesc", "strCategory", "strSubCategory", "strSubCategoryGroup", "strBuyUnit", "strStockUnit", "decBuyToStock", "strSellUnit", "decSellFromStock", "strAddInfo","strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "decRepairCharge", "bitInvSerialType", "strInvSerialType", "decDefSaleQty", "strExtendedDesc", "bitInactive", "bitWebstoreItem", "strDimProCode", "bitItemNumConvUsed", "strItemSegment1", "strItemSegment2", "strItemSegment3", "strItemSegment4", "strInvNumConv", "strVoucherCode", "strRSTTerminalSync", "bitUseLPPOnPO", "decCostOnPO", "decStandardCost", "strBOMNotes", "decW", "decH", "decD", "decCube", "decMass", "decVolumetricWeight", "strUnitOfMeasure", "decFactor", "bitInclInvForecast", "bitDimProSales", "bitDimProPurchases", "strInvWCCode", "decSafetyFactorPer", "decOrderLeadTime", "decDaysSalesinStock", "decEconomicOrderQty", "decMinimumOrderQuantity", "strHSCode", "strHSDesc", "strURACode" };
        #endregion Variables

        #region Constructor
        /// <summary>
        /// The two category holders are created before GetCategoryList runs, because both category
        /// getters dereference them. Each list loader also picks a default, which runs that
        /// property's change handler.
        /// </summary>
        public InvImportViewModel()
        {
            _invImportDB = new InvImportDB();
            _commonAccessDB = new CommonAccessDB();
            GetInventoryCommand = new RelayCommand(BindInventory);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            _selectedToCategory = new InvCatEntity();
            _selectedFromCategory = new InvCatEntity();
            GetItemTypesList();
            GetFormatList();
            GetStatusList();
            GetCategoryList();
        }
        #endregion Constructor

        #region Methods
        private void GetItemTypesList()
        {
            // The default selection runs ChangeSelectedItem. Later code uses the position in this
            // list as the ItemType value, so the list order must match the enum order.
            ItemTypesList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<ItemType>());
            SelectedItemType = CommonFunctions.GetDescription(ItemType.Inventory);
        }

        private void GetFormatList()
        {
            FormatList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<InvFormat>());
            // FormatList is filled before SelectedFormat is set, because ChangeFormat looks up the
            // new value's position in it.
            SelectedFormat = CommonFunctions.GetDescription(InvFormat.Standard);
        }

        private void GetStatusList()
        {
            StatusList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<InvStatus>());
            SelectedStatus = CommonFunctions.GetDescription(InvStatus.Inactive);
        }

        /// <summary>
        /// Fills the list asynchronously and then selects the first category as From and the last
        /// as To. Setting From first skips the range check because To is still null. Setting To
        /// then compares position 0 with the last position, so the full range stays as picked.
        /// </summary>
        private async void GetCategoryList()
        {
            var lstInvCat = await _commonAccessDB.GetInvCategory();
            CategoryList = new ObservableCollection<InvCatEntity>(lstInvCat);
            if (CategoryList.Count > 0)
            {
                SelectedFromCategory = CategoryList.ElementAt(0).Category;
                SelectedToCategory = CategoryList.ElementAt(CategoryList.Count - 1).Category;
            }
        }

        private void ChangeSelectedItem()
        {
            // Only the Inventory type enables the category range. The grid is cleared so rows
            // loaded for one type are never imported under another.
            WindowTitle = string.Format(SystemVariables.ImportInventoryTitle, SelectedItemType);
            IsEnableCategory = SelectedItemType == CommonFunctions.GetDescription(ItemType.Inventory);
            InventoryEntities = null;
            ManageVisibleColumns();
        }

        private void ChangeFormat()
        {
            // The second entry of the format list is refused while the item-numbering convention
            // setting is off. The warning is shown and the standard format is picked again, which
            // runs this method once more with the new value.
            if (FormatList.IndexOf(SelectedFormat) == 1 && !SystemVariables.PL_ItemNumConvention)
            {
                MessageBox.Show(SystemVariables.ItemNumConventionDisabled, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                SelectedFormat = CommonFunctions.GetDescription(InvFormat.Standard);
            }
            else
            {
                InventoryEntities = null;
                ManageVisibleColumns();
            }
        }

        private void ChangeInvFromCategory()
        {
            // Keeps From at or before To in list order. For example, picking From at position 5
            // while To is at 2 moves To to 5. That re-entry finds the two positions equal and
            // stops there. First throws if a selected text is not in CategoryList.
            if (CategoryList.IndexOf(CategoryList.First(c => c.Category == SelectedFromCategory)) > CategoryList.IndexOf(CategoryList.First(c => c.Category == SelectedToCategory)))
            {
                SelectedToCategory = SelectedFromCategory;
            }
        }

        private void ChangeInvToCategory()
        {
            // Mirror rule for the To side: a To placed before From pulls From down to match it.
            if (CategoryList.IndexOf(CategoryList.First(c => c.Category == SelectedFromCategory)) > CategoryList.IndexOf(CategoryList.First(c => c.Category == SelectedToCategory)))
            {
                SelectedFromCategory = SelectedToCategory;
            }
        }

        /// <summary>
        /// For example, Gift Voucher with Standard turns on only the voucher column. Inventory with
        /// the numbering-convention format turns on all six flags.
        /// </summary>
        private void ManageVisibleColumns()
        {
            ShowColSerialType = SelectedItemType == CommonFunctions.GetDescription(ItemType.Inventory);
            ShowColInvNumConv = SelectedFormat == CommonFunctions.GetDescription(InvFormat.NumConv);
            ShowColVoucher = SelectedItemType == CommonFunctions.GetDescription(ItemType.GiftVoucher) || (SelectedItemType == CommonFunctions.GetDescription(ItemType.Inventory) && SelectedFormat == CommonFunctions.GetDescription(InvFormat.NumConv) );
            ShowColWebItemPro = SelectedItemType != CommonFunctions.GetDescription(ItemType.GiftVoucher);
            // The stock columns are hidden only for Gift Voucher in the standard format. Every
            // other type or format keeps them.
            ShowColStock = SelectedItemType != CommonFunctions.GetDescription(ItemType.GiftVoucher) || SelectedFormat != CommonFunctions.GetDescription(InvFormat.Standard);
            ShowlastSixColumns=SelectedItemType==CommonFunctions.GetDescription(ItemType.Inventory);
        }

        /// <summary>
        /// Shows the grid area at once and then does the fetch, text conversion and progress
        /// reporting on a worker thread. Any failure is shown in the error dialog, and the finally
        /// block always clears the status text.
        /// </summary>
        private async void BindInventory()
        {
            try
            {
                IsVisibleInventoryEntities = true;
                await Task.Run(async () =>
                {
                    // The filters are sent as list positions for format, item type and status,
                    // plus the category texts as a range and the sort setting.
                    var lstInventory =
                        new ObservableCollection<InvEntity>(
                            await
                            _invImportDB.GetInventoryData(FormatList.IndexOf(SelectedFormat),
                                ItemTypesList.IndexOf(SelectedItemType), StatusList.IndexOf(SelectedStatus),
                                SelectedFromCategory, SelectedToCategory, SystemVariables.PL_InvSortDescription));
                    // A new rich-edit control loads each description as HTML and reads back its
                    // plain text, so the grid shows no markup.
                    foreach (InvEntity item in lstInventory)
                    {
                        RichEditControl richEditControl = new RichEditControl();
                        richEditControl.HtmlText = item.ExtendedDesc;
                        item.ExtendedDesc = richEditControl.Text;
                    }
                    // The open event is raised on the application dispatcher, because this code
                    // runs on a pool thread where a direct call would reach UI code from the wrong
                    // thread.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus.Invoke();
                    }
                    else { System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => { EvenOpenProgressStatus.Invoke(); })); }
                    // Progress is reported one step per row with a one-millisecond pause. For 300
                    // rows that sends counts from 0 to 299 out of 300 and adds at least about 300
                    // ms.
                    for (int i = 0; i < lstInventory.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus.Invoke(string.Format(SystemVariables.GetStatusStatic, i, lstInventory.Count()));
                        }
                    }
                    // The grid collection is replaced only after all rows have been converted, so
                    // a failure leaves the earlier grid contents in place.
                    InventoryEntities = lstInventory;
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                if (EventUpdateProgressStatus != null) { EventUpdateProgressStatus.Invoke(""); }
            }
        }

        /// <summary>
        /// Cancelled or empty reads return null and leave the grid unchanged. Any check failure
        /// throws an ImportArgumentException, which the catch shows without loading rows.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                var dataExcelData = CommonFunctions.GetDataTableFromExcel();
                if (dataExcelData != null)
                {
                    // Exact column counts are required per item type and format. In the
                    // numbering-convention format these are 56 for Inventory, 42 for Gift Voucher
                    // and 43 for Labor. In other formats they are 49, 34 and 37. Any other item
                    // type skips the count check.
                    if (SelectedFormat == CommonFunctions.GetDescription(InvFormat.NumConv))
                    {
                        // The list position of the selected type is compared with the ItemType
                        // values, so this depends on ItemTypesList keeping the enum order.
                        switch (ItemTypesList.IndexOf(SelectedItemType))
                        {
                            case (int)ItemType.Inventory:
                                if (dataExcelData.Columns.Count != 56)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                            case (int)ItemType.GiftVoucher:
                                if (dataExcelData.Columns.Count != 42)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                            case (int)ItemType.Labor:
                                if (dataExcelData.Columns.Count != 43)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                        }
                    }
                    else
                    {
                        switch (ItemTypesList.IndexOf(SelectedItemType))
                        {
                            case (int)ItemType.Inventory:
                                if (dataExcelData.Columns.Count != 49)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                            case (int)ItemType.GiftVoucher:
                                if (dataExcelData.Columns.Count != 34)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                            case (int)ItemType.Labor:
                                if (dataExcelData.Columns.Count != 37)
                                    throw new ImportArgumentException(
                                        string.Format(ExceptionMessage.ImproperInventoryMessage,
                                            SelectedInventory, SelectedFormat));
                                break;
                        }
                    }
                    // The old and new header arrays pair up by position, so both must keep the
                    // same order. The same index is used for the old name and the current header.
                    int index = 0;
                    foreach (var item in _arrayFields)
                    {
                        try
                        {
                            // Renames a column that still carries its old header to the current
                            // header. When the old name is absent, the lookup fails and the empty
                            // catch ignores it, so files already using current headers pass
                            // through.
                            dataExcelData.Columns[_arrayFieldsOld[index]].ColumnName = item;
                        }
                        catch (Exception) { }

                        // A header still missing after the rename is fatal only when the current
                        // selection needs it. Each group below is tied to the visibility flag of
                        // that group, so hidden columns may be left out.
                        if (!dataExcelData.Columns.Contains(item.ToString()))
                        {
                            switch (item)
                            {
                                case "Buy To Stock":
                                case "Sell From Stock":
                                    // For example, a Gift Voucher file in the standard format
                                    // hides stock, so a missing "Buy To Stock" is allowed. An
                                    // Inventory file must have it.
                                    if (ShowColStock)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;

                                case "IsDimProPurchases":
                                case "IsDimProSales":
                                    if (ShowColSerialType)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;

                                case "InvWCCode":
                                case "Safety Factor":
                                case "Order Lead Time":
                                case "Days Sales in Stock":
                                case "Economic Order Qty":
                                case "Minimum Order Quantity":
                                    if (ShowlastSixColumns)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;

                                case "Is Serial Type":
                                    if (ShowColSerialType)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.IsSerialType));
                                    break;

                                case "Serial Type":
                                    if (ShowColSerialType)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.SerialType));
                                    break;

                                case "Is Webstore Item":
                                case "Dimension Profile":
                                    if (ShowColWebItemPro)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;
                                case "IsItemNumConvUsed":
                                    if (ShowNumConv)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.IsItemNumConvUsed));
                                    break;
                                case "Item Segment 1":
                                case "Item Segment 2":
                                case "Item Segment 3":
                                case "Item Segment 4":
                                    if (ShowNumConv)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;
                                case "Inv Num Conv":
                                    if (ShowNumConv)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.ItemNumConv));
                                    break;

                                case "Voucher Code":
                                    if (ShowColVoucher)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;

                                case "BOM Notes":
                                    if (ShowColSerialType)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;
                                // The two purchase-order columns are required for every type and
                                // format.
                                case "Use LPP On PO":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.UseLPPOnPO));

                                case "Cost On PO":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.CostOnPO));

                                case "IsInclInvForecast":
                                    if (ShowColSerialType)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.InvForecasting));
                                    break;
                                case "HS Code":
                                case "HS Desc":
                                    // The HS columns are required only when the Kenya flag is set,
                                    // and the URA column only when the Uganda flag is set.
                                    if (IsKenyaCountry)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;

                                case "URA Code":
                                    if (IsUgandaCountry)
                                        throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                                    break;
                                // Any header not listed above, such as "Part Number" or "Desc", is
                                // always required.
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, item));
                            }
                        }
                        // The loop stops after the last header.
                        if (++index == _arrayFields.Length)
                        {
                            break;
                        }
                    }
                    // The table's columns, now under current header names, are turned into
                    // InvEntity rows. The grid gets its own copy of that list.
                    _lstExcelData = CommonFunctions.ConvertTo<InvEntity>(dataExcelData, true, false);
                    InventoryEntities = new ObservableCollection<InvEntity>(_lstExcelData);
                    IsVisibleInventoryEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Does nothing when the grid is empty. Otherwise it asks for confirmation and then runs
        /// every row check before any data is sent. The first failing row throws and stops the
        /// whole import with an error dialog.
        /// </summary>
        private async void ImportFile()
        {
            try
            {
                if (InventoryEntities != null && InventoryEntities.Count > 0)
                {
                    if (MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        return;
                    // The progress display opens before validation, so a later check failure still
                    // clears the status in the catch block.
                    EvenOpenProgressStatus.Invoke();
                    // In the numbering-convention format, each row's four segments are rebuilt
                    // from its convention code and part number. Rows flagged as using the
                    // convention must match all four segments.
                    if (SelectedFormat == CommonFunctions.GetDescription(InvFormat.NumConv))
                    {
                        int i = 0;
                        foreach (var item in InventoryEntities)
                        {
                            ++i;
                            // Rows not flagged as using the convention are still parsed here, but
                            // their segments are not compared.
                            var itemNumConvBuild = new HelperClasses.ItemNumConvBuild();
                            itemNumConvBuild.GetItemNumConvSegments(item.InvNumConv, item.PartNumber);
                            if (item.IsItemNumConvUsed)
                            {
                                if (item.ItemSegment1.CompareTo(itemNumConvBuild.Segment1) != 0)
                                {
                                    // The message carries the segment number, the value in the
                                    // file, the expected value and the row's position in the grid,
                                    // counted from 1.
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvNumConvMissmatchMesage, 1, item.ItemSegment1, itemNumConvBuild.Segment1, i));
                                }
                                if (item.ItemSegment2.CompareTo(itemNumConvBuild.Segment2) != 0)
                                {
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvNumConvMissmatchMesage, 2, item.ItemSegment2, itemNumConvBuild.Segment2, i));
                                }
                                if (item.ItemSegment3.CompareTo(itemNumConvBuild.Segment3) != 0)
                                {
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvNumConvMissmatchMesage, 3, item.ItemSegment3, itemNumConvBuild.Segment3, i));
                                }
                                if (item.ItemSegment4.CompareTo(itemNumConvBuild.Segment4) != 0)
                                {
                                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvNumConvMissmatchMesage, 4, item.ItemSegment4, itemNumConvBuild.Segment4, i));
                                }
                            }
                        }
                    }
                    if (IsKenyaCountry)
                    {
                        int i = 0;
                        foreach (var item in InventoryEntities)
                        {
                            ++i;
                            // Blank codes and one-character codes skip the format check.
                            if (!string.IsNullOrWhiteSpace(item.HSCode) && item.HSCode.Length > 1)
                            { //To check HS Code should be in format of 9999.99.99
                                // A mask of zeros needs a digit in every position, so
                                // MaskCompleted is true only for eight digits laid out as 4.2.2
                                // with the dots.
                                if (!(new MaskedTextBox { Mask = "0000.00.00", Text = item.HSCode }.MaskCompleted))
                                {
                                    throw new InvalidUserOperationException("Please Enter Valid HS Code for Item(" + item.PartNumber + ") on Line(" + i.ToString() + ").");
                                }
                                // A valid HS code with no description takes the part number as its
                                // description. This changes the row before it is sent.
                                if (string.IsNullOrWhiteSpace(item.HSDesc))
                                {
                                    item.HSDesc = item.PartNumber;
                                }
                            }
                        }
                    }
                    if (IsUgandaCountry)
                    {
                        int i = 0;
                        foreach (var item in InventoryEntities)
                        {
                            ++i;
                            // The same eight-digit check applies to the URA code, but here no
                            // field is filled in.
                            if (!string.IsNullOrWhiteSpace(item.URACode) && item.URACode.Length > 1)
                            { //To check URA Code should be in format of 9999.99.99
                                if (!(new MaskedTextBox { Mask = "0000.00.00", Text = item.URACode }.MaskCompleted))
                                {
                                    throw new InvalidUserOperationException("Please Enter Valid URA Code for Item(" + item.PartNumber + ") on Line(" + i.ToString() + ").");
                                }

                            }
                        }
                    }
                    string importResult = string.Empty;
                    // The database call runs off the UI thread. importResult is captured so the
                    // parsing below can read it after the await.
                    await Task.Run(async () =>
                    {
                        importResult = await _invImportDB.ImportInventory(InventoryEntities, FormatList.IndexOf(SelectedFormat), ItemTypesList.IndexOf(SelectedItemType));
                        // Surrounding double quotes are removed before any keyword test or
                        // substring parsing, so they cannot shift the positions used below.
                        importResult = importResult.TrimStart('\"');
                        importResult = importResult.TrimEnd('\"');
                        // The per-row progress loop is only a display step after the database call
                        // has finished. It runs whenever the result has no "error" in it.
                        if (!importResult.ToLower().Contains("error"))
                        {

                            for (int i = 0; i < InventoryEntities.Count; i++)
                            {
                                Thread.Sleep(1);
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus.Invoke(string.Format(SystemVariables.ImportStatus, i, InventoryEntities.Count()));
                                }
                            }
                        }
                    });
                    // Any result without "success" is a failure. Results with "error" show a
                    // warning, and all other results are thrown into the error dialog.
                    if (!importResult.ToLower().Contains("success"))
                    {
                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null) { EventUpdateProgressStatus.Invoke(""); }
                            // The code is read between the first space and the first colon. For
                            // example, "Error 123:text" gives a start of 6 and a length of 9 - 5 -
                            // 1 = 3, so the code is 123 and the message is "text". Text that is
                            // not numeric, or a code outside the short range, throws and ends in
                            // the catch.
                            short errorCode = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            // Everything after the first colon becomes the text passed into the
                            // warning format.
                            string strMagMessage = importResult.Substring(importResult.IndexOf(':') + 1);
                            // Only these two codes get their own warning text. Any other error
                            // code shows the returned error text.
                            if (errorCode == 547)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportInventoryError547, strMagMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                            else if (errorCode == 8152)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportError8152, strMagMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                            else
                            {
                                MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                        {
                            // Thrown here, this result reaches the catch block, which clears the
                            // status and shows the text in the error dialog.
                            throw new InvalidUserOperationException(importResult);
                        }
                        return;
                    }
                    // Reads two numbers from a success result. For example, "success: 10,8" gives
                    // a start of 7 + 2 = 9 and a length of 11 - 7 - 2 = 2, so the total is 10. The
                    // text after the comma gives an insert count of 8. Counts above the Int16
                    // range throw and end in the error dialog.
                    int recordTotal = Convert.ToInt16(importResult.Substring(importResult.IndexOf(":") + 2, importResult.IndexOf(',') - importResult.IndexOf(':') - 2));
                    int insertCount = Convert.ToInt16(importResult.Substring(importResult.IndexOf(",") + 1));
                    if (EventUpdateProgressStatus != null) { EventUpdateProgressStatus.Invoke(""); }
                    MessageBox.Show(string.Format(SystemVariables.ImportCount, recordTotal, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                if (EventUpdateProgressStatus != null) { EventUpdateProgressStatus.Invoke(""); }
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Removes the chosen row from the grid only. Since ImportFile sends the grid collection,
        /// the removed row is not imported, while the loaded list keeps it.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedInventory != null)
            {
                InventoryEntities.Remove(SelectedInventory);
            }
        }
        #endregion Methods
    }
}
