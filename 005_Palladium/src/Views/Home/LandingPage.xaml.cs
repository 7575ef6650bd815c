/*
 * Runs the main shell window. The constructor puts a MainHome view into grdModuleForm.
 * LoadApplication then creates the LandingPageViewModel, makes it the DataContext and subscribes
 * this page's handlers to its events, so the view model decides which module view, embedded
 * WinForms form, dashboard or dialog opens. grdModuleForm is used as a single-slot host: each
 * switch clears it and adds one child. Company toolbar buttons are not handled here; they are
 * re-raised as public events for the owner. Offline point-of-sale setups hide the menus and open
 * the point of sale view. Every member that uses _landingPageViewModel without a null check needs
 * LoadApplication to have run first.
 */
#pragma warning disable 1591

namespace Palladium.Views.Home
{
    using Palladium.Common.Constants;
    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using NorreLio.Palladium.Common.Settings;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.Entities;
    using Palladium.ViewModels;
    using Palladium.ViewModels.AccountsReceivable;
    using Palladium.ViewModels.ControlPanel.SystemAdministrator;
    using Palladium.ViewModels.CRM;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.ViewModels.Home;
    using Palladium.ViewModels.PointOfSale;
    using Palladium.Views.AccountsReceivable;
    using Palladium.Views.ControlPanel;
    using Palladium.Views.CRM;
    using Palladium.Views.Dashboard;
    using Palladium.Views.Help;
    using Palladium.Views.PointOfSale;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Linq;
    using System.Threading.Tasks;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Controls.Primitives;
    using System.Windows.Interop;
    using DevEx = DevExpress.Xpf.PivotGrid;
    using DXTP = DevExpress.Xpf.Scheduling;
    using WF = System.Windows.Forms;

    /// <summary>
    /// Interaction logic for LandingPage.xaml
    /// </summary>
    public partial class LandingPage : Views.ViewBase
    {
        /// <summary>
        /// The company events are raised by the matching nvbtn…_Click handlers with the original
        /// sender and args. The page does no company work itself, so the owner must subscribe. With
        /// no subscriber, a click does nothing.
        /// </summary>
        public event System.EventHandler EventNewCompany;

        public event System.EventHandler EventOpenCompany;

        public event System.EventHandler EventCopyCompany;

        public event System.EventHandler EventDeleteCompany;

        public event System.EventHandler EventBackupCompany;

        public event System.EventHandler EventRestoreCompany;

        public event System.EventHandler EventRestoreAsCompany;

        public event System.EventHandler EventRefreshCompany;

        public event System.EventHandler EventVPNRefreshCompany;

        public event System.EventHandler EventPriceStockCompany;

        public event System.EventHandler EventCalculatorCompany;

        public event System.EventHandler EventCloseWindowsCompany;

        public event System.EventHandler EventCloseProject;

        /// <summary>
        /// Raised by cmbEditItemSwitchCompany_SelectedIndexChanged with the selected item's text.
        /// By then every form has been closed and the user session deleted.
        /// </summary>
        public event DlgtOpenSelectedCompany EventSwitchCompany;

        /// <summary>
        /// The parameter carries the company name exactly as it appears in the combo box items
        /// loaded by LoadSwitchCompanydata.
        /// </summary>
        public delegate void DlgtOpenSelectedCompany(string SelectedCompnay);

        /// <summary>
        /// Passed to RefreshForm inside LoadApplication, so it must be set before that call for the
        /// view model to receive it.
        /// </summary>
        public string MachineName;
        /// <summary>
        /// Assigned only in LoadApplication. ChangeSessionDate checks it for null and does nothing
        /// before then; the other members use it directly.
        /// </summary>
        private LandingPageViewModel _landingPageViewModel;
        private UserEditViewModel _userEditViewModel;

        #region [Form Instance Variables]

        /// <summary>
        /// Holds the MainHome added by the constructor, which LoadApplication later fills with the
        /// view model. The HomeMain case in _landingPageViewModel_EventOpenMainForm builds a fresh
        /// MainHome instead of reusing this one.
        /// </summary>
        private MainHome mainHome;
        #endregion

        /// <summary>
        /// Copied into the view model's IsCompanyIsExclusiveMode during LoadApplication, so it must
        /// be set before that call. MainPage_Closing reads the view model's copy, not this field.
        /// </summary>
        public bool IsExclusiveModeFromFrmMain;

