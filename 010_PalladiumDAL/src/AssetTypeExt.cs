/*
 * Extends the asset-type record with a depreciation account and an expense account, held as text
 * fields that start empty rather than null.
 */
using System;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public class AssetTypeExt : AssetType
    {
        private String depreciationAccount = String.Empty;
        public String DepreciationAccount
        {
            get { return depreciationAccount; }
            set { depreciationAccount = value; }
        }

        private String expenseAccount = String.Empty;
        public String ExpenseAccount
        {
            get { return expenseAccount; }
            set { expenseAccount = value; }
        }
    }
}
