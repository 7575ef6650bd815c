/*
 * Hosts the data integrity check window around a DataIntegrityViewModel that is its DataContext,
 * closing when the view model raises eventCloseForm and detaching that handler on closing. Two
 * master-detail grid levels load children on demand: expanding an outer row records its handle and
 * asks the view model for that location's bins, and expanding an inner row passes its own handle
 * plus the recorded outer handle so bin items land under the right parent.
 */
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;
using DevExpress.Xpf.Grid;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CheckDataIntegrity.xaml
    /// </summary>
    public partial class CheckDataIntegrity : ViewBase
    {
        // Member variable to store the handle of the Parent
        int mainParentRowId;

        private DataIntegrityViewModel dataIntegrityViewModel;
        public CheckDataIntegrity()
        {
            InitializeComponent();
            DataControlBase.AllowInfiniteGridSize = true;
            dataIntegrityViewModel = new DataIntegrityViewModel();
            dataIntegrityViewModel.eventCloseForm += DataIntegrityViewModel_eventCloseForm;

            DataContext = dataIntegrityViewModel;
        }
        private void DataIntegrityViewModel_eventCloseForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            dataIntegrityViewModel.eventCloseForm -= DataIntegrityViewModel_eventCloseForm;

            base.OnClosing(e);
        }

        private void gridBinQuantityLocation_MasterRowExpanding(object sender, RowAllowEventArgs e)
        {

            // Save the Parent Handle
            mainParentRowId = e.RowHandle;

            // The parent item comes from the view model's selection, not from e.RowHandle, so that
            // selection must be the row being expanded.
            var itemParent = dataIntegrityViewModel.SelectedInvExtBinEntityItem;

            dataIntegrityViewModel.SetBinLocationsEntities(itemParent.LocName, mainParentRowId);
        }

        private void gridBinQuantityLocationBin_MasterRowExpanding(object sender, RowAllowEventArgs e)
        {
            // Save the Parent Handle
            int parentHandle = e.RowHandle;
            var itemParent = dataIntegrityViewModel.SelectedInvBinLocationsEntityItem;

            dataIntegrityViewModel.SetBinLocationItemsEntities(itemParent.BinId, parentHandle, mainParentRowId, itemParent.LocName);
        }
    }
}
