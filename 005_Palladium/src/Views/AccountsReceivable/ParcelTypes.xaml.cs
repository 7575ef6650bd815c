/*
 * Hosts the parcel-types list with a view model it creates itself, and opens a modal add or edit
 * window that binds to that same view model instance. Through events, the view model decides when
 * to open the child window and when to close this one. Both handlers are unhooked on closing.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;

namespace Palladium.Views.AccountsReceivable
{
    public partial class ParcelTypes : ViewBase
    {
        public ParcelTypesViewModel _parcelTypesViewModel;
        public ParcelTypes()
        {
            InitializeComponent();
            this._parcelTypesViewModel = new ParcelTypesViewModel();
            this._parcelTypesViewModel.EventOpenAddForm += new ParcelTypesViewModel.DlgtOpenAddForm(ParcelTypesViewModel_eventOpenAddForm);
            this._parcelTypesViewModel.EventCloseForm += new ParcelTypesViewModel.DlgtCloseForm(ParcelTypesViewModel_EventCloseForm);
            this.DataContext = this._parcelTypesViewModel;
        }

        private void ParcelTypesViewModel_eventOpenAddForm(bool isEdit)
        {            
            // The child window gets this window's view model and the edit flag carried by the
            // event. Setting Owner ties the modal window to this one.
            ParcelTypesAdd parcelTypesAdd = new ParcelTypesAdd(this._parcelTypesViewModel, isEdit);
            parcelTypesAdd.Owner = this;                       
            parcelTypesAdd.ShowDialog();
        }

        private void ParcelTypesViewModel_EventCloseForm(bool isOk)
        {
            // The isOk flag is not used here, so the window closes without setting a dialog
            // result.
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._parcelTypesViewModel.EventOpenAddForm -= new ParcelTypesViewModel.DlgtOpenAddForm(ParcelTypesViewModel_eventOpenAddForm);
            this._parcelTypesViewModel.EventCloseForm -= new ParcelTypesViewModel.DlgtCloseForm(ParcelTypesViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
