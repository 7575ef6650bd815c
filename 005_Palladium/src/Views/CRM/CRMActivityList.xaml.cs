/*
 * Shows a list of activities through its own ActivityViewModel and keeps the caller's
 * CRMActivityViewModel only to refresh it on close. When the inner view model raises
 * eventOpenAddForm, the handler opens ActivityAddEdit as a modal child that shares that same view
 * model. Closing starts the caller's reload and detaches the handler.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.CRM;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMActivityList.xaml
    /// </summary>
    public partial class CRMActivityList : ViewBase
    {
        private ActivityViewModel _activityViewModel;
        private CRMActivityViewModel _cRMActivityViewModel;
        public CRMActivityList(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            // This view model is created here and becomes the DataContext, and every
            // ActivityAddEdit dialog opened from this window shares it.
            _activityViewModel = new ActivityViewModel();
            this.DataContext = _activityViewModel;
            _activityViewModel.eventOpenAddForm += _activityViewModel_eventOpenAddForm;
        }

        private void _activityViewModel_eventOpenAddForm(bool isEdit)
        {
            ActivityAddEdit _activityAddEdit = new ActivityAddEdit(_activityViewModel, isEdit);
            _activityAddEdit.Owner = this;
            _activityAddEdit.ShowDialog();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // The reload call is not awaited, so the window goes on closing while the parent's
            // data is refreshed.
            _cRMActivityViewModel.LoadSQLDataAsync();
            _activityViewModel.eventOpenAddForm -= _activityViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
        
        private void btnHome_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
