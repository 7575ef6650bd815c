/*
 * Code-behind for a picker window bound to an AccountClassViewModel passed in by the caller. The
 * view model raises eventCloseForm to set the window's DialogResult and close it, and
 * double-clicking a list item asks the view model to close with a positive result. The close
 * handler is attached in the constructor and detached in OnClosing.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class AccountClassPicker : ViewBase
    {
        AccountClassViewModel _accountClassViewModel;

        public AccountClassPicker(AccountClassViewModel accountClassViewModel)
        {
            InitializeComponent();
            _accountClassViewModel = accountClassViewModel;
            this.DataContext = _accountClassViewModel;
            _accountClassViewModel.eventCloseForm += new AccountClassViewModel.dlgtCloseForm(AccountClassViewModel_eventCloseForm);
        }

        private void AccountClassViewModel_eventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _accountClassViewModel.eventCloseForm -= AccountClassViewModel_eventCloseForm;
            base.OnClosing(e);
        }

        private void ListView_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var srcObj = (DependencyObject)e.OriginalSource;
            // Walks up from the clicked visual, such as a text block inside an item's template, to
            // the nearest Control. A click anywhere inside a row then resolves to its
            // ListViewItem, while clicks that end on another control are ignored.
            while (srcObj != null && !(srcObj is Control))
            {
                srcObj = VisualTreeHelper.GetParent(srcObj);
            }
            if (srcObj.GetType().Name.ToString().Equals("ListViewItem"))
            {
                _accountClassViewModel.CloseAddForm(true);
            }
        }
    }
}
