namespace Palladium.Common.Enums
{
    /// <summary>How often a contract billing type charges (tblContractBillTypes intChargeonFreqType, as the contract billing type form stores it).</summary>
    public enum ChargeFrequencyType
    {
        None = 0,
        Weekly = 1,
        Monthly = 2,
        Quarterly = 3,
        SixMonthly = 4,
        Yearly = 5,
        Annually = 5
    }
}
