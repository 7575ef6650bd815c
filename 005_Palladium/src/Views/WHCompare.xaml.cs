/*
 * Window for the WHCompareViewModel passed in. The view model closes it by raising EventCloseForm,
 * and no dialog result is set.
 */
using Palladium.ViewModels;
using System.Windows;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for WHCompare.xaml
    /// </summary>
    public partial class WHCompare : ViewBase
    {
        WHCompareViewModel _wHCompareViewModel;

        #region Constructor
        public WHCompare(WHCompareViewModel wHCompareViewModel)
        {
            InitializeComponent();
            // Caps the height at the maximized primary screen height, so the window cannot grow
            // past the usable screen area.
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _wHCompareViewModel = wHCompareViewModel;
            DataContext = _wHCompareViewModel;
            _wHCompareViewModel.EventCloseForm += WHCompareViewModel_EventCloseForm;

        }
        #endregion
        #region PrivateMethods
        private void WHCompareViewModel_EventCloseForm()
        {
            Close();
        }
        #endregion
        
    }
}
