/*
 * Hosts the budgets and targets grid: it creates its own BudgetsTargetsViewModel, makes it the
 * data context and listens for two of its events. One event loads GL or department budget data and
 * opens a modal editor on the same view model. The other exports the current grid to a timestamped
 * .xlsx on the desktop and opens it. Both handlers are removed in OnClosing, so the view model
 * drops its references to this window.
 */
using System;
using System.ComponentModel;
using System.Windows.Input;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.ControlPanel;
using DevExpress.Xpf.Printing;
using System.Diagnostics;
using DevExpress.XtraPrinting;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for BudgetsTargets.xaml
    /// </summary>
    public partial class BudgetsTargets : ViewBase
    {
        BudgetsTargetsViewModel budgetsTargetsViewModel;

        public BudgetsTargets()
        {
            InitializeComponent();
            budgetsTargetsViewModel = new BudgetsTargetsViewModel();
            DataContext = budgetsTargetsViewModel;

            budgetsTargetsViewModel.EventOpenBudgetsGLAndDepartmentForm += BudgetsTargetsViewModel_EventOpenBudgetsGLAndDepartmentForm;
            budgetsTargetsViewModel.EventExportToExcelCurrentGrid += budgetsTargetsViewModel_EventExportToExcelCurrentGrid;
        }

        /// <summary>
        /// The GL flag is set before LoadGLDeptBudgetData(true) so the load uses the chosen kind.
        /// The dialog shares this view model, so its edits show up in this grid. A false dialog
        /// result calls NewEdiBudgetClick(false).
        /// </summary>
        private void BudgetsTargetsViewModel_EventOpenBudgetsGLAndDepartmentForm(bool isGLAccount)
        {
            budgetsTargetsViewModel.IsGLAccount = isGLAccount;
            budgetsTargetsViewModel.LoadGLDeptBudgetData(true);

            var objBudgetsGLAndDepartment = new BudgetsGLAndDepartment(budgetsTargetsViewModel) { Owner = this };

            if (objBudgetsGLAndDepartment.ShowDialog().Value == false)
            {
                budgetsTargetsViewModel.NewEdiBudgetClick(false);
            }
        }

       

        private void budgetsTargetsViewModel_EventExportToExcelCurrentGrid()
        {
            // The total column is hidden while CreateDocument builds the printable document from
            // the table view, then restored at visible index 2.
            colTotal.Visible = false;
            PrintableControlLink link;
            link = new PrintableControlLink(dgBudgets.View as TableView);
            link.PrintingSystem.XlSheetCreated += PrintingSystem_XlSheetCreated;
            link.CreateDocument(false);
            colTotal.VisibleIndex = 2;
            colTotal.Visible = true;

            // ToFileTime gives the current time in 100-nanosecond ticks, so each export gets a new
            // name such as Budget<ticks>.xlsx. Process.Start then opens it with the default .xlsx
            // handler.
            string filePath = string.Format("{0}\\Budget{1}.xlsx", Environment.GetFolderPath(Environment.SpecialFolder.Desktop), DateTime.Now.ToFileTime());
            link.ExportToXlsx(filePath, new XlsxExportOptions { ExportHyperlinks = true, ExportMode = XlsxExportMode.SingleFile, SheetName = Convert.ToString(budgetsTargetsViewModel.IsGLAccount ? "GLBudget" : "DeptBudget") });
            Process.Start(filePath);
        }

        /// <summary>
        /// Names the sheet GLBudget in GL mode and DeptBudget otherwise, the same name passed as
        /// SheetName in the export options.
        /// </summary>
        private void PrintingSystem_XlSheetCreated(object sender, XlSheetCreatedEventArgs e)
        {
            if (budgetsTargetsViewModel.IsGLAccount) e.SheetName = Convert.ToString("GLBudget"); else e.SheetName = Convert.ToString("DeptBudget");
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            budgetsTargetsViewModel.EventOpenBudgetsGLAndDepartmentForm -= BudgetsTargetsViewModel_EventOpenBudgetsGLAndDepartmentForm;
            budgetsTargetsViewModel.EventExportToExcelCurrentGrid -= budgetsTargetsViewModel_EventExportToExcelCurrentGrid;
            base.OnClosing(e);
        }

        /// <summary>
        /// Marks Space as handled so the budget text box never receives it.
        /// </summary>
        private void txtbudget_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
                e.Handled = true;
        }
    }
}
