/*
 * Lists activity action statuses through an ActivityActionsStatusViewModel that the window creates
 * itself and uses as its data context. When that view model raises eventOpenAddForm, the window
 * opens an add/edit dialog modally over itself, passing the same view model and the edit flag. The
 * CRMActivityViewModel from the caller is kept only so that its data is reloaded when this window
 * closes.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for ActivityActionsStatus.xaml
    /// </summary>
    public partial class ActivityActionsStatus : ViewBase
    {
        Palladium.ViewModels.CRM.ActivityActionsStatusViewModel _activityActionsStatusViewModel;
        /// <summary>
        /// This is the caller's view model. The window only uses it to start LoadSQLDataAsync
        /// during closing.
        /// </summary>
        Palladium.ViewModels.CRM.CRMActivityViewModel _cRMActivityViewModel;

        /// <summary>
        /// Initializes a new instance of the <see cref="ActivityActionsStatus"/> class.
        /// </summary>
        public ActivityActionsStatus(Palladium.ViewModels.CRM.CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();
            _cRMActivityViewModel = cRMActivityViewModel;
            _activityActionsStatusViewModel = new Palladium.ViewModels.CRM.ActivityActionsStatusViewModel();
            this.DataContext = _activityActionsStatusViewModel;
            // The handler is removed again in OnClosing, so the view model stops reaching this
            // window once it is closed.
            _activityActionsStatusViewModel.eventOpenAddForm += _activityActionsStatusViewModel_eventOpenAddForm;
        }

        // METHOD THAT OPENS ADD FORM
        void _activityActionsStatusViewModel_eventOpenAddForm(bool isEdit)
        {
            // The dialog gets the same view model instance as this window, so both work on one set
            // of data. isEdit tells the dialog whether it is adding or editing.
            ActivityActionsStatusAddEdit objActivityActionsStatusAddEdit = new ActivityActionsStatusAddEdit(_activityActionsStatusViewModel, isEdit);
            objActivityActionsStatusAddEdit.Owner = this;
            // ShowDialog blocks the handler until the dialog is closed.
            objActivityActionsStatusAddEdit.ShowDialog();
        }


        // [ RIBBON METHODS ]
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // The reload is started but not awaited, so closing continues right away.
            _cRMActivityViewModel.LoadSQLDataAsync();
            _activityActionsStatusViewModel.eventOpenAddForm -= _activityActionsStatusViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
    }
}
