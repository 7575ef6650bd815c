/*
 * Shows a grid of optional document-line fields and edits them through a DataTable held by the
 * supplied view model. The view model drives the window through five events wired in the
 * constructor. The grid-bind event builds a Number column plus Field1 to Field12 in both the grid
 * and the table; the Loaded handler then fills rows from the supplied entities and binds the
 * table. The close, good-to-go, allow-editing and open events read or adjust that same table,
 * often indexing grid columns by table column number.
 */
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.ViewModels;
using Palladium.Entities;
using DevExpress.Data;
using System.Windows.Input;
using DevExpress.Xpf.Editors;
using System.Windows.Forms;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for OptDocLines.xaml
    /// </summary>
    public partial class OptDocLines : ViewBase
    {
        /// <summary>
        /// View model that owns DataTableFromGridOptional, the field definitions and the flags read
        /// here; the caller keeps its own reference to it.
        /// </summary>
        private Palladium.ViewModels.OptDocLinesViewModel _optDocLinesViewModel;
        /// <summary>
        /// Rows to preload; each entity supplies Number and Field1 to Field12, one value per table
        /// column built by the bind handler.
        /// </summary>
        private List<Palladium.Entities.OptDocLinesGridDataFillEntity> _optDocLinesGridDataFillEntity;
        

        public OptDocLines(Palladium.ViewModels.OptDocLinesViewModel opDocLinesViewModel, List<Palladium.Entities.OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            InitializeComponent();

            this._optDocLinesGridDataFillEntity = optDocLinesGridDataFillEntity;
            this._optDocLinesViewModel = opDocLinesViewModel;
            this.DataContext = this._optDocLinesViewModel;
            this._optDocLinesViewModel.EventOptionalGridBind += new OptDocLinesViewModel.dlgtOptionalGridBind(OptDocLinesViewModel_EventOptionalGridBind);
            this._optDocLinesViewModel.EventCloseOptDocLines += new OptDocLinesViewModel.dlgtCloseOptDocLines(OptDocLinesViewModel_EventCloseOptDocLines);
            this._optDocLinesViewModel.EventGoodToGoOptDocLines += new OptDocLinesViewModel.dlgtGoodToGoOptDocLines(OptDocLinesViewModel_EventGoodToGoOptDocLines);
            this._optDocLinesViewModel.EventAllowEditing += new OptDocLinesViewModel.dlgtAllowEditing(OptDocLinesViewModel_EventAllowEditing);
            this._optDocLinesViewModel.EventOptDocLinesOpen += new OptDocLinesViewModel.dlgtOptDocLinesOpen(OptDocLinesViewModel_EventOptDocLinesOpen);

            // The handlers are attached before LoadTheForm is called, so events raised while it
            // loads already reach this window.
            _optDocLinesViewModel.LoadTheForm();
        }

        #region EVENTS

        //This is the main entrypoint functionality for the grid where all columns/bindings are established
        private void OptDocLinesViewModel_EventOptionalGridBind()
        {
            try
            {
                // A new table is created on each bind; the steps below add each grid column and
                // its table column in the same order, keeping grid and table indexes aligned.
                _optDocLinesViewModel.DataTableFromGridOptional = new DataTable();
                grdOptional.Columns.Add(new GridColumn() { FieldName = "Number", AllowEditing = DevExpress.Utils.DefaultBoolean.False });
                _optDocLinesViewModel.DataTableFromGridOptional.Columns.Add("Number");

                if (_optDocLinesViewModel.OptLineFieldEntities != null && _optDocLinesViewModel.OptLineFieldEntities.Count > 0)
                {
                    // i is 1-based to build the names Field1, Field2 and so on, so the matching
                    // definition is read at index i - 1.
                    for (int i = 1; i <= _optDocLinesViewModel.OptLineFieldEntities.Count; i++)
                    {
                        if (_optDocLinesViewModel.OptLineFieldEntities[i - 1].Type == Convert.ToInt32(mEntEnums.PL_DocLineOptType.PL_DocLineMemoText))
                        {
                            // Definitions of type PL_DocLineMemoText get a short-date editor and a
                            // DateTime column type, which the open handler later uses to find date
                            // columns.
                            grdOptional.Columns.Add(new GridColumn() { FieldName = "Field" + i, EditSettings = new DateEditSettings() { Mask = "d", MaskUseAsDisplayFormat = true, DisplayFormat = "d" } });
                            grdOptional.Columns["Field" + i].UnboundType = UnboundColumnType.DateTime;
                            _optDocLinesViewModel.DataTableFromGridOptional.Columns.Add("Field" + i);
                        }
                        else if (_optDocLinesViewModel.OptLineFieldEntities[i - 1].Type == Convert.ToInt32(mEntEnums.PL_DocLineOptType.PL_DocLineMemoCombo))
                        {
                            var comboBoxSettings = new ComboBoxEditSettings();
                            grdOptional.Columns.Add(new GridColumn() { FieldName = "Field" + i, EditSettings = comboBoxSettings });
                            // The combo offers the choices in the definition's ListItems.
                            comboBoxSettings.ItemsSource = _optDocLinesViewModel.OptLineFieldEntities[i - 1].ListItems;
                            grdOptional.Columns["Field" + i].UnboundType = UnboundColumnType.String;
                            _optDocLinesViewModel.DataTableFromGridOptional.Columns.Add("Field" + i);

                        }
                        else if (_optDocLinesViewModel.OptLineFieldEntities[i - 1].Type == Convert.ToInt32(mEntEnums.PL_DocLineOptType.PL_DocLineMemoNone))
                        {
                            grdOptional.Columns.Add(new GridColumn() { FieldName = "Field" + i });
                            grdOptional.Columns["Field" + i].UnboundType = UnboundColumnType.String;
                            
                            _optDocLinesViewModel.DataTableFromGridOptional.Columns.Add("Field" + i);
                        }
                        grdOptional.Columns["Field" + i].Header = _optDocLinesViewModel.OptLineFieldEntities[i - 1].Caption;
                        // In mandatory-check mode only mandatory fields are shown; otherwise each
                        // defined field keeps the grid column's default visibility.
                        if (_optDocLinesViewModel.IsCheckMandatory)
                        {
                            grdOptional.Columns["Field" + i].Visible = _optDocLinesViewModel.OptLineFieldEntities[i - 1].Mandatory;
                        }
                    }
                }

                // Positions after the defined fields, up to Field12, get hidden string columns so
                // the table has a slot for each value written on load; with 3 definitions, Field4
                // to Field12 are added hidden.
                if (12 - _optDocLinesViewModel.OptLineFieldEntities.Count > 0)
                {
                    for (int i = _optDocLinesViewModel.OptLineFieldEntities.Count + 1; i <= 12; i++)
                    {
                        grdOptional.Columns.Add(new GridColumn() { FieldName = "Field" + i });
                        grdOptional.Columns["Field" + i].UnboundType = UnboundColumnType.String;
                        grdOptional.Columns["Field" + i].Visible = false;
                        _optDocLinesViewModel.DataTableFromGridOptional.Columns.Add("Field" + i);
                    }
                }

                // Rows are added only once the grid has loaded, when all columns already exist.
                grdOptional.Loaded += grdOptional_Loaded;
            }
            catch (Exception excp)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(excp, false);
            }
        }

        private void grdOptional_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            // After the form is loaded, bind some data to it and check if it's all good to go..
            if (_optDocLinesGridDataFillEntity != null && _optDocLinesGridDataFillEntity.Count > 0)
            {
                foreach (var item in _optDocLinesGridDataFillEntity)
                {
                    // The value array follows column order: Number, then Field1 to Field12.
                    _optDocLinesViewModel.DataTableFromGridOptional.Rows.Add(new object[] { item.Number, item.Field1, item.Field2, item.Field3, item.Field4, item.Field5, item.Field6, item.Field7, item.Field8, item.Field9, item.Field10, item.Field11, item.Field12 });
                }
            }

            // AcceptChanges marks the preloaded rows as unchanged, so only later edits show up as
            // row changes.
            _optDocLinesViewModel.DataTableFromGridOptional.AcceptChanges();
            grdOptional.ItemsSource = _optDocLinesViewModel.DataTableFromGridOptional;

            // In mandatory-check mode, if every visible cell is already filled, the window closes
            // itself at once with a false result.
            if (_optDocLinesViewModel.IsCheckMandatory && OptDocLinesViewModel_EventGoodToGoOptDocLines())
            {
                OptDocLinesViewModel_EventCloseOptDocLines(false);
            }
        }

        private void OptDocLinesViewModel_EventCloseOptDocLines(bool isOk)
        {
            // The result is set first; on OK the table bound to the grid is written back to the
            // view model so the caller can read the edited values.
            this.DialogResult = isOk;
            if (isOk)
            {
                _optDocLinesViewModel.DataTableFromGridOptional = grdOptional.ItemsSource as DataTable;
            }
            this.Close();
        }

        private bool OptDocLinesViewModel_EventGoodToGoOptDocLines()
        {
            try
            {
                DataTable dtItemsSource = new DataTable();
                dtItemsSource = grdOptional.ItemsSource as DataTable;

                // Column 0 (Number) is skipped, and grdOptional.Columns[j] is the grid column for
                // table column j. A null or DBNull cell becomes an empty string and counts as
                // missing, so the first empty cell in any visible column returns false.
                for (int j = 1; j <= dtItemsSource.Columns.Count - 1; j++)
                {
                    if (grdOptional.Columns[j].Visible == true)
                    {
                        for (int k = 0; k < dtItemsSource.Rows.Count; k++)
                        {
                            if (string.IsNullOrEmpty(dtItemsSource.Rows[k][j].ToString()))
                            {
                                return false;
                            }
                        }
                    }
                }
            }
            catch (Exception excp)
            {
                // If the check throws, for example when no table is bound yet, the error is shown
                // and the method still returns true.
                Palladium.CustomControls.ErrorDialog.ShowDialog(excp, false);
            }
            return true; ;
        }

        private void OptDocLinesViewModel_EventAllowEditing(bool allowEditing)
        {
            try
            {
                grdOptionalTableView.AllowEditing = allowEditing;

                _optDocLinesViewModel.IsAllowEdititng = allowEditing;

                DataTable dtItemsSource = new DataTable();
                dtItemsSource = grdOptional.ItemsSource as DataTable;

                // When editing is switched off, a column becomes visible if any of its cells holds
                // a DateTime other than today's date; the first such cell is enough, so the inner
                // loop stops there. Cells holding strings or DBNull never match, because the check
                // compares the value's runtime type.
                if (!_optDocLinesViewModel.IsAllowEdititng )
                {
                    for (int i = 1; i < dtItemsSource.Columns.Count; i++)
                    {
                        for (int j = 0; j < dtItemsSource.Rows.Count; j++)
                        {
                            if (dtItemsSource.Rows[j][i].GetType() == typeof(DateTime))
                            {
                                if (Convert.ToDateTime(dtItemsSource.Rows[j][i]) != DateTime.Today)
                                {
                                    grdOptional.Columns[i].Visible = true;
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception excp)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(excp, false);
            }
        }

        private void grdOptionalTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                if (grdOptional.Columns.Count < 1) return;

                var itemSource = grdOptional.ItemsSource as DataTable;
                if (itemSource.Rows.Count == 0) return; // do not fire off when grid is empty since rows are empty and checking errors out

                // Values longer than 50 characters are cut back to their first 50 in the focused
                // row; a 60-character entry loses its last 10 characters.
                if (e.Value.ToString().Length > 50)
                {
                    grdOptional.SetFocusedRowCellValue(e.Column, e.Value.ToString().Substring(0, 50));
                }

            }
            catch (Exception excp)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(excp, false);
            }
            

        }

        private void OptDocLinesViewModel_EventOptDocLinesOpen()
        {
            try
            {
                DataTable dtItemsSource = new DataTable();
                dtItemsSource = grdOptional.ItemsSource as DataTable;

                //Logic to remove null time part in DateTime column type 
                for (int i = 1; i < dtItemsSource.Columns.Count; i++)
                {
                    // In date columns, cells whose text parses to the minimum date 0001/01/01 are
                    // cleared, so an unset date shows as blank instead of that value.
                    if (grdOptional.Columns[i].UnboundType == UnboundColumnType.DateTime)
                    {
                        for (int j = 0; j < dtItemsSource.Rows.Count; j++)
                        {
                            DateTime cellDate;
                            if (DateTime.TryParse(dtItemsSource.Rows[j][i].ToString(), out cellDate) && cellDate == Convert.ToDateTime("0001/01/01"))
                            {
                                dtItemsSource.Rows[j][i] = string.Empty;
                            }
                        }
                    }
                }

                // Do a TAB so that the edited value of a textbox cell is properly recognised as the cell value..
                // Also do an Enter so that if a cell in a row is wanted to be ignored, it does so if the Mask does not allow an empty value
                if (dtItemsSource.Rows.Count > 1)
                {
                    // The keys are sent only when the table has more than one row; SendWait waits
                    // until the focused window has processed them.
                    System.Windows.Forms.SendKeys.SendWait("{TAB}");
                    System.Windows.Forms.SendKeys.SendWait("{TAB}");

                    // A third TAB follows only if at least one column after Number is visible; the
                    // count is compared only against zero.
                    int totalUserDefinableFields = 0;
                    for (int i = 1; i < dtItemsSource.Columns.Count; i++)
                    {
                        if (grdOptional.Columns[i].Visible) totalUserDefinableFields++;
                    }

                    if (totalUserDefinableFields > 0) System.Windows.Forms.SendKeys.SendWait("{TAB}");
                }
               
            }
            catch (Exception excp)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(excp, false);
            }
        }

        private void grdOptionalTableView_MouseDoubleClick(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            var view = sender as TableView;
            if (view == null) return;
            var hitInfo = view.CalcHitInfo(e.OriginalSource as System.Windows.DependencyObject);
            // Only double-clicks that land on a data cell go further.
            if (!hitInfo.InRowCell) return;

            // The clicked cell's text is read before the editor is changed.
            string value = (grdOptional.GetCellValue(hitInfo.RowHandle, hitInfo.Column)).ToString();

            // If the open editor is a date editor, it gets the cell's text, or today's date when
            // the cell is empty, so a double-click on a blank date cell fills in today.
            if (view.ActiveEditor != null && view.ActiveEditor.GetType().Name == "DateEdit")
            {
                (view.ActiveEditor as DateEdit).EditValue = string.IsNullOrEmpty(value) ? DateTime.Today.ToString() : value;
            }

            // The view model's table is then committed and rebound, and RefreshData redraws the
            // grid from it.
            _optDocLinesViewModel.DataTableFromGridOptional.AcceptChanges();
            grdOptional.ItemsSource = _optDocLinesViewModel.DataTableFromGridOptional;
            grdOptional.RefreshData();
        }
        #endregion Events
    }

}
