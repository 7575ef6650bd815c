/*
 * Workshop jobs-in-progress screen with five selectable grids for items, customers, owners,
 * technicians and jobs, plus a report view. Grid selection is changed here in answer to events the
 * view model raises, and the view model can also ask this window to close or to open the report
 * viewer. Each select-all handler is a toggle. It returns true when it selected every row and
 * false when it cleared a full selection, so the view model learns the resulting state. The report
 * viewer is created once, kept in a field and reloaded on later requests, while this window hides
 * behind it.
 */
using DevExpress.Data;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Grid;
using GrapeCity.ActiveReports.Document.Section;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;
using System;
using System.Windows;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for WSWorkInProgress.xaml
    /// </summary>
    public partial class WSWorkInProgress : ViewBase
    {
        #region <-- Fields --> 
        /// <summary>
        /// Created in the constructor and set as DataContext, so the bindings and these handlers
        /// share one instance.
        /// </summary>
        WSWorkInProgressViewModel _workinProgressViewModel;
        /// <summary>
        /// Null until the first report request; after that, the same viewer is reloaded instead of
        /// a new one being built.
        /// </summary>
        ActiveReportViewer activeReportViewer;
        #endregion

        #region <-- Constructor -->
        public WSWorkInProgress()
        {
            InitializeComponent();
            _workinProgressViewModel = new WSWorkInProgressViewModel();
            this.DataContext = _workinProgressViewModel;
            // Each select-all event passes the row count the view model holds and expects a bool
            // reply; the unselect events take no argument and return nothing.
            _workinProgressViewModel.EventSelectAllItems += new WSWorkInProgressViewModel.DlgtSelectAllItems(WSWorkInProgressViewModel_EventSelectAllItems);
            _workinProgressViewModel.EventUnSelectAllItems += new WSWorkInProgressViewModel.DlgtUnSelectAllItems(WSWorkInProgressViewModel_EventUnSelectAllItems);

            _workinProgressViewModel.EventSelectAllCustomers += new WSWorkInProgressViewModel.DlgtSelectAllCustomers(WSWorkInProgressViewModel_EventSelectAllCustomers);
            _workinProgressViewModel.EventUnSelectAllCustomers += new WSWorkInProgressViewModel.DlgtUnSelectAllCustomers(WSWorkInProgressViewModel_EventUnSelectAllCustomers);

            _workinProgressViewModel.EventSelectAllOwners += new WSWorkInProgressViewModel.DlgtSelectAllOwners(_workinProgressViewModel_EventSelectAllOwners);
            _workinProgressViewModel.EventUnSelectAllOwners += new WSWorkInProgressViewModel.DlgtUnSelectAllOwners(_workinProgressViewModel_EventUnSelectAllOwners);

            _workinProgressViewModel.EventSelectAllTechnicians += new WSWorkInProgressViewModel.DlgtSelectAllTechnicians(WSWorkInProgressViewModel_EventSelectAllTechnicians);
            _workinProgressViewModel.EventUnSelectAllTechnicians += new WSWorkInProgressViewModel.DlgtUnSelectAllTechnicians(WSWorkInProgressViewModel_EventUnSelectAllTechnicians);

            _workinProgressViewModel.EventSelectAllJobs += new WSWorkInProgressViewModel.DlgtSelectAllJobs(WSWorkInProgressViewModel_EventSelectAllJobs);
            _workinProgressViewModel.EventUnSelectAllJobs += new WSWorkInProgressViewModel.DlgtUnSelectAllJobs(WSWorkInProgressViewModel_EventUnSelectAllJobs);
            _workinProgressViewModel.EventCloseForm += new WSWorkInProgressViewModel.DlgtCloseForm(WSWorkInProgressViewModel_EventCloseForm);
            _workinProgressViewModel.EventOpenActiveReportView += new WSWorkInProgressViewModel.DlgtOpenActiveReportView(WorkinProgressViewModel_EventOpenActiveReportView);
        }
        #endregion

        #region <-- Item Events -->
        /// <summary>
        /// Toggle for the items grid that compares the selected count with the count passed in.
        /// Example: with 5 of 5 rows selected, the grid is cleared and false is returned. With 3 of
        /// 5 selected, the selection is cleared, then every row is selected and true is returned.
        /// The customers, owners, technicians and jobs handlers below follow the same steps on
        /// their own grids.
        /// </summary>
        private bool WSWorkInProgressViewModel_EventSelectAllItems(long itemsCount)
        {
            if (ItemsGrid.SelectedItems != null && ItemsGrid.SelectedItems.Count == itemsCount)
            {
                // Both UnselectAll and a Clear on the SelectedItems collection run, so no rows
                // remain selected either way.
                ItemsGrid.UnselectAll();
                ItemsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                // Any partial selection, including an empty one, lands here and becomes a full
                // selection.
                ItemsGrid.SelectedItems.Clear();
                ItemsGrid.UnselectAll();
                ItemsGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Unconditional clear with no count check and no reply, for when the view model only needs
        /// the grid emptied.
        /// </summary>
        private void WSWorkInProgressViewModel_EventUnSelectAllItems()
        {
            ItemsGrid.UnselectAll();
        }

        #endregion

        #region <-- Customer Events -->
        /// <summary>
        /// Same toggle as for items, applied to the customers grid and the customer count.
        /// </summary>
        private bool WSWorkInProgressViewModel_EventSelectAllCustomers(long customersCount)
        {
            if (CustomersGrid.SelectedItems != null && CustomersGrid.SelectedItems.Count == customersCount)
            {
                CustomersGrid.UnselectAll();
                CustomersGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                CustomersGrid.SelectedItems.Clear();
                CustomersGrid.UnselectAll();
                CustomersGrid.SelectAll();
                return true;
            }
        }

        /// <summary>
        /// Clears the customers grid without checking its count.
        /// </summary>
        private void WSWorkInProgressViewModel_EventUnSelectAllCustomers()
        {
            CustomersGrid.UnselectAll();
        }

        #endregion

        #region <-- Owner Events -->
        /// <summary>
        /// Same toggle as for items, applied to the owners grid and the owner count.
        /// </summary>
        private bool _workinProgressViewModel_EventSelectAllOwners(long ownerCount)
        {
            if (OwnersGrid.SelectedItems != null && OwnersGrid.SelectedItems.Count == ownerCount)
            {
                OwnersGrid.UnselectAll();
                OwnersGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                OwnersGrid.SelectedItems.Clear();
                OwnersGrid.UnselectAll();
                OwnersGrid.SelectAll();
                return true;
            }
        }

        private void _workinProgressViewModel_EventUnSelectAllOwners()
        {
            OwnersGrid.UnselectAll();
        }

        #endregion

        #region <-- Technician Events -->
        /// <summary>
        /// Same toggle as for items, applied to the technicians grid and the technician count.
        /// </summary>
        private bool WSWorkInProgressViewModel_EventSelectAllTechnicians(long techniciansCount)
        {
            if (TechniciansGrid.SelectedItems != null && TechniciansGrid.SelectedItems.Count == techniciansCount)
            {
                TechniciansGrid.UnselectAll();
                TechniciansGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                TechniciansGrid.SelectedItems.Clear();
                TechniciansGrid.UnselectAll();
                TechniciansGrid.SelectAll();
                return true;
            }
        }

        private void WSWorkInProgressViewModel_EventUnSelectAllTechnicians()
        {
            TechniciansGrid.UnselectAll();
        }

        #endregion

        #region <-- Jobs Events -->
        /// <summary>
        /// Same toggle as for items, applied to the jobs grid and the job count.
        /// </summary>
        private bool WSWorkInProgressViewModel_EventSelectAllJobs(long jobsCount)
        {
            if (JobsGrid.SelectedItems != null && JobsGrid.SelectedItems.Count == jobsCount)
            {
                JobsGrid.UnselectAll();
                JobsGrid.SelectedItems.Clear();
                return false;
            }
            else
            {
                JobsGrid.SelectedItems.Clear();
                JobsGrid.UnselectAll();
                JobsGrid.SelectAll();
                return true;
            }
        }

        private void WSWorkInProgressViewModel_EventUnSelectAllJobs()
        {
            JobsGrid.UnselectAll();
        }

        #endregion

        #region <-- Active Report -->
        /// <summary>
        /// Shows the jobs-in-progress report in the summary or detail layout, chosen by
        /// IsSummaryChecked. When it is checked the title is "Jobs In Progress Summary ", and when
        /// it is not the title is "Jobs In Progress Detail ", each with a trailing space from the
        /// literal. A new viewer view model is built on every call, whichever branch follows.
        /// </summary>
        private void WorkinProgressViewModel_EventOpenActiveReportView()
        {
            ActiveReportViewerViewModel activeReportViewerViewModel = new ActiveReportViewerViewModel();
            activeReportViewerViewModel.ActiveReportViewerTitle = "Jobs In Progress" + (_workinProgressViewModel.IsSummaryChecked ? " Summary " : " Detail ");
            // Reuse path: the existing viewer is focused and reloaded with LoadReport, and this
            // window hides. ShowDialog is not called again here.
            if (activeReportViewer != null)
            {
                activeReportViewer.Focus();
                if (_workinProgressViewModel.IsSummaryChecked)
                {
                    // Summary uses ARWorkshopWIP and detail uses ARWorkshopWIPDetailReport. The
                    // viewer view model is given the report object, while the viewer window is
                    // given that report's Document.
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_workinProgressViewModel.ARWorkshopWIP);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_workinProgressViewModel.ARWorkshopWIP.Document, false, activeReportViewerViewModel, _workinProgressViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_workinProgressViewModel.ARWorkshopWIPDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer.LoadReport(_workinProgressViewModel.ARWorkshopWIPDetailReport.Document, false, activeReportViewerViewModel, _workinProgressViewModel);
                }
                // The viewer receives a reference to this window before this window is hidden.
                activeReportViewer.ObjParentForm = this;
                this.Hide();
            }
            else
            {
                // First request: the viewer is constructed with the chosen report's document, and
                // it is stored in the field for later calls.
                if (_workinProgressViewModel.IsSummaryChecked)
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_workinProgressViewModel.ARWorkshopWIP);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_workinProgressViewModel.ARWorkshopWIP.Document, false, activeReportViewerViewModel, _workinProgressViewModel);
                }
                else
                {
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_workinProgressViewModel.ARWorkshopWIPDetailReport);
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewer = new ActiveReportViewer(_workinProgressViewModel.ARWorkshopWIPDetailReport.Document, false, activeReportViewerViewModel, _workinProgressViewModel);
                }
                activeReportViewer.ObjParentForm = this;
                this.Hide();
                // ShowDialog runs after Hide and blocks this call until the viewer closes; this
                // method does not show the hidden window again.
                activeReportViewer.ShowDialog();
            }
        }
        #endregion

        #region <-- Close Form -->
        /// <summary>
        /// Closing here runs the OnClosing override below, which detaches the handlers.
        /// </summary>
        private void WSWorkInProgressViewModel_EventCloseForm()
        {
            this.Close();
        }

        /// <summary>
        /// Detaches the select, unselect and close handlers listed here from the view model before
        /// the base closing logic runs.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _workinProgressViewModel.EventSelectAllItems -= WSWorkInProgressViewModel_EventSelectAllItems;
            _workinProgressViewModel.EventUnSelectAllItems -= WSWorkInProgressViewModel_EventUnSelectAllItems;

            _workinProgressViewModel.EventSelectAllCustomers -= WSWorkInProgressViewModel_EventSelectAllCustomers;
            _workinProgressViewModel.EventUnSelectAllCustomers -= WSWorkInProgressViewModel_EventUnSelectAllCustomers;

            _workinProgressViewModel.EventSelectAllTechnicians -= WSWorkInProgressViewModel_EventSelectAllTechnicians;
            _workinProgressViewModel.EventUnSelectAllTechnicians -= WSWorkInProgressViewModel_EventUnSelectAllTechnicians;

            _workinProgressViewModel.EventSelectAllJobs -= WSWorkInProgressViewModel_EventSelectAllJobs;
            _workinProgressViewModel.EventUnSelectAllJobs -= WSWorkInProgressViewModel_EventUnSelectAllJobs;
            _workinProgressViewModel.EventCloseForm -= WSWorkInProgressViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        #endregion
    }
}
