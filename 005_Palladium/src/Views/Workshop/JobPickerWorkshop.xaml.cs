/*
 * Window that only loads its XAML; no DataContext is set here, so its bindings rely on whatever
 * the caller assigns.
 */
using Palladium.CustomControls;
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for JobPickerWorkshop.xaml
    /// </summary>
    public partial class JobPickerWorkshop : ViewBase
    {
        public JobPickerWorkshop()
        {
            InitializeComponent();
        }
    }
}
