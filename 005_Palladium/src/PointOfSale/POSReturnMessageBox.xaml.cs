/*
 * Question box asking whether a return is single or multiple. It reports the choice through
 * ReturnType instead of DialogResult: "SingleReturn" or "MultiReturn" from the two buttons. If the
 * box is cancelled or closed any other way, ReturnType keeps the empty string set in the
 * constructor.
 */
using System;
using System.Windows;
using System.Windows.Media.Imaging;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// POSReturnMessageBox.xaml
    /// </summary>
    public partial class POSReturnMessageBox : ViewBase
    {
        public string ReturnType { get; set; }

        public POSReturnMessageBox()
        {
            InitializeComponent();

            messagebox.Source = new BitmapImage(new Uri("/Palladium.Assets;component/PointOfSale/questionPOS.png", UriKind.Relative));
            ReturnType = "";
        }

        private void btnSingleReturn_Click(object sender, RoutedEventArgs e)
        {
            ReturnType = "SingleReturn";
            Close();
        }

        private void btnMultiReturn_Click(object sender, RoutedEventArgs e)
        {
            ReturnType = "MultiReturn";
            Close();
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
