/*
 * A DevExpress grid user control for picking a row from a DataTable, with its column layout kept
 * in an XML file under the user's ApplicationData\Palladium folder whose name includes
 * XMLIndicator. Load restores that layout or writes a default one first, and the layout is saved
 * again on every layout change, on Enter and on double-click. CustomLoadControl runs once to
 * create the filter helper and add columns for matching properties of a sample object;
 * CustomBindControl then binds one page of a table. The grdControl_FilterChanged overloads rebuild
 * the data from InteropHelper.Filteredlists and apply a DataView row filter, while Enter or a
 * double-click on a data row raises SelectionChanging.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Input;
using System.IO;
using DevExpress.XtraEditors;
using RennoLia;
using DevExpress.XtraGrid.Views.Base;
using System.Data.OleDb;
using System.Data.Sql;
using System.Data.SqlClient;

namespace Palladium.Controls
{
    public partial class WinEmpPickerControl : UserControl
    {
        /// <summary>
        /// Search text from the last CustomBindControl call; the string overload of
        /// grdControl_FilterChanged returns early when it is given this same text.
        /// </summary>
        public string SearchText = "";
        public DevExpress.XtraGrid.GridControl thisGrid;
        public DevExpress.XtraGrid.Views.Grid.GridView thisView;

        /// <summary>
        /// The routed-event overload of grdControl_FilterChanged does nothing while this is true;
        /// Load sets it for the duration of the layout restore.
        /// </summary>
        public bool isLoading;
        /// <summary>
        /// Appended to the layout file name, so controls with different values keep separate layout
        /// files; it must be set before Load runs, because Load reads it.
        /// </summary>
        public string XMLIndicator = "";
        public DataTable _dt;
        /// <summary>
        /// Total row count of the whole table passed to CustomBindControl, taken before paging.
        /// </summary>
        public int RowCount=0;
        private string ThisType = "";
        /// <summary>
        /// Makes CustomLoadControl run only once per control.
        /// </summary>
        private bool blLoaded = false;
        /// <summary>
        /// Assigned only in CustomLoadControl, so CustomBindControl and the string filter overload
        /// need that call to have happened first.
        /// </summary>
        private GridViewFilterHelper filterHelper;

        public WinEmpPickerControl()
        {
            InitializeComponent();
            thisView = gridView1;
            grdControl.PreviewKeyDown += grdControl_PreviewKeyDown;
            gridView1.OptionsBehavior.AutoPopulateColumns = false;
            gridView1.Layout += gridView1_Layout;
            gridView1.OptionsView.ShowGroupPanel = false;
            Load += WinPickerControl_Load;


            // Clears every kind of filter the view keeps, so the grid starts with no row filter
            // and an empty find panel.
            gridView1.ActiveFilterString = "";
            gridView1.ActiveFilterCriteria = "";
            gridView1.FindFilterText = "";
            gridView1.ActiveFilter.Clear();
            gridView1.ApplyFindFilter("");

            Disposed += WinPickerControl_Disposed;
            InteropHelper.IsEnabled = true;
        }

        private void WinPickerControl_Disposed(object sender, EventArgs e)
        {
            // Clears filters on disposal; the catch keeps disposal from throwing when
            // CustomLoadControl never created filterHelper.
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

        private void WinPickerControl_Load(object sender, EventArgs e)
        {
            isLoading = true;
            // When a saved layout exists it is restored; if the restore throws, the file is
            // deleted, so the next Load takes the else branch and writes the default layout again.
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                @"\Palladium\EntInvPicker" + XMLIndicator + ".xml"))
            {
                try
                {
                    gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                                   @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
                }
            }
            else
            {
                // With no saved layout, the embedded default layout is written to the layout path
                // and then restored from that file.
                string text = Properties.Resources.InvPickerDefaultLayout;
                File.WriteAllText(
                    Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker" +
                    XMLIndicator + ".xml", text);
                gridView1.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                               @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
            }
            // A restored layout can carry filter settings, so every filter is cleared again after
            // the restore.
            gridView1.ActiveFilterString = "";
            gridView1.ActiveFilterCriteria = "";
            gridView1.FindFilterText = "";
            gridView1.ActiveFilter.Clear();
            gridView1.ApplyFindFilter("");
            isLoading = false;
        }

        void grdControl_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {
            // Enter saves the current layout and then raises SelectionChanging with null event
            // args.
            if (e.KeyCode.ToString() == Key.Return.ToString())
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
                this.SelectionChanging(sender, null);
            }
        }

        private void gridView1_Layout(object sender, EventArgs e)
        {
            // Any layout change, such as a column move or resize, is written straight back to the
            // layout file.
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
        }
        
        /// <summary>
        /// Same behaviour as the WinForms key handler, for WPF key events.
        /// </summary>
        void grdControl_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
                this.SelectionChanging(sender, null);
            }
        }
        [Browsable(true)]
        public event System.EventHandler SelectedIndexChanged;

        private void OnSelectedIndexChanged(object sender, EventArgs e)
        {
            if (SelectedIndexChanged != null)
            {
                SelectedIndexChanged(sender, e);
            }
        }

        /// <summary>
        /// Subscribers receive the grid or view as sender and null as the EventArgs.
        /// </summary>
        public delegate void SelectionEventHandler(object sender, EventArgs e);
        
        public event SelectionEventHandler SelectionChanging;
        
        /// <summary>
        /// ListInstance must be a DataTable, since the cast throws otherwise. pageNum is 1-based:
        /// page 3 with a page size of 12 skips 24 rows and takes rows 25 to 36 into a new table.
        /// </summary>
        public void CustomBindControl(object ListInstance, string searchText, int pageNum)
        {
            SearchText = searchText;
            filterHelper.ActiveFilter = "";
            int pageSize = 12;

            _dt = new DataTable();
            _dt = (DataTable) ListInstance;

            int columnCount =
                _dt.Columns.Cast<DataColumn>().Select(x => x.ColumnName).ToList().Count;
            DataTable dataSliced = new DataTable();
            RowCount = 0;
            RowCount = _dt.Rows.Count;
            if (_dt.Rows.Count > 0)
            {
                

                // Only runs when the table has rows, because CopyToDataTable throws on an empty
                // sequence.
                dataSliced = _dt.Rows.Cast<DataRow>().Skip((pageNum - 1) * pageSize).Take(pageSize).CopyToDataTable();
               
                
                
            }
            else
            {
                // An empty table is bound as it is.
                dataSliced = _dt;
            }


            DataView dv = new DataView(dataSliced);
            grdControl.DataSource = dv;
            isLoading = true;
            isLoading = false;
            // Each column's Name is set to its FieldName, and number formatting and captions are
            // then set from the column type and the translation file.
            foreach (DevExpress.XtraGrid.Columns.GridColumn gc in this.gridView1.Columns)
            {
                gc.Name = gc.FieldName;
                string thisType = gc.ColumnType.Name.ToUpper();

                // Decimal-like columns, or columns whose name contains "dec", get no format. A
                // Custom format and a right-aligned header are added only when the caption
                // contains " VAL " (with the spaces), "VALUE" or " AMT ", or is exactly "SELLING".
                if (thisType.Contains("MONEY") || thisType.Contains("CURRENCY") || thisType.Contains("DECIMAL") || gc.Name.ToLower().Contains("dec"))
                {
                    gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.None;
                    string hh = gc.Caption.ToString().ToUpper();
                    if (hh.Contains(" VAL ") || hh.Contains("VALUE") || hh.Contains(" AMT ") || hh == ("SELLING"))
                    {
                        gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                        gc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                        gc.AppearanceHeader.Options.UseTextOptions = true;
                    }
                }
                // The caption is replaced by the caption found for the field in EntEmpPicker.xml;
                // when that lookup gives an empty caption, the column caption becomes empty.
                string trans = "";
                var val = TranslateNames.GetFieldName("EntEmpPicker.xml",
                    gc.FieldName);
                if (val.Caption != "")
                {
                    trans = val.Caption;
                }
                gc.Caption = trans;
            }
            isLoading = true;
            isLoading = false;
        }

        /// <summary>
        /// Reflects over the public properties of instance's type and adds a visible column for
        /// each of the six listed names. The caption drops the first three characters, so strTelNo
        /// becomes "TelNo". Columns already present under the same name are not added again.
        /// </summary>
        public void CustomLoadControl(object instance)
        {
            if (blLoaded) return;
            this.filterHelper = new GridViewFilterHelper(this.gridView1);
            gridView1.OptionsBehavior.AutoPopulateColumns = false;
            blLoaded = true;
            
            this.ThisType = instance.GetType().ToString();
            PropertyInfo[] properties = instance.GetType().GetProperties();
            int iPos = 0;
            foreach (PropertyInfo info in properties)
            {
                iPos += 1;
                if (info.Name == "strEmpNumber" || info.Name == "strEmpName" || info.Name =="strSurname" || info.Name == "strTagNo" || info.Name == "strTelNo" || info.Name == "strEmail")
                {
                    DevExpress.XtraGrid.Columns.GridColumn col0 = new DevExpress.XtraGrid.Columns.GridColumn();
                    col0.FieldName = info.Name;
                    col0.Name = info.Name;
                    col0.Caption = info.Name.Substring(3, info.Name.Length - 3);
                    col0.Visible = true;
                    bool exists = false;
                    col0.ClearFilter();

                    try
                    {
                        if (gridView1.Columns[info.Name] != null)
                        {
                            exists = true;
                        }
                    }
                    catch (Exception exception)
                    {


                    }
                    if (!exists)
                    {
                        try
                        {
                            this.gridView1.Columns.Add(col0);
                        }
                        catch (Exception)
                        {
                        }
                        
                    }
                }
                
            }
            // Row-based multi-selection; the group panel stays hidden, matching the constructor.
            this.gridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect;
            gridView1.OptionsView.ShowGroupPanel = false;
        }
        
        private void grdControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // The layout is saved on every double-click, but selection is raised only for a
            // focused data row; group rows and the no-row state have negative handles.
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
            if (gridView1.FocusedRowHandle >= 0)
            {
                this.SelectionChanging(sender, null);
            }
        }

        /// <summary>
        /// Marks the routed event as handled and skips it while loading. It then rebuilds _dt from
        /// the tblInv items in InteropHelper.Filteredlists, turns the view's ActiveFilterCriteria
        /// into a DataSet where clause and binds a filtered DataView. Exceptions are swallowed, so
        /// a failure leaves the previous data source bound.
        /// </summary>
        public void grdControl_FilterChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                e.Handled = true;
                if (isLoading) return;
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);

                string whereClause =
                    DevExpress.Data.Filtering.CriteriaToWhereClauseHelper.GetDataSetWhere(
                        gridView1.ActiveFilterCriteria);
                string activeFilter = gridView1.ActiveFilterString;
                DataSet dataSet = new DataSet();

                DataView dv = new DataView(_dt);
                dv.RowFilter = whereClause;
                grdControl.DataSource = dv;
            }
            catch (Exception exception)
            {
            }
        }
        
        public void grdControl_FilterChanged(string SearchString)
        {
            try
            {
                // The helper records the search text even when the method returns early just
                // after.
                filterHelper.ActiveFilter = SearchString;
                if (SearchString == this.SearchText)
                {
                    return; //Datasource should be the same
                }
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);

                // Each of the eleven columns is tested with LIKE '%text%'; the *replace* marker is
                // replaced with the escaped search text.
                string whereClause = "([strPartNumber] like '%*replace*%') Or ([strDesc] like '%*replace*%') Or ([strCategory] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strBarCode] like '%*replace*%') Or ([strBarCode2] like '%*replace*%')";
                // DataView LIKE treats % and * as wildcards, so brackets make them literal, and
                // single quotes are doubled for the string literal; for example 50% gives
                // "[strPartNumber] like '%50[%]%'".
                SearchString = SearchString.Replace("%", "[%]");
                SearchString = SearchString.Replace("*", "[*]");
                whereClause = whereClause.Replace("*replace*", SearchString.Replace("'", "''"));
                DataSet dataSet = new DataSet();

                DataView dv = new DataView(_dt);
                dv.RowFilter = whereClause;
                grdControl.DataSource = dv;
            }
            catch (Exception exception)
            {
            }
        }
        
        private void grdControl_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // WPF key handler with the same Enter behaviour: save the layout, then raise
            // SelectionChanging.
            if (e.Key == Key.Return)
            {
                gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
                this.SelectionChanging(sender, null);
            }
        }

        /// <summary>
        /// Wired to the view's DoubleClick in the designer; it saves the layout and raises
        /// selection only for a data row.
        /// </summary>
        private void gridView1_DoubleClick(object sender, EventArgs e)
        {
            gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                          @"\Palladium\EntInvPicker" + XMLIndicator + ".xml");
            if (gridView1.FocusedRowHandle >= 0)
            {
                this.SelectionChanging(sender, null);
            }
        }

        private void WinPickerControl_VisibleChanged(object sender, EventArgs e)
        {
            // When the control is hidden, the view filter and the helper's filter are both
            // cleared.
            if (this.Visible == false)
            {
                gridView1.ActiveFilterString = "";
                filterHelper.ActiveFilter = "";
            }
        }

    }
}
