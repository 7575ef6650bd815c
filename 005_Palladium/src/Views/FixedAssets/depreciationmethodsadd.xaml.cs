/*
 * Add and edit form for a depreciation method, bound to the shared DepreciationMethodViewModel. It
 * closes on the view model's close event and opens a modal year picker on request; the picker
 * works on the child view model in DepreciationMethodYearViewModelObj, and on a true result its
 * year rows are copied into the parent. Both handlers are removed in OnClosing, which also sets
 * DialogResult to false.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class DepreciationMethodsAdd : ViewBase
    {
        private DepreciationMethodViewModel _depreciationMethodViewModel;
        private Palladium.Common.DepreciationMethodYearPicker _depreciationMethodYearPicker;

        /// <summary>
        /// Parameterless constructor only loads the XAML, leaving no data context or subscriptions.
        /// </summary>
        public DepreciationMethodsAdd()
        {
            InitializeComponent();
        }
        public DepreciationMethodsAdd(DepreciationMethodViewModel depreciationViewModel, bool isEditForm)
        {
            InitializeComponent();
            _depreciationMethodViewModel = depreciationViewModel;
            DataContext = _depreciationMethodViewModel;
            _depreciationMethodViewModel.eventCloseAddForm += DepreciationViewModel_eventCloseAddForm;
            _depreciationMethodViewModel.eventOpenDepMethodYearPickerForm += _depreciationMethodViewModel_eventOpenDepMethodYearPickerForm;
            Loaded += WindowLoaded;

        }

        private void DepreciationViewModel_eventCloseAddForm()
        {
            Close();
        }

        private void _depreciationMethodViewModel_eventOpenDepMethodYearPickerForm()
        {
            _depreciationMethodYearPicker = new Palladium.Common.DepreciationMethodYearPicker(_depreciationMethodViewModel.DepreciationMethodYearViewModelObj);
            if (_depreciationMethodYearPicker.ShowDialog() == true)
            {
                // A new ObservableCollection is built from the picker's rows, so the parent gets
                // its own collection object instead of sharing the picker's.
                _depreciationMethodViewModel.DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>(_depreciationMethodViewModel.DepreciationMethodYearViewModelObj.DepreciationMethodYearData); 
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _depreciationMethodViewModel.eventCloseAddForm -= DepreciationViewModel_eventCloseAddForm;
            _depreciationMethodViewModel.eventOpenDepMethodYearPickerForm -= _depreciationMethodViewModel_eventOpenDepMethodYearPickerForm;
            // DepreciationMethods, which opens this form, does not read the ShowDialog result.
            this.DialogResult = false;
            base.OnClosing(e);
        }
    }
}
