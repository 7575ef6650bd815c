/*
 * Shows the opening balances import window, bound to a new view model that can ask the window to
 * close through its close event. After the window loads, focus moves to the location button
 * through two queued dispatcher calls. The close subscription is removed as the window closes.
 */
namespace Palladium.Views.ControlPanel
{
    using System;
    using System.Windows;
    using System.Windows.Controls;
    using DevExpress.Xpf.Grid;
    using Palladium.Common.Helpers;
    using Palladium.ViewModels.ControlPanel;
    using System.ComponentModel;
    using System.Windows.Threading;

    /// <summary>
    /// Interaction logic for ImportOpeningBalances.xaml
    /// </summary>
    public partial class ImportOpeningBalances : Views.ViewBase
    {
        private OpeningBalancesViewModel _openingBalancesViewModel;

        public ImportOpeningBalances()
        {
            // The view model is set as DataContext before InitializeComponent, so the XAML
            // bindings resolve against it from the start.
            _openingBalancesViewModel = new OpeningBalancesViewModel();
            _openingBalancesViewModel.eventCloseForm += new OpeningBalancesViewModel.dlgtCloseForm(OpeningBalancesViewModel_eventCloseForm);
            this.DataContext = _openingBalancesViewModel;
            InitializeComponent();

            this.Loaded += LocationPicker_Loaded;
        }

        void LocationPicker_Loaded(object sender, RoutedEventArgs e)
        {
            Dispatcher mainDispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer call runs at Send priority, and the inner BeginInvoke queues the focus
            // change again at the default Normal priority, so it runs only after work already
            // queued ahead of it.
            mainDispatcher.BeginInvoke(new Action(delegate ()
            {
                mainDispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor));
            }), DispatcherPriority.Send);
        }            

        private void SetFocusIntoNodeEditor()
        {
            this.btnLocation.Focus();
        }

        private void OpeningBalancesViewModel_eventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate for the same method and target compares equal, so this removes the
            // subscription added in the constructor and the view model stops holding this window.
            _openingBalancesViewModel.eventCloseForm -= new OpeningBalancesViewModel.dlgtCloseForm(OpeningBalancesViewModel_eventCloseForm);
            base.OnClosing(e);
        }
    }
}
