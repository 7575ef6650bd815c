/*
 * Window listing activity groups. It creates its own group view model and opens a modal add/edit
 * dialog that shares that view model whenever the view model asks for one. On closing, it tells
 * the CRM activity view model passed in to reload its data so the caller sees any group changes.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using Palladium.Common.Constants;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityGroup.xaml
    /// </summary>
    public partial class ActivityGroup : ViewBase
    {
        ActivityGroupViewModel _activityGroupViewModel = null;
        CRMActivityViewModel _cRMActivityViewModel = null;
        public ActivityGroup(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            // The group view model is created here, but it is handed to every add/edit dialog, so
            // edits made there show up in this window's bindings.
            _activityGroupViewModel = new ActivityGroupViewModel();
            this.DataContext = _activityGroupViewModel;
            _activityGroupViewModel.eventOpenAddForm += _activityGroupViewModel_eventOpenAddForm;
        }
        private void _activityGroupViewModel_eventOpenAddForm(bool isEdit)
        {
            ActivityGroupAddEdit activityGroupAddEdit = new ActivityGroupAddEdit(_activityGroupViewModel, isEdit);
            // With Owner set, the dialog stays above this window and is centred relative to it.
            activityGroupAddEdit.Owner = this;
            activityGroupAddEdit.ShowDialog();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The reload is started without awaiting it, so closing goes on while the data loads.
            _cRMActivityViewModel.LoadSQLDataAsync();
            _activityGroupViewModel.eventOpenAddForm -= _activityGroupViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
