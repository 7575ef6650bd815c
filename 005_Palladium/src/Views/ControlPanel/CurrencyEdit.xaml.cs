/*
 * Shows a modal currency add or edit form bound to a CurrencyViewModel it is given. It binds its
 * single action button to the edit or the save-to-dictionary command, and closes when the view
 * model raises its close-form event.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.Common;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CurrencyEdit.xaml
    /// </summary>
    public partial class CurrencyEdit : ViewBase
    {
        private CurrencyViewModel _currencyViewModel;

        public CurrencyEdit()
        {
            InitializeComponent();
            // Caps the window at the maximized primary screen height so a tall form cannot grow
            // past the screen.
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
        }

        public CurrencyEdit(CurrencyViewModel currencyViewModel, bool isEdit)
        {
            InitializeComponent();
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _currencyViewModel = currencyViewModel;
            _currencyViewModel.eventCloseAddForm += currencyViewModel_eventCloseAddForm;
            DataContext = _currencyViewModel;
            // isEdit picks the command: EditCommand changes the selected currency, and
            // SaveToDictionaryCommand adds a new one.
            if (isEdit)
            {
                btnOperation.Command = currencyViewModel.EditCommand;
            }
            else
            {
                btnOperation.Command = currencyViewModel.SaveToDictionaryCommand;
            }
        }

        private void currencyViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Unsubscribes so the shared view model does not close or hold this window after it is
        /// gone.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _currencyViewModel.eventCloseAddForm -= currencyViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
