/*
 * Hosts the approval setup window, which builds its own POAppSetupViewModel and binds it. After
 * binding, tabs are removed by two view model flags: the PO tabs when POApprovalsSetup is false,
 * the IR tabs when IRApprovalsSetup is false. The view model's events open the approver edit
 * dialog, which shares the same view model, and close this window; OnClosing detaches both
 * handlers. Each tab switch sends the selected tab's name back to the view model.
 */
using System.ComponentModel;
using System.Windows.Markup;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;


namespace Palladium.Views.ControlPanel
{
    public partial class POAppSetup : ViewBase
    {
        #region Variable Declaration
        POAppSetupViewModel pOAppSetupViewModel;

        #endregion
        #region Constructors
        public POAppSetup()
        {
            InitializeComponent();

            pOAppSetupViewModel = new POAppSetupViewModel();
            DataContext = pOAppSetupViewModel;
            pOAppSetupViewModel.EventOpenPOApproversEditNewForm += POAppSetupViewModel_EventOpenPOApproversEditNewForm;
            pOAppSetupViewModel.EventClosePOApprovers += POAppSetupViewModel_EventClosePOApprovers;
            // This runs after the view model exists so its flags can be read; with both flags
            // false all six tabs are removed.
            RemoveTab(pOAppSetupViewModel.POApprovalsSetup, pOAppSetupViewModel.IRApprovalsSetup);
            
        }

        public void POAppSetupViewModel_EventOpenPOApproversEditNewForm()
        {
            // The dialog is modal and gets no Owner, so this call blocks until it closes.
            POApproversEditNew pOAppSetup = new POApproversEditNew(pOAppSetupViewModel);
            pOAppSetup.ShowDialog();
        }

        public void POAppSetupViewModel_EventClosePOApprovers()
        {
            Close();
        }

        public void RemoveTab(bool POApprovalsSetup,bool IRApprovalsSetup)
        {
            if (!POApprovalsSetup)
            {
                tabApprovers.RemoveTabItem(tabUsers);
                tabApprovers.RemoveTabItem(tabVendors);
                tabApprovers.RemoveTabItem(tabNotifications);
            }
            if (!IRApprovalsSetup)
            {
                tabApprovers.RemoveTabItem(tabIRUsers);
                tabApprovers.RemoveTabItem(tabEmployee);
                tabApprovers.RemoveTabItem(tabIRNotifications);
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            pOAppSetupViewModel.EventOpenPOApproversEditNewForm -= POAppSetupViewModel_EventOpenPOApproversEditNewForm;
            pOAppSetupViewModel.EventClosePOApprovers -= POAppSetupViewModel_EventClosePOApprovers;
            base.OnClosing(e);
        }
        private void tabApprovers_SelectionChanged(object sender, DevExpress.Xpf.Core.TabControlSelectionChangedEventArgs e)
        {
            // The view model check covers the event firing during InitializeComponent, before the
            // view model field is assigned.
            if (tabApprovers.SelectedValue != null && pOAppSetupViewModel != null)
            {
                pOAppSetupViewModel.SelectedTabChanged(((DevExpress.Xpf.Core.DXTabItem)tabApprovers.SelectedValue).Name);
            }
        }
        #endregion
    }

}
