/*
 * Add or edit dialog for a work centre that shares the view model of the list window that opens
 * it. The isEdit flag picks the command the OK button runs: update when editing, save when adding.
 * The view model's close-add-form event closes the window, and closing detaches that handler.
 */
using System.ComponentModel;
using System.Windows.Input;
using Palladium.Common.Helpers;
using Palladium.ViewModels;

namespace Palladium.Views.Inventory
{
    /// <summary>
    ///     Interaction logic for InvWorkCentre.xaml
    /// </summary>
    public partial class InvWorkCentre : ViewBase
    {
        InvWorkCentresViewModel _invWorkCentresViewModel;
        public InvWorkCentre(InvWorkCentresViewModel invWorkCentresViewModel, bool isEdit)
        {
            InitializeComponent();
            _invWorkCentresViewModel = invWorkCentresViewModel;
            //Set the View's DataContext to the ViewModel
            DataContext = invWorkCentresViewModel;
            if (isEdit)
            {
                btnOk.Command = _invWorkCentresViewModel.UpdateInvWorkCentreCommand;
            }
            else
            {
                btnOk.Command = _invWorkCentresViewModel.SaveInvWorkCentreCommand;
            }
            invWorkCentresViewModel.EventCloseAddForm += InvWorkCentresViewModelEventCloseAddForm;
        }

        void InvWorkCentresViewModelEventCloseAddForm()
        {
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            _invWorkCentresViewModel.EventCloseAddForm -= InvWorkCentresViewModelEventCloseAddForm;
        }

        private void txtItem_KeyDown(object sender, KeyEventArgs e)
        {
            // Marking Space as handled stops the key from reaching the item text box, so a space
            // cannot be typed there.
            if (e.Key == Key.Space)
                e.Handled = true;
        }
    }
}
