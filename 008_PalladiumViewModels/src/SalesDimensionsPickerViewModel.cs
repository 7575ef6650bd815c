/*
 * Backs a dimensions picker: a DataTable grid where each row holds dimension values and a quantity
 * equal to their product, rounded up to the profile's decimal places, with TotalQuantity summing
 * the quantity column. The caller sets DimProCode, DimensionsObject and PageWidth, then calls
 * LoadSalesDimensions, which rebuilds the table either from the profile's lines fetched through
 * SalesDimensionsDB or from the saved ProfileItems. Column 0 is a hidden RowId, the last column
 * holds the quantity, and every column between is a dimension. Cell edits, new lines and deletions
 * recompute quantities and the total, and the view is asked to rebind, restyle or close through
 * events.
 */
#region USING DIRECTIVES
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using System;
using System.Collections.ObjectModel;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using System.Data;

#endregion USING DIRECTIVES

namespace Palladium.ViewModels
{
    /// <summary>
    /// State shared by the methods lives in SalesDimensionsDataTableEntities; its column layout
    /// (RowId, dimensions, quantity) is assumed by every loop that runs from column 1 to
    /// Columns.Count - 2 and writes to Columns.Count - 1.
    /// </summary>
    public class SalesDimensionsPickerViewModel : BaseViewModel
    {
        #region VARIABLE DECLARATION

        /// <summary>
        /// Handler type for EventToSalesDimensionsGridStyle, raised after RefreshForm and after
        /// NewRowIfNeeded have filled the table.
        /// </summary>
        public delegate void dlgtBindSalesDimensionsGrid();
        
        /// <summary>
        /// Handler type for EventCloseSalesDimensionsPicker; isOk is the value passed to
        /// SaveSalesDimensionsCommand, so false means Dimensions was not rebuilt.
        /// </summary>
        public delegate void dlgtCloseSalesDimensionsPicker(bool isOk);
        /// <summary>
        /// Handler type for EventSalesDimensionsGridBind, raised through BindSalesDimensionsGrid
        /// whenever rows or columns change.
        /// </summary>
        public delegate void dlgtSalesDimensionsGridBind();        
        /// <summary>
        /// Counter for RowId values; it only grows, and each renumbering pass gives all rows fresh
        /// values from it, so RowIds stay unique within the table but change after every pass.
        /// </summary>
        private int _rowId;
        /// <summary>
        /// Profile key passed to every SalesDimensionsDB call; set it before LoadSalesDimensions.
        /// </summary>
        public string DimProCode = string.Empty;
        public ObservableCollection<DimProLinesEntity> DimProLinesObject;
        /// <summary>
        /// Output of SaveSalesDimensions: every cell after RowId, row by row, joined with " * ".
        /// </summary>
        public string Dimensions = string.Empty;
        /// <summary>
        /// Saved entries to reload. The constructor sets a new empty instance, so RefreshForm takes
        /// the profile-driven path only when a caller sets this to null.
        /// </summary>
        public LineDimensionProfileEntity DimensionsObject;
        /// <summary>
        /// Nothing here sets it; GetTotal only rounds it to two places.
        /// </summary>
        public decimal Price;
        /// <summary>
        /// Switches the labels from Sell to Buy and disables price entry in LoadSalesDimensions.
        /// </summary>
        public bool _isAccountsPayable;
        /// <summary>
        /// Makes the serial number field visible and raises the minimum PageWidth from 380 to 525.
        /// </summary>
        private bool _isSerialNumber;
        private SalesDimensionsDB _salesDimensionsDB;
        private bool _isVisibleSerialNumber;
        private bool _isEnabledPrice;
        private string _totalLabel;
        private DataTable _salesDimensionsDataTableEntities;
        /// <summary>
        /// Window width held as numeric text; RefreshForm clamps it only when reloading saved
        /// entries.
        /// </summary>
        private string _pageWidth;
        private decimal _totalQuantity;
        private string _textSerialNumber;
        private string _windowTitleText;
        /// <summary>
        /// Decimal places for quantities, taken from the profile's RoundingDecimals;
        /// FetchSellQuantity handles 0 to 4.
        /// </summary>
        private int _decimalFormat;
        private DataRowView _selectedSalesDimensionsEntity;

