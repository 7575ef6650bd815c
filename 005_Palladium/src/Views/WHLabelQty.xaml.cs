/*
 * Label quantity dialog for WHLabelQtyViewModel. The view model's OK/Cancel event sets
 * DialogResult and closes the window, and a grid cell handler keeps quantities from going below
 * zero.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using System;
using System.ComponentModel;
using System.Linq;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for WHLabelQty.xaml
    /// </summary>
    public partial class WHLabelQty : ViewBase
    {
        private WHLabelQtyViewModel _wHLabelQtyViewModel;

        #region Constructor
        public WHLabelQty(WHLabelQtyViewModel wHLabelQtyViewModel)
        {
            // DataContext is set before InitializeComponent, so bindings created while the XAML
            // loads already have the view model.
            _wHLabelQtyViewModel = wHLabelQtyViewModel;
            DataContext = _wHLabelQtyViewModel;
            InitializeComponent();

            _wHLabelQtyViewModel.eventWHQtyOkCancelClick += _wHLabelQtyViewModel_eventWHQtyOkCancelClick;
            
        }
        #endregion
        #region PrivateMethods
        private void _wHLabelQtyViewModel_eventWHQtyOkCancelClick(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }
        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _wHLabelQtyViewModel.eventWHQtyOkCancelClick -= _wHLabelQtyViewModel_eventWHQtyOkCancelClick;
            base.OnClosing(e);
        }

        private void LabelsData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "Quantity")
            {
                // For example, entering -3 sets the row's Quantity to 1, while 0 is kept; the row
                // handle is used as the index into LabelEntities.
                if (Convert.ToDecimal(e.Value) < 0)
                {
                    _wHLabelQtyViewModel.LabelEntities.ElementAt(e.RowHandle).Quantity = 1;
                }
            }
        }
    }
}
