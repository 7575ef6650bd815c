/*
 * Shows profiles through one ProfileViewModel that lives as long as the window and serves as its
 * data context. The view model raises eventOpenAddForm, and the window answers by opening a modal
 * ProfileAdd dialog. A grid row double-click and a checked CheckEdit are passed back to the view
 * model, and the event subscription made at construction is removed when the window closes.
 */
using System.ComponentModel;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for Profile.xaml
    /// </summary>
    public partial class Profile : ViewBase
    {
        #region ::[Private Variables]::
        private Palladium.ViewModels.PointOfSale.ProfileViewModel _profileViewModel;
        #endregion ::[Private Variables]::

        #region ::[Constructor]::
        public Profile()
        {
            InitializeComponent();
            _profileViewModel = new Palladium.ViewModels.PointOfSale.ProfileViewModel();
            this.DataContext = _profileViewModel;

            _profileViewModel.eventOpenAddForm += ProfileViewModel_eventOpenAddForm;
        }
        #endregion ::[Constructor]::

        #region ::[OnClosing()]::
        protected override void OnClosing(CancelEventArgs e)
        {
            // Unsubscribed before base closing, pairing with the subscription made in the
            // constructor.
            _profileViewModel.eventOpenAddForm -= ProfileViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
        #endregion ::[OnClosing()]::

        #region "ProfileViewModel_eventOpenAddForm ::[Function]::"       
        private void ProfileViewModel_eventOpenAddForm(bool isEditForm)
        {
            // Adding gets a fresh view model, so the dialog shares no state with this window;
            // editing passes the shared view model.
            ProfileAdd _loForm = isEditForm == false ? new ProfileAdd(new Palladium.ViewModels.PointOfSale.ProfileViewModel(), isEditForm) : new ProfileAdd(_profileViewModel, isEditForm);
            // Setting Owner before ShowDialog keeps the dialog tied to this window; ShowDialog
            // blocks until it closes.
            _loForm.Owner = this;
            _loForm.ShowDialog();
        }
        #endregion "ProfileViewModel_eventOpenAddForm ::[Function]::"

        #region "CheckEdit_Checked ::[Function]::"
        private void CheckEdit_Checked(object sender, System.Windows.RoutedEventArgs e)
        {
            _profileViewModel.SetDefaultScreen();
        }
        #endregion "CheckEdit_Checked ::[Function]::"        

        #region "TableView_RowDoubleClick ::[Function]::"
        private void TableView_RowDoubleClick(object sender, DevExpress.Xpf.Grid.RowDoubleClickEventArgs e)
        {
            // A double-click always requests edit mode, so the dialog receives the shared view
            // model.
            _profileViewModel.OpenAddForm(true);
        }
        #endregion "TableView_RowDoubleClick ::[Function]::"
    }
}