        #endregion VARIABLE DECLARATION

        #region PROPERTIES

        public bool IsVisibleSerialNumber
        {
            get
            {
                return _isVisibleSerialNumber;
            }
            set
            {
                _isVisibleSerialNumber = value;
                RaisePropertyChanged(() => IsVisibleSerialNumber);
            }
        }
        public bool IsEnabledPrice
        {
            get
            {
                return _isEnabledPrice;
            }
            set
            {
                _isEnabledPrice = value;
                RaisePropertyChanged(() => IsEnabledPrice);
            }
        }
        public string TotalLabel
        {
            get
            {
                return _totalLabel;
            }
            set
            {
                _totalLabel = value;
                RaisePropertyChanged(() => TotalLabel);
            }
        }

        /// <summary>
        /// Row and cell edits do not pass through this setter, so they raise no change notification
        /// here; the view learns of them through EventSalesDimensionsGridBind instead.
        /// </summary>
        public DataTable SalesDimensionsDataTableEntities
        {
            get
            {
                return _salesDimensionsDataTableEntities;
            }
            set
            {
                _salesDimensionsDataTableEntities = value;
                RaisePropertyChanged(() => SalesDimensionsDataTableEntities);
            }
        }

        /// <summary>
        /// Bound to the grid's current row; SalesDimensionsCellValueChanged and DeleteLine read it
        /// without a null check, so both need a selection.
        /// </summary>
        public DataRowView SelectedSalesDimensionsEntity
        {
            get
            {
                return _selectedSalesDimensionsEntity;
            }
            set
            {
                _selectedSalesDimensionsEntity = value;
                RaisePropertyChanged(() => SelectedSalesDimensionsEntity);
            }
        }
        public string PageWidth
        {
            get
            {
                return _pageWidth;
            }
            set
            {
                _pageWidth = value;
                RaisePropertyChanged(() => PageWidth);
            }
        }

        /// <summary>
        /// Sum of the quantity column, rounded to three places by GetTotal.
        /// </summary>
        public decimal TotalQuantity
        {
            get
            {
                return _totalQuantity;
            }
            set
            {
                _totalQuantity = value;
                RaisePropertyChanged(() => TotalQuantity);
            }
        }

        public string TextSerialNumber
        {
            get
            {
                return _textSerialNumber;
            }
            set
            {
                _textSerialNumber = value;
                RaisePropertyChanged(() => TextSerialNumber);
            }
        }
        public int DecimalFormat
        {
            get
            {
                return _decimalFormat;
            }
            set
            {
                _decimalFormat = value;
                RaisePropertyChanged(() => DecimalFormat);
            }
        }
        public string WindowTitleText
        {
            get
            {
                return _windowTitleText;
            }
            set
            {
                _windowTitleText = value;
                RaisePropertyChanged(() => WindowTitleText);
            }
        }


        /// <summary>
        /// Bound to a grid cell edit; recomputes the selected row's quantity and then the total.
        /// </summary>
        public RelayCommand SalesDimensionsCellValueChangedCommand
        {
            get;
            set;
        }

         /// <summary>
         /// The parameter is isOk: true rebuilds Dimensions before the close event fires.
         /// </summary>
         public RelayCommand<bool> SaveSalesDimensionsCommand
        {
            get;
            set;
        }

         public RelayCommand NewLineAddCommand
         {
             get;
             set;
         }

         public RelayCommand DeleteLineCommand
         {
             get;
             set;
         }

