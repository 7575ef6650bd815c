/*
 * Wraps a grid view in a picker for inventory rows. CustomLoadControl must run first, and only
 * once, because it builds the columns from an item's properties and creates the filter helper that
 * the bind, filter, hide and dispose code use. A CustomBindControl overload then turns a list of
 * tblInv into a DataTable, keeps one page of it, binds it, reloads the saved layout and sets each
 * column's format and caption. The layout is kept as XML in the user's application data folder, in
 * a file whose name ends with XMLIndicator. It is saved again on each layout change, Enter key and
 * double-click, and the last two also raise SelectionChanging.
 */
#pragma warning disable 1591

namespace Palladium.Controls
{
    using System;
    using System.Linq;
    using System.ComponentModel;
    using System.Data;
    using System.IO;
    using System.Reflection;
    using System.Windows.Forms;
    using System.Windows.Input;
    using DevExpress.Data;
    using DevExpress.Data.Filtering;
    using System.Data.SqlClient;
    using RennoLia;
    using Palladium.DAL;
    using System.Collections.Generic;
    using DevExpress.XtraGrid.Columns;
    using DevExpress.XtraGrid.Views.Grid;

    public partial class WinPickerControl : UserControl
    {
        /// <summary>
        /// Search text from the latest bind. The string filter method skips rebinding when it is
        /// asked for this same text.
        /// </summary>
        public string SearchText = "";
        /// <summary>
        /// Suffix of the layout file name. Binds set it to Customer when a price list is given and
        /// to Supplier otherwise; while it is empty the file is EntInvPicker.xml.
        /// </summary>
        public string XMLIndicator = "";
        string ThisType = "";
        public GridView thisView;
        /// <summary>
        /// True while a layout is being restored. The routed filter handler returns early while it
        /// is set, so a restore does not rebind the grid.
        /// </summary>
        public bool isLoading;
        public DataTable _dt;
        /// <summary>
        /// Total record count: the intRecordCount value of the first row when positive, otherwise
        /// the number of rows in the table.
        /// </summary>
        public int RowCount;
        private bool blLoaded;
        private GridViewFilterHelper filterHelper;

        /// <summary>
        /// Points thisView at the designer's view, wires the key, layout, load and dispose
        /// handlers, and starts with every filter cleared. AutoPopulateColumns stays off so that
        /// binding a table does not create columns of its own.
        /// </summary>
        public WinPickerControl()
        {
            this.InitializeComponent();

            thisView = gridView1;
            grdControl.PreviewKeyDown += new PreviewKeyDownEventHandler(grdControl_PreviewKeyDown);

            gridView1.OptionsBehavior.AutoPopulateColumns = false;
            gridView1.Layout += new EventHandler(gridView1_Layout);
            gridView1.OptionsView.ShowGroupPanel = false;
            this.Load += WinPickerControl_Load;
            this.gridView1.ActiveFilterString = "";
            this.gridView1.ActiveFilterCriteria = "";
            this.gridView1.FindFilterText = "";
            this.gridView1.ActiveFilter.Clear();
            this.gridView1.ApplyFindFilter("");
            this.Disposed += WinPickerControl_Disposed;
            InteropHelper.IsEnabled = true;
        }

