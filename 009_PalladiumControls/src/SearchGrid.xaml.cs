/*
 * A WPF user control that shows one paged, searchable grid for one of several record kinds
 * (inventory, inventory journal, inventory master, vendor or customer), chosen by a SetGridTypeTo…
 * call. That call stores the search options and loads the saved column layout for that kind from
 * an XML file in the user's application-data folder. It then builds the DataGrid columns from a
 * hard-coded column list merged with that layout and runs the first page search. Afterwards the
 * paging child control drives searches through a routed command and its Excel and Reset buttons,
 * and resizing recalculates the page size. Reordering columns, toggling them from the header menu
 * and unloading all write the layout back, while selection, double-click and Enter raise bubbling
 * events carrying the selected row.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;
using Palladium.DAL;
using System.Windows.Media;
using System.IO;
using RennoLia;

namespace Palladium.Controls
{
    public partial class SearchGrid : UserControl
    {
        #region Public Members
        /// <summary>
        /// Grid kinds, compared by equality throughout this class; the explicit numbers are not
        /// contiguous and matter only to code that casts them.
        /// </summary>
        public enum eGridType
        {
            InventoryPicker = 1,
            InventoryMaster = 2,
            VendorPicker = 3,
            CustomerPicker = 5,
            ProjectPicker = 7,
            InvDocPicker = 8,
            InventoryPickerJournal = 9
        }
        #endregion

        #region Constructor
        /// <summary>
        /// Does not call InitializeComponent, create _dal or bind the paging command; the
        /// connection-string overload is the one that wires the grid up.
        /// </summary>
        public SearchGrid() { }

        /// <summary>
        /// Builds the XAML children, the data-access object used by every search and full export,
        /// and the hooks from the paging control back into this grid.
        /// </summary>
        public SearchGrid(string ConnectionString)
        {
            InitializeComponent();

            _dal = new DAL.DAL(ConnectionString);

            // link the changed index event to the control
            _changedIndex = new RoutedUICommand("ChangedIndex", "ChangedIndex", typeof(SearchGrid));
            // The paging control executes this command when its page index changes; the binding
            // below routes it to OnChangeIndexCommandHandler, which reloads the current page
            // without resetting the index.
            gridPaging1.ChangedIndexCommand = _changedIndex;
            var changedIndexCommandBinding = new CommandBinding { Command = _changedIndex };
            changedIndexCommandBinding.Executed += new ExecutedRoutedEventHandler(OnChangeIndexCommandHandler);
            // Registered on this control's own CommandBindings so the command, executed from
            // inside the paging child, finds its handler here as it routes up the tree.
            this.CommandBindings.Add(changedIndexCommandBinding);

            // Excel and Reset are buttons owned by the paging control; their clicks are handled by
            // this grid because only it knows the grid kind and current options.
            gridPaging1.ExcelClicked += new RoutedEventHandler(grdSearch_ExcelClicked);
            gridPaging1.ResetClicked += new RoutedEventHandler(grdSearch_ResetClicked);
        }

        /// <summary>
        /// Restores the default column layout for the current grid kind without reloading rows: the
        /// working list is replaced with an empty one so SetColumns clones the freshly built
        /// defaults, IgnoreSettings=true skips the saved layout, and RefreshData=false keeps the
        /// rows already shown. The saved file keeps the old layout until the next SaveSettings
        /// call.
        /// </summary>
        void grdSearch_ResetClicked(object sender, RoutedEventArgs e)
        {
            try
            {
                // The finally block puts the arrow cursor back even when rebuilding the columns
                // throws.
                this.Cursor = Cursors.Wait;
                _gridDisplayColumns = new GridDisplayColumnList();
                // Only the three default-column builders are reached; grid kinds without a branch
                // leave the working list empty.
                if (_gridType == eGridType.InventoryMaster) { SetInvoiceMasterGridColumns(false, true); }
                else if (_gridType == eGridType.InventoryPicker || _gridType == eGridType.InventoryPickerJournal) 
                {
                    SetInvoicePickerGridColumns(false, true);
                }
                else if (_gridType == eGridType.VendorPicker || _gridType == eGridType.CustomerPicker)
                {
                    SetCustomerAndVendorPickerGridColumns(false, true);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                this.Cursor = Cursors.Arrow;
            }
        }

        /// <summary>
        /// Yes exports just the rows already bound to the grid; No re-queries from page 1 with the
        /// page size set to the paging control's TotalCount, so one page holds every match, e.g. a
        /// total of 2,350 becomes a call for page 1 with 2,350 rows. Both paths export with the
        /// working column list, so hidden or resized columns follow the current layout.
        /// </summary>
        private void grdSearch_ExcelClicked(object sender, RoutedEventArgs e)
        {
            try
            {
                if (MessageBox.Show("Would you like to export only the current page?", "Palladium", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    if (_gridType == eGridType.InventoryPicker)
                    {
                        ObservableCollection<GridInventory> invColl = new ObservableCollection<GridInventory>();
                        // The cast assumes ItemsSource is the ObservableCollection<object> set by
                        // the Run…Search methods; rows of any other type are dropped by the type
                        // check.
                        foreach (var item in (ObservableCollection<object>)grdSearch.ItemsSource)
                        {
                            if (item is GridInventory) invColl.Add((GridInventory)item);
                        }
                        ExportToExcel<GridInventory, ObservableCollection<GridInventory>> excelExport =
                            new ExportToExcel<GridInventory, ObservableCollection<GridInventory>>(invColl, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.InventoryPickerJournal)
                    {
                        ObservableCollection<GridInventoryJournal> invColl = new ObservableCollection<GridInventoryJournal>();
                        foreach (var item in (ObservableCollection<object>)grdSearch.ItemsSource)
                        {
                            if (item is GridInventoryJournal) invColl.Add((GridInventoryJournal)item);
                        }
                        ExportToExcel<GridInventoryJournal, ObservableCollection<GridInventoryJournal>> excelExport =
                            new ExportToExcel<GridInventoryJournal, ObservableCollection<GridInventoryJournal>>(invColl, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.InventoryMaster)
                    {
                        ObservableCollection<GridInventoryMasterWithImage> invColl = new ObservableCollection<GridInventoryMasterWithImage>();
                        foreach (var item in (ObservableCollection<object>)grdSearch.ItemsSource)
                        {
                            if (item is GridInventoryMasterWithImage) invColl.Add((GridInventoryMasterWithImage)item);
                        }
                        ExportToExcel<GridInventoryMasterWithImage, ObservableCollection<GridInventoryMasterWithImage>> excelExport =
                            new ExportToExcel<GridInventoryMasterWithImage, ObservableCollection<GridInventoryMasterWithImage>>(invColl, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.VendorPicker)
                    {
                        ObservableCollection<GridVendorWithImage> invColl = new ObservableCollection<GridVendorWithImage>();
                        foreach (var item in (ObservableCollection<object>)grdSearch.ItemsSource)
                        {
                            if (item is GridVendorWithImage) invColl.Add((GridVendorWithImage)item);
                        }
                        ExportToExcel<GridVendorWithImage, ObservableCollection<GridVendorWithImage>> excelExport =
                            new ExportToExcel<GridVendorWithImage, ObservableCollection<GridVendorWithImage>>(invColl, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.CustomerPicker)
                    {
                        ObservableCollection<GridCustomerWithImage> invColl = new ObservableCollection<GridCustomerWithImage>();
                        foreach (var item in (ObservableCollection<object>)grdSearch.ItemsSource)
                        {
                            if (item is GridCustomerWithImage) invColl.Add((GridCustomerWithImage)item);
                        }
                        ExportToExcel<GridCustomerWithImage, ObservableCollection<GridCustomerWithImage>> excelExport =
                            new ExportToExcel<GridCustomerWithImage, ObservableCollection<GridCustomerWithImage>>(invColl, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    
                }
                else
                {
                    if (_gridType == eGridType.InventoryPicker)
                    {
                        // Needed only for the out parameter; the total is already known from the
                        // paging control.
                        int resultCount;
                        ExportToExcel<GridInventory, ObservableCollection<GridInventory>> excelExport =
                            new ExportToExcel<GridInventory, ObservableCollection<GridInventory>>(
                           new ObservableCollection<GridInventory>(_dal.GetGridInventory(1, gridPaging1.TotalCount, _inventoryPickerOptions.OrderByField,
                            true, _inventoryPickerOptions.SearchText, _inventoryPickerOptions.IsInactive,
                            _inventoryPickerOptions.IsItem, _inventoryPickerOptions.DealerToolsMode,
                            _inventoryPickerOptions.UserName, _inventoryPickerOptions.InvForecastItem, out resultCount)), _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.InventoryPickerJournal)
                    {
                        int resultCount;
                        ExportToExcel<GridInventoryJournal, ObservableCollection<GridInventoryJournal>> excelExport =
                            new ExportToExcel<GridInventoryJournal, ObservableCollection<GridInventoryJournal>>(
                           new ObservableCollection<GridInventoryJournal>(_dal.GetGridInventoryJournals(1, gridPaging1.TotalCount, _inventoryPickerOptions.OrderByField,
                            true, _inventoryPickerOptions.SearchText,
                            out resultCount)), _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.InventoryMaster)
                    {
                        int resultCount;
                        System.Drawing.Size size = new System.Drawing.Size();
                        size.Height = 16;
                        size.Width = 16;
                        // Fetches all matching master rows in one page, then wraps each with its
                        // image before export, as RunInvoiceMasterSearch does for display.
                        var result = _dal.GetGridInventoryMaster(1, gridPaging1.TotalCount, _inventoryMasterOptions.OrderByField,
                                true, _inventoryMasterOptions.SearchText, _inventoryMasterOptions.IsInactive, _inventoryMasterOptions.DealerToolsMode,
                                _inventoryMasterOptions.UserName, _inventoryMasterOptions.InvForecastItem, out resultCount, _inventoryMasterOptions.Category,
                                _inventoryMasterOptions.SubCategory, _inventoryMasterOptions.Group);
                        ObservableCollection<GridInventoryMasterWithImage> coll = new ObservableCollection<GridInventoryMasterWithImage>();
                        foreach (var item in result)
                        {
                            // Each raw row is paired with the image set held in the master
                            // options, so the export matches what the grid shows.
                            coll.Add(ExtensionMethods.ToGridInventoryMasterWithImage(item, _inventoryMasterOptions.Images));
                        }

                        ExportToExcel<GridInventoryMasterWithImage, ObservableCollection<GridInventoryMasterWithImage>> excelExport =
                            new ExportToExcel<GridInventoryMasterWithImage, ObservableCollection<GridInventoryMasterWithImage>>(coll, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.VendorPicker)
                    {
                        int resultCount;
                        System.Drawing.Size size = new System.Drawing.Size();
                        size.Height = 16;
                        size.Width = 16;
                        // Vendor rows are fetched with the vendor options and wrapped with the
                        // vendor image set.
                        var result = _dal.GetGridVendor(1, gridPaging1.TotalCount, _vendorPickerOptions.OrderByField,
                                                    true, _vendorPickerOptions.SearchText, _vendorPickerOptions.IsInactive,
                                                    _vendorPickerOptions.IsOrdersOnly, _vendorPickerOptions.IsBalancesOnly, out resultCount);
                        ObservableCollection<GridVendorWithImage> coll = new ObservableCollection<GridVendorWithImage>();
                        foreach (var item in result)
                        {
                            coll.Add(ExtensionMethods.ToGridVendorWithImage(item, _vendorPickerOptions.Images));
                        }

                        ExportToExcel<GridVendorWithImage, ObservableCollection<GridVendorWithImage>> excelExport =
                            new ExportToExcel<GridVendorWithImage, ObservableCollection<GridVendorWithImage>>(coll, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                    else if (_gridType == eGridType.CustomerPicker)
                    {
                        int resultCount;
                        System.Drawing.Size size = new System.Drawing.Size();
                        size.Height = 16;
                        size.Width = 16;
                        // Customer rows are fetched with the customer options and wrapped with the
                        // customer image set.
                        var result = _dal.GetGridCustomer(1, gridPaging1.TotalCount, _customerPickerOptions.OrderByField,
                                                   true, _customerPickerOptions.SearchText, _customerPickerOptions.IsInactive,
                                                   _customerPickerOptions.IsOrdersOnly, _customerPickerOptions.IsBalancesOnly, out resultCount);
                        ObservableCollection<GridCustomerWithImage> coll = new ObservableCollection<GridCustomerWithImage>();
                        foreach (var item in result)
                        {
                            coll.Add(ExtensionMethods.ToGridCustomerWithImage(item, _customerPickerOptions.Images));
                        }

                        ExportToExcel<GridCustomerWithImage, ObservableCollection<GridCustomerWithImage>> excelExport =
                            new ExportToExcel<GridCustomerWithImage, ObservableCollection<GridCustomerWithImage>>(coll, _gridDisplayColumns);
                        excelExport.GenerateReport();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Order matters: the options and grid kind must be set before LoadSettings, which picks
        /// the settings file by _gridType, and before the column builder, whose SetColumns merges
        /// those settings and then runs the first search.
        /// </summary>
        public void SetGridTypeToInventoryPicker(InventoryPickerOptions Options)
        {
            _inventoryPickerOptions = Options;
            _gridType = eGridType.InventoryPicker;
            LoadSettings();
            SetInvoicePickerGridColumns();
        }

        /// <summary>
        /// Copies three fields into _journalOptions rather than keeping the caller's object.
        /// LoadSettings has no journal branch, so the saved layout is whatever
        /// _serializableGridColumns already held, and the picker column set is reused.
        /// </summary>
        public void SetGridTypeToInventoryPicker(SearchOptions Options)
        {
            _journalOptions.IsInactive = Options.IsInactive;
            _journalOptions.OrderByField = Options.OrderByField;
            _journalOptions.SearchText = Options.SearchText;
            _gridType = eGridType.InventoryPickerJournal;
            LoadSettings();
            SetInvoicePickerGridColumns();
        }

        /// <summary>
        /// Passes RefreshData=false, so unlike the other set-up calls no search runs until the user
        /// searches or the paging control or a resize triggers one.
        /// </summary>
        public void SetGridTypeToInventoryMaster(InventoryMasterOptions Options)
        {
            _inventoryMasterOptions = Options;
            _gridType = eGridType.InventoryMaster;
            LoadSettings();
            SetInvoiceMasterGridColumns(false);
        }

        /// <summary>
        /// Copies the option fields into _vendorPickerOptions, which the vendor and customer page
        /// searches both read, and selects the VendorPicker kind and its settings file.
        /// </summary>
        public void SetGridTypeToCustomerAndVendorPicker(CustomerAndVendorPickerOptions Options)
        {
            _vendorPickerOptions.IsInactive = Options.IsInactive;
            _vendorPickerOptions.IsBalancesOnly = Options.IsBalancesOnly;
            _vendorPickerOptions.IsOrdersOnly = Options.IsOrdersOnly;
            _vendorPickerOptions.OrderByField = Options.OrderByField;
            _vendorPickerOptions.SearchText = Options.SearchText;
            _gridType = eGridType.VendorPicker;
            LoadSettings();
            SetCustomerAndVendorPickerGridColumns();
        }

        /// <summary>
        /// Raised from SelectionChanged with the grid's selected row as the event source, so
        /// handlers read the row from e.Source.
        /// </summary>
        public static readonly RoutedEvent SelectedEvent =
            EventManager.RegisterRoutedEvent("SelectItems", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(SearchGrid));
        public event RoutedEventHandler Selected
        {
            add { AddHandler(SelectedEvent, value); }
            remove { RemoveHandler(SelectedEvent, value); }
        }

        /// <summary>
        /// Raised both by a double-click and by Enter in the grid, in each case with the grid's
        /// selected row as the event source.
        /// </summary>
        public static readonly RoutedEvent DoubleClickEvent =
            EventManager.RegisterRoutedEvent("MouseDoubleClick", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(SearchGrid));


        public event RoutedEventHandler DoubleClick
        {
            add { AddHandler(DoubleClickEvent, value); }
            remove { RemoveHandler(DoubleClickEvent, value); }
        }

        /// <summary>
        /// Only stored and round-tripped through the inventory picker settings file; nothing in
        /// this control changes selection behaviour from it.
        /// </summary>
        public bool IsMultipleSelect
        {
            get { return _isMultipleSelect; }
            set { _isMultipleSelect = value; }
        }

        /// <summary>
        /// Rows of the current page only; each Run…Search replaces it with a new collection that
        /// becomes the grid's ItemsSource.
        /// </summary>
        ObservableCollection<object> _list = new ObservableCollection<object>();
        /// <summary>
        /// Width snapshot taken when the working column list is first filled; _item_Click uses it
        /// to restore a column's width when it is shown again.
        /// </summary>
        GridDisplayWidthList _widths = new GridDisplayWidthList();
        /// <summary>
        /// Saved layout: filled by LoadSettings from the XML file, refreshed from the live grid by
        /// SaveSettings, and merged into column lists by field name in
        /// RearrangeDisplayGridBasedOnSettings. Stays an empty list when no file exists, which
        /// leaves the defaults untouched.
        /// </summary>
        List<SerializableGridColumn> _serializableGridColumns = new List<SerializableGridColumn>();
        /// <summary>
        /// Stays InventoryPicker until one of the SetGridTypeTo… methods is called.
        /// </summary>
        eGridType _gridType = eGridType.InventoryPicker;
        InventoryPickerOptions _inventoryPickerOptions = new InventoryPickerOptions();
        InventoryMasterOptions _inventoryMasterOptions = new InventoryMasterOptions();
        /// <summary>
        /// Read by the vendor and customer page searches and by the vendor full export.
        /// </summary>
        CustomerAndVendorPickerOptions _vendorPickerOptions = new CustomerAndVendorPickerOptions();
        CustomerAndVendorPickerOptions _customerPickerOptions = new CustomerAndVendorPickerOptions();
        ProjectPickerOptions _projectPickerOptions = new ProjectPickerOptions();
        GridInvPickerOptions _gridInvPickerOptions = new GridInvPickerOptions();
        SearchOptions _journalOptions = new SearchOptions();
        Palladium.DAL.DAL _dal;
        private bool _isMultipleSelect = false;
        private readonly RoutedUICommand _changedIndex;

        /// <summary>
        /// Working column list: null until SetColumns first fills it, then the source for the
        /// header context menu, Excel exports and DoSearch's settings merge. Each entry's Index is
        /// its position in grdSearch.Columns.
        /// </summary>
        private GridDisplayColumnList _gridDisplayColumns;
        public GridDisplayColumnList GridDisplayColumns
        {
            get { return _gridDisplayColumns; }
            set { _gridDisplayColumns = value; }
        }

        private object _selectedItem = null;
        /// <summary>
        /// Set in SelectionChanged from the grid's CurrentItem, falling back to the first row when
        /// there is no current item.
        /// </summary>
        public object SelectedItem
        {
            get { return _selectedItem; }
            set { _selectedItem = value; }
        }

        /// <summary>
        /// Refreshed to the paging control's page size after every resize.
        /// </summary>
        private int _visibleItemCount = 0;
        public int VisibleItemCount
        {
            get { return _visibleItemCount; }
            set { _visibleItemCount = value;}
        }
        /// <summary>
        /// Set the first item in the grid to be selected
        /// </summary>
        public void SetFirstItemSelected()
        {
            // Row containers are virtualized, so the first row may have no DataGridRow yet right
            // after ScrollIntoView. UpdateLayout forces generation before a second lookup, and if
            // that still fails only the grid's SelectedItem is set.
            if (grdSearch.Items.Count > 0)
            {
                grdSearch.SelectedItem = grdSearch.Items[0];
                grdSearch.ScrollIntoView(grdSearch.Items[0]);
                DataGridRow dataGridRow = (DataGridRow)grdSearch.ItemContainerGenerator.ContainerFromIndex(0);
                if (dataGridRow == null)
                {
                    grdSearch.UpdateLayout();
                    grdSearch.ScrollIntoView(grdSearch.Items[0]);
                    dataGridRow = (DataGridRow)grdSearch.ItemContainerGenerator.ContainerFromIndex(0);
                }
                if (dataGridRow != null) dataGridRow.IsSelected = true;
            }
        }
        #endregion
        #region Private Members
        /// <summary>
        /// Builds the eight inventory picker columns. Index 0–7 must match the order they are
        /// added, because SetColumns adds grid columns in list order and _item_Click indexes
        /// grdSearch.Columns by Index. By default it reloads data and applies saved settings; Reset
        /// passes false and true.
        /// </summary>
        private void SetInvoicePickerGridColumns(bool RefreshData = true, bool IgnoreSettings = false)
        {
            GridDisplayColumnList gridColumns = new GridDisplayColumnList();

            GridDisplayColumn col = null;

            col = new GridDisplayColumn();
            // Width 0 makes SetColumns collapse this column, and IsAbleToBeVisible=false keeps it
            // out of the header menu, so it cannot be shown.
            col.FieldName = "intType";
            col.DisplayName = "Type";
            col.Width = 0;
            col.Index = 0;
            col.IsAbleToBeVisible = false;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strPartNumber";
            col.DisplayName = "Number";
            col.Width = 100;
            col.Index = 1;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strDesc";
            col.DisplayName = "Description";
            col.Width = 400;
            col.IsStar = true;
            col.Index = 2;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumAvail";
            col.DisplayName = "Available";
            // Numeric columns are right-aligned and formatted "0.#", e.g. 12.50 shows as "12.5"
            // and 7.00 as "7".
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Numeric;
            col.Width = 100;
            col.Index = 3;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strBarCode";
            col.DisplayName = "Barcode";
            col.Width = 100;
            col.Index = 4;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strBarCode2";
            col.DisplayName = "Barcode 2";
            col.Width = 100;
            col.Index = 5;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strItemCode";
            col.DisplayName = "Item Code";
            col.Width = 100;
            col.Index = 6;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strItemDesc";
            col.DisplayName = "Item Description";
            col.Width = 400;
            col.Index = 7;
            gridColumns.Add(col);

            SetColumns(gridColumns, RefreshData, IgnoreSettings);
        }

        /// <summary>
        /// Builds the eleven inventory master columns, starting with the image column at Index 0,
        /// which SetColumns turns into a template column with an empty header.
        /// </summary>
        private void SetInvoiceMasterGridColumns(bool RefreshData = true, bool IgnoreSettings = false)
        {
            GridDisplayColumnList gridColumns = new GridDisplayColumnList();
            GridDisplayColumn col = null;

            col = new GridDisplayColumn();
            col.FieldName = "ImageUri";
            col.DisplayName = "Image";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Image;
            col.IsAbleToBeVisible = false;
            col.Width = 50;
            col.Index = 0;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "intType";
            col.DisplayName = "Type";
            col.Width = 0;
            col.Index = 1;
            col.IsAbleToBeVisible = false;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strPartNumber";
            col.DisplayName = "Number";
            col.Width = 105;
            col.Index = 2;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strDesc";
            col.DisplayName = "Description";
            col.Width = 230;
            col.IsStar = true;
            col.Index = 3;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strCategory";
            col.DisplayName = "Category";
            col.Width = 125;
            col.Index = 4;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            // Decimal4 only right-aligns; with no format string the bound value's own text is
            // shown.
            col.FieldName = "decSumAvail";
            col.DisplayName = "Available";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            col.Width = 100;
            col.Index = 5;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumAlloc";
            col.DisplayName = "Allocated";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            col.Width = 100;
            col.Index = 6;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumManuf";
            col.DisplayName = "Manufacture";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            col.Width = 100;
            col.Index = 7;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumOnHand";
            col.DisplayName = "On Hand";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            col.Width = 100;
            col.Index = 8;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumOnOrder";
            col.DisplayName = "Purchase Order";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            col.Width = 100;
            col.Index = 9;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decSumValue";
            col.DisplayName = "Value";
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Decimal4;
            // Overrides the type's default formatting in SetColumns: at least two and at most
            // three decimals, e.g. 12.5 shows as "12.50" and 3.1416 as "3.142".
            col.FormatString = "0.00#";
            col.Width = 100;
            col.Index = 10;
            gridColumns.Add(col);

            SetColumns(gridColumns, RefreshData, IgnoreSettings);
        }

        /// <summary>
        /// Builds the five columns shared by the vendor and customer pickers; the bound field names
        /// are the same for both row types.
        /// </summary>
        private void SetCustomerAndVendorPickerGridColumns(bool RefreshData = true, bool IgnoreSettings = false)
        {
            GridDisplayColumnList gridColumns = new GridDisplayColumnList();

            GridDisplayColumn col = null;

            col = new GridDisplayColumn();
            col.FieldName = "strVendName";
            col.DisplayName = "Number";
            col.Width = 120;
            // Indexes here start at 0, like the other column lists.
            col.Index = 0;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strVendDesc";
            col.DisplayName = "Name";
            col.Width = 250;
            col.IsStar = true;
            col.Index = 1;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strCity";
            col.DisplayName = "City";
            col.Width = 115;
            col.Index = 2;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "strPhone";
            col.DisplayName = "Phone";
            col.Width = 110;
            col.Index = 3;
            gridColumns.Add(col);

            col = new GridDisplayColumn();
            col.FieldName = "decBalDue";
            col.DisplayName = "Balance Due";
            // Currency columns are right-aligned and use the standard "c" currency format.
            col.ColumnDataType = GridDisplayColumn.eColumnDataType.Currency;
            col.Width = 100;
            col.Index = 4;
            gridColumns.Add(col);

            SetColumns(gridColumns, RefreshData, IgnoreSettings);
        }

        /// <summary>
        /// Public entry that reloads the current page without resetting the page index.
        /// </summary>
        public void pageNevigation()
        {
            DoSearch(false);
        }

        /// <summary>
        /// Runs the search for the current grid kind and stores its total in the paging control.
        /// ResetPageIndex=true (the search button) goes back to the first page; paging, resizing
        /// and initial loads pass false. Page index and size are read after the optional reset. It
        /// ends by merging the saved layout into the working list, which only edits that list and
        /// does not rebuild grid columns.
        /// </summary>
        private void DoSearch(bool ResetPageIndex = true)
        {
            if (ResetPageIndex) gridPaging1.ResetPageIndex();
            int pageIndex = gridPaging1.PageIndex;
            int pageSize = gridPaging1.PageSize;
            if (_gridType == eGridType.InventoryPicker) { gridPaging1.TotalCount = RunInvoicePickerSearch(pageIndex, pageSize); }
            else if (_gridType == eGridType.InventoryPickerJournal) { gridPaging1.TotalCount = RunInventoryPickerJournalSearch(pageIndex, pageSize); }
            else if (_gridType == eGridType.InventoryMaster) { gridPaging1.TotalCount = RunInvoiceMasterSearch(pageIndex, pageSize); }
            else if (_gridType == eGridType.VendorPicker) { gridPaging1.TotalCount = RunVendorPickerSearch(pageIndex, pageSize); }
            else if (_gridType == eGridType.CustomerPicker) { gridPaging1.TotalCount = RunCustomerPickerSearch(pageIndex, pageSize); }

            RearrangeDisplayGridBasedOnSettings(_gridDisplayColumns);
        }

        /// <summary>
        /// A new search always starts from the first page.
        /// </summary>
        private void ButtonDataClick(object sender, RoutedEventArgs e)
        {
            DoSearch(true);
        }

        /// <summary>
        /// Runs when the paging control executes the changed-index command; keeps the page index
        /// the paging control just set.
        /// </summary>
        private void OnChangeIndexCommandHandler(object sender, ExecutedRoutedEventArgs e)
        {
            try
            {
                DoSearch(false);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Fetches one page of inventory rows and returns the total match count reported by the
        /// data layer, not the rows on the page, e.g. 2,350 matches with a page size of 25 shows 25
        /// rows and returns 2,350. The rows are copied into a new object collection. Clearing
        /// ItemsSource before assigning it detaches the old collection, and Refresh regenerates the
        /// view.
        /// </summary>
        private int RunInvoicePickerSearch(int pageIndex, int pageSize)
        {
            try
            {
                int resultCount;
                var result = _dal.GetGridInventory(pageIndex, pageSize, _inventoryPickerOptions.OrderByField,
                    true, _inventoryPickerOptions.SearchText, _inventoryPickerOptions.IsInactive,
                    _inventoryPickerOptions.IsItem, _inventoryPickerOptions.DealerToolsMode,
                    _inventoryPickerOptions.UserName, _inventoryPickerOptions.InvForecastItem, out resultCount);

                _list = new ObservableCollection<object>();
                foreach (var item in result)
                {
                    _list.Add(item);
                }
                grdSearch.ItemsSource = null;
                grdSearch.ItemsSource = _list;
                grdSearch.Items.Refresh();

                return resultCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same page-load pattern as the inventory picker, using only order field and search text
        /// from _journalOptions.
        /// </summary>
        private int RunInventoryPickerJournalSearch(int pageIndex, int pageSize)
        {
            try
            {
                int resultCount;
                var result = _dal.GetGridInventoryJournals(pageIndex, pageSize, _journalOptions.OrderByField,
                    true, _journalOptions.SearchText,out resultCount);

                _list = new ObservableCollection<object>();
                foreach (var item in result)
                {
                    _list.Add(item);
                }
                grdSearch.ItemsSource = null;
                grdSearch.ItemsSource = _list;
                grdSearch.Items.Refresh();

                return resultCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Each raw master row is wrapped with its image through ToGridInventoryMasterWithImage
        /// before binding, so the image column's ImageUri binding has a value to show.
        /// </summary>
        private int RunInvoiceMasterSearch(int pageIndex, int pageSize)
        {
            try
            {
                int resultCount;
                var result = _dal.GetGridInventoryMaster(pageIndex, pageSize, _inventoryMasterOptions.OrderByField,
                    true, _inventoryMasterOptions.SearchText, _inventoryMasterOptions.IsInactive,
                    _inventoryMasterOptions.DealerToolsMode, _inventoryMasterOptions.UserName,
                    _inventoryMasterOptions.InvForecastItem, out resultCount, _inventoryMasterOptions.Category,
                    _inventoryMasterOptions.SubCategory, _inventoryMasterOptions.Group);

                List<GridInventoryMasterWithImage> invColl = new List<GridInventoryMasterWithImage>();
                foreach (var item in result)
                {
                    invColl.Add(ExtensionMethods.ToGridInventoryMasterWithImage(item, _inventoryMasterOptions.Images));
                }

                _list = new ObservableCollection<object>();
                foreach (var item in invColl)
                {
                    _list.Add(item);
                }
                grdSearch.ItemsSource = null;
                grdSearch.ItemsSource = _list;
                grdSearch.Items.Refresh();

                return resultCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Vendor rows are wrapped with images before binding; the returned total feeds the paging
        /// control.
        /// </summary>
        private int RunVendorPickerSearch(int pageIndex, int pageSize)
        {
            try
            {
                int resultCount;
                var result = _dal.GetGridVendor(pageIndex, pageSize, _vendorPickerOptions.OrderByField,
                    true, _vendorPickerOptions.SearchText, _vendorPickerOptions.IsInactive, 
                    _vendorPickerOptions.IsOrdersOnly, _vendorPickerOptions.IsBalancesOnly, out resultCount);

                List<GridVendorWithImage> invColl = new List<GridVendorWithImage>();
                foreach (var item in result)
                {
                    invColl.Add(ExtensionMethods.ToGridVendorWithImage(item, _inventoryMasterOptions.Images));
                }
                
                _list = new ObservableCollection<object>();
                foreach (var item in invColl)
                {
                    _list.Add(item);
                }
                grdSearch.ItemsSource = null;
                grdSearch.ItemsSource = _list;
                grdSearch.Items.Refresh();

                return resultCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Customer rows are filtered with the shared _vendorPickerOptions fields and wrapped with
        /// images before binding.
        /// </summary>
        private int RunCustomerPickerSearch(int pageIndex, int pageSize)
        {
            try
            {
                int resultCount;
                var result = _dal.GetGridCustomer(pageIndex, pageSize, _vendorPickerOptions.OrderByField,
                    true, _vendorPickerOptions.SearchText, _vendorPickerOptions.IsInactive,
                    _vendorPickerOptions.IsOrdersOnly, _vendorPickerOptions.IsBalancesOnly, out resultCount);

                List<GridCustomerWithImage> invColl = new List<GridCustomerWithImage>();
                foreach (var item in result)
                {
                    invColl.Add(ExtensionMethods.ToGridCustomerWithImage(item, _inventoryMasterOptions.Images));
                }

                _list = new ObservableCollection<object>();
                foreach (var item in invColl)
                {
                    _list.Add(item);
                }
                grdSearch.ItemsSource = null;
                grdSearch.ItemsSource = _list;
                grdSearch.Items.Refresh();

                return resultCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Used to get the serialized version of the current grid's column settings
        /// </summary>
        /// <returns></returns>
        public List<SerializableGridColumn> GetColumns()
        {
            // Captures the live grid layout for saving. Index is the column's position in
            // grdSearch.Columns (creation order) and DisplayIndex its on-screen position. Width is
            // cast from DataGridLength.Value, and FieldName comes from SortMemberPath, which is
            // the key RearrangeDisplayGridBasedOnSettings matches on.
            List<SerializableGridColumn> GridColumns = new List<SerializableGridColumn>();

            int x = 0;
            foreach (DataGridColumn Column in grdSearch.Columns)
            {
                SerializableGridColumn serializableGridColumn = new SerializableGridColumn();

                serializableGridColumn.Index = x;
                serializableGridColumn.Width = (int)Column.Width.Value;
                serializableGridColumn.FieldName = Column.SortMemberPath;
                serializableGridColumn.DisplayIndex = Column.DisplayIndex;
                // Columns hidden by this control are Collapsed, which neither branch matches;
                // their saved width of 0 is what keeps them hidden after reload.
                if (Column.Visibility == Visibility.Hidden)
                    serializableGridColumn.Visible = false;
                else if (Column.Visibility == Visibility.Visible)
                    serializableGridColumn.Visible = true;
                GridColumns.Add(serializableGridColumn);
                x++;
            }
            // The returned list is in on-screen order, while each entry's Index still records its
            // creation position.
            GridColumns.Sort(delegate(SerializableGridColumn x1, SerializableGridColumn y1)
            {
                return x1.DisplayIndex.CompareTo(y1.DisplayIndex);
            });
            return GridColumns;
        }

        /// <summary>
        /// Rebuilds every grid column. It merges the saved layout into GridColumns unless told to
        /// ignore it, fills the working list only if it is null or empty, recreates text or image
        /// columns, applies display order, and optionally searches. Because a non-empty working
        /// list is kept, Reset empties it first so the new defaults are adopted.
        /// </summary>
        private void SetColumns(GridDisplayColumnList GridColumns, bool RefreshData, bool IgnoreSettings = false)
        {
            try
            {
                // sets all the sizes, sorts, visiblity from the old settings
                if (!IgnoreSettings)
                    RearrangeDisplayGridBasedOnSettings(GridColumns);

                if (_gridDisplayColumns == null || _gridDisplayColumns.Count == 0) 
                {
                    // A clone rather than the same list object, then a width snapshot of it for
                    // restoring columns later from the header menu.
                    _gridDisplayColumns = (GridDisplayColumnList)GridColumns.Clone();
                    _widths = _gridDisplayColumns.SetFromColumnList();
                }
                
                grdSearch.Columns.Clear();
                foreach (GridDisplayColumn Column in GridColumns)
                {
                    // Both column objects are created on every pass; the template column is only
                    // used for Image entries, the text column for all others.
                    DataGridTextColumn textColumn = new DataGridTextColumn();
                    DataGridTemplateColumn templateColumn = new DataGridTemplateColumn();
                    textColumn.Header = Column.DisplayName;
                    textColumn.Binding = new Binding(Column.FieldName);
                    textColumn.Width = new DataGridLength(Column.Width, DataGridLengthUnitType.Pixel);
                    // Width 0 is the single hiding rule shared by defaults, saved settings and the
                    // header menu.
                    if (Column.Width == 0)
                        textColumn.Visibility = Visibility.Collapsed;
                    // for the type column
                    if (Column.ColumnDataType == GridDisplayColumn.eColumnDataType.Numeric)
                    {
                        Align(textColumn, TextAlignment.Right);
                        textColumn.Binding.StringFormat = "0.#";
                    }
                    // for the decimal columns
                    if (Column.ColumnDataType == GridDisplayColumn.eColumnDataType.Decimal4)
                    {
                        Align(textColumn, TextAlignment.Right);
                    }
                    // currency
                    else if (Column.ColumnDataType == GridDisplayColumn.eColumnDataType.Currency)
                    {
                        Align(textColumn, TextAlignment.Right);
                        textColumn.Binding.StringFormat = "c";
                    }
                    else if (Column.ColumnDataType == GridDisplayColumn.eColumnDataType.Image)
                    {
                        // The cell is an Image whose Source is bound to ImageUri through a
                        // string-to-bitmap converter; the header stays blank.
                        templateColumn = new DataGridTemplateColumn();
                        templateColumn.Header = "";
                        FrameworkElementFactory factory = new FrameworkElementFactory(typeof(Image));
                        factory.SetBinding(Image.SourceProperty,
                                                    new Binding("ImageUri")
                                                    {
                                                        Converter = new StringToBitmapImageConverter()
                                                    });

                        var dt = new DataTemplate();
                        dt.VisualTree = factory;
                        templateColumn.CellTemplate = dt;

                        Style style = new Style();
                        templateColumn.CellStyle = style;
                        // -1 means no display order was set; any other value is set here and set
                        // again in the display-order loop below.
                        if (Column.DisplayIndex != -1)
                            templateColumn.DisplayIndex = Column.DisplayIndex;
                    }

                    // set the alignment, if wanted to override the setting stored in the settings xml file
                    if (Column.Alignment != GridDisplayColumn.eAlignment.Default)
                    {
                        if (Column.Alignment == GridDisplayColumn.eAlignment.Left)
                            Align(textColumn, TextAlignment.Left);
                        else if (Column.Alignment == GridDisplayColumn.eAlignment.Right)
                            Align(textColumn, TextAlignment.Right);
                    }

                    // Set the format of the text if wanted
                    if (Column.FormatString != null && Column.FormatString.Length > 0)
                    {
                        textColumn.Binding.StringFormat = Column.FormatString;
                    }

                    if (Column.ColumnDataType == GridDisplayColumn.eColumnDataType.Image)
                    {
                        grdSearch.Columns.Add(templateColumn);
                    }
                    else
                    {
                        grdSearch.Columns.Add(textColumn);
                    }
                }
                // sets any display index orders, and sets the total grid buttons to make sure they exist
                int x = 0;
                foreach (var Column in GridColumns)
                {
                    var dt = grdSearch.Columns[x];
                    if (Column.DisplayIndex != -1)
                    {
                        if (GridColumns.Count - 1 > Column.DisplayIndex)
                            dt.DisplayIndex = Column.DisplayIndex;
                        else
                            dt.DisplayIndex = GridColumns.Count - 1;
                    }
                    x++;
                }

                // only doing a search to refresh the screen when its initially loading
                if (RefreshData) DoSearch(false);
            }
            catch (Exception resizeException)
            {
                // If WPF rejects a DisplayIndex on the master grid, its settings file is deleted
                // so the next load starts from defaults. Any error during the delete is swallowed
                // so the original exception is still the one rethrown.
                try
                {
                    if (resizeException.Message.StartsWith("The DisplayIndex for the DataGridColumn with Header")
                        && _gridType == eGridType.InventoryMaster)
                    {
                        if (System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryMasterSettings.xml"))
                            System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryMasterSettings.xml");
                    }
                }
                catch (Exception) { }
                
                throw resizeException;
            }
        }

        /// <summary>
        /// Applies the saved layout straight onto grdSearch.Columns by each entry's Index, so every
        /// saved Index must be below the current column count or the indexer throws.
        /// </summary>
        private void RearrangeGridBasedOnSettings()
        {
            foreach (var _column in _serializableGridColumns)
            {
                // set the display index
                grdSearch.Columns[_column.Index].DisplayIndex = _column.DisplayIndex;
                // set the width
                grdSearch.Columns[_column.Index].Width = (DataGridLength)_column.Width;
                // set the visibility
                if (_column.Visible)
                    grdSearch.Columns[_column.Index].Visibility = Visibility.Visible;
                else
                    grdSearch.Columns[_column.Index].Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Edits the given list's entries in place, matching saved entries by field name. Saved
        /// entries with no matching column are ignored, and a saved hidden column becomes width 0,
        /// which SetColumns turns into a collapsed column.
        /// </summary>
        private void RearrangeDisplayGridBasedOnSettings(GridDisplayColumnList GridDisplayColumnList)
        {
            foreach (var _column in _serializableGridColumns)
            {
                GridDisplayColumn item = GridDisplayColumnList.Find(delegate(GridDisplayColumn p) { return p.FieldName == _column.FieldName; });

                if (item != null)
                {
                    // set the display index
                    item.DisplayIndex = _column.DisplayIndex;
                    item.Width = _column.Width;
                    if (!_column.Visible)
                        item.Width = 0;
                }
            }
        }

        /// <summary>
        /// Each call replaces the column's CellStyle, so the last call wins, which is how an
        /// explicit Alignment overrides the data-type alignment. Only right alignment also gets a
        /// header style. Any failure is swallowed and leaves the column's earlier styling.
        /// </summary>
        private void Align(DataGridColumn DataGridColumn, TextAlignment Alignment)
        {
            try
            {
                Style style = new Style();
                style.Setters.Add(new Setter(TextBlock.TextAlignmentProperty, Alignment));
                // Align header
                if (Alignment == TextAlignment.Right)
                {
                    Style headerStyle = new Style();
                    headerStyle.Setters.Add(new Setter(HorizontalContentAlignmentProperty, HorizontalAlignment.Right));
                    DataGridColumn.HeaderStyle = headerStyle;
                }

                DataGridColumn.CellStyle = style;
            }
            catch (Exception) { }
        }

        #region ##### Row selection and sizing #####

        /// <summary>
        /// Derives the page size from the new height: 65 pixels are reserved for header and paging
        /// (75 with a horizontal scrollbar), and each row takes its height plus one. E.g. a height
        /// of 500 with 18-pixel rows gives truncate(435 / 19) = 22 rows; with 24-pixel rows it
        /// gives truncate(435 / 25) = 17. Any exception here is swallowed.
        /// </summary>
        private void Window_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            try
            {
                int extraHeight = 65;

                if (e.HeightChanged)
                {
                    if (grdSearch.HorizontalScrollBarVisibility == ScrollBarVisibility.Visible)
                        extraHeight += 10;
                    var firstItem = GetFirstVisualChild<DataGridRow>(grdSearch);

                    if (firstItem != null)
                    {
                        int orginalPageSize = gridPaging1.PageSize;

                        // get a number for the rows
                        if (firstItem.Height < 18)
                            firstItem.Height = 18;
                        if (firstItem.ActualHeight < 18)
                            firstItem.Height = 18;

                        int rowHeight = (int)firstItem.ActualHeight;
                        if (rowHeight < 18)
                            rowHeight = 18;

                        grdSearch.RowHeight = rowHeight;
                        // The grid's RowHeight is set to the measured height so every row matches
                        // the height used in the page-size calculation.
                        gridPaging1.PageSize = (int)Math.Truncate((e.NewSize.Height - extraHeight) / (rowHeight + 1));
                        
                        // refresh the view only if they changed
                        if (gridPaging1.PageSize != orginalPageSize)
                            DoSearch(false);
                    }
                    else
                    {
                        // With no row realized yet the 18-pixel default is used and a search
                        // always runs, which fills the grid on first layout.
                        int rowHeight = 18;
                        grdSearch.RowHeight = 18;
                        gridPaging1.PageSize = (int)Math.Truncate((e.NewSize.Height - extraHeight) / (rowHeight + 1));

                        DoSearch(false);
                    }
                }

                // Runs for width-only changes too, and VisibleItemCount then mirrors the page
                // size.
                gridPaging1.SetPageOnOff();
                _visibleItemCount = gridPaging1.PageSize;

            }
            catch (Exception)
            { }
        }

        /// <summary>
        /// Depth-first search that checks each child before descending into it and returns the
        /// first match in visual-tree order. It returns null when the starting object is null or
        /// nothing matches.
        /// </summary>
        public static T GetFirstVisualChild<T>(DependencyObject DependencyObject)
            where T : DependencyObject
        {
            try
            {
                if (DependencyObject != null)
                {
                    for (int i = 0; i < VisualTreeHelper.GetChildrenCount(DependencyObject); i++)
                    {
                        DependencyObject child = VisualTreeHelper.GetChild(DependencyObject, i);

                        if (child != null && child is T)
                        {
                            return (T)child;
                        }
                        else
                        {
                            T childOfChild = GetFirstVisualChild<T>(child);

                            if (childOfChild != null)
                            {
                                return childOfChild;
                            }
                        }
                    }
                }

                return default(T);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds a fresh menu with one checkable item per column that may be shown, checked when
        /// the column's width is non-zero. Each item's Name is the column's field name, which
        /// _item_Click uses to find the column, so field names must be valid element names. The
        /// menu hangs on a new detached element and is opened directly.
        /// </summary>
        private FrameworkElement CreateContextMenu(GridDisplayColumnList GridColumns)
        {
            try
            {
                FrameworkElement frameworkElement = new FrameworkElement();
                ContextMenu contextMenu = new ContextMenu();
                foreach (GridDisplayColumn Column in GridColumns)
                {
                    if (Column.IsAbleToBeVisible)
                    {

                        // add the browse columns to the context menu of the grid header
                        MenuItem _item = new MenuItem();
                        _item.IsCheckable = true;
                        _item.Name = Column.FieldName;
                        _item.Header = Column.DisplayName;
                        if (Column.Width == 0)
                            _item.IsChecked = false;
                        else
                            _item.IsChecked = true;
                        _item.Click += new RoutedEventHandler(_item_Click);
                        contextMenu.Items.Add(_item);
                    }
                }

                frameworkElement.ContextMenu = contextMenu;
                return frameworkElement;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// When Click fires, the checkable item has already toggled IsChecked, so the checked state
        /// is the new wish. Showing a column restores the snapshot width from _widths, or 100
        /// pixels when the snapshot is 0 (a column that started hidden). Hiding sets width 0 and
        /// collapses it, and the layout is then saved at once.
        /// </summary>
        private void _item_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                var _clickedItem = (MenuItem)sender;

                // get the grid display column from the field name of the clicked column
                GridDisplayColumn gridDisplayColumn = _gridDisplayColumns.Find(delegate(GridDisplayColumn p) { return p.FieldName == _clickedItem.Name; });
                GridDisplayWidth w = _widths.Find(delegate(GridDisplayWidth p) { return p.FieldName == _clickedItem.Name; });

                if (_clickedItem.IsChecked)
                {
                    // gridDisplayColumn.Index doubles as the position in grdSearch.Columns, which
                    // holds because each builder numbers its columns in the order they are added.
                    grdSearch.Columns[gridDisplayColumn.Index].Visibility = Visibility.Visible;
                    if (w.Width == 0)
                    {
                        gridDisplayColumn.Width = 100;
                        grdSearch.Columns[gridDisplayColumn.Index].Width = (DataGridLength)100;
                    }
                    else
                    {
                        gridDisplayColumn.Width = w.Width;
                        grdSearch.Columns[gridDisplayColumn.Index].Width = (DataGridLength)w.Width;
                    }
                }
                else
                {
                    gridDisplayColumn.Width = 0;
                    grdSearch.Columns[gridDisplayColumn.Index].Width = (DataGridLength)0;
                    grdSearch.Columns[gridDisplayColumn.Index].Visibility = Visibility.Collapsed;
                }

                SaveSettings();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        private void grdSearch_ContextMenuOpening(object sender, ContextMenuEventArgs e)
        {
            try
            {
                // Rebuilt on every opening from the working list, so the check marks reflect the
                // widths set by earlier menu clicks.
                var frameworkElement = CreateContextMenu(_gridDisplayColumns);

                frameworkElement.ContextMenu.IsOpen = true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void grdSearch_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // The selected row travels as the event source.
            this.RaiseEvent(new RoutedEventArgs(DoubleClickEvent, grdSearch.SelectedItem));
        }

        private void grdSearch_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // CurrentItem follows the focused cell and may differ from the SelectedItem sent with
            // the event; the first row is the fallback when there is no current item.
            _selectedItem = ((DataGrid)sender).CurrentItem;
            if (_selectedItem == null && ((DataGrid)sender).Items.Count > 0)
                _selectedItem = ((DataGrid)sender).Items[0];
            this.RaiseEvent(new RoutedEventArgs(SelectedEvent, grdSearch.SelectedItem));
        }

        private void UserControl_Unloaded(object sender, RoutedEventArgs e)
        {
            // Persists the layout whenever the control leaves the visual tree.
            SaveSettings();
        }

        private void SaveSettings()
        {
            // Snapshots the live columns first, so the saved layout always reflects the grid as
            // shown. The inventory picker file also carries IsMultipleSelect, and the journal kind
            // has no branch, so nothing is written for it.
            _serializableGridColumns = GetColumns();

            // serialization is for saving settings for look and feel
            if (_gridType == eGridType.InventoryPicker)
            {
                var newSettings = new InventoryPickerSettings();
                newSettings.SerializedList = _serializableGridColumns;
                newSettings.IsMultipleSelect = _isMultipleSelect;

                // serialize the columns
                Serialization<InventoryPickerSettings>.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryPickerSettings.xml", newSettings);
            }
            else if (_gridType == eGridType.InventoryMaster)
            {
                Serialization<List<SerializableGridColumn>>.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryMasterSettings.xml", _serializableGridColumns);
            }
            else if (_gridType == eGridType.VendorPicker)
            {
                Serialization<List<SerializableGridColumn>>.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\VendorPickerSettings.xml", _serializableGridColumns);
            }
            else if (_gridType == eGridType.CustomerPicker)
            {
                Serialization<List<SerializableGridColumn>>.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\CustomerPickerSettings.xml", _serializableGridColumns);
            }
        }

        /// <summary>
        /// Reads the layout file for the current kind into _serializableGridColumns. A load failure
        /// whose message starts with "File not found:" is swallowed, leaving the previous list
        /// (initially empty), so a first run uses the defaults. Any other failure is rethrown.
        /// </summary>
        private void LoadSettings()
        {
            try
            {
                if (_gridType == eGridType.InventoryPicker)
                {
                    var newSettings = new InventoryPickerSettings();

                    newSettings = Serialization<InventoryPickerSettings>.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryPickerSettings.xml");
                    _isMultipleSelect = newSettings.IsMultipleSelect;
                    _serializableGridColumns = newSettings.SerializedList;
                }
                else if (_gridType == eGridType.InventoryMaster)
                {
                    _serializableGridColumns = Serialization<List<SerializableGridColumn>>.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\InventoryMasterSettings.xml");
                }
                else if (_gridType == eGridType.VendorPicker)
                {
                    _serializableGridColumns = Serialization<List<SerializableGridColumn>>.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\VendorPickerSettings.xml");
                }
                else if (_gridType == eGridType.CustomerPicker)
                {
                    _serializableGridColumns = Serialization<List<SerializableGridColumn>>.Load(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\CustomerPickerSettings.xml");
                }
            }
            catch (Exception ex)
            {
                if (!ex.Message.StartsWith("File not found:"))
                    throw ex;
            }
        }

        private void grdSearch_ColumnReordered(object sender, DataGridColumnEventArgs e)
        {
            // Saves right after a drag so the new DisplayIndex order survives reloads.
            SaveSettings();
        }

        private void grdSearch_MouseDown(object sender, MouseButtonEventArgs e)
        {
        }

        private void grdSearch_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Marking Enter handled in the preview phase keeps the DataGrid from handling the key
            // itself; raising DoubleClickEvent lets Enter and double-click share one handler.
            if (e.Key == Key.Return)
            {
                e.Handled = true;
                this.RaiseEvent(new RoutedEventArgs(DoubleClickEvent, grdSearch.SelectedItem));
            }
        }
        #endregion
    }
}
