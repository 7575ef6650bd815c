/*
 * Drives the home user control: LoadMainHome creates the home view model, binds it, subscribes
 * handlers to its events and sizes label fonts from the primary screen width. Most handlers open a
 * separate window for the requested area, and several first ask the landing page view model
 * whether the user is terminated and do nothing if so. The embedded scheduler has its popup menus
 * suppressed and its appointment editor replaced by the app's own activity dialogs, after which
 * calendar data and counts are reloaded. On load, company bulletin notifications are shown one
 * modal dialog at a time. CloseWindow detaches event handlers from the home view model.
 */
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Scheduling;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.CRM;
using Palladium.ViewModels.Home;
using Palladium.ViewModels.ViewModels.Home;
using Palladium.Views.CRM;
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for MainHome.xaml
    /// </summary>
    public partial class MainHome : UserControl
    {
        MainHomeViewModel _mainHomeViewModel;
        LandingPageViewModel _landingpageViewModel;

        /// <summary>
        /// Only builds the visual tree; the view model and the handlers are set up later by
        /// LoadMainHome, so code that touches _mainHomeViewModel needs that call first.
        /// </summary>
        public MainHome()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Each call creates a new view model and attaches handlers to it, with the tools-mode flag
        /// copied from the landing page.
        /// </summary>
        public void LoadMainHome(LandingPageViewModel landingpageViewModel)
        {
            _mainHomeViewModel = new MainHomeViewModel();
            _landingpageViewModel = landingpageViewModel;
            _mainHomeViewModel._isBPToolsMode = _landingpageViewModel._isBPToolsMode;

            DataContext = _mainHomeViewModel;

            _mainHomeViewModel.EventOpenSalesPurchaseDocuments += _mainHomeViewModel_EventOpenSalesPurchaseDocuments;
            _mainHomeViewModel.EventOpenTop20TransactionsForm += _mainHomeViewModel_EventOpenTop20TransactionsForm;
            _mainHomeViewModel.EventOpenTransactionsForm += _mainHomeViewModel_EventOpenTransactionsForm;
            _mainHomeViewModel.EventOpenMyStatisticsForm += _mainHomeViewModel_EventOpenMyStatisticsForm;
            _mainHomeViewModel.EventOpenCompanyPerformanceForm += _mainHomeViewModel_EventOpenCompanyPerformanceForm;
            _mainHomeViewModel.EventOpenCompanyBulletins += _mainHomeViewModel_EventOpenCompanyBulletins;
            _mainHomeViewModel.EventOpenFileCabinet += _mainHomeViewModel_EventOpenFileCabinet;
            _mainHomeViewModel.EventOpenBusinessIntelligence += _mainHomeViewModel_EventOpenBusinessIntelligence;
            _mainHomeViewModel.EventOpenTaskList += _mainHomeViewModel_EventOpenTaskList;
            _mainHomeViewModel.EventChangeCalenarView += _mainHomeViewModel_EventChangeCalenarView;
            // Called last because it writes the chosen font sizes into the view model created
            // above.
            GetCustomFontSize();
        }

        /// <summary>
        /// Declared async void, so the caller resumes at the first await and cannot observe
        /// completion; an exception thrown after that point surfaces on the UI synchronization
        /// context, not in the caller's try block.
        /// </summary>
        async void LoadCompanyBulletinNotification()
        {
            try
            {
                // Yields for 100 ms, so the Loaded handler finishes before notifications are
                // fetched and shown.
                await Task.Delay(100);
                CompanyBulletinNotificationViewModel bulletinNotificationViewModel = new CompanyBulletinNotificationViewModel();

                bulletinNotificationViewModel.GetNotification();

                // One view model instance is reused, with its display fields overwritten for each
                // bulletin. Because ShowDialog blocks, bulletins appear strictly one after
                // another, and an empty list shows nothing.
                foreach (var entity in bulletinNotificationViewModel.BulletinsEntities)
                {
                    bulletinNotificationViewModel.BulletinId = entity.BulletinId;
                    bulletinNotificationViewModel.CreatedBy = entity.OwnerName;
                    // Empty or whitespace-only groups display as "-".
                    bulletinNotificationViewModel.CRMGroup = string.IsNullOrWhiteSpace(entity.CRMGroup) ? "-" : entity.CRMGroup;
                    bulletinNotificationViewModel.BulletinNote = entity.BulletinNote;
                    bulletinNotificationViewModel.BulletinDate = entity.BulletinDate;
                    bulletinNotificationViewModel.IsReadEnabled = true;
                    bulletinNotificationViewModel.IsUnReadEnabled = true;
                    CompanyBulletinNotification companyBulletinNotification = new CompanyBulletinNotification(bulletinNotificationViewModel);
                    companyBulletinNotification.ShowDialog();
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        /// <summary>
        /// Chooses five label font sizes from the primary screen's pixel width and stores them on
        /// the home view model. For example, a width of 1366 takes the 1280–1400 branch, giving 12,
        /// 12, 20, 10 and 28; a width of 1920 gives 16, 16, 26, 12 and 35.
        /// </summary>
        public void GetCustomFontSize()
        {
            try
            {
                //default
                double WDHeaderLocalDayLabel = 16;
                double WDHeaderOtherDayLabel = 16;
                double OverAllDayNumber = 26;
                double BottomLineMyperformance = 12;
                double MyPerfomanceLabel = 35;

                int windowWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
                System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString();
                // This branch assigns the same values as the defaults above.
                if (windowWidth > 1400)
                {
                    WDHeaderLocalDayLabel = 16;
                    WDHeaderOtherDayLabel = 16;
                    OverAllDayNumber = 26;
                    BottomLineMyperformance = 12;
                    MyPerfomanceLabel = 35;
                }
                else if (windowWidth <= 1400 && windowWidth >= 1280)
                {
                    //width 1280 to 1400
                    WDHeaderLocalDayLabel = 12;
                    WDHeaderOtherDayLabel = 12;
                    OverAllDayNumber = 20;
                    BottomLineMyperformance = 10;
                    MyPerfomanceLabel = 28;
                }
                else if (windowWidth < 1280 && windowWidth > 800)
                {
                    //width 800 to 1279
                    WDHeaderLocalDayLabel = 10;
                    WDHeaderOtherDayLabel = 10;
                    OverAllDayNumber = 17;
                    BottomLineMyperformance = 08;
                    MyPerfomanceLabel = 25;
                }
                else
                {
                    //width less than 800
                    WDHeaderLocalDayLabel = 16;
                    WDHeaderOtherDayLabel = 16;
                    OverAllDayNumber = 26;
                    BottomLineMyperformance = 12;
                    // This branch also catches exactly 800 pixels, because the previous test is
                    // strictly greater than 800; only this label differs from the defaults.
                    MyPerfomanceLabel = 17;
                }

                // The local-day and other-day header sizes fill the section label and section
                // count label respectively.
                _mainHomeViewModel.MyPerformanceSectionLabel = WDHeaderLocalDayLabel;
                _mainHomeViewModel.MyPerformanceSectionCountLabel = WDHeaderOtherDayLabel;
                _mainHomeViewModel.MyPerformanceSectionLargeCountLabel = OverAllDayNumber;
                _mainHomeViewModel.LandingPageBottomLineLabelStyle = BottomLineMyperformance;
                _mainHomeViewModel.MyPerfomanceLabel = MyPerfomanceLabel;
            }
            catch (Exception ex)
            {
              
            }
        }

        /// <summary>
        /// "Day" opens the calendar as a modal dialog and refreshes document counts once it closes;
        /// "Week" switches the scheduler to view index 2; "Month" and any other value select index
        /// 0.
        /// </summary>
        private void _mainHomeViewModel_EventChangeCalenarView(string viewType)
        {
            switch (viewType)
            {
                case "Day":
                    CRMCalendar crmCalendar = new CRMCalendar();
                    crmCalendar.ShowDialog();
                    _mainHomeViewModel.GetSalesPurchaseDocumentsCount();
                    break;
                case "Week":
                    scheduler.ActiveViewIndex = 2;
                    break;
                case "Month":
                    scheduler.ActiveViewIndex = 0;
                    break;
                default:
                    scheduler.ActiveViewIndex = 0;
                    break;
            }
        }

        void _mainHomeViewModel_EventOpenMyStatisticsForm()
        {
            MyStatistics myStatistics = new MyStatistics();
            myStatistics.Show();
        }

        void _mainHomeViewModel_EventOpenTransactionsForm()
        {
            // Terminated users get no window. The same check guards transactions, top-20,
            // sales/purchase documents, bulletins and business intelligence, but not statistics,
            // file cabinet, performance or the task list.
            if (_landingpageViewModel.UserIsTerminated())
            {
                return;
            }
            MainHomeTransactions myTransactions = new MainHomeTransactions();
            myTransactions.Show();
        }

        void _mainHomeViewModel_EventOpenTop20TransactionsForm(Common.Enums.Top20Enums top20Transactions)
        {
            if (_landingpageViewModel.UserIsTerminated())
            {
                return;
            }
            // The chosen top-20 category is passed to the documents window, which opens modeless.
            CustVendInvDocuments senPurDocuments = new CustVendInvDocuments(top20Transactions);
            senPurDocuments.Show();
        }

        void _mainHomeViewModel_EventOpenSalesPurchaseDocuments(SalesPurchaseDocumentsViewModel salesPurchaseDocumentsViewModel)
        {
            if (_landingpageViewModel.UserIsTerminated())
            {
                return;
            }
            SalesPurchaseDocuments senPurDocuments = new SalesPurchaseDocuments(salesPurchaseDocumentsViewModel);
            senPurDocuments.Show();
        }

        void _mainHomeViewModel_EventOpenCompanyPerformanceForm()
        {
            // Handled by the landing page view model rather than by opening a window here.
            _landingpageViewModel.OpenMainSectionDashboard();
        }

        void _mainHomeViewModel_EventOpenCompanyBulletins()
        {
            if (_landingpageViewModel.UserIsTerminated())
            {
                return;
            }
            CompanyBulletins compBulletins = new CompanyBulletins();
            compBulletins.Show();
        }

        void _mainHomeViewModel_EventOpenFileCabinet()
        {
            FileCabinet fileCabinet = new FileCabinet();
            fileCabinet.Show();
        }
        void _mainHomeViewModel_EventOpenBusinessIntelligence()
        {
            if (_landingpageViewModel.UserIsTerminated())
            {
                return;
            }
            // The window receives the home view model so it can pick up the tools-mode flag.
            BusinessIntelligence bussinessintediglence = new BusinessIntelligence(_mainHomeViewModel);
            bussinessintediglence.Show();
        }
        void _mainHomeViewModel_EventOpenTaskList(Common.Enums.ActionStatusEnums taskStatusEnums)
        {
            try
            {
                CRMActivityViewModel _cRMActivityViewModel = new CRMActivityViewModel();
                // The status enum is passed by name as a string; tab index 2 and the home view
                // model reference are set before the dashboard is constructed.
                _cRMActivityViewModel.SelectedTaskStatus = taskStatusEnums.ToString();
                _cRMActivityViewModel.SelectedTab = 2;
                _cRMActivityViewModel.mainHomeViewModel = _mainHomeViewModel;
                CRMDashboard cRMDashboard = new CRMDashboard(_cRMActivityViewModel);
                cRMDashboard.Show();
               
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #region Common Functions

        /// <summary>
        /// Requires LoadMainHome to have run, since _mainHomeViewModel is null before that.
        /// </summary>
        public void CloseWindow()
        {
            _mainHomeViewModel.EventOpenSalesPurchaseDocuments -= _mainHomeViewModel_EventOpenSalesPurchaseDocuments;
            _mainHomeViewModel.EventOpenTop20TransactionsForm -= _mainHomeViewModel_EventOpenTop20TransactionsForm;
            _mainHomeViewModel.EventOpenTransactionsForm -= _mainHomeViewModel_EventOpenTransactionsForm;
            _mainHomeViewModel.EventOpenMyStatisticsForm -= _mainHomeViewModel_EventOpenMyStatisticsForm;
            _mainHomeViewModel.EventOpenCompanyPerformanceForm -= _mainHomeViewModel_EventOpenCompanyPerformanceForm;
            _mainHomeViewModel.EventOpenCompanyBulletins -= _mainHomeViewModel_EventOpenCompanyBulletins;
            _mainHomeViewModel.EventOpenBusinessIntelligence -= _mainHomeViewModel_EventOpenBusinessIntelligence;
            _mainHomeViewModel.EventOpenTaskList -= _mainHomeViewModel_EventOpenTaskList;
            _mainHomeViewModel.EventChangeCalenarView -= _mainHomeViewModel_EventChangeCalenarView;
        }

        #endregion

        private void scheduler_PopupMenuShowing(object sender, DevExpress.Xpf.Scheduling.PopupMenuShowingEventArgs e)
        {
            // Every scheduler popup menu is cancelled, so right-clicking the calendar shows
            // nothing.
            e.Cancel = true;
            e.Handled = true;
        }

        /// <summary>
        /// Replaces the scheduler's own appointment editor with the app's dialogs. For an existing
        /// appointment it is cancelled before the activity is loaded; for a new one only after the
        /// dialog closes. Then the calendar and counts are reloaded.
        /// </summary>
        private async void scheduler_AppointmentWindowShowing(object sender, DevExpress.Xpf.Scheduling.AppointmentWindowShowingEventArgs e)
        {
            try
            {
                // An existing appointment is recognised by a selected appointment with a non-null
                // Id; otherwise the selected time interval is treated as a new activity.
                if (scheduler.SelectedAppointments != null && scheduler.SelectedAppointments.Count() > 0 && scheduler.SelectedAppointments[0].Id != null)
                {
                    CRMCalendarViewModel cRMCalendarVM = new CRMCalendarViewModel();
                    // Set before the await because an async void handler returns to the scheduler
                    // at its first await, so flags set only afterwards would come too late.
                    e.Cancel = true;
                    e.Handled = true;
                    // The appointment Id is converted to long to look up the stored activity
                    // actions.
                    var appointments = await cRMCalendarVM.GetActivityActionsByID(Convert.ToInt64(scheduler.SelectedAppointments[0].Id));

                    var actView = new CRMActions(new CRMActionViewModel(appointments, true, Common.Enums.ActionUpdateMode.CalendarAction) {  IsUpdateDbMode = true },true);
                    e.Window = actView;

                    // ShowDialog blocks until the dialog closes; the calendar data and document
                    // counts are then reloaded to show any change.
                    e.Window.ShowDialog();
                    e.Cancel = true;
                    e.Handled = true;
                    _mainHomeViewModel.BindCRMCalendarData();
                    _mainHomeViewModel.GetSalesPurchaseDocumentsCount();
                }
                else
                {
                    var interval = scheduler.SelectedInterval;
                    // The new activity is prefilled with the selected interval's start, its end,
                    // and the start's date.
                    CRMActivity cRMActivity = new CRMActivity(new CRMActivityViewModel() { IsFromCalendar = true, IntervalStart = interval.Start, IntervalEnd = interval.End, IntervalDate = interval.Start.Date },false);
                    e.Window = cRMActivity;
                    e.Window.ShowDialog();
                    // No await precedes this branch's dialog, so flags set after ShowDialog still
                    // take effect before the handler returns to the scheduler.
                    e.Cancel = true;
                    e.Handled = true;
                    _mainHomeViewModel.BindCRMCalendarData();
                    _mainHomeViewModel.GetSalesPurchaseDocumentsCount();
                }

            }
            catch (Exception ex)
            {
                // Failures in the lookup or the dialogs are shown in the error dialog.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
            try
            {
                // Starts the bulletin display; the call returns at its first await, so loading
                // continues without waiting for the dialogs.
                LoadCompanyBulletinNotification();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
    }
}
