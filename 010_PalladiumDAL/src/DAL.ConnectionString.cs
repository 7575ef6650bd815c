
/*
 * Holds the connection string the DAL methods pass to General.OpenConnection on each call.
 */
namespace Palladium.DAL
{
    public partial class DAL
    {

        private string _connectionString;

    }
}
