/*
 * Binds the FormJEReport window to the given view model, setting DataContext before
 * InitializeComponent so the XAML bindings resolve against it as they load.
 */
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Reports
{
    /// <summary>
    /// Interaction logic for FormJEReport.xaml
    /// </summary>
    public partial class FormJEReport : ViewBase
    {
        ViewModels.FormJEReportViewModel _formJEReportViewModel;
        public FormJEReport(ViewModels.FormJEReportViewModel formJEReportViewModel)
        {
            _formJEReportViewModel = formJEReportViewModel;
            
            this.DataContext = _formJEReportViewModel;

            InitializeComponent();
           
        }
    }
}
