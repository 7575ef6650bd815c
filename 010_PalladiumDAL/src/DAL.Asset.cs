/*
 * Wraps SQL Server stored procedures for asset records. The image, location and repair searches
 * turn reader rows into lists of AssetImg, AssetLocation and AssetRepair objects. The save and
 * delete methods send one record or key and ignore any result. Every method opens its own
 * connection through General.OpenConnection with the shared _connectionString and builds a
 * StoredProcedure command. Most parameters are added only when the matching property is not null,
 * so a filter object with just strAssetCode set sends the procedure only that value. On any
 * exception the method calls General.CloseConnection and rethrows, so callers always see the
 * failure rather than an empty or partial result.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Palladium.Assets

        /// <summary>
        /// Runs prAssetImg_Search with the non-null fields of _assetImg as parameters and returns
        /// one AssetImg per row, in the order the reader yields them. A result with no rows gives
        /// an empty list, never null.
        /// </summary>
        public List<AssetImg> AssetImg_Search(AssetImg _assetImg)
        {
            try
            {
                // The using disposes the connection on both return and exception. Because it is
                // opened here from the instance's _connectionString, each call works on its own
                // connection and shares no open reader with other methods.
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetImg_Search", sqlConnection))
                    {
                        // StoredProcedure makes SqlClient send the name as a procedure call with
                        // named parameters rather than running the text as a SQL batch.
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // A null property adds no parameter at all, so the procedure sees it as
                        // omitted. A value such as Image_ID = 5 becomes Image_ID = 5, with its SQL
                        // type inferred by AddWithValue from the .NET type.
                        if (_assetImg.Image_ID != null) sqlCommand.Parameters.AddWithValue("Image_ID", _assetImg.Image_ID);
                        if (_assetImg.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assetImg.strAssetCode);
                        // bitDefaultImage is sent as whatever the property holds. Reading back
                        // below turns the bit column into 1 or 0.
                        if (_assetImg.bitDefaultImage != null) sqlCommand.Parameters.AddWithValue("bitDefaultImage", _assetImg.bitDefaultImage);

                        // Columns are looked up by name below, so the result set must contain
                        // Image_ID, strAssetCode, imgData and bitDefaultImage. GetOrdinal throws
                        // IndexOutOfRangeException for a missing name.
                        SqlDataReader sqlReader = sqlCommand.ExecuteReader();

                        List<AssetImg> objReturn;
                        // ctr is the index of the item just added. After each Add it equals
                        // objReturn.Count - 1, so the third row is filled through objReturn[2].
                        int ctr = 0;

                        objReturn = new List<AssetImg>();
                        while (sqlReader.Read())
                        {
                            objReturn.Add(new AssetImg());

                            // The helper is called twice on the same column. When it yields null
                            // the field is set to 0, so a row with a NULL Image_ID still produces
                            // an item with Image_ID 0.
                            objReturn[ctr].Image_ID = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("Image_ID")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("Image_ID"));
                            objReturn[ctr].strAssetCode = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strAssetCode"));
                            // A NULL image column leaves imgData null. Otherwise the value is cast
                            // to byte[], which succeeds for binary column data and throws
                            // InvalidCastException for any other type.
                            objReturn[ctr].imgData = (sqlReader.GetValue(sqlReader.GetOrdinal("imgData")) == DBNull.Value ? null : (byte[])sqlReader.GetValue(sqlReader.GetOrdinal("imgData")));

                            // GetBoolean requires a non-NULL value and throws on DBNull. A true
                            // bit maps to 1 and a false bit to 0.
                            if (sqlReader.GetBoolean(sqlReader.GetOrdinal("bitDefaultImage")))
                            {
                                objReturn[ctr].bitDefaultImage = 1;
                            }
                            else
                            {
                                objReturn[ctr].bitDefaultImage = 0;
                            }

                            // The index is advanced only after every field of the current item is
                            // set, keeping it in step with the list for the next row.
                            ctr = ctr + 1;
                        }

                        // The reader is closed before the list is returned. All values have
                        // already been copied into plain objects, so the list stays usable after
                        // the connection is disposed.
                        sqlReader.Close();
                        sqlReader = null;

                        return objReturn;
                    }
                }
            }
            catch (Exception ex)
            {
                // The try encloses the using blocks, so the command and connection have already
                // been disposed when this runs. General.CloseConnection is then called before the
                // exception goes back to the caller.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Sends one AssetLocation to prAssetLocation_Save. Only its non-null fields become
        /// parameters, so a caller can leave a field null to omit it from the call.
        /// </summary>
        public void AssetLocation_Save(AssetLocation _assetLocation)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetLocation_Save", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // For example, an AssetLocation with only strAssetCode and strRoom set
                        // sends exactly those two parameters. Every other field is left out of the
                        // call.
                        if (_assetLocation.lngID != null) sqlCommand.Parameters.AddWithValue("lngID", _assetLocation.lngID);
                        if (_assetLocation.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assetLocation.strAssetCode);
                        if (_assetLocation.dteTransferDate != null) sqlCommand.Parameters.AddWithValue("dteTransferDate", _assetLocation.dteTransferDate);
                        if (_assetLocation.strBuilding != null) sqlCommand.Parameters.AddWithValue("strBuilding", _assetLocation.strBuilding);
                        if (_assetLocation.strFloor != null) sqlCommand.Parameters.AddWithValue("strFloor", _assetLocation.strFloor);
                        if (_assetLocation.strRoom != null) sqlCommand.Parameters.AddWithValue("strRoom", _assetLocation.strRoom);
                        if (_assetLocation.intDept != null) sqlCommand.Parameters.AddWithValue("intDept", _assetLocation.intDept);
                        if (_assetLocation.strCustodian != null) sqlCommand.Parameters.AddWithValue("strCustodian", _assetLocation.strCustodian);
                        if (_assetLocation.strContactNo != null) sqlCommand.Parameters.AddWithValue("strContactNo", _assetLocation.strContactNo);
                        if (_assetLocation.strEmail != null) sqlCommand.Parameters.AddWithValue("strEmail", _assetLocation.strEmail);
                        // lngBuildingID is checked and sent independently of strBuilding, so a
                        // caller may pass either, both or neither.
                        if (_assetLocation.lngBuildingID != null) sqlCommand.Parameters.AddWithValue("lngBuildingID", _assetLocation.lngBuildingID);

                        // ExecuteScalar's returned value, the first column of the first row, is
                        // discarded. This method reports problems only by throwing.
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // Same cleanup as the search methods: General.CloseConnection runs after the using
                // blocks have disposed their objects, then the exception is rethrown.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Runs prAssetLocation_Search with the same optional parameters that AssetLocation_Save
        /// sends, so one AssetLocation can serve as either a record to save or a filter. Returns
        /// the matches in reader order, or an empty list when none match.
        /// </summary>
        public List<AssetLocation> AssetLocation_Search(AssetLocation _assetLocation)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetLocation_Search", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // A filter with only strAssetCode set sends only strAssetCode. A filter
                        // with every field null sends no parameters at all.
                        if (_assetLocation.lngID != null) sqlCommand.Parameters.AddWithValue("lngID", _assetLocation.lngID);
                        if (_assetLocation.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assetLocation.strAssetCode);
                        if (_assetLocation.dteTransferDate != null) sqlCommand.Parameters.AddWithValue("dteTransferDate", _assetLocation.dteTransferDate);
                        if (_assetLocation.strBuilding != null) sqlCommand.Parameters.AddWithValue("strBuilding", _assetLocation.strBuilding);
                        if (_assetLocation.strFloor != null) sqlCommand.Parameters.AddWithValue("strFloor", _assetLocation.strFloor);
                        if (_assetLocation.strRoom != null) sqlCommand.Parameters.AddWithValue("strRoom", _assetLocation.strRoom);
                        if (_assetLocation.intDept != null) sqlCommand.Parameters.AddWithValue("intDept", _assetLocation.intDept);
                        if (_assetLocation.strCustodian != null) sqlCommand.Parameters.AddWithValue("strCustodian", _assetLocation.strCustodian);
                        if (_assetLocation.strContactNo != null) sqlCommand.Parameters.AddWithValue("strContactNo", _assetLocation.strContactNo);
                        if (_assetLocation.strEmail != null) sqlCommand.Parameters.AddWithValue("strEmail", _assetLocation.strEmail);
                        if (_assetLocation.lngBuildingID != null) sqlCommand.Parameters.AddWithValue("lngBuildingID", _assetLocation.lngBuildingID);

                        // Every column named below must be present in the result set, or
                        // GetOrdinal throws for that row.
                        SqlDataReader sqlReader = sqlCommand.ExecuteReader();

                        List<AssetLocation> objReturn;
                        int ctr = 0;

                        objReturn = new List<AssetLocation>();
                        while (sqlReader.Read())
                        {
                            objReturn.Add(new AssetLocation());

                            // A NULL lngID becomes 0 rather than null, so a caller cannot tell a
                            // NULL from a stored 0 in the returned objects.
                            objReturn[ctr].lngID = General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngID"));
                            objReturn[ctr].strAssetCode = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strAssetCode"));
                            // The date is assigned only when the column is not NULL. Otherwise the
                            // field keeps whatever a new AssetLocation starts with.
                            if (sqlReader.GetValue(sqlReader.GetOrdinal("dteTransferDate")) != DBNull.Value)
                            {
                                objReturn[ctr].dteTransferDate = sqlReader.GetDateTime(sqlReader.GetOrdinal("dteTransferDate"));
                            };
                            objReturn[ctr].strBuilding = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strBuilding"));
                            objReturn[ctr].strFloor = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strFloor"));
                            objReturn[ctr].strRoom = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strRoom"));
                            // As with lngID, a NULL department becomes 0.
                            objReturn[ctr].intDept = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intDept")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intDept"));
                            objReturn[ctr].strCustodian = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strCustodian"));
                            objReturn[ctr].strContactNo = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strContactNo"));
                            objReturn[ctr].strEmail = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strEmail"));
                            // A NULL building id also becomes 0, while strBuilding is kept as the
                            // string helper returns it.
                            objReturn[ctr].lngBuildingID = General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngBuildingID")) == null ? 0 : General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngBuildingID"));

                            ctr = ctr + 1;
                        }

                        // The reader is closed only after the last row, once all rows are copied
                        // into the list.
                        sqlReader.Close();
                        sqlReader = null;

                        return objReturn;
                    }
                }
            }
            catch (Exception ex)
            {
                // Disposal by the using blocks has already happened here. General.CloseConnection
                // is called and the exception is rethrown.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Deletes one location by lngID. The value is a non-nullable long, so the parameter is
        /// always sent. No row count is checked, so an id with no matching row does not raise
        /// anything here unless the procedure does.
        /// </summary>
        public void AssetLocation_Delete(long lngID)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetLocation_Delete", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("lngID", lngID);
                        // Any value the procedure returns is discarded, so this method reports
                        // failure only by throwing.
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Same pattern as AssetLocation_Delete, but against prAssetRepairs_Delete. The lngID is
        /// always sent and nothing is read back.
        /// </summary>
        public void AssetRepairs_Delete(long lngID)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetRepairs_Delete", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("lngID", lngID);
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Sends one AssetRepair to prAssetRepairs_Save. isFromPI is a nullable flag with a default
        /// of false, so leaving it out sends false, while passing null explicitly omits the
        /// parameter.
        /// </summary>
        public void AssetRepairs_Save(AssetRepair _assetRepairs, bool? isFromPI = false)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetRepairs_Save", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // Each repair field becomes a parameter only when it is not null. A repair
                        // with strAssetCode, dteRepairDate and decCost set sends just those three,
                        // plus isFromPI.
                        if (_assetRepairs.lngID != null) sqlCommand.Parameters.AddWithValue("lngID", _assetRepairs.lngID);
                        if (_assetRepairs.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assetRepairs.strAssetCode);
                        if (_assetRepairs.dteRepairDate != null) sqlCommand.Parameters.AddWithValue("dteRepairDate", _assetRepairs.dteRepairDate);
                        if (_assetRepairs.strCostCode != null) sqlCommand.Parameters.AddWithValue("strCostCode", _assetRepairs.strCostCode);
                        if (_assetRepairs.strVendNumber != null) sqlCommand.Parameters.AddWithValue("strVendNumber", _assetRepairs.strVendNumber);
                        if (_assetRepairs.strInvPDocID != null) sqlCommand.Parameters.AddWithValue("strInvPDocID", _assetRepairs.strInvPDocID);
                        if (_assetRepairs.decCost != null) sqlCommand.Parameters.AddWithValue("decCost", _assetRepairs.decCost);
                        if (_assetRepairs.strAddInfo != null) sqlCommand.Parameters.AddWithValue("strAddInfo", _assetRepairs.strAddInfo);
                        if (_assetRepairs.strPartNumber != null) sqlCommand.Parameters.AddWithValue("strPartNumber", _assetRepairs.strPartNumber);
                        if (_assetRepairs.intLineNo != null) sqlCommand.Parameters.AddWithValue("intLineNo", _assetRepairs.intLineNo);
                        // For example, AssetRepairs_Save(r) sends isFromPI = false, while
                        // AssetRepairs_Save(r, null) sends no isFromPI at all.
                        if (isFromPI != null) sqlCommand.Parameters.AddWithValue("isFromPI", isFromPI);
                        // intAssetCostType is sent on save and read back by AssetRepairs_Search.
                        // The search never uses it as a filter.
                        if (_assetRepairs.intAssetCostType != null) sqlCommand.Parameters.AddWithValue("intAssetCostType", _assetRepairs.intAssetCostType);

                        // The scalar result is discarded. The caller gets no id or status back.
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // General.CloseConnection runs after the using blocks dispose the command and
                // connection, then the exception is rethrown.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Runs prAssetRepairs_Search with filters up to intLineNo only. An intAssetCostType set on
        /// the filter object is not sent and does not narrow the search.
        /// </summary>
        public List<AssetRepair> AssetRepairs_Search(AssetRepair _assetRepairs)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssetRepairs_Search", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // As elsewhere, only non-null fields are sent. A filter with just
                        // strAssetCode set asks for that asset's repairs.
                        if (_assetRepairs.lngID != null) sqlCommand.Parameters.AddWithValue("lngID", _assetRepairs.lngID);
                        if (_assetRepairs.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assetRepairs.strAssetCode);
                        if (_assetRepairs.dteRepairDate != null) sqlCommand.Parameters.AddWithValue("dteRepairDate", _assetRepairs.dteRepairDate);
                        if (_assetRepairs.strCostCode != null) sqlCommand.Parameters.AddWithValue("strCostCode", _assetRepairs.strCostCode);
                        if (_assetRepairs.strVendNumber != null) sqlCommand.Parameters.AddWithValue("strVendNumber", _assetRepairs.strVendNumber);
                        if (_assetRepairs.strInvPDocID != null) sqlCommand.Parameters.AddWithValue("strInvPDocID", _assetRepairs.strInvPDocID);
                        if (_assetRepairs.decCost != null) sqlCommand.Parameters.AddWithValue("decCost", _assetRepairs.decCost);
                        if (_assetRepairs.strAddInfo != null) sqlCommand.Parameters.AddWithValue("strAddInfo", _assetRepairs.strAddInfo);
                        if (_assetRepairs.strPartNumber != null) sqlCommand.Parameters.AddWithValue("strPartNumber", _assetRepairs.strPartNumber);
                        if (_assetRepairs.intLineNo != null) sqlCommand.Parameters.AddWithValue("intLineNo", _assetRepairs.intLineNo);

                        // The loop below reads every column by name. The result set must include
                        // each one, including decCost and intAssetCostType.
                        SqlDataReader sqlReader = sqlCommand.ExecuteReader();

                        List<AssetRepair> objReturn;
                        int ctr = 0;

                        objReturn = new List<AssetRepair>();
                        while (sqlReader.Read())
                        {
                            objReturn.Add(new AssetRepair());

                            // A NULL lngID becomes 0, matching the location search.
                            objReturn[ctr].lngID = General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(sqlReader, sqlReader.GetOrdinal("lngID"));
                            objReturn[ctr].strAssetCode = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strAssetCode"));
                            // dteRepairDate is set only for a non-NULL column. A NULL keeps the
                            // default of a new AssetRepair.
                            if (sqlReader.GetValue(sqlReader.GetOrdinal("dteRepairDate")) != DBNull.Value)
                            {
                                objReturn[ctr].dteRepairDate = sqlReader.GetDateTime(sqlReader.GetOrdinal("dteRepairDate"));
                            };
                            objReturn[ctr].strCostCode = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strCostCode"));
                            objReturn[ctr].strVendNumber = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strVendNumber"));
                            objReturn[ctr].strInvPDocID = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strInvPDocID"));
                            // decCost is only assigned when the column is not NULL, so a NULL
                            // cost keeps the value a new AssetRepair starts with.
                            if (!sqlReader.IsDBNull(sqlReader.GetOrdinal("decCost"))) objReturn[ctr].decCost = sqlReader.GetDecimal(sqlReader.GetOrdinal("decCost"));
                            objReturn[ctr].strAddInfo = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strAddInfo"));
                            objReturn[ctr].strPartNumber = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strPartNumber"));
                            // Unlike lngID, intLineNo takes the helper's result directly with no
                            // mapping to 0, so a NULL column is stored as whatever the helper
                            // yields, including null.
                            objReturn[ctr].intLineNo = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intLineNo"));
                            // Like decCost, intAssetCostType is only assigned when the column is
                            // not NULL.
                            if (!sqlReader.IsDBNull(sqlReader.GetOrdinal("intAssetCostType"))) objReturn[ctr].intAssetCostType = sqlReader.GetInt32(sqlReader.GetOrdinal("intAssetCostType"));

                            ctr = ctr + 1;
                        }

                        // The reader is closed after the last row, once every row is copied into
                        // the list.
                        sqlReader.Close();
                        sqlReader = null;

                        return objReturn;
                    }
                }
            }
            catch (Exception ex)
            {
                // General.CloseConnection is called after the using blocks dispose their objects,
                // then the exception is rethrown.
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Deletes an asset by strAssetCode. The parameter is added without a null check, so it is
        /// always present in the collection, whatever the string holds.
        /// </summary>
        public void Assets_Delete(string strAssetCode)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssets_Delete", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        sqlCommand.Parameters.AddWithValue("strAssetCode", strAssetCode);
                        // The returned scalar is discarded. Only an exception signals a problem.
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();

                throw ex;
            }
        }

        /// <summary>
        /// Sends one Asset to prAssets_Save. There is no lngID here, and strAssetCode is the first
        /// field passed. isFromPI behaves as in AssetRepairs_Save: omitted means false, and
        /// explicit null means no parameter.
        /// </summary>
        public void Assets_Save(Asset _assets, bool? isFromPI = false)
        {
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prAssets_Save", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;

                        // Each of the many fields below follows the same rule. A null property
                        // adds nothing, and a set one adds a parameter of the same name.
                        if (_assets.strAssetCode != null) sqlCommand.Parameters.AddWithValue("strAssetCode", _assets.strAssetCode);
                        if (_assets.strAssetDesc != null) sqlCommand.Parameters.AddWithValue("strAssetDesc", _assets.strAssetDesc);
                        if (_assets.strAssetTypeCode != null) sqlCommand.Parameters.AddWithValue("strAssetTypeCode", _assets.strAssetTypeCode);
                        if (_assets.uidCenterID != null) sqlCommand.Parameters.AddWithValue("uidCenterID", _assets.uidCenterID);
                        if (_assets.strProjNumber != null) sqlCommand.Parameters.AddWithValue("strProjNumber", _assets.strProjNumber);
                        if (_assets.decQuantity != null) sqlCommand.Parameters.AddWithValue("decQuantity", _assets.decQuantity);
                        if (_assets.dteDepreciateFrom != null) sqlCommand.Parameters.AddWithValue("dteDepreciateFrom", _assets.dteDepreciateFrom);
                        if (_assets.strSerialNumber != null) sqlCommand.Parameters.AddWithValue("strSerialNumber", _assets.strSerialNumber);
                        if (_assets.strTagNumber != null) sqlCommand.Parameters.AddWithValue("strTagNumber", _assets.strTagNumber);

                        // These two lines are the only fields added without a null check, so both
                        // names are always in the parameter collection, even when the properties
                        // are empty.
                        sqlCommand.Parameters.AddWithValue("dteDisposalDate", _assets.dteDisposalDate); 
                        sqlCommand.Parameters.AddWithValue("strDisposalCode", _assets.strDisposalCode); 

                        // From here the null check resumes, so a disposal amount is sent only when
                        // set, even though the disposal date and code are always present.
                        if (_assets.decDisposalAmount != null) sqlCommand.Parameters.AddWithValue("decDisposalAmount", _assets.decDisposalAmount);
                        if (_assets.strVendNumber != null) sqlCommand.Parameters.AddWithValue("strVendNumber", _assets.strVendNumber);
                        if (_assets.dtePurchaseDate != null) sqlCommand.Parameters.AddWithValue("dtePurchaseDate", _assets.dtePurchaseDate);
                        if (_assets.strFinanceMethod != null) sqlCommand.Parameters.AddWithValue("strFinanceMethod", _assets.strFinanceMethod);
                        if (_assets.decIntRate != null) sqlCommand.Parameters.AddWithValue("decIntRate", _assets.decIntRate);
                        if (_assets.intPeriod != null) sqlCommand.Parameters.AddWithValue("intPeriod", _assets.intPeriod);
                        if (_assets.strAccNumber != null) sqlCommand.Parameters.AddWithValue("strAccNumber", _assets.strAccNumber);
                        if (_assets.strCapexOrder != null) sqlCommand.Parameters.AddWithValue("strCapexOrder", _assets.strCapexOrder);
                        if (_assets.decPurchasePrice != null) sqlCommand.Parameters.AddWithValue("decPurchasePrice", _assets.decPurchasePrice);
                        if (_assets.decResidualValue != null) sqlCommand.Parameters.AddWithValue("decResidualValue", _assets.decResidualValue);
                        if (_assets.decInsuredValue != null) sqlCommand.Parameters.AddWithValue("decInsuredValue", _assets.decInsuredValue);
                        if (_assets.decSalvageValue != null) sqlCommand.Parameters.AddWithValue("decSalvageValue", _assets.decSalvageValue);
                        if (_assets.decReplacementValue != null) sqlCommand.Parameters.AddWithValue("decReplacementValue", _assets.decReplacementValue);
                        if (_assets.decDepreciableValue != null) sqlCommand.Parameters.AddWithValue("decDepreciableValue", _assets.decDepreciableValue);
                        if (_assets.decRevaluationValue != null) sqlCommand.Parameters.AddWithValue("decRevaluationValue", _assets.decRevaluationValue);
                        if (_assets.dteLastDeprecationDate != null) sqlCommand.Parameters.AddWithValue("dteLastDeprecationDate", _assets.dteLastDeprecationDate);
                        if (_assets.decRemainingValue != null) sqlCommand.Parameters.AddWithValue("decRemainingValue", _assets.decRemainingValue);
                        // strField1 to strField12 are independent. Setting only strField3 sends
                        // just that one of the twelve.
                        if (_assets.strField1 != null) sqlCommand.Parameters.AddWithValue("strField1", _assets.strField1);
                        if (_assets.strField2 != null) sqlCommand.Parameters.AddWithValue("strField2", _assets.strField2);
                        if (_assets.strField3 != null) sqlCommand.Parameters.AddWithValue("strField3", _assets.strField3);
                        if (_assets.strField4 != null) sqlCommand.Parameters.AddWithValue("strField4", _assets.strField4);
                        if (_assets.strField5 != null) sqlCommand.Parameters.AddWithValue("strField5", _assets.strField5);
                        if (_assets.strField6 != null) sqlCommand.Parameters.AddWithValue("strField6", _assets.strField6);
                        if (_assets.strField7 != null) sqlCommand.Parameters.AddWithValue("strField7", _assets.strField7);
                        if (_assets.strField8 != null) sqlCommand.Parameters.AddWithValue("strField8", _assets.strField8);
                        if (_assets.strField9 != null) sqlCommand.Parameters.AddWithValue("strField9", _assets.strField9);
                        if (_assets.strField10 != null) sqlCommand.Parameters.AddWithValue("strField10", _assets.strField10);
                        if (_assets.strField11 != null) sqlCommand.Parameters.AddWithValue("strField11", _assets.strField11);
                        if (_assets.strField12 != null) sqlCommand.Parameters.AddWithValue("strField12", _assets.strField12);
                        if (_assets.strNotes != null) sqlCommand.Parameters.AddWithValue("strNotes", _assets.strNotes);
                        // The bit flags are sent only when they hold a value. A null flag is
                        // omitted rather than sent as false.
                        if (_assets.bitInactive != null) sqlCommand.Parameters.AddWithValue("bitInactive", _assets.bitInactive);
                        if (_assets.bitIsSubAsset != null) sqlCommand.Parameters.AddWithValue("bitIsSubAsset", _assets.bitIsSubAsset);
                        if (_assets.lngJourID != null) sqlCommand.Parameters.AddWithValue("lngJourID", _assets.lngJourID);
                        if (_assets.bitIsRevaluationValueActive != null) sqlCommand.Parameters.AddWithValue("bitIsRevaluationValueActive", _assets.bitIsRevaluationValueActive);
                        if (_assets.decProfitOrLossOnSale != null) sqlCommand.Parameters.AddWithValue("decProfitOrLossOnSale", _assets.decProfitOrLossOnSale);
                        // The five opening accumulated depreciation values are checked one by one.
                        // Setting values 1 and 2 sends those two and omits 3 to 5.
                        if (_assets.decOpeningAccumulatedDepreciation1 != null) sqlCommand.Parameters.AddWithValue("decOpeningAccumulatedDepreciation1", _assets.decOpeningAccumulatedDepreciation1);
                        if (_assets.decOpeningAccumulatedDepreciation2 != null) sqlCommand.Parameters.AddWithValue("decOpeningAccumulatedDepreciation2", _assets.decOpeningAccumulatedDepreciation2);
                        if (_assets.decOpeningAccumulatedDepreciation3 != null) sqlCommand.Parameters.AddWithValue("decOpeningAccumulatedDepreciation3", _assets.decOpeningAccumulatedDepreciation3);
                        if (_assets.decOpeningAccumulatedDepreciation4 != null) sqlCommand.Parameters.AddWithValue("decOpeningAccumulatedDepreciation4", _assets.decOpeningAccumulatedDepreciation4);
                        if (_assets.decOpeningAccumulatedDepreciation5 != null) sqlCommand.Parameters.AddWithValue("decOpeningAccumulatedDepreciation5", _assets.decOpeningAccumulatedDepreciation5);
                        if (_assets.strBarCode != null) sqlCommand.Parameters.AddWithValue("strBarCode", _assets.strBarCode);
                        if (_assets.strVendorInvoiceNumber != null) sqlCommand.Parameters.AddWithValue("strVendorInvoiceNumber", _assets.strVendorInvoiceNumber);

                        // The five depreciation codes follow the same per-field rule as the values
                        // above.
                        if (_assets.strDepreciationCode1 != null) sqlCommand.Parameters.AddWithValue("strDepreciationCode1", _assets.strDepreciationCode1);
                        if (_assets.strDepreciationCode2 != null) sqlCommand.Parameters.AddWithValue("strDepreciationCode2", _assets.strDepreciationCode2);
                        if (_assets.strDepreciationCode3 != null) sqlCommand.Parameters.AddWithValue("strDepreciationCode3", _assets.strDepreciationCode3);
                        if (_assets.strDepreciationCode4 != null) sqlCommand.Parameters.AddWithValue("strDepreciationCode4", _assets.strDepreciationCode4);
                        if (_assets.strDepreciationCode5 != null) sqlCommand.Parameters.AddWithValue("strDepreciationCode5", _assets.strDepreciationCode5);

                        if (_assets.intLineNo != null) sqlCommand.Parameters.AddWithValue("intLineNo", _assets.intLineNo);
                        // isFromPI is added last, and only when not null. The default argument
                        // makes it false unless the caller passes null.
                        if (isFromPI != null) sqlCommand.Parameters.AddWithValue("isFromPI", isFromPI);

                        // The procedure's scalar result is discarded. The caller learns of failure
                        // only through an exception.
                        sqlCommand.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // The using blocks have already disposed the command and connection.
                // General.CloseConnection is called and the exception is rethrown.
                General.CloseConnection();

                throw ex;
            }
        }
        #endregion
    }
}
