/*
 * Creates its own WHLabelQtyMultipleViewModel and closes when that view model raises its close
 * event. The view model is a public field, so the opener can still read it after the window has
 * closed.
 */
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for WHLabelQtyMultiple.xaml
    /// </summary>
    public partial class WHLabelQtyMultiple : ViewBase
    {
        public WHLabelQtyMultipleViewModel _wHLabelQtyMultipleViewModel;

        public WHLabelQtyMultiple()
        {
            InitializeComponent();
            _wHLabelQtyMultipleViewModel = new WHLabelQtyMultipleViewModel();
            DataContext = _wHLabelQtyMultipleViewModel;
            _wHLabelQtyMultipleViewModel.eventCloseAddForm += new WHLabelQtyMultipleViewModel.dlgtCloseAddForm(WHLabelQtyMultipleViewModel_eventCloseAddForm);
        }

        private void WHLabelQtyMultipleViewModel_eventCloseAddForm()
        {
            // Closes without setting DialogResult.
            Close();
        }

    }
}
