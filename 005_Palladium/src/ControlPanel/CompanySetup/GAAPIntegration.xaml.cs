/*
 * Window for GAAP integration settings that acts on requests from its GAAPIntegrationViewModel.
 * When the view model raises EventGAAPAddEditStoresForm, the window opens a GAAPSetup dialog over
 * a fresh GAAPStoreSetupViewModel for the given store and returns whether it was confirmed. When
 * the view model raises EventCloseForm, the window closes with the given result. Both handlers are
 * attached in the constructor and detached in OnClosing.
 */
#region

using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Palladium.Views;

#endregion

namespace Palladium.ControlPanel.CompanySetup
{
    public partial class GAAPIntegration : Views.ViewBase
    {
        private readonly GAAPIntegrationViewModel _gAAPIntegrationViewModel;


        public GAAPIntegration(GAAPIntegrationViewModel gAAPIntegrationViewModel)
        {
            InitializeComponent();
            _gAAPIntegrationViewModel = gAAPIntegrationViewModel;
            DataContext = _gAAPIntegrationViewModel;
            _gAAPIntegrationViewModel.EventGAAPAddEditStoresForm += _gAAPIntegrationViewModel_EventGAAPAddEditStoresForm;
            _gAAPIntegrationViewModel.EventCloseForm += _gAAPIntegrationViewModel_EventCloseForm;
        }

        private bool _gAAPIntegrationViewModel_EventGAAPAddEditStoresForm(bool isEdit,int storeId)
        {
            var viewModel = new GAAPStoreSetupViewModel(isEdit, storeId);
            var GAAPSetup = new GAAPSetup(viewModel);
            var result = GAAPSetup.ShowDialog();
            // A null dialog result counts as false, so the view model sees true only when the
            // setup dialog was confirmed.
            return result == null ? false : (bool) result;
        }

        private void _gAAPIntegrationViewModel_EventCloseForm(bool isOk)
        {
            // The view model's flag becomes this window's DialogResult, which is what its own
            // ShowDialog call returns.
            DialogResult = isOk; 
            Close();
        }

        private bool _gAAPIntegrationViewModel_EventGAAPStoresForm()
        {
            var viewModel = new GAAPStoreSetupViewModel(false,0);
            var GAAPSetup = new GAAPSetup(viewModel);
            var result = GAAPSetup.ShowDialog();
            return result == null ? false : (bool) result;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _gAAPIntegrationViewModel.EventGAAPAddEditStoresForm -=
                _gAAPIntegrationViewModel_EventGAAPAddEditStoresForm;
            _gAAPIntegrationViewModel.EventCloseForm -= _gAAPIntegrationViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
