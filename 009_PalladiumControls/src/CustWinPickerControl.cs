/*
 * Shows customer rows from a caller-supplied DataTable in a DevExpress grid inside a WinForms user
 * control. The user can tick rows in a bitSelect column or double-click a row to raise
 * SelectionChanging. CustomLoadControl must run first, because it creates the filter helper and
 * adds the fixed set of grid columns, and automatic column creation is off. CustomBindControl then
 * binds the data, optionally narrowed by a LIKE filter over the text columns, restores the saved
 * layout and sets captions and number formats. grdControl_FilterChanged re-filters rows taken from
 * InteropHelper, and each layout is saved to and restored from one XML file in the user's
 * application data folder.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.IO;
using System.Windows.Forms;

using System.Windows;
using System.Windows.Input;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Interop;
using RennoLia;

using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using System.Data.SqlClient;
using System.Data.OleDb;
using DevExpress.Data.Filtering;

namespace Palladium.Controls
{
   public partial class CustWinPickerControl : System.Windows.Forms.UserControl
    {
        //Publishing the event to the outside world with event handler
        public delegate void SelectionEventHandler(object sender, EventArgs e);
      /// <summary>
      /// this event is triggered when user click the search popup window
      /// </summary>
        public event SelectionEventHandler SelectionChanging;
        /// <summary>
        /// Set by the first CustomLoadControl call, so later calls return before adding columns a
        /// second time.
        /// </summary>
        private bool blLoaded = false;
        /// <summary>
        /// Created only in CustomLoadControl, yet CustomBindControl with an empty search,
        /// grdControl_FilterChanged and the Disposed handler all use it, so they depend on that
        /// call having run first.
        /// </summary>
        private GridViewFilterHelper filterHelper;
        public string LayoutXmlPath
        {
            get
            {
                // Every layout save writes this one path and every restore reads it, so all
                // instances of the control share one layout per user.
                return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\EntCustPicker.xml";
            }
        }
        public DevExpress.XtraGrid.Views.Grid.GridView thisView
        {
            get
            {

                return this.gridView1;
           
            }
        }
        /// <summary>
        /// Holds the last search text passed to CustomBindControl; grdControl_FilterChanged
        /// rebuilds the rows only when its argument differs from this value.
        /// </summary>
        public String SearchText = "";
     /// <summary>
      /// Enabling multiple selected features by default
      /// </summary>
        /// <param name="IsMultiSelect"></param>
        public CustWinPickerControl(bool IsMultiSelect)
        {
            // Initialize must follow InitializeComponent because it attaches handlers to
            // grdControl and gridView1, which InitializeComponent creates.
            InitializeComponent();
            Initialize();
            // The CellSelect mode set here lasts only until CustomLoadControl runs, since that
            // method sets MultiSelectMode to RowSelect.
            if (IsMultiSelect==true)
            {
                gridView1.OptionsSelection.MultiSelect = true;
                gridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect;
            }
        }
        public CustWinPickerControl()
        {
            InitializeComponent();
            Initialize();
        }

      private void WinPickerControl_Disposed(object sender, EventArgs e)
      {
         // Clears both the grid filter and the helper's filter on dispose; any exception, such as
         // the one raised when the helper was never created, is ignored.
         try
         {
            gridView1.ActiveFilterString = "";
            filterHelper.ActiveFilter = "";
         }
         catch (Exception) { }
      }
      /// <summary>
      /// Table that bitSelect ticks are written back to; CustomBindControl and
      /// grdControl_FilterChanged both replace it.
      /// </summary>
      public DataTable _dt;


      /// <summary>
      /// Set to true only while a saved layout is being restored from XML.
      /// </summary>
      public bool isLoading;
     /// <summary>
     /// Loading the position data of the layout
     /// </summary>
     private void WinPickerControl_Load(object sender, EventArgs e)
     {
         isLoading = true;
         // A layout file that fails to restore is deleted, so the next save writes a fresh file
         // instead of failing again on every load.
         if (File.Exists(LayoutXmlPath) == true)
         {
             try
             {
                 gridView1.RestoreLayoutFromXml(LayoutXmlPath);
             }
             catch
             {
                 File.Delete(LayoutXmlPath);
             }
         }
         // Clears any filter or find text that the restored layout brought back, so the grid opens
         // unfiltered.
         gridView1.ActiveFilterString = "";
         gridView1.ActiveFilterCriteria = "";
         gridView1.FindFilterText = "";
         gridView1.ActiveFilter.Clear();
         gridView1.ApplyFindFilter("");
         isLoading = false;
     }
     
      /// <summary>
      /// when user press enter,then save the position data of the layout to xml 
      /// </summary>
      private void grdControl_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
      {
         // The event carries WinForms key codes while Key is the WPF enum, so the two are compared
         // by their names.
         if (e.KeyCode.ToString() == Key.Return.ToString())
         {
            gridView1.SaveLayoutToXml(LayoutXmlPath);
         }

      }

        /// <summary>
      /// when the layout has been changed,save the position data of the layout to xml 
      /// </summary>
      /// <param name="sender"></param>
      /// <param name="e"></param>
     private void gridView1_Layout(object sender, EventArgs e)
      {
          // Runs on every layout change, such as moving or resizing a column, so the file keeps
          // the latest arrangement.
          gridView1.SaveLayoutToXml(LayoutXmlPath);
      }
      /// <summary>
      /// when user press enter,then save the position data of the layout to xml
      /// </summary>
        private void grdControl_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
           if (e.Key == Key.Return)
           {
              this.gridView1.SaveLayoutToXml(LayoutXmlPath);
           }
        }
        /// <summary>
        /// double click to select out the current item,and fire the event to trigger the submit form
        /// </summary>
        private void gridView1_DoubleClick(object sender, EventArgs e)
        {
			// Writes to the same path that LayoutXmlPath returns.
			this.gridView1.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\EntCustPicker.xml");

			// Negative row handles denote group and other non-data rows, so only a real data row
			// raises the event; listeners receive null as the event arguments.
			if (this.gridView1.FocusedRowHandle >= 0 && SelectionChanging != null)
			{
				SelectionChanging.Invoke(sender, null);
			}
        }
	  private void Initialize()
	  {
		this.grdControl.PreviewKeyDown += new PreviewKeyDownEventHandler(this.grdControl_PreviewKeyDown);
		// With automatic columns off, only the columns added by CustomLoadControl appear, whatever
		// the bound table holds.
		this.gridView1.OptionsBehavior.AutoPopulateColumns = false;
		this.gridView1.Layout += new EventHandler(this.gridView1_Layout);
		this.gridView1.OptionsView.ShowGroupPanel = false;
		this.Load += new EventHandler(this.WinPickerControl_Load);

		this.gridView1.ActiveFilterString = "";
		this.gridView1.ActiveFilterCriteria = "";
		this.gridView1.FindFilterText = "";
		this.gridView1.ActiveFilter.Clear();
		this.gridView1.ApplyFindFilter("");
		this.gridView1.CellValueChanged += new CellValueChangedEventHandler(this.gridView1_CellValueChanged);
		this.gridView1.CellValueChanging += gridView1_CellValueChanging;
		this.Disposed += WinPickerControl_Disposed;

            InteropHelper.IsEnabled = true;
	  }

        /// <summary>
        /// Binding an empty table removes every row but keeps the columns, because columns are not
        /// generated from the data source.
        /// </summary>
        public void CleanAllRows()
        {
            TotalRowCount = 0;
            this.grdControl.DataSource = new DataTable();
        }

        public int TotalRowCount = 0;


        /// <summary>
        /// totalrowCount is stored unchanged as TotalRowCount, even when the search narrows the
        /// rows shown.
        /// </summary>
        public void CustomBindControl(DataTable _dt, string CurrSymbol, string searchText, int totalrowCount)
        {
            try
            {
                this._dt = _dt;
                SearchText = searchText;

                // An empty search binds a view directly over _dt, so grid edits reach _dt without
                // a copy in between.
                if (searchText == "")
                {
                   filterHelper.ActiveFilter = "";
                    DataView dv = new DataView(_dt);
                    
                    TotalRowCount = totalrowCount;
                    grdControl.DataSource = dv;
                }
                else
                {
                    // Each *replace* marker becomes the search text with single quotes doubled;
                    // for O'Neil the first term reads ([strCustName] like '%O''Neil%'), which
                    // matches the name anywhere within the column.
                    string _filters = "([strCustName] like '%*replace*%') Or ([strCustDesc] like '%*replace*%') Or ([strCity] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strPhone] like '%*replace*%') ";
                    _filters = _filters.Replace("*replace*", searchText.Replace("'", "''"));
                    DataView dv = new DataView(_dt);
                    dv.RowFilter = _filters;

                    // The grid is given a copy of the filtered rows rather than _dt itself, so
                    // bitSelect edits reach _dt only through gridView1_CellValueChanged.
                    DataTable dt = new DataTable();
                    if (dv.ToTable().Rows.Count > 0)
                    {
                        dt = dv.ToTable();
                    }
                    else
                    {
                        //empty data table
                        dt = dv.ToTable();
                    }

                    TotalRowCount = totalrowCount;
                    dv = new DataView(dt);
                    grdControl.DataSource = dv;
                    
                    
                }
               
                // Restoring the saved layout after binding reapplies the user's column order and
                // widths to the new data; an unreadable file is deleted, as in the Load handler.
                isLoading = true;
                if (File.Exists(LayoutXmlPath) == true)
                {
                    try
                    {
                        gridView1.RestoreLayoutFromXml(LayoutXmlPath);

                    }
                    catch
                    {
                        File.Delete(LayoutXmlPath);
                    }
                }
                isLoading = false;

                foreach (GridColumn gc in gridView1.Columns)
                {
                    // Naming each column after its field lets the existing-name check in
                    // CustomLoadControl compare against field names.
                    gc.Name = gc.FieldName;

                    // Type names are upper-cased, so a System.Decimal column yields DECIMAL and
                    // passes the type test.
                    string t = gc.ColumnType.Name.ToUpper();
                    // The caption BALDUE, which CustomLoadControl gives decBalDue by dropping its
                    // prefix, passes even when the type test fails.
                    if (t.Contains("MONEY") || t.Contains("CURRENCY") || t.Contains("DECIMAL")|| gc.Caption.ToString().ToUpper()=="BALDUE")
                    {
                        gc.AppearanceHeader.Options.UseTextOptions = true;
                        string c = gc.Caption.ToString().ToUpper();

                        // Right-aligned two-decimal output applies only to captions that contain
                        // VAL or AMT between spaces or contain VALUE, or that equal SELLING or
                        // BALDUE; 1234.5 then shows as 1,234.50 with a space on each side.
                        if (c.Contains(" VAL ") == true || c.Contains("VALUE") == true||c.Contains(" AMT ")==true||c=="SELLING"||c=="BALDUE")
                        {
                            gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                            gc.DisplayFormat.FormatString = " {0:#,##0.00} ";
                            gc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                            gc.AppearanceHeader.Options.UseTextOptions = true;
                            gc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
                            gc.AppearanceCell.Options.UseTextOptions = true;
                        }
                        // BALDUEF gets the same number format but keeps its default alignment.
                        if (c == "BALDUEF")
                        {
                            gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
                            gc.DisplayFormat.FormatString = " {0:#,##0.00} ";
                        }
                    }

                    string dtcaption = "";
                    if (gc.FieldName == "bitSelect")
                    {
                        gc.Caption = "Select";
                        gc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                        gc.AppearanceHeader.Options.UseTextOptions = true;
                        gc.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                        gc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                        gc.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                    }
                    else
                    {
                        // The caption comes from the TranslateNames entry for this field in
                        // EntCustPicker.xml; an empty result leaves the header caption empty.
                        string caption = TranslateNames.GetFieldName("EntCustPicker.xml", gc.FieldName).Caption;
                        if (caption != "")
                        {
                            dtcaption = caption;
                        }
                        gc.Caption = dtcaption;
                    }

                }
                isLoading = true;
                isLoading = false;
            }            
            catch (Exception)
            {
            }
        }

       public void CustomLoadControl(DataTable dt_instance)
       {
            if (blLoaded == true) return;

            // The guard above means the helper and the columns are created once per control, even
            // if CustomLoadControl is called for each new table.
            filterHelper = new GridViewFilterHelper(this.gridView1);
            filterHelper.FilterType = "Cust";
            // Unbound columns are ones in the dataTable instead of grid
            this.gridView1.OptionsBehavior.AutoPopulateColumns = false;
            blLoaded = true;
            // Only these fields become columns, and only when the table has them and the grid has
            // no column of that name yet.
            string[] aColumnNames = { "bitSelect", "strCustName", "strCustDesc", "strCity","strPhone" ,"strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "decBalDue", "bitInactive" }; 
            string[] gridColumns = gridView1.Columns.Select(gc => gc.Name).ToArray();

            foreach (DataColumn dc in dt_instance.Columns.Cast<DataColumn>()
                .Where(c => aColumnNames.Contains(c.ColumnName) && !gridColumns.Contains(c.ColumnName)))
            {
                GridColumn gridColumn = new GridColumn();
                gridColumn.FieldName = dc.ColumnName;
                gridColumn.Name = dc.ColumnName;
                // The default caption drops the first three characters, so strCustName becomes
                // CustName and decBalDue becomes BalDue; CustomBindControl later replaces it with
                // the translated caption.
                gridColumn.Caption = dc.ColumnName.Substring(3, dc.ColumnName.Length - 3);
                gridColumn.Visible = true;
                gridColumn.ClearFilter();
                // Only the bitSelect column is editable, so ticking it is the one edit that
                // reaches the cell-value handlers with that field.
                if (dc.ColumnName.Contains("bitSelect"))
                {
                    gridColumn.UnboundType = DevExpress.Data.UnboundColumnType.Bound;
                    gridColumn.OptionsColumn.ReadOnly = false;
                    gridColumn.OptionsColumn.AllowEdit = true;
                    gridColumn.Caption = "Select";
                    gridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    gridColumn.AppearanceHeader.Options.UseTextOptions = true;
                    gridColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center; gridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                    gridColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                }
                else
                {
                    gridColumn.OptionsColumn.ReadOnly = true;
                    gridColumn.OptionsColumn.AllowEdit = false;
                }

                // A column that fails to add is skipped and the loop moves on to the next one.
                try
                {
                    this.gridView1.Columns.Add(gridColumn);
                }
                catch (Exception) { }
            }

            // RowSelect overrides the CellSelect mode set by the multi-select constructor.
            this.gridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect;
            this.gridView1.OptionsView.ShowGroupPanel = false;

            // A default layout is written only when no file exists, so a layout the user has saved
            // is not overwritten.
            if (File.Exists(LayoutXmlPath) == false)
            {
              this.thisView.SaveLayoutToXml(LayoutXmlPath);
            }
        }

       public void grdControl_FilterChanged(string SearchString)
        {
            try
            {
                // The helper receives the new string on every call, even when the rows are left
                // unchanged.
                filterHelper.ActiveFilter = SearchString;
                if (this.SearchText != SearchString)
                {
                    #region 
                    // Rows are rebuilt from InteropHelper.Filteredlists rather than from the table
                    // passed to CustomBindControl, and _dt is replaced, so later tick write-backs
                    // go to this new table.
                    _dt = InteropHelper.ToDataTable(InteropHelper.Filteredlists);
                   
                    string _filters = "([strCustName] like '%*replace*%') Or ([strCustDesc] like '%*replace*%') Or ([strCity] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strPhone] like '%*replace*%') ";
                    _filters = _filters.Replace("*replace*", SearchString.Replace("'", "''"));
                    DataSet ds = new DataSet();
                    DataView dv = new DataView(_dt);
                    dv.RowFilter = _filters;

                    // Unlike CustomBindControl, this sets the total to the number of rows that
                    // pass the filter.
                    TotalRowCount = dv.ToTable().Rows.Count;
                    grdControl.DataSource = dv; 
                    #endregion
                }
                
                

            }
            catch (Exception)
            {
            }
        }

        private void gridView1_CustomColumnSort(object sender, CustomColumnSortEventArgs e)
        {
            
        }

        private void gridView1_EndSorting(object sender, EventArgs e)
        {
        }

        private void gridView1_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "bitSelect")
            {
                // locate the Datarow and check for boolean to collect selected Rows
                DataRow[] dr = _dt.Select("strCustName = '" + this.gridView1.GetRowCellValue(e.RowHandle, "strCustName").ToString().Replace("'", "''") + "'");
                if (dr.Length > 0)
                {
                    int index = _dt.Rows.IndexOf(dr[0]);
                    if (index > -1)
                    {
                        // set the Value of datarow
                        _dt.Rows[index]["bitSelect"] = e.Value;
                    }
                }
            }

        }

       private void gridView1_CellValueChanging(object sender, CellValueChangedEventArgs e)
       {
           if (e.Column.FieldName == "bitSelect")
           {
               // Pushing the value, closing the editor and committing the row makes a checkbox
               // click take effect at once, instead of waiting for focus to leave the cell.
               this.gridView1.SetRowCellValue(e.RowHandle, e.Column, e.Value);
               this.gridView1.CloseEditor();
               this.gridView1.UpdateCurrentRow();
           }
       }


       /// <summary>
       /// Clean up any resources being used.
       /// </summary>
       protected override void Dispose(bool disposing)
       {
           if (disposing && (components != null))
           {
               components.Dispose();
           }
           base.Dispose(disposing);
       }
       /// <summary>
       /// Required for Windows.Forms Class Composition Designer support
       /// </summary>
       #region Component Designer generated code

       private void InitializeComponent()
       {
           this.grdControl = new DevExpress.XtraGrid.GridControl();
           this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
           ((System.ComponentModel.ISupportInitialize)(this.grdControl)).BeginInit();
           ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
           this.SuspendLayout();
       // 
       // grdControl
       // 
           this.grdControl.Cursor = System.Windows.Forms.Cursors.Default;
           this.grdControl.Dock = System.Windows.Forms.DockStyle.Fill;
           this.grdControl.EmbeddedNavigator.Margin = new System.Windows.Forms.Padding(2);
           this.grdControl.Location = new System.Drawing.Point(0, 0);
           this.grdControl.MainView = this.gridView1;
           this.grdControl.Margin = new System.Windows.Forms.Padding(2);
           this.grdControl.Name = "grdControl";
           this.grdControl.Size = new System.Drawing.Size(412, 219);
           this.grdControl.TabIndex = 0;
           this.grdControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridView1});
       // 
       // gridView1
       // 
           this.gridView1.GridControl = this.grdControl;
           this.gridView1.Name = "gridView1";
           this.gridView1.OptionsBehavior.AllowIncrementalSearch = true;
           this.gridView1.OptionsBehavior.AutoPopulateColumns = false;
           this.gridView1.EndSorting += new System.EventHandler(this.gridView1_EndSorting);
           this.gridView1.DoubleClick += new System.EventHandler(this.gridView1_DoubleClick);
       // 
       // CustWinPickerControl
       // 
           this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
           this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
           this.Controls.Add(this.grdControl);
           this.Margin = new System.Windows.Forms.Padding(2);
           this.Name = "CustWinPickerControl";
           this.Size = new System.Drawing.Size(412, 219);
           ((System.ComponentModel.ISupportInitialize)(this.grdControl)).EndInit();
           ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
           this.ResumeLayout(false);

       }

       #endregion

       private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
       private DevExpress.XtraGrid.GridControl grdControl;
       private System.ComponentModel.IContainer components = null;

    }

}
