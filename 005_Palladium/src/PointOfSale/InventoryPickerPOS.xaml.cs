using System.ComponentModel;
using Palladium.ViewModels;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Inventory picker of the point of sale. The caller loads the view model's data and, when
    /// ShowDialog returns true, reads the picked item from the view model.
    /// </summary>
    public partial class InventoryPickerPOS
    {
        private readonly InventoryPickerViewModel _inventoryPickerViewModel;

        public InventoryPickerPOS(InventoryPickerViewModel inventoryPickerViewModel)
        {
            InitializeComponent();
            _inventoryPickerViewModel = inventoryPickerViewModel;
            DataContext = _inventoryPickerViewModel;
            _inventoryPickerViewModel.EventPickInventory += InventoryPickerViewModel_EventPickInventory;
        }

        private void InventoryPickerViewModel_EventPickInventory(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _inventoryPickerViewModel.EventPickInventory -= InventoryPickerViewModel_EventPickInventory;
            base.OnClosing(e);
        }
    }
}