        // "handlers".
        public event dlgtBindSalesDimensionsGrid EventToSalesDimensionsGridStyle;
        public event dlgtCloseSalesDimensionsPicker EventCloseSalesDimensionsPicker;
        public event dlgtSalesDimensionsGridBind EventSalesDimensionsGridBind;

        #endregion PROPERTIES

        #region CONSTRUCTOR /DESTRUCTOR

        /// <summary>
        /// Both flags default to false, giving the sell layout without a serial number. The
        /// DataTable starts with no columns until LoadSalesDimensions builds them.
        /// </summary>
        public SalesDimensionsPickerViewModel(bool isAccountsPayable = false, bool isSerialNumber = false)
        {
            _isAccountsPayable = isAccountsPayable;
            _isSerialNumber = isSerialNumber;
            _salesDimensionsDB = new SalesDimensionsDB();
            DimProLinesObject = new ObservableCollection<DimProLinesEntity>();
            DimensionsObject = new LineDimensionProfileEntity();
            SalesDimensionsDataTableEntities = new DataTable();
            SalesDimensionsCellValueChangedCommand = new RelayCommand(SalesDimensionsCellValueChanged);
            SaveSalesDimensionsCommand = new RelayCommand<bool>(SaveSalesDimensions);
            NewLineAddCommand = new RelayCommand(NewLineAdd);
            DeleteLineCommand = new RelayCommand(DeleteLine);
        }

        #endregion CONSTRUCTOR /DESTRUCTOR

        #region METHODS

        /// <summary>
        /// Sets labels and visibility from the flags, then rebuilds the grid. RefreshForm is async
        /// void, so this returns before the table is filled, and any failure there is shown in
        /// ErrorDialog instead of reaching the caller.
        /// </summary>
        public void LoadSalesDimensions()
        {
            // Sell label first; the accounts-payable branch overwrites it.
            TotalLabel = string.Format(SystemVariables.TotalQuantityLabelText, "Sell");
            if (_isAccountsPayable)
            {
                IsEnabledPrice = false;
                TotalLabel = string.Format(SystemVariables.TotalQuantityLabelText, "Buy");
            }
            if (_isSerialNumber)
            {
                IsVisibleSerialNumber = true;
            }
            RefreshForm();
        }

