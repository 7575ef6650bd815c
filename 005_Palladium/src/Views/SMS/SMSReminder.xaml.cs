/*
 * Add and edit dialog for an SMS reminder that works on the RemindersViewModel of the list window
 * that opened it. The isEdit flag chooses which view model command the OK button runs. A customer
 * picker opened on request copies the chosen customer back into the view model. Both event
 * handlers are removed on closing so the shared view model keeps no reference to this dialog.
 */
using Palladium.ViewModels;
using Palladium.ViewModels.SMS;
using System;
using System.Windows;
using System.Windows.Threading;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSReminder.xaml
    /// </summary>
    public partial class SMSReminder : ViewBase
    {
        RemindersViewModel _remindersViewModel;
        CustomerPicker customerPicker;

        /// <summary>
        /// Pass isEdit as true only when SelectedSMSRemindersEntity is already set on the view
        /// model.
        /// </summary>
        public SMSReminder(RemindersViewModel reminderViewModel, Boolean isEdit)
        {
            InitializeComponent();
            Common.Helpers.CommonFunctions.SetupSpellChecker(txtMessage);
            _remindersViewModel = reminderViewModel;
            _remindersViewModel.eventOpenCustomerPickerForm += new RemindersViewModel.dlgtOpenCustomerPickerForm(reminderViewModel_eventOpenCustomerPickerForm);
            _remindersViewModel.eventCloseAddForm += new RemindersViewModel.dlgtCloseAddForm(reminderViewModel_eventCloseAddForm);

            if (isEdit)
            {
                // If editing with no selected entity or an ID of 0, btnOk.Command is not assigned
                // here.
                if (_remindersViewModel.SelectedSMSRemindersEntity != null && _remindersViewModel.SelectedSMSRemindersEntity.ID != 0)
                {
                    btnOk.Command = _remindersViewModel.EditRemindersCommand;
                }
            }
            else
            {
                btnOk.Command = _remindersViewModel.SaveRemindersCommand;
            }
            this.DataContext = _remindersViewModel;
            this.Loaded += new RoutedEventHandler(CustomerPicker_Loaded);
        }

        void CustomerPicker_Loaded(object sender, RoutedEventArgs e)
        {
            var dispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer call at Send priority posts a second call at the default Normal priority,
            // so the focus moves to the search button only after work already queued when the
            // window loads.
            dispatcher.BeginInvoke((Action)(() => { dispatcher.BeginInvoke((Action)SetFocusIntoNodeEditor); }), DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            btnSearch.Focus();
        }

        void reminderViewModel_eventOpenCustomerPickerForm()
        {
            // A fresh picker view model is built on every request, so no earlier choice carries
            // over.
            var viewmodel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            customerPicker = new CustomerPicker(viewmodel);
            Boolean? result = customerPicker.ShowDialog();

            // A false or null result, for example from a cancelled picker, leaves CustDesc and
            // CustName unchanged.
            if (result == true)
            {
                _remindersViewModel.CustDesc = viewmodel.CustDesc;
                _remindersViewModel.CustName = viewmodel.CustName;
            }
           
        }

        void reminderViewModel_eventCloseAddForm()
        {
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _remindersViewModel.eventOpenCustomerPickerForm -= new RemindersViewModel.dlgtOpenCustomerPickerForm(reminderViewModel_eventOpenCustomerPickerForm);
            _remindersViewModel.eventCloseAddForm -= new RemindersViewModel.dlgtCloseAddForm(reminderViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }

        private void txtMessage_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // Handling Return in the preview phase stops Enter from reaching the message box.
            if (e.Key == System.Windows.Input.Key.Return)
                e.Handled = true;
        }
    }
}