        public LandingPage()
        {
            this.InitializeComponent();
            // ClearAutomationEventsHelper is reached through the class name, so this is a static
            // DevExpress setting. It is set before any content is added to the page.
            DevExpress.Xpf.Core.ClearAutomationEventsHelper.IsEnabled = false;
            // Clearing first keeps grdModuleForm at exactly one child. The MainHome created here
            // is kept in mainHome so LoadApplication can load it once the view model exists.
            this.grdModuleForm.Children.Clear();
            this.grdModuleForm.Children.Add(mainHome = new MainHome());
        }

        /// <summary>
        /// Rebuilds the switch-company combo from the list. Items are cleared first, so repeated
        /// calls replace rather than append, but duplicate names in the list appear twice. A null
        /// or empty list hides the switch control, and any exception is shown through ErrorDialog.
        /// </summary>
        public void LoadSwitchCompanydata(List<string> lstCompanylist)
        {
            try
            {
                cmbEditItemSwitchCompany.Items.Clear();
                if (lstCompanylist != null && lstCompanylist.Count > 0)
                {
                    foreach (string strCompanyName in lstCompanylist)
                    {
                        cmbEditItemSwitchCompany.Items.Add(strCompanyName);
                    }

                    _landingPageViewModel.IsSwitchCompanyVisible = true;
                }
                else
                {
                    _landingPageViewModel.IsSwitchCompanyVisible = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The order matters. Shared variables are refreshed and the mode is stored globally. Then
        /// the view model is created and configured, bound and subscribed to before any content
        /// runs. The offline checks come after the workspace is opened, so they can replace or hide
        /// it, and font sizes are set last.
        /// </summary>
        public void LoadApplication(bool isBPToolMode = false)
        {
            // The same Get/Set pair runs again in _landingPageViewModel_EventOpenMainForm before
            // each module view is built.
            SetCommonVariables.GetVariablesValue();
            SetCommonVariables.SetVariablesValue();
            // The mode is stored both in SystemVariables and on the view model instance (the
            // _isBPToolsMode field).
            SystemVariables.IsBPToolsMode = isBPToolMode;
            _landingPageViewModel = new LandingPageViewModel();

            _landingPageViewModel._isBPToolsMode = isBPToolMode;
            _landingPageViewModel.RefreshForm(this.MachineName);
            _landingPageViewModel.IsCompanyIsExclusiveMode = IsExclusiveModeFromFrmMain;

            // The calendar starts on the session date held in settings. ChangeSessionDate later
            // forwards new dates to the view model, not to this control.
            this.CalendarControl.SelectedDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            this.DataContext = _landingPageViewModel;

            // These subscriptions are how the view model asks this window to open forms,
            // dashboards and dialogs. They are attached before mainHome is loaded and the
            // workspace opened, so any request raised from those calls reaches the handlers below.
            _landingPageViewModel.EventOpenForm += new LandingPageViewModel.DlgtOpenForm(this._landingPageViewModel_EventOpenForm);
            _landingPageViewModel.EventOpenMainForm += new LandingPageViewModel.DlgtOpenMainForm(this._landingPageViewModel_EventOpenMainForm);

            _landingPageViewModel.EventOpenUserEdit += new LandingPageViewModel.dlgtOpenUserEdit(this.LandingPageViewModel_EventOpenUserEdit);
            _landingPageViewModel.EventOpenMainSectionDashboard += new LandingPageViewModel.dlgtOpenMainSectionDashboard(this._landingPageViewModel_EventOpenMainSectionDashboard);
            _landingPageViewModel.EventOpenDashboardForm += new LandingPageViewModel.DlgtOpenDashboardForm(this._landingPageViewModel_EventOpenDashboardForm);
            _landingPageViewModel.CloseForm += new LandingPageViewModel.DlgtCloseForm(this._landingPageViewModel_CloseForm);
            _landingPageViewModel.EventOpenSalesInvoiceForm += new LandingPageViewModel.DlgtOpenSalesInvoiceForm(this._landingPageViewModel_EventOpenSalesInvoiceForm);
            _landingPageViewModel.EventOpenCreateNewDashboard += new LandingPageViewModel.dlgtOpenMainSectionDashboard(this._landingPageViewModel_EventOpenCreateNewDashboard);
            _landingPageViewModel.EventOpenPOSDashboard += new LandingPageViewModel.dlgtOpenPOSDashboard(this._landingPageViewModel_EventOpenPOSDashboard);
            _landingPageViewModel.EventOpenAboutScreen += new LandingPageViewModel.dlgtOpenAboutScreen(this._landingPageViewModel_EventOpenAboutScreen);

            // The WinForms host stays hidden while WPF views fill the grid. Only OpenWinform makes
            // it visible.
            vbFormHost.Visibility = Visibility.Hidden;
            mainHome.LoadMainHome(_landingPageViewModel);

            _landingPageViewModel.OpenMyWorkspaceForm();

            // The registration-key check runs before the network check, so on an offline terminal
            // both can act. The second one hides more menus and reopens the point of sale view.
            this.HideMenuIfOfflinePOSRegistrationKeyActivated();
            this.HideMenuInOfflinePOS();
            this.GetCustomFontSize();
        }

        /// <summary>
        /// Chooses four sizes from the primary screen width and writes them to the view model.
        /// Examples: width 1920 gives 16/14/14/14, 1366 gives 13/10/12/10, 1024 gives 10/10/11/10
        /// and 800 gives 9/9/8/7. Any exception is caught and discarded, so the view model keeps
        /// its previous values.
        /// </summary>
        public void GetCustomFontSize()
        {
            try
            {
                var width = WF.Screen.PrimaryScreen.Bounds.Width;
                var height = WF.Screen.PrimaryScreen.Bounds.Height;

                // Starting values. Each width band below overwrites all four.
                double fontLabel = 16;
                double fontSubLabel = 14;
                double fontmyperformanceLabel = 16;
                double fontPadding = 15;

                //for 1920 x 1080
                if (width > 1400)
                {
                    // Above 1400 pixels, only the performance label and the padding drop to 14.
                    fontLabel = 16;
                    fontSubLabel = 14;
                    fontmyperformanceLabel = 14;
                    fontPadding = 14;
                }
                //for 1366 x 768
                else if (width <= 1400 && width >= 1280)
                {
                    // Both bounds are inclusive, so exactly 1400 and exactly 1280 both land in
                    // this band.
                    fontLabel = 13;
                    fontSubLabel = 10;
                    fontmyperformanceLabel = 12;
                    fontPadding = 10;
                }
                else if(width < 1280 && width > 800)
                {
                    // Widths from 801 to 1279.
                    fontLabel = 10;
                    fontSubLabel = 10;
                    fontmyperformanceLabel = 11;
                    fontPadding = 10;
                }
                else if(width <= 800)
                {
                    // 800 and below, the smallest band.
                    fontLabel = 9;
                    fontSubLabel = 9;
                    fontmyperformanceLabel = 8;
                    fontPadding = 7;
                }
                else
                {
                    fontLabel = 16;
                    fontSubLabel = 14;
                    fontmyperformanceLabel = 14;
                    fontPadding = 14;
                }

                // Stored as view model properties (TopMenuLabelStyle and the others) rather than
                // set on controls. Whatever binds to them is updated from there.
                _landingPageViewModel.TopMenuLabelStyle = fontLabel;
                _landingPageViewModel.TopSubMenuLabelStyle = fontSubLabel;
                _landingPageViewModel.MyPerformanceSectionLabel = fontmyperformanceLabel;
                _landingPageViewModel.TopMenuPaddingStyle = fontPadding;
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// The flag is reset to false first, so a previous true value never survives a reload. The
        /// first character of the install key for the OfflinePOS product is compared with "O"
        /// regardless of case. A null or empty key skips the branch and leaves every menu visible.
        /// TopHeaderMenu and HelpMenu stay visible here, unlike in HideMenuInOfflinePOS.
        /// </summary>
        private void HideMenuIfOfflinePOSRegistrationKeyActivated()
        {
            clProdSet prodSetOfflinePOS = new clProdSet(clProdSet.PalladiumApplication.OfflinePOS);
            SystemVariables.PL_OfflinePOSOnly = false;
            if (!string.IsNullOrEmpty(Convert.ToString(prodSetOfflinePOS.GetInstallKey())) && 
                Convert.ToString(prodSetOfflinePOS.GetInstallKey()).Substring(0, 1).ToUpper() == "O")
            {
                SystemVariables.PL_OfflinePOSOnly = true;
                MyWorkspace.Visibility = Visibility.Hidden;
                GLMenu.Visibility = Visibility.Hidden;
                APMenu.Visibility = Visibility.Hidden;
                ARMenu.Visibility = Visibility.Hidden;
                InvMenu.Visibility = Visibility.Hidden;
                WarehouseMenu.Visibility = Visibility.Hidden;
                ManufacturingMenu.Visibility = Visibility.Hidden;
                WorkshopMenu.Visibility = Visibility.Hidden;
                BusinessMenu.Visibility = Visibility.Hidden;
                SMSMenu.Visibility = Visibility.Hidden;
                FAMenu.Visibility = Visibility.Hidden;
                SummaryMenu.Visibility = Visibility.Hidden;
                CPMenu.Visibility = Visibility.Hidden;

                // The point of sale form is opened through the view model, not by calling
                // _landingPageViewModel_EventOpenMainForm directly as HideMenuInOfflinePOS does.
                this._landingPageViewModel.OpenPointofSaleForm();
            }
        }

        /// <summary>
        /// Acts only on a terminal whose CheckNet() reports no connection. It hides the header and
        /// Help as well as every module menu. It then calls the main-form handler directly, which
        /// replaces grdModuleForm's content with a new PointofSale view.
        /// </summary>
        private void HideMenuInOfflinePOS()
        {
            if (SystemVariables.IsTerminal && !CommonFunctions.CheckNet())
            {
                this.TopHeaderMenu.Visibility = Visibility.Hidden;
                MyWorkspace.Visibility = Visibility.Hidden;
                GLMenu.Visibility = Visibility.Hidden;
                APMenu.Visibility = Visibility.Hidden;
                ARMenu.Visibility = Visibility.Hidden;
                InvMenu.Visibility = Visibility.Hidden;
                WarehouseMenu.Visibility = Visibility.Hidden;
                ManufacturingMenu.Visibility = Visibility.Hidden;
                WorkshopMenu.Visibility = Visibility.Hidden;
                BusinessMenu.Visibility = Visibility.Hidden;
                SMSMenu.Visibility = Visibility.Hidden;
                FAMenu.Visibility = Visibility.Hidden;
                SummaryMenu.Visibility = Visibility.Hidden;
                CPMenu.Visibility = Visibility.Hidden;
                HelpMenu.Visibility = Visibility.Hidden;

                _landingPageViewModel_EventOpenMainForm(MainForm.PointofSale);
            }
        }

        /// <summary>
        /// Being async void, callers cannot await it. Exceptions raised after the delay surface on
        /// the UI dispatcher rather than at the call site. The 100 ms delay yields back to the
        /// caller before the notifications load. The reminder dialog is modal and appears only when
        /// the pending action list is non-null and non-empty.
        /// </summary>
        public async void LoadNotification()
        {
            await Task.Delay(100);

            CRMCalendarViewModel crmCalendarViewModel = new CRMCalendarViewModel();
            crmCalendarViewModel.LoadCRMNotifitcationDetails();

            if (crmCalendarViewModel
                .UserPendingActionList != null &&
                    crmCalendarViewModel
                        .UserPendingActionList
                        .Count() > 0)
            {
                CRMActionReminder crmActionReminder = new CRMActionReminder(crmCalendarViewModel);
                crmActionReminder.ShowDialog();
            }
        }

        /// <summary>
        /// Both buttons share ShowHideMenu. The storyboard key alone decides which direction runs.
        /// </summary>
        private void btnLeftMenuHide_Click(object sender, RoutedEventArgs e)
        {
            this.ShowHideMenu("sbHideLeftMenu", this.btnLeftMenuHide, this.btnLeftMenuShow, this.leftMenuGrid);

        }
        private void btnLeftMenuShow_Click(object sender, RoutedEventArgs e)
        {
            this.ShowHideMenu("sbShowLeftMenu", this.btnLeftMenuHide, this.btnLeftMenuShow, this.leftMenuGrid);

        }

        /// <summary>
        /// Starts true because the left menu is shown at load. nvbtnResetPanels_Click reads it so
        /// the show animation runs only when the menu is hidden.
        /// </summary>
        bool IsLeftMenuShow = true;
        /// <summary>
        /// Looks up the storyboard resource by key and begins it on pnl. An unknown key makes the
        /// cast yield null and Begin throws. Button visibility follows the key text, with "Show"
        /// tested first. Example: "sbHideLeftMenu" has no "Show" but has "Hide", so the hide button
        /// collapses, the show button appears and IsLeftMenuShow becomes false. A key with neither
        /// word animates without touching the buttons.
        /// </summary>
        private void ShowHideMenu(string Storyboard, Button btnHide, Button btnShow, Grid pnl)
        {
            (this.Resources[Storyboard] as System.Windows.Media.Animation.Storyboard).Begin(pnl);
            if (Storyboard.Contains("Show"))
            {
                btnHide.Visibility = Visibility.Visible;
                btnShow.Visibility = Visibility.Collapsed;
                this.IsLeftMenuShow = true;
            }

            else if (Storyboard.Contains("Hide"))
            {
                btnHide.Visibility = Visibility.Collapsed;
                btnShow.Visibility = Visibility.Visible;
                this.IsLeftMenuShow = false;
            }
        }

        public void ReLoadPage()
        {
        }

        /// <summary>
        /// Clearing the grid also removes vbFormHost if it was there; it is added back only when a
        /// type is found. If GetPalladiumWinForm returns null, the grid is left empty. The form is
        /// built with its parameterless constructor, and a type that is not a Form fails the cast
        /// and is reported through ErrorDialog.
        /// </summary>
        public void OpenWinform(string formName)
        {
            try
            {
                this.grdModuleForm.Children.Clear();
                vbFormHost.Visibility = Visibility.Visible;
                Type type = CommonFunction.GetPalladiumWinForm(formName);
                if (type != null)
                {
                    var frm = (WF.Form)(Activator.CreateInstance(type));
                    // WinForms refuses to add a top-level form as a child control, so TopLevel
                    // must be false before the form becomes the host's child. Removing the border
                    // and docking to Fill make it fill the host area.
                    frm.TopLevel = false;
                    frm.FormBorderStyle = WF.FormBorderStyle.None;
                    frm.Dock = WF.DockStyle.Fill;
                    this.vbFormHost.Child = frm;
                    this.grdModuleForm.Children.Add(vbFormHost);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Every call builds a new view instance and drops the previous one. The main-form value is
        /// passed to IsPOSOnline as a bool, true only for PointofSale, before the shared variables
        /// are refreshed and the view is created. Any MainForm value without a case, such as CRM,
        /// leaves the grid empty.
        /// </summary>
        private void _landingPageViewModel_EventOpenMainForm(MainForm mainForm)
        {
            try
            {
                vbFormHost.Visibility = Visibility.Hidden;
                this.grdModuleForm.Children.Clear();
                _landingPageViewModel.IsPOSOnline(mainForm == MainForm.PointofSale);
                SetCommonVariables.GetVariablesValue();
                SetCommonVariables.SetVariablesValue();

                switch (mainForm)
                {
                    case MainForm.GeneralLedger:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.GeneralLedger());
                        break;
                    case MainForm.AccountsPayable:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.AccountsPayable(IsMainForm.Yes));
                        break;
                    case MainForm.AccountReceivable:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.AccountsReceivable(IsMainForm.Yes));
                        break;
                    case MainForm.Inventory:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.Inventory(IsMainForm.Yes));
                        break;
                    case MainForm.Warehouse:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.Warehouse(IsMainForm.Yes));
                        break;
                    case MainForm.Manufacturing:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.Manufacturing());
                        break;
                    case MainForm.Workshop:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.Workshop());
                        break;
                    case MainForm.PointofSale:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.PointofSale());
                        break;
                    case MainForm.Business:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.Business(IsMainForm.Yes));
                        break;
                    case MainForm.SMS:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.SMS());
                        break;
                    case MainForm.FixedAssets:
                        this.grdModuleForm.Children.Add(new Palladium.Views.Home.FixedAssets());
                        break;
                    case MainForm.Summary:
                        this.grdModuleForm.Children.Add(new MainSummary());
                        break;
                    case MainForm.ControlPanel:
                        this.grdModuleForm.Children.Add(new ControlPanel());
                        break;
                    case MainForm.Help:
                        this.grdModuleForm.Children.Add(new Help());
                        break;
                    case MainForm.HomeMain:
                        // Reloaded with the same view model as at startup. The mainHome field
                        // still points to the first instance.
                        MainHome homeMain = new MainHome();
                        this.grdModuleForm.Children.Add(homeMain);
                        homeMain.LoadMainHome(_landingPageViewModel);
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Returns true only when the modal UserEdit dialog closes with a true result. Cancelling
        /// or closing the window returns false.
        /// </summary>
        private bool LandingPageViewModel_EventOpenUserEdit(UserEditViewModel userEditViewModel)
        {
            var ueForm = new UserEdit(userEditViewModel);
            if (ueForm.ShowDialog() == true && ueForm.DialogResult == true)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Named WinForms forms requested by the view model all go through OpenWinform's embedding
        /// path.
        /// </summary>
        private void _landingPageViewModel_EventOpenForm(string formName)
        {
            OpenWinform(formName);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
        }

        public void CloseAllForms()
        {
            this._landingPageViewModel.CloseAllForms();
        }

        /// <summary>
        /// The first No cancels closing. After Yes, an exclusive-mode company gets a second
        /// three-way prompt. Yes leaves exclusive mode without asking again, No keeps it and still
        /// closes, and Cancel aborts the close. Only then is the user session deleted, the handlers
        /// detached and CloseMainForm called.
        /// </summary>
        private void MainPage_Closing(object sender, CancelEventArgs e)
        {
            var myval = MessageBox.Show(SystemVariables.CloseWindows, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
            if (myval == MessageBoxResult.Yes)
            {
                if(this._landingPageViewModel.IsCompanyIsExclusiveMode)
                {
                    var result = MessageBox.Show(SystemVariables.ExclusiveMode, SystemVariables.ApplicationProductName, MessageBoxButton.YesNoCancel, MessageBoxImage.Question);
                    if(result == MessageBoxResult.Yes)
                        this._landingPageViewModel.ToggleExclusiveMode(askUser: false);
                    else if(result==MessageBoxResult.Cancel)
                    {
                        e.Cancel=true;
                        return;
                    }
                }
                if (this._landingPageViewModel != null)
                {
                    this._landingPageViewModel.DeleteUserSession();

                    // Removing with a newly created delegate works because delegate equality
                    // compares target and method, not the instance.
                    _landingPageViewModel.EventOpenForm -= new LandingPageViewModel.DlgtOpenForm(this._landingPageViewModel_EventOpenForm);
                    _landingPageViewModel.EventOpenMainForm -= new LandingPageViewModel.DlgtOpenMainForm(this._landingPageViewModel_EventOpenMainForm);
                    _landingPageViewModel.EventOpenUserEdit -= new LandingPageViewModel.dlgtOpenUserEdit(this.LandingPageViewModel_EventOpenUserEdit);
                    _landingPageViewModel.EventOpenMainSectionDashboard -= new LandingPageViewModel.dlgtOpenMainSectionDashboard(this._landingPageViewModel_EventOpenMainSectionDashboard);
                    _landingPageViewModel.EventOpenDashboardForm -= new LandingPageViewModel.DlgtOpenDashboardForm(this._landingPageViewModel_EventOpenDashboardForm);
                    _landingPageViewModel.CloseForm -= new LandingPageViewModel.DlgtCloseForm(this._landingPageViewModel_CloseForm);
                    _landingPageViewModel.EventOpenSalesInvoiceForm -= new LandingPageViewModel.DlgtOpenSalesInvoiceForm(this._landingPageViewModel_EventOpenSalesInvoiceForm);

                    _landingPageViewModel.CloseMainForm();
                }
            }
            else
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Being async void, the caller continues at once. The Sales window appears, non-modal,
        /// only after the view model's Load completes.
        /// </summary>
        private async void _landingPageViewModel_EventOpenSalesInvoiceForm()
        {
            SalesViewModel salesViewModel = new SalesViewModel(salesType: ARSalesType.SalesInvoice);
            await salesViewModel.Load();
            Sales salesView = new Sales(salesViewModel);
            salesView.Show();
        }

        /// <summary>
        /// Close raises the window's closing sequence through OnClosing, so the close can still be
        /// cancelled there.
        /// </summary>
        private void _landingPageViewModel_CloseForm()
        {
            this.Close();
        }
        /// <summary>
        /// Each company button from New to PriceStock returns silently when the parameterless
        /// IsPOSOnline() reports false; otherwise it re-raises its event with the same sender and
        /// args.
        /// </summary>
        private void nvbtnNew_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventNewCompany?.Invoke(sender, e);
        }

        private void nvbtnOpen_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventOpenCompany?.Invoke(sender, e);
        }

        private void nvbtnCopy_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventCopyCompany?.Invoke(sender, e);
        }

        private void nvbtnDelete_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventDeleteCompany?.Invoke(sender, e);
        }

