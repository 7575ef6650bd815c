namespace Palladium.Common.Enums
{
    /// <summary>
    /// Tabs of the CRM dashboard (CRMActivityViewModel.SelectedTab is the tab's index): Pending is
    /// "My Actions", the current user's actions still to be done.
    /// </summary>
    public enum CRMActivityMasterTabs
    {
        Pending = 3,
    }
}
