/*
 * Works as the add or edit dialog for an inventory location. The isEdit flag picks whether the OK
 * button runs the view model's update command or its save command. The view model asks the window
 * to close through an event, which the window unsubscribes from while closing. The Space key is
 * blocked in the item text box.
 */
using Palladium.ViewModels;
using Palladium.Views;
using System.ComponentModel;
using System.Windows.Input;

namespace Palladium.Inventory.Maintenance
{
    public partial class InvLocation : ViewBase
    {
        #region "Fields"

        private InvLocationsViewModel _invLocationsViewModel;

        #endregion

        #region "Constructor"

        public InvLocation(InvLocationsViewModel invLocationsViewModel, bool isEdit)
        {
            InitializeComponent();

            _invLocationsViewModel = invLocationsViewModel;
            this.DataContext = invLocationsViewModel;

            // The window does not save anything itself; isEdit only decides which view model
            // command the OK button runs.
            if (isEdit)
            {
                btnOk.Command = _invLocationsViewModel.UpdateInvLocationCommand;
            }
            else
            {
                btnOk.Command = _invLocationsViewModel.SaveInvLocationCommand;
            }

            // The view model raises this event when it wants the dialog closed.
            _invLocationsViewModel.EventCloseAddForm += new InvLocationsViewModel.dlgtCloseAddForm(InvLocationsViewModelEventCloseAddForm);
        }
        #endregion

        #region "Methods"

        private void InvLocationsViewModelEventCloseAddForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing the handler means a view model that lives on does not call Close on this
            // window after it has closed.
            _invLocationsViewModel.EventCloseAddForm -= InvLocationsViewModelEventCloseAddForm;
        }

        #endregion
        private void txtItem_KeyDown(object sender, KeyEventArgs e)
        {
            // Marking Space as handled stops spaces from being typed into the item field.
            if (e.Key == Key.Space)
                e.Handled = true;

        }
    }
}
