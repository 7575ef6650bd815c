namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// tblAccounts.intAccClass of the asset accounts the Pastel conversion maps by class description
    /// (001 frmImportPastelConvWizard.FetchClassTypeAsset: asset classes 0-9).
    /// </summary>
    public enum EnAccClass
    {
        EnAsset = 0,
        EnCash = 1,
        EnBank = 2,
        EnAccountsReceivable = 3,
        EnAllowanceForBadDebts = 4,
        EnInventory = 5,
        EnInvestments = 6,
        EnFixedAsset = 7,
        EnAccumAmortAndDepreciation = 8,
        EnOtherAsset = 9
    }

    /// <summary>
    /// tblAccounts.intAccClass of the liability (10-20), equity (21-28), revenue (29-33) and expense (34-45)
    /// classes, numbered as 001's FetchClassType functions and mSysFunctions.AccountClass; UNDEFINED for a
    /// description that matches none.
    /// </summary>
    public enum Classes
    {
        UNDEFINED = -1,
        CLSLIABILITYTYPE = 10,
        CLSLIABILITYTYPECASH = 11,
        CLSLIABILITYTYPECREDCARD = 12,
        CLSLIABILITYTYPESUPPLIERS = 13,
        CLSLIABILITYTYPEOTHERPAY = 14,
        CLSLIABILITYTYPESALESTAXPAYABLE = 15,
        CLSLIABILITYTYPEPAYROLLTAX = 16,
        CLSLIABILITYTYPEEMPDEDUCTIONS = 17,
        CLSLIABILITYTYPEINCOMETAX = 18,
        CLSLIABILITYTYPESHOUTERM = 19,
        CLSLIABILITYTYPELONGTERM = 20,
        CLSEQTYPE = 21,
        CLSEQTYPECASH = 22,
        CLSEQTYPEOWNERCTR = 23,
        CLSEQTYPEOWNERWDRWL = 24,
        CLSEQTYPESHARECAP = 25,
        CLSEQTYPEDIVIDENDS = 26,
        CLSEQTYPERETAINEROC = 27,
        CLSEQTYPECURRENTROC = 28,
        CLSREVENUETYPE = 29,
        CLSREVENUETYPEOPREV = 30,
        CLSREVENUETYPEOTHERREV = 31,
        CLSREVENUETYPEINVINCOME = 32,
        CLSREVENUETYPEGAIN = 33,
        CLSEXPENSETYPE = 34,
        CLSEXPENSETYPECOGS = 35,
        CLSEXPENSETYPEOPEXP = 36,
        CLSEXPENSETYPEADDEXP = 37,
        CLSEXPENSETYPEAMORTDEPRECIATION = 38,
        CLSEXPENSETYPEBADDEBTEXP = 39,
        CLSEXPENSETYPEEMPBENEFITS = 40,
        CLSEXPENSETYPEPAYROLLEXP = 41,
        CLSEXPENSETYPEINTERESTEXP = 42,
        CLSEXPENSETYPETAXEXP = 43,
        CLSEXPENSETYPENONOPEXP = 44,
        CLSEXPENSETYPELOSSEXP = 45
    }

    /// <summary>
    /// The tblInv.intType the converted journal codes are imported with: journal items
    /// (mEnums.PL_InvItemType.Journal).
    /// </summary>
    public enum EnInventoryGroup
    {
        ConvImportedGrp = (int)NorreLio.Palladium.Common.Settings.mEnums.PL_InvItemType.Journal
    }
}
