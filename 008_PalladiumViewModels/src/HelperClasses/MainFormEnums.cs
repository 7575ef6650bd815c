namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The module screens the landing page opens: the WPF module pages (GeneralLedger … Workshop, HomeMain)
    /// and the main program's WinForms module forms (frmMain_*, frmPalladWorkspace, frmPalladiumHelp).
    /// </summary>
    public enum MainForm
    {
        HomeMain,
        GeneralLedger,
        AccountsPayable,
        AccountReceivable,
        Inventory,
        Warehouse,
        Business,
        PointofSale,
        Workshop,
        Manufacturing,
        FixedAssets,
        CRM,
        SMS,
        Summary,
        ControlPanel,
        Help,
        frmMain_GL,
        frmMain_AP,
        frmMain_AR,
        frmMain_Inv,
        frmMain_Warehouse,
        frmMain_Business,
        frmMain_PointOfSale,
        frmMain_Workshop,
        frmMain_Manufacturing,
        frmMain_FixedAssets,
        frmMain_CRM,
        frmMain_SMS,
        frmMain_Summary,
        frmMain_ControlPanel,
        frmPalladWorkspace,
        frmPalladiumHelp
    }

    /// <summary>How a module page is shown: inside the main window (Yes / IsMainForm / UserControl), as its
    /// own window (Form) or as a dashboard (IsDashboard).</summary>
    public enum IsMainForm
    {
        Yes,
        IsMainForm,
        UserControl,
        Form,
        IsDashboard
    }
}
