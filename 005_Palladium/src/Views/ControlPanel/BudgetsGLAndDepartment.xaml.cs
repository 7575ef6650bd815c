/*
 * Shows the budgets GL and department form on a BudgetsTargetsViewModel supplied by the caller,
 * using it as the data context. The view model closes the form by raising
 * EventCloseBudgetsGLAndDepartmentForm, and the form reports success to its opener through
 * DialogResult. The handler is detached again in OnClosing.
 */
using DevExpress.Xpf.Bars;
using Palladium.ViewModels.ControlPanel;
using Palladium.Common.Helpers;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for BudgetsGLAndDepartment.xaml
    /// </summary>
    public partial class BudgetsGLAndDepartment : ViewBase
    {
        /// <summary>
        /// Public, so code holding the window can reach the view model it was opened with.
        /// </summary>
        public BudgetsTargetsViewModel _budgetsTargetsViewModel;
        public BudgetsGLAndDepartment(BudgetsTargetsViewModel budgetsTargetsViewModel)
        {
            InitializeComponent();
            _budgetsTargetsViewModel = budgetsTargetsViewModel;
            this.DataContext = _budgetsTargetsViewModel;
            _budgetsTargetsViewModel.EventCloseBudgetsGLAndDepartmentForm += _budgetsTargetsViewModel_EventCloseBudgetsGLAndDepartmentForm;
            
        }
        #region "Close the window"
        private void _budgetsTargetsViewModel_EventCloseBudgetsGLAndDepartmentForm()
        {
            // Setting DialogResult to true lets a caller that opened the form with ShowDialog see
            // that it ended through the view model rather than by being closed by the user.
            this.DialogResult = true;
            this.Close();
        }
        #endregion

        #region "Home Button Event"
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Leaves the navigation to CommonFunctions.SetToHome, passing this window as its
            // argument.
            CommonFunctions.SetToHome(this);
        }
        #endregion


        #region "Window Closing Event""
        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaches the handler attached in the constructor so the view model no longer holds a
            // reference to this window.
            _budgetsTargetsViewModel.EventCloseBudgetsGLAndDepartmentForm -= _budgetsTargetsViewModel_EventCloseBudgetsGLAndDepartmentForm;
            base.OnClosing(e);
        }
        #endregion

    }
}
