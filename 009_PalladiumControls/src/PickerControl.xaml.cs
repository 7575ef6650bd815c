/*
 * Hosts a DevExpress grid for picking rows and keeps its column layout in EntInvPicker.xml under
 * the user's application data Palladium folder. On load the layout is restored from that file, or
 * seeded from a built-in resource when the file is absent, and it is saved again on unload, on
 * Enter and on a double-click. Enter and a double-click on a row also raise SelectionChanging.
 * CustomLoadControl builds columns once from a fixed list of property names, and CustomBindControl
 * binds data, reapplies the saved layout and sets headers and currency formats. The filter methods
 * bind a DataView over _dt, and isLoading makes them return early while a layout is being
 * restored.
 */
using System;
using System.Data;
using System.IO;
using System.Reflection;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Xpf.Core.Serialization;
using DevExpress.Xpf.Grid;
using RennoLia;

namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for PickerControl.xaml
    /// </summary>
    public partial class PickerControl : UserControl
    {
        public delegate void SelectionEventHandler(object sender, GridSelectionChangedEventArgs e);
        private string ThisType = "";
        /// <summary>
        /// True while a saved layout is being restored; the filter methods return early while it is
        /// set, so a filter change arriving during a restore leaves the grid binding as it is.
        /// </summary>
        public bool isLoading = false;
        /// <summary>
        /// Table rebuilt from InteropHelper.Filteredlists by both FilterChanged overloads;
        /// filterGrid reads it as it stands, without rebuilding it.
        /// </summary>
        public DataTable _dt;
        /// <summary>
        /// Set by the first CustomLoadControl call, so columns are added only once per control.
        /// </summary>
        private bool blLoaded = false;
        /// <summary>
        /// Raised on Enter and on a row double-click, each time with null event args, after the
        /// layout has been saved.
        /// </summary>
        public event SelectionEventHandler SelectionChanging;
        public GridControl thisGrid;


        /// <summary>
        /// Wires the grid handlers, turns off automatic columns so that only CustomLoadControl and
        /// the saved layout define them, hides the group panel and sets InteropHelper.IsEnabled.
        /// </summary>
        public PickerControl()
        {
            InitializeComponent();
            thisGrid = this.grdControl;
            grdControl.SelectionChanged += grdControl_SelectionChanged;
            grdControl.PreviewKeyDown += grdControl_PreviewKeyDown;
            this.thisGrid.AutoGenerateColumns = AutoGenerateColumnsMode.None;
            thisGrid.View.HiddenColumnChooser += View_HiddenColumnChooser;
            this.thisGrid.Unloaded += thisGrid_Unloaded;
            this.thisGrid.View.LayoutUpdated += View_LayoutUpdated;
            this.thisGrid.View.ShowGroupPanel = false;
            this.Unloaded += PickerControl_Unloaded;
            this.Loaded += PickerControl_Loaded;
            InteropHelper.IsEnabled = true;

        }

        /// <summary>
        /// Enter saves the layout first, so the columns as the user left them persist, and then
        /// raises SelectionChanging.
        /// </summary>
        private void grdControl_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if(e.Key == Key.Enter)
            {
                thisGrid.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                SelectionChanging?.Invoke(sender, null);
            }
            
        }

        /// <summary>
        /// Seeds CustomEntInvPicker.xml from a resource when it is missing, then restores the grid
        /// from EntInvPicker.xml. A layout file that fails to restore is deleted, so the next load
        /// writes the default again. The Palladium folder must already exist, because
        /// File.WriteAllText does not create directories.
        /// </summary>
        private void PickerControl_Loaded(object sender, RoutedEventArgs e)
        {
            isLoading = true;
            if (!File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\CustomEntInvPicker.xml"))
            {
                string Def = Properties.Resources.CustomPickerLayout;
                File.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\CustomEntInvPicker.xml", Def);
            }
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml"))
            {
                try
                {
                    thisGrid.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                }
            }
            else
            {
               string Def = Properties.Resources.InvPickerDefaultLayout;
               File.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml", Def);
                thisGrid.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
            }
            isLoading = false;
        }

        /// <summary>
        /// Clearing the filter and search text before saving keeps them out of the stored layout;
        /// any exception is swallowed so unloading cannot fail here.
        /// </summary>
        private void PickerControl_Unloaded(object sender, RoutedEventArgs e)
        {
            try
            {


                grdControl.FilterString = "";
                grdControl.View.SearchString = "";
                thisGrid.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
            }
            catch (Exception)
            {
                
               
            }
        }

        [System.ComponentModel.Browsable(true)]
        public event EventHandler SelectedIndexChanged;

        private void OnSelectedIndexChanged(object sender, EventArgs e)
        {
            if (SelectedIndexChanged != null)
            {
                SelectedIndexChanged(sender, e);
            }
        }
        public void grdControl_SelectionChanged(object sender, GridSelectionChangedEventArgs e)
        {


        }

        private void View_LayoutUpdated(object sender, EventArgs e)
        {

        }

        private void thisGrid_Unloaded(object sender, RoutedEventArgs e)
        {

        }

        private void thisGrid_CurrentColumnChanged(object sender, CurrentColumnChangedEventArgs e)
        {

        }
        /// <summary>
        /// Binds the list, reapplies the saved layout with isLoading set, and then, for each
        /// column, sets Name to FieldName, applies a currency display format where it fits and
        /// replaces the header with the translated caption.
        /// </summary>
        public void CustomBindControl(object ListInstance, string CurrSymbol)
        {
            this.thisGrid.ShowLoadingPanel = true;
            this.thisGrid.ItemsSource = ListInstance;
            this.thisGrid.ShowLoadingPanel = false;
            isLoading = true;
            if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml"))
            {
                try
                {
                    thisGrid.RestoreLayoutFromXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                }
                catch
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                }
            }
            isLoading = false;

            foreach (GridColumn col in this.thisGrid.Columns)
            {
                col.Name = col.FieldName;
                // A column gets the currency format only when its field type name contains MONEY,
                // CURRENCY or DECIMAL and its caption contains VALUE, or VAL or AMT with a space
                // on each side. A Decimal column captioned Sum Value with symbol R therefore shows
                // 1234.5 as R 1,234.50.
                if (col.FieldType.Name.ToUpper().Contains("MONEY") ||
                    col.FieldType.Name.ToUpper().Contains("CURRENCY") ||
                    col.FieldType.Name.ToUpper().Contains("DECIMAL"))
                {
                    if ((col.HeaderCaption).ToString().ToUpper().Contains(" VAL ") ||
                        (col.HeaderCaption).ToString().ToUpper().Contains("VALUE") ||
                        (col.HeaderCaption).ToString().ToUpper().Contains(" AMT "))
                    {
                        // Explicit EditSettings take the format when present; otherwise it goes on
                        // ActualEditSettings.
                        if (col.EditSettings != null)
                        {
                            col.EditSettings.DisplayFormat = CurrSymbol + " {0:#,##0.00} ";
                        }
                        else
                        {
                            col.ActualEditSettings.DisplayFormat = CurrSymbol + " {0:#,##0.00} ";
                        }
                    }
                }
                // The header is always replaced: a non-empty translated caption becomes the
                // header, and an empty one leaves the header blank.
                string outName = "";
                string Nam = TranslateNames.GetFieldName("EntInvPicker.xml", col.FieldName).Caption;
                if (Nam != "")
                {
                    outName = Nam;
                }
                col.Header = outName;
            }

            isLoading = true;
            isLoading = false;
        }

        /// <summary>
        /// Allows changes to the column's Visible property and leaves e.Allow as passed for every
        /// other property.
        /// </summary>
        private void Column_AllowProperty(object sender, AllowPropertyEventArgs e)
        {
            if (e.DependencyProperty == BaseColumn.VisibleProperty)
                e.Allow = true;

        }

        private void View_HiddenColumnChooser(object sender, RoutedEventArgs e)
        {
        }
        /// <summary>
        /// Adds a column for each public property of instance whose name is in the fixed list and
        /// that has no column yet; calls after the first return at once.
        /// </summary>
        public void CustomLoadControl(object instance)
        {
            if (blLoaded == true)
            {
                return;
            }
            blLoaded = true;
            this.thisGrid.ShowLoadingPanel = true;

            ThisType = instance.GetType().ToString();


            PropertyInfo[] properties = instance.GetType().GetProperties();
            int iSel = 0;
            foreach (PropertyInfo pi in properties)
            {
                iSel++;
                if (pi.Name == "strPartNumber" ||
                    pi.Name == "strDesc" ||
                    pi.Name == "strCategory" ||
                    pi.Name == "decSumAvail" ||
                    pi.Name == "decSumAlloc" ||
                    pi.Name == "decSumOnHand" ||
                    pi.Name == "decSumValue" ||
                    pi.Name == "decSumOnOrder" ||
                    pi.Name == "strField1" ||
                    pi.Name == "strField2" ||
                    pi.Name == "strField3" ||
                    pi.Name == "strField4" ||
                    pi.Name == "strField5" ||
                    pi.Name == "strField6" ||
                    pi.Name == "strBarCode" ||
                    pi.Name == "strBarCode2" ||
                    pi.Name == "decSumManuf" ||
                    pi.Name == "BudgetQty" ||
                    pi.Name == "BudgetFrequency") 
                {
                    // all this have to match with Inv PICKER
                    GridColumn grdCol = new GridColumn();
                    grdCol.FieldName = pi.Name;
                    grdCol.Name = pi.Name;
                    // The header drops the first three characters of the name, so strPartNumber
                    // becomes PartNumber and decSumAvail becomes SumAvail.
                    grdCol.Header = pi.Name.Substring(3, pi.Name.Length - 3);
                    bool abl = false;
                    try
                    {
                        // A column already found under this name is not added again, and any
                        // exception from the lookup counts as not found.
                        if (thisGrid.Columns[pi.Name] != null)
                        {
                            abl = true;
                        }
                    }
                    catch (Exception)
                    {
                    }
                    if (abl == false)
                    {
                        this.thisGrid.Columns.Add(grdCol);
                    }
                }
            }
            this.thisGrid.SelectionMode = MultiSelectMode.Row;
            this.thisGrid.ShowLoadingPanel = false;
            thisGrid.View.ShowGroupPanel = false;
        }
        private void grdControl_ManipulationCompleted(object sender, ManipulationCompletedEventArgs e)
        {

        }
        /// <summary>
        /// Saves the layout on every double-click but raises SelectionChanging only when the click
        /// lands on a row element, so double-clicking a header or empty space selects nothing.
        /// </summary>
        private void grdControl_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            thisGrid.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
            FrameworkElement cell = thisGrid.View.GetRowElementByMouseEventArgs(e);
            if (cell != null)
            {
               SelectionChanging?.Invoke(sender, null);
            }
            else
                return;
        }
        public void SaveLayout()
        {
        }
        /// <summary>
        /// Rebinds the grid to a DataView over the current _dt, with RowFilter set to the grid's
        /// filter criteria converted to a DataSet where clause; any exception is swallowed and
        /// leaves the existing binding.
        /// </summary>
        public void filterGrid()
        {
            try
            {
                if (isLoading)
                {
                    return;
                }
                else
                {

                    // filter the grid 
                    string w = CriteriaToWhereClauseHelper.GetDataSetWhere(grdControl.FilterCriteria);
                    string s = "";
                    if (grdControl.FilterCriteria == null)
                    {
                        s = thisGrid.View.SearchString;
                    }
                    else
                    {
                        s = thisGrid.View.SearchString;
                    }
                    DataSet set = new DataSet();
                    DataView view = new DataView(_dt);
                    view.RowFilter = w;
                    this.grdControl.ItemsSource = view;
                }

            }
            catch (Exception)
            {
            }


        }
        /// <summary>
        /// Marks the event handled, rebuilds _dt from InteropHelper.Filteredlists as tblInv rows,
        /// and binds a DataView filtered by the grid criteria; any exception leaves the previous
        /// binding.
        /// </summary>
        public void grdControl_FilterChanged(object sender, RoutedEventArgs e)
        {
            try
            {
                e.Handled = true;
                if (isLoading)
                {
                    return;
                }
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);
                // filter the grid 
                string w = CriteriaToWhereClauseHelper.GetDataSetWhere(grdControl.FilterCriteria);
                string s = "";
                s = thisGrid.View.SearchString;
                DataSet set = new DataSet();
                DataView view = new DataView(_dt);
                view.RowFilter = w;
                this.grdControl.ItemsSource = view;
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Searches eleven text columns at once: every *replace* marker becomes the search text
        /// with its apostrophes doubled, so O'Ring gives [strPartNumber] like '%O''Ring%' and the
        /// same test on each other column, joined with Or. Percent and asterisk characters in the
        /// text keep their wildcard meaning in the RowFilter.
        /// </summary>
        public void grdControl_FilterChanged(string SearchString)
        {
            try
            {
                if (isLoading)
                {
                    return;
                }
                _dt = InteropHelper.ToDataTable<tblInv>(InteropHelper.Filteredlists);
                string Filt = "([strPartNumber] like '%*replace*%') Or ([strDesc] like '%*replace*%') Or ([strCategory] like '%*replace*%') Or ([strField1] like '%*replace*%') Or ([strField2] like '%*replace*%') Or ([strField3] like '%*replace*%') Or ([strField4] like '%*replace*%') Or ([strField5] like '%*replace*%') Or ([strField6] like '%*replace*%') Or ([strBarCode] like '%*replace*%') Or ([strBarCode2] like '%*replace*%')";
                Filt = Filt.Replace("*replace*", (SearchString.Replace("'", "''")));
                DataSet set = new DataSet();
                DataView view = new DataView(_dt);
                view.RowFilter = Filt;
                this.grdControl.ItemsSource = view;

            }
            catch (Exception)
            {
            }
        }
        private void TableView_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {

        }
        /// <summary>
        /// Enter saves the layout and raises SelectionChanging, in the same order as the
        /// PreviewKeyDown handler.
        /// </summary>
        private void grdControl_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter)
            {
                thisGrid.SaveLayoutToXml(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\EntInvPicker.xml");
                SelectionChanging?.Invoke(sender, null);
            }
        }
    }
}
