/*
 * Defines two outcome enums, one for bank linking and one for provider refresh. Each member has an
 * explicit value, so its integer stays fixed even if the members are reordered.
 */
namespace Palladium.Entities.Yodlee
{
    public enum YodleeBankLinkOutcome
    {
        Cancelled = 0,
        Pending = 1,
        Completed = 2,
        NotStarted = 3,
        NoResult = 4,
    }

    public enum YodleeProviderRefreshOutcome
    {
        UserInputRequired = 0,
        Unknown = 1,
        Failed = 2,
        Completed = 3,
    }

}
