/*
 * Edits inventory line dimensions that the view model keeps in InvLineDimensionEntities and shows
 * in a grid. Either of two view model events closes the window, and closing detaches both
 * handlers. The grid handlers move focus to the LineDesc column on Return or Tab and keep each
 * line's read-only flag equal to its visibility. After each of these, they ask the view model to
 * validate or add a row and then call GoodToGo.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.Inventory;

namespace Palladium.Views.Inventory
{
    /// <summary>Inv Dimension.</summary>
    public partial class InvDimension : ViewBase
    {
        InvDimensionViewModel _invDimensionViewModel;
        
        /// <summary>
        /// This constructor leaves _invDimensionViewModel unset, and the handlers and OnClosing
        /// depend on it, so they assume the view-model constructor was used.
        /// </summary>
        public InvDimension()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="InvDimension"/> class.
        /// </summary>
        public InvDimension(InvDimensionViewModel invDimensionViewModel, bool isEdit)
        {
            InitializeComponent();
            _invDimensionViewModel = invDimensionViewModel;
            DataContext = _invDimensionViewModel;
            _invDimensionViewModel.eventCloseAddForm += invDimensionViewModel_eventCloseAddForm;
            _invDimensionViewModel.EventCloseInvDimensionAddEditForm += _invDimensionViewModel_EventCloseInvDimensionAddEditForm;
        }

        private void _invDimensionViewModel_EventCloseInvDimensionAddEditForm()
        {
            Close();
        }

        /// <summary>
        /// Inv Dimension view model event close add form.
        /// </summary>
        void invDimensionViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Called when [closing].
        /// </summary>
        /// <param name="e">The <see cref="CancelEventArgs"/> instance containing the event data.</param>
        protected override void OnClosing(CancelEventArgs e)
        {
            _invDimensionViewModel.eventCloseAddForm -= invDimensionViewModel_eventCloseAddForm;
            _invDimensionViewModel.EventCloseInvDimensionAddEditForm -= _invDimensionViewModel_EventCloseInvDimensionAddEditForm;
            base.OnClosing(e);
        }

        private void InvLineDimensionData_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.Key == Key.Return || e.Key == Key.Tab)
                {
                    long focusedRow = 0;
                    // A focused handle equal to the line count is one past the last line. The view
                    // model is asked to validate and add a row if needed, and focus then follows
                    // the updated count. With 3 lines and handle 3, if one row is added the count
                    // becomes 4 and FocusedRow becomes 4.
                    if (InvLineDimensionData.FocusedRowHandle == _invDimensionViewModel.InvLineDimensionEntities.Count)
                    {
                        _invDimensionViewModel.ValidateGridAddNewIfNeeded();
                        focusedRow = _invDimensionViewModel.InvLineDimensionEntities.Count;
                        InvLineDimensionData.FocusedRow = focusedRow;
                        InvLineDimensionData.FocusedColumn = InvLineDimensionGrid.Columns.Where(c => c.FieldName == "LineDesc").FirstOrDefault();
                    }
                    else
                    {
                        // On any other row, focus goes one past the count: 3 lines gives
                        // FocusedRow 4, again in the LineDesc column.
                        focusedRow = _invDimensionViewModel.InvLineDimensionEntities.Count + 1;
                        InvLineDimensionData.FocusedRow = focusedRow;
                        InvLineDimensionData.FocusedColumn = InvLineDimensionGrid.Columns.Where(c => c.FieldName == "LineDesc").FirstOrDefault();
                    }
                }
                // GoodToGo runs on every key press, not only Return or Tab.
                _invDimensionViewModel.GoodToGo();
            }
            catch { }
        }

        private void InvLineDimensionData_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (e.Column.FieldName == "IsVisible" && _invDimensionViewModel.InvLineDimensionEntities != null && _invDimensionViewModel.InvLineDimensionEntities.Count > 0)
            {
                // A visible line is made read-only; the edited row handle is mapped to a list
                // index, which must refer to a real line.
                int listIndex = InvLineDimensionGrid.GetListIndexByRowHandle(e.RowHandle);
                if (listIndex >= 0 && listIndex < _invDimensionViewModel.InvLineDimensionEntities.Count)
                    _invDimensionViewModel.InvLineDimensionEntities[listIndex].IsReadOnly = _invDimensionViewModel.InvLineDimensionEntities[listIndex].IsVisible;
            }
            // Validation and GoodToGo run after every cell edit, whatever the column and even when
            // the list is empty.
            _invDimensionViewModel.ValidateGridAddNewIfNeeded();
            _invDimensionViewModel.GoodToGo();
        }
    }
}
