/*
 * Shows a province dialog whose view model is created here and set as the data context. When the
 * view model raises its close event, the dialog result is taken from its IsSaved flag and the
 * window closes.
 */
using System.Windows;
using Palladium.Common.Enums;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class Province : ViewBase
    {
        private ProvinceViewModel _provinceViewModel;

        public Province()
        {
            this.InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            _provinceViewModel = new ProvinceViewModel();
            _provinceViewModel.eventCloseForm += this.ProvinceViewModel_eventCloseForm;
            this.DataContext = _provinceViewModel;
        }

        private void ProvinceViewModel_eventCloseForm()
        {
            this.DialogResult = _provinceViewModel.IsSaved;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here keeps the view model from calling back into a window that is already
            // closing.
            _provinceViewModel.eventCloseForm -= this.ProvinceViewModel_eventCloseForm;

            base.OnClosing(e);
        }
    }
}
