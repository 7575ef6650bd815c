/*
 * Runs the stored procedure prAssets_SelectAll with no parameters and turns each row of its result
 * set into an Asset, returning them in the order the reader yields them. The method passes
 * _connectionString to General.OpenConnection, and the connection and command are disposed when
 * their using blocks end. Every column is looked up by name, so the procedure's result set must
 * keep the column names read here. On any exception it calls General.CloseConnection and rethrows,
 * so the caller gets the failure and no partial list.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        /// <summary>
        /// Returns an empty list, not null, when the procedure yields no rows. The whole list is
        /// built before it is returned, so all rows are held in memory at once.
        /// </summary>
        public List<Asset> Assets_SelectAll()
        {
            try
            {
                // ExecuteReader needs an open connection and none is opened in this method, so
                // General.OpenConnection has to hand back one that is already open. Leaving the
                // using block disposes it on both the return path and the exception path.
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prAssets_SelectAll", cnn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<Asset> _assets = new List<Asset>();
                        while (dr.Read())
                        {
                            Asset _asset = new Asset();
                            // Text columns go through General.SafeGetString with the column's
                            // ordinal. GetOrdinal throws IndexOutOfRangeException if the procedure
                            // stops returning a column with that name, and that exception ends up
                            // in the catch block.
                            _asset.strAssetCode = General.SafeGetString(dr, dr.GetOrdinal("strAssetCode"));
                            _asset.strAssetDesc = General.SafeGetString(dr, dr.GetOrdinal("strAssetDesc"));
                            _asset.strAssetTypeCode = General.SafeGetString(dr, dr.GetOrdinal("strAssetTypeCode"));

                            // Columns that may be NULL, such as the centre ID, the dates,
                            // decQuantity and the disposal amount, are checked against DBNull
                            // first. When a column is NULL its property is not assigned and keeps
                            // whatever value a new Asset starts with.
                            if (dr.GetValue(dr.GetOrdinal("uidCenterID")) != System.DBNull.Value) { _asset.uidCenterID = dr.GetGuid(dr.GetOrdinal("uidCenterID")); }
                            _asset.strProjNumber = General.SafeGetString(dr, dr.GetOrdinal("strProjNumber"));
                            if (dr.GetValue(dr.GetOrdinal("decQuantity")) != System.DBNull.Value) { _asset.decQuantity = dr.GetDecimal(dr.GetOrdinal("decQuantity")); }
                            if (dr.GetValue(dr.GetOrdinal("dteDepreciateFrom")) != System.DBNull.Value) { _asset.dteDepreciateFrom = dr.GetDateTime(dr.GetOrdinal("dteDepreciateFrom")); }
                            _asset.strSerialNumber = General.SafeGetString(dr, dr.GetOrdinal("strSerialNumber"));
                            _asset.strTagNumber = General.SafeGetString(dr, dr.GetOrdinal("strTagNumber"));
                            if (dr.GetValue(dr.GetOrdinal("dteDisposalDate")) != System.DBNull.Value) { _asset.dteDisposalDate = dr.GetDateTime(dr.GetOrdinal("dteDisposalDate")); }
                            _asset.strDisposalCode = General.SafeGetString(dr, dr.GetOrdinal("strDisposalCode"));
                            if (dr.GetValue(dr.GetOrdinal("decDisposalAmount")) != System.DBNull.Value) { _asset.decDisposalAmount = dr.GetDecimal(dr.GetOrdinal("decDisposalAmount")); }
                            _asset.strVendNumber = General.SafeGetString(dr, dr.GetOrdinal("strVendNumber"));
                            if (dr.GetValue(dr.GetOrdinal("dtePurchaseDate")) != System.DBNull.Value) { _asset.dtePurchaseDate = dr.GetDateTime(dr.GetOrdinal("dtePurchaseDate")); }
                            _asset.strFinanceMethod = General.SafeGetString(dr, dr.GetOrdinal("strFinanceMethod"));
                            // This column, and every other decimal or boolean column read directly
                            // with GetDecimal or GetBoolean, has no DBNull check. A NULL in any of
                            // them throws SqlNullValueException, which ends the loop and reaches
                            // the catch block.
                            _asset.decIntRate = dr.GetDecimal(dr.GetOrdinal("decIntRate"));
                            // A null from General.SafeGetInt32 becomes 0; otherwise the helper is
                            // called a second time to get the value. For example, a NULL intPeriod
                            // gives 0 and a stored 12 gives 12.
                            _asset.intPeriod = General.SafeGetInt32(dr, dr.GetOrdinal("intPeriod")) == null ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intPeriod"));
                            _asset.strAccNumber = General.SafeGetString(dr, dr.GetOrdinal("strAccNumber"));
                            _asset.strCapexOrder = General.SafeGetString(dr, dr.GetOrdinal("strCapexOrder"));
                            _asset.decPurchasePrice = dr.GetDecimal(dr.GetOrdinal("decPurchasePrice"));
                            _asset.decResidualValue = dr.GetDecimal(dr.GetOrdinal("decResidualValue"));
                            _asset.decInsuredValue = dr.GetDecimal(dr.GetOrdinal("decInsuredValue"));
                            _asset.decSalvageValue = dr.GetDecimal(dr.GetOrdinal("decSalvageValue"));
                            _asset.decReplacementValue = dr.GetDecimal(dr.GetOrdinal("decReplacementValue"));
                            _asset.decDepreciableValue = dr.GetDecimal(dr.GetOrdinal("decDepreciableValue"));
                            if (dr.GetValue(dr.GetOrdinal("dteLastDeprecationDate")) != System.DBNull.Value) { _asset.dteLastDeprecationDate = dr.GetDateTime(dr.GetOrdinal("dteLastDeprecationDate")); }
                            if (dr.GetValue(dr.GetOrdinal("decRemainingValue")) != System.DBNull.Value) { _asset.decRemainingValue = dr.GetDecimal(dr.GetOrdinal("decRemainingValue")); }
                            _asset.strField1 = General.SafeGetString(dr, dr.GetOrdinal("strField1"));
                            _asset.strField2 = General.SafeGetString(dr, dr.GetOrdinal("strField2"));
                            _asset.strField3 = General.SafeGetString(dr, dr.GetOrdinal("strField3"));
                            _asset.strField4 = General.SafeGetString(dr, dr.GetOrdinal("strField4"));
                            _asset.strField5 = General.SafeGetString(dr, dr.GetOrdinal("strField5"));
                            _asset.strField6 = General.SafeGetString(dr, dr.GetOrdinal("strField6"));
                            _asset.strField7 = General.SafeGetString(dr, dr.GetOrdinal("strField7"));
                            _asset.strField8 = General.SafeGetString(dr, dr.GetOrdinal("strField8"));
                            _asset.strField9 = General.SafeGetString(dr, dr.GetOrdinal("strField9"));
                            _asset.strField10 = General.SafeGetString(dr, dr.GetOrdinal("strField10"));
                            _asset.strField11 = General.SafeGetString(dr, dr.GetOrdinal("strField11"));
                            _asset.strField12 = General.SafeGetString(dr, dr.GetOrdinal("strField12"));
                            _asset.strNotes = General.SafeGetString(dr, dr.GetOrdinal("strNotes"));

                            _asset.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            _asset.bitIsSubAsset = dr.GetBoolean(dr.GetOrdinal("bitIsSubAsset"));

                            // Follows the same null-to-zero rule as intPeriod but uses the 64-bit
                            // helper: a NULL lngJourID column yields 0, and any other value is
                            // copied through.
                            _asset.lngJourID = General.SafeGetInt64(dr, dr.GetOrdinal("lngJourID")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngJourID"));

                            _asset.decRevaluationValue = dr.GetDecimal(dr.GetOrdinal("decRevaluationValue"));
                            _asset.bitIsRevaluationValueActive = dr.GetBoolean(dr.GetOrdinal("bitIsRevaluationValueActive"));
                            _asset.decProfitOrLossOnSale = dr.GetDecimal(dr.GetOrdinal("decProfitOrLossOnSale"));

                            _asset.decOpeningAccumulatedDepreciation1 = dr.GetDecimal(dr.GetOrdinal("decOpeningAccumulatedDepreciation1"));
                            _asset.decOpeningAccumulatedDepreciation2 = dr.GetDecimal(dr.GetOrdinal("decOpeningAccumulatedDepreciation2"));
                            _asset.decOpeningAccumulatedDepreciation3 = dr.GetDecimal(dr.GetOrdinal("decOpeningAccumulatedDepreciation3"));
                            _asset.decOpeningAccumulatedDepreciation4 = dr.GetDecimal(dr.GetOrdinal("decOpeningAccumulatedDepreciation4"));
                            _asset.decOpeningAccumulatedDepreciation5 = dr.GetDecimal(dr.GetOrdinal("decOpeningAccumulatedDepreciation5"));
                            _asset.strBarCode = General.SafeGetString(dr, dr.GetOrdinal("strBarCode"));
                            _asset.strVendorInvoiceNumber = General.SafeGetString(dr, dr.GetOrdinal("strVendorInvoiceNumber"));
                            _asset.strDepreciationCode1 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode1"));
                            _asset.strDepreciationCode2 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode2"));
                            _asset.strDepreciationCode3 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode3"));
                            _asset.strDepreciationCode4 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode4"));
                            _asset.strDepreciationCode5 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode5"));

                            _assets.Add(_asset);
                        }
                        // The reader is closed while the connection is still open, before the
                        // using blocks dispose the command and then the connection.
                        dr.Close();
                        dr = null;
                        return _assets;
                    }
                }
            }
            catch (System.Exception e)
            {
                // General.CloseConnection takes no argument, so it works on whatever state General
                // holds rather than on cnn itself; the using block still disposes cnn. The same
                // exception object is then passed on to the caller.
                General.CloseConnection();
                throw e;
            }
        }
    }
}
