/*
 * Code-behind for a window bound to a new ImportSimplyViewModel; it closes when the view model
 * raises eventCloseForm and puts keyboard focus in txtLocation once loaded.
 */
using System;
using System.ComponentModel;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels;
using System.Windows.Threading;
using System.Windows;

using System.Windows.Controls;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for ImportSimply.xaml
    /// </summary>
    public partial class ImportSimply : ViewBase
    {

        #region "PRIVATE MEMBER VARIABLES"

        public ImportSimplyViewModel importSimplyViewModel;

        #endregion 

        #region "CONSTRUCTOR"
        public ImportSimply()
        {
            InitializeComponent();

            // Create ViewModel instance and set data context
            importSimplyViewModel = new ImportSimplyViewModel();
            DataContext = importSimplyViewModel;

            //Subscribe to events 
            importSimplyViewModel.eventCloseForm += new ImportSimplyViewModel.dlgtCloseForm(importSimplyViewModel_eventCloseForm);

            Loaded += LocationPicker_Loaded;
        }

        private void LocationPicker_Loaded(object sender, RoutedEventArgs e)
        {
            Dispatcher dispatch = Application.Current.MainWindow.Dispatcher;

            // Focus is posted twice through the main window's dispatcher, the outer call at Send
            // priority and the inner one at the default Normal priority, so Focus runs only after
            // work already queued when the window loads.
            dispatch.BeginInvoke(new Action(() =>
            {
                dispatch.BeginInvoke(new Action(SetFocusIntoNodeEditor), null);
            }), DispatcherPriority.Send, null);
        }

        private void SetFocusIntoNodeEditor()
        {
            txtLocation.Focus();
        }

        #endregion 

        private void importSimplyViewModel_eventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaches the close handler so the view model no longer holds a reference to this
            // window through it.
            importSimplyViewModel.eventCloseForm -= new ImportSimplyViewModel.dlgtCloseForm(importSimplyViewModel_eventCloseForm);
            base.OnClosing(e);
        }
    }
}
