using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("Palladium.BusinessService")]
[assembly: InternalsVisibleTo("Palladium.ViewModels")]
[assembly: InternalsVisibleTo("Palladium.Views")]
[assembly: InternalsVisibleTo("Palladium.Tests")]

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// The Visual Basic code's names Palladium.Common.Helpers.InvalidUserOperationException and the
    /// like. The C# types of these names are internal (their C# users see them), so a VB file that
    /// imports this namespace and NorreLio.Palladium.Common.Settings gets the settings library's
    /// exception by the plain name; a VB name written out with this namespace finds these, the
    /// members of a module. Each is the settings library's exception of its name.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class VisualBasicNames
    {
        public class InvalidUserOperationException : NorreLio.Palladium.Common.Settings.InvalidUserOperationException
        {
            public InvalidUserOperationException(string message) : base(message) { }
        }

        public class SMSGatewayException : NorreLio.Palladium.Common.Settings.SMSGatewayException
        {
            public SMSGatewayException(string message) : base(message) { }
        }

        public class UserPrivilegeException : NorreLio.Palladium.Common.Settings.UserPrivilegeException
        {
            public UserPrivilegeException(string message) : base(message) { }
        }

        public class NoDataFoundException : NorreLio.Palladium.Common.Settings.NoDataFoundException
        {
            public NoDataFoundException(string message) : base(message) { }
        }

        public class MailMailServerException : NorreLio.Palladium.Common.Settings.MailMailServerException
        {
            public MailMailServerException(string message) : base(message) { }
            public MailMailServerException(string message, System.Exception innerException) : base(message, innerException) { }
        }

        public class MailOutlookException : NorreLio.Palladium.Common.Settings.MailOutlookException
        {
            public MailOutlookException(string message, System.Exception innerException) : base(message, innerException) { }
        }

        public class ImportArgumentException : NorreLio.Palladium.Common.Settings.ImportArgumentException
        {
            public ImportArgumentException(string message) : base(message) { }
        }
    }
}
