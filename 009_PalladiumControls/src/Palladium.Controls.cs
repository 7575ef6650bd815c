/*
 * Reads captions from a saved grid layout XML under the user's application data folder, and drives
 * a DevExpress grid used to pick vendor rows. The grid layout is saved to an XML file when the
 * layout changes, when Enter is pressed and on double-click. It is restored on load and on each
 * bind, and a file that fails to restore is deleted. CustomLoadControl must run first, because it
 * creates the filter helper and adds the listed columns once. CustomBindControl then binds a
 * table, optionally filtered by a LIKE search, formats money columns and takes captions from a
 * layout file through TranslateNames.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.IO;
using DevExpress.Data.Filtering;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using System.Windows.Input;
using RennoLia;
using System.Windows.Forms;
using System.Windows.Forms.Integration;



namespace Palladium.Controls
{
    /// <summary>
    /// Carries one looked-up caption plus the number parsed from the entry after it; GetFieldName
    /// builds every instance.
    /// </summary>
    public class TranslateNames
    {
        /// <summary>
        /// Name of the file whose split text sits in Lines, shared by all callers; the file is read
        /// again only when a different name is passed.
        /// </summary>
        static String sFileName = "";
        /// <summary>
        /// File text split on each property-name opening, so every element starts with the
        /// attribute value of one property.
        /// </summary>
        static String[] Lines = null;

        public string Caption { get; set; }

        /// <summary>
        /// Filled from the ActualWidth entry that follows the field's entry.
        /// </summary>
        public int DecimalPlaces { get; set; }

        public TranslateNames()
        {
        }

        /// <summary>
        /// The path appends FileName straight after Custom, so EntVendPicker.xml resolves to
        /// ...\Palladium\CustomEntVendPicker.xml. A missing file or an unmatched field returns an
        /// instance with Caption null and DecimalPlaces 0.
        /// </summary>
        public static TranslateNames GetFieldName(string FileName, string FieldName)
        {
            TranslateNames trName = new TranslateNames();
            if(System.IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\Custom" + FileName))
            {
                string[] AA = new string[] { "<property name=" };
                // A second call with the same name reuses Lines even if the file has changed on
                // disk.
                if (sFileName != FileName)
                {
                    sFileName = FileName;
                    Lines = System.IO.File.ReadAllText(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\Custom" + FileName).Split(AA, System.StringSplitOptions.RemoveEmptyEntries);
                }

                string sCaption = "";
                string sWidth = "";
                Int32 iCount = 0;
                // The match is the segment that holds the FieldName property with this field as
                // its value. The caption is three segments earlier and the width one segment
                // later, so the file must keep that order.
                foreach (string A in Lines)
                {
                    if (A.Contains(">" + FieldName + "<") && A.Contains("FieldName"))
                    {
                        // With the match at index 10, the caption comes from segment 7 and the
                        // width from segment 11.
                        sCaption = Lines[iCount - 3];
                        sWidth = Lines[iCount + 1];
                        break;
                    }

                    iCount = iCount + 1;
                }
                if (sCaption != "")
                {
                    // Trimming comes first, so "Name">Vendor</property> plus trailing whitespace
                    // becomes Vendor.
                    trName.Caption = sCaption.Trim().Replace("\"Name\">", "").Replace("</property>", "");
                    string sWidth1 = "";


                    sWidth1 = sWidth.Replace("\"ActualWidth\">", "").Replace("</property>", "");
                    // A NaN width is mapped to 0 before parsing.
                    if (sWidth1.Trim().Contains("NaN"))
                    {
                        sWidth1 = "0";
                    }
                    // Parse failures, such as 120.5 or a value above 32767, are swallowed and
                    // leave DecimalPlaces at 0.
                    try
                    {
                        trName.DecimalPlaces = System.Convert.ToInt16(sWidth1.Trim());
                    }
                    catch (Exception)
                    {
                    }
                }

            }

            return trName;
        }
    }


    /// <summary>
    /// Static instances shared by every caller, built when the class is first used.
    /// </summary>
    public static class staticHolder
    {
        public static ElementHost eh = new ElementHost();
        public static PickerControl pickerControl = new PickerControl();
    }
	
	public partial class VendWinPickerControl : UserControl
    {
        /// <summary>
        /// Raised on a double-click on a data row, with the grid view as sender and null event
        /// args.
        /// </summary>
        public delegate void SelectionEventHandler(Object sender, EventArgs e);

        public event SelectionEventHandler SelectionChanging;

        public GridView thisView
        {
            get { return gridView1; }
        }

        /// <summary>
        /// Set true on load and around the layout restore in CustomBindControl.
        /// </summary>
        public bool isLoading = false;

        /// <summary>
        /// Per-user layout file under the roaming application data folder. Several handlers write
        /// it, and it is read on load and on bind.
        /// </summary>
        public string LayoutXmlPath
        {
            get
            {
                return System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\EntVendPicker.xml";
            }
        }

        /// <summary>
        /// Filter Text for Additional search filters
        /// </summary>
        public string SearchText = "";

        private string ThisType = "";
        /// <summary>
        /// Table from the last bind or search. bitSelect edits are written back into it by vendor
        /// name.
        /// </summary>
        public System.Data.DataTable _dt;

        public VendWinPickerControl()
        {
            InitializeComponent();
            Init();
        }

        /// <summary>
        /// Turns on cell-based multi-select; CustomLoadControl later switches the mode to row
        /// selection.
        /// </summary>
        public VendWinPickerControl(Boolean IsMultiSelect)
        {
            InitializeComponent();
            Init();

            if (IsMultiSelect == true)
            {
                gridView1.OptionsSelection.MultiSelect = true;
                gridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect;
            }
            
        }

        /// <summary>
        /// Restores the saved layout, then clears every filter so that a filter stored in the
        /// layout does not carry over.
        /// </summary>
        private void VendWinPickerControl_Load(object sender, EventArgs e)
        {
            isLoading = true;

            if (File.Exists(LayoutXmlPath))
            {
                try
                {
                    gridView1.RestoreLayoutFromXml(LayoutXmlPath);
                }
                catch
                {
                    // A layout file that cannot be restored is deleted, so the next save writes a
                    // fresh one.
                    System.IO.File.Delete(LayoutXmlPath);
                }
            }
            gridView1.ActiveFilterString = "";
            gridView1.ActiveFilterCriteria = "";
            gridView1.FindFilterText = "";
            gridView1.ActiveFilter.Clear();
            gridView1.ApplyFindFilter("");
        }

        /// <summary>
        /// Clears filters during teardown. filterHelper is still null if CustomLoadControl never
        /// ran, and the empty catch absorbs that.
        /// </summary>
        private void VendWinPickerControl_Disposed(object sender, EventArgs e)
        {
            try
            {

                gridView1.ActiveFilterString = "";
                filterHelper.ActiveFilter = "";
            }
            catch
            {
            }
        }

        /// <summary>
        /// Called from both constructors. It wires the key, layout, cell and lifetime handlers and
        /// starts with no filter.
        /// </summary>
        private void Init()
        {
            this.grdControl.PreviewKeyDown += new PreviewKeyDownEventHandler(grdControl_PreviewKeyDown);
            gridView1.OptionsBehavior.AutoPopulateColumns = false;
            gridView1.Layout += gridView1_Layout;
            gridView1.OptionsView.ShowGroupPanel = false;
            Load += VendWinPickerControl_Load;
            gridView1.ActiveFilterString = "";
            gridView1.ActiveFilterCriteria = "";
            gridView1.FindFilterText = "";
            gridView1.ActiveFilter.Clear();
            gridView1.ApplyFindFilter("");
            gridView1.CellValueChanged += new CellValueChangedEventHandler(gridView1_CellValueChanged);
            gridView1.CellValueChanging += new CellValueChangedEventHandler(gridView1_CellValueChanging);
            Disposed += VendWinPickerControl_Disposed;

            InteropHelper.IsEnabled = true;

        }

        private void grdControl_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {
            // Compares key names as text, because the event carries a WinForms key while Key is
            // the WPF enum.
            if (e.KeyCode.ToString() == Key.Return.ToString())
            {
                gridView1.SaveLayoutToXml(LayoutXmlPath);
            }
        }

        /// <summary>
        /// Every layout change of the view is saved straight away.
        /// </summary>
        private void gridView1_Layout(object sender, EventArgs e)
        {
            gridView1.SaveLayoutToXml(LayoutXmlPath);
        }

        private void gridView1_DoubleClick(object sender, EventArgs e)
        {
            gridView1.SaveLayoutToXml(LayoutXmlPath);
            // Negative handles are non-data rows, such as group rows or the invalid handle, so
            // only data rows raise SelectionChanging.
            if (gridView1.FocusedRowHandle >= 0)
            {
                SelectionChanging(sender, null);
            }
        }

        /// <summary>
        /// Created in CustomLoadControl; the filter methods rely on it, so that call must come
        /// first.
        /// </summary>
        private GridViewFilterHelper filterHelper;





        #region UserInvolved functions

        /// <summary>
        /// Searching for the same text as the last bind only updates the helper. Otherwise the
        /// table is rebuilt from InteropHelper.Filteredlists and filtered on the strCust and shared
        /// columns. Any error leaves the grid as it was.
        /// </summary>
        public void grdControl_FilterChanged(string SearchString)
        {
            try
            {
                filterHelper.ActiveFilter = SearchString;
                if (SearchString == SearchText)
                {

                    return;
                }

                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);

                string strFilter = "([strCustName] like '%*replace*%') Or ([strCustDesc] like '%*replace*%') Or ([strCity] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strPhone] like '%*replace*%') ";

                // Single quotes are doubled so they stay inside the literal; Joe's becomes like
                // '%Joe''s%'.
                strFilter = strFilter.Replace("*replace*", SearchString.Replace("'", "''"));
                System.Data.DataSet ResultSet = new DataSet();

                DataView dataView = new DataView(_dt);
                dataView.RowFilter = strFilter;

                // Counts the matches by copying the filtered view into a new table.
                TotalRowCount = dataView.ToTable().Rows.Count;
                this.grdControl.DataSource = dataView;
            }
            catch
            {
            }
        }

        public int TotalRowCount = 0;
        public int RowCount = 0;


        /// <summary>
        /// The parameter _dt hides the field, so this._dt is the field and the bare name is the
        /// parameter.
        /// </summary>
        public void CustomBindControl(System.Data.DataTable _dt, string CurrSymbol, string searchText, int totalrowCount)
        {
            try
            {
                this._dt = _dt;
                // An empty table is bound as it is, and the layout restore and column formatting
                // are skipped.
                if (_dt.Rows.Count == 0)
                {
                    TotalRowCount = _dt.Rows.Count;
                    this.grdControl.DataSource = _dt;
                    return;
                }
                SearchText = searchText;
                if (searchText == "")
                {
                    filterHelper.ActiveFilter = "";

                    DataView dataView1 = new DataView(_dt);

                    // TotalRowCount takes the caller's total, not the number of visible rows, in
                    // both branches.
                    TotalRowCount = totalrowCount;
                    this.grdControl.DataSource = dataView1;
                }
                else
                {
                    // Same LIKE pattern over the vendor columns. Every column named here must
                    // exist in _dt, otherwise RowFilter throws and the catch leaves the grid
                    // unchanged.
                    string strFilter = "([strVendName] like '%*replace*%') Or ([strVendDesc] like '%*replace*%') Or ([strCity] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strPhone] like '%*replace*%') ";

                    strFilter = strFilter.Replace("*replace*", searchText.Replace("'", "''"));
                    DataView dataView1 = new DataView(_dt);

                    dataView1.RowFilter = strFilter;

                    System.Data.DataTable dttt = new System.Data.DataTable();

                    if (dataView1.ToTable().Rows.Count > 0)
                    {
                        dttt = dataView1.ToTable();

                    }
                    else
                    {

                        dttt = dataView1.ToTable();
                    }

                    TotalRowCount = totalrowCount;

                    // The grid shows copied rows, so bitSelect edits reach _dt only through the
                    // name lookup in gridView1_CellValueChanged.
                    dataView1 = new DataView(dttt);
                    this.grdControl.DataSource = dataView1;
                }
                isLoading = true;
                if (File.Exists(LayoutXmlPath))
                {
                    try
                    {
                        gridView1.RestoreLayoutFromXml(LayoutXmlPath);
                    }
                    catch
                    {
                        System.IO.File.Delete(LayoutXmlPath);
                    }
                }
                isLoading = false;
                // Runs after the restore, so formats and captions set here replace those loaded
                // from the layout file.
                foreach (GridColumn gc in gridView1.Columns)
                {
                    gc.Name = gc.FieldName;

                    String sTypeName = gc.ColumnType.Name.ToUpper();
                    // Only decimal-like column types, or a caption of BALDUE, enter here. Of
                    // those, only captions with VAL, VALUE, AMT, SELLING or BALDUE get the grouped
                    // two-decimal format, so 1234.5 shows as 1,234.50, right-aligned.
                    if ((sTypeName.Contains("MONEY") || sTypeName.Contains("CURRENCY") || sTypeName.Contains("DECIMAL")) || gc.Caption.ToString().ToUpper() == "BALDUE")
                    {
                        gc.AppearanceHeader.Options.UseTextOptions = true; // tell the grid to handle the column's text options
                        string sFld = gc.Caption.ToString().ToUpper();
                        if (sFld.Contains(" VAL ") || sFld.Contains("VALUE") || sFld.Contains(" AMT ") || sFld == "SELLING"  || sFld == "BALDUE")
                        {
                            gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                            gc.DisplayFormat.FormatString = " {0:#,##0.00} ";

                            gc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                            gc.AppearanceHeader.Options.UseTextOptions = true; // tell the grid to handle the column's text options
                            gc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                            gc.AppearanceCell.Options.UseTextOptions = true; // tell the grid to handle the column's text options
                        }

                        // BALDUEF gets the currency symbol, so with "$" the value 1234.5 shows as
                        // $ 1,234.50. It still needs a decimal-like type to reach this test.
                        if(sFld == "BALDUEF")
                        {
                            gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                            gc.DisplayFormat.FormatString = CurrSymbol + " {0:#,##0.00} ";
                        }
                    }

                    string sHeader = "";
                    if (gc.FieldName == "bitSelect")
                    {
                        gc.Caption = "Select";
                        gc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                        gc.AppearanceHeader.Options.UseTextOptions = true; // tell the grid to handle the column's text options
                        gc.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                        gc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                        gc.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                    }
                    else
                    {

                        // Captions come from CustomEntVendPicker.xml through TranslateNames, whose
                        // cache lets every column reuse a single file read.
                        string strTranslatedName = TranslateNames.GetFieldName("EntVendPicker.xml", gc.FieldName).Caption;
                        if (strTranslatedName != "")
                        {
                            sHeader = strTranslatedName;
                        }
                        gc.Caption = sHeader;
                    }


                }
                isLoading = true;
                isLoading = false;

            }
            catch (Exception)
            {
            }
        }


        /// <summary>
        /// Binds an empty table and zeroes the count; _dt keeps its earlier rows.
        /// </summary>
        public void CleanAllRows()
        {
            this.TotalRowCount = 0;
            grdControl.DataSource = new System.Data.DataTable();
        }

        private bool blLoaded = false;
        /// <summary>
        /// Runs once per control. Later calls return at once, so the columns come only from the
        /// first table passed.
        /// </summary>
        public void CustomLoadControl(System.Data.DataTable dt_instance)
        {

            if (blLoaded)
            {
                return;
            }
            filterHelper = new GridViewFilterHelper(gridView1);
            filterHelper.FilterType = "Vend";
            gridView1.OptionsBehavior.AutoPopulateColumns = false;

            blLoaded = true;
            string[] aColumnNames1 = new String[]{"bitSelect",
"strVendName",
"strVendDesc",
"strCity",
"strPhone",
"strField1",
"strField2",
"strField3",
"strField4",
"strField5",
"strField6",
"decBalDue",
"bitInactive"};

            var aColumnNames = aColumnNames1;
            // Columns already in the view are skipped, so no duplicate is added.
            string[] gridColumns = (from gc in gridView1.Columns
                                    select gc.Name).ToArray();

            // Only listed columns present in dt_instance are added, in the table's column order.
            foreach (DataColumn ctl in from c in dt_instance.Columns.Cast<DataColumn>()
                                       where aColumnNames.Contains(c.ColumnName) && !(gridColumns.Contains(c.ColumnName))
                                       select c)
            {

                GridColumn gridColumn = new GridColumn();
                gridColumn.FieldName = ctl.ColumnName;
                gridColumn.Name = ctl.ColumnName;
                // The caption drops the three-letter prefix, so decBalDue becomes BalDue.
                gridColumn.Caption = ctl.ColumnName.Substring(3, ctl.ColumnName.Length - 3);
                gridColumn.Visible = true;
                gridColumn.ClearFilter();
                if (ctl.ColumnName.Contains("bitSelect"))
                {

                    // bitSelect is the only editable column; all other added columns are
                    // read-only.
                    gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Bound;
                    gridColumn.OptionsColumn.ReadOnly = false;
                    gridColumn.OptionsColumn.AllowEdit = true;
                    gridColumn.Caption = "Select";


                    gridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    gridColumn.AppearanceHeader.Options.UseTextOptions = true; // tell the grid to handle the column's text options
                    gridColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                    gridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    gridColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;

                }
                else
                {
                    gridColumn.OptionsColumn.ReadOnly = true;
                    gridColumn.OptionsColumn.AllowEdit = false;
                }
                try
                {
                    // A column the view refuses is skipped silently.
                    gridView1.Columns.Add(gridColumn);
                }
                catch (Exception)
                {
                }
            }

            gridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect;

            gridView1.OptionsView.ShowGroupPanel = false;
            // A first layout file is written from these columns only when none exists yet.
            if (!File.Exists(LayoutXmlPath))
            {
                gridView1.SaveLayoutToXml(LayoutXmlPath);
            }

        }

        #endregion

        /// <summary>
        /// Finds the row in _dt by vendor name, with quotes doubled, and copies the checkbox value
        /// into it. With duplicate names only the first match changes, and a name missing from _dt
        /// changes nothing.
        /// </summary>
        private void gridView1_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "bitSelect")
            {

                System.Data.DataRow[] result = _dt.Select("strVendName = '" + gridView1.GetRowCellValue(e.RowHandle, "strVendName").ToString().Replace("'", "''") + "'");
                if (result.Length != 0)
                {
                    var index = _dt.Rows.IndexOf(result[0]);
                    if (index > -1)
                    {
                        _dt.Rows[index]["bitSelect"] = e.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Commits a checkbox click while it is still being edited. SetRowCellValue raises
        /// CellValueChanged, which copies the value into _dt, and closing the editor ends the edit
        /// at once.
        /// </summary>
        private void gridView1_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "bitSelect")
            {
                    gridView1.SetRowCellValue(e.RowHandle, e.Column, e.Value);

                    gridView1.CloseEditor();
                    gridView1.UpdateCurrentRow();
            }
        }

    }

}
