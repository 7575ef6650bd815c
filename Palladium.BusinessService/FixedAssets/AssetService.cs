/*
 * Reads and writes the fixed asset register, mostly through pr* stored procedures, with inline SQL
 * for counts, report tables and bulk date updates. Column-list constants choose which entity
 * properties Fields sends as parameters. Map constants rename columns to entity properties, and
 * the same map is used on both the read and the save so the two agree. Changes to depreciation
 * history are logged through one shared tracking INSERT: a deletion records the old values against
 * zeros, and an edit records the old and new pairs the caller supplies. Image saves and
 * last-depreciation-date updates each run on one opened connection that commits after the loop.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;

namespace Palladium.BusinessService.FixedAssets
{
    /// <summary>
    /// The asset register: assets, their images, files, locations, sub-assets, repairs, usage and
    /// depreciation history (the tblAsset* tables through the pr* procedures the 010 DAL uses).
    /// </summary>
    public class AssetService : ServiceBase
    {
        /// <summary>
        /// Only the columns named here are passed to prAssets_Save, so a new asset field has to be
        /// added to this list as well as to the entity.
        /// </summary>
        private const string AssetColumns = "strAssetCode,strAssetDesc,strAssetTypeCode,uidCenterID,strProjNumber,decQuantity,dteDepreciateFrom,strSerialNumber,strTagNumber,dteDisposalDate,strDisposalCode,decDisposalAmount,strVendNumber,dtePurchaseDate,strFinanceMethod,decIntRate,intPeriod,strAccNumber,strCapexOrder,decPurchasePrice,decResidualValue,decInsuredValue,decSalvageValue,decReplacementValue,decDepreciableValue,decRevaluationValue,dteLastDeprecationDate,decRemainingValue,strField1,strField2,strField3,strField4,strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strNotes,bitInactive,bitIsSubAsset,lngJourID,bitIsRevaluationValueActive,decProfitOrLossOnSale,decOpeningAccumulatedDepreciation1,decOpeningAccumulatedDepreciation2,decOpeningAccumulatedDepreciation3,decOpeningAccumulatedDepreciation4,decOpeningAccumulatedDepreciation5,strBarCode,strVendorInvoiceNumber,strDepreciationCode1,strDepreciationCode2,strDepreciationCode3,strDepreciationCode4,strDepreciationCode5";
        /// <summary>
        /// Includes lngID together with the asset code, the date and the five decOtherValue amounts
        /// that prDepreciationHistory_Save receives.
        /// </summary>
        private const string HistoryColumns = "lngID,strAssetCode,dteDepreciationDate,decOtherValue1,decOtherValue2,decOtherValue3,decOtherValue4,decOtherValue5";
        /// <summary>
        /// LocationMap, FileMap and UsageMap are each used by both the search and the save of their
        /// table, so the renamed properties such as Floors, Files and FromField round-trip under
        /// the same names.
        /// </summary>
        private const string LocationMap = "strFloor=Floors,lngBuildingID=BuildingID";
        private const string FileMap = "imgFile=Files";
        private const string UsageMap = "intYear=Years,intMonth=Months,decFrom=FromField,decTo=ToField";
        /// <summary>
        /// One tracking row stores each of the five depreciation values as an old/new pair, and
        /// intType tells what kind of change it was. Both tracking methods use this statement so
        /// the logged rows share one shape.
        /// </summary>
        private const string TrackingInsert = "INSERT INTO tblDepreciationHistoryTracking (dteEditedDateTime,strUserName,strAssetCode,dteDepreciationDate,decOtherValue1_OldValue,decOtherValue1_NewValue,decOtherValue2_OldValue,decOtherValue2_NewValue,decOtherValue3_OldValue,decOtherValue3_NewValue,decOtherValue4_OldValue,decOtherValue4_NewValue,decOtherValue5_OldValue,decOtherValue5_NewValue,intType) VALUES (@dteEditedDateTime,@strUserName,@strAssetCode,@dteDepreciationDate,@decOtherValue1_OldValue,@decOtherValue1_NewValue,@decOtherValue2_OldValue,@decOtherValue2_NewValue,@decOtherValue3_OldValue,@decOtherValue3_NewValue,@decOtherValue4_OldValue,@decOtherValue4_NewValue,@decOtherValue5_OldValue,@decOtherValue5_NewValue,@intType)";

        public IEnumerable<AssetEntity> GetAssetsList() => Query<AssetEntity>("prAssets_SelectAll");

        public IEnumerable<DepreciationHistoryEntity> GetHistorySearchItems() => Query<DepreciationHistoryEntity>("prDepreciationHistory_SelectAll");

        /// <summary>The history rows of the entity's asset (and date, when one is set).</summary>
        public IEnumerable<DepreciationHistoryEntity> GetHistorySearchItemsToInsert(DepreciationHistoryEntity depreciationHistory)
        {
            return Query<DepreciationHistoryEntity>("prDepreciationHistory_Search", new { strAssetCode = depreciationHistory.strAssetCode, dteDepreciationDate = depreciationHistory.dteDepreciationDate });
        }

        /// <summary>Logs a history row about to be deleted: its values as old, zero as new, type Deleted.</summary>
        public string InsertDepreciationHistoryTracking(DepreciationHistoryEntity history)
        {
            // New values are all 0m and intType is Deleted, which marks the row as a removal. The
            // edit time is the local DateTime.Now when this call runs.
            Execute(TrackingInsert, new
            {
                dteEditedDateTime = DateTime.Now,
                strUserName = history.UserName,
                strAssetCode = history.strAssetCode,
                dteDepreciationDate = history.dteDepreciationDate,
                decOtherValue1_OldValue = history.decOtherValue1, decOtherValue1_NewValue = 0m,
                decOtherValue2_OldValue = history.decOtherValue2, decOtherValue2_NewValue = 0m,
                decOtherValue3_OldValue = history.decOtherValue3, decOtherValue3_NewValue = 0m,
                decOtherValue4_OldValue = history.decOtherValue4, decOtherValue4_NewValue = 0m,
                decOtherValue5_OldValue = history.decOtherValue5, decOtherValue5_NewValue = 0m,
                intType = (int)mEntEnums.PL_DepHistTrack.Deleted
            });
            return Success;
        }

        public string InsertDepreciationHistoryTrackingOldNew(DepreciationHistoryTrackingEntity entity)
        {
            // An EditedDateTime left at DateTime.MinValue, the default of an unset DateTime, is
            // replaced with the current time. Any other value is kept as the caller gave it.
            // intType is passed through unchanged.
            Execute(TrackingInsert, new
            {
                dteEditedDateTime = entity.EditedDateTime == DateTime.MinValue ? DateTime.Now : entity.EditedDateTime,
                strUserName = entity.UserName,
                strAssetCode = entity.AssetCode,
                dteDepreciationDate = entity.DepreciationDate,
                decOtherValue1_OldValue = entity.OtherValue1_OldValue, decOtherValue1_NewValue = entity.OtherValue1_NewValue,
                decOtherValue2_OldValue = entity.OtherValue2_OldValue, decOtherValue2_NewValue = entity.OtherValue2_NewValue,
                decOtherValue3_OldValue = entity.OtherValue3_OldValue, decOtherValue3_NewValue = entity.OtherValue3_NewValue,
                decOtherValue4_OldValue = entity.OtherValue4_OldValue, decOtherValue4_NewValue = entity.OtherValue4_NewValue,
                decOtherValue5_OldValue = entity.OtherValue5_OldValue, decOtherValue5_NewValue = entity.OtherValue5_NewValue,
                intType = entity.Type
            });
            return Success;
        }

        public string DeleteDepreciationHistoy(long lngID)
        {
            Execute("prDepreciationHistory_Delete", new { lngID });
            return Success;
        }

        public string DepreciationDataSave(DepreciationHistoryEntity depreciationHistory)
        {
            // HistoryColumns limits the parameters to the id, asset code, date and five values.
            Execute("prDepreciationHistory_Save", Fields(depreciationHistory, HistoryColumns));
            return Success;
        }

        public string AssetSave(AssetEntity asset)
        {
            Execute("prAssets_Save", Fields(asset, AssetColumns));
            return Success;
        }

        public string DeleteAsset(string assetCode)
        {
            Execute("prAssets_Delete", new { strAssetCode = assetCode });
            return Success;
        }

        public AssetEntity AssetSelect(string assetCode) => Single<AssetEntity>("prAssets_Select", new { strAssetCode = assetCode });

        /// <summary>Adds the images to their assets.</summary>
        public string AssetImgSave(List<AssetImgEntity> assetImg)
        {
            using (var db = Open(true))
            {
                foreach (var image in assetImg)
                {
                    // An Image_ID of 0 is sent as null and any other id is passed as is. Commit
                    // follows the loop, so the images of one call are committed together.
                    db.Execute("prAssetImg_Save", new
                    {
                        Image_ID = image.Image_ID == 0 ? (int?)null : image.Image_ID,
                        strAssetCode = image.AssetCode,
                        imgData = image.imgData,
                        bitDefaultImage = image.DefaultImage
                    });
                }
                db.Commit();
            }
            return Success;
        }

        public string DeleteAssetImages(string assetCode)
        {
            // Removes all of the asset's images in one statement, whereas AssetImgSave writes them
            // one procedure call per image.
            Execute("DELETE FROM tblAssetImg WHERE strAssetCode = @strAssetCode", new { strAssetCode = assetCode });
            return Success;
        }

        public IEnumerable<AssetImgEntity> AssetImagesSearch(AssetImgEntity assetImageSearch)
        {
            return Query<AssetImgEntity>("prAssetImg_Search", new { strAssetCode = assetImageSearch.AssetCode }, "bitDefaultImage=DefaultImage");
        }

        public IEnumerable<AssetImgEntity> SelectAssetImages(string assetCode)
        {
            // Same procedure and map as AssetImagesSearch, taking the code directly instead of
            // from an entity.
            return Query<AssetImgEntity>("prAssetImg_Search", new { strAssetCode = assetCode }, "bitDefaultImage=DefaultImage");
        }

        public VendorEntity VendorsSelect(string vendNumber)
        {
            // vendNumber is passed as the strVendName parameter, and the map renames strVendName
            // and strVendCategory to VendorName and VendorCategory.
            return Single<VendorEntity>("prVendors_Select", new { strVendName = vendNumber }, "strVendName=VendorName,strVendCategory=VendorCategory");
        }

        /// <summary>The cost center's levels joined with "-", e.g. "HO-ADMIN".</summary>
        public string GetCostCenter(Guid? centerID)
        {
            // Only the first row is used; no row gives "". Each of the five levels goes through
            // Convert.ToString, which turns DBNull into "", and blank levels are dropped before
            // joining. For example, "HO", "ADMIN", "", NULL, "" gives "HO-ADMIN".
            DataTable levels = Table("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", new { SQCenterID = centerID });
            if (levels.Rows.Count == 0) return string.Empty;
            return string.Join("-", levels.Rows[0].ItemArray.Select(Convert.ToString).Where(l => l.Trim().Length > 0));
        }

        public AssetTypeEntity AssetTypeSelect(string code) => Single<AssetTypeEntity>("prAssetTypes_Select", new { strCode = code });

        public IEnumerable<DepreciationMethodEntity> GetDepreciationMethods(DepreciationMethodEntity depreciationMethodEntity)
        {
            return Query<DepreciationMethodEntity>("prDepreciationMethods_Search", new { strCode = depreciationMethodEntity.Code }, "decIniPercentage=InitialPercentage,bitInactive=Isactive");
        }

        public IEnumerable<AssetLocationEntity> GetAssetLocations(AssetLocationEntity location)
        {
            return Query<AssetLocationEntity>("prAssetLocation_Search", new { strAssetCode = location.AssetCode }, LocationMap);
        }

        public IEnumerable<BuildingLocationEntity> GetAssetLocationBuildings() => Query<BuildingLocationEntity>("prAssetLocationBuilding_SelectAll");

        /// <summary>How many other transfers of the asset fall on the date (a count as text).</summary>
        public string GetLocationCount(string assetCode, DateTime? transferDate, long? locationId)
        {
            // When locationId is null, ISNULL makes it 0, so every transfer of the asset on that
            // date is counted, assuming no row has lngID 0. When editing, the row's own lngID is
            // excluded. Two transfers on the date while editing one of them gives "1". A null
            // transferDate never equals in SQL, so it gives "0".
            return Scalar<int>("SELECT COUNT(*) FROM tblAssetLocation WHERE strAssetCode = @strAssetCode AND dteTransferDate = @dteTransferDate AND lngID <> ISNULL(@lngID, 0)",
                new { strAssetCode = assetCode, dteTransferDate = transferDate, lngID = locationId }).ToString();
        }

        public string SaveAssetLocation(AssetLocationEntity assetLocation)
        {
            // LocationMap lets the strFloor and lngBuildingID parameters come from the entity's
            // Floors and BuildingID.
            Execute("prAssetLocation_Save", Fields(assetLocation, "lngID,strAssetCode,dteTransferDate,strBuilding,strFloor,strRoom,intDept,strCustodian,strContactNo,strEmail,lngBuildingID", LocationMap));
            return Success;
        }

        public string DeleteAssetLocation(long? id)
        {
            Execute("prAssetLocation_Delete", new { lngID = id });
            return Success;
        }

        public IEnumerable<AssetFilesEntity> GetAssetFiles(AssetFilesEntity assetFile)
        {
            return Query<AssetFilesEntity>("prAssetF_Search", new { strAssetCode = assetFile.AssetCode }, FileMap);
        }

        public string AssetFileSave(AssetFilesEntity assetFile)
        {
            // FileMap lets the imgFile parameter come from the entity's Files property.
            Execute("prAssetF_Save", Fields(assetFile, "strAssetCode,strFileName,dteModified,strType,intSize,strUserName,bitEnc,imgFile", FileMap));
            return Success;
        }

        public string DeleteAssetFile(string assetCode, string fileName)
        {
            Execute("prAssetF_Delete", new { strAssetCode = assetCode, strFileName = fileName });
            return Success;
        }

        public AssetFilesEntity AssetFileSelect(string assetCode, string fileName)
        {
            return Single<AssetFilesEntity>("prAssetF_Select", new { strAssetCode = assetCode, strFileName = fileName }, FileMap);
        }

        public IEnumerable<SubAssetEntity> GetSubAssets(SubAssetEntity subAsset) => Query<SubAssetEntity>("prAssetsSub_Search", new { strAssetCode = subAsset.AssetCode });

        /// <summary>Active assets for the sub-asset picker; only those marked sub-asset when the entity asks.</summary>
        public IEnumerable<AssetEntity> GetSubAssetsForPicker(AssetEntity assetEntity)
        {
            // ISNULL makes a null bitInactive count as 0. When IsSubAsset is false, the second
            // test is true for every row. When it is true, only rows with bitIsSubAsset = 1 pass.
            // Inactive false with IsSubAsset true returns the active assets marked as sub-assets.
            return Query<AssetEntity>("SELECT * FROM tblAssets WHERE ISNULL(bitInactive, 0) = @bitInactive AND (@bitIsSubAsset = 0 OR bitIsSubAsset = 1) ORDER BY strAssetCode",
                new { bitInactive = assetEntity.Inactive, bitIsSubAsset = assetEntity.IsSubAsset });
        }

        public string SaveSubAsset(SubAssetEntity subAssetEntity)
        {
            Execute("prAssetsSub_Save", new { strAssetCode = subAssetEntity.AssetCode, strSubAssetCode = subAssetEntity.SubAssetCode });
            return Success;
        }

        public string DeleteSubAsset(string assetCode, string subAssetCode)
        {
            Execute("prAssetsSub_Delete", new { strAssetCode = assetCode, strSubAssetCode = subAssetCode });
            return Success;
        }

        public IEnumerable<AssetRepairEntity> GetAssetsRepairData(AssetRepairEntity assetRepair) => Query<AssetRepairEntity>("prAssetRepairs_Search", new { strAssetCode = assetRepair.AssetCode });

        public IEnumerable<AssetUsageEntity> GetAssetsUsageData(AssetUsageEntity assetUsage) => Query<AssetUsageEntity>("prAssetUsage_Search", new { strAssetCode = assetUsage.AssetCode }, UsageMap);

        public string DeleteAssetRepairItem(long id)
        {
            Execute("prAssetRepairs_Delete", new { lngID = id });
            return Success;
        }

        public string DeleteAssetUsageItem(long id)
        {
            Execute("prAssetUsage_Delete", new { lngID = id });
            return Success;
        }

        public string AssetUsageSave(AssetUsageEntity assetUsage)
        {
            // UsageMap lets intYear, intMonth, decFrom and decTo come from Years, Months,
            // FromField and ToField.
            Execute("prAssetUsage_Save", Fields(assetUsage, "lngID,strAssetCode,intYear,intMonth,strUnit,decFrom,decTo,decTotal", UsageMap));
            return Success;
        }

        public string AssetRepairSave(AssetRepairEntity assetRepair)
        {
            Execute("prAssetRepairs_Save", Fields(assetRepair, "lngID,strAssetCode,dteRepairDate,strCostCode,strVendNumber,strInvPDocID,decCost,strAddInfo,strPartNumber"));
            return Success;
        }

        public IEnumerable<ExpenseTypeEntity> GetExpenseTypes(ExpenseTypeEntity expenseType)
        {
            // Reuses ExpenseTypeService.Map, so cost types read here get the same property names
            // as in that service.
            return Query<ExpenseTypeEntity>("prCostTypes_Search", new { strCode = expenseType.Code }, ExpenseTypeService.Map);
        }

        public IEnumerable<DepreciatableAssetEntity> GetDepreciatableAssets() => Query<DepreciatableAssetEntity>("prGetDepreciatableAssets");

        /// <summary>Sets each asset's last depreciation date, all in one transaction.</summary>
        public string UpdateAssetList(IEnumerable<AssetUpdateSetCustomEntity> updateAssetList)
        {
            using (var db = Open(true))
            {
                // Each asset gets its own UPDATE on the shared connection, and an asset code with
                // no row updates nothing. Commit is reached only after the whole list has been
                // written.
                foreach (var asset in updateAssetList)
                    db.Execute("UPDATE tblAssets SET dteLastDeprecationDate = @SQdteLastDepreciationDate WHERE strAssetCode = @SQstrAssetCode", new { SQdteLastDepreciationDate = asset.lastDepreciationDate, SQstrAssetCode = asset.assetCode });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The asset's earliest depreciation date, or "" when it has no history.</summary>
        public string GetFirstDepreciationDate(string assetCode)
        {
            // MIN over no rows returns NULL, which arrives as a null DateTime? and gives "". A
            // found date is formatted with DateTime.ToString in the current culture.
            DateTime? first = Scalar<DateTime?>("SELECT MIN(dteDepreciationDate) FROM tblDepreciationHistory WHERE strAssetCode = @strAssetCode", new { strAssetCode = assetCode });
            return first.HasValue ? first.Value.ToString() : string.Empty;
        }

        /// <summary>The assets depreciated on the date, for the depreciation list report.</summary>
        public DataTable GetDepreciationListReportAssets(DateTime? depreciationDate)
        {
            // Picks assets with at least one history row on exactly that date. A null date matches
            // no rows, so the table comes back empty.
            return Table("SELECT * FROM tblAssets WHERE strAssetCode IN (SELECT strAssetCode FROM tblDepreciationHistory WHERE dteDepreciationDate = @SQDepreciateDate) ORDER BY strAssetCode", new { SQDepreciateDate = depreciationDate });
        }

        public DataTable GetDepreciationListReportDataHistory(DateTime? depreciationDate)
        {
            // The correlated subquery adds the asset's description under the column name
            // strAsetDesc as spelled. It is null when the history row's asset code has no asset.
            return Table("SELECT *, (SELECT strAssetDesc FROM tblAssets WHERE tblAssets.strAssetCode = tblDepreciationHistory.strAssetCode) AS strAsetDesc FROM tblDepreciationHistory WHERE tblDepreciationHistory.dteDepreciationDate=@SQDepreciateDate ORDER BY tblDepreciationHistory.strAssetCode", new { SQDepreciateDate = depreciationDate });
        }

        public DataTable GetDepreciationListReportDataCoOptsN() => Table("SELECT * FROM tblCoOptsN");

        public IEnumerable<OptFieldsEntity> GetAssetOptFields()
        {
            // The strFA1–strFA12 labels keep their column names, while bitFA1–bitFA12 are aliased
            // to IsFA1–IsFA12 to match the entity.
            return Query<OptFieldsEntity>("SELECT strFA1,strFA2,strFA3,strFA4,strFA5,strFA6,strFA7,strFA8,strFA9,strFA10,strFA11,strFA12,bitFA1 AS IsFA1,bitFA2 AS IsFA2,bitFA3 AS IsFA3,bitFA4 AS IsFA4,bitFA5 AS IsFA5,bitFA6 AS IsFA6,bitFA7 AS IsFA7,bitFA8 AS IsFA8,bitFA9 AS IsFA9,bitFA10 AS IsFA10,bitFA11 AS IsFA11,bitFA12 AS IsFA12 FROM tblOptFields");
        }

        public IEnumerable<CoOptsNEntity> GetAssetsDepreciationFields()
        {
            // Returns only the five depreciation method names from tblCoOptsN.
            return Query<CoOptsNEntity>("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN");
        }
    }
}
