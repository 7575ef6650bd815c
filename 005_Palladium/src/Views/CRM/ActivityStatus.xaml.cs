/*
 * Window listing activity statuses. It builds its own status view model and opens a modal add/edit
 * dialog sharing that view model when the view model asks for one. On closing, it detaches that
 * handler and starts a reload of the CRM activity view model supplied by the caller, so the
 * caller's data reflects any status changes.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityStatus.xaml
    /// </summary>
    public partial class ActivityStatus : ViewBase
    {
        ActivityStatusViewModel _activityStatusViewModel = null;
        CRMActivityViewModel _cRMActivityViewModel = null;
        public ActivityStatus(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            // The view model is created here and passed to each add/edit dialog, so changes made
            // in the dialog appear in this window.
            _activityStatusViewModel = new ActivityStatusViewModel();
            this.DataContext = _activityStatusViewModel;
            _activityStatusViewModel.eventOpenAddForm += _activityStatusViewModel_eventOpenAddForm;
        }

        private void _activityStatusViewModel_eventOpenAddForm(bool isEdit)
        {
            ActivityStatusAddEdit activityStatusAddEdit = new ActivityStatusAddEdit(_activityStatusViewModel, isEdit);
            // Owner keeps the modal dialog tied to and above this window.
            activityStatusAddEdit.Owner = this;
            activityStatusAddEdit.ShowDialog();
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The Home button hands this window to CommonFunctions.SetToHome.
            CommonFunctions.SetToHome(this);
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // LoadSQLDataAsync is not awaited, so the window goes on closing while the caller's
            // data reloads.
            _cRMActivityViewModel.LoadSQLDataAsync();
            _activityStatusViewModel.eventOpenAddForm -= _activityStatusViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
    }
}