        private async void RefreshForm()
        {
            try
            {
                // Starts over with only RowId; dimension columns follow from the profile.
                SalesDimensionsDataTableEntities = new DataTable();
                SalesDimensionsDataTableEntities.Columns.Add("RowId", typeof(Int32));
                long columnCount = 1;
                ObservableCollection<DimensionProfilesEntity> dimensionsProfiles = new ObservableCollection<DimensionProfilesEntity>();
                // Each profile overwrites title, rounding and column count, so the last one
                // returned wins; with no profiles columnCount stays 1.
                dimensionsProfiles = new ObservableCollection<DimensionProfilesEntity>(await _salesDimensionsDB.GetSalesDimensionsProfilesData(DimProCode));
                if (dimensionsProfiles != null)
                {
                    foreach (var item in dimensionsProfiles)
                    {
                        WindowTitleText = item.Description;
                        DecimalFormat = item.RoundingDecimals;
                        columnCount = item.LineNo;
                    }
                }

                // Adds columnCount dimension columns and one quantity column. With LineNo 2 this
                // gives RowId, Column1, Column2 and " ".
                for (var i = 1; i <= columnCount + 1; i++)
                {
                    if (i == columnCount + 1)
                    {
                        SalesDimensionsDataTableEntities.Columns.Add(" ", typeof(decimal));
                    }
                    else
                    {
                        SalesDimensionsDataTableEntities.Columns.Add("Column" + i, typeof(decimal));
                    }
                }

                // Profile-driven path: there are no saved entries, so headings come from the
                // profile lines and a single row of defaults is added.
                if (DimensionsObject == null)
                {
                    var data1 = await _salesDimensionsDB.GetDimProLinesData(DimProCode);
                    DimProLinesObject = new ObservableCollection<DimProLinesEntity>(data1);
                    var j = 1;
                    if (DimProLinesObject != null && DimProLinesObject.Count > 0)
                    {
                        // Renames columns from index 1 in the order lines are returned; j ends one
                        // past the last renamed column.
                        foreach (var item in DimProLinesObject)
                        {
                            SalesDimensionsDataTableEntities.Columns[j].ColumnName = item.LineDesc;
                            j++;
                        }
                    }

                    // Renames column j as the quantity heading; it lands on the last column only
                    // when the line count equals columnCount, e.g. two lines and LineNo 2 put it
                    // at index 3.
                    if (_isAccountsPayable)
                    {
                        SalesDimensionsDataTableEntities.Columns[j].ColumnName = "Buy Qty";
                    }
                    else
                    {
                        SalesDimensionsDataTableEntities.Columns[j].ColumnName = "Sell Qty";
                    }
                    
                    // Async void: it may return at its first await, so the lines below and
                    // BindSalesDimensionsGrid can run before the default values arrive;
                    // NewRowIfNeededGrid binds and totals again itself when done.
                    NewRowIfNeededGrid();
                    // Hides RowId from the grid while keeping it in the table for DeleteLine's
                    // lookup.
                    SalesDimensionsDataTableEntities.Columns[0].ColumnMapping = MappingType.Hidden;
                    // Reassigning the property raises PropertyChanged so the view picks up the
                    // renamed columns and the new row.
                    SalesDimensionsDataTableEntities = SalesDimensionsDataTableEntities;
                }
                else
                {
                    // Saved-entries path: the grid is rebuilt from ProfileItems into a fresh
                    // table, and the columns built above are replaced.
                    DataTable table = new DataTable();
                    table.Columns.Add("RowId", typeof(Int32));
                    // Rows count from the first saved line: 0 for entries saved by these screens,
                    // 1 for entries saved by the older forms.
                    int lineNo = -1;
                    foreach (var dimension in DimensionsObject.ProfileItems)
                    {
                        // Entries saved by these screens also hold the RowId cell (column 0) and
                        // the quantity cell; both are rebuilt here.
                        if (dimension.ColNo == 0 || dimension.ColHeading == "Sell Qty" || dimension.ColHeading == "Buy Qty")
                        {
                            continue;
                        }
                        // The first kept item's LineNo becomes the base, so rows are indexed from
                        // zero whatever the stored numbering.
                        if (lineNo == -1)
                        {
                            lineNo = dimension.LineNo;
                        }
                        // Appends rows until the item's offset exists. Items with LineNo 1, 1, 2
                        // and base 1 go to rows 0, 0 and 1.
                        while ((table.Rows.Count - 1) < dimension.LineNo - lineNo)
                        {
                            var row = table.NewRow();
                            table.Rows.Add(row);
                        }

                        // Only first-line items create columns, so later lines can use only ColNo
                        // values that line defined; these columns are added without a type and
                        // hold strings.
                        if (lineNo == dimension.LineNo)
                        {
                            table.Columns.Add(dimension.ColHeading);
                        }
                        // The cell is addressed by the item's line and ColNo, so the table must
                        // already have that row and that column.
                        table.Rows[dimension.LineNo - lineNo][dimension.ColNo] = dimension.Value;
                    }

                        // The quantity column goes after every heading column, so Columns.Count -
                        // 1 addresses it below.
                        table.Columns.Add(_isAccountsPayable ? "Buy Qty" : "Sell Qty");
                        // Column 0 (RowId) is skipped for each row. The product covers every
                        // column except the last one, which holds the quantity.
                        for (int i = 0; i <= table.Rows.Count - 1; i++)
                        {
                            decimal multi = 1;
                            for (int j = 1; j <= table.Columns.Count - 2; j++)
                            {
                                multi = multi * Convert.ToDecimal(table.Rows[i][j].ToString());
                            }
                            // Replaces any saved quantity with the product rounded by
                            // FetchSellQuantity; values 2 and 1.5 with DecimalFormat 0 give 3.
                            table.Rows[i][table.Columns.Count - 1] = FetchSellQuantity(multi);
                        }
                        // Numbers rows from the current _rowId, so a first load gives 0, 1, 2 and
                        // the counter moves on to 3.
                        for (int lr = 0; lr < table.Rows.Count; lr++)
                        {
                            table.Rows[lr][0] = _rowId++;
                        }
                        table.Columns[0].ColumnMapping = MappingType.Hidden;
                        SalesDimensionsDataTableEntities = table;
                    // Clamps the width: under 380 becomes 380 (525 with serial numbers), over 800
                    // becomes 800, and with serial numbers 380 to 524 becomes 525. A null
                    // PageWidth converts to 0 and gets the minimum; non-numeric text throws into
                    // the catch.
                    if (Convert.ToInt32(PageWidth) < 380)
                    {
                        PageWidth = _isSerialNumber ? "525" : "380";
                    }
                    else if (Convert.ToInt32(PageWidth) > 800)
                    {
                        PageWidth = "800";
                    }
                    else if (_isSerialNumber && Convert.ToInt32(PageWidth) < 525)
                    {
                        PageWidth = "525";
                    }
                }
                
                // Runs on both paths once the table is in place; only the saved-entries path
                // totals here, since NewRowIfNeededGrid totals on the other.
                BindSalesDimensionsGrid();
                if (DimensionsObject != null)
                {
                    GetTotal();
                }
                if (EventToSalesDimensionsGridStyle != null)
                {
                    EventToSalesDimensionsGridStyle();
                }

            }
            catch (Exception ex)
            {
                // DB errors and non-numeric cells end up here; the table stays as far as it was
                // built.
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Multiplies the selected row's dimension cells, skipping RowId and quantity, and stores
        /// the rounded product in the quantity cell. A blank or non-numeric cell makes
        /// Convert.ToDecimal throw.
        /// </summary>
        private void SalesDimensionsCellValueChanged()
        {
            decimal multi = 1;            
            for (int i = 1; i < SalesDimensionsDataTableEntities.Columns.Count - 1; i++)
            {
                multi = multi * Convert.ToDecimal(SelectedSalesDimensionsEntity.Row[i].ToString());
            }
            SelectedSalesDimensionsEntity.Row[SalesDimensionsDataTableEntities.Columns.Count - 1] = FetchSellQuantity(multi);
            GetTotal();
        }

        /// <summary>
        /// Adds one line for the add command, and for DeleteLine when the grid becomes empty.
        /// Dimension cells start at 1 so columns without a default still convert and leave the
        /// product unchanged; defaults then overwrite columns from 1 in the order returned.
        /// Afterwards every row is renumbered, the grid rebound and restyled, and the total
        /// refreshed.
        /// </summary>
        public async void NewRowIfNeeded()
        {
            var row = SalesDimensionsDataTableEntities.NewRow();
            // The row is added before the await, so it stays in the table even if fetching
            // defaults fails; its quantity cell is then left empty.
            SalesDimensionsDataTableEntities.Rows.Add(row);
            for (int j = 1; j <= SalesDimensionsDataTableEntities.Columns.Count - 2; j++)
            {
                SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][j] = 1;
            }
            
            try
            {
                ObservableCollection<DimProLinesEntity> dimProLines = new ObservableCollection<DimProLinesEntity>();

                dimProLines = new ObservableCollection<DimProLinesEntity>(await _salesDimensionsDB.GetDefaultValuesDimProLines(DimProCode));
                var i = 1;
                decimal multi = 1;
                if (dimProLines != null && dimProLines.Count > 0)
                {
                    foreach (var item in dimProLines)
                    {
                        SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][i] = item.DefaultValue;
                        i++;
                    }
                }
                for (int j = 1; j <= SalesDimensionsDataTableEntities.Columns.Count - 2; j++)
                {
                    // Product over the dimension columns; defaults 2 and 3 with DecimalFormat 1
                    // give a quantity of 6.0.
                    var z = Convert.ToDecimal(SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][j].ToString());
                    multi = multi * z;
                }
                SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][SalesDimensionsDataTableEntities.Columns.Count - 1] = FetchSellQuantity(multi);                

