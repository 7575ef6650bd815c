namespace Palladium.Common.Helpers
{
    /// <summary>
    /// The C# name of the settings library's exception of the same name: a report or mail that
    /// finds no rows (or no company options) stops with it, and the error dialog shows it as such.
    /// </summary>
    internal class NoDataFoundException : NorreLio.Palladium.Common.Settings.NoDataFoundException
    {
        public NoDataFoundException()
            : base("No data was found for your selection.")
        {
        }

        public NoDataFoundException(string message)
            : base(message)
        {
        }
    }

    /// <summary>Sending through the company's mail server failed; the inner exception says why.</summary>
    internal class MailMailServerException : NorreLio.Palladium.Common.Settings.MailMailServerException
    {
        public MailMailServerException(string message)
            : base(message)
        {
        }

        public MailMailServerException(string message, System.Exception innerException)
            : base(message, innerException)
        {
        }
    }

    /// <summary>Handing a mail to Outlook failed; the inner exception says why.</summary>
    internal class MailOutlookException : NorreLio.Palladium.Common.Settings.MailOutlookException
    {
        public MailOutlookException(string message, System.Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