        private void nvbtnBackup_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventBackupCompany?.Invoke(sender, e);
        }

        private void nvbtnRestore_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventRestoreCompany?.Invoke(sender, e);
        }

        private void nvbtnRestoreAs_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventRestoreAsCompany?.Invoke(sender, e);
        }

        private void nvbtnRefresh_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventRefreshCompany?.Invoke(sender, e);
        }

        private void nvbtnVPNRefresh_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventVPNRefreshCompany?.Invoke(sender, e);
        }

        private void nvbtnPriceStock_Click(object sender, RoutedEventArgs e)
        {
            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            EventPriceStockCompany?.Invoke(sender, e);
        }

        /// <summary>
        /// Calculator and Close Windows skip the IsPOSOnline() check and always raise their events.
        /// </summary>
        private void nvbtnCalculator_Click(object sender, RoutedEventArgs e)
        {
            EventCalculatorCompany?.Invoke(sender, e);
        }

        private void nvbtnCloseWindows_Click(object sender, RoutedEventArgs e)
        {
            EventCloseWindowsCompany?.Invoke(sender, e);
        }

        /// <summary>
        /// Re-shows the left menu only when it is hidden, so pressing reset on a visible menu does
        /// not replay the show animation.
        /// </summary>
        private void nvbtnResetPanels_Click(object sender, RoutedEventArgs e)
        {
            if (!this.IsLeftMenuShow)
            {
                this.ShowHideMenu("sbShowLeftMenu", this.btnLeftMenuHide, this.btnLeftMenuShow, this.leftMenuGrid);
            }
        }

        /// <summary>
        /// Goes through the same closing path as the window's own close button.
        /// </summary>
        private void nvbtnCloseApplication_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Two gates run in order: a terminated user stops first, then an offline point of sale.
        /// The CRM dashboard opens non-modal, preset to Normal status on the Pending tab.
        /// </summary>
        private void mnTaskList_Click(object sender, RoutedEventArgs e)
        {
            if (_landingPageViewModel.UserIsTerminated())
                return;

            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            try
            {
                CRMActivityViewModel crmActivityViewModel = new CRMActivityViewModel
                {
                    SelectedTaskStatus = ActionStatusEnums.Normal.ToString(),
                    SelectedTab = (int)CRMActivityMasterTabs.Pending
                };

                CRMDashboard crmDashboardView = new CRMDashboard(crmActivityViewModel);
                crmDashboardView.Show();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Uses the same two gates as the task list before opening the tracking window non-modal.
        /// </summary>
        private void TrackUser_Click(object sender, RoutedEventArgs e)
        {
            if (_landingPageViewModel.UserIsTerminated())
                return;

            if (!this._landingPageViewModel.IsPOSOnline())
                return;

            Palladium.Home.MobileTrackUser mobileTrackUser = new Palladium.Home.MobileTrackUser();
            mobileTrackUser.Show();
        }

        /// <summary>
        /// Gated only by IsPOSOnline(); there is no terminated-user check here, unlike the
        /// dashboard-form and create-new handlers.
        /// </summary>
        private void _landingPageViewModel_EventOpenMainSectionDashboard()
        {
            try
            {
                if (!this._landingPageViewModel.IsPOSOnline())
                    return;

                vbFormHost.Visibility = Visibility.Hidden;
                var mainsectiondashboard = new DashboardViews("Main Dashboard");
                mainsectiondashboard.Show();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// No gates: the POS dashboard opens with a fresh view model on every request.
        /// </summary>
        private void _landingPageViewModel_EventOpenPOSDashboard()
        {
            try
            {
                POSDashboard pOSDashboard = new POSDashboard(new POSDashboardViewModel());
                pOSDashboard.Show();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Both gates run before anything opens. Each matched case opens a separate non-modal
        /// DashboardViews, chosen by its title string. The default label's position among the cases
        /// does not change matching. Values with no case, such as GeneralLedger, open nothing.
        /// </summary>
        private void _landingPageViewModel_EventOpenDashboardForm(MainForm mainForm)
        {
            if (_landingPageViewModel.UserIsTerminated())
                return;

            if(!this._landingPageViewModel.IsPOSOnline())
                return;

            vbFormHost.Visibility = Visibility.Hidden;
            switch (mainForm)
            {
                case MainForm.AccountsPayable:
                    var accountsPayableDashboard = new DashboardViews("Account Payable");
                    accountsPayableDashboard.Show();
                    break;

                default:
                    break;
                case MainForm.AccountReceivable:
                    var accountsReceivableDashboard = new DashboardViews("Account Receivable");
                    accountsReceivableDashboard.Show();
                    break;
                case MainForm.Inventory:
                    var inventoryDashboard = new DashboardViews("Inventory");
                    inventoryDashboard.Show();
                    break;
                case MainForm.Warehouse:
                    var warehouseDashboard = new DashboardViews("Warehouse");
                    warehouseDashboard.Show();
                    break;
                case MainForm.Business:
                    var businessDashboard = new DashboardViews("Business");
                    businessDashboard.Show();
                    break;
                case MainForm.CRM:
                    var CRMDashboard = new DashboardViews("CRM");
                    CRMDashboard.Show();
                    break;
            }
        }

        /// <summary>
        /// Uses the same gates as the dashboard-form handler and opens the main dashboard title.
        /// </summary>
        private void _landingPageViewModel_EventOpenCreateNewDashboard()
        {
            try
            {
                if (_landingPageViewModel.UserIsTerminated())
                    return;

                if (!this._landingPageViewModel.IsPOSOnline())
                    return;

                vbFormHost.Visibility = Visibility.Hidden;
                // createNewDashboard makes the main dashboard start with a new tab.
                var mainsectiondashboard = new DashboardViews("Main Dashboard",createNewDashboard: true);
                mainsectiondashboard.Show();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// On a terminal with no connection the change is ignored. Otherwise all forms are closed
        /// first. Only when none remain is the session deleted and the company name raised. The
        /// edit text is then cleared so the combo shows no selection. If forms remain, the thrown
        /// message is shown through ErrorDialog and nothing switches.
        /// </summary>
        private void cmbEditItemSwitchCompany_SelectedIndexChanged(object sender, RoutedEventArgs e)
        {
            try
            {
                if (SystemVariables.IsTerminal && !CommonFunctions.CheckNet())
                    return;

                this.CloseAllForms();

                if (this._landingPageViewModel.OpenFormsCount() == 0)
                {
                    this._landingPageViewModel.DeleteUserSession();

                    if (cmbEditItemSwitchCompany.SelectedItem != null && cmbEditItemSwitchCompany.SelectedIndex != -1)
                    {
                        EventSwitchCompany?.Invoke(cmbEditItemSwitchCompany.SelectedItem.ToString());
                        cmbEditItemSwitchCompany.EditValue = "";
                    }
                }
                else
                {
                    throw new Exception("Please close all windows before switching companies.");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A no-op until LoadApplication has created the view model.
        /// </summary>
        public void ChangeSessionDate(DateTime sessiondate)
        {
            if (this._landingPageViewModel != null)
            {
                this._landingPageViewModel.ChangeSessionDate(sessiondate);
            }
        }

        /// <summary>
        /// Support details are fetched on the view model before the modal About window opens.
        /// Failures from either step are shown through ErrorDialog.
        /// </summary>
        private void _landingPageViewModel_EventOpenAboutScreen()
        {
            try
            {
                this._landingPageViewModel.GetSupportedDetails();

                About aboutWindow = new About();
                aboutWindow.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
#pragma warning restore 1591
