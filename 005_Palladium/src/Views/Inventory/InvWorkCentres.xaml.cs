/*
 * List window for work centres that creates its own InvWorkCentresViewModel. When the view model
 * asks to open the add form, a modal InvWorkCentre opens with this same view model and the isEdit
 * flag, so saves and updates act on this list's data. The home button calls
 * CommonFunctions.SetToHome, and closing detaches the open-form handler.
 */
using System.ComponentModel;
using System.Windows;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels;

namespace Palladium.Views.Inventory
{
    /// <summary>
    ///     Interaction logic for InvWorkCentres.xaml
    /// </summary>
    public partial class InvWorkCentres : ViewBase
    {
        InvWorkCentresViewModel _invWorkCentreViewModel;

        public InvWorkCentres()
        {
            InitializeComponent();
            _invWorkCentreViewModel = new InvWorkCentresViewModel();
            //Set the View's DataContext to the ViewModel
            DataContext = _invWorkCentreViewModel;
            _invWorkCentreViewModel.EventOpenAddForm += InvWorkCentresViewModelModelEventOpenAddForm;
        }

        void InvWorkCentresViewModelModelEventOpenAddForm(bool isEdit)
        {
            // Owner = this keeps the modal dialog above this window.
            InvWorkCentre workCentre = new InvWorkCentre(_invWorkCentreViewModel, isEdit) { Owner = this };
            workCentre.ShowDialog();
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            _invWorkCentreViewModel.EventOpenAddForm -= InvWorkCentresViewModelModelEventOpenAddForm;
        }
    }
}
