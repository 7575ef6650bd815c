/*
 * Modal dialog that closes itself when its injected view model raises an event. The constructor
 * stores the view model, makes it the DataContext and subscribes two handlers. The add-items event
 * closes the window with a true dialog result and the close event closes it with false. A caller
 * therefore reads the return value of ShowDialog to learn which of the two happened.
 */
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for AddItemListPicker.xaml
    /// </summary>
    public partial class AddItemListPicker : ViewBase
    {
        #region MEMBERS

        private Palladium.ViewModels.AddItemListPickerViewModel _addItemListPickerViewModel;

        #endregion

        #region INIT

        public AddItemListPicker(Palladium.ViewModels.AddItemListPickerViewModel addItemListPickerViewModel)
        {
            InitializeComponent();

            _addItemListPickerViewModel = addItemListPickerViewModel;
            this.DataContext = _addItemListPickerViewModel;

            // Both handlers set DialogResult, which WPF only allows while the window is shown
            // through ShowDialog.
            _addItemListPickerViewModel.EventCloseAddForm+=AddItemListPickerViewModel_EventCloseAddForm;
            _addItemListPickerViewModel.EventAddItems += AddItemListPickerViewModel_EventAddItems;
        }

        private void AddItemListPickerViewModel_EventAddItems()
        {
            // A true result makes the caller's ShowDialog call return true, signalling that items
            // were chosen.
            DialogResult = true;
            this.Close();
        }

        private void AddItemListPickerViewModel_EventCloseAddForm()
        {
            // A false result makes ShowDialog return false, so the caller treats the dialog as
            // cancelled.
            DialogResult = false;
            this.Close();
        }

        #endregion

        #region INVENTORY LIST EVENTS

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
        }


        #endregion
        #region COMMAND EVENT HANDLERS
        private void TableView_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Enter || e.Key == Key.Tab)
            {
                if (_addItemListPickerViewModel.SelectedItemListEntity != null)
                {
                }
            }
        }
        #endregion
    }
}
