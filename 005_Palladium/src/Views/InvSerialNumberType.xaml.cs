/*
 * Serial number type list window that creates its own view model. When the view model raises its
 * open-form event, the window shows the add/edit dialog modally on the same view model instance,
 * so work done in the dialog lands directly in this window's data.
 */
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using System.ComponentModel;

namespace Palladium.Views
{
    public partial class InvSerialNumberType : ViewBase
    {
        InvSerialNumberTypeViewModel _invSerialNumberTypeViewModel = null;
        InvSerialNumberTypeAddEdit _invSerialNumberTypeAddEdit = null;
        public InvSerialNumberType()
        {
            InitializeComponent();
            _invSerialNumberTypeViewModel = new InvSerialNumberTypeViewModel();
            this.DataContext = _invSerialNumberTypeViewModel;
            _invSerialNumberTypeViewModel.EventOpenInvSerialNumberTypeForm += _invSerialNumberTypeViewModel_EventOpenInvSerialNumberTypeForm;
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }

        private void _invSerialNumberTypeViewModel_EventOpenInvSerialNumberTypeForm(bool isEdit)
        {
            // A new dialog is built on each request, and ShowDialog blocks here until it closes.
            _invSerialNumberTypeAddEdit = new InvSerialNumberTypeAddEdit(_invSerialNumberTypeViewModel);
            _invSerialNumberTypeAddEdit.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaches the open-form handler when the window closes.
            _invSerialNumberTypeViewModel.EventOpenInvSerialNumberTypeForm -= _invSerialNumberTypeViewModel_EventOpenInvSerialNumberTypeForm;
            base.OnClosing(e);
        }
    }
}
