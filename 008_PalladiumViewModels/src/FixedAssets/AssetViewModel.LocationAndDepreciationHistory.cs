/*
 * Drives the fixed-asset edit screen's depreciation history, images, change tracking,
 * depreciation-method selections and location records. It loads and saves through _assetDB and
 * _commonAccessDB and replaces the observable collections the view binds to.
 * CalculateTotalAccumulatedDepreciation fills DepreciationHistoryItems, which
 * UpdateDepreciationHistoryTracking later compares against the edited DepreciationHistoryData, so
 * it must run first. Location editing opens the form from ChangeLocation or EditLocation;
 * LocationFormOKClick then checks for a transfer-date conflict, saves, refreshes and closes.
 * Methods that call the database catch exceptions and show them through ErrorDialog instead of
 * rethrowing, so an awaited Task from them completes normally even after a failure.
 */
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Palladium.ViewModels.HelperClasses;
using System.ComponentModel;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {
        #region 1. VM Methods

        #region F13 Update Button

        /// <summary>
        /// RefreshHistory is started but not awaited, so this returns once RefreshHistory reaches
        /// its first await; errors are reported inside RefreshHistory.
        /// </summary>
        public async void SummeryRecalculateClick()
        {            
            RefreshHistory();
        }

        /// <summary>
        /// Reloads the history rows for the current AssetCode into a new DepreciationHistoryData
        /// collection, then adds the first row to SelectedDepreciationHistoryData.
        /// </summary>
        public async Task RefreshHistory()
        {
            try
            {
                // A probe entity with only strAssetCode set serves as the search criteria.
                DepreciationHistoryEntity depreciationHistory = new DepreciationHistoryEntity();
                depreciationHistory.strAssetCode = AssetCode;

                var historyAssetCode = await _assetDB.GetHistorySearchItemsToInsert(depreciationHistory);

                DepreciationHistoryData = new ObservableCollection<DepreciationHistoryEntity>(historyAssetCode);
                // With an empty result nothing is added to the selection; only the first row is
                // ever added.
                if (DepreciationHistoryData != null && DepreciationHistoryData.Count > 0)
                    SelectedDepreciationHistoryData.Add(DepreciationHistoryData.FirstOrDefault());                
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #endregion

        #region  AssetImages


        /// <summary>
        /// Gives the stored images replace-all semantics: a null list deletes every stored image,
        /// and a non-empty list deletes them and saves the current list in their place. Example:
        /// three images on screen leads to a delete, each of the three gets AssetCode, all three
        /// are saved as one list, and the local collection is emptied.
        /// </summary>
        public async void SaveAssetImageData()
        {
            try
            {
                if (AssetImages == null)
                {
                    // A null collection means the screen holds no images, so the stored ones are
                    // removed and nothing is saved.
                    await _assetDB.DeleteAssetImages(AssetCode);
                    return;
                }

                // An empty but non-null collection fails both checks and leaves the stored images
                // untouched.
                if (AssetImages != null && AssetImages.Count > 0)
                {
                    // Deleting first keeps the stored set equal to the current list rather than
                    // adding to what was saved before.
                    await _assetDB.DeleteAssetImages(AssetCode);

                    foreach (AssetImgEntity assetImg in AssetImages)
                    {
                        // Each image is stamped with the current AssetCode so the saved rows
                        // belong to this asset whatever code they carried before.
                        assetImg.AssetCode = AssetCode;
                    }

                    await _assetDB.SaveAssetImg(AssetImages.ToList());
                    // Emptying the collection after saving means a repeat call with the same
                    // collection does nothing.
                    AssetImages.Clear();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #endregion

        #region historyTracking insert on update button click
        /// <summary>
        /// Compares each edited row in DepreciationHistoryData with its snapshot row in
        /// DepreciationHistoryItems, matched by lngID, and writes one tracking record per changed
        /// row. Rows with no snapshot match are skipped. Example: row 7's decOtherValue2 changed
        /// from 100 to 120 gives one record with OtherValue2 old 100 and new 120, and the other
        /// four pairs equal.
        /// </summary>
        public async void UpdateDepreciationHistoryTracking()
        {
            try
            {
                foreach (DepreciationHistoryEntity historyEntity in DepreciationHistoryData)
                {
                    DepreciationHistoryEntity oldHistoryEntity = new DepreciationHistoryEntity();
                    // SingleOrDefault throws if the snapshot holds two rows with the same lngID;
                    // the catch then shows the error and the remaining rows are not processed.
                    oldHistoryEntity = DepreciationHistoryItems.SingleOrDefault(x => x.lngID == historyEntity.lngID);
                    if (oldHistoryEntity != null)
                    {
                        // A row produces a record only if at least one of the five values differs
                        // from its snapshot.
                        if (
                            oldHistoryEntity.decOtherValue1 != historyEntity.decOtherValue1 ||
                            oldHistoryEntity.decOtherValue2 != historyEntity.decOtherValue2 ||
                            oldHistoryEntity.decOtherValue3 != historyEntity.decOtherValue3 ||
                            oldHistoryEntity.decOtherValue4 != historyEntity.decOtherValue4 ||
                            oldHistoryEntity.decOtherValue5 != historyEntity.decOtherValue5
                        )
                        {
                            DepreciationHistoryTrackingEntity historyTrackingEntity = new DepreciationHistoryTrackingEntity();

                            // Local time of the machine running the screen.
                            historyTrackingEntity.EditedDateTime = DateTime.Now;
                            historyTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            historyTrackingEntity.AssetCode = historyEntity.strAssetCode;
                            historyTrackingEntity.DepreciationDate = historyEntity.dteDepreciationDate;

                            // All five old/new pairs are written even when unchanged, so each
                            // record carries the full before and after state of the row.
                            historyTrackingEntity.OtherValue1_OldValue = oldHistoryEntity.decOtherValue1;
                            historyTrackingEntity.OtherValue1_NewValue = historyEntity.decOtherValue1;
                            historyTrackingEntity.OtherValue2_OldValue = oldHistoryEntity.decOtherValue2;
                            historyTrackingEntity.OtherValue2_NewValue = historyEntity.decOtherValue2;
                            historyTrackingEntity.OtherValue3_OldValue = oldHistoryEntity.decOtherValue3;
                            historyTrackingEntity.OtherValue3_NewValue = historyEntity.decOtherValue3;
                            historyTrackingEntity.OtherValue4_OldValue = oldHistoryEntity.decOtherValue4;
                            historyTrackingEntity.OtherValue4_NewValue = historyEntity.decOtherValue4;
                            historyTrackingEntity.OtherValue5_OldValue = oldHistoryEntity.decOtherValue5;
                            historyTrackingEntity.OtherValue5_NewValue = historyEntity.decOtherValue5;
                            // The enum is stored as its integer value to mark the record as coming
                            // from a depreciation history edit.
                            historyTrackingEntity.Type = Convert.ToInt32(AssetEnums.DepHistTrack.DepreciationHistory);

                            // Inserts are awaited one at a time; if one fails, earlier records
                            // stay written and later rows are skipped.
                            await _assetDB.InsertDepreciationHistoryTrackingOldNew(historyTrackingEntity);
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #endregion

        #region Common Methods

        /// <summary>
        /// Resets every bound field to a new-asset default: text empty, amounts zero, Quantity 1,
        /// dates null, and the images and history collections emptied.
        /// </summary>
        public void ClearForm()
        {
            int intCount = 1;
            Field1 = Field2 = Field3 = Field4 = Field5 = Field6 = Field7 = Field8 = Field9 = Field10 = Field11 = Field12 = string.Empty;
            OpeningAccumulatedDepreciation1 = OpeningAccumulatedDepreciation2 = OpeningAccumulatedDepreciation3 = OpeningAccumulatedDepreciation4 = OpeningAccumulatedDepreciation5 = null;
            // The chained assignment creates one DepreciationMethodEntity, and all five selections
            // share that same instance.
            CboMethodOther1SelectedItem = CboMethodOther2SelectedItem  = CboMethodOther3SelectedItem= CboMethodOther4SelectedItem = CboMethodOther5SelectedItem=new DepreciationMethodEntity();
            Notes = Barcode = VendInvoiceNumber = VendNumber = FinanceMethod = CostCenters = VendDesc = string.Empty;
            IsChkInActive = IsChkSubAsset = RevaluationValueStatus = false;
            RevaluationValue = DisposalAmount = 0;
            Quantity = intCount;
            // Convert.ToDecimal("0.00") yields zero carrying two decimal places of scale, so it
            // formats as 0.00.
            IntRate = TotalAccumulatedDepreciation = Convert.ToDecimal("0.00");
            Period = 0;
            PurchasePrice = ResidualValue = InsuredValue = SalvageValue = ReplacementValue = DepreciableValue = Convert.ToDecimal("0.00");

            SelectedAssetType = new AssetTypeEntity();
            AccountNumber = CapexOrder = AssetCode = AssetDescription = Project = SerialNumber = TagNumber = DisposalNumber = DepreciationFromToolTip = string.Empty;
            // The collections may not exist yet. Clearing rather than replacing keeps the same
            // instance bound to the view.
            if (AssetImages != null)
                AssetImages.Clear();
            DisposalDate = PurchaseDate = null;
            if (DepreciationHistoryData != null)
                DepreciationHistoryData.Clear();
            // Day 1 of the current month and year, whatever today's day is.
            DeprecationFrom = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1);
        }

        /// <summary>
        /// Hands closing of the add/edit form to the handler of eventCloseAddEditAssetForm; no
        /// state is reset here.
        /// </summary>
        public void CloseAddEditAssetForm()
        {
            eventCloseAddEditAssetForm();
        }
        /// <summary>
        /// Replaces AssetTypes using a probe with Inactive set to false as the filter.
        /// LoadDepreciationMethods relies on AssetTypes being non-empty to pick its branch.
        /// </summary>
        public async Task LoadAssetTypesDropDownList()
        {
            try
            {
                var assetType = new AssetTypeEntity {Inactive = false};
                var types = await _commonAccessDB.GetAssetTypes(assetType);

                AssetTypes = new ObservableCollection<AssetTypeEntity>(types);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        /// <summary>
        /// Returns accumulated depreciation for the first depreciation column the asset type flags
        /// for net book value display: that column summed over the asset's history, plus the
        /// matching opening balance. Example: NBVDisplay2 true, rows with decOtherValue2 of 100 and
        /// 150, and OpeningAccumulatedDepreciation2 of 50 gives 300. Loading the history also
        /// refreshes DepreciationHistoryItems, the snapshot used for change tracking.
        /// </summary>
        public async Task<decimal?> CalculateTotalAccumulatedDepreciation(AssetEntity asset)
        {

            // Starts at 0 so lifted nullable addition works. Any null term makes the sum null, and
            // it stays null from then on.
            decimal? depreciationSum = 0;
            try
            {
                DepreciationHistory=new DepreciationHistoryEntity();
                DepreciationHistory.strAssetCode = asset.AssetCode;
                var historyAssetCode = await _assetDB.GetHistorySearchItemsToInsert(DepreciationHistory);
                DepreciationHistoryItems = new ObservableCollection<DepreciationHistoryEntity>(historyAssetCode);

                AssetTypeEntity assetType = new AssetTypeEntity();
                assetType = await _assetDB.AssetTypeSelect(asset.AssetTypeCode);
                // An unknown asset type, or one with no flag set, returns 0.
                if (assetType != null)
                {
                    // The else-if chain means only the first true flag, checked from 1 to 5, is
                    // used even when several are set.
                    if (assetType.NBVDisplay1 != null && assetType.NBVDisplay1==true)
                    {
                        foreach (DepreciationHistoryEntity historyItem in DepreciationHistoryItems)
                        {
                            depreciationSum += historyItem.decOtherValue1;
                        }
                        // The opening balance is added after the loop; a null opening balance
                        // makes the total null.
                        depreciationSum = depreciationSum + asset.OpeningAccumulatedDepreciation1;
                    }
                    else if (assetType.NBVDisplay2 != null && assetType.NBVDisplay2 == true)
                    {
                        foreach (DepreciationHistoryEntity historyItem in DepreciationHistoryItems)
                        {
                            depreciationSum += historyItem.decOtherValue2;
                        }
                        depreciationSum = depreciationSum + asset.OpeningAccumulatedDepreciation2;
                    }
                    else if (assetType.NBVDisplay3 != null && assetType.NBVDisplay3 == true)
                    {
                        foreach (DepreciationHistoryEntity historyItem in DepreciationHistoryItems)
                        {
                            depreciationSum += historyItem.decOtherValue3;
                        }
                        depreciationSum = depreciationSum +asset.OpeningAccumulatedDepreciation3 ;
                    }
                    else if (assetType.NBVDisplay4 != null && assetType.NBVDisplay4 == true)
                    {
                        foreach (DepreciationHistoryEntity historyItem in DepreciationHistoryItems)
                        {
                            depreciationSum += historyItem.decOtherValue4;
                        }
                        depreciationSum = depreciationSum + asset.OpeningAccumulatedDepreciation4;
                    }
                    else if (assetType.NBVDisplay5 != null && assetType.NBVDisplay5 == true)
                    {
                        foreach (DepreciationHistoryEntity historyItem in DepreciationHistoryItems)
                        {
                            depreciationSum += historyItem.decOtherValue5;
                        }
                        depreciationSum = depreciationSum + asset.OpeningAccumulatedDepreciation5;
                    }
                }
                return depreciationSum;

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                // On failure the sum accumulated so far is returned, which may be partial.
                return depreciationSum;
            }



        }

        #endregion

        #region Asset Type Dependent methods

        /// <summary>
        /// LoadDepreciationMethods is started without awaiting; its errors are shown inside it.
        /// </summary>
        public async void AssetTypeChangeClick()
        {
            LoadDepreciationMethods();
        }

        /// <summary>
        /// Builds the method list once with a "- None -" entry first. It then points the five
        /// method selections at the methods whose Code matches the selected asset type's
        /// DepreciationCode1 to DepreciationCode5.
        /// </summary>
        public async Task LoadDepreciationMethods()
        {
            try
            {
                // The list is cached: later calls skip the database and only redo the selections.
                if (DepreciationMethods == null)
                {
                    var model = new DepreciationMethodEntity { Isactive = false };
                    DepreciationMethods = new ObservableCollection<DepreciationMethodEntity>();
                    // The placeholder has only Description set, so it is selected only when a
                    // type's code equals the placeholder's default Code.
                    DepreciationMethods.Add(new DepreciationMethodEntity() { Description = "- None -" });

                    var depreciationMethods = new ObservableCollection<DepreciationMethodEntity>( await _assetDB.GetDepreciationMethods(model));
                    // Database methods follow the placeholder in the order they are returned.
                    if (depreciationMethods != null && depreciationMethods.Count > 0)
                    {
                        foreach (DepreciationMethodEntity depreciationMethodEntity in depreciationMethods)
                        {
                            DepreciationMethods.Add(depreciationMethodEntity);
                        }
                    }
                }

                // SelectedAssetType must be non-null in this branch; otherwise the lambdas throw
                // and the error dialog appears.
                if (AssetTypes != null && AssetTypes.Count > 0)
                {
                    // FirstOrDefault gives null when no method has the code, leaving that
                    // selection empty.
                    CboMethodOther1SelectedItem =
                        DepreciationMethods.Where(
                            x => x.Code == SelectedAssetType.DepreciationCode1).FirstOrDefault();
                    CboMethodOther2SelectedItem =
                        DepreciationMethods.Where(
                            x => x.Code == SelectedAssetType.DepreciationCode2).FirstOrDefault();
                    CboMethodOther3SelectedItem =
                        DepreciationMethods.Where(
                            x => x.Code == SelectedAssetType.DepreciationCode3).FirstOrDefault();
                    CboMethodOther4SelectedItem =
                        DepreciationMethods.Where(
                            x => x.Code == SelectedAssetType.DepreciationCode4).FirstOrDefault();
                    CboMethodOther5SelectedItem =
                        DepreciationMethods.Where(
                            x => x.Code == SelectedAssetType.DepreciationCode5).FirstOrDefault();
                }
                else
                {
                    // These are five new placeholder instances, not the one held in
                    // DepreciationMethods, so reference comparison against the list will not match
                    // them.
                    CboMethodOther1SelectedItem = new DepreciationMethodEntity() { Description = "- None -" };
                    CboMethodOther2SelectedItem = new DepreciationMethodEntity() { Description = "- None -" };
                    CboMethodOther3SelectedItem = new DepreciationMethodEntity() { Description = "- None -" };
                    CboMethodOther4SelectedItem = new DepreciationMethodEntity() { Description = "- None -" };
                    CboMethodOther5SelectedItem = new DepreciationMethodEntity() { Description = "- None -" };
                }
            }

            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #endregion

        #region Depreciation History

        /// <summary>
        /// Does nothing with an empty selection. After the user confirms, it calls
        /// OpenVBFormFromAssetAdd and then awaits DepreciationHistoryTrackingDataDeletion, in that
        /// order.
        /// </summary>
        public async void DeleteDepreciationHistoryData()
        {                    
                if (SelectedDepreciationHistoryData.Count == 0)
                    return;
                try
                {
                    // Only a Yes answer continues; No leaves everything as it was.
                    if (MessageBox.Show(ExceptionMessage.ReverseDepreciation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        OpenVBFormFromAssetAdd();
                        await DepreciationHistoryTrackingDataDeletion();
                    }                    
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
        }

        #endregion

        #region Vendor

        /// <summary>
        /// A fresh picker view model is built on every call, and before the event fires, so the
        /// handler always finds a current instance with the inactive toggle hidden.
        /// </summary>
        public void OpenVendorPickerFormClick()
        {
            try
            {
                VendorPickViewModelObj = new VendorPickViewModel(false);
                VendorPickViewModelObj.IsInActiveVisible = false;
                if (EventOpenVendorPicker != null)
                    EventOpenVendorPicker.Invoke();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #endregion

        #region Location

        /// <summary>
        /// Reloads the asset's locations and sets LastLocation to the building of the row with the
        /// latest TransferDate. Example: transfers dated A and later B give B's building. Ties
        /// resolve to the first such row in returned order.
        /// </summary>
        public async Task RefreshLocations()
        {
            try
            {
                // With no AssetCode nothing is loaded, and AssetLocations and LastLocation keep
                // their previous values.
                if (!string.IsNullOrEmpty(AssetCode))
                {
                    var model = new AssetLocationEntity();
                    model.AssetCode = AssetCode;
                    var assetLocations = await _assetDB.GetAssetLocations(model);
                    AssetLocations = new ObservableCollection<AssetLocationEntity>(assetLocations);

                    // With no rows, LastLocation is not reset and keeps its earlier value.
                    if (AssetLocations.Count > 0)
                    {
                        var assetLocationsMaxDate = AssetLocations.Max(x => x.TransferDate);
                        var assetLocation = new AssetLocationEntity();
                        assetLocation = AssetLocations.Where(x => x.TransferDate == assetLocationsMaxDate).FirstOrDefault();
                        if(assetLocation!=null)
                        LastLocation = assetLocation.Building;
                    }
                }                
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Opens the location form for a new record. IsLocationEdit false tells LocationFormOKClick
        /// to leave the model's ID unset.
        /// </summary>
        public async void ChangeLocation()
        {
            IsLocationEdit = false;
            ClearLocationData();
            await LoadLocationData();
            if (eventOpenAssetLocationForm != null)
                eventOpenAssetLocationForm();
        }

        /// <summary>
        /// Prepares the form for editing SelectedAssetLocation by copying its values into the bound
        /// fields. Fields are cleared and lookups reloaded even when nothing is selected, but the
        /// form opens only if a location is selected.
        /// </summary>
        public async void EditLocation()
        {
            IsLocationEdit = true;
            ClearLocationData();
            await LoadLocationData();

            if (SelectedAssetLocation != null)
            {
                LocationAssetCode = AssetCode;

                // The building is matched by ID against the freshly loaded list, so it is null if
                // that building is no longer returned.
                SelectedAssetLocationBuilding = AssetLocationBuildings.Where(x => x.ID == SelectedAssetLocation.BuildingID).FirstOrDefault();

                TransferDate = SelectedAssetLocation.TransferDate;
                Floor = SelectedAssetLocation.Floors;
                Room = SelectedAssetLocation.Room;
                IsLocationOKButtonEnabled = true;
                // A Dept of zero or less leaves SelectedDepartment null, as ClearLocationData set
                // it.
                if (SelectedAssetLocation.Dept > 0)
                    SelectedDepartment = Departments.Where(x => x.Dept == SelectedAssetLocation.Dept).FirstOrDefault();
                Custodian = SelectedAssetLocation.Custodian;
                ContactNumber = SelectedAssetLocation.ContactNo;
                Email = SelectedAssetLocation.Email;
                // The building picker is locked while editing; AssetLocationBuildingChanged
                // re-enables it only when the building selection becomes null.
                IsAssetBuildingEnabled = false;
                // LocationId is passed to GetLocationCount when OK is pressed.
                LocationId = SelectedAssetLocation.ID;
                try
                {
                    if (eventOpenAssetLocationForm != null)
                        eventOpenAssetLocationForm();
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
            }
        }

        /// <summary>
        /// First asks the database how many locations conflict for AssetCode, TransferDate and
        /// LocationId. Any non-zero count raises InvalidUserOperationException, which is shown and
        /// blocks the save. Otherwise it builds and saves the record, reloads the list and closes
        /// the form.
        /// </summary>
        public async void LocationFormOKClick()
        {
            bool locationStatus = true;
            try
            {
                // Throwing inside the try routes the conflict through the same dialog as database
                // errors and sets locationStatus false.
                if (Convert.ToInt32(await _assetDB.GetLocationCount(AssetCode, TransferDate, LocationId)) > 0)
                    throw new InvalidUserOperationException(ExceptionMessage.LocationTransferExist);
                }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                locationStatus = false;
            }

            if (locationStatus)
            {
                try
                {

                    var model = new AssetLocationEntity();
                    model.AssetCode = AssetCode;
                    model.TransferDate = TransferDate;
                    // AssetLocationBuildingChanged disables the OK button when no building is
                    // selected; if this is reached with none, the access throws and the dialog
                    // reports it.
                    model.BuildingID = SelectedAssetLocationBuilding.ID;
                    model.Building = SelectedAssetLocationBuilding.BuildingName;
                    model.Floors = Floor;
                    model.Room = Room;
                    // Dept is stored as 0 when no department is chosen or departments are switched
                    // off, even if one was picked earlier.
                    if (SelectedDepartment == null || SystemVariables.PL_DepartmentsEnabled == false)
                        model.Dept = 0;
                    else
                        model.Dept = SelectedDepartment.Dept;
                    model.Custodian = Custodian;
                    model.ContactNo = ContactNumber;
                    model.Email = Email;
                    // ID is set only when editing, so a new location is saved without one.
                    if (IsLocationEdit)
                        model.ID = SelectedAssetLocation.ID;
                    await _assetDB.SaveAssetLocation(model);
                    // RefreshLocations is not awaited, so the form can close before the list
                    // finishes reloading.
                    RefreshLocations();
                    if (eventCloseAssetLocationForm != null)
                        eventCloseAssetLocationForm();
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
            }
        }

        /// <summary>
        /// Loads buildings and then departments. Each handles its own errors, so a failed building
        /// load does not stop the department load.
        /// </summary>
        public async Task LoadLocationData()
        {
            try
            {
                LocationAssetCode = AssetCode;
                await LoadBuildings();
                await LoadDepartments();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Replaces AssetLocationBuildings and builds each entry's display text as
        /// label1:building,label2:floor,label3:room. Example: labels Block, Level and Unit with
        /// values A, 2 and 201 give Block:A,Level:2,Unit:201.
        /// </summary>
        public async Task LoadBuildings()
        {
            try
            {
                var buildings = await _assetDB.GetAssetLocationBuildings();
                AssetLocationBuildings = new ObservableCollection<BuildingLocationEntity>(buildings);
                foreach (BuildingLocationEntity buildingLocationEntity in AssetLocationBuildings)
                {
                    buildingLocationEntity.FullLocationDisplay = SystemVariables.PL_AssetLocationLabel1 + ":" + buildingLocationEntity.BuildingName + "," + SystemVariables.PL_AssetLocationLabel2 + ":" + buildingLocationEntity.Floor + "," + SystemVariables.PL_AssetLocationLabel3 + ":" + buildingLocationEntity.Room;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// When departments are switched off, the department controls are hidden and Departments is
        /// left as it was.
        /// </summary>
        public async Task LoadDepartments()
        {
            try
            {
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    CboLocationDepartment = LblLocationDepartment = true;
                    var depts = await _commonAccessDB.GetDepartments();
                    Departments = new ObservableCollection<DepartmentEntity>(depts);
                }
                else
                    CboLocationDepartment = LblLocationDepartment = false;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// A chosen building fills Floor and Room from the building's own values and enables OK.
        /// Clearing the choice re-enables the picker, shows the required label and disables OK.
        /// </summary>
        public void AssetLocationBuildingChanged()
        {
            if (SelectedAssetLocationBuilding != null)
            {                
                Floor = SelectedAssetLocationBuilding.Floor;
                Room = SelectedAssetLocationBuilding.Room;
                RequiredBuildinglblVisible = false;
                IsLocationOKButtonEnabled = true;
            }
            else
            {
                IsAssetBuildingEnabled = true;
                RequiredBuildinglblVisible = true;
                IsLocationOKButtonEnabled = false;
            }
        }

        /// <summary>
        /// Resets the location fields; TransferDate defaults to the session date rather than today.
        /// </summary>
        public void ClearLocationData()
        {
            Floor = Room = Custodian = ContactNumber = Email = string.Empty;
            TransferDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            IsAssetBuildingEnabled = true;
            SelectedAssetLocationBuilding = null;
            SelectedDepartment = null;
        }

        /// <summary>
        /// Deletes the selected location by ID with no confirmation, then starts a reload that is
        /// not awaited.
        /// </summary>
        public async void DeleteLocationItem()
        {
            if (SelectedAssetLocation != null)
            {
                try
                {
                    await _assetDB.DeleteAssetLocation(SelectedAssetLocation.ID);
                    RefreshLocations();
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
            }
        }

        /// <summary>
        /// Leaves closing the location form to the handler of eventCloseAssetLocationForm.
        /// </summary>
        public void CloseLocationForm()
        {
            eventCloseAssetLocationForm();
        }
        #endregion
        #endregion
    }
}
