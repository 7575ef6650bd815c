/*
 * Code-behind for the drawer-close window, which binds a POSDrawerCloseViewModel as its data
 * context. The window closes itself when the view model raises EventCloseForm or when Cancel is
 * clicked, and OnClosing removes that subscription. Cell edits in the cash grid and the
 * tender-type grid pass the focused column's field name to the view model's after-edit methods. A
 * display-text handler shows zero counts and amounts in deposit-slip rows as empty cells.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.ViewModels.PointOfSale;
using DevExpress.Xpf.Grid;
using Palladium.Entities;


namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSDrawerClose.xaml
    /// </summary>
    public partial class POSDrawerClose : ViewBase
    {
        POSDrawerCloseViewModel _pOSDrawerCloseViewModel = null;
  
        public POSDrawerClose(POSDrawerCloseViewModel pOSDrawerCloseViewModel)
        {
            InitializeComponent();

            this._pOSDrawerCloseViewModel = pOSDrawerCloseViewModel;
            this.DataContext = _pOSDrawerCloseViewModel;

            // The same handler is removed in OnClosing, so the view model no longer holds a
            // reference to this window once it has closed.
            _pOSDrawerCloseViewModel.EventCloseForm += POSDrawerCloseViewModel_EventCloseForm;

        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        void POSDrawerCloseViewModel_EventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _pOSDrawerCloseViewModel.EventCloseForm -= POSDrawerCloseViewModel_EventCloseForm;
            base.OnClosing(e);
        }     

        private void GridControl_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Each row is cast to DepositSlipsDEntity, so the grid's rows are expected to be of
            // that type. A Count or Amount of 0 displays as a blank cell, while the stored value
            // stays 0.
            if (e.Column.FieldName == "Count" && ((DepositSlipsDEntity)e.Row).Count == 0)
            {
                e.DisplayText = string.Empty;
            }
            if (e.Column.FieldName == "Amount" && ((DepositSlipsDEntity)e.Row).Amount == 0)
            {
                e.DisplayText = string.Empty;
            }
        }

        private void CashData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                // The field name comes from the grid's focused column rather than from e.Column.
                // Any exception thrown by this call is caught and discarded.
                _pOSDrawerCloseViewModel.CashGridAfterEdit(CashData.FocusedColumn.FieldName);
            }
            catch { }
         
        }

        private void TenderTypes_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                // This follows the same pattern as the cash grid, but the field name comes from
                // TenderTypeGridData's focused column.
                _pOSDrawerCloseViewModel.TenderTypesGridAfterEdit(TenderTypeGridData.FocusedColumn.FieldName);
            }
            catch { }
           
        }

      
    }
}
