namespace Palladium.PointOfSale
{
    using System.Windows;
    using System.Windows.Controls;
    using Palladium.Common.Enums;
    using Palladium.ViewModels.PointOfSale;

    /// <summary>
    /// Asked after tender when the document is not printed automatically: how the document goes
    /// to the customer (printed, previewed, saved as PDF, e-mailed), with the e-mail address and
    /// the news subscription. OK stores the choice in PrintOptionType (DialogResult true);
    /// Cancel sends nothing.
    /// </summary>
    public partial class DistributionMethod : Palladium.Views.ViewBase
    {
        private readonly POSDashboardViewModel _posDashboardViewModel;

        public DistributionMethod(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posDashboardViewModel;
            DataContext = _posDashboardViewModel;
            RadioFor(_posDashboardViewModel.PrintOptionType).IsChecked = true;
        }

        private RadioButton RadioFor(PrintOption printOption)
        {
            switch (printOption)
            {
                case PrintOption.PrinAndtPreview: return rbPrintAndPreview;
                case PrintOption.SaveAsPDF: return rbSaveAsPDF;
                case PrintOption.SaveAndPrint: return rbSaveAndPrint;
                case PrintOption.Email: return rbEmail;
                case PrintOption.Email_Print: return rbEmailPrint;
                default: return rbPrint;
            }
        }

        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            foreach (PrintOption printOption in new[] { PrintOption.Print, PrintOption.PrinAndtPreview, PrintOption.SaveAsPDF, PrintOption.SaveAndPrint, PrintOption.Email, PrintOption.Email_Print })
            {
                if (RadioFor(printOption).IsChecked == true)
                {
                    _posDashboardViewModel.PrintOptionType = printOption;
                }
            }
            DialogResult = true;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
        }
    }
}
