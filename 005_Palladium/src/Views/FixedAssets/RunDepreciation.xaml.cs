/*
 * Hosts the depreciation run screen for a RunDepreciationViewModel supplied by the caller. The
 * view model drives the window through events: it asks the window to block or clear dates on the
 * date picker, to check the chosen date against them, to apply the system's date limits, to show
 * progress text, and to open a report viewer with the result. The handlers are attached before
 * LoadTimeSettings runs, so any of these events raised during loading are handled. OnClosing
 * detaches the handlers again before the base close logic runs.
 */
using NorreLio.Palladium.Common.Settings;
using System;
using System.ComponentModel;
using System.Windows.Controls;
using System.Windows.Forms;

namespace Palladium.Views.FixedAssets
{
    /// <summary>
    /// Interaction logic for RunDepreciation.xaml
    /// </summary>
    public partial class RunDepreciation : ViewBase
    {
        /// <summary>
        /// The progress dialog is created on the first status update and reused for later ones.
        /// </summary>
        Palladium.CustomControls.ProgressDialog _progressDialog;

        Palladium.ViewModels.FixedAssets.RunDepreciationViewModel _runDepreciationViewModel;
        /// <summary>
        /// This holds the report viewer from the first run, so later runs reuse it instead of
        /// building a new one.
        /// </summary>
        private Palladium.Views.ReportViewer.ActiveReportViewer activeReportViewer;

        /// <summary>
        /// Initializes a new instance of the <see cref="RunDepreciation"/> class.
        /// </summary>
        public RunDepreciation(Palladium.ViewModels.FixedAssets.RunDepreciationViewModel runDepreciationViewModel)
        {
            InitializeComponent();

            _runDepreciationViewModel = runDepreciationViewModel;
            this.DataContext = _runDepreciationViewModel;

            _runDepreciationViewModel.EventDisableDates += _runDepreciationViewModel_EventDisableDates;
            _runDepreciationViewModel.EventDepDateValidation += _runDepreciationViewModel_EventDepDateValidation;
            _runDepreciationViewModel.EventClearDisableDates += _runDepreciationViewModel_EventClearDisableDates;
            _runDepreciationViewModel.EventSetMinMaxValueToDate += _runDepreciationViewModel_EventSetMinMaxValueToDate;
            _runDepreciationViewModel.EventOpenActiveReportViewer += _runDepreciationViewModel_EventOpenActiveReportViewer;
            _runDepreciationViewModel.EventOpenUpdateCloseProgressStatus += _runDepreciationViewModel_EventOpenProgressStatus;
            _runDepreciationViewModel.LoadTimeSettings();
        }

        void _runDepreciationViewModel_EventOpenProgressStatus(string status)
        {
            dgCalculationMethod1.Focus();

            // Only the first call creates and shows the dialog. Topmost keeps it above this window
            // while the run proceeds.
            if (_progressDialog == null)
            {
                _progressDialog = new CustomControls.ProgressDialog();
                _progressDialog.Topmost = true;
                _progressDialog.Show();
            }
            // A non-empty status updates the dialog text. A null or empty status closes the
            // dialog.
            if (!string.IsNullOrEmpty(status))
            {
                _progressDialog.SetStaus(status);
            }
            else
            {
                _progressDialog.Close();
            }
            // After each update, focus moves through the run button and the date picker and ends
            // on dgCalculationMethod1.
            RunButton.Focus();
            dtpDepreciateDate.Focus();
            dgCalculationMethod1.Focus();
        }

        void _runDepreciationViewModel_EventOpenActiveReportViewer()
        {
            ViewModels.ReportViewer.ActiveReportViewerViewModel objReportViewerModel = new ViewModels.ReportViewer.ActiveReportViewerViewModel();
            objReportViewerModel.ActiveReportViewerTitle = "Run Depreciation";

            // If a viewer already exists, the new report is loaded into it with LoadReport and
            // this window is hidden, but ShowDialog is not called again.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();
                objReportViewerModel.GrapeCityReportViewer.LoadDocument(_runDepreciationViewModel.arAssetDepreciationOnDateReport);
                objReportViewerModel.IsGrapeCityReportViewerVisible = true;
                activeReportViewer.LoadReport(_runDepreciationViewModel.arAssetDepreciationOnDateReport.Document, false, objReportViewerModel, _runDepreciationViewModel);
                activeReportViewer.ObjParentForm = this;
                this.Hide();
            }
            else
            {
                #region GrapeCity ActiveReports

                objReportViewerModel.GrapeCityReportViewer.LoadDocument(_runDepreciationViewModel.arAssetDepreciationOnDateReport);
                objReportViewerModel.IsGrapeCityReportViewerVisible = true;

                #endregion
                // The first time, the viewer is built with the report document. This window is
                // hidden before ShowDialog, which blocks until the viewer closes.
                activeReportViewer = new ReportViewer.ActiveReportViewer(_runDepreciationViewModel.arAssetDepreciationOnDateReport.Document, false, objReportViewerModel, _runDepreciationViewModel);
                activeReportViewer.ObjParentForm = this;
                this.Hide();
                activeReportViewer.ShowDialog();
            }
        }

        void _runDepreciationViewModel_EventDisableDates()
        {
            foreach (var item in _runDepreciationViewModel.DepreciationDates)
            {
                // Each date in DepreciationDates is added to the picker's disabled list, so a date
                // that appears more than once is added each time.
                dtpDepreciateDate.DisableDates.Add(item);
            }
        }

        bool _runDepreciationViewModel_EventDepDateValidation()
        {
            // If no date is chosen, the check returns false. It returns true only when the chosen
            // date is one of the disabled dates. For example, if the chosen date was added by
            // EventDisableDates, the result is true.
            if (_runDepreciationViewModel.DepreciationDate.HasValue == false)
                return false;

            if (dtpDepreciateDate.DisableDates.Contains(_runDepreciationViewModel.DepreciationDate.Value) == true)
            {
                return true;
            }

            return false;
        }

        bool _runDepreciationViewModel_EventClearDisableDates()
        {
            // The result is true only when the list existed and had entries that were cleared. A
            // null or empty list gives false.
            if (dtpDepreciateDate.DisableDates != null && dtpDepreciateDate.DisableDates.Count > 0)
            {
                dtpDepreciateDate.DisableDates.Clear();
                return true;
            }
            return false;
        }

        bool _runDepreciationViewModel_EventSetMinMaxValueToDate()
        {
            // The picker is limited to the system's earliest and maximum allowed dates. The method
            // always returns true.
            dtpDepreciateDate.MinValue = mSysVariables.dteEarliestAllowed;
            dtpDepreciateDate.MaxValue = mSysVariables.dteMaximumAllowed;
            return true;
        }

        /// <summary>
        /// called when closing.
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // These lines detach the handlers attached in the constructor, so the view model can
            // no longer call this window after it closes.
            _runDepreciationViewModel.EventDisableDates -= _runDepreciationViewModel_EventDisableDates;
            _runDepreciationViewModel.EventDepDateValidation -= _runDepreciationViewModel_EventDepDateValidation;
            _runDepreciationViewModel.EventClearDisableDates -= _runDepreciationViewModel_EventClearDisableDates;
            _runDepreciationViewModel.EventSetMinMaxValueToDate -= _runDepreciationViewModel_EventSetMinMaxValueToDate;
            _runDepreciationViewModel.EventOpenActiveReportViewer -= _runDepreciationViewModel_EventOpenActiveReportViewer;
            base.OnClosing(e);
        }
    }
}
