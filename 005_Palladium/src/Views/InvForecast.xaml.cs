/*
 * Handles cell edits in the inventory forecast grid. It checks the edited row and recalculates
 * that row's new minimum level and new maximum quantity in the view model's list. The two public
 * flags record which cell the user typed into, so a hand-entered minimum or maximum is not
 * overwritten by the recalculation that follows. Negative daily or lead-time values are reset to 0
 * and reported through the error dialog instead of being used.
 */
using DevExpress.Xpf.Grid;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.ViewModels;
using System;
using System.Windows;

namespace Palladium.Views
{
    public partial class InvForecast : ViewBase
    {
        InvForecastViewModel _invForecastViewModel;
        /// <summary>
        /// Set when the user edits the minimum cell; the next recalculation then keeps that typed
        /// minimum, and the flag is cleared there.
        /// </summary>
        public bool flag13 = false;
        /// <summary>
        /// Set when the user edits the maximum cell; the handler then clears it and returns before
        /// recomputing either level.
        /// </summary>
        public bool flag16 = false;

        public InvForecast()
        {
            InitializeComponent();
            _invForecastViewModel = new InvForecastViewModel();
            this.DataContext = _invForecastViewModel;
        }
        private void forecastgrid_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                if (((DevExpress.Xpf.Grid.CellValueEventArgs)e).Column.FieldName == "DisplayNewMaxQty")
                {
                    flag16 = true;
                }
                if (((DevExpress.Xpf.Grid.CellValueEventArgs)e).Column.FieldName == "DisplayNewMinimunLevel")
                {
                    flag13 = true;
                }
                // The row is taken from the focused row handle, which is converted to an index into
                // the view model's list.
                int i = InvFCGrid.GetListIndexByRowHandle(forecastgrid.FocusedRowHandle);
                if (((DevExpress.Xpf.Grid.CellValueEventArgs)e).Column.FieldName == "AdjustedDisplayDaily")
                {
                    // A negative daily figure, compared after rounding to two places, unticks the
                    // row and is reset to 0. The throw jumps to the catch, so no levels are
                    // recalculated for this edit.
                    if (Math.Round(Convert.ToDecimal(_invForecastViewModel.LoadForecastingGridData[i].AdjustedDisplayDaily), 2) < 0)
                    {
                        _invForecastViewModel.LoadForecastingGridData[i].SelectAll = false;
                        _invForecastViewModel.LoadForecastingGridData[i].AdjustedDisplayDaily = 0;
                        throw new InvalidUserOperationException(ExceptionMessage.ReorderNegValue);
                    }
                    // The row is ticked only for a positive value read back from the grid; for
                    // example 0.004 rounds to 0 and leaves it unticked.
                    if (Math.Round(Convert.ToDecimal(InvFCGrid.GetCellValue(forecastgrid.FocusedRowHandle, forecastgrid.FocusedColumn)), 2) > 0)
                        _invForecastViewModel.LoadForecastingGridData[i].SelectAll = true;
                    else
                        _invForecastViewModel.LoadForecastingGridData[i].SelectAll = false;
                }

                // Checked on every edit, not only on lead-time edits, so any change on a row with
                // a negative lead time resets that lead time to 0.
                if (Math.Round(Convert.ToDecimal(_invForecastViewModel.LoadForecastingGridData[i].OrderLeadTime), 2) < 0)
                {
                    _invForecastViewModel.LoadForecastingGridData[i].OrderLeadTime = 0;
                    throw new InvalidUserOperationException(ExceptionMessage.DailySalesNegValue);
                }
                if (flag16)
                {
                    flag16 = false;
                    return;
                }
                // Minimum = daily × lead time × (1 + SafetyFactorPer / 100). For example, 2 × 10
                // × (1 + 9 / 100) = 21.8.
                if (!flag13)
                    _invForecastViewModel.LoadForecastingGridData[i].DisplayNewMinimunLevel =
                      (_invForecastViewModel.LoadForecastingGridData[i].AdjustedDisplayDaily * _invForecastViewModel.LoadForecastingGridData[i].OrderLeadTime) * (1 + _invForecastViewModel.LoadForecastingGridData[i].SafetyFactorPer / 100);
                else
                    flag13 = false;

                // Maximum = daily × DaysSalesinStock + minimum; for example 2 × 30 + 21.8 = 81.8.
                if (!flag16)
                    _invForecastViewModel.LoadForecastingGridData[i].DisplayNewMaxQty = (_invForecastViewModel.LoadForecastingGridData[i].AdjustedDisplayDaily *
                        _invForecastViewModel.LoadForecastingGridData[i].DaysSalesinStock) + _invForecastViewModel.LoadForecastingGridData[i].DisplayNewMinimunLevel;
                else
                    flag16 = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
