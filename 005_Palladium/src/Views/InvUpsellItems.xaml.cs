/*
 * Upsell item picker bound to a view model supplied by the caller. The view model closes the
 * window through EventCloseInvUpsellPicker and passes the result that becomes the dialog result.
 */
using Palladium.CustomControls;
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using DevExpress.Xpf.Grid;
using System.Windows.Controls;

namespace Palladium.Views
{
    public partial class InvUpsellItems : ViewBase
    {
        InvUpsellItemsViewModel _invUpsellItemsViewModel;
        public InvUpsellItems(InvUpsellItemsViewModel invUpsellItemsViewModel)
        {
            InitializeComponent();
            this._invUpsellItemsViewModel = invUpsellItemsViewModel;
            this.DataContext = _invUpsellItemsViewModel;
            _invUpsellItemsViewModel.EventCloseInvUpsellPicker += InvUpsellItemsViewModel_EventCloseInvUpsellPicker;
        }
        public void InvUpsellItemsViewModel_EventCloseInvUpsellPicker(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // The caller keeps the view model after the window closes, so the handler is removed
            // to stop it referring to this window.
            _invUpsellItemsViewModel.EventCloseInvUpsellPicker -= InvUpsellItemsViewModel_EventCloseInvUpsellPicker;
            base.OnClosing(e);
        }
    }
}
