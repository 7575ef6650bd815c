/*
 * Code-behind for the drawer list window, which opens the drawer dialogs that its
 * POSDrawersViewModel asks for. The view model raises one of three events. Each handler builds a
 * fresh view model from the drawer name, adding an edit flag for the drawer form, wraps it in the
 * matching window and shows it modally. Control therefore returns to the list only after that
 * dialog closes. All three subscriptions are removed in OnClosing, and the Home bar item hands
 * this window to CommonFunctions.SetToHome.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Printing;
using DevExpress.XtraPrinting;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.PointOfSale;


namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSDrawers.xaml
    /// </summary>
    public partial class POSDrawers : ViewBase
    {
        POSDrawersViewModel _pOSDrawersViewModel = null;
  
        public POSDrawers(POSDrawersViewModel pOSDrawersViewModel)
        {
            InitializeComponent();

            this._pOSDrawersViewModel = pOSDrawersViewModel;
            this.DataContext = _pOSDrawersViewModel;

            _pOSDrawersViewModel.EventOpenDrawerForm += POSDrawersViewModel_EventOpenDrawerForm;
            _pOSDrawersViewModel.EventOpenAssignDrawerForm += POSDrawersViewModel_EventOpenAssignDrawerForm;
            _pOSDrawersViewModel.EventOpenCloseDrawerForm += POSDrawersViewModel_EventOpenCloseDrawerForm;
        }

        public void POSDrawersViewModel_EventOpenDrawerForm(bool isEdit, string drawerName)
        {
            
            // isEdit and drawerName go straight into the POSDrawerViewModel constructor.
            // ShowDialog blocks this handler until the drawer form is closed.
            Palladium.PointOfSale.POSDrawer POSDrawer = new Palladium.PointOfSale.POSDrawer(new ViewModels.ViewModels.PointOfSale.POSDrawerViewModel(isEdit, drawerName));
            POSDrawer.ShowDialog();
        }
        
        public void POSDrawersViewModel_EventOpenAssignDrawerForm(string drawerName)
        {
            Palladium.PointOfSale.POSDrawerAssign POSDrawerAssign = new Palladium.PointOfSale.POSDrawerAssign(new ViewModels.ViewModels.PointOfSale.POSDrawerAssignViewModel(drawerName));
            POSDrawerAssign.ShowDialog();
        }

        public void POSDrawersViewModel_EventOpenCloseDrawerForm(string drawerName)
        {
            // Unlike the other two handlers, this one opens the POSDrawerClose window from this
            // namespace, built around a POSDrawerCloseViewModel for the named drawer.
            POSDrawerClose POSDrawerClose = new POSDrawerClose(new ViewModels.PointOfSale.POSDrawerCloseViewModel(drawerName));
            POSDrawerClose.ShowDialog();
        }
      
        
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _pOSDrawersViewModel.EventOpenDrawerForm -= POSDrawersViewModel_EventOpenDrawerForm;
            _pOSDrawersViewModel.EventOpenAssignDrawerForm -= POSDrawersViewModel_EventOpenAssignDrawerForm;
            _pOSDrawersViewModel.EventOpenCloseDrawerForm -= POSDrawersViewModel_EventOpenCloseDrawerForm;
            base.OnClosing(e);
        }

        /// <summary>
        /// The whole window is passed to CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        
    }
}
