namespace Palladium.Common.Enums
{
    /// <summary>
    /// The document type an authorisation is tracked under when a user with the right approves a
    /// change to a document; sales invoices and credit notes are the settings library's
    /// AuthType.Sales.
    /// </summary>
    public enum AdjustType
    {
        InvoiceCredits = NorreLio.Palladium.Common.Settings.mEntEnums.AuthType.Sales
    }
}
