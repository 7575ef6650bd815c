/*
 * Modal picker window bound to SalesREPickerViewModel, which ends it by raising
 * EventCloseSalesREPicker; that event's flag becomes the result of the caller's ShowDialog.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesREPicker
    /// </summary>
    public partial class SalesREPicker : ViewBase
    {

        SalesREPickerViewModel _salesREViewModel;

        #region Constructors

        public SalesREPicker(SalesREPickerViewModel salesREPickerViewModel)
        {
            InitializeComponent();
            _salesREViewModel = salesREPickerViewModel;
            DataContext = _salesREViewModel;
            _salesREViewModel.EventCloseSalesREPicker += SalesREViewModel_EventCloseSalesREPicker;
        }

        #endregion //Constructors

        #region Methods

        //-----------------------------------------------------------------------------------
        private void SalesREViewModel_EventCloseSalesREPicker(bool isOk)
        {
            // WPF only accepts a DialogResult on a window opened with ShowDialog, so this picker
            // must be shown modally.
            DialogResult = isOk;
            Close();
        }


        #endregion //Methods
    }
}
