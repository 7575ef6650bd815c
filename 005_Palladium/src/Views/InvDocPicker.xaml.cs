/*
 * Picker dialog for inventory documents, bound to a view model the caller supplies and keeps, so
 * the caller can read the choice after ShowDialog returns. The view model drives the window
 * through two events: one asks for focus on the search box, the other closes the dialog with a
 * result flag. The height is capped at the primary screen's maximized height, and both handlers
 * are removed in OnClosing.
 */
using Palladium.Common;
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InvDocPicker.xaml
    /// </summary>
    public partial class InvDocPicker : ViewBase
    {
        #region Class Fields

        private InvDocPickerViewModel _invDocPickerViewModel;
        #endregion
        #region Constructor / Destructor
        public InvDocPicker(InvDocPickerViewModel invDocPickerViewModel)
        {
            this.InitializeComponent();
            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            this._invDocPickerViewModel = invDocPickerViewModel;

            this.DataContext = this._invDocPickerViewModel;
            this._invDocPickerViewModel.EventSearchFocus += new InvDocPickerViewModel.DlgtSearchFocus(InvDocPickerViewModel_EventSearchFocus);
            this._invDocPickerViewModel.EventCloseInvDocPickerForm += new InvDocPickerViewModel.DlgtCloseInvDocPickerForm(InvDocPickerViewModel_EventCloseInvDocPickerForm);

        }
        #endregion

        #region
        private void SetIcon()
        {
           }
        #endregion
        #region Methods
        /// <summary>
        /// Always returns true to whoever raised EventSearchFocus, whatever the result of the Focus
        /// call.
        /// </summary>
        private bool InvDocPickerViewModel_EventSearchFocus()
        {
            this.searchText.Focus();
            return true;
        }
        private void InvDocPickerViewModel_EventCloseInvDocPickerForm(bool isOk)
        {
            // isOk becomes the value that the caller's ShowDialog call returns.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Both events are unhooked because the caller keeps the view model after this window
            // has gone.
            this._invDocPickerViewModel.EventSearchFocus -= new InvDocPickerViewModel.DlgtSearchFocus(InvDocPickerViewModel_EventSearchFocus);
            this._invDocPickerViewModel.EventCloseInvDocPickerForm -= new InvDocPickerViewModel.DlgtCloseInvDocPickerForm(InvDocPickerViewModel_EventCloseInvDocPickerForm);
            base.OnClosing(e);
        }
        #endregion

    }
}
