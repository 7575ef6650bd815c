/*
 * Hosts a DevExpress dashboard viewer inside a WPF view and drives it from a
 * DashboardViewViewModel whose events this control handles. Each load takes the same path: a
 * dashboard XML definition is read into the working Dashboard in _dashboard, parameters with
 * recognised name prefixes are filled with a date range, session values, fixed numbers and the
 * view model's filter selections, and the HSTD ones among them are hidden. The result is then
 * saved to a MemoryStream and loaded into dashViewerControl. The view model, its event
 * subscriptions and the first working dashboard are created only by Loaddata, so every handler
 * that touches them depends on Loaddata having run, and ViewBase_Closing detaches them again.
 * Viewer events supply the database connection at run time, style grids, charts and the palette,
 * add a popup entry that narrows the parameters form to one query, and open exported files
 * directly.
 */
using DevExpress.Dashboard.Designer;
using DevExpress.DashboardCommon;
using DevExpress.DashboardWin;
using DevExpress.XtraBars;
using DevExpress.XtraCharts;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.Dashboard;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Media;
using System.IO;
using System.Xml;
using DevExpress.XtraGrid.Views.Grid;
using System.Data.SqlClient;
using NorreLio.Palladium.Common.Settings;

using System.Drawing;
using Palladium.Common.Shared;
using System.Threading.Tasks;
using System.Windows.Threading;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.Utils;
using DevExpress.Printing;

namespace Palladium.Dashboard
{
    /// <summary>
    /// Interaction logic for DashboardViewControl.xaml
    /// </summary>
    public partial class DashboardViewControl : Views.ControlViewBase
    {

        #region Membervariables
        /// <summary>
        /// Working copy of the dashboard whose parameters are filled before it is serialized into
        /// the viewer. The viewer loads its own Dashboard from the saved stream, so editing
        /// _dashboard afterwards changes nothing on screen until it is saved and loaded again.
        /// LoadDashboardStream replaces the instance, and the stream handler reuses whatever it
        /// currently holds.
        /// </summary>
        DevExpress.DashboardCommon.Dashboard _dashboard;


        /// <summary>
        /// Created only in Loaddata and null until then, so handlers that dereference it before
        /// that throw into their catch blocks; ViewBase_Closing checks it for null before
        /// unsubscribing.
        /// </summary>
        DashboardViewViewModel _dashboardViewViewModel;
        /// <summary>
        /// WinForms timer, so Tick is raised through the message loop of the thread that owns it
        /// and ReloadData can touch the viewer directly. Only the stream handler configures and
        /// starts it.
        /// </summary>
        private System.Windows.Forms.Timer timerRefresh = new System.Windows.Forms.Timer();
        /// <summary>
        /// Passed to the view model constructor in Loaddata and used for the tab title in the
        /// Loaded handler.
        /// </summary>
        private string _dashboardName;
        /// <summary>
        /// When true, Loaddata opens the designer for a new dashboard right after starting the
        /// first load.
        /// </summary>
        private bool _createNewDashboard;
        /// <summary>
        /// Controls the search bar's visibility and whether the Loaded handler calls Loaddata
        /// itself.
        /// </summary>
        private bool _displaySearchBar;
        #endregion

        #region Constructor

