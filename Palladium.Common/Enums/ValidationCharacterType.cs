namespace Palladium.Common.Enums
{
    /// <summary>
    /// tblTaxCodes.intValidationCharacterType: 0 to 2 are the character rules an order number must keep
    /// (the POS order-number box checks them); Any is the value of a tax code without a rule.
    /// </summary>
    public enum ValidationCharacterType
    {
        Any = 3
    }
}