        /// <summary>
        /// Clears the grid and helper filters on dispose. The try block absorbs the null reference
        /// that occurs when CustomLoadControl never created filterHelper.
        /// </summary>
        private void WinPickerControl_Disposed(object sender, EventArgs e)
        {
            try
            {
                gridView1.ActiveFilterString = "";
                filterHelper.FilterType = "";
                filterHelper.ActiveFilter = "";
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Restores the layout for the current XMLIndicator. A saved file that fails to load is
        /// deleted, so the next load writes the default again. With no file, the embedded default
        /// layout is written first and then read back.
        /// </summary>
        private void WinPickerControl_Load(object sender, EventArgs e)
        {
            isLoading = true;
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml"))
            {
                try
                {

                    gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                }
            }
            else
            {
                string defaultLayout = Properties.Resources.InvPickerDefaultLayout;
                System.IO.File.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml", defaultLayout);
                gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");

            }

            // Filters are cleared after the restore because a restored layout may carry a saved
            // filter.
            gridView1.ActiveFilterString = "";
            gridView1.ActiveFilterCriteria = "";
            gridView1.FindFilterText = "";
            gridView1.ActiveFilter.Clear();
            gridView1.ApplyFindFilter("");
            isLoading = false;

        }

        /// <summary>
        /// Key names are compared as strings because the WinForms Keys and WPF Key enums use
        /// different numbers for the same key. On Enter the layout is saved first, then
        /// SelectionChanging is raised with null arguments, which needs a subscriber attached.
        /// </summary>
        void grdControl_PreviewKeyDown(object sender, System.Windows.Forms.PreviewKeyDownEventArgs e)
        {
            if (e.KeyCode.ToString() == Key.Return.ToString())
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                SelectionChanging(sender, null);
            }

        }

        /// <summary>
        /// Saves the layout on every layout change, so moved or resized columns persist without an
        /// explicit save.
        /// </summary>
        private void gridView1_Layout(object sender, EventArgs e)
        {
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
        }

        /// <summary>
        /// Does the same as the handler above for a WPF KeyEventArgs, matching Key.Return directly.
        /// </summary>
        void grdControl_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                SelectionChanging(sender, null);
            }

        }

        [Browsable(true)]
        public event EventHandler SelectedIndexChanged;

        private void OnSelectedIndexChanged(object sender, EventArgs e)
        {
            if (SelectedIndexChanged != null)
            {
                SelectedIndexChanged(sender, e);
            }
        }



        /// <summary>
        /// Raised on Enter or on a double-click over a data row. Handlers receive null event
        /// arguments.
        /// </summary>
        public event SelectionEventHandler SelectionChanging;

        public delegate void SelectionEventHandler(object sender, EventArgs e);

