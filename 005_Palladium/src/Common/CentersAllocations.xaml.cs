using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Views;
using System;
using System.Windows;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for CentersAllocations.xaml
    /// </summary>
    public partial class CentersAllocations : ViewBase
    {
        /// <summary>
        /// Member field for our View-Model
        /// </summary>
        CentersAllocationsViewModel _centersAllocationsViewModel;
        /// <summary>
        /// Member field for center picker view model object
        /// </summary>
        CenterPickerViewModel centerPickerViewModel;
        /// <summary>
        /// Constructor for Centers Allocations Window
        /// </summary>
        /// <param name="centersAllocationsViewModel"></param>
        public CentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            // The height is capped at the work area of the primary screen so a long allocation
            // grid scrolls instead of running past the taskbar.
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            //set member field with view-model
            _centersAllocationsViewModel = centersAllocationsViewModel;
            //register with event for opening Centers Picker form
            _centersAllocationsViewModel.EventOpenCentersPickerForm += new CentersAllocationsViewModel.DlgtOpenCentersPickerForm(CentersAllocationsViewModel_EventOpenCentersPickerForm);
            //register with event for closing form
            _centersAllocationsViewModel.EventCloseForm += new CentersAllocationsViewModel.DlgtCloseForm(CentersAllocationsViewModel_EventCloseForm);
            //register with event for setting focus on grid cell
            _centersAllocationsViewModel.EventFocussedGridCell += new CentersAllocationsViewModel.DlgtFocusedGridCell(CentersAllocationsViewModel_EventFocussedGridCell);
            //set view-model as data context of form
            this.DataContext = _centersAllocationsViewModel;
        }
        /// <summary>
        /// Event handler for opening Centers Picker form
        /// </summary>
        /// <returns></returns>
        bool CentersAllocationsViewModel_EventOpenCentersPickerForm(bool isUseLastYear, string gLNumber)
        {
            // A new picker view model is built on each open; isUseLastYear and the GL number are
            // passed through, and the second argument is always false here.
            this.centerPickerViewModel = new CenterPickerViewModel(isUseLastYear, false, gLNumber);
            CenterPicker centerPicker = new CenterPicker(this.centerPickerViewModel);
            // Both an OK result and a selected tree node are needed; OK with no node counts as a
            // cancel and nothing is picked.
            if (centerPicker.ShowDialog() == true && this.centerPickerViewModel.SelectedCenterPickerTreeData != null)
            {
                _centersAllocationsViewModel.PickedCenters = this.centerPickerViewModel.CenterName;
                _centersAllocationsViewModel.PickedCenterID = this.centerPickerViewModel.CenterID;
                // The return value tells the view model whether a center was picked, so it can
                // skip the row update on false.
                return true;
            }
            return false;
        }
        /// <summary>
        /// Event for changing value on alocations grid cells
        /// </summary>
        private void AllocationGrid_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if (_centersAllocationsViewModel != null)
            {
                // Field names are matched as strings, so renaming the Amount or Percent column
                // bindings silently stops the recalculation.
                if (e.Column.FieldName == "Amount")
                    _centersAllocationsViewModel.AfterEditAmount();
                else if (e.Column.FieldName == "Percent")
                    _centersAllocationsViewModel.AfterEditPercent();
            }
        }
        /// <summary>
        /// Event handler for close form
        /// </summary>
        void CentersAllocationsViewModel_EventCloseForm()
        {
            Close();
        }
        /// <summary>
        /// Event for set focus on grid cell
        /// </summary>
        /// <param name="row"></param>
        void CentersAllocationsViewModel_EventFocussedGridCell(int row)
        {
            // The view model passes a DevExpress row handle, which becomes the focused grid row.
            AllocationListTable.FocusedRowHandle = row;
        }
        /// <summary>
        /// This Event Fired before closing window
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            //if save data success
            if (_centersAllocationsViewModel.BeforeClose(DialogResult == true))
            {
                //deregister with event for opening Centers Picker form
                _centersAllocationsViewModel.EventOpenCentersPickerForm -= new CentersAllocationsViewModel.DlgtOpenCentersPickerForm(CentersAllocationsViewModel_EventOpenCentersPickerForm);
                //deregister with event for closing form
                _centersAllocationsViewModel.EventCloseForm -= new CentersAllocationsViewModel.DlgtCloseForm(CentersAllocationsViewModel_EventCloseForm);
                //call base function
                base.OnClosing(e);
            }
        }
        /// <summary>
        /// Event handler for center column display text change of grid views
        /// </summary>
        private void AllocationListGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // The type is matched by its simple name, so this applies to every Decimal column.
            if (e.Column.FieldType.Name == "Decimal")
            {
                // Rows with no center description show blank amounts instead of zeros.
                if(e.Row != null)
                    if(string.IsNullOrEmpty(((CenterLineEntity)e.Row).CenterDesc))
                    {
                        e.DisplayText = string.Empty;
                    }
            }
        }
    }
}
