/*
 * Image viewer window bound to a view model supplied by the caller, with an OK button that closes
 * it.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CommonImageViewer.xaml
    /// </summary>
    public partial class CommonImageViewer : ViewBase
    {
        CommonImageViewerViewModel _commonImageViewerViewModel;

        public CommonImageViewer(CommonImageViewerViewModel commonImageViewerViewModel)
        {
            InitializeComponent();
            _commonImageViewerViewModel = commonImageViewerViewModel;
            this.DataContext = _commonImageViewerViewModel;
        }
        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            // Closes without setting DialogResult, so a caller that opened this window with
            // ShowDialog receives false.
            this.Close();
        }
    }
}
