/*
 * A dialog for a centres allocation menu that hands its close decision to its view model. The view
 * model raises a close event with an accept flag, and the handler stores that flag as the dialog
 * result, which makes WPF start closing the window. OnClosing then asks the view model's
 * BeforeClose whether the close may proceed, and cancels it if not. The window is also capped at
 * the primary screen's maximised height.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CentersAllocMenu.xaml
    /// </summary>
    public partial class CentersAllocMenu : ViewBase
    {
        #region Constructor
        public CentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            InitializeComponent();
            // Limits the window to the height of a maximised window on the primary screen, so tall
            // content cannot push it past the screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _centersAllocMenuViewModel = centersAllocMenuViewModel;
            _centersAllocMenuViewModel.EventCloseForm += new CentersAllocMenuViewModel.DlgtCloseForm(CentersAllocationsViewModel_EventCloseForm);
            this.DataContext = _centersAllocMenuViewModel;
        }
        #endregion

        #region Events
        /// <summary>
        /// There is no Close call here because setting DialogResult on a modal window already
        /// starts closing it, which runs OnClosing.
        /// </summary>
        private void CentersAllocationsViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;

        }
        #endregion Events

        #region private variable
        private CentersAllocMenuViewModel _centersAllocMenuViewModel;
        #endregion private variable

        #region OnClosing
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // DialogResult is a nullable bool, so comparing it with true turns both null and false
            // into false; a close with no result counts as not accepted.
            if (_centersAllocMenuViewModel.BeforeClose(this.DialogResult == true))
            {
                _centersAllocMenuViewModel.EventCloseForm -= new CentersAllocMenuViewModel.DlgtCloseForm(CentersAllocationsViewModel_EventCloseForm);
                base.OnClosing(e);
            }
            else
            {
                // Cancelling keeps the window open and the close handler still attached, so the
                // view model can raise the close event again.
                e.Cancel = true;
            }
        }
        #endregion OnClosing
    }
}
