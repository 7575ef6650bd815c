/*
 * Code-behind for a salesperson picker window that binds to the view model passed in, sets its
 * font size from the screen resolution and closes with a true result when a row is double-clicked.
 */
using System.Windows;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;

namespace Palladium.PointOfSale
{
    public partial class SalesPersonPicker
    {
        private SalesPersonPickerViewModel _salesPersonPickerViewModel;
        public SalesPersonPicker(SalesPersonPickerViewModel salesPersonPickerViewModel)
        {
            InitializeComponent();
            _salesPersonPickerViewModel = salesPersonPickerViewModel;
            DataContext = _salesPersonPickerViewModel;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        /// <summary>
        /// In selected rows, the conditional formatting value replaces the default selection look.
        /// </summary>
        private void TableView_OnCustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != SelectionState.Default)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }
        /// <summary>
        /// A double-click on any row confirms the choice and ends the dialog with a true result.
        /// </summary>
        private void TableView_RowDoubleClick(object sender, RowDoubleClickEventArgs e)
        {
            DialogResult = true;
            Close();
        }

    }
}
