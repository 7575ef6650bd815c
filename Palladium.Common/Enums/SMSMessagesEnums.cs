namespace Palladium.Common.Enums
{
    /// <summary>The lists of the SMS messages screen: messages waiting to go out, and the two kinds of replies.</summary>
    public enum SMSMessagesType
    {
        Outbox,
        CustomerReplay,
        SelderexReplay,
    }
}
