/*
 * Code-behind for a drawer-drop window bound to a POSDrawerDropViewModel. It closes on Cancel or
 * when the view model raises EventCloseForm, and OnClosing removes that subscription before base
 * closing runs.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.ViewModels.PointOfSale;


namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSDrawerDrop.xaml
    /// </summary>
    public partial class POSDrawerDrop : ViewBase
    {
        POSDrawerDropViewModel _pOSDrawerDropViewModel = null;
  
        public POSDrawerDrop(POSDrawerDropViewModel pOSDrawerDropViewModel)
        {
            InitializeComponent();

            this._pOSDrawerDropViewModel = pOSDrawerDropViewModel;
            this.DataContext = _pOSDrawerDropViewModel;

            // This subscription is paired with its removal in OnClosing, and the handler does
            // nothing but close the window.
            _pOSDrawerDropViewModel.EventCloseForm += POSDrawerDropViewModel_EventCloseForm;

        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        void POSDrawerDropViewModel_EventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _pOSDrawerDropViewModel.EventCloseForm -= POSDrawerDropViewModel_EventCloseForm;
            base.OnClosing(e);
        }     


      
    }
}