                // Renumbers every row, not just the new one: with _rowId at 3 and two rows, they
                // become 3 and 4 and _rowId ends at 5.
                for (int lr = 0; lr < SalesDimensionsDataTableEntities.Rows.Count; lr++)
                {
                    SalesDimensionsDataTableEntities.Rows[lr][0] = _rowId++;
                }
                BindSalesDimensionsGrid();
                GetTotal();
                if (EventToSalesDimensionsGridStyle != null)
                {
                    EventToSalesDimensionsGridStyle();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
                   
        }

        /// <summary>
        /// Same steps as NewRowIfNeeded but without raising EventToSalesDimensionsGridStyle;
        /// RefreshForm calls it and raises that event itself.
        /// </summary>
        public async void NewRowIfNeededGrid()
        {
            var row = SalesDimensionsDataTableEntities.NewRow();
            SalesDimensionsDataTableEntities.Rows.Add(row);
            for (int j = 1; j <= SalesDimensionsDataTableEntities.Columns.Count - 2; j++)
            {
                SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][j] = 1;
            }

            try
            {
                ObservableCollection<DimProLinesEntity> dimProLines = new ObservableCollection<DimProLinesEntity>();

                dimProLines = new ObservableCollection<DimProLinesEntity>(await _salesDimensionsDB.GetDefaultValuesDimProLines(DimProCode));
                var i = 1;
                decimal multi = 1;
                if (dimProLines != null && dimProLines.Count > 0)
                {
                    foreach (var item in dimProLines)
                    {
                        SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][i] = item.DefaultValue;
                        i++;
                    }
                }
                for (int j = 1; j <= SalesDimensionsDataTableEntities.Columns.Count - 2; j++)
                {
                    var z = Convert.ToDecimal(SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][j].ToString());
                    multi = multi * z;
                }
                SalesDimensionsDataTableEntities.Rows[SalesDimensionsDataTableEntities.Rows.Count - 1][SalesDimensionsDataTableEntities.Columns.Count - 1] = FetchSellQuantity(multi);

