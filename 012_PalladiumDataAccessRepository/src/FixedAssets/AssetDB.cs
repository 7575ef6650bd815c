/*
 * Gives the fixed-asset screens one async gateway for assets, images, files, locations,
 * sub-assets, repairs, usage, expense types and depreciation data. Each method chooses its data
 * source on every call from SharedConstants.IsApiAvail. When the flag is true, the call goes
 * through ServiceManager to a relative "Asset/..." route: reads and single-key deletes append keys
 * to the path, and entities or ArrayList payloads are posted in the body. When the flag is false,
 * the same operation runs in-process on the AssetService created by the constructor. The only
 * state kept between calls is that service instance, so the methods can be called in any order.
 */
using Palladium.BusinessService.FixedAssets;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.FixedAssets
{
    /// <summary>
    /// Every public method has the same shape: one conditional expression picks the remote route or
    /// the local service call, and its result is returned unchanged. A new operation needs both
    /// branches, with matching arguments, so that callers get the same kind of result whichever
    /// mode is active.
    /// </summary>
    public class AssetDB
    {
        /// <summary>
        /// Used only on the local branch, but it is constructed for every AssetDB instance whatever
        /// the flag says. AssetService's constructor therefore runs even when every call goes to
        /// the API.
        /// </summary>
        private readonly AssetService _assetService;
        public AssetDB()
        {
            _assetService = new AssetService();
        }
        /// <summary>
        /// The flag is read on each call, so changing SharedConstants.IsApiAvail at runtime
        /// switches the source of the next call without a new AssetDB. When the flag is false
        /// nothing is awaited, so the method completes synchronously and returns an already
        /// completed task.
        /// </summary>
        public async Task<IEnumerable<AssetEntity>> GetAssetsList()
        {
            try
            {
                // ToList runs the local enumeration here, inside the try. A deferred query
                // therefore fails in this method rather than later, when the caller enumerates the
                // result.
                IEnumerable<AssetEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetEntity>.GetResponseAsync("Asset/GetAllAssets") : _assetService.GetAssetsList().ToList();
                return list;
            }
            catch (Exception)
            {

                // A bare throw rethrows the same exception object with its original stack trace.
                // The catch adds no handling, so callers see whatever either branch raised.
                throw;
            }
        }

        public async Task<IEnumerable<DepreciationHistoryEntity>> GetHistorySearchItems()
        {
            try
            {
                // This read takes no filter argument on either branch. The remote side is a plain
                // GET, and the local result is materialized with ToList as in GetAssetsList.
                IEnumerable<DepreciationHistoryEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<DepreciationHistoryEntity>.GetResponseAsync("Asset/GetHistorySearchItems") : _assetService.GetHistorySearchItems().ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        /// <summary>
        /// Gets the depreciation history items for the given history entry
        /// </summary>
        public async Task<IEnumerable<DepreciationHistoryEntity>> GetHistorySearchItemsToInsert(DepreciationHistoryEntity depreciationHistory)
        {
            try
            {
                // The history entity is posted as the request body. PostResponseAsyncEntity is
                // typed by the element type and yields a collection, while the local branch hands
                // the same entity straight to AssetService.
                IEnumerable<DepreciationHistoryEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<DepreciationHistoryEntity>.PostResponseAsyncEntity("Asset/GetHistorySearchItemsToInsert", depreciationHistory) : _assetService.GetHistorySearchItemsToInsert(depreciationHistory).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        /// <summary>
        /// Inserts a depreciation history tracking entry
        /// </summary>
        public async Task<string> InsertDepreciationHistoryTracking(DepreciationHistoryEntity history)
        {
            try
            {
                // Either side returns a status message string. This class never inspects it, so
                // callers decide what counts as success.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/InsertDepreciationHistoryTracking", history) : _assetService.InsertDepreciationHistoryTracking(history);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Deletes a depreciation history entry
        /// </summary>

        public async Task<string> DeleteDepreciationHistoy(long lngID)
        {
            try
            {
                // The id is concatenated into the route, so 42 gives
                // "Asset/DeleteDepreciationHistoy/42". The local branch receives the same long
                // unchanged.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteDepreciationHistoy/" + lngID) : _assetService.DeleteDepreciationHistoy(lngID);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> AssetSave(AssetEntity asset)
        {
            try
            {
                // The entity object goes unchanged to both branches; this method does no checking
                // of its fields before sending it.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/AssetSave", asset) : _assetService.AssetSave(asset);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> DeleteAsset(string assetCode)
        {
            try
            {
                // assetCode is appended without URL encoding, so its text becomes part of the path
                // as written, and a "/" or "?" in it would change which route is reached. A null
                // or empty code gives the bare route "Asset/DeleteAsset/".
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteAsset/" + assetCode) : _assetService.DeleteAsset(assetCode);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> SaveAssetImg(List<AssetImgEntity> assetImg)
        {
            try
            {
                // The public name differs from the route and from the service method
                // (AssetImgSave). The whole list travels in one request, so an empty list is still
                // sent.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/AssetImgSave", assetImg) : _assetService.AssetImgSave(assetImg);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> DeleteAssetImages(string assetCode)
        {
            try
            {
                // The same unencoded path-segment rule as in DeleteAsset applies to assetCode
                // here.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteAssetImages/" + assetCode) : _assetService.DeleteAssetImages(assetCode);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<AssetEntity> AssetSelect(string assetCode)
        {
            try
            {
                // This is a single-object read: GetSingleResponseAsync is typed by the returned
                // entity itself, unlike the collection calls, where the type parameter is the
                // element type.
                AssetEntity list = SharedConstants.IsApiAvail ? await ServiceManager<AssetEntity>.GetSingleResponseAsync("Asset/AssetSelect/" + assetCode) : _assetService.AssetSelect(assetCode);
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<AssetImgEntity>> AssetImagesSearch(AssetImgEntity assetImageSearch)
        {
            try
            {
                // The search criteria are posted as an AssetImgEntity rather than put in the path,
                // so no path-segment rules apply to them.
                IEnumerable<AssetImgEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetImgEntity>.PostResponseAsyncEntity("Asset/AssetImagesSearch", assetImageSearch) : _assetService.AssetImagesSearch(assetImageSearch).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<VendorEntity> VendorsSelect(string vendNumber)
        {
            try
            {
                VendorEntity vendorEntity;
                // Branching on the number keeps a trailing slash off the remote route: "V100"
                // requests "Asset/VendorsSelect/V100", while null or "" requests
                // "Asset/VendorsSelect".
                if (!string.IsNullOrEmpty(vendNumber))
                {
                    vendorEntity = SharedConstants.IsApiAvail ? await ServiceManager<VendorEntity>.GetSingleResponseAsync("Asset/VendorsSelect/" + vendNumber) : _assetService.VendorsSelect(vendNumber);
                    return vendorEntity;
                }
                // On the local branch vendNumber is passed through as it arrived, null or empty,
                // so AssetService decides what an absent number returns.
                vendorEntity = SharedConstants.IsApiAvail ? await ServiceManager<VendorEntity>.GetSingleResponseAsync("Asset/VendorsSelect") : _assetService.VendorsSelect(vendNumber);

                return vendorEntity;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> GetCostCenter(Guid? centerID)
        {
            try
            {
                // A null centerID concatenates as an empty string, giving "Asset/GetCostCenter/".
                // A value is written in Guid's default 36-character hyphenated form.
                // GetResponseResultStringAsync is used because the result is a bare string rather
                // than an entity.
                string centerName = SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("Asset/GetCostCenter/" + centerID) : _assetService.GetCostCenter(centerID);
                return centerName;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<AssetTypeEntity> AssetTypeSelect(string code)
        {
            try
            {
                // The type code becomes the last route segment, so the same path rules as for
                // asset codes apply. Both branches return a single AssetTypeEntity.
                AssetTypeEntity list = SharedConstants.IsApiAvail ? await ServiceManager<AssetTypeEntity>.GetSingleResponseAsync("Asset/AssetTypeSelect/" + code) : _assetService.AssetTypeSelect(code);
                return list;
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<AssetImgEntity>> SelectAssetImages(string assetCode)
        {
            try
            {
                // Unlike AssetImagesSearch, this reads by asset code through a GET route instead
                // of a posted filter entity. Locally the result is materialized with ToList.
                IEnumerable<AssetImgEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetImgEntity>.GetResponseAsync("Asset/SelectAssetImages/" + assetCode) : _assetService.SelectAssetImages(assetCode).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> InsertDepreciationHistoryTrackingOldNew(DepreciationHistoryTrackingEntity depreciationHistoryTrackingEntity)
        {
            try
            {
                // This posts a DepreciationHistoryTrackingEntity, a different type from the
                // DepreciationHistoryEntity that InsertDepreciationHistoryTracking takes, although
                // both return a message string.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/InsertDepreciationHistoryTrackingOldNew", depreciationHistoryTrackingEntity) : _assetService.InsertDepreciationHistoryTrackingOldNew(depreciationHistoryTrackingEntity);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<DepreciationMethodEntity>> GetDepreciationMethods(DepreciationMethodEntity depreciationMethodEntity)
        {
            try
            {
                // The posted entity acts as the filter on both branches. The remote call returns a
                // collection of DepreciationMethodEntity, and the local one is materialized with
                // ToList.
                IEnumerable<DepreciationMethodEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<DepreciationMethodEntity>.PostResponseAsyncEntity("Asset/GetDepreciationMethods", depreciationMethodEntity) : _assetService.GetDepreciationMethods(depreciationMethodEntity).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<AssetLocationEntity>> GetAssetLocations(AssetLocationEntity location)
        {
            try
            {
                // The location entity is the filter, posted as the body on the remote branch and
                // passed directly on the local one.
                IEnumerable<AssetLocationEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetLocationEntity>.PostResponseAsyncEntity("Asset/GetAssetLocations", location) : _assetService.GetAssetLocations(location).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<IEnumerable<BuildingLocationEntity>> GetAssetLocationBuildings()
        {
            try
            {
                // This takes no argument, so the remote call is a plain GET of
                // "Asset/GetAssetLocationBuildings".
                IEnumerable<BuildingLocationEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<BuildingLocationEntity>.GetResponseAsync("Asset/GetAssetLocationBuildings") : _assetService.GetAssetLocationBuildings().ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> GetLocationCount(string assetCode, DateTime? transferDate, long? locationId)
        {
            try
            {
                // transferDate must have a value, because .Value is read before the flag is
                // checked; a null date throws InvalidOperationException even on the local branch.
                // Only the API payload gets the date converted by ConvertToUniversalDateFormat,
                // while the local service receives the original DateTime?. An ArrayList carries no
                // names, so the order (asset code, date, location id) is all that identifies each
                // value.
                ArrayList arrLocatiosn = new ArrayList() { assetCode, CommonFunctions.ConvertToUniversalDateFormat(transferDate.Value), locationId };
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/GetLocationCount", arrLocatiosn) : _assetService.GetLocationCount(assetCode, transferDate, locationId);
                return msg;
            }
            catch (Exception err)
            {

                throw err;
            }
        }

        public async Task<string> SaveAssetLocation(AssetLocationEntity assetLocation)
        {
            try
            {
                // The whole location entity is posted or passed as is, and a message string comes
                // back from either branch.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/SaveAssetLocation", assetLocation) : _assetService.SaveAssetLocation(assetLocation);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> DeleteAssetLocation(long? id)
        {
            try
            {
                // A null id appends nothing, giving "Asset/DeleteAssetLocation/", while 7 gives
                // "Asset/DeleteAssetLocation/7". The local branch receives the nullable id
                // unchanged.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteAssetLocation/" + id) : _assetService.DeleteAssetLocation(id);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<IEnumerable<AssetFilesEntity>> GetAssetFiles(AssetFilesEntity assetFile)
        {
            try
            {
                // The file entity is the filter, posted on the remote branch; the local result is
                // materialized with ToList inside the try.
                IEnumerable<AssetFilesEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetFilesEntity>.PostResponseAsyncEntity("Asset/GetAssetFiles", assetFile) : _assetService.GetAssetFiles(assetFile).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> AssetFileSave(AssetFilesEntity assetFile)
        {
            try
            {
                // The whole file entity is sent in one request, and a message string comes back
                // from either branch.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/AssetFileSave", assetFile) : _assetService.AssetFileSave(assetFile);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> DeleteAssetFile(string assetCode, string fileName)
        {
            try
            {
                // This delete is sent as a POST with both keys in the body, not in the
                // DELETE-with-path form the single-key deletes use. The pair is positional: asset
                // code first, file name second.
                ArrayList arrFile = new ArrayList() { assetCode, fileName };
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/DeleteAssetFile", arrFile) : _assetService.DeleteAssetFile(assetCode, fileName);
                return msg;
            }
            catch (Exception err)
            {

                throw err;
            }
        }

        public async Task<AssetFilesEntity> AssetFileSelect(string assetCode, string fileName)
        {
            try
            {
                ArrayList arrFile = new ArrayList() { assetCode, fileName };
                // This posts the same positional pair as DeleteAssetFile. PostResponseAsyncSingle
                // returns one AssetFilesEntity instead of a list.
                AssetFilesEntity retAssetFile = SharedConstants.IsApiAvail ? await ServiceManager<AssetFilesEntity>.PostResponseAsyncSingle("Asset/AssetFileSelect", arrFile) : _assetService.AssetFileSelect(assetCode, fileName);
                return retAssetFile;
            }
            catch (Exception err)
            {

                throw err;
            }
        }

        public async Task<IEnumerable<SubAssetEntity>> GetSubAssets(SubAssetEntity subAsset)
        {
            try
            {
                // The sub-asset entity is the filter on both branches, and the local result is
                // materialized with ToList.
                IEnumerable<SubAssetEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<SubAssetEntity>.PostResponseAsyncEntity("Asset/GetSubAssets", subAsset) : _assetService.GetSubAssets(subAsset).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<AssetRepairEntity>> GetAssetsRepairData(AssetRepairEntity assetRepair)
        {
            try
            {
                // The repair entity is posted as the filter; the result is a collection of
                // AssetRepairEntity from either source.
                IEnumerable<AssetRepairEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetRepairEntity>.PostResponseAsyncEntity("Asset/GetAssetsRepairData", assetRepair) : _assetService.GetAssetsRepairData(assetRepair).ToList();
                return list;
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<AssetUsageEntity>> GetAssetsUsageData(AssetUsageEntity assetUsage)
        {
            try
            {
                // Same pattern as GetAssetsRepairData, but for usage records and the
                // "Asset/GetAssetsUsageData" route.
                IEnumerable<AssetUsageEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetUsageEntity>.PostResponseAsyncEntity("Asset/GetAssetsUsageData", assetUsage) : _assetService.GetAssetsUsageData(assetUsage).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> DeleteAssetRepairItem(long id)
        {
            try
            {
                // The long id is appended to the route, so 15 gives
                // "Asset/DeleteAssetRepairItem/15".
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteAssetRepairItem/" + id) : _assetService.DeleteAssetRepairItem(id);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> DeleteAssetUsageItem(long id)
        {
            try
            {
                // Same path-based delete as DeleteAssetRepairItem, but for usage rows.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("Asset/DeleteAssetUsageItem/" + id) : _assetService.DeleteAssetUsageItem(id);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }

        public async Task<string> AssetUsageSave(AssetUsageEntity assetUsage)
        {
            try
            {
                // The usage entity is sent whole, and only a message string comes back, not the
                // stored record.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/AssetUsageSave", assetUsage) : _assetService.AssetUsageSave(assetUsage);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> AssetRepairSave(AssetRepairEntity assetRepair)
        {
            try
            {
                // The repair entity is sent whole, and only a message string comes back, not the
                // stored record.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/AssetRepairSave", assetRepair) : _assetService.AssetRepairSave(assetRepair);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<ExpenseTypeEntity>> GetExpenseTypes(ExpenseTypeEntity expenseType)
        {
            try
            {
                // The expense-type entity acts as the filter and is posted on the remote branch.
                IEnumerable<ExpenseTypeEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<ExpenseTypeEntity>.PostResponseAsyncEntity("Asset/GetExpenseTypes", expenseType) : _assetService.GetExpenseTypes(expenseType).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<IEnumerable<AssetEntity>> GetSubAssetsForPicker(AssetEntity assetEntity)
        {
            try
            {
                // This returns AssetEntity items rather than SubAssetEntity, while posting an
                // AssetEntity as the filter.
                IEnumerable<AssetEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<AssetEntity>.PostResponseAsyncEntity("Asset/GetSubAssetsForPicker", assetEntity) : _assetService.GetSubAssetsForPicker(assetEntity).ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> SaveSubAsset(SubAssetEntity subAssetEntity)
        {
            try
            {
                // The sub-asset entity is posted whole, and a message string is returned from
                // either branch.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/SaveSubAsset", subAssetEntity) : _assetService.SaveSubAsset(subAssetEntity);
                return msg;
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<string> DeleteSubAsset(string assetCode, string subAssetCode)
        {
            try
            {
                // Positional pair: asset code first, sub-asset code second. Swapping them would
                // put each code in the other's position.
                ArrayList arrSubAsset = new ArrayList() { assetCode, subAssetCode };
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/DeleteSubAsset", arrSubAsset) : _assetService.DeleteSubAsset(assetCode, subAssetCode);
                return msg;
            }
            catch (Exception err)
            {

                throw err;
            }

        }
        public async Task<IEnumerable<DepreciatableAssetEntity>> GetDepreciatableAssets()
        {
            try
            {
                // This takes no argument, so the remote call is a plain GET, and the local list is
                // materialized with ToList.
                IEnumerable<DepreciatableAssetEntity> list = SharedConstants.IsApiAvail ? await ServiceManager<DepreciatableAssetEntity>.GetResponseAsync("Asset/GetDepreciatableAssets") : _assetService.GetDepreciatableAssets().ToList();
                return list;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> DepreciationDataSave(DepreciationHistoryEntity depreciationHistory)
        {
            try
            {
                // The depreciation history entity is sent whole, and a message string is returned.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/DepreciationDataSave", depreciationHistory) : _assetService.DepreciationDataSave(depreciationHistory);
                return msg;
            }
            catch (Exception)
            {

                throw;
            }
        }
        public async Task<string> UpdateAssetList(IEnumerable<AssetUpdateSetCustomEntity> updateAssetList)
        {
            try
            {
                // The whole sequence is posted in one request. On the local branch the same
                // IEnumerable reaches AssetService without ToList, so a lazy sequence is
                // enumerated there rather than here.
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/UpdateAssetList", updateAssetList) : _assetService.UpdateAssetList(updateAssetList);
                return msg;
            }
            catch (Exception err)
            {

                throw err;
            }
        }

        public async Task<string> GetFirstDepreciationDate(string assetCode)
        {
            try
            {
                // Even a single code is wrapped in an ArrayList and posted, so the asset code
                // travels in the body, not the path, and path-segment rules do not apply. Locally
                // the bare string is passed, and the date comes back as a string in whatever
                // format the producing side writes.
                ArrayList arrAssetCode = new ArrayList() { assetCode };
                string msg = SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("Asset/GetFirstDepreciationDate", arrAssetCode) : _assetService.GetFirstDepreciationDate(assetCode);
                return msg;
            }
            catch (Exception err)
            {

                throw err;
            }
        }

        /// <summary>
        /// Gets the depreciation list report assets
        /// </summary>
        public async Task<DataTable> GetDepreciationListReportAssets(DateTime? depreciationDate)
        {
            try
            {
                // The nullable date itself is posted, without the ConvertToUniversalDateFormat
                // step that GetLocationCount applies, so a null date is still sent. The result is
                // an untyped DataTable, so callers have to read its columns by name.
                DataTable dt = SharedConstants.IsApiAvail ? await ServiceManager<DataTable>.PostDataTableResponseAsync("Asset/GetDepreciationListReportAssets", depreciationDate) : _assetService.GetDepreciationListReportAssets(depreciationDate);
                return dt;
            }
            catch (Exception)
            {

                throw;
            }
        }

        /// <summary>
        /// Gets the depreciation list report history data
        /// </summary>
        public async Task<DataTable> GetDepreciationListReportDataHistory(DateTime? depreciationDate)
        {
            try
            {
                // The same posting and DataTable rules apply as in
                // GetDepreciationListReportAssets, only with a different route and service method.
                DataTable dt = SharedConstants.IsApiAvail ? await ServiceManager<DataTable>.PostDataTableResponseAsync("Asset/GetDepreciationListReportDataHistory", depreciationDate) : _assetService.GetDepreciationListReportDataHistory(depreciationDate);
                return dt;
            }
            catch (Exception)
            {

                throw;
            }
        }
        /// <summary>
        /// Gets the depreciation list report data from CoOptsN
        /// </summary>
        public async Task<DataTable> GetDepreciationListReportDataCoOptsN()
        {
            try
            {
                // This takes no parameter, so the remote call is a GET through
                // GetDatatTableResponseAsync rather than a post.
                DataTable dt = SharedConstants.IsApiAvail ? await ServiceManager<DataTable>.GetDatatTableResponseAsync("Asset/GetDepreciationListReportDataCoOptsN") : _assetService.GetDepreciationListReportDataCoOptsN();
                return dt;
            }
            catch (Exception)
            {

                throw;
            }
        }
        /// <summary>
        /// Gets the asset optional fields
        /// </summary>
        public async Task<IEnumerable<OptFieldsEntity>> GetAssetOptFields()
        {
            try
            {
                // The local list is materialized with ToList, like the other collection reads.
                IEnumerable<OptFieldsEntity> fields = SharedConstants.IsApiAvail ? await ServiceManager<OptFieldsEntity>.GetResponseAsync("Asset/GetAssetOptFields") : _assetService.GetAssetOptFields().ToList();
                return fields;
            }
            catch (Exception)
            {

                throw;
            }
        }
        /// <summary>
        /// Gets the asset depreciation fields
        /// </summary>
        public async Task<IEnumerable<CoOptsNEntity>> GetAssetsDepreciationFields()
        {
            try
            {
                // This returns CoOptsNEntity items, the same type whose data
                // GetDepreciationListReportDataCoOptsN returns as a DataTable.
                IEnumerable<CoOptsNEntity> fields = SharedConstants.IsApiAvail ? await ServiceManager<CoOptsNEntity>.GetResponseAsync("Asset/GetAssetsDepreciationFields") : _assetService.GetAssetsDepreciationFields().ToList();
                return fields;
            }
            catch (Exception)
            {

                throw;
            }
        }
    }
}
