/*
 * Shows a profile picker bound to a ProfileViewModel and closes itself when the view model raises
 * eventCloseForm, so closing is driven from the view model rather than from controls.
 */
using Palladium.ViewModels.PointOfSale;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for ProfilePicker.xaml
    /// </summary>
    public partial class ProfilePicker : Views.ViewBase
    {
        private ProfileViewModel _profileViewModel;

        public ProfilePicker(ProfileViewModel profileViewModel)
        {
            InitializeComponent();

            _profileViewModel = profileViewModel;
            profileViewModel.eventCloseForm += ProfileViewModel_eventCloseForm;
            DataContext = profileViewModel;



        }

        private void ProfileViewModel_eventCloseForm()
        {
             this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaches the close handler so the view model no longer holds this window after it
            // closes.
            _profileViewModel.eventCloseForm -= ProfileViewModel_eventCloseForm;
            base.OnClosing(e);
        }
    }
}
