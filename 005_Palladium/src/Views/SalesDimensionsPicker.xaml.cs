/*
 * Dialog that shows sales dimensions in a DevExpress grid and lets its view model drive it through
 * three events: rebind the grid, restyle the columns from per-line settings, and close with a
 * result. The constructor subscribes to all three before calling LoadSalesDimensions, so events
 * raised while loading reach the handlers. It then right-aligns each column and gives "Sell Qty"
 * and "Buy Qty" a two-decimal numeric mask. Closing detaches every handler.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using System;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesDimensionsPicker.xaml
    /// </summary>
    public partial class SalesDimensionsPicker : ViewBase
    {
        /// <summary>
        /// View model supplied by the caller; it is the DataContext, the source of all three events
        /// and the holder of PageWidth.
        /// </summary>
        SalesDimensionsPickerViewModel _salesDimensionsPickerViewModel;
        public SalesDimensionsPicker(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel)
        {
            InitializeComponent();
            _salesDimensionsPickerViewModel = salesDimensionsPickerViewModel;
            this.DataContext = _salesDimensionsPickerViewModel;
            // These subscriptions must come before LoadSalesDimensions, or events raised during
            // loading would reach no handler.
            _salesDimensionsPickerViewModel.EventSalesDimensionsGridBind += SalesDimensionsPickerViewModel_EventSalesDimensionsGridBind;
            _salesDimensionsPickerViewModel.EventToSalesDimensionsGridStyle += SalesDimensionsPickerViewModel_EventToSalesDimensionsGridStyle;
            _salesDimensionsPickerViewModel.EventCloseSalesDimensionsPicker += SalesDimensionsPickerViewModel_EventCloseSalesDimensionsPicker;
            _salesDimensionsPickerViewModel.LoadSalesDimensions();
            // Runs after loading, over whatever columns the grid holds at this point.
            foreach (GridColumn col in grdSalesDimensions.Columns)
            {
                col.HorizontalHeaderContentAlignment = HorizontalAlignment.Right;
                col.View.HorizontalAlignment = HorizontalAlignment.Right;
                // The "N2" numeric mask shows 3 as 3.00, and MaskUseAsDisplayFormat applies it to
                // display as well as editing.
                if (col.FieldName.ToString() == "Sell Qty" || col.FieldName.ToString() == "Buy Qty")
                {
                    col.EditSettings = new DevExpress.Xpf.Editors.Settings.TextEditSettings()
                    {
                        Mask = "N2",
                        MaskType = DevExpress.Xpf.Editors.MaskType.Numeric,
                        MaskUseAsDisplayFormat = true
                    };
                }
            }
        }

        #region Private Methods
        private void SalesDimensionsPickerViewModel_EventSalesDimensionsGridBind()
        {
            // Clearing first means that assigning the same collection reference again still
            // rebinds the grid.
            grdSalesDimensions.ItemsSource = null;
            grdSalesDimensions.ItemsSource = _salesDimensionsPickerViewModel.SalesDimensionsDataTableEntities;
        }

        private void SalesDimensionsPickerViewModel_EventToSalesDimensionsGridStyle()
        {
            // Nothing is styled and PageWidth is unchanged when there are no dimension lines.
            if (_salesDimensionsPickerViewModel.DimProLinesObject != null && _salesDimensionsPickerViewModel.DimProLinesObject.Count > 0)
            {
                int index = 0;
                for (int i = 0; i < _salesDimensionsPickerViewModel.DimProLinesObject.Count; i++)
                {
                    // Line i is matched to column i by position, and settings apply only where the
                    // header caption equals LineDesc exactly, since the comparison is
                    // case-sensitive.
                    if (String.Compare(grdSalesDimensions.Columns[i].HeaderCaption.ToString(), _salesDimensionsPickerViewModel.DimProLinesObject[i].LineDesc, false) == 0)
                    {
                        grdSalesDimensions.Columns[i].AllowEditing = _salesDimensionsPickerViewModel.DimProLinesObject[i].IsReadOnly ? DevExpress.Utils.DefaultBoolean.False : DevExpress.Utils.DefaultBoolean.True;
                        grdSalesDimensions.Columns[i].Visible = _salesDimensionsPickerViewModel.DimProLinesObject[i].IsVisible ? true : false;
                        grdSalesDimensions.Columns[i].UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
                        grdSalesDimensions.Columns[i].Width = 90;
                        if (grdSalesDimensions.Columns[i].Visible)
                        {
                            // Each visible matched column adds its 90 width to the page width.
                            _salesDimensionsPickerViewModel.PageWidth = _salesDimensionsPickerViewModel.PageWidth + 90;
                        }
                    }

                    // Index counts every pass, so after the loop it equals the line count and
                    // points at the column just after the line columns; with 4 lines it is
                    // Columns[4].
                    index++;
                }
                // That trailing column is always read-only, visible and 120 wide, and adds 155 to
                // the page width; with 3 visible matched columns PageWidth grows by 270 + 155 =
                // 425.
                grdSalesDimensions.Columns[index].AllowEditing = DevExpress.Utils.DefaultBoolean.False;
                grdSalesDimensions.Columns[index].Visible = true;

                grdSalesDimensions.Columns[index].Width = 120;
                _salesDimensionsPickerViewModel.PageWidth = _salesDimensionsPickerViewModel.PageWidth + 155;
            }
        }

        private void SalesDimensionsPickerViewModel_EventCloseSalesDimensionsPicker(bool isOk)
        {
            // Set before Close so isOk becomes the value ShowDialog returns to the caller.
            this.DialogResult = isOk;
            this.Close();
        }

        #endregion
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching stops the view model from calling into this closed window.
            _salesDimensionsPickerViewModel.EventSalesDimensionsGridBind -= SalesDimensionsPickerViewModel_EventSalesDimensionsGridBind;
            _salesDimensionsPickerViewModel.EventToSalesDimensionsGridStyle -= SalesDimensionsPickerViewModel_EventToSalesDimensionsGridStyle;
            _salesDimensionsPickerViewModel.EventCloseSalesDimensionsPicker -= SalesDimensionsPickerViewModel_EventCloseSalesDimensionsPicker;
            base.OnClosing(e);
        }
    }
}
