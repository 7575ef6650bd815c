/*
 * Dialog for picking an account, driven by the AccountPickerViewModel passed in, which also serves
 * as the data context. The view model ends the dialog by raising its close event with a result,
 * and this window copies that result into DialogResult. The handler is attached in the constructor
 * and detached in OnClosing, so the view model drops its reference to the window once it closes.
 * After loading, focus moves into the search editor hosted in a bar item. A double-click on a list
 * row asks the view model to close with a positive result.
 */
using System;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Windows;
using System.Windows.Controls;
using Palladium.CustomControls;

using DevExpress.Xpf.Ribbon;
using System.Collections.Concurrent;
using Palladium.ViewModels.ControlPanel;
using System.Windows.Media;
using Palladium.Common;
using DevExpress.Xpf.Core;
using System.Windows.Threading;
using System.Windows.Input;
using DevExpress.Xpf.LayoutControl;
using Palladium.ViewModels;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Bars;

using System.Windows.Controls.Primitives;
using DevExpress.Utils.About;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for AccountPicker.xaml
    /// </summary>
    public partial class AccountPicker : ViewBase
	{

        private AccountPickerViewModel _accountPickerViewModel;

        public AccountPicker(AccountPickerViewModel accountPickerViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            _accountPickerViewModel = accountPickerViewModel;
            this.DataContext = _accountPickerViewModel;
            _accountPickerViewModel.eventCloseListForm +=
                new AccountPickerViewModel.dlgtCloseListForm(AccountPickerViewModel_eventCloseListForm);

            // When departments are hidden, the window is locked to a narrower width of 522;
            // otherwise the size from the XAML stands.
            if (!_accountPickerViewModel.ShowDepartments)
            {
                this.MinWidth = 522;
                this.Width = 522;
            }
            this.Loaded += AccountPicker_Loaded;
        }

        /// <summary>
        /// Focus is deferred through two dispatcher hops. The outer call runs at Send priority and
        /// queues the inner call at the default Normal priority, so the focus call runs only after
        /// work already queued ahead of it.
        /// </summary>
        private void AccountPicker_Loaded(object sender, RoutedEventArgs e)
        {
            Dispatcher dispatcher = Application.Current.MainWindow.Dispatcher;
            dispatcher.BeginInvoke(
                new Action(() =>
                {
                    dispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor));
                }),
                System.Windows.Threading.DispatcherPriority.Send);
            return;
        }

        /// <summary>
        /// Precondition: txtSearch is a BarItem whose first link is a BarEditItemLink with its
        /// editor already created.
        /// </summary>
        private void SetFocusIntoNodeEditor()
        {
            (
                
                ((txtSearch as BarItem).Links[0] as BarEditItemLink).Editor
                ).Focus();
        }

        /// <summary>
        /// Copies the view model's result flag into DialogResult, then closes the window.
        /// </summary>
        private void AccountPickerViewModel_eventCloseListForm(bool pDialogResult)
        {
            this.DialogResult = pDialogResult;
            Close();
        }

        private void SelectedCustomerChange_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {

        }

        /// <summary>
        /// A new delegate for the same method and target compares equal, so this -= removes the
        /// handler that the constructor added.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _accountPickerViewModel.eventCloseListForm -= 
                new AccountPickerViewModel.dlgtCloseListForm(AccountPickerViewModel_eventCloseListForm);
            base.OnClosing(e);
        }

        /// <summary>
        /// Walks up the visual tree from the element actually clicked to the nearest Control. It
        /// confirms the pick only when that control is a ListViewItem, so double-clicks on other
        /// parts of the list do nothing.
        /// </summary>
        private void ListView_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var d = (DependencyObject)e.OriginalSource;
            while (!(d is Control))
            {
                d = VisualTreeHelper.GetParent(d);
            }
            // The check compares the type name exactly, so a subclass of ListViewItem with a
            // different name does not count.
            if (d.GetType().Name.ToString().Equals("ListViewItem"))
            {
                _accountPickerViewModel.CloseAddForm(true);
            }
        }
    }
}
