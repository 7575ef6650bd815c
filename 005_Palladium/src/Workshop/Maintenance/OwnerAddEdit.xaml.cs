/*
 * Add/edit form for owners that works on the list screen's OwnersViewModel. The view model raises
 * events to close this form, to open a province dialog, and to open a map of the owner's address.
 * The form answers each event with the matching window action.
 */
using Palladium.ViewModels.ViewModels.Workshop.Maintenance;
using Palladium.Common.Enums;
using Palladium.Views;

namespace Palladium.Workshop.Maintenance
{
    /// <summary>
    /// Interaction logic for OwnerAddEdit.xaml
    /// </summary>
    public partial class OwnerAddEdit : Views.ViewBase
    {
        OwnersViewModel _ownersViewModel = null;

        /// <summary>
        /// Shares the list screen's view model, so edits made here are visible there. Its three
        /// event subscriptions are removed when the form closes.
        /// </summary>
        public OwnerAddEdit(OwnersViewModel ownersViewModel)
        {
            InitializeComponent();
            _ownersViewModel = ownersViewModel;
            _ownersViewModel.EventCloseAddEditForm += _ownersViewModel_EventCloseAddEditForm;
            _ownersViewModel.EventOpenProvinceForm += _ownersViewModel_EventOpenProvinceForm;
            _ownersViewModel.EventOpenGoogleMapForm += _ownersViewModel_EventOpenGoogleMapForm;
            this.DataContext = _ownersViewModel;
            this.Closed += (s, e) =>
            {
                // Without these removals, a later event raised by the shared view model, such as
                // the next form's close request, would still reach this closed form's handlers.
                _ownersViewModel.EventCloseAddEditForm -= _ownersViewModel_EventCloseAddEditForm;
                _ownersViewModel.EventOpenProvinceForm -= _ownersViewModel_EventOpenProvinceForm;
                _ownersViewModel.EventOpenGoogleMapForm -= _ownersViewModel_EventOpenGoogleMapForm;
            };
        }

        private void _ownersViewModel_EventOpenGoogleMapForm()
        {
            var gm = new GoogleMaps();
            // The address fields are passed as they stand when the event fires. The map window
            // opens with Show, not as a modal dialog, so the owner form stays usable while it is
            // open.
            gm.SetLocation(_ownersViewModel.Street1, _ownersViewModel.Street2, _ownersViewModel.City, _ownersViewModel.Province, _ownersViewModel.SelectedCountry);
            gm.Show();
        }

        private void _ownersViewModel_EventOpenProvinceForm()
        {
            var win = new Province();
            // Modal, so the owner form waits until the province window closes.
            win.ShowDialog();
        }

        private void _ownersViewModel_EventCloseAddEditForm()
        {
            Close();
        }
    }
}