        /// <summary>
        /// Binds one page of a list without touching the layout or captions. Everything runs inside
        /// a try with an empty catch, so any failure, including filterHelper still being null,
        /// leaves the grid on its previous source.
        /// </summary>
        public void CustomBindControl(object ListInstance, string CurrSymbol, string searchText, string PriceList, int pageNum, int pageSize = 23)
        { 

        try
            {
                XMLIndicator = "Customer";
                if (PriceList == "" || PriceList == null)
                {
                    XMLIndicator = "Supplier";
                }
                filterHelper.ActiveFilter = "";
                _dt = InteropHelper.ToDataTable<tblInv>(ListInstance as List<tblInv>);

                DataTable dtResult = null;
                // When RowCount from an earlier bind exceeds the rows held, the whole list is
                // shown. Otherwise a page is cut out: for example, pageNum 3 with pageSize 23
                // skips 46 rows and shows rows 47 to 69.
                if (RowCount > _dt.Rows.Count)
                {
                    dtResult = _dt.Rows.Cast<DataRow>().CopyToDataTable();
                }
                else
                {
                    // CopyToDataTable throws on an empty sequence, so a page past the end falls
                    // into the catch and the grid keeps its data.
                    dtResult = _dt.Rows.Cast<DataRow>().Skip((pageNum - 1) * pageSize).Take(pageSize).CopyToDataTable();
                }
                
                DataView _dv = new DataView(dtResult);
                grdControl.DataSource = _dv;
                // The helper gets the search text only after binding, and only when the text is
                // not empty.
                if (searchText != "")
                {
                    filterHelper.ActiveFilter = searchText;
                }
            }
            catch (Exception ex)
            {
            }
        }
        /// <summary>
        /// Binds the first 23 rows, restores the saved layout for the chosen file, then sets the
        /// format and caption of every grid column. Unlike the Load handler, it writes no default
        /// layout when the file is missing.
        /// </summary>
        public void CustomBindControl(object ListInstance, string CurrSymbol, string searchText, string PriceList)
        {
            XMLIndicator = "Customer";
            if (PriceList == "" || PriceList == null)
            {
                XMLIndicator = "Supplier";
            }
            SearchText = searchText;
            filterHelper.ActiveFilter = "";
            int pageNum = 1;
            int pageSize = 23;


            _dt = InteropHelper.ToDataTable<tblInv>(ListInstance as List<tblInv>);
            DataTable dtResult = new DataTable();



            // A positive intRecordCount in the first row gives the total across all pages. For
            // example, 23 rows whose first row carries 500 give RowCount 500.
            if (_dt != null && _dt.Rows.Count > 0 && Convert.ToInt32(_dt.Rows[0]["intRecordCount"]) > 0)
            {
                RowCount = Convert.ToInt32(_dt.Rows[0]["intRecordCount"]);

            }
            else
            {
                RowCount = _dt.Rows.Count;
            }

            // An empty table is bound as it is, because CopyToDataTable throws on an empty
            // sequence.
            if (_dt.Rows.Count > 0)
            {
                dtResult = _dt.Rows.Cast<DataRow>().Skip((pageNum - 1) * pageSize).Take(pageSize).CopyToDataTable();
            }
            else
            {
                dtResult = _dt;
            }


            DataView _dv = new DataView(dtResult);
            grdControl.DataSource = _dv;




            isLoading = true;
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml"))
            {
                try
                {

                    gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");

                }
            }
            isLoading = false;
            // Each column is renamed to its field name and may get a currency format. It is then
            // captioned from the EntInvPicker.xml translation.
            foreach (GridColumn Column in gridView1.Columns)
            {
                Column.Name = Column.FieldName;
                var currType = Column.ColumnType.Name.ToUpper();
                // Type names are matched by upper-cased substring, so Decimal matches through
                // DECIMAL.
                if (currType.Contains("MONEY") || currType.Contains("CURRENCY") ||
                    currType.Contains("DECIMAL"))
                {
                    string currSymbol = Column.Caption.ToString().ToUpper();
                    // These tests read the caption before translation. " VAL " and " AMT " need a
                    // space on both sides, and SELLING must match exactly. With CurrSymbol $, the
                    // value 1234.5 shows as $ 1,234.50 and the header is right-aligned.
                    if (currSymbol.Contains(" VAL ")
                       || currSymbol.Contains("VALUE")
                       || currSymbol.Contains(" AMT ")
                       || currSymbol == "SELLING")
                    {
                        Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                        Column.DisplayFormat.FormatString = CurrSymbol + " {0:#,##0.00} ";
                        Column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                        Column.AppearanceHeader.Options.UseTextOptions = true;
                    }
                }
                string displayName = "";
                TranslateNames myColumn;
                myColumn = TranslateNames.GetFieldName(@"EntInvPicker.xml", Column.FieldName);
                if (myColumn.Caption != "")
                {
                    displayName = myColumn.Caption;
                }

                // displayName starts empty, so a column with no translated caption ends up with an
                // empty header.
                Column.Caption = displayName;
            }
            isLoading = true;
            isLoading = false;
        }
        /// <summary>
        /// Works like the four-argument bind but can round money columns per row, picks number
        /// formats by SalesDecimalQuantity, and reads the six optional field captions through cn.
        /// With the default pageNum 0, (0 - 1) * 23 is -23, and Skip treats a negative count as
        /// zero, so the first 23 rows are shown.
        /// </summary>
        public void CustomBindControl(object ListInstance, string CurrSymbol, string searchText, string PriceList, double SalesDecimalQuantity, SqlConnection cn, short iVendor = 0, int pageNum = 0, int pageSize = 23)
        {
            XMLIndicator = "Customer";
            if (PriceList == "" || PriceList == null)
            {
                XMLIndicator = "Supplier";
            }
            SearchText = searchText;
            filterHelper.ActiveFilter = "";

            _dt = new DataTable();
            _dt = InteropHelper.ToDataTable<tblInv>(ListInstance as List<tblInv>);

            // Names are copied into a list first because the loop below renames, adds and removes
            // entries of _dt.Columns, which would break a direct enumeration of that collection.
            List<string> columns = _dt.Columns.Cast<DataColumn>()
                                  .Select(x => x.ColumnName)
                                  .ToList();
            int columnCount = columns.Count;

            // Mode 1 rounds each money-like column row by row to the number of places in that
            // row's intDecimalQuantity. For example, 12.34567 with intDecimalQuantity 2 becomes
            // 12.35.
            if (SalesDecimalQuantity == 1)
            {
                foreach (string c in columns)
                {
                    var colType = _dt.Columns[c].DataType.Name.ToUpper();
                    if (colType.Contains("MONEY") || colType.Contains("CURRENCY") ||
                        colType.Contains("DECIMAL"))
                    {
                        // The old column is renamed with a Dup suffix, and a new decimal column
                        // takes the original name. Rounded values are copied across and the Dup
                        // column is dropped, which moves the rebuilt column to the end of the
                        // table.
                        _dt.Columns[c].ColumnName = c + "Dup";
                        _dt.Columns.Add(c, typeof(decimal));

                        for (int i = 0; i < _dt.Rows.Count; i++)
                        {
                            _dt.Rows[i][c] = Math.Round(Convert.ToDecimal(_dt.Rows[i][c + "Dup"]), Convert.ToInt32(_dt.Rows[i]["intDecimalQuantity"]));
                        }
                        _dt.Columns.Remove(c + "Dup");
                    }
                }
            }

            DataTable dtResult = new DataTable();



            if (_dt != null && _dt.Rows.Count > 0 && Convert.ToInt32(_dt.Rows[0]["intRecordCount"]) > 0)
            {
                RowCount = Convert.ToInt32(_dt.Rows[0]["intRecordCount"]);

            }
            else
            {
                RowCount = _dt.Rows.Count;
            }

            if (_dt.Rows.Count > 0)
            {
                dtResult = _dt.Rows.Cast<DataRow>().Skip((pageNum - 1) * pageSize).Take(pageSize).CopyToDataTable();
            }
            else
            {
                dtResult = _dt;
            }


            DataView _dv = new DataView(dtResult);
            grdControl.DataSource = _dv;




            isLoading = true;
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml"))
            {
                try
                {

                    gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                }
            }
            isLoading = false;
            // Grid fields whose captions can come from tblOptFields instead of the translation
            // file.
            List<string> columns3 = new List<string>() { "strField1", "strField2", "strField3", "strField4", "strField5", "strField6" };
            foreach (GridColumn Column in gridView1.Columns)
            {
                Column.Name = Column.FieldName;
                var currType = Column.ColumnType.Name.ToUpper();
                // Besides money-like types, any column whose name contains dec, such as
                // decSumAvail, is formatted here.
                if (currType.Contains("MONEY") || currType.Contains("CURRENCY") ||
                    currType.Contains("DECIMAL") || Column.Name.ToLower().Contains("dec"))
                
                {
                    Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.None;
                    // 0 shows four places (1234.56 as 1,234.5600), 1 leaves the values as rounded
                    // above, and 2 shows whole numbers (1234.56 as 1,235). Any other value leaves
                    // no format. The value or amount test below can still override this with the
                    // currency format.
                    if (SalesDecimalQuantity == 0)
                    {
                        Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                        Column.DisplayFormat.FormatString = " {0:#,##0.0000} ";
                    }
                    else if (SalesDecimalQuantity == 1)
                    {

                        Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.None;
                    }
                    else if (SalesDecimalQuantity == 2)
                    {
                        Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                        Column.DisplayFormat.FormatString = " {0:#,##0} ";
                    }
                    
                    var headerCaption = Column.Caption.ToString().ToUpper();
                    if (headerCaption.Contains(" VAL ")
                        || headerCaption.Contains("VALUE")
                        || headerCaption.Contains(" AMT ")
                        || headerCaption == "SELLING")
                    {
                        Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                        Column.DisplayFormat.FormatString = CurrSymbol + " {0:#,##0.00} ";
                        Column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                        Column.AppearanceHeader.Options.UseTextOptions = true;
                    }
                }
                string displayName = "";
                TranslateNames myColumn;
                myColumn = TranslateNames.GetFieldName(@"EntInvPicker.xml", Column.FieldName);
                if (myColumn.Caption != "")
                {
                    displayName = myColumn.Caption;
                }
                try
                {
                    // For strField1 to strField6 the trailing digit picks the tblOptFields column:
                    // strField3, for example, runs select strinv3 from tblOptFields. A non-blank
                    // first value replaces the translated caption. The connection is opened if
                    // needed and left open.
                    if (columns3.Contains(Column.FieldName))
                    {

                        if (cn.State != ConnectionState.Open)
                        {
                            cn.Open();
                        }
                        char lastChar = Column.FieldName[Column.FieldName.Length - 1];
                        SqlCommand cmdField = new SqlCommand(string.Format("select strinv{0} from tblOptFields", lastChar), cn);
                        // With no row ExecuteScalar returns null, so ToString throws and the catch
                        // keeps the translated caption.
                        string dataField = cmdField.ExecuteScalar().ToString();
                        displayName = string.IsNullOrWhiteSpace(dataField) ? displayName : dataField;
                    }

                }
                catch (Exception Ex)
                {

                }

                Column.Caption = displayName;
            }
            isLoading = true;
            isLoading = false;

        }

