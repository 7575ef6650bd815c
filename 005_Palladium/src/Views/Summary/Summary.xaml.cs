/*
 * Summary user control that creates a SummaryViewModel and binds it as its DataContext.
 */
using Palladium.ViewModels.Summary;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Summary
{
    /// <summary>
    /// Interaction logic for Summary.xaml
    /// </summary>
    public partial class Summary : ControlViewBase
    {
        /// <summary>
        /// Public, so other code can reach the same instance the control is bound to.
        /// </summary>
        public SummaryViewModel summaryViewModel;
        public Summary()
        {
            InitializeComponent();
            summaryViewModel = new SummaryViewModel();
            this.DataContext = summaryViewModel;
        }
    }
}
