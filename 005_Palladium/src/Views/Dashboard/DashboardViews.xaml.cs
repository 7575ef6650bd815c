using Palladium.CustomControls;
using Palladium.Dashboard;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;

namespace Palladium.Views.Dashboard
{
    /// <summary>
    /// Class that handles all the view requests for dashboard
    /// </summary>
    public partial class DashboardViews : ViewBase
    {
        #region Global Varibles
        private string _dashboardName;
        private bool _createNewDashboard,
                     _displaySearchBar;
        private DashboardViewControl controlDashboardView;
        #endregion

        #region Constructors
        /// <summary>
        /// Default constructor for the DashboardViews class.
        /// </summary>
        public DashboardViews(string dashboardName = null, bool createNewDashboard = false, bool displaySearchBar = false)
        {
            // The options are only stored here. The dashboard control is built later, in
            // ContentRendered.
            InitializeComponent();
            try
            {
                this._dashboardName = dashboardName;
                this._createNewDashboard = createNewDashboard;
                this._displaySearchBar = displaySearchBar;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Events
        /// <summary>
        /// Method to change dashboard title when  a dashboard view is added to the DashboardView
        /// </summary>
        /// <param name="dashboardTitle"></param>
        void ControlDashboardView_EventChangeDashboardTitle(string dashboardTitle)
        {
            try
            {
                this.Title = dashboardTitle;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Event to unsubscribe the event to change the dashboard title.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ViewBase_Closing(object sender, CancelEventArgs e)
        {
            try
            {
                // controlDashboardView is assigned only in ContentRendered. If the window closes
                // before that, the field is null and the error dialog reports the exception.
                controlDashboardView.EventChangeDashboardTitle -= ControlDashboardView_EventChangeDashboardTitle;
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Event that is invoked when all the controls are loaded.On ContentRendered event disables the wait form(enabled by default)
        ///  and invokes the method to load the data.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ViewBase_ContentRendered(object sender, EventArgs e)
        {
            try
            {
                // A null name gives the title "Dashboard-". The control can replace it later
                // through EventChangeDashboardTitle.
                this.Title = "Dashboard-" + _dashboardName;
                controlDashboardView = new DashboardViewControl(_dashboardName, _createNewDashboard, _displaySearchBar);
                // Subscribed before Loaddata so that title changes raised during loading reach
                // this window.
                controlDashboardView.EventChangeDashboardTitle += new DashboardViewControl.dlgtChangeDashboardTilte(ControlDashboardView_EventChangeDashboardTitle);
                grdMain.Children.Add(controlDashboardView);
                //keeps the wait form open, so disabling it manually
                controlDashboardView.dashViewerControl.EnableWaitForm = false;
                //Force process all windows message on the form
                System.Windows.Forms.Application.DoEvents();
                // Loading starts only after the control is in the visual tree and pending messages
                // have been processed.
                controlDashboardView.Loaddata();
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
