/*
 * List window for SMS reminders, bound to a RemindersViewModel it creates. When the view model
 * asks to open the add form, the window shows a modal SMSReminder that shares the same view model.
 * That dialog's edits and saves act directly on this list's data.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels.SMS;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSReminders.xaml
    /// </summary>
    public partial class SMSReminders : ViewBase
    {
        RemindersViewModel _remindersViewModel;

        public SMSReminders()
        {
            InitializeComponent();
            _remindersViewModel = new RemindersViewModel();
            this.DataContext = _remindersViewModel;
            _remindersViewModel.eventOpenAddForm += new RemindersViewModel.dlgtOpenAddForm(remindersViewModel_eventOpenAddForm);
        }

        void remindersViewModel_eventOpenAddForm(Boolean isEdit)
        {
            // Owner ties the dialog to this window, and isEdit is passed on to choose between the
            // save and edit commands.
            var viewSMSReminder = new SMSReminder(_remindersViewModel, isEdit) { Owner = this };
            viewSMSReminder.ShowDialog();
        }
        
        /// <summary>
        /// Ribbon handler that hands this window to CommonFunctions.SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
