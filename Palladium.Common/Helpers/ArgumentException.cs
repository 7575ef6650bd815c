namespace Palladium.Common.Helpers
{
    /// <summary>
    /// A rule of the entered data is broken (unknown allocation type, wrong account type, missing
    /// document number); its message is the ExceptionMessage text the dialog shows.
    /// </summary>
    public class ArgumentException : System.ArgumentException
    {
        public ArgumentException(string message)
            : base(message)
        {
        }
    }
}
