namespace Palladium.Common.Helpers
{
    /// <summary>
    /// The C# callers' name for the settings library's exception of the same name: one thrown here
    /// is caught as that one and shown by the error dialog with its title and remedy.
    /// </summary>
    internal class InvalidUserOperationException : NorreLio.Palladium.Common.Settings.InvalidUserOperationException
    {
        public InvalidUserOperationException(string message)
            : base(message)
        {
        }
    }

    /// <summary>The SMS gateway refused a send or its settings are wrong.</summary>
    internal class SMSGatewayException : NorreLio.Palladium.Common.Settings.SMSGatewayException
    {
        public SMSGatewayException(string message)
            : base(message)
        {
        }
    }

    /// <summary>The cost-centre allocation of a journal is incomplete or its template is missing.</summary>
    internal class CentersAllocationException : NorreLio.Palladium.Common.Settings.CentersAllocationException
    {
        public CentersAllocationException(string message)
            : base(message)
        {
        }
    }

    /// <summary>A date lies outside the period the company's years cover (e.g. no last year yet).</summary>
    internal class DateOutOfRangeException : NorreLio.Palladium.Common.Settings.DateOutOfRangeException
    {
        public DateOutOfRangeException(string message)
            : base(message)
        {
        }
    }

    /// <summary>An item the document or import names is not in inventory.</summary>
    internal class InventoryNotFoundException : NorreLio.Palladium.Common.Settings.InventoryNotFoundException
    {
        public InventoryNotFoundException(string message)
            : base(message)
        {
        }
    }
}
