/*
 * Code-behind for the department multi-budget import/export view. It creates its view model, sets
 * it as the DataContext and answers the view model's events. Month columns in grdDeptBudgetsEntity
 * are matched by their header text. One handler reads the period number out of each month column's
 * FieldName and hands header/number pairs to the view model. SetGridColumns does the reverse,
 * rebinding each month column to "Period" plus the number the view model returns from the
 * database. A progress dialog is opened by one event and then updated or closed by another, so the
 * open event must fire before any status update.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel.ImportExport;
using System;
using System.Collections.Generic;
using System.Windows;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Class for Department Multi Budget Import And Export
    /// </summary>
    public partial class DeptMultiBudgetImportExport : ViewBase
    {
        /// <summary>
        /// Stays null until the view model raises its open-progress event; status updates assume it
        /// has been created.
        /// </summary>
        private ProgressDialog _progressDialog = null;
        private DeptMultiBudgetImportExportViewModel _deptImportExportViewModel = null;

        /// <summary>
        /// Default Constructor
        /// </summary>
        public DeptMultiBudgetImportExport()
        {
            InitializeComponent();
            _deptImportExportViewModel = new DeptMultiBudgetImportExportViewModel();
            DataContext = _deptImportExportViewModel;
            _deptImportExportViewModel.EventUpdateProgressStatus += AccountImportExportViewModel_EventUpdateProgressStatus;
            _deptImportExportViewModel.EvenOpentProgressStatus += _accountImportExportViewModel_EvenOpentProgressStatus;
            _deptImportExportViewModel.EvenGetGridColsForBudget += _accountImportExportViewModel_EvenGetGridColsForBudget;
            _deptImportExportViewModel.EvenSetGridColsForBudget += _accountImportExportViewModel_EvenSetGridColsForBudget;
        }

        /// <summary>
        /// Called by the view model when month columns must be rebound; it delegates to
        /// SetGridColumns.
        /// </summary>
        private void _accountImportExportViewModel_EvenSetGridColsForBudget()
        {
            SetGridColumns();
        }

        /// <summary>
        /// Returns a (header, period number) pair for each column whose header is an English month
        /// name, in the grid's column order. Other columns and columns with a null header are
        /// skipped.
        /// </summary>
        private System.Collections.Generic.List<System.Tuple<string, int>> _accountImportExportViewModel_EvenGetGridColsForBudget()
        {
            List<Tuple<string, int>> lst = new List<Tuple<string, int>>();

            foreach (DevExpress.Xpf.Grid.GridColumn column in grdDeptBudgetsEntity.Columns)
            {
                if (column != null && column.Header != null)
                {
                    string strHeader = column.Header.ToString();

                    switch (strHeader)
                    {
                        case "January":
                        case "February":
                        case "March":
                        case "April":
                        case "May":
                        case "June":
                        case "July":
                        case "August":
                        case "September":
                        case "October":
                        case "November":
                        case "December":
                            // The period number is the text after the last 'd' in FieldName. For
                            // example, "Period7" has its last 'd' at index 5, so Substring(6)
                            // gives "7" and month 7. Text after that 'd' that is not a number
                            // makes Convert.ToInt32 throw.
                            int month = Convert.ToInt32(column.FieldName.Substring(column.FieldName.ToString().LastIndexOf('d') + 1));
                            lst.Add(new Tuple<string, int>(column.Header.ToString(), month));
                            break;
                        default:
                            break;
                    }

                }
            }

            return lst;
        }

        /// <summary>
        /// Each call replaces the reference with a new topmost dialog owned by this view. It is
        /// shown modelessly, so control returns to the view model.
        /// </summary>
        private void _accountImportExportViewModel_EvenOpentProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        /// <summary>
        /// Home bar button: passes this view to CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        /// <summary>
        /// Non-empty text becomes the dialog's status, and null or empty text closes it. The view
        /// model therefore signals the end by sending an empty string.
        /// </summary>
        private void AccountImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
                // Processes pending window messages, such as the repaint for the new status,
                // before control returns to the caller.
                System.Windows.Forms.Application.DoEvents();
            }
            else
                _progressDialog.Close();
        }

        /// <summary>
        /// This will set the grid column properties
        /// </summary>
        public void SetGridColumns()
        {
            // Each pair maps a month name to a period number. For example, ("April", 1) rebinds
            // the April column to "Period1". A month with no pair keeps its current FieldName.
            List<Tuple<string, int>> lstOfMonths = _deptImportExportViewModel.GetMonthsOfFinancialYearFromDatabase();

            foreach (DevExpress.Xpf.Grid.GridColumn column in grdDeptBudgetsEntity.Columns)
            {
                if (column != null && column.Header != null)
                {
                    string strHeader = column.Header.ToString();

                    switch (strHeader)
                    {
                        case "January":
                        case "February":
                        case "March":
                        case "April":
                        case "May":
                        case "June":
                        case "July":
                        case "August":
                        case "September":
                        case "October":
                        case "November":
                        case "December":
                            // Matching is by exact, case-sensitive header text.
                            Tuple<string, int> tpl = lstOfMonths.Find(x => x.Item1 == column.Header.ToString());
                            if (tpl != null)
                            {
                                column.FieldName = "Period" + tpl.Item2;
                            }
                            break;
                        default:
                            break;
                    }
                }
            }
        }
    }
}
