/*
 * Code-behind for the main summary view; it only loads its XAML and has no logic of its own.
 */
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for MainSummary.xaml
    /// </summary>
    public partial class MainSummary : UserControl
    {
        #region Constructor
        public MainSummary()
        {
            InitializeComponent();
        }
        #endregion
    }
}
