using System.Windows;
using System.Windows.Controls;

namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for test.xaml
    /// </summary>
    public partial class Test : Window
    {
        public Test()
        {
            InitializeComponent();
        }
    }
}
