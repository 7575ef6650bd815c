/*
 * Add or edit window for parcel types that binds to the parent list window's view model rather
 * than its own, and closes when that view model raises its close-add event.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;

namespace Palladium.Views.AccountsReceivable
{
    public partial class ParcelTypesAdd : ViewBase
    {   
        private ParcelTypesViewModel _parcelTypesViewModel;
        public ParcelTypesAdd(ParcelTypesViewModel parcelTypesViewModel, bool isEdit)
        {
            InitializeComponent();
            this._parcelTypesViewModel = parcelTypesViewModel;            
            this._parcelTypesViewModel.EventCloseAddForm += new ParcelTypesViewModel.DlgtCloseAddForm(ParcelTypesViewModel_EventCloseForm);
            this.DataContext = this._parcelTypesViewModel;
        }
        
        private void ParcelTypesViewModel_EventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model outlives this window, so the handler is removed here to avoid leaving
            // the closed window attached to the shared instance.
            this._parcelTypesViewModel.EventCloseAddForm -= new ParcelTypesViewModel.DlgtCloseAddForm(ParcelTypesViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
