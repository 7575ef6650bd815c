/*
 * Dialog for entering new buy costs for inventory items in a DevExpress grid, bound to an
 * InvCostUpdaterViewModel that the window creates. When a cell editor is shown, the row's NewBuy
 * value is made non-negative. The view model closes the dialog through EventUpdateInvCost with a
 * result flag, and OnClosing removes that handler.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using System;
using System.Linq;
using System.ComponentModel;
using Palladium.ViewModels;
using System.Windows.Controls;
using Palladium.Common;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InventoryCostsUpdater.xaml
    /// </summary>
    public partial class InventoryCostsUpdater : ViewBase
    {
        #region Class Fields

        private InvCostUpdaterViewModel _invCostUpdaterViewModel;
        #endregion
        #region Constructor / Destructor
        public InventoryCostsUpdater()
        {
            this.InitializeComponent();
            this._invCostUpdaterViewModel = new InvCostUpdaterViewModel();

            this.DataContext = this._invCostUpdaterViewModel;

            this._invCostUpdaterViewModel.EventUpdateInvCost += new InvCostUpdaterViewModel.DlgtUpdateInvCost(_invCostUpdaterViewModel_EventUpdateInvCost);
        }
        #endregion
        #region Methods


        void _invCostUpdaterViewModel_EventUpdateInvCost(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        private void InvData_ShownEditor(object sender, DevExpress.Xpf.Grid.EditorEventArgs e)
        {
            try
            {
                // The edited row's item is located in the data, so grid sorting or filtering
                // does not change which item is read and written.
                int rowHandle = _invCostUpdaterViewModel.InvCostUpdaterData.Cast<object>().ToList().IndexOf(e.Row);
                // IndexOf gives -1 when e.Row is not one of the data items, and the handler then
                // leaves everything unchanged.
                if (rowHandle < 0)
                {
                    return;
                }
                decimal unitCost = _invCostUpdaterViewModel.InvCostUpdaterData.ElementAt(rowHandle).NewBuy;
                // Negative costs are flipped in sign: a NewBuy of -12.50 becomes 12.50, while 0
                // and positive values pass through unchanged.
                if (unitCost < 0)
                {
                    unitCost = unitCost * -1;
                }
                // This runs when the editor is shown, so the sign change applies to the value held
                // at that moment, not to what the user types afterwards.
                _invCostUpdaterViewModel.InvCostUpdaterData.ElementAt(rowHandle).NewBuy = unitCost;
            }
            catch (Exception ex) { throw ex; }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._invCostUpdaterViewModel.EventUpdateInvCost -= new InvCostUpdaterViewModel.DlgtUpdateInvCost(_invCostUpdaterViewModel_EventUpdateInvCost);
            base.OnClosing(e);
        }
        #endregion
    }
}
