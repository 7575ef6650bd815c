/*
 * Hosts the depreciation methods window over a DepreciationMethodViewModel supplied by the caller.
 * When the view model raises its open-add-form event, a new DepreciationMethodsAdd is shown
 * modally over the same view model, with the edit flag passed through and this window as owner;
 * that subscription is dropped in OnClosing.
 */
using System.ComponentModel;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class DepreciationMethods : ViewBase
    {
        DepreciationMethodViewModel _depreciationMethodViewModel;
        public DepreciationMethods(DepreciationMethodViewModel depreciationMethodViewModel)
        {
            InitializeComponent();
            _depreciationMethodViewModel = depreciationMethodViewModel;
            DataContext = _depreciationMethodViewModel;
            _depreciationMethodViewModel.eventOpenAddForm += _depreciationMethodViewModel_eventOpenAddForm;

        }

        private void _depreciationMethodViewModel_eventOpenAddForm(bool isEditForm)
        {
            new DepreciationMethodsAdd(_depreciationMethodViewModel, isEditForm) { Owner = this }.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _depreciationMethodViewModel.eventOpenAddForm -= _depreciationMethodViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
    }
}
