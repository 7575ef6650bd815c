/*
 * Window listing CRM action types, with its own ActionsTypeViewModel created here. When that view
 * model raises eventOpenAddForm, a modal CRMActionsTypeAddEdit opens on the same instance with the
 * given edit flag. Closing calls LoadSQLDataAsync on the activity view model passed in and
 * detaches the handler.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.CRM;
using System.ComponentModel;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActionsType.xaml
    /// </summary>
    public partial class CRMActionsType : ViewBase
    {
        private ActionsTypeViewModel _actionsTypeViewModel;
        /// <summary>
        /// Used only in OnClosing.
        /// </summary>
        private CRMActivityViewModel _cRMActivityViewModel;
        public CRMActionsType(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            _actionsTypeViewModel = new ActionsTypeViewModel();
            this.DataContext = _actionsTypeViewModel;

            _actionsTypeViewModel.eventOpenAddForm += _actionsTypeViewModel_eventOpenAddForm;
        }

        private void _actionsTypeViewModel_eventOpenAddForm(bool isEdit)
        {
            // The dialog shares this window's view model, so its edits land directly in this
            // list's data.
            CRMActionsTypeAddEdit window = new CRMActionsTypeAddEdit(_actionsTypeViewModel, isEdit);
            // The owner ties the modal dialog to this window.
            window.Owner = this;
            window.ShowDialog();
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _cRMActivityViewModel.LoadSQLDataAsync();
            _actionsTypeViewModel.eventOpenAddForm -= _actionsTypeViewModel_eventOpenAddForm;
             base.OnClosing(e);
        }
    }
}
