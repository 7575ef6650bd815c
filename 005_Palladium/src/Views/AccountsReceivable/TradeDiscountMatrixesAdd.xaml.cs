/*
 * Provides the add window for trade discount matrixes, bound to a TradeDiscountMatrixesViewModel
 * shared with the caller. The view model closes the window through EventCloseAddForm and asks for
 * the focused matrix row through EventFocussedGridCell, while grid edits flow back as a new matrix
 * row once a Value_To cell is first filled. Two combo boxes switch the inclusions and exclusions
 * grids between a flat item list and a view grouped by Category then TypeValue. Closing detaches
 * both handlers and has the view model delete its copy of the matrix before the base closing logic
 * runs.
 */
using Palladium.CustomControls;
using Palladium.Entities;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using static Palladium.ViewModels.AccountsReceivable.Maintenance.TradeDiscountMatrixesViewModel;
using Palladium.ViewModels.AccountsReceivable.Maintenance;
using DevExpress.Xpf.Grid;
using DevExpress.Data;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors;
using Palladium.Common.Helpers;
using Palladium.Common;

namespace Palladium.Views.AccountsReceivable
{   /// <summary>
    /// Interaction logic for TradeDiscountMatrixesAdd.xaml
    /// </summary>
    public partial class TradeDiscountMatrixesAdd : ViewBase
    {
        TradeDiscountMatrixesViewModel _tradeDiscountMatrixesViewModel;
        public TradeDiscountMatrixesAdd(TradeDiscountMatrixesViewModel tradeDiscountMatrixesViewModel)
        {
            InitializeComponent();

            _tradeDiscountMatrixesViewModel = tradeDiscountMatrixesViewModel;
            _tradeDiscountMatrixesViewModel.EventCloseAddForm += new TradeDiscountMatrixesViewModel.dlgtCloseAddForm(TradeDiscountMatrixesViewModel_EventCloseForm);                       
            tradeDiscountMatrixesViewModel.EventFocussedGridCell += TradeDiscountMatrixesViewModel_EventFocussedGridCell;
            this.DataContext = _tradeDiscountMatrixesViewModel;
            this.Loaded += new RoutedEventHandler(WindowLoaded);
        }


        private void TradeDiscountMatrixesViewModel_EventCloseForm()
        {
            Close();
        }
	
		/// <summary>
		/// A row is added only when Value_To is edited from a value that converts to 0, null
		/// included: filling an empty Value_To with 50 calls AddNewRow(50), while changing 50 to 75
		/// adds nothing.
		/// </summary>
		private void tblMatrix_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.Name.Equals("Value_To") && Convert.ToInt32(e.OldValue) == 0)
            {
                _tradeDiscountMatrixesViewModel.AddNewRow(Convert.ToDecimal(e.Cell.Value));
            }
        }

        private void InclusionsComboBox_EditValueChanged(object sender, RoutedEventArgs e)
        {
            // Returns while the grid field is still null, so a value change raised before the grid
            // exists does nothing.
            if (InclusionsGrid == null) return;

            if (InclusionsComboBox.EditValue.Equals("Items"))
            {
                // Items mode removes grouping and moves Category and TypeValue to visible
                // positions 3 and 4; a value other than Items or Category leaves the grid as it
                // is.
                InclusionsGrid.ClearGrouping();

                GridColumn collapserCategory = InclusionsGrid.Columns["Category"];
                GridColumn collapserTypeValue = InclusionsGrid.Columns["TypeValue"];

                collapserCategory.VisibleIndex = 3;
                collapserTypeValue.VisibleIndex = 4;
            }
            else if (InclusionsComboBox.EditValue.Equals("Category"))
            {
                InclusionsGrid.ClearGrouping();

                // Grouping by Category first and TypeValue second nests the TypeValue groups
                // inside each category, and both columns are then moved to the front.
                InclusionsGrid.GroupBy("Category", false);
                InclusionsGrid.GroupBy("TypeValue", false);
                InclusionsGrid.ExpandAllGroups();

                GridColumn collapserCategory = InclusionsGrid.Columns["Category"];
                GridColumn collapserTypeValue = InclusionsGrid.Columns["TypeValue"];

                collapserCategory.VisibleIndex = 0;
                collapserTypeValue.VisibleIndex = 1;
            }
        }

        private void ExclusionsComboBox_EditValueChanged(object sender, RoutedEventArgs e)
        {
            // Mirrors the inclusions handler for the exclusions grid, with the same null guard and
            // the same column positions.
            if (ExclusionsGrid == null) return;

            if (ExclusionsComboBox.EditValue.Equals("Items"))
            {
                ExclusionsGrid.ClearGrouping();

                GridColumn collapserCategory = ExclusionsGrid.Columns["Category"];
                GridColumn collapserTypeValue = ExclusionsGrid.Columns["TypeValue"];

                collapserCategory.VisibleIndex = 3;
                collapserTypeValue.VisibleIndex = 4;
            }
            else if (ExclusionsComboBox.EditValue.Equals("Category"))
            {
                ExclusionsGrid.ClearGrouping();

                ExclusionsGrid.GroupBy("Category", false);
                ExclusionsGrid.GroupBy("TypeValue", false);
                ExclusionsGrid.ExpandAllGroups();

                GridColumn collapserCategory = ExclusionsGrid.Columns["Category"];
                GridColumn collapserTypeValue = ExclusionsGrid.Columns["TypeValue"];

                collapserCategory.VisibleIndex = 0;
                collapserTypeValue.VisibleIndex = 1;
            }
        }


        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // A new delegate built from the same method and target compares equal to the
            // subscribed one, so this removes the handler added in the constructor.
            _tradeDiscountMatrixesViewModel.EventCloseAddForm -= new TradeDiscountMatrixesViewModel.dlgtCloseAddForm(TradeDiscountMatrixesViewModel_EventCloseForm);            
            _tradeDiscountMatrixesViewModel.EventFocussedGridCell -= TradeDiscountMatrixesViewModel_EventFocussedGridCell;

            CloseForm(e);
        }


        private void CloseForm(System.ComponentModel.CancelEventArgs e)
        {
            // The copy is deleted before base.OnClosing on each close, whether the view model or
            // the user started it.
            _tradeDiscountMatrixesViewModel.DeleteCopyTradeDiscountMatrix();
            base.OnClosing(e);        
        }
  
        private void TradeDiscountMatrixesViewModel_EventFocussedGridCell()
        {
            try
            {
                // Turns the grid's focused row handle into the view model's index by adding one,
                // so handle 0 becomes 1 and handle 4 becomes 5.
                _tradeDiscountMatrixesViewModel.SelectedRowIndex = tblMatrixType.FocusedRowHandle + 1;
            }
            catch
            {
                // We don't care about errors, they just mean a selected row was not provided
            }
        }
    }
}
