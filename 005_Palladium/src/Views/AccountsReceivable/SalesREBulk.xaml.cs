/*
 * Window for a bulk sales view model passed in by the caller. The view model closes the window
 * through a parameterless event, which is unhooked on closing. A home bar button passes this
 * window to CommonFunctions.SetToHome.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;

namespace Palladium.Views.AccountsReceivable
{
    public partial class SalesREBulk : ViewBase
    {
        #region Variables
        /// <summary>
        /// Public field holding the caller's view model, which also serves as the DataContext.
        /// </summary>
        public SalesREBulkViewModel _salesREBulkViewModel;
        #endregion

        #region Constructor
        public SalesREBulk(SalesREBulkViewModel salesREBulkViewModel)
        {
            InitializeComponent();
            this._salesREBulkViewModel = salesREBulkViewModel;
            this._salesREBulkViewModel.EventCloseForm += new SalesREBulkViewModel.DlgtCloseForm(SalesREBulkViewModel_EventCloseForm);
            this.DataContext = this._salesREBulkViewModel;
        }
        #endregion

        #region Events
        private void SalesREBulkViewModel_EventCloseForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate for the same target and method equals the one added in the
            // constructor, so this removal works; without it, the view model would keep a
            // reference to the closed window.
            this._salesREBulkViewModel.EventCloseForm -= new SalesREBulkViewModel.DlgtCloseForm(SalesREBulkViewModel_EventCloseForm);
            base.OnClosing(e);
        }
        #endregion

        #region Functions
        /// <summary>
        /// Handles the home bar item click by passing this window to CommonFunctions.SetToHome,
        /// which decides what happens to it.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion
    }
}
