/*
 * Owner picker window wired to an OwnerPickerViewModel, whose events either close the picker with
 * a result or open a modal form for adding an owner.
 */
using Palladium.ViewModels.ViewModels.Workshop.Maintenance;
using System.Windows;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for OwnerPicker.xaml
    /// </summary>
    public partial class OwnerPicker : Palladium.Views.ViewBase
    {
        #region PRIVATE FIELDS
        /// <summary>
        /// Stows the instance of <see cref="OwnerPickerViewModel"/>
        /// </summary>
        private Palladium.ViewModels.ViewModels.Common.OwnerPickerViewModel _ownerPickerViewModel;
        #endregion

        public OwnerPicker(Palladium.ViewModels.ViewModels.Common.OwnerPickerViewModel ownerPickerViewModel)
        {
            InitializeComponent();
            _ownerPickerViewModel = ownerPickerViewModel;
            _ownerPickerViewModel.EventOpenAddOwnerForm += _ownerPickerViewModel_EventOpenAddOwnerForm;
            _ownerPickerViewModel.EventCloseForm += _ownerPickerViewModel_EventCloseForm;
            DataContext = _ownerPickerViewModel;
        }

        /// <summary>
        /// DialogResult can only be set on a window shown with ShowDialog, so this picker must be
        /// opened modally.
        /// </summary>
        private void _ownerPickerViewModel_EventCloseForm(bool result)
        {
            DialogResult = result;
            Close();
        }

        private void _ownerPickerViewModel_EventOpenAddOwnerForm()
        {
            // The add form gets its own new OwnersViewModel rather than the picker's, and its
            // outcome is not read here; ShowDialog blocks until that form closes.
            Palladium.Workshop.Maintenance.OwnerAddEdit addOwner = new Palladium.Workshop.Maintenance.OwnerAddEdit(new OwnersViewModel());
            addOwner.ShowDialog();
        }
    }
}
