/*
 * Hosts the period close window over a PeriodCloseViewModel built from an optional SqlConnection,
 * passed through as null when the caller gives none; the window closes when the view model raises
 * eventCloseForm and detaches that handler in OnClosing.
 */
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;
using System.Data.SqlClient;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for PeriodClose.xaml
    /// </summary>
    public partial class PeriodClose : ViewBase
    {
        PeriodCloseViewModel periodCloseViewModel;
        public PeriodClose(SqlConnection conn = null)
        {
            // The view model is created and bound before InitializeComponent runs.
            periodCloseViewModel = new PeriodCloseViewModel(conn);
            DataContext = periodCloseViewModel;
            periodCloseViewModel.eventCloseForm += PeriodCloseViewModel_eventCloseForm;

            InitializeComponent();
        }

        private void PeriodCloseViewModel_eventCloseForm()
        {
            this.Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            periodCloseViewModel.eventCloseForm -= PeriodCloseViewModel_eventCloseForm;            
            base.OnClosing(e);
        }
    }
}
