/*
 * Code-behind for a budget import/export view whose grid has one column per calendar month, driven
 * by a view model it creates itself through four events wired in the constructor. Two of the
 * events let the view model read and re-point the month columns. SetGridColumns binds each month
 * header to a "Period" field numbered by the month's position in the financial year, loaded from
 * the database, and the get handler reports each month's current number back. ResetGridColumns
 * restores the calendar mapping, January to Period1 through December to Period12. The other two
 * events open a progress dialog, then feed it status text until an empty status closes it.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel.ImportExport;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for AcctMultiBudgetImportExport.xaml
    /// </summary>
    public partial class AcctMultiBudgetImportExport : ViewBase
    {
        /// <summary>
        /// Created by the open-progress handler and used by the update handler, so status updates
        /// require the open event to have fired first; the field is null until then.
        /// </summary>
        private ProgressDialog _progressDialog;
        AcctMultiBudgetImportExportViewModel _accountImportExportViewModel;
        public AcctMultiBudgetImportExport()
        {
            InitializeComponent();
            // Unlike the picker views, the view model is constructed here rather than passed in by
            // a caller.
            _accountImportExportViewModel = new AcctMultiBudgetImportExportViewModel();
            this.DataContext = _accountImportExportViewModel;
            _accountImportExportViewModel.EventUpdateProgressStatus += new AcctMultiBudgetImportExportViewModel.DlgtOpenProgressStatusUpdate(AccountImportExportViewModel_EventUpdateProgressStatus);
            _accountImportExportViewModel.EvenOpentProgressStatus += new AcctMultiBudgetImportExportViewModel.DlgtOpenProgressStatus(_accountImportExportViewModel_EvenOpentProgressStatus);
            _accountImportExportViewModel.EvenGetGridColsForBudget += new AcctMultiBudgetImportExportViewModel.DlgtGetGridColsForBudget(_accountImportExportViewModel_EvenGetGridColsForBudget);
            _accountImportExportViewModel.EvenSetGridColsForBudget += new AcctMultiBudgetImportExportViewModel.DlgtSetGridColsForBudget(_accountImportExportViewModel_EvenSetGridColsForBudget);
        }

        /// <summary>
        /// Raised by the view model when the month columns must follow the financial-year order
        /// held in the database.
        /// </summary>
        private void _accountImportExportViewModel_EvenSetGridColsForBudget()
        {
            SetGridColumns();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// Answers the view model's request for the current month-to-period mapping as (header,
        /// period number) pairs, in the order the grid's Columns collection holds them. Columns
        /// whose header is not a month name are skipped, so a grid with no month columns yields an
        /// empty list.
        /// </summary>
        List<Tuple<string, int>> _accountImportExportViewModel_EvenGetGridColsForBudget()
        {
            var list = new List<Tuple<string, int>>();
            foreach (GridColumn gridCol in this.grdAccountBudgetsEntity.Columns)
            {
                if (gridCol != null && gridCol.Header != null)
                {
                    // Matching is on the exact, case-sensitive English month name, so a header
                    // that reads differently in the XAML drops out of both this list and the
                    // remapping below.
                    switch (gridCol.Header.ToString())
                    {
                        case "January":
                            // The period number is whatever follows the last 'd' in FieldName. For
                            // "Period9", LastIndexOf('d') finds the 'd' that ends "Period",
                            // Substring returns "9", and the pair ("March", 9) is added.
                            // Convert.ToInt32 throws if that tail is not numeric.
                            var colIndex = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex));
                            break;
                        case "February":
                            var colIndex1 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex1));
                            break;
                        case "March":
                            var colIndex2 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex2));
                            break;
                        case "April":
                            var colIndex3 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex3));
                            break;
                        case "May":
                            var colIndex4 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex4));
                            break;
                        case "June":
                            var colIndex5 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex5));
                            break;
                        case "July":
                            var colIndex6 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex6));
                            break;
                        case "August":
                            var colIndex7 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex7));
                            break;
                        case "September":
                            var colIndex8 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex8));
                            break;
                        case "October":
                            var colIndex9 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex9));
                            break;
                        case "November":
                            var colIndex10 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex10));
                            break;
                        case "December":
                            var colIndex11 = Convert.ToInt32(gridCol.FieldName.Substring(gridCol.FieldName.ToString().LastIndexOf('d') + 1));
                            list.Add(new Tuple<string, int>(gridCol.Header.ToString(), colIndex11));
                            break;
                    }
                }
            }
            return list;
        }

        /// <summary>
        /// Opens a non-modal progress window, topmost and owned by the host Window, so it stays
        /// above the view. Show returns at once, which lets the view model carry on with its work
        /// and push status updates.
        /// </summary>
        void _accountImportExportViewModel_EvenOpentProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            _progressDialog.Owner = Window;
            _progressDialog.Show();
        }

        /// <summary>
        /// Non-empty text becomes the dialog's new status; null or empty text is the signal to
        /// close the dialog.
        /// </summary>
        void AccountImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
                // Processes pending window messages before control returns to the view model,
                // giving the dialog a chance to show the new status.
                System.Windows.Forms.Application.DoEvents();
            }
            else
            {
                _progressDialog.Close();
            }
        }

        /// <summary>
        /// Re-points each month column at the period number the view model reports for that month
        /// name. For example, if the list holds ("April", 1) and ("March", 12), the April column
        /// binds to Period1 and the March column to Period12. A month absent from the list keeps
        /// its current FieldName.
        /// </summary>
        public void SetGridColumns()
        {
            // Read from the database on every call, so each remapping reflects the currently
            // stored financial year.
            var months = _accountImportExportViewModel.GetMonthsOfFinancialYearFromDatabase();
            foreach (GridColumn gridCol in this.grdAccountBudgetsEntity.Columns)
            {
                if (gridCol != null && gridCol.Header != null)
                {
                    switch (gridCol.Header.ToString())
                    {
                        case "January":
                            // Tuple is a reference type, so Find returns null when no entry
                            // carries this month name; that is the case the null check guards.
                            Tuple<string, int> jan = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (jan != null)
                            {
                                gridCol.FieldName = "Period" + jan.Item2.ToString();
                            }
                            break;
                        case "February":
                            Tuple<string, int> feb = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (feb != null)
                            {
                                gridCol.FieldName = "Period" + feb.Item2.ToString();
                            }
                            break;
                        case "March":
                            Tuple<string, int> mar = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (mar != null)
                            {
                                gridCol.FieldName = "Period" + mar.Item2.ToString();
                            }
                            break;
                        case "April":
                            Tuple<string, int> apr = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (apr != null)
                            {
                                gridCol.FieldName = "Period" + apr.Item2.ToString();
                            }
                            break;
                        case "May":
                            Tuple<string, int> may = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (may != null)
                            {
                                gridCol.FieldName = "Period" + may.Item2.ToString();
                            }
                            break;
                        case "June":
                            Tuple<string, int> jun = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (jun != null)
                            {
                                gridCol.FieldName = "Period" + jun.Item2.ToString();
                            }
                            break;
                        case "July":
                            Tuple<string, int> jul = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (jul != null)
                            {
                                gridCol.FieldName = "Period" + jul.Item2.ToString();
                            }
                            break;
                        case "August":
                            Tuple<string, int> aug = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (aug != null)
                            {
                                gridCol.FieldName = "Period" + aug.Item2.ToString();
                            }
                            break;
                        case "September":
                            Tuple<string, int> sept = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (sept != null)
                            {
                                gridCol.FieldName = "Period" + sept.Item2.ToString();
                            }
                            break;
                        case "October":
                            Tuple<string, int> oct = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (oct != null)
                            {
                                gridCol.FieldName = "Period" + oct.Item2.ToString();
                            }
                            break;
                        case "November":
                            Tuple<string, int> nov = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (nov != null)
                            {
                                gridCol.FieldName = "Period" + nov.Item2.ToString();
                            }
                            break;
                        case "December":
                            Tuple<string, int> dec = months.Find(x => x.Item1 == gridCol.Header.ToString());
                            if (dec != null)
                            {
                                gridCol.FieldName = "Period" + dec.Item2.ToString();
                            }
                            break;
                    }
                }
            }
        }

        /// <summary>
        /// Restores the fixed calendar binding regardless of the financial year. After this, the
        /// get handler reports January as 1 through December as 12.
        /// </summary>
        public void ResetGridColumns()
        {
            foreach (GridColumn gridCol in this.grdAccountBudgetsEntity.Columns)
            {
                if (gridCol != null && gridCol.Header != null)
                {
                    switch (gridCol.Header.ToString())
                    {
                        case "January":
                            gridCol.FieldName = "Period1";
                            break;
                        case "February":
                            gridCol.FieldName = "Period2";
                            break;
                        case "March":
                            gridCol.FieldName = "Period3";
                            break;
                        case "April":
                            gridCol.FieldName = "Period4";
                            break;
                        case "May":
                            gridCol.FieldName = "Period5";
                            break;
                        case "June":
                            gridCol.FieldName = "Period6";
                            break;
                        case "July":
                            gridCol.FieldName = "Period7";
                            break;
                        case "August":
                            gridCol.FieldName = "Period8";
                            break;
                        case "September":
                            gridCol.FieldName = "Period9";
                            break;
                        case "October":
                            gridCol.FieldName = "Period10";
                            break;
                        case "November":
                            gridCol.FieldName = "Period11";
                            break;
                        case "December":
                            gridCol.FieldName = "Period12";
                            break;
                    }
                }
            }
        }
    }
}
