/*
 * Modal add/edit form for a priority list entry that binds to the view model passed in from
 * CRMPriorityLists. The isEdit flag only decides which command the OK button runs: update for an
 * existing entry, save for a new one. The form closes itself when the view model raises
 * eventCloseAddForm.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Docking.Base;
using DevExpress.Xpf.Grid;
using Palladium.CustomControls;
using Palladium.ViewModels.CRM;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Threading;



namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMPriorityListsAddEdit.xaml
    /// </summary>
    public partial class CRMPriorityListsAddEdit : ViewBase
    {
        private CRMPriorityListsViewModel _cRMPriorityListsViewModel;

        public CRMPriorityListsAddEdit(CRMPriorityListsViewModel cRMPriorityListsViewModel, bool isEdit)
        {
            InitializeComponent();

            _cRMPriorityListsViewModel = cRMPriorityListsViewModel;
            DataContext = _cRMPriorityListsViewModel;
            if (isEdit)
            {
                btnOk.Command = _cRMPriorityListsViewModel.UpdateActivityProrityCommand;
            }
            else
            {
                btnOk.Command = _cRMPriorityListsViewModel.SaveActivityProrityListCommand;
            }
            _cRMPriorityListsViewModel.eventCloseAddForm += _cRMPriorityListsViewModel_eventCloseAddForm;
            Loaded += new RoutedEventHandler(WindowLoaded);
        }
        #region Events
        /// <summary>
        /// The handler detaches itself before closing because the view model outlives this form and
        /// is handed to each later add/edit form. If it stayed attached, a later close event would
        /// also reach this already closed window.
        /// </summary>
        private void _cRMPriorityListsViewModel_eventCloseAddForm()
        {
            _cRMPriorityListsViewModel.eventCloseAddForm -= _cRMPriorityListsViewModel_eventCloseAddForm;
            this.Close();
        }
        #endregion
    }
}
