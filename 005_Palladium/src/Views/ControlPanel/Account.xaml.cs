/*
 * Code-behind for a window that only loads its XAML-defined content and limits the window's height
 * to the height of a maximized window on the primary screen.
 */
using System.Data.SqlClient;
using System.Windows;
using System.Windows.Controls;
using Palladium.CustomControls;

using DevExpress.Xpf.Ribbon;
using System.Collections.Concurrent;
using Palladium.ViewModels.ControlPanel;
using Palladium.Common;
using DevExpress.Xpf.Core;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for Account.xaml
    /// </summary>
    public partial class Account : ViewBase
    {
        public Account()
        {
            InitializeComponent();
            // Caps the height so that tall content cannot grow the window past the primary
            // screen's maximized height.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
        }
    }
}
