/*
 * Runs the priority-list screen. It creates its own CRMPriorityListsViewModel as the data context
 * and opens a modal add/edit dialog each time that view model raises eventOpenAddForm, handing the
 * dialog the same view model so both windows work on one shared state. On closing it starts
 * LoadSQLDataAsync on the activity view model it was given, then detaches its handler.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using Palladium.Entities;
using System.Windows.Controls.Primitives;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Docking.Base;
using System.Diagnostics;
using System.Windows.Threading;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Grid.LookUp;
using Palladium.CustomControls;
using DevExpress.Xpf.Printing;


namespace Palladium.Views.CRM
{
    /// <summary>
    /// Interaction logic for CRMPriorityLists.xaml
    /// </summary>
    public partial class CRMPriorityLists : ViewBase
    {
        /// <summary>
        /// Created in the constructor and shared with every add/edit dialog this window opens.
        /// </summary>
        CRMPriorityListsViewModel _cRMPriorityListsViewModel;
        /// <summary>
        /// Supplied by the caller and not bound to this window; it is only used in OnClosing.
        /// </summary>
        CRMActivityViewModel _cRMActivityViewModel;
        #region Constructor

        /// <summary>
        /// Class constructor
        /// <param name="cRMActivityViewModel">Activity view model that is reloaded when the window closes</param>
        /// </summary>
        public CRMPriorityLists(CRMActivityViewModel cRMActivityViewModel)
        {
            InitializeComponent();

            _cRMActivityViewModel = cRMActivityViewModel;
            _cRMPriorityListsViewModel = new CRMPriorityListsViewModel();
            this.DataContext = _cRMPriorityListsViewModel;
            _cRMPriorityListsViewModel.eventOpenAddForm += _cRMPriorityListsViewModel_eventOpenAddForm;
        }

        #endregion

        #region Exit
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        #endregion

        /// <summary>
        /// Owner keeps the dialog above this window, and ShowDialog blocks until the dialog closes.
        /// The isEdit flag goes straight to the dialog, which uses it to pick the OK command.
        /// </summary>
        private void _cRMPriorityListsViewModel_eventOpenAddForm(bool isEdit)
        {
            CRMPriorityListsAddEdit cRMPriorityListsAddEdit = new CRMPriorityListsAddEdit(_cRMPriorityListsViewModel, isEdit);
            cRMPriorityListsAddEdit.Owner = this;
            cRMPriorityListsAddEdit.ShowDialog();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The reload is started before the handler is detached and before the base closing
            // logic runs.
            _cRMActivityViewModel.LoadSQLDataAsync();
            _cRMPriorityListsViewModel.eventOpenAddForm -= _cRMPriorityListsViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }

      
    }
}