        /// <summary>
        /// Later calls return at once because blLoaded is set. It also creates the filter helper
        /// that the bind and filter methods need, so it must run before them.
        /// </summary>
        public void CustomLoadControl(object instance, string PriceList, bool IsShowCost = false, bool IsShowBudget = false, bool IsShowLastReceivedCost = false)
        {
            if (blLoaded)
            {
                return;
            }
            filterHelper = new GridViewFilterHelper(gridView1);
            filterHelper.FilterType = "Inv";
            gridView1.OptionsBehavior.AutoPopulateColumns = false;
            this.blLoaded = true;
            ThisType = instance.GetType().ToString();
            PropertyInfo[] info = instance.GetType().GetProperties();
            int i = 0;
            foreach (PropertyInfo find in info)
            {
                i++;

                // Only the listed properties become columns. Cost, last received cost and budget
                // columns need their flags, and price-list and selling columns need a non-empty
                // PriceList.
                if (find.Name == "strPartNumber"
                  || find.Name == "strDesc"
                   || (find.Name == "decMovingAvgCost" && IsShowCost)
                    || find.Name == "strCategory"
                     || find.Name == "decSumAvail"
                      || find.Name == "decSumAlloc"
                       || find.Name == "decSumOnHand"
                       || find.Name == "decSumValue"
                       || find.Name == "decSumOnOrder"
                        || find.Name == "strField1"
                         || find.Name == "strField2"
                          || find.Name == "strField3"
                           || find.Name == "strField4"
                            || find.Name == "strField5"
                             || find.Name == "strField6"
                        || find.Name == "strBarCode"
                        || find.Name == "strBarCode2"
                        || (find.Name == "strPricelist" && PriceList != "" && PriceList != null)
                        || (find.Name == "decSelling" && PriceList != "" && PriceList != null)
                        || find.Name == "intType"
                        || (find.Name == "decLastPPUnit" && IsShowLastReceivedCost)
                          || find.Name == "bitInactive"
                        || find.Name == "decSumManuf"
                        || (find.Name == "BudgetQty" && IsShowBudget)
                        || (find.Name == "BudgetFrequency" && IsShowBudget)
                        || find.Name == "decTransferOrder"
                        || find.Name == "decGoodsInTransit"
                        )
                {
                    GridColumn thisColumn = new GridColumn();
                    thisColumn.FieldName = find.Name;
                    thisColumn.Name = find.Name;
                    // The caption drops the first three characters: for example, strPartNumber
                    // gives PartNumber and decSumAvail gives SumAvail. A later bind replaces it
                    // with the translated caption.
                    thisColumn.Caption = find.Name.Substring(3, find.Name.Length - 3);
                    thisColumn.Visible = true;
                    bool bExist = false;

                    thisColumn.ClearFilter();
                    try
                    {
                        // A column with the same name already in the view is not added again, so a
                        // property never appears twice.
                        if (gridView1.Columns[find.Name] != null)
                        {
                            bExist = true;
                        }
                    }
                    catch (Exception ex)
                    {
                    }

                    if (!bExist)
                    {
                        try
                        {
                            gridView1.Columns.Add(thisColumn);
                        }
                        catch (Exception ex)
                        {

                        }
                    }
                }

            }
            gridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect;
            gridView1.OptionsView.ShowGroupPanel = false;
        }

