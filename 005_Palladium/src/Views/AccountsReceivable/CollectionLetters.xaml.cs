/*
 * Runs the collection letters screen. The constructor creates the view model, makes it the data
 * context, and subscribes to its report-open event. It also defers focus to the date box until
 * after load. When the view model raises that event, a modal report viewer is built from the view
 * model's report.
 */
using System.Windows;
using System.Windows.Threading;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ReportViewer;
using Palladium.Views.ReportViewer;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CollectionLetters.xaml
    /// </summary>
	public partial class CollectionLetters : ViewBase
	{
        private CollectionLettersViewModel _collectionLettersViewModel;
        public CollectionLetters()
		{
			this.InitializeComponent();

            _collectionLettersViewModel = new CollectionLettersViewModel();
            
            this.DataContext = _collectionLettersViewModel;

            _collectionLettersViewModel.EventOpenActiveReportView += new CollectionLettersViewModel.DlgtOpenActiveReportView(_collectionLettersViewModel_EventOpenActiveReportView);

            this.Loaded += new RoutedEventHandler(DatePicker_Loaded);
        }        

        private void DatePicker_Loaded(object sender, RoutedEventArgs e)
        {
            Dispatcher dispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer callback runs at Send priority and then queues the focus call at default
            // priority, so focusing happens on a later dispatcher pass after loading.
            dispatcher.BeginInvoke(new System.Action(() =>
            {
                dispatcher.BeginInvoke(new System.Action(SetFocusIntoNodeEditor));
            }), DispatcherPriority.Send);
        }
        void SetFocusIntoNodeEditor()
        {
            this.txtDate.Focus();
        }

        private void _collectionLettersViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            // The visibility flag is set before the viewer is constructed with this view model.
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            ActiveReportViewer activeReportViewer =  new ActiveReportViewer(_collectionLettersViewModel.report, false, activeReportViewerViewModel, _collectionLettersViewModel);
            // ShowDialog blocks this handler until the viewer closes.
            activeReportViewer.ShowDialog();
        }
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
