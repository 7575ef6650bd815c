/*
 * Screen that creates and binds its own EmailBatchesRECViewModel and carries out requests that
 * need the UI. When the view model asks for a customer, it opens a modal CustomerPicker and copies
 * the chosen name back into the view model. A double-click on a grid cell runs the view model's
 * row double-click command. When the window loads, keyboard focus moves to the date box. The Home
 * button returns through CommonFunctions.SetToHome.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for EmailBatchesREC.xaml
    /// </summary>
    public partial class EmailBatchesREC : ViewBase
    {
        private EmailBatchesRECViewModel _emailBatchesRECViewModel;
        public EmailBatchesREC()
        {
            InitializeComponent();
            _emailBatchesRECViewModel = new EmailBatchesRECViewModel();
            DataContext = _emailBatchesRECViewModel;

            _emailBatchesRECViewModel.EventOpenCustomerPickerForm += _emailBatchesRECViewModel_EventOpenCustomerPickerForm;
            Loaded += DatePicker_Loaded;
        }

        private void DatePicker_Loaded(object sender, RoutedEventArgs e)
        {
            var dispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer post runs at Send priority and queues the inner post at the default Normal
            // priority. Focus is therefore set only after work already queued at Normal or higher
            // priority.
            dispatcher.BeginInvoke(new Action(() => { dispatcher.BeginInvoke((Action)SetFocusIntoNodeEditor); }), DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            txtDate.Focus();
        }


        private bool _emailBatchesRECViewModel_EventOpenCustomerPickerForm()
        {
            var customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);

            CustomerPicker objCustomerPicker = new CustomerPicker(customerPickViewModel);

            var dialogResult = objCustomerPicker.ShowDialog();

            // ShowDialog returns bool?, so both false and null count as a cancel. On a cancel the
            // method returns false and leaves CustomerNameText unchanged.
            if (dialogResult == true)
            {
                _emailBatchesRECViewModel.CustomerNameText = customerPickViewModel.CustName;
                return true;
            }
            else
            {
                return false;
            }

        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void EmailBatchesData_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var hitInfo = EmailBatchesData.CalcHitInfo(e.OriginalSource as DependencyObject);

            // Double-clicks on headers, empty space or columns with no field name are ignored, so
            // the command runs only for clicks on data columns.
            if (hitInfo.Column == null || string.IsNullOrWhiteSpace(hitInfo.Column.FieldName)) { return; }
            if (_emailBatchesRECViewModel.EmailDocGridRowDoubleClickCommand.CanExecute(null))
            {
                // The command gets a null parameter, so the row it acts on comes from view model
                // state rather than from this handler.
                _emailBatchesRECViewModel.EmailDocGridRowDoubleClickCommand.Execute(null);
            }
        }
    }
}