        /// <summary>
        /// Saves the layout, then raises SelectionChanging only when a data row is focused. A
        /// negative FocusedRowHandle means no data row, such as a group row.
        /// </summary>
        private void grdControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
            if (gridView1.FocusedRowHandle >= 0)
            {
                SelectionChanging(sender, null);
            }
        }

        /// <summary>
        /// Rebuilds _dt from InteropHelper.Filteredlists and binds a DataView filtered by the
        /// grid's criteria, converted to a DataSet where clause. It does nothing while isLoading is
        /// set, and any error leaves the grid bound as before.
        /// </summary>
        public void grdControl_FilterChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                e.Handled = true;
                if (isLoading) { return; }
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);
                string strFilter = CriteriaToWhereClauseHelper.GetDataSetWhere(gridView1.ActiveFilterCriteria);
                string stringFilter = gridView1.ActiveFilterString;


                DataSet ds = new DataSet();
                DataView view = new DataView(_dt);
                view.RowFilter = strFilter;
                grdControl.DataSource = view;
            }
            catch (Exception ex)
            {
            }

        }

        /// <summary>
        /// Searches eleven text columns for the string with LIKE. The helper's filter is always
        /// updated, but the grid is rebound only when the text differs from SearchText.
        /// </summary>
        public void grdControl_FilterChanged(string SearchString)
        {
            try
            {
                filterHelper.ActiveFilter = SearchString;
                if (SearchString == SearchText)
                    return;
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);
                string strFilter = "([strPartNumber] like '%*replace*%') Or ([strDesc] like '%*replace*%') Or ([strCategory] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strBarCode] like '%*replace*%') Or ([strBarCode2] like '%*replace*%')";
                // Percent and asterisk are LIKE wildcards in a DataView, so they are bracketed to
                // match literally, and quotes are doubled to stay inside the literal. For example,
                // 50% becomes [strPartNumber] like '%50[%]%'.
                SearchString = SearchString.Replace("%", "[%]");
                SearchString = SearchString.Replace("*", "[*]");
                strFilter = strFilter.Replace("*replace*", SearchString.Replace("'", "''"));

                DataSet ds = new DataSet();

                DataView view = new DataView(_dt);
                view.RowFilter = strFilter;
                grdControl.DataSource = view;
            }
            catch (Exception ex)
            {
            }

        }

        /// <summary>
        /// Handles Enter the same way as the preview handlers, for a WPF KeyEventArgs.
        /// </summary>
        void grdControl_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
                SelectionChanging(sender, null);
            }
        }
        /// <summary>
        /// Wired in the designer to the view's DoubleClick. It saves the layout and raises
        /// SelectionChanging only for a focused data row.
        /// </summary>
        private void gridView1_DoubleClick(object sender, EventArgs e)
        {
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + "EntInvPicker" + XMLIndicator + ".xml");
            if (gridView1.FocusedRowHandle >= 0)
            {
                SelectionChanging(sender, null);
            }
        }

        /// <summary>
        /// Hiding the control clears both the grid filter and the helper filter, so the picker
        /// shows unfiltered when it is next shown.
        /// </summary>
        private void WinPickerControl_VisibleChanged(object sender, EventArgs e)
        {
            if (!this.Visible)
            {
                gridView1.ActiveFilterString = "";
                filterHelper.ActiveFilter = "";
            }
        }
    }

}
