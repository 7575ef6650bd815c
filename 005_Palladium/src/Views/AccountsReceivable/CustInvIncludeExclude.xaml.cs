/*
 * Shows customer invoice include/exclude data from the SalesPersonsViewModel it is handed, so it
 * reads and edits the same instance as the window that opened it.
 */
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for CustInvIncludeExclude.xaml
    /// </summary>
    public partial class CustInvIncludeExclude : ViewBase
    {
        private SalesPersonsViewModel _salesPersonsViewModel;
        public CustInvIncludeExclude(SalesPersonsViewModel salesPersonsViewModel)
        {
            InitializeComponent();
            _salesPersonsViewModel = salesPersonsViewModel;
            this.DataContext = _salesPersonsViewModel;
        }
    }
}
