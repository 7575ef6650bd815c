/*
 * Budget picker dialog that loads GL department budget data into the supplied view model, passing
 * false to the loader, then binds it. It sets the dialog result to the view model's OK flag and
 * closes when the view model raises its close event.
 */
using System.Windows;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views
{
    public partial class BudgetPicker : ViewBase
    {
        public BudgetsTargetsViewModel _budgetsTargetsViewModel;

        public BudgetPicker(BudgetsTargetsViewModel budgetsTargetsViewModel)
        {
            InitializeComponent();
            _budgetsTargetsViewModel = budgetsTargetsViewModel;
            budgetsTargetsViewModel.LoadGLDeptBudgetData(false);
            DataContext = _budgetsTargetsViewModel;
            budgetsTargetsViewModel.EventCloseBudgetPicker += new BudgetsTargetsViewModel.dlgtCloseBudgetPicker(BudgetsTargetsViewModel_EventCloseBudgetPicker);
        }

        private void BudgetsTargetsViewModel_EventCloseBudgetPicker(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }
    }
}
