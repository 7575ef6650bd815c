using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace Palladium.DAL
{
    /// <summary>
    /// One side of a depreciation posting; a full posting is a debit entry and a credit entry.
    /// </summary>
    public class Depreciation
    {
        /// <summary>
        /// The date the transaction/depreciation will be booked in
        /// </summary>
        public DateTime TransactionDate { get; set; }
        /// <summary>
        /// This is not the asset's description, this is the description of the selected asset type
        /// </summary>
        public String AssetType { get; set; }
        public String AccNumber { get; set; }
        public String AccDescription { get; set; }
        public Decimal Debit { get; set; }
        public Decimal Credit { get; set; }
        public Boolean IsCredit { get; set; }

        /// <summary>
        /// A reference of the asset this depreciation relates to
        /// </summary>
        public DepreciatableAsset Asset { get; set; }
        /// <summary>
        /// This list has only 2 rows, the debit and the credit entries
        /// </summary>
        public List<Depreciation> DepreciationList { get; set; }
        public string AssetCode { get; set; }
        public string AssetDescription { get; set; }

        /// <summary>
        /// The amount goes to Credit or to Debit according to isCredit, so the other side stays 0.
        /// </summary>
        public Depreciation(DateTime date, String assetDescription, String assetType, String accountNumber, String accountDesc, Boolean isCredit, Decimal amount, DepreciatableAsset objAsset, List<Depreciation> lstDepreciation = null)
        {
            TransactionDate =date;
            AssetType = assetType;
            AccNumber = accountNumber;
            AccDescription = accountDesc;
            IsCredit = isCredit;

            if (isCredit) Credit = amount; else Debit = amount;

            Asset = objAsset;
            DepreciationList = lstDepreciation;
            // objAsset must not be null, because its asset code is read here.
            AssetCode = objAsset.strAssetCode;
            AssetDescription = assetDescription;
        }

        public Depreciation()
        {
        }
    }

}
