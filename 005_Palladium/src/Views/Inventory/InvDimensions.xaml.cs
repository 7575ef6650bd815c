/*
 * Hosts the inventory dimensions screen, building its own view model and using it as the data
 * context. When the view model raises its open-form event, a modal InvDimension window is opened
 * on that same view model, so the dialog and this view share one state. The Home button hands this
 * view to a helper that returns to home.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.Inventory;
using System.Windows.Controls;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvDimensions.xaml
    /// </summary>
    public partial class InvDimensions : ViewBase
    {
        InvDimensionViewModel _invDimensionViewModel;
        public InvDimensions()
        {
            InitializeComponent();
            _invDimensionViewModel = new InvDimensionViewModel();
            DataContext = _invDimensionViewModel;
            // Without this subscription, the view model's request to open the form would open
            // nothing.
            _invDimensionViewModel.eventOpenAddForm += _invDimensionViewModel_eventOpenAddForm;
        }

        //it will open addform even for edit form.. since it's the same thing
        private void _invDimensionViewModel_eventOpenAddForm(bool isEdit)
        {
            InvDimension addWindow = new InvDimension(_invDimensionViewModel, isEdit);            
            // Only a new entry gets a blank line dimension row; editing keeps the existing rows.
            if(isEdit == false)
            {
                _invDimensionViewModel.BindBlankRowForLineDimension();
            }            
            _invDimensionViewModel.GoodToGo();
            //show it
            addWindow.ShowDialog();
        }
        private void HomeButton_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
