/*
 * Window code-behind whose constructor only loads the components defined in its XAML; it sets no
 * data context and wires up no events.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CashBank.xaml
    /// </summary>
    public partial class CashBank : ViewBase
    {
        public CashBank(decimal amt, string IPAddress,int PortNumber)
        {
            InitializeComponent();
        }
    }
}
