namespace Palladium.Entities.CommonEntity
{
    /// <summary>What an electronic-funds step recorded in tblEFTDetails did (strEFTType).</summary>
    public enum EFTTransactionType
    {
        Payment = 0,
    }

    /// <summary>The module an electronic-funds step was made from (tblEFTDetails.intModuleType).</summary>
    public enum EFTTransactionModuleType
    {
        Invoicing = 0,
    }
}
