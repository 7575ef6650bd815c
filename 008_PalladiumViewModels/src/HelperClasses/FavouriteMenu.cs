namespace Palladium.DataAccess.Repository.POS
{
    /// <summary>The favourite shortcuts on the landing page; each opens its form (LandingPageViewModel.OpenFavouriteFom).</summary>
    public enum FavouriteMenu
    {
        Cashbook,
        RecPayJournal,
        Journal,
        AP_Inv,
        AP_Pmt,
        AR_SI,
        AR_Rec,
        POSCashier
    }
}
