/*
 * Displays negative stock items by binding a caller-supplied NegativeStockItemsViewModel as the
 * data context; the window adds no behaviour beyond that binding.
 */
using System.Windows;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class NegativeStockItems : ViewBase
    {
        #region Variable Declaration
        NegativeStockItemsViewModel _negativeStockItemsViewModel;
        #endregion

        #region Constructors
        public NegativeStockItems(NegativeStockItemsViewModel negativeStockItemsViewModel)
        {
            InitializeComponent();
            _negativeStockItemsViewModel = negativeStockItemsViewModel;
            DataContext = _negativeStockItemsViewModel;
        }
        #endregion

    }
}