        /// <summary>
        /// Only stores the options and hooks the timer; the view model and dashboard are created
        /// later, in Loaddata. InitializeComponent runs before the try, so a failure there
        /// propagates to the caller instead of showing the error dialog.
        /// </summary>
        public DashboardViewControl(string dashboardName=null, bool createNewDashboard=false,bool displaySearchbar=false)
        {
            this.InitializeComponent();
            try
            {
                this._dashboardName = dashboardName;
                this._createNewDashboard = createNewDashboard;
                this._displaySearchBar = displaySearchbar;
                // The Loaded handler applies the same visibility rule again.
                this.ribbonSearchbar.Visibility = this._displaySearchBar ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
                // Hooked once per control and removed in ViewBase_Closing; the timer stays stopped
                // until the stream handler enables it.
                this.timerRefresh.Tick += this.TimerRefresh_Tick;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
        }
        #endregion



        #region Methods

        /// <summary>
        /// Loads the definition held in the view model's CurrentDashboardStream, fills parameters
        /// using the view model's date range and selections, and hands a freshly serialized copy to
        /// the viewer. Being async void, it returns to Loaddata at its first await, so Loaddata's
        /// later steps run before the viewer receives the stream; exceptions raised after the await
        /// are still caught and shown here.
        /// </summary>
        private async void LoadDashboard()
        {
            try
            {
                // Cleared in finally on every path, including the error path.
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;

                // If the view model has not set this stream, it is null, Flush throws, and the
                // catch shows the error.
                Stream steamTemp = _dashboardViewViewModel.CurrentDashboardStream;
                steamTemp.Flush();
                // The stream may have been left at its end after being written, and LoadFromXml
                // reads from the current position, so it is rewound first.
                steamTemp.Position = 0; // Set stream ready to read.
                // Loads into the instance Loaddata created, replacing that instance's content.
                _dashboard.LoadFromXml(steamTemp);
                // Every parameter is first made visible, then the checks below override specific
                // names. They are separate ifs, not else-ifs, so a name matching several prefixes
                // ends with the value of the last match. Matching is case-sensitive, so a
                // parameter named HSTDCUSERNAME does not match the HSTDCustomerName check.
                for (int i = 0; i < _dashboard.Parameters.Count; i++)
                {
                    //Assigning the failing parameters and default parameter value in the dashboard runtime
                    _dashboard.Parameters[i].Visible = true;

                    // Dates here come from the view model's DateFilterFromDate and
                    // DateFilterToDate, whereas LoadDashboardStream and the stream handler read
                    // the ribbon date editors. HSTD names never reach these two checks because
                    // they do not start with STD.
                    if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("StartDate"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.DateFilterFromDate;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("EndDate"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.DateFilterToDate;
                    }

                    // From here on, each matched parameter gets a fixed or session value and is
                    // hidden from the parameters form.
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDBIToolMode"))
                    {
                        _dashboard.Parameters[i].Value = false;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCUSERNAME"))
                    {
                        _dashboard.Parameters[i].Value = DashboardViewViewModel.CurrentUserName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    // These numeric values are written into the parameter as literals and are not
                    // read from settings or the view model.
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCostOfGoodsSold"))
                    {
                        _dashboard.Parameters[i].Value = 35;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDIncomeTaxExpense"))
                    {
                        _dashboard.Parameters[i].Value = 43;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDInterestExpense"))
                    {
                        _dashboard.Parameters[i].Value = 42;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDPayment"))
                    {
                        _dashboard.Parameters[i].Value = 1;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDReceipt"))
                    {
                        _dashboard.Parameters[i].Value = 0;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDUserIsAdmin"))
                    {
                        _dashboard.Parameters[i].Value = DashboardViewViewModel.IsAdmin;
                        _dashboard.Parameters[i].Visible = false;
                    }

                    //Hiding Main Filters
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerCategory"))
                    {
                        // The selected filter objects are dereferenced directly. If one of them is
                        // null, the loop throws, parameters after it keep their earlier values,
                        // and the catch shows the error.
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomerCategory.CustCategory;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerName"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomer.CustomerName;
                        _dashboard.Parameters[i].Visible = false;
                    }

                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDSalesPersons"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedSalesPerson.SalesName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorCategory"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendorCategory.VendorCategory;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorName"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendor.VendorName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                }
                // Parameter values reach the viewer only through this serialization, because the
                // viewer loads from XML rather than sharing the _dashboard object.
                Stream stream = new System.IO.MemoryStream();
                _dashboard.SaveToXml(stream);
                stream.Flush();
                stream.Position = 0; // Set stream ready to read.
                // Yields to the dispatcher for 100 ms before the viewer load, and the caller
                // continues running during that time.
                await Task.Delay(100);
                dashViewerControl.LoadDashboard(stream);

                // Set after LoadDashboard because it applies to the Dashboard the viewer has just
                // loaded from the stream.
                dashViewerControl.Dashboard.CurrencyCultureName = GetCultureInfosByCurrencySymbol(SystemVariables.PL_HomeCurrencyCode);

                return;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
            finally
            {
                // Runs only once the awaited part has finished or failed, not when Loaddata
                // regains control at the await.
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
                this.LoadParam();
            }
        }
        public  void LoadParam()
        {
        }





        /// <summary>
        /// Event to fill Dashboard in Designer View
        /// </summary>
        /// <param name="dashboardStream"></param>
        private void _dashboardViewViewModel_EventLoadDashbhoardDesignerXML(DashboardViewEntity dashboardStream)
        {
            // Snapshots the viewer's current Dashboard, including any parameter values it holds at
            // run time, into a new stream and opens the designer on it modally; the view model's
            // stored definition is not used here.
            try
            {
                System.IO.Stream steamTemp = new System.IO.MemoryStream();
                dashViewerControl.Dashboard.SaveToXml(steamTemp);
                steamTemp.Flush();
                steamTemp.Position = 0; // Set stream ready to read.
                // A null entity means no designer is opened.
                if (dashboardStream != null)
                {
                    DashboardEdit dashboardEdit;
                    // The two constructions differ only in the third argument, which follows
                    // IsCustomCube; the view name is passed as the last argument in both.
                    if (!dashboardStream.IsCustomCube)
                    {
                        dashboardEdit = new DashboardEdit(steamTemp, false, false, true, _dashboardViewViewModel, dashboardStream.ViewName);
                    }
                    else
                    {
                        dashboardEdit = new DashboardEdit(steamTemp, false, true, true, _dashboardViewViewModel, dashboardStream.ViewName);
                    }

                    // Blocks until the designer closes; nothing in this handler reloads the viewer
                    // afterwards.
                    dashboardEdit.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }
        /// <summary> 
        /// Put the XML stream to Dashboard
        /// </summary>
        /// <param name="dashViewEntity"></param>
        private void LoadDashboardStream(DashboardViewEntity dashViewEntity)
        {
            // Builds a new working dashboard from the entity's XML text and keeps that XML in the
            // view model as CurrentDashboardStream, which LoadDashboard reads later. It then fills
            // the parameters, loads the viewer and asks the view model for data. The title is
            // reset first, so an empty definition leaves the tab titled just Dashboard and the
            // viewer unchanged.
            try
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;
                ChangeDashboardTitle("Dashboard");
                DashboardViewEntity selectedView = dashViewEntity;
                
                // An empty or whitespace definition returns here, and finally still clears the
                // splash flag.
                if (selectedView.ViewDefinition == null || string.IsNullOrWhiteSpace(selectedView.ViewDefinition))
                {
                    return;
                }
                else
                {
                    // Replacing the working copy means later runs of the stream handler fill
                    // parameters on this view's definition.
                    _dashboard = new DevExpress.DashboardCommon.Dashboard();
                    
                    XmlDocument dashboardViewDocument = new XmlDocument();
                    ChangeDashboardTitle("Dashboard-" + selectedView.ViewName);
                    // Malformed XML throws here, after _dashboard has already been replaced by an
                    // empty instance but before the view model's stream is replaced.
                    dashboardViewDocument.LoadXml(selectedView.ViewDefinition);

                    _dashboardViewViewModel.CurrentDashboardStream = new System.IO.MemoryStream();
                    // After Save the stream position is at the end, which is why it is rewound
                    // before LoadFromXml.
                    dashboardViewDocument.Save(_dashboardViewViewModel.CurrentDashboardStream);
                    
                    
                    _dashboardViewViewModel.CurrentDashboardStream.Flush();
                    _dashboardViewViewModel.CurrentDashboardStream.Position = 0; // Set stream ready to read.
                    _dashboard.LoadFromXml(_dashboardViewViewModel.CurrentDashboardStream);
                    // Same fill rules as in LoadDashboard, except that the two date parameters
                    // take the ribbon editors' EditValue as-is.
                    for (int i = 0; i < _dashboard.Parameters.Count; i++)
                    {
                        //Assigning the failing parameters and default parameter value in the dashboard runtime
                        _dashboard.Parameters[i].Visible = true;

                        if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("StartDate"))
                        {
                            _dashboard.Parameters[i].Value = this.editItemFromDate.EditValue;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("EndDate"))
                        {
                            _dashboard.Parameters[i].Value = this.editItemToDate.EditValue;
                        }

                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDBIToolMode"))
                        {
                            _dashboard.Parameters[i].Value = false;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDCUSERNAME"))
                        {
                            _dashboard.Parameters[i].Value = DashboardViewViewModel.CurrentUserName;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDCostOfGoodsSold"))
                        {
                            _dashboard.Parameters[i].Value = 35;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDIncomeTaxExpense"))
                        {
                            _dashboard.Parameters[i].Value = 43;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDInterestExpense"))
                        {
                            _dashboard.Parameters[i].Value = 42;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDPayment"))
                        {
                            _dashboard.Parameters[i].Value = 1;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDReceipt"))
                        {
                            _dashboard.Parameters[i].Value = 0;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDUserIsAdmin"))
                        {
                            _dashboard.Parameters[i].Value = DashboardViewViewModel.IsAdmin;
                            _dashboard.Parameters[i].Visible = false;
                        }

                        //Filters
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerCategory"))
                        {
                            _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomerCategory.CustCategory;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerName"))
                        {
                            _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomer.CustomerName;
                            _dashboard.Parameters[i].Visible = false;
                        }

                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDSalesPersons"))
                        {
                            _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedSalesPerson.SalesName;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorCategory"))
                        {
                            _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendorCategory.VendorCategory;
                            _dashboard.Parameters[i].Visible = false;
                        }
                        if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorName"))
                        {
                            _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendor.VendorName;
                            _dashboard.Parameters[i].Visible = false;
                        }
                    }
                    // Same serialize-and-load hand-off as in LoadDashboard, but without the delay.
                    System.IO.Stream stream = new System.IO.MemoryStream();
                    _dashboard.SaveToXml(stream);
                    stream.Flush();
                    stream.Position = 0; // Set stream ready to read.
                    dashViewerControl.LoadDashboard(stream);

                    dashViewerControl.Dashboard.CurrencyCultureName = GetCultureInfosByCurrencySymbol(SystemVariables.PL_HomeCurrencyCode);



                    // Called only after the viewer has the new dashboard; an exception from it is
                    // shown by the catch below.
                    _dashboardViewViewModel.GetData();
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
            finally
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
                this.LoadParam();
            }
        }

        /// <summary>
        /// Maps an ISO currency code to a culture name that the viewer uses to format currency. It
        /// returns the first specific culture, in the order GetCultures yields them, whose region
        /// uses that code. For a code shared by several regions, the result is whichever culture
        /// comes first, not a particular home region.
        /// </summary>
        private static string GetCultureInfosByCurrencySymbol(string currencySymbol)
        {
            // A null code throws before the try and reaches the caller's catch; the failures
            // inside the try are turned into a fallback instead.
            if (currencySymbol == null)
            {
                throw new ArgumentNullException("currencySymbol");
            }
            try
            {
                // When no culture matches, FirstOrDefault returns null and reading Name throws
                // NullReferenceException, which moves control to the fallback below.
                var culture = CultureInfo.GetCultures(CultureTypes.SpecificCultures).Where(x => new RegionInfo(x.Name).ISOCurrencySymbol == currencySymbol).FirstOrDefault().Name;
                return culture;
            }
            catch
            {
                try
                {
                    // The fallback treats the first two letters of the code as a region: a code
                    // beginning with GB gives en-GB. A code shorter than two characters, or a
                    // prefix that RegionInfo rejects, throws and leads to en-US.
                    RegionInfo r = new RegionInfo(currencySymbol.Substring(0, 2));
                    if (r != null)
                        return "en-" + currencySymbol.Substring(0, 2);
                    else
                    {
                        throw new Exception("CultureInfo Not Found");
                    }
                }
                catch (Exception ex)
                {
                    // Last resort when neither lookup succeeds.
                    return "en-US";
                }
            }
        }
        /// <summary>
        /// change the tab Name in Dashboard Control
        /// </summary>
        /// <param name="dashboardTitle"></param>
        public void ChangeDashboardTitle(string dashboardTitle)
        {
            // With no subscriber, the null-conditional invoke does nothing; an exception thrown by
            // a subscriber is shown here rather than passed to the caller.
            try
            {
                EventChangeDashboardTitle?.Invoke(dashboardTitle);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
        }
        #endregion


        #region Eventhandlers

        /// <summary>
        /// The argument is the full tab text, for example Dashboard- followed by the view name.
        /// </summary>
        public delegate void dlgtChangeDashboardTilte(string dashboardTitle);
        public event dlgtChangeDashboardTilte EventChangeDashboardTitle;

        /// <summary>
        /// timer event used to refesh the dashboard in specified Time
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void TimerRefresh_Tick(object sender, EventArgs e)
        {
            // Re-runs the viewer's data queries with the parameter values the viewer already
            // holds; values in _dashboard are not applied again.
            try
            {
                dashViewerControl.ReloadData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
        }

        /// <summary>
        /// Event used to detect the Dashboard view change, used to plot the associted dashboard
        /// </summary>
        /// <param name="dashboardName"></param>
        private void _dashboardViewViewModel_EventLoadDashBoardView(string dashboardName)
        {
            // Looks the name up in both view lists and selects the match in the corresponding
            // ribbon list editor. The dashboard is loaded by whatever reacts to that editor's
            // EditValue, not by this handler.
            try
            {
                // Union keeps standard views ahead of custom ones and drops entries that compare
                // equal, so the first exact, case-sensitive name match wins with standard views
                // taking precedence.
                DashboardViewEntity dash = _dashboardViewViewModel
                    .StandardViewList
                    .Union(_dashboardViewViewModel.CustomViewList)
                    .Where(x => x.ViewName == dashboardName)
                    .FirstOrDefault();
                // An unknown name changes nothing.
                if (dash!=null)
                {
                    if(dash.IsCustomCube)
                    {
                        editItemCustomViewList.EditValue = dash;
                    }
                    else
                    {
                        editItemStandardViewList.EditValue = dash;
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }

        }


        /// <summary>
        /// Event Used to regresh the Dashboard
        /// </summary>
        /// <param name="dashboardEntity"></param>
        private void _dashboardViewViewModel_EventRefreshDashboard(Entities.DashboardViewEntity dashboardEntity)
        {
            // Hides both filter panels, shows the one that belongs to either of the two view names
            // it recognises, then loads the view through LoadDashboardStream. Names are compared
            // exactly, so any other spelling takes the default branch and leaves both panels
            // hidden.
            try
            {
                // LoadDashboardStream sets and clears the same flag itself, so the splash is
                // already off when that call returns; this finally clears it once more.
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;
                this._dashboardViewViewModel.IsFilterPanelVisible = false;
                this._dashboardViewViewModel.IsAPFilterPanelVisible = false;
                // A null entity throws here, before any filter details are loaded.
                switch (dashboardEntity.ViewName)
                {
                    case "Account Receivable":
                        // Filter details are loaded before LoadDashboardStream, which reads the
                        // view model's selected customer, vendor and sales person values while
                        // filling parameters.
                        _dashboardViewViewModel.LoadARFilterdetails();
                        _dashboardViewViewModel.IsFilterPanelVisible = true;
                        break;
                    case "Account Payable":
                        _dashboardViewViewModel.LoadAPFilterdetails();
                        _dashboardViewViewModel.IsAPFilterPanelVisible = true;
                        break;
                    default:
                        _dashboardViewViewModel.IsFilterPanelVisible = false;
                        _dashboardViewViewModel.IsAPFilterPanelVisible = false;
                        break;
                }

                LoadDashboardStream(dashboardEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
            finally
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// Event used to change the Timer Interval based on the Refesh Interval changed
        /// </summary>
        /// <param name="dashboardStream"></param>
        private void _dashboardViewViewModel_EventLoadDashbhoardStream(System.IO.Stream dashboardStream)
        {
            // Applies the auto-refresh settings, then refills the parameters of the existing
            // working dashboard from the ribbon editors and the view model, and reloads the
            // viewer. The definition is not re-read: whatever _dashboard last held, from
            // LoadDashboard or LoadDashboardStream, is reused.
            try
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;
                // Auto-refresh off, or an interval of zero or less, stops the timer; a null editor
                // value converts to false or 0 and so also stops it. A non-numeric value throws,
                // and the catch then skips the parameter refill as well.
                if (!Convert.ToBoolean(editItemAutoRefresh.EditValue) || Convert.ToInt32(editItemRefreshInterval.EditValue) <= 0)
                {
                    timerRefresh.Enabled = false;
                    timerRefresh.Stop();
                }
                if (Convert.ToBoolean(editItemAutoRefresh.EditValue) && Convert.ToInt32(editItemRefreshInterval.EditValue) > 0)
                {
                    timerRefresh.Enabled = true;
                    // The interval is entered in minutes, so 5 becomes 5 * 60 * 1000 = 300000 ms.
                    timerRefresh.Interval = Convert.ToInt32(editItemRefreshInterval.EditValue) * 60 * 1000;
                    timerRefresh.Start();
                }


                // Same fill rules as in LoadDashboardStream; parameters that no check matches keep
                // the value already in _dashboard but are made visible again.
                for (int i = 0; i < _dashboard.Parameters.Count; i++)
                {
                    //Assigning the failing parameters and default parameter value in the dashboard runtime
                    _dashboard.Parameters[i].Visible = true;

                    if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("StartDate"))
                    {
                        _dashboard.Parameters[i].Value = this.editItemFromDate.EditValue;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("STD") && _dashboard.Parameters[i].Name.EndsWith("EndDate"))
                    {
                        _dashboard.Parameters[i].Value = this.editItemToDate.EditValue;
                    }

                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDBIToolMode"))
                    {
                        _dashboard.Parameters[i].Value = false;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCUSERNAME"))
                    {
                        _dashboard.Parameters[i].Value = DashboardViewViewModel.CurrentUserName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCostOfGoodsSold"))
                    {
                        _dashboard.Parameters[i].Value = 35;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDIncomeTaxExpense"))
                    {
                        _dashboard.Parameters[i].Value = 43;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDInterestExpense"))
                    {
                        _dashboard.Parameters[i].Value = 42;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDPayment"))
                    {
                        _dashboard.Parameters[i].Value = 1;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDReceipt"))
                    {
                        _dashboard.Parameters[i].Value = 0;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDUserIsAdmin"))
                    {
                        _dashboard.Parameters[i].Value = DashboardViewViewModel.IsAdmin;
                        _dashboard.Parameters[i].Visible = false;
                    }

                    //Filters
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerCategory"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomerCategory.CustCategory;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDCustomerName"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedCustomer.CustomerName;
                        _dashboard.Parameters[i].Visible = false;
                    }

                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDSalesPersons"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedSalesPerson.SalesName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorCategory"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendorCategory.VendorCategory;
                        _dashboard.Parameters[i].Visible = false;
                    }
                    if (_dashboard.Parameters[i].Name.StartsWith("HSTDVendorName"))
                    {
                        _dashboard.Parameters[i].Value = _dashboardViewViewModel.SelectedVendor.VendorName;
                        _dashboard.Parameters[i].Visible = false;
                    }
                }
                // Loading a new stream gives the viewer a new Dashboard, so the currency culture
                // is set again afterwards.
                Stream stream = new System.IO.MemoryStream();
                _dashboard.SaveToXml(stream);
                stream.Flush();
                stream.Position = 0; // Set stream ready to read.
                dashViewerControl.LoadDashboard(stream);

                dashViewerControl.Dashboard.CurrencyCultureName = GetCultureInfosByCurrencySymbol(SystemVariables.PL_HomeCurrencyCode);

                return;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
            finally
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// Event toLoad the Store procedure parameter according to the Store procdured selected
        /// </summary>
        /// <param name="spName"></param>
        private void _dashboardViewViewModel_EventLoadCurrentSPParam(string spName)
        {
            // Limits the parameters form to the parameters used by the query named spName. All
            // parameters are hidden, then each dashboard parameter referenced by that query is
            // shown unless its name starts with HSTD, and the form is opened. This works on the
            // viewer's Dashboard, not on _dashboard.
            try
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;
                foreach (DevExpress.DashboardCommon.DashboardParameter datasourceParameter in dashViewerControl.Dashboard.Parameters)
                {
                    dashViewerControl.Dashboard.Parameters[datasourceParameter.Name].Visible = false;
                }
                // The loop variable is typed DashboardSqlDataSource, so each data source is cast
                // as it is enumerated; a data source of another type throws InvalidCastException
                // and the form is not opened.
                foreach (DevExpress.DashboardCommon.DashboardSqlDataSource data in dashViewerControl.Dashboard.DataSources)
                {
                    DevExpress.DashboardCommon.DashboardSqlDataSource ff = data as DevExpress.DashboardCommon.DashboardSqlDataSource;
                    foreach (DevExpress.DataAccess.Sql.SqlQuery qy in ff.Queries)
                    {
                        if (qy.Name == spName)
                        {
                            foreach (DevExpress.DataAccess.Sql.QueryParameter item in qy.Parameters)
                            {
                                if (item != null && item.Value != null)
                                {
                                    // The query parameter's value text is reduced to a dashboard
                                    // parameter name, so [Parameters.STDStartDate] becomes
                                    // STDStartDate. Text without that wrapper is kept unchanged
                                    // and counts only if a parameter has exactly that name.
                                    string parameterName = item.Value.ToString().Replace("[Parameters.", "").Replace("]", "");
                                    // The existence check avoids indexing a name that is missing;
                                    // queries named spName in several data sources are all
                                    // processed.
                                    if (dashViewerControl.Dashboard.Parameters.Where(x => x.Name == parameterName).Count() > 0)
                                    {
                                        if (dashViewerControl.Dashboard.Parameters[parameterName].Name.StartsWith("HSTD"))
                                        {
                                            dashViewerControl.Dashboard.Parameters[parameterName].Visible = false;
                                        }
                                        else
                                        {
                                            dashViewerControl.Dashboard.Parameters[parameterName].Visible = true;
                                        }
                                    }

                                }
                            }
                        }
                    }
                }
                dashViewerControl.ShowDashboardParametersForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
            finally
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
            }
        }

        /// <summary>
        /// Event to open the Dashboard designer page fro new dashboard
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnBarButtonOneInDashBoard_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            try
            {
                // A null stream gives the designer a blank dashboard; the arguments match
                // Loaddata's new-dashboard path.
                DashboardEdit dashboardEdit = new DashboardEdit(null, true, true, true, _dashboardViewViewModel, "New Dashboard");
                dashboardEdit.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
        }
        /// <summary>
        ///    function to custom all the Charts under Dashboard showing on the dashboard viewer
        /// </summary>
        /// <param name="sender"></param> 
        /// <param name="e"></param>
        private void dashViewerControl_CustomPalette(object sender, DevExpress.DashboardCommon.CustomPaletteEventArgs e)
        {
            try
            {
                // Replaces the palette on every request with a fixed list of 20 colors taken in
                // the order listed, so reordering the entries changes which series gets which
                // color.
                DevExpress.DashboardCommon.DashboardPalette palette = new DevExpress.DashboardCommon.DashboardPalette(
                   new System.Drawing.Color[] {
                System.Drawing.ColorTranslator.FromHtml("#0078D7"),
                System.Drawing.ColorTranslator.FromHtml("#FEB837"),
                System.Drawing.ColorTranslator.FromHtml("#16A4F8"),
                System.Drawing.ColorTranslator.FromHtml("#E8756B"),
                System.Drawing.ColorTranslator.FromHtml("#77ACD1"),
                System.Drawing.ColorTranslator.FromHtml("#1F77B4"),
                System.Drawing.ColorTranslator.FromHtml("#E67C7C"),

                System.Drawing.ColorTranslator.FromHtml("#7FC57F"),
                System.Drawing.ColorTranslator.FromHtml("#7753DB"),

                System.Drawing.ColorTranslator.FromHtml("#349933"),
                System.Drawing.ColorTranslator.FromHtml("#D8D8D8"),
                System.Drawing.ColorTranslator.FromHtml("#2CA02C"),
                System.Drawing.ColorTranslator.FromHtml("#FF7F0E"),
                System.Drawing.ColorTranslator.FromHtml("#D62728"),
                System.Drawing.ColorTranslator.FromHtml("#7C85C7"),
                System.Drawing.ColorTranslator.FromHtml("#7E858B"),
                System.Drawing.ColorTranslator.FromHtml("#FFB16D"),
                System.Drawing.ColorTranslator.FromHtml("#9F5499"),
                System.Drawing.ColorTranslator.FromHtml("#E3631C"),
                System.Drawing.ColorTranslator.FromHtml("#53C04F")}); 
                
                e.Palette = palette;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }



        /// <summary>
        ///    function to refer the connection, used to provide the connecstione details at run time
        /// </summary>
        /// <param name="sender"></param> 
        /// <param name="e"></param>
        private void dashViewerControl_ConfigureDataConnection(object sender, DevExpress.DashboardCommon.DashboardConfigureDataConnectionEventArgs e)
        {
            // Supplies server, database, user and password at run time from the application's
            // current connection string, overwriting the values stored with the dashboard; other
            // connection parameter types are left untouched.
            try
            {

                // Matched by runtime type name, so only that exact class qualifies, not subclasses
                // of it.
                if (e.ConnectionParameters.GetType().Name == "MsSqlConnectionParameters")
                {
                    // The builder throws ArgumentException on a malformed connection string, which
                    // the outer catch shows. Under integrated security, UserID and Password are
                    // empty and are copied as empty.
                    SqlConnectionStringBuilder connectionStringBuilder = new SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString);

                    DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters msSqlConnectionsParameters;
                    msSqlConnectionsParameters = (DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters)e.ConnectionParameters;
                    msSqlConnectionsParameters.DatabaseName = connectionStringBuilder.InitialCatalog;
                    msSqlConnectionsParameters.ServerName = connectionStringBuilder.DataSource;
                    msSqlConnectionsParameters.Password = connectionStringBuilder.Password;
                    msSqlConnectionsParameters.UserName = connectionStringBuilder.UserID;
                    // Sets the command timeout of every SqlDataSource in the viewer's dashboard to
                    // 6000; failures in this loop are swallowed, so the connection values above
                    // still apply.
                    try
                    {
                        foreach (IDashboardDataSource item in dashViewerControl.Dashboard.DataSources)
                        {
                            if (item is DevExpress.DataAccess.Sql.SqlDataSource)
                            {
                                (item as DevExpress.DataAccess.Sql.SqlDataSource).ConnectionOptions.CommandTimeout = 6000;
                            }
                        }
                    }
                    catch (Exception ex)
                    {

                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }
        /// <summary>
        /// function to provide the Alignment  of Header and cells in the grid used in the dashboard
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashViewerControl_DashboardItemControlUpdated(object sender, DevExpress.DashboardWin.DashboardItemControlEventArgs e)
        {

            try
            {
                // Aligns grid text by column type: String and DateTime columns are aligned Near
                // (left), every other type Far (right), for both cells and headers. A
                // Nullable<DateTime> column reports the type name Nullable`1 and so takes the
                // default branch.
                if (e.GridControl != null)
                {
                    GridControl gridControl1 = e.GridControl;
                    // Cast with as, so a default view that is not a GridView gives null and the
                    // loop throws into the catch.
                    GridView gridView = gridControl1.DefaultView as GridView;

                    foreach (GridColumn item in gridView.Columns)
                    {
                        switch (item.ColumnType.Name)
                        {
                            case "String":
                                gridView.Columns[item.FieldName].AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near;
                                gridView.Columns[item.FieldName].AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near;
                                break;
                            case "DateTime":
                                gridView.Columns[item.FieldName].AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near;
                                gridView.Columns[item.FieldName].AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near;
                                break;
                            default:
                                gridView.Columns[item.FieldName].AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far;
                                gridView.Columns[item.FieldName].AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Far;
                                break;
                        }

                    }

                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }

        }
        /// <summary>
        /// Formats secondary Y-axis labels with no decimals, so 1234.56 becomes 1,235 under an
        /// en-US culture. The cast needs AxisValue to be a boxed double, and this handler has no
        /// catch.
        /// </summary>
        private void Aa_CustomDrawAxisLabel(object sender, CustomDrawAxisLabelEventArgs e)
        {
            if (e.Item.Axis is SecondaryAxisY)
            {
                e.Item.Text = ((Double)e.Item.AxisValue).ToString("n0");
            }
        }
        /// <summary>
        /// Populate the Parameter menu under dashboard viewer popup menu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashViewerControl_PopupMenuShowing(object sender, DashboardPopupMenuShowingEventArgs e)
        {
            // Adds an Open Parameters List check item to each viewer popup menu. Over a known
            // dashboard item, that item's DataMember is passed on as the query name; elsewhere the
            // marker text Display All is passed instead.
            try
            {
                DevExpress.DashboardWin.DashboardViewer dashboardViewer = (sender as DevExpress.DashboardWin.DashboardViewer);

                // If the item's type has no public DataMember property, GetProperty returns null,
                // the call throws, and the menu gets no entry.
                if (dashboardViewer.Dashboard.Items.Where(x => x.ComponentName == e.DashboardItemName).Count() > 0)
                {
                    // CheckItem_ItemClick compares this DataMember with query names, so a menu
                    // opened over an item bound to query X shows only X's parameters.
                    string dmName = (string)dashboardViewer.Dashboard.Items[e.DashboardItemName].GetType().GetProperty("DataMember").GetValue(dashboardViewer.Dashboard.Items[e.DashboardItemName], null);

                    // A new bar item with its own click handler is created each time the menu
                    // opens.
                    e.Menu.AddItem(CreateBarItemMoveField("Open Parameters List", "OpenParametersList", dmName));
                }
                else
                {
                    e.Menu.AddItem(CreateBarItemMoveField("Open Parameters List", "OpenParametersList", "Display All"));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }

        }
        /// <summary>
        ///  Change parameter vibility according to the Checkmark
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void CheckItem_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Tag layout comes from CreateBarItemMoveField: [0] holds the query name or Display
            // All, [1] the property name and [2] the caption. Display All shows every parameter,
            // then hides HSTD ones referenced by any query; any other name hides everything and
            // then shows only that query's non-HSTD parameters.
            try
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = true;
                // A Tag that is not an object[] gives null, indexing it throws, the error is shown
                // and finally still clears the splash flag.
                var TagArray = e.Item.Tag as object[];

                string spName = ((string)TagArray[0]);
                string GString = ((string)TagArray[1]);
                bool blCheck = false;
                // Exact, case-sensitive match on the marker text produced by the popup handler.
                if (spName == "Display All")
                {
                    blCheck = true;
                }
                else
                {
                    blCheck = false;
                }

                foreach (DevExpress.DashboardCommon.DashboardParameter datasourceParameter in dashViewerControl.Dashboard.Parameters)
                {
                    dashViewerControl.Dashboard.Parameters[datasourceParameter.Name].Visible = blCheck;
                }
                if (!blCheck)
                {
                    foreach (DevExpress.DashboardCommon.DashboardSqlDataSource data in dashViewerControl.Dashboard.DataSources)
                    {
                        DevExpress.DashboardCommon.DashboardSqlDataSource ff = data as DevExpress.DashboardCommon.DashboardSqlDataSource;
                        foreach (DevExpress.DataAccess.Sql.SqlQuery qy in ff.Queries)
                        {
                            if (qy.Name == spName)
                            {
                                foreach (DevExpress.DataAccess.Sql.QueryParameter item in qy.Parameters)
                                {
                                    if (item.Value != null)
                                    {
                                        string parameterName = item.Value.ToString().Replace("[Parameters.", "").Replace("]", "");
                                        if (dashViewerControl.Dashboard.Parameters.Where(x => x.Name == parameterName).Count() > 0)
                                        {
                                            if (dashViewerControl.Dashboard.Parameters[parameterName].Name.StartsWith("HSTD"))
                                            {
                                                dashViewerControl.Dashboard.Parameters[parameterName].Visible = false;
                                            }
                                            else
                                            {
                                                dashViewerControl.Dashboard.Parameters[parameterName].Visible = true;
                                            }
                                        }


                                    }

                                }
                            }
                        }
                    }
                }
                else
                {
                    // In the Display All case, parameters not referenced by any query stay visible
                    // because all were made visible above; only referenced HSTD parameters are
                    // hidden.
                    foreach (DevExpress.DashboardCommon.DashboardSqlDataSource data in dashViewerControl.Dashboard.DataSources)
                    {
                        DevExpress.DashboardCommon.DashboardSqlDataSource ff = data as DevExpress.DashboardCommon.DashboardSqlDataSource;
                        foreach (DevExpress.DataAccess.Sql.SqlQuery qy in ff.Queries)
                        {

                            foreach (DevExpress.DataAccess.Sql.QueryParameter item in qy.Parameters)
                            {
                                if (item.Value != null)
                                {
                                    string parameterName = item.Value.ToString().Replace("[Parameters.", "").Replace("]", "");
                                    if (dashViewerControl.Dashboard.Parameters.Where(x => x.Name == parameterName).Count() > 0)
                                    {
                                        if (dashViewerControl.Dashboard.Parameters[parameterName].Name.StartsWith("HSTD"))
                                        {
                                            dashViewerControl.Dashboard.Parameters[parameterName].Visible = false;
                                        }
                                        else
                                        {
                                            dashViewerControl.Dashboard.Parameters[parameterName].Visible = true;
                                        }
                                    }

                                }
                            }

                        }
                    }
                }



                // The form reflects the Visible flags set above.
                dashViewerControl.ShowDashboardParametersForm();

            }
            catch (Exception ex)
            {
                // The caller is the bar item click, so the error is shown here and the splash flag
                // is still cleared in finally.
                ErrorDialog.ShowDialog(ex,false);
            }
            finally
            {
                this._dashboardViewViewModel.IsDashboardSplashScreenShown = false;
            }

        }

        /// <summary>
        /// Packs the query name, property name and caption into Tag as an object[] in that order,
        /// and CheckItem_ItemClick reads them by position, so both must keep the same order. The
        /// Name is bci plus propertyName, so all items built for one property share a name.
        /// </summary>
        public DevExpress.XtraBars.BarCheckItem CreateBarItemMoveField(string displayText, string propertyName, string SpName)
        {
            try
            {
                DevExpress.XtraBars.BarCheckItem barItem = new DevExpress.XtraBars.BarCheckItem();
                barItem.Name = "bci" + propertyName;
                barItem.Caption = displayText;
                barItem.Tag = new object[] { SpName, propertyName, displayText };
                barItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(CheckItem_ItemClick);
                return barItem;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Event handler to unregister all the MVVM event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ViewBase_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Detaches the timer handler first, so it is removed even when the view model was
            // never created and the method returns early. The five view model handlers are the
            // ones Loaddata attaches, so any handler added there must also be removed here.
            try
            {
                this.timerRefresh.Tick -= this.TimerRefresh_Tick;
                if (this._dashboardViewViewModel == null)
                {
                    return;
                }
                this._dashboardViewViewModel.EventLoadDashbhoardDesignerXML -= this._dashboardViewViewModel_EventLoadDashbhoardDesignerXML;

                this._dashboardViewViewModel.EventLoadCurrentSPParam -= this._dashboardViewViewModel_EventLoadCurrentSPParam;
                this._dashboardViewViewModel.EventLoadDashbhoardStream -= this._dashboardViewViewModel_EventLoadDashbhoardStream;
                this._dashboardViewViewModel.EventRefreshDashboard -= this._dashboardViewViewModel_EventRefreshDashboard;
                this._dashboardViewViewModel.EventLoadDashBoardView -= this._dashboardViewViewModel_EventLoadDashBoardView;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
                return;
            }
        }

        /// <summary>
        /// Event invoke while chart creation to register to chart events
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashViewerControl_DashboardItemControlCreated(object sender, DashboardItemControlEventArgs e)
        {
            try
            {
                // Hooks two-decimal axis label formatting into every chart item control as it is
                // created.
                if (e.ChartControl != null)
                {
                    e.ChartControl.CustomDrawAxisLabel += ChartControl_CustomDrawAxisLabel;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }
        /// <summary>
        /// Used to draw Axis label in Charts
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ChartControl_CustomDrawAxisLabel(object sender, CustomDrawAxisLabelEventArgs e)
        {
            try
            {
                // Two-decimal formatting for secondary Y-axis labels only, so 1234.567 becomes
                // 1,234.57 under en-US; labels whose value text does not parse as a number keep
                // their default text.
                if (e.Item.Axis is SecondaryAxisY)
                {
                    double myNumber;
                    if (Double.TryParse(Convert.ToString(e.Item.AxisValue), out myNumber))
                    {
                        e.Item.Text = ((Double)e.Item.AxisValue).ToString("n2");
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }
        /// <summary>
        /// Used to open pdf in defualt file viewer, disabled viewr export dilog box
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashViewerControl_CustomizeExportDocument(object sender, CustomizeExportDocumentEventArgs e)
        {
            // When the export target is a file stream with a path, opens the exported file with
            // the shell's default program for its extension; exports to other kinds of stream are
            // left alone.
            System.IO.FileStream fs = e.Stream as System.IO.FileStream;
            if (fs != null)
            {
                String path = fs.Name;
                if (!String.IsNullOrEmpty(path))
                {
                    System.Diagnostics.Process.Start(path);
                }
            }
        }

        private void dashViewerControl_ExportFormShowing(object sender, DashboardExportFormShowingEventArgs e)
        {
            // Turns off the viewer's export options form, so it never appears.
            e.ShowExportForm = false;
        }

        private void dashViewerControl_BeforeExportDocument(object sender, BeforeExportDocumentEventArgs e)
        {
            
        }

        private void ControlViewBase_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            // Sets the tab title from the constructor's name, giving just Dashboard- when the name
            // is null. With the search bar shown, nothing is loaded here and the view model stays
            // null until Loaddata is called from outside. WPF can raise Loaded more than once for
            // a control, and each time Loaddata runs again.
            try
            {
                this.ChangeDashboardTitle("Dashboard-" + this._dashboardName );
                this.ribbonSearchbar.Visibility = this._displaySearchBar ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
                if(!this._displaySearchBar)
                {
                    this.Loaddata();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        public void Loaddata()
        {
            // Creates the view model for the stored name, makes it the DataContext, starts a new
            // working dashboard, attaches the five handlers and starts the first load. Calling it
            // again builds a second view model and subscribes to it, while the earlier view model
            // keeps its subscriptions, because ViewBase_Closing detaches only from the current
            // one.
            try
            {
                this.loadDecoreMain.IsSplashScreenShown = true;
                this._dashboardViewViewModel = new DashboardViewViewModel(this._dashboardName);
                this.loadDecoreMain.IsSplashScreenShown = true;
                this.DataContext = this._dashboardViewViewModel;

                // Must exist before LoadDashboard, which loads into this instance.
                this._dashboard = new DevExpress.DashboardCommon.Dashboard();
                // Attached before LoadDashboard so that view model events raised from then on
                // reach this control.
                this._dashboardViewViewModel.EventLoadDashbhoardDesignerXML += this._dashboardViewViewModel_EventLoadDashbhoardDesignerXML;
                this._dashboardViewViewModel.EventLoadCurrentSPParam += this._dashboardViewViewModel_EventLoadCurrentSPParam;
                this._dashboardViewViewModel.EventLoadDashbhoardStream += this._dashboardViewViewModel_EventLoadDashbhoardStream;
                this._dashboardViewViewModel.EventRefreshDashboard += this._dashboardViewViewModel_EventRefreshDashboard;
                this._dashboardViewViewModel.EventLoadDashBoardView += this._dashboardViewViewModel_EventLoadDashBoardView;
                // Returns at its first await, so the new-dashboard dialog below can open before
                // the viewer has received the loaded dashboard.
                LoadDashboard();
                if (this._createNewDashboard)
                {
                    try
                    {
                        // The modal designer starts without a stream, the same way the toolbar
                        // button opens it.
                        DashboardEdit dashboardEdit = new DashboardEdit(null, true, true, true, this._dashboardViewViewModel, "New Dashboard");
                        dashboardEdit.ShowDialog();
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex,false);
                        return;
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }
        #endregion

    }
}
