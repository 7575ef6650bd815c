/*
 * Code-behind for the serviceable item types list: it makes a new ServiceableItemsTypesViewModel
 * the DataContext and, whenever that view model raises its open-form event, shows the add/edit
 * ServiceableItemType dialog modally over that same shared view model.
 */
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;


namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for ServiceableItemsTypes.xaml
    /// </summary>
    public partial class ServiceableItemsTypes : ViewBase
    {
        #region Variables
        private ServiceableItemsTypesViewModel _serviceableItemsTypesViewModel;
        #endregion

        #region Constructor
        public ServiceableItemsTypes()
        {
            InitializeComponent();
            _serviceableItemsTypesViewModel = new ServiceableItemsTypesViewModel();
            this.DataContext = _serviceableItemsTypesViewModel;
            _serviceableItemsTypesViewModel.eventOpenServiceableItemsTypeForm += ServiceableItemsTypesViewModel_eventOpenAddForm;
        }

        /// <summary>
        /// isEdit is passed straight to the dialog to choose edit or add mode. Nothing is read back
        /// here after the dialog closes.
        /// </summary>
        private void ServiceableItemsTypesViewModel_eventOpenAddForm(bool isEdit)
        {
            var serviceableItemsTypeAdd = new ServiceableItemType(_serviceableItemsTypesViewModel, isEdit);
            serviceableItemsTypeAdd.ShowDialog();
        }
        #endregion
        #region Events

        /// <summary>
        /// Toolbar home button: hands this view to CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion


    }
}