                for (int lr = 0; lr < SalesDimensionsDataTableEntities.Rows.Count; lr++)
                {
                    SalesDimensionsDataTableEntities.Rows[lr][0] = _rowId++;
                }
                BindSalesDimensionsGrid();
                GetTotal();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Sums the quantity column of every row; an empty table gives 0. Math.Round on decimals
        /// rounds halves to even, so 1.2345 becomes 1.234. A blank quantity cell throws into the
        /// catch and leaves TotalQuantity unchanged.
        /// </summary>
        public void GetTotal()
        {
            try
            {
                decimal tempTotalQuantity;
                tempTotalQuantity = 0;
                for (int j = 0; j < SalesDimensionsDataTableEntities.Rows.Count; j++)
                {
                    tempTotalQuantity = tempTotalQuantity + Convert.ToDecimal(SalesDimensionsDataTableEntities.Rows[j][SalesDimensionsDataTableEntities.Columns.Count - 1].ToString());
                }
                TotalQuantity = Math.Round(tempTotalQuantity, 3);
                Price = Math.Round(Price, 2);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Rounds a product up to DecimalFormat places, first rounding to one place more so tiny
        /// excess is dropped: with 2, 1.2341 goes to 1.234, 123.4, 124 and so 1.24, while 1.2001
        /// gives 1.20. Any DecimalFormat outside 0 to 4 returns 0.
        /// </summary>
        private decimal FetchSellQuantity(decimal sellQuantity)
        {
            decimal totalQty;
            totalQty = 0;

            try
            {
                switch (DecimalFormat)
                {
                    case 0:
                        // Whole units: 2.1 becomes 3.
                        totalQty = Math.Ceiling(sellQuantity);
                        break;
                    case 1:
                        totalQty = Math.Ceiling(Math.Round(sellQuantity, 2) * 10) / 10;
                        break;
                    case 2:
                        totalQty = Math.Ceiling(Math.Round(sellQuantity, 3) * 100) / 100;
                        break;
                    case 3:
                        totalQty = Math.Ceiling(Math.Round(sellQuantity, 4) * 1000) / 1000;
                        break;
                    case 4:
                        totalQty = Math.Ceiling(Math.Round(sellQuantity, 5) * 10000) / 10000;
                        break;

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return totalQty;
        }


        /// <summary>
        /// The added row is filled and totalled asynchronously after this returns.
        /// </summary>
        private void NewLineAdd()
        {
            NewRowIfNeeded();
        }

        /// <summary>
        /// Removes the row whose RowId matches column 0 of the selected row; AcceptChanges right
        /// after Delete takes it out of Rows at once instead of leaving it marked Deleted.
        /// </summary>
        private void DeleteLine()
        {
            for (int i = 0; i < SalesDimensionsDataTableEntities.Rows.Count; i++)
            {
                if (Convert.ToInt32(SelectedSalesDimensionsEntity.Row.ItemArray[0].ToString()) == Convert.ToInt32(SalesDimensionsDataTableEntities.Rows[i]["RowId"].ToString()))
                {
                    SalesDimensionsDataTableEntities.Rows[i].Delete();
                    SalesDimensionsDataTableEntities.AcceptChanges();
                }
            }
            SalesDimensionsDataTableEntities.AcceptChanges();
            BindSalesDimensionsGrid();
            // An empty grid gets a fresh default line, which totals itself; otherwise the total is
            // recomputed here.
            if (SalesDimensionsDataTableEntities.Rows.Count == 0)
            {
                NewRowIfNeeded();
            }
            else
            {
                GetTotal();
            }
        }

        /// <summary>
        /// Errors thrown by the view's handler are caught and shown instead of passed to the
        /// caller.
        /// </summary>
        private void BindSalesDimensionsGrid()
        {
            try
            {
                if (EventSalesDimensionsGridBind != null)
                {
                    EventSalesDimensionsGridBind();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// With isOk, flattens every row from column 1 through the quantity column into one string
        /// with no row separator: rows 2, 3, 6 and 1, 4, 4 give "2 * 3 * 6 * 1 * 4 * 4". Without
        /// isOk, Dimensions keeps its earlier value. The close event fires in both cases.
        /// </summary>
        private void SaveSalesDimensions(bool isOk)
        {
            try
            {
                if (isOk)
                {
                    Dimensions = string.Empty;
                    for (int i = 0; i < SalesDimensionsDataTableEntities.Rows.Count; i++)
                    {
                        for (int j = 1; j < SalesDimensionsDataTableEntities.Columns.Count; j++)
                        {
                            Dimensions = Dimensions.Length == 0 ? SalesDimensionsDataTableEntities.Rows[i][j].ToString() : Dimensions + " * " + SalesDimensionsDataTableEntities.Rows[i][j].ToString();
                        }
                    }
                }

                if (EventCloseSalesDimensionsPicker != null)
                {
                    EventCloseSalesDimensionsPicker(isOk);
                }
            }
            catch (Exception ex)
            {
                // Any failure clears Dimensions; one that happens while joining also means the
                // close event is not raised.
                Dimensions = string.Empty;
                ErrorDialog.ShowDialog(ex);
            }            
        }        
        #endregion METHODS
    }
}
