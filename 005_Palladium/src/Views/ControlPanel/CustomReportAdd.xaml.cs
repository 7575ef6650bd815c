/*
 * Shows a modal add or edit form for custom reports on a CustRptViewModel it is given. It chooses
 * which command the action button runs and closes when the view model raises its close-form event.
 * The parameterless constructor only sets the height cap and the Loaded handler.
 */
using Palladium.ViewModels.ControlPanel;
using System.Linq;
using System.Windows;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CustomReportAdd.xaml
    /// </summary>
    public partial class CustomReportAdd : ViewBase
    {
        private CustRptViewModel _custRptViewModel;

        public CustomReportAdd()
        {
            InitializeComponent();
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            Loaded += new RoutedEventHandler(WindowLoaded);
        }

        public CustomReportAdd(CustRptViewModel custRptViewModel,bool isEdit)
        {
            InitializeComponent();
            // Limits the window height to the maximized primary screen height.
            MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _custRptViewModel = custRptViewModel;
            
            DataContext = _custRptViewModel;
            _custRptViewModel.eventCloseAddForm += CustRptViewModel_eventCloseAddForm;

            // In edit mode the button gets EditCommand only when at least one report is selected.
            // With no selection its command is left as it was. Add mode always gets SaveCommand.
            if (isEdit)
            {
                if (_custRptViewModel.SelectedCustRptEntities.Count() > 0)
                {
                    btnOperation.Command = custRptViewModel.EditCommand;
                }
            }
            else
            {
                btnOperation.Command = custRptViewModel.SaveCommand;
            }
            Loaded += new RoutedEventHandler(WindowLoaded);
        }

        private void CustRptViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Unhooks the close handler so the shared view model stops referring to this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _custRptViewModel.eventCloseAddForm -= CustRptViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
    }
}
