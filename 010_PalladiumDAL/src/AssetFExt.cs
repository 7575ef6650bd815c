/*
 * Adds a read-only Size that shows the inherited intSize as kilobyte text.
 */
using System;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public class AssetFExt : AssetF
    {
        public String Size
        {
            get { return String.Format("{0:N2} KB", intSize); }
        }
    }
}
