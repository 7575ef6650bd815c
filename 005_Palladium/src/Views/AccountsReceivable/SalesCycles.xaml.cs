/*
 * Lists sales cycles through a SalesCyclesViewModel that the window creates for itself. It opens
 * the add/edit dialog and the run dialog when the view model asks for them. Both dialogs are modal
 * and owned by this window, and the add/edit dialog shares this window's view model. After a run
 * dialog closes, the list is reloaded.
 */
using System.ComponentModel;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesCycles.xaml
    /// </summary>
    public partial class SalesCycles : ViewBase
    {
        #region Fields
        SalesCyclesViewModel _salesCyclesViewModel;

        #endregion

        #region Constructors
        public SalesCycles()
        {
            InitializeComponent();
            _salesCyclesViewModel = new SalesCyclesViewModel();
            DataContext = _salesCyclesViewModel;

            _salesCyclesViewModel.EventOpenSalesCycleItemForm += SalesCyclesViewModel_EventOpenAddForm;
            _salesCyclesViewModel.EventOpenSalesCycleRunForm += SalesCyclesViewModel_EventRunForm;

        }

        #endregion

        #region Private Methods
        private void SalesCyclesViewModel_EventOpenAddForm(bool isEdit)
        {
            // Passing the same view model means the dialog works on this list's selection and
            // data.
            new SalesCycle(_salesCyclesViewModel, isEdit) { Owner = this }.ShowDialog();
        }

        private void SalesCyclesViewModel_EventRunForm()
        {
            // Requires a selected cycle, because its name and reference identify the run. The
            // reload below starts only after the run dialog has closed.
            new SalesCycleRun(_salesCyclesViewModel.SelectedSalesCyclesEntity.CycName, _salesCyclesViewModel.SelectedSalesCyclesEntity.Reference) { Owner = this }.ShowDialog();
            _salesCyclesViewModel.GetSalesCycles();
        }

        #endregion

        #region Protected Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            _salesCyclesViewModel.EventOpenSalesCycleItemForm -= this.SalesCyclesViewModel_EventOpenAddForm;
            _salesCyclesViewModel.EventOpenSalesCycleRunForm -= this.SalesCyclesViewModel_EventRunForm;
            base.OnClosing(e);
        }

        private void salesCyclesGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Only an empty LastProcDate is replaced by "---". Other values keep the grid's
            // default text.
            if (e.Column.FieldName == "LastProcDate" && (e.Value == null))
            {
                e.DisplayText = "---";
            }

        }
      
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The home button hands this window to CommonFunctions.SetToHome.
            CommonFunctions.SetToHome(this);
        }
        #endregion

    }
}
