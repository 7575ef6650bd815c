/*
 * Hosts the account import and export screen: it creates the view model as DataContext and serves
 * its requests through events, opening and updating a progress dialog and remapping the twelve
 * month columns of grdAccountEntity between period fields. Progress runs as a sequence: the open
 * event creates _progressDialog, each non-empty status text updates it, and an empty or null text
 * closes it, so the open event has to come first. For month columns, SetGridColumns binds each
 * month header to the period number the database gives for that month. The get handler reports the
 * current header-to-period pairs, and ResetGridColumns restores calendar order, January to Period1
 * through December to Period12.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;

using Palladium.CustomControls;
using Palladium.Views;
using System.Windows.Forms;
using DevExpress.Xpf.Grid;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for AccountImportExport.xaml
    /// </summary>
    public partial class AccountImportExport : ViewBase
    {
        /// <summary>
        /// Replaced by each open-progress event and used by later status updates; it stays null
        /// until the first open event arrives.
        /// </summary>
        private ProgressDialog _progressDialog;
        /// <summary>
        /// Bound as DataContext; every event handler below is driven by this instance.
        /// </summary>
        private AccountImportExportViewModel _accountImportExportViewModel;
        public AccountImportExport()
        {
            InitializeComponent();
            _accountImportExportViewModel = new AccountImportExportViewModel();
            DataContext = _accountImportExportViewModel;
            // Handlers are attached right after the view model is created, so every event it
            // raises from then on reaches this view.
            _accountImportExportViewModel.EventUpdateProgressStatus += new AccountImportExportViewModel.DlgtOpenProgressStatusUpdate(AccountImportExportViewModel_EventUpdateProgressStatus);
            _accountImportExportViewModel.EvenOpentProgressStatus += new AccountImportExportViewModel.DlgtOpenProgressStatus(_accountImportExportViewModel_EvenOpentProgressStatus);
            _accountImportExportViewModel.EvenSetGridColsForBudget += new AccountImportExportViewModel.DlgtSetGridColsForBudget(_accountImportExportViewModel_EvenSetGridColsForBudget);
            _accountImportExportViewModel.EvenGetGridColsForBudget += new AccountImportExportViewModel.DlgtGetGridColsForBudget(_accountImportExportViewModel_EvenGetGridColsForBudget);
            _accountImportExportViewModel.EvenResetGridColsForBudget += new AccountImportExportViewModel.DlgtResetGridColsForBudget(_accountImportExportViewModel_EvenResetGridColsForBudget);
        }
        /// <summary>
        /// Lets the view model put the month columns back to the calendar period fields.
        /// </summary>
        void _accountImportExportViewModel_EvenResetGridColsForBudget()
        {
            ResetGridColumns();
        }
        /// <summary>
        /// Returns one pair per month column, in column order, holding the header text and the
        /// period number read from the column's current field name. Columns with other or null
        /// headers are skipped, so the list can hold fewer than twelve entries.
        /// </summary>
        List<Tuple<string, int>> _accountImportExportViewModel_EvenGetGridColsForBudget()
        {
            var Months = new List<Tuple<string, int>>();
            foreach (var item in grdAccountEntity.Columns)
            {
                if (item != null)
                {
                    if (item.Header != null)
                    {
                        switch (item.Header.ToString())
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
                                // Takes the text after the last 'd' in the field name: "Period4"
                                // gives "4", so 4, and "Period12" gives 12. If that text is not a
                                // number, Convert.ToInt32 throws a FormatException.
                                int monthOrder = Convert.ToInt32(item.FieldName.Substring(item.FieldName.ToString().LastIndexOf('d') + 1));
                                Months.Add(new Tuple<string, int>(item.Header.ToString(), monthOrder));
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            return Months;
        }
        void _accountImportExportViewModel_EvenSetGridColsForBudget()
        {
            SetGridColumns();
        }
        /// <summary>
        /// Creates a fresh dialog on every call and overwrites the previous reference, so later
        /// status updates go to the newest dialog.
        /// </summary>
        void _accountImportExportViewModel_EvenOpentProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            // Topmost keeps the dialog above other windows while the work runs.
            _progressDialog.Topmost = true;
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// A non-empty text is shown as the current status; an empty or null text closes the dialog
        /// and ends the progress sequence.
        /// </summary>
        void AccountImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
                // DoEvents processes pending Windows messages, so the dialog can repaint with the
                // new text before control returns to the view model.
                System.Windows.Forms.Application.DoEvents();
            }
            else
            {
                _progressDialog.Close();
            }
        }
        /// <summary>
        /// Rebinds each month column to "Period" plus the number the database list gives for that
        /// month name. For example, if the list pairs "July" with 1, the July column binds to
        /// Period1.
        /// </summary>
        public void SetGridColumns()
        {
            var Months = _accountImportExportViewModel.GetMonthsOfFinancialYearFromDatabase();
            foreach (var item in grdAccountEntity.Columns)
            {
                if (item != null)
                {
                    if (item.Header != null)
                    {
                        switch (item.Header.ToString())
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
                                // Matches on exact, case-sensitive header text; if no entry
                                // matches, the column keeps its current field name.
                                var itemToPick = Months.Find(x => x.Item1 == item.Header.ToString());
                                if (itemToPick != null)
                                {
                                    item.FieldName = "Period" + itemToPick.Item2;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Restores the fixed calendar mapping and undoes any rebinding done by SetGridColumns;
        /// columns whose headers are not month names are left unchanged.
        /// </summary>
        public void ResetGridColumns()
        {
            foreach (var item in grdAccountEntity.Columns)
            {
                if (item != null)
                {
                    if (item.Header != null)
                    {
                        switch (item.Header.ToString())
                        {
                            case "January":
                                item.FieldName = "Period1";
                                break;
                            case "February":
                                item.FieldName = "Period2";
                                break;
                            case "March":
                                item.FieldName = "Period3";
                                break;
                            case "April":
                                item.FieldName = "Period4";
                                break;
                            case "May":
                                item.FieldName = "Period5";
                                break;
                            case "June":
                                item.FieldName = "Period6";
                                break;
                            case "July":
                                item.FieldName = "Period7";
                                break;
                            case "August":
                                item.FieldName = "Period8";
                                break;
                            case "September":
                                item.FieldName = "Period9";
                                break;
                            case "October":
                                item.FieldName = "Period10";
                                break;
                            case "November":
                                item.FieldName = "Period11";
                                break;
                            case "December":
                                item.FieldName = "Period12";
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
        }
    }
}
