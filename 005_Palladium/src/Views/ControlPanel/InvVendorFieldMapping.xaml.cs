/*
 * Shows vendor field mappings on the view model instance passed in by the vendor import-export
 * screen, so edits here go straight to that screen's model. The window closes itself when the view
 * model raises its close-field-mapping event.
 */
namespace Palladium.Views.ControlPanel
{
    using System.Windows;
    using System.Windows.Controls;
    using Palladium.ViewModels.ControlPanel;

    /// <summary>
    /// Interaction logic for InvVendorFieldMapping.xaml
    /// </summary>
    public partial class InvVendorFieldMapping : Views.ViewBase
    {
        InvVendorImportExportViewModel _invVendorImportExportViewModel;
        public InvVendorFieldMapping(InvVendorImportExportViewModel invVendorImportExportViewModel)
        {
            this.InitializeComponent();
            _invVendorImportExportViewModel = invVendorImportExportViewModel;
            this.DataContext = _invVendorImportExportViewModel;

            // Subscribes this window instance; a new mapping window subscribes again each time it
            // is opened.
            _invVendorImportExportViewModel.eventCloseFieldMapping += new InvVendorImportExportViewModel.dlgtCloseFieldMapping(this.vendorMappingViewModel_eventCloseForm);
        }

        private void vendorMappingViewModel_eventCloseForm()
        {
            // Unsubscribing first means a later close event, meant for a newer mapping window,
            // does not reach this one after it has closed.
            _invVendorImportExportViewModel.eventCloseFieldMapping -= new InvVendorImportExportViewModel.dlgtCloseFieldMapping(this.vendorMappingViewModel_eventCloseForm);
            this.Close();
        }
    }
}
