/*
 * License agreement window, with no behaviour beyond loading its XAML.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;

namespace Palladium.Views.Help
{
    /// <summary>
    /// Interaction logic for LicenseAgreement.xaml
    /// </summary>
    public partial class LicenseAgreement : ViewBase
    {
        public LicenseAgreement()
        {
            InitializeComponent();
        }
    }
}
