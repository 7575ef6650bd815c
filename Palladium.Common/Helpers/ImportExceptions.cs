namespace Palladium.Common.Helpers
{
    /// <summary>
    /// The C# name of the settings library's exception of the same name: an import file row or column
    /// that cannot be read stops the import, and the message names it.
    /// </summary>
    internal class ImportArgumentException : NorreLio.Palladium.Common.Settings.ImportArgumentException
    {
        public ImportArgumentException(string message)
            : base(message)
        {
        }
    }
}
