/*
 * Manages currencies through one CurrencyViewModel that it creates and shares with each dialog it
 * opens. View-model events open a modal currency picker, open the add/edit form, or close this
 * window. Every handler is unhooked in OnClosing.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.Common;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for Currencies.xaml
    /// </summary>
    public partial class Currencies : ViewBase
    {
        public CurrencyViewModel currencyViewModel;

        /// <summary>
        /// IsNewCompany is set before DataContext so bindings read the right value on their first
        /// evaluation.
        /// </summary>
        public Currencies(bool isNewCompany = false)
        {
            InitializeComponent();
            currencyViewModel = new CurrencyViewModel();
            currencyViewModel.IsNewCompany = isNewCompany;
            DataContext = currencyViewModel;
            currencyViewModel.eventOpenPickerForm += CurrencyViewModel_eventOpenPickerForm;
            currencyViewModel.eventOpenAddForm+=CurrencyViewModel_eventOpenAddForm;
            currencyViewModel.eventCloseForm+=currencyViewModel_eventCloseForm;
        }

        private void CurrencyViewModel_eventOpenPickerForm()
        {
            var objCurrencyPicker = new CurrencyPicker(currencyViewModel) { Owner = this };
            objCurrencyPicker.ShowDialog();
        }

        private void CurrencyViewModel_eventOpenAddForm(bool isEdit)
        {
            // The edit window gets the same view model, so saving there changes the list shown
            // here.
            CurrencyEdit objCurrencyEdit = new CurrencyEdit(currencyViewModel, isEdit) { Owner = this };
            objCurrencyEdit.ShowDialog();
        }

        private void currencyViewModel_eventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Removes all three subscriptions so a closed window cannot be reopened or closed again by
        /// later view-model events.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            currencyViewModel.eventOpenPickerForm -= CurrencyViewModel_eventOpenPickerForm;
            currencyViewModel.eventOpenAddForm -= CurrencyViewModel_eventOpenAddForm;
            currencyViewModel.eventCloseForm-=currencyViewModel_eventCloseForm;
            base.OnClosing(e);
        }
    }
}
