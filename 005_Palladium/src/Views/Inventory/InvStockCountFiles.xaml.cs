/*
 * Code-behind that builds its own stock-count-files view model and makes it the data context, so
 * the XAML bindings resolve against it.
 */
using System.Windows.Controls;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvStockCountFiles.xaml
    /// </summary>
    public partial class InvStockCountFiles : ViewBase
    {
        private Palladium.ViewModels.ViewModels.Inventory.Processing.InvStockCountFilesViewModel _invStockCountFilesViewModel;

        public InvStockCountFiles()
        {
            InitializeComponent();
            _invStockCountFilesViewModel = new Palladium.ViewModels.ViewModels.Inventory.Processing.InvStockCountFilesViewModel();
            // Set after InitializeComponent, so bindings declared in XAML pick up this view model.
            DataContext = _invStockCountFilesViewModel;
        }
    }
}
