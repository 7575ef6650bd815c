using System.Configuration;

namespace Palladium.Common
{
    /// <summary>
    /// Switches shared by the repositories: whether the program's Web API is used and which
    /// company database it works on. IsApiAvail stays false unless set, so the repositories take
    /// their local (direct database) path.
    /// </summary>
    public static class SharedConstants
    {
        /// <summary>True when the repositories call the Web API instead of the local services.</summary>
        public static bool IsApiAvail { get; set; }

        /// <summary>Company database ("paldb" + company) the API works on; sent with every call.</summary>
        public static string APIDatabaseName { get; set; } = string.Empty;

        /// <summary>Base address of the Web API, from the "PalladiumApiBaseAddress" app setting.</summary>
        public static string APIBaseAddress { get; set; } =
            ConfigurationManager.AppSettings["PalladiumApiBaseAddress"] ?? string.Empty;
    }
}
