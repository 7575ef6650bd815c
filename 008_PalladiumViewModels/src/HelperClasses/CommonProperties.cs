namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// What the view models share about the session: the logged-in user with its rights, the
    /// company's currency formats, and the mode ("Add"/"Edit") of the document being worked on.
    /// </summary>
    public static class CommonProperties
    {
        public static User PL_oCurrentUser { get; set; } = new User();

        public static CurrencyFormat oCurrencyFormat { get; } = new CurrencyFormat();

        public static string PL_Type { get; set; } = string.Empty;
    }
}
