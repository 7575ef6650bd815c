/*
 * Extends the asset with two text fields, a center name and an asset type name, each starting as
 * an empty string rather than null.
 */
using System;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public class AssetExt : Asset
    {
        private String centerName = String.Empty;
        public String CenterName
        {
            get { return centerName; }
            set { centerName = value; }
        }

        private String assetType = String.Empty;
        public String AssetType
        {
            get { return assetType; }
            set { assetType = value; }
        }
    }
}
