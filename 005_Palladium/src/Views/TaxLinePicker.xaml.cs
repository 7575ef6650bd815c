/*
 * Tax line picker whose view model raises EventGetIndexOfCell to have the window copy the grid's
 * focused row handle and focused column field name into SelectedRowIndex and FieldName. It closes
 * the window through EventCloseForm with a result. Both handlers are detached on close.
 */
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for TaxLinePicker.xaml
    /// </summary>
    public partial class TaxLinePicker : ViewBase
    {
        private TaxLinePickerViewModel _taxLinePickerViewModel;

        public TaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel)
        {
            InitializeComponent();
            _taxLinePickerViewModel = taxLinePickerViewModel;
            this.DataContext = _taxLinePickerViewModel;
            _taxLinePickerViewModel.EventGetIndexOfCell += TaxLinePickerviewModel_EventGetIndexOfCell;
            _taxLinePickerViewModel.EventCloseForm += TaxLinePickerViewModel_EventCloseForm;
        }

        #region Private Method
        /// <summary>
        /// Values are read when the event is raised, so they reflect the focus at that moment;
        /// FocusedRowHandle is a DevExpress row handle, not a data source index.
        /// </summary>
        private void TaxLinePickerviewModel_EventGetIndexOfCell()
        {
            _taxLinePickerViewModel.SelectedRowIndex = TaxLineData.FocusedRowHandle;
            _taxLinePickerViewModel.FieldName = TaxLineData.FocusedColumn.FieldName;
        }

        /// <summary>
        /// isOk becomes the value ShowDialog returns.
        /// </summary>
        private void TaxLinePickerViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        /// <summary>
        /// Removes both handlers so the view model no longer calls into this closed window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _taxLinePickerViewModel.EventGetIndexOfCell -= TaxLinePickerviewModel_EventGetIndexOfCell;
            _taxLinePickerViewModel.EventCloseForm -= TaxLinePickerViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        #endregion
    }
}
