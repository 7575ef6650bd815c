/*
 * Holds one connection string in a static property shared process-wide.
 */
namespace RennoLia
{
    public class staticSettings
    {
        public staticSettings()
        {

        }

        /// <summary>
        /// Null until some caller assigns it.
        /// </summary>
        public static string CnnString { get; set; }


    }
}
