/*
 * Hosts a GAAPStorePickerViewModel and closes when that view model raises EventCloseForm. The
 * subscription made in the constructor is removed in OnClosing.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
    using System.ComponentModel;

    /// <summary>
    /// Interaction logic for GAAPStorePicker.xaml
    /// </summary>
    public partial class GAAPStorePicker : Palladium.Views.ViewBase
    {
        #region fields

        /// <summary>
        /// Kept so OnClosing can unsubscribe from the same instance the constructor subscribed to.
        /// </summary>
        private GAAPStorePickerViewModel _gAAPStorePickerViewModel;

        #endregion

        #region constructor
        public GAAPStorePicker(GAAPStorePickerViewModel gAAPStorePickerViewModel)
        {
            this.InitializeComponent();
            this._gAAPStorePickerViewModel = gAAPStorePickerViewModel;
            this.DataContext = this._gAAPStorePickerViewModel;
            this._gAAPStorePickerViewModel.EventCloseForm += new GAAPStorePickerViewModel.DlgtCloseForm
                (this._gAAPStorePickerViewModel_EventCloseForm);
        }
        #endregion

        #region event handler

        private void _gAAPStorePickerViewModel_EventCloseForm(bool isOk)
        {
            this.DataContext = isOk;
            Close();
        }

        #endregion

        #region methods

        /// <summary>
        /// Detaches the close handler, so the view model no longer refers to this window once it
        /// closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._gAAPStorePickerViewModel.EventCloseForm -= new GAAPStorePickerViewModel.DlgtCloseForm
                (this._gAAPStorePickerViewModel_EventCloseForm);
        }

        #endregion
    }
}
