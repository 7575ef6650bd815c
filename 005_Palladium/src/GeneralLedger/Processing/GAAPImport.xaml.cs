/*
 * Runs the GAAP import window as a view that answers requests raised by its view model. The view
 * model raises events to ask for the store picker or for the customer, supplier, department and
 * tender-type mapping dialogs. Each handler opens that dialog modally and returns true only when
 * it closed with a true result. The mapping dialogs share the import view model, while the store
 * picker gets the view model that the event passes in. A close event sets the outcome and closes
 * the window, and the two combo box handlers hand selection changes to the view model.
 */
using DevExpress.Xpf.Grid;
using Palladium.ControlPanel.CompanySetup;
using Palladium.ViewModels.ViewModels.GeneralLedger;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using Palladium.Views;
using System.Windows;

namespace Palladium.GeneralLedger.Processing
{
    public partial class GAAPImport : ViewBase
    {
        #region "Fields"

        /// <summary>
        /// View model
        /// </summary>
        private GAAPImportViewModel _gAAPImportViewModel;

        #endregion

        #region"Constructor"

        /// <summary>
        /// constructor...
        /// </summary>
        /// <param name="gAAPImportViewModel">view model</param>
        public GAAPImport(GAAPImportViewModel gAAPImportViewModel)
        {
            InitializeComponent();
            // The field is kept so the event handlers can pass this same view model on to the
            // mapping dialogs.
            _gAAPImportViewModel = gAAPImportViewModel;
            // XAML bindings resolve against the view model once it is the DataContext.
            this.DataContext = _gAAPImportViewModel;
            
            // binding event to the view
            _gAAPImportViewModel.EventOpenStorePicker += _gAAPImportViewModel_EventOpenStorePicker;
            // The view model gets no window reference; it raises these events and waits for the
            // bool each handler returns.
            _gAAPImportViewModel.EventOpenMapCustomerScreen += _gAAPImportViewModel_EventOpenMapCustomerScreen;
            _gAAPImportViewModel.EventOpenMapSupplierScreen += _gAAPImportViewModel_EventOpenMapSupplierScreen;
            _gAAPImportViewModel.EventOpenMapDepartmentScreen += _gAAPImportViewModel_EventOpenMapDepartmentScreen;
            _gAAPImportViewModel.EventOpenMapTenderTypeScreen += _gAAPImportViewModel_EventOpenMapTenderTypeScreen;
            _gAAPImportViewModel.EventCloseForm += _gAAPImportViewModel_EventCloseForm;
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// open tender map screen
        /// </summary>
        /// <returns>is action complete</returns>
        private bool _gAAPImportViewModel_EventOpenMapTenderTypeScreen()
        { 
            // The mapping dialog gets the shared import view model, so any mappings it edits are
            // already in the import's state when it closes.
            var tenderMap = new GAAPTenderTypeMap(_gAAPImportViewModel);
            // ShowDialog returns a nullable bool, so comparing with true turns both false and null
            // (closed without a result) into false.
            return tenderMap.ShowDialog() == true;
        }

        /// <summary>
        /// open  department map screen
        /// </summary>
        /// <returns>is action complete</returns>
        private bool _gAAPImportViewModel_EventOpenMapDepartmentScreen()
        {
            var departmentMap = new GAAPDepartmentMap(_gAAPImportViewModel);
            return departmentMap.ShowDialog() == true;
        }

        /// <summary>
        /// open  supplier map screen
        /// </summary>
        /// <returns>is action complete</returns>
        private bool _gAAPImportViewModel_EventOpenMapSupplierScreen()
        {
            var supplierMap = new GAAPSupplierMap(_gAAPImportViewModel);
            return supplierMap.ShowDialog() == true;
        }

        /// <summary>
        /// open customer map screen
        /// </summary>
        /// <returns>is action complete</returns>
        private bool _gAAPImportViewModel_EventOpenMapCustomerScreen()
        {
            var customerMap = new GAAPCustomerMap(_gAAPImportViewModel);
            return customerMap.ShowDialog() == true;
        }

        /// <summary>
        /// function to open store picker screen
        /// </summary>
        /// <param name="gAAPStorePickerViewModel">view model</param>
        /// <returns>is action complete</returns>
        private bool _gAAPImportViewModel_EventOpenStorePicker(GAAPStorePickerViewModel gAAPStorePickerViewModel)
        {
            // Unlike the mapping dialogs, the store picker gets the separate view model supplied
            // by the event, so the caller chooses what state the picker works on.
            var storePicker = new GAAPStorePicker(gAAPStorePickerViewModel);
            return storePicker.ShowDialog() == true;
        }
        
        /// <summary>
        /// function to close form
        /// </summary>
        /// <param name="isOk">is ok button click</param>
        private void _gAAPImportViewModel_EventCloseForm(bool isOk)
        {
            // The window that opened this one reads isOk as the outcome of the import dialog.
            DialogResult = isOk;
            Close();
        }

        #endregion

        private void SalesComboBoxEdit_SelectedIndexChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            // The view model decides what a new sales action type means; the view only reports
            // that the selection changed.
            _gAAPImportViewModel.ChangedSaleActionType();
        }

        private void PurchasesComboBoxEdit_SelectedIndexChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            // Changes to the purchases action type are passed to the view model in the same way.
            _gAAPImportViewModel.ChangedPurchasesActionType();
        }
    }
}
