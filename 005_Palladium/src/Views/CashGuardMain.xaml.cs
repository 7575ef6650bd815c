/*
 * Creates its own CashGuardMainViewModel and binds it as the data context, and the window has no
 * other logic.
 */
using System.Windows;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class CashGuardMain : ViewBase
    {
        CashGuardMainViewModel cashGuardMainViewModel;
        public CashGuardMain()
        {
            InitializeComponent();
            cashGuardMainViewModel = new CashGuardMainViewModel();
            this.DataContext = cashGuardMainViewModel;
        }
    }
}
