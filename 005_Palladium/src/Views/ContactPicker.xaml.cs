/*
 * A contact picker dialog bound to its view model, which closes the window by raising a
 * parameterless event. Because that event carries no accept flag, the window never sets
 * DialogResult, so the caller gets no accept or cancel signal from ShowDialog. The handler is
 * attached in the constructor and removed in OnClosing before base closing runs.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for ContactPicker.xaml
    /// </summary>
    public partial class ContactPicker : ViewBase
    {

        #region private variable
        private ContactPickerViewModel _contactPickerViewModel;
        #endregion private variable

        #region constructor
        public ContactPicker(ContactPickerViewModel contactPickerViewModel)
        {
            InitializeComponent();
            // Limits the window to the maximised height of the primary screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _contactPickerViewModel = contactPickerViewModel;
            this.DataContext = _contactPickerViewModel;
            _contactPickerViewModel.EventCloseContactPicker += new ContactPickerViewModel.DlgtCloseContactPicker(_contactPickerViewModel_EventCloseContactPicker);
        }
        #endregion Constructor
        #region method
        // ********************************************************** Start: Methods ********************************************************** //

        // ---------------------------------- Start: Window Methods ---------------------------------- //
        private void _contactPickerViewModel_EventCloseContactPicker()
        {
            this.Close();
        }
        #endregion method
        #region OnClosing
        /// <summary>
        /// The removal works because delegates compare by target and method, so a new delegate
        /// matches the one added in the constructor.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _contactPickerViewModel.EventCloseContactPicker -= new ContactPickerViewModel.DlgtCloseContactPicker(_contactPickerViewModel_EventCloseContactPicker);
            base.OnClosing(e);
        }
        #endregion OnClosing
       
    }
}
