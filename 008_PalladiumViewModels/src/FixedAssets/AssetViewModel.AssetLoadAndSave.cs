/*
 * Backs the fixed-asset screen: it loads the asset grid and the list of depreciation-history
 * dates, prepares the add/edit form, shows which required fields are still missing, saves and
 * deletes assets, and works out derived amounts such as the depreciable value. Adding and editing
 * both go through PreAddEditAsset. It clears the form, loads asset types, fills the form from the
 * database when editing, refreshes the detail tabs and then raises eventOpenAddEditAssetForm.
 * SaveAssetDetails checks the form, builds an AssetEntity through SaveAssetGeneralDetails, then
 * closes the form and reloads the grid and history dates. IsEdit, SystemVariables.PL_IsEditing and
 * CompanyOptionEntity are shared state that several methods read. Errors are caught in each method
 * and shown through ErrorDialog, so none of them reach the caller.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using Newtonsoft.Json;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.FixedAssets
{
    /// <summary>
    /// This class contains properties that the AssetView can data bind to.
    /// <para>
    /// See http://www.galasoft.ch/mvvm/getstarted 
    /// </para>
    /// </summary>
    public partial class AssetViewModel : BaseViewModel
    {
        #region ConstructorAndMethords

        /// <summary>
        /// Sets whether OK can be pressed and which "required" labels show. All eight labels are
        /// first switched on together, then each one whose field is filled is switched off again,
        /// so only the missing fields stay flagged.
        /// </summary>
        public void OKEnable()
        {
            // OK needs a code, a description, a non-null non-zero price, an asset type, both
            // dates, and at least one of the five method combos. A combo counts only if its
            // selection is not the "- None -" entry. For example, if only combo 3 holds a real
            // method, the whole method test passes.
            if (!string.IsNullOrEmpty(AssetCode) && !string.IsNullOrEmpty(AssetDescription) && PurchasePrice != 0 && PurchasePrice.HasValue && SelectedAssetType != null && DeprecationFrom.HasValue && PurchaseDate.HasValue && ((CboMethodOther1SelectedItem != null && CboMethodOther1SelectedItem.Description != "- None -") || (CboMethodOther2SelectedItem != null && CboMethodOther2SelectedItem.Description != "- None -") || (CboMethodOther3SelectedItem != null && CboMethodOther3SelectedItem.Description != "- None -") || (CboMethodOther4SelectedItem != null && CboMethodOther4SelectedItem.Description != "- None -") || (CboMethodOther5SelectedItem != null && CboMethodOther5SelectedItem.Description != "- None -")))
            {
                IsOKButtonEnabled = true;
                IsRequiredDepreciateFromLabelVisible = IsRequiredPurchaseDateLabelVisible = IsRequiredDepreciationMethodLabelVisible = IsRequiredFieldsLabelVisible = IsRequiredAssetTypeLabelVisible = IsRequiredPurchasePriceLabelVisible = IsRequiredDescLabelVisible = IsRequiredCodeLabelVisible = false;
            }
            else
            {
                IsOKButtonEnabled = false;
                IsRequiredDepreciateFromLabelVisible = IsRequiredPurchaseDateLabelVisible = IsRequiredDepreciationMethodLabelVisible = IsRequiredFieldsLabelVisible = IsRequiredAssetTypeLabelVisible = IsRequiredPurchasePriceLabelVisible = IsRequiredDescLabelVisible = IsRequiredCodeLabelVisible = true;

                if (!string.IsNullOrEmpty(AssetCode))
                {
                    IsRequiredCodeLabelVisible = false;
                }

                if (!string.IsNullOrEmpty(AssetDescription))
                {
                    IsRequiredDescLabelVisible = false;
                }

                // This label uses a stricter test than the OK check above. A negative price counts
                // as non-zero for OK, but it keeps this label visible when some other field is
                // missing.
                if (PurchasePrice > 0)
                {
                    IsRequiredPurchasePriceLabelVisible = false;
                }

                if (SelectedAssetType != null)
                {
                    IsRequiredAssetTypeLabelVisible = false;
                }

                if (DeprecationFrom.HasValue)
                {
                    IsRequiredDepreciateFromLabelVisible = false;
                }

                if (PurchaseDate.HasValue)
                {
                    IsRequiredPurchaseDateLabelVisible = false;
                }

                // Same five-combo test as the OK condition. The method label hides as soon as any
                // one combo has a real method selected.
                if ((CboMethodOther1SelectedItem != null && CboMethodOther1SelectedItem.Description != "- None -") || (CboMethodOther2SelectedItem != null && CboMethodOther2SelectedItem.Description != "- None -") || (CboMethodOther3SelectedItem != null && CboMethodOther3SelectedItem.Description != "- None -") || (CboMethodOther4SelectedItem != null && CboMethodOther4SelectedItem.Description != "- None -") || (CboMethodOther5SelectedItem != null && CboMethodOther5SelectedItem.Description != "- None -"))
                {
                    IsRequiredDepreciationMethodLabelVisible = false;
                }
            }
        }

        ///this method is used to a loading the data at the time of load.   
        public void LoadIntialData()
        {
            // Fills the grid and the history-date combo. Both are async void, so the second load
            // starts without waiting for the first to finish.
            GetAllAssets();
            GetHistorySearchItems();
        }

        ///this method is used to a fetching data on the GridControl.   
        public async void GetAllAssets(bool NonDisposed = false)
        {
            try
            {
                // The whole list is fetched and wrapped in a new ObservableCollection, so the grid
                // binding gets a new collection on every reload instead of in-place edits.
                var Assets = await _assetDB.GetAssetsList();
                AllAssets = new ObservableCollection<AssetEntity>(Assets);

                // Only the call from IsDeleteButtonDisabled, for a real history date, passes
                // NonDisposed as true.
                if(NonDisposed == true)
                {
                    if (AllAssets != null && AllAssets.Count < 0)
                    {
                        IsDeleteAllEnabled = false;
                    }
                }                
               

                // Reapplies the current search text to the freshly loaded list, so a reload keeps
                // the user's filter.
                SearchRow(SearchText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a fetching data on the GridControl.   
        public async void GetCompanyOptions()
        {
            try
            {
                // Only the first options row is used. When there are no rows, an empty CoOptEntity
                // is kept so later reads of DepreciationCalculationMethod get a default instead of
                // a null reference.
                var opts = await _companyOptionsDB.GetCompanyOptions();
                AllCompanyOptions = new ObservableCollection<CoOptEntity>(opts);
                CompanyOptionEntity = new CoOptEntity();
                if (AllCompanyOptions != null && AllCompanyOptions.Count > 0)
                {
                    CompanyOptionEntity = AllCompanyOptions[0];
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a get history data on the ComboBox.   
        public async void GetHistorySearchItems()
        {
            try
            {
                // Clears the list the combo is bound to before the async fetch; the list is then
                // replaced with a new collection once the fetch returns.
                DepreciationHistoryItems.Clear();

                var historySearchItems = await _assetDB.GetHistorySearchItems();
                DepreciationHistoryItems = new ObservableCollection<DepreciationHistoryEntity>(historySearchItems);

                SelectedDepreciationDate = string.Empty;
                DepreciationHistoryItemsList = new ObservableCollection<string>();
                // History rows are reduced to distinct dates by comparing their short-date
                // strings. Several rows from one depreciation run become one combo entry. Each row
                // must have a dteDepreciationDate, because .Value is read for every row.
                foreach (DepreciationHistoryEntity history in DepreciationHistoryItems)
                {
                    if (!DepreciationHistoryItemsList.Contains(history.dteDepreciationDate.Value.ToShortDateString()))
                    {
                        DepreciationHistoryItemsList.Add(history.dteDepreciationDate.Value.ToShortDateString());
                    }
                }
                // The placeholder goes at index 0. Other methods rely on this: index 0 or lower
                // means "no real date chosen".
                DepreciationHistoryItemsList.Insert(0, "--Select--");

                // Every reload resets the selection to the placeholder, which also leaves the
                // delete-history action turned off.
                SelectedDepreciationDate = DepreciationHistoryItemsList.ElementAt(0);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a filtering record for status change.   
        public void FilterActiveRecord()
        {
            // Flips the active filter and moves the history combo back to the placeholder, so the
            // reload below shows all records for the new filter.
            ChkIsActive = !ChkIsActive;

            //Show All Record when chkbox value checked / unckecked
            if (DepreciationHistoryItemsList != null && DepreciationHistoryItemsList.Count > 0)
            {
                SelectedDepreciationDate = DepreciationHistoryItemsList.ElementAt(0);
            }

            GetAllAssets();
        }

        ///this method is used to enabled delete button.   
        public void IsDeleteButtonDisabled()
        {
            // IndexOf returns 0 for the "--Select--" placeholder and -1 for a value that is not in
            // the list, so both cases turn delete off. For example, choosing the second entry
            // gives index 1, which turns delete on.
            if (string.IsNullOrEmpty(SelectedDepreciationDate) || DepreciationHistoryItemsList.IndexOf(SelectedDepreciationDate) <= 0)
            {
                IsDeleteAllEnabled = false;

                GetAllAssets();
            }
            else
            {
                IsDeleteAllEnabled = true;

                GetAllAssets(NonDisposed: true);
            }
        }

        ///this method is used to a deletion all items of depreciation history.   
        public async void DeleteDepreciationHistoryItems()
        {
            // A count above one means the list holds at least one real date besides the
            // placeholder. The confirmation box is shown only then.
            if (DepreciationHistoryItemsList.Count > 1 && MessageBox.Show(Palladium.Common.Shared.ExceptionMessage.DeleteDepreciationHistoryItems, Palladium.Common.Shared.SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                try
                {
                    DepreciationHistoryEntity historyFilter = new DepreciationHistoryEntity();
                    // The selected text came from ToShortDateString and is parsed back with
                    // DateTime.Parse. Both use the current culture, so the round trip gives back
                    // the same calendar date.
                    historyFilter.dteDepreciationDate = DateTime.Parse(SelectedDepreciationDate);
                    var items = await _assetDB.GetHistorySearchItemsToInsert(historyFilter);
                    DepreciationHistoryItemsToInsert = new ObservableCollection<DepreciationHistoryEntity>(items);
                    if (DepreciationHistoryItemsToInsert.Count > 0)
                    {
                        OpenVBFormFromAssets();

                        // For each history row of that date, a tracking row stamped with the
                        // current user is written before the history row is deleted by its lngID.
                        // Each row is awaited in turn.
                        foreach (DepreciationHistoryEntity history in DepreciationHistoryItemsToInsert)
                        {
                            history.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            await _assetDB.InsertDepreciationHistoryTracking(history);

                            await _assetDB.DeleteDepreciationHistoy(history.lngID);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                finally
                {
                    // Runs whether or not the deletion failed. The combo is rebuilt from the
                    // database and set back to the placeholder.
                    GetHistorySearchItems();
                }
            }
        }

        ///this method is used to a get methords for adding new Asset.   
        public void AddAsset()
        {
            try
            {
                // Both the view-model flag and the global SystemVariables flag are cleared.
                // PreAddEditAsset reads IsEdit to choose the branch and PL_IsEditing to decide
                // whether to apply the new-asset defaults.
                IsEdit = false;
                SystemVariables.PL_IsEditing = false;

                PreAddEditAsset();

                // PreAddEditAsset is async void, so these two checks run as soon as it first
                // yields. They can run before the form has finished loading.
                RequiredFieldsValidations();
                OKEnable();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a get methords for editing Asset.   
        public void EditAsset()
        {
            // Nothing happens when no grid row is selected. If the selected row has no AssetCode,
            // only the validation calls run and the form is not loaded.
            if (SelectedAssetItem != null)
            {
                IsEdit = true;
                SystemVariables.PL_IsEditing = true;

                if (!string.IsNullOrEmpty(SelectedAssetItem.AssetCode))
                {
                    PreAddEditAsset();
                }

                RequiredFieldsValidations();
                OKEnable();
            }
        }

        /// <summary>
        /// Shared setup for add and edit. Its steps run in order: clear, load asset types, fill
        /// (edit only), refresh tabs, apply defaults, then open the form through
        /// eventOpenAddEditAssetForm.
        /// </summary>
        public async void PreAddEditAsset()
        {
            try
            {
                ClearForm();

                // Asset types must be loaded before FillAssetDataInEditMode, because that method
                // matches the stored AssetTypeCode against AssetTypes.
                await LoadAssetTypesDropDownList();

                IslblClosingVisible = false;
                IsClosingBalanceVisible = false;
                IsTextCodeEnabled = true;

                // This reads the company options loaded by an earlier call. The GetCompanyOptions
                // call near the end of this method is not awaited.
                if (CompanyOptionEntity.DepreciationCalculationMethod == 1)
                {
                    DepreciationFromToolTip = SystemVariables.DepreciationFromToolTip;
                }

                if (IsEdit)
                {
                    IsRevaluationValueStatusEnable = true;
                    IsTextCodeEnabled = false;

                    AssetTabsIsEnabled(true);

                    // The form is filled before the depreciable value is calculated and before the
                    // tab lists are refreshed, so those steps see the loaded asset's values.
                    await FillAssetDataInEditMode();

                    CalculateDepreciableValue();

                    await RefreshHistory();
                    await RefreshLocations();
                    await RefreshFiles();
                    await RefreshSubAssets();
                    await RefreshRepair();
                    await RefreshUsage();
                }
                else
                {
                    AssetTabsIsEnabled(true);
                }

                // The disposal amount field shows only when the asset has a disposal date.
                if (DisposalDate == null)
                {
                    IsDisposalAmountVisible = false;
                }
                else
                {
                    IsDisposalAmountVisible = true;
                }

                // Runs only for a new asset. Purchase and depreciate-from dates default to the
                // session date and the disposal date is cleared.
                if (!SystemVariables.PL_IsEditing)
                {
                    PurchaseDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                    DeprecationFrom = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                    DisposalDate = null;
                }

                IsReverseDepreciationBtnEnable = true;
                // Reverse depreciation is turned off for an asset that has been disposed of or is
                // marked inactive.
                if (DisposalDate != null || (bool)IsChkInActive)
                {
                    IsReverseDepreciationBtnEnable = false;
                }

                //Load company options
                GetCompanyOptions();

                // The form is opened only if a handler is attached, and only after all of the
                // setup above has run.
                if (eventOpenAddEditAssetForm != null)
                {
                    eventOpenAddEditAssetForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a get methords for deletion of Asset.   
        public async void DeleteAssetClick()
        {
            try
            {
                if (SelectedAssetItem != null)
                {
                    // Answering No returns early, but the finally block still runs, so the grid
                    // and history reload even when nothing was deleted.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }

                    // The asset is deleted by its code alone.
                    await _assetDB.DeleteAsset(SelectedAssetItem.AssetCode);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                GetAllAssets();
                GetHistorySearchItems();
            }
        }

        ///this method is used to a enabling data to refresh.   
        public void AssetTabsIsEnabled(bool enableStatus)
        {
            // The repair/maintenance, sub-assets, location and files tabs are always switched on
            // or off together. When they are off, DisabledTabMessage gives the reason to show.
            IsEnabledRepairMaintenanceTab = IsEnabledSubAssetsTab = IsEnabledLocationTab = IsEnabledFilesTab = enableStatus;

            if (enableStatus)
            {
                DisabledTabMessage = string.Empty;
            }
            else
            {
                DisabledTabMessage = ExceptionMessage.DisabledTabMessage;
            }
        }


        ///this method is used to a change date.   
        public void DepreciationFromChange()
        {
            try
            {
                // Adjusts the date only when the company uses calculation method 1. Any date not
                // on the 1st is moved to a month start.
                if (CompanyOptionEntity.DepreciationCalculationMethod == 1)
                {
                    DateTime depdate;

                    if (DeprecationFrom.HasValue)
                    {
                        depdate = DeprecationFrom.Value;
                        if (depdate.Date.Day != 1)
                        {
                            DateTime firstOfMonth = new DateTime(depdate.Year, depdate.Month, 1);

                            // Example: if DeprecationFrom is the 15th and PurchaseDate is the 10th
                            // of the same month, the 1st comes before the purchase, so the date
                            // moves to the 1st of the next month. If the purchase was in an
                            // earlier month, it moves to the 1st of the same month. When
                            // PurchaseDate is null, GetValueOrDefault returns DateTime.MinValue,
                            // so the same-month branch is taken.
                            if (firstOfMonth < PurchaseDate.GetValueOrDefault())
                            {
                                DeprecationFrom = firstOfMonth.AddMonths(1);
                            }
                            else
                            {
                                // Both branches give a day of 1, so a second call leaves the date
                                // unchanged.
                                DeprecationFrom = new DateTime(depdate.Year, depdate.Month, 1);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a get methords for saving information of Asset.   
        public async void SaveAssetDetails()
        {
            try
            {
                //get mandatory fields records
                List<MandatoryFieldsDetail> mandatoryFieldsDetails = CheckMandatoryFieldsValidation();
                // When mandatory fields are listed and a handler is attached, the dialog opens.
                // IsCancel is read right after the handler returns, so only a value set by then
                // can stop the save.
                if (mandatoryFieldsDetails != null && mandatoryFieldsDetails.Count > 0)
                {
                    if (eventOpenMandatoryFieldsForm != null)
                    {
                        eventOpenMandatoryFieldsForm(mandatoryFieldsDetails);
                        if (IsCancel)
                        {
                            return;
                        }
                    }
                }

                // The optional field values must be copied into Field1–Field12 before
                // SaveAssetGeneralDetails runs, because it builds the entity from those
                // properties.
                AssetEntity assetOptionalField = CollectAssetOptionalFieldsData(mandatoryFieldsDetails);
                Field1 = assetOptionalField.Field1;
                Field2 = assetOptionalField.Field2;
                Field3 = assetOptionalField.Field3;
                Field4 = assetOptionalField.Field4;
                Field5 = assetOptionalField.Field5;
                Field6 = assetOptionalField.Field6;
                Field7 = assetOptionalField.Field7;
                Field8 = assetOptionalField.Field8;
                Field9 = assetOptionalField.Field9;
                Field10 = assetOptionalField.Field10;
                Field11 = assetOptionalField.Field11;
                Field12 = assetOptionalField.Field12;

                // Each of the five opening accumulated depreciation amounts must be no more than
                // the depreciable value. For example, a depreciable value of 800 with an opening
                // amount of 900 in any method stops the save.
                if (OpeningAccumulatedDepreciation1 > DepreciableValue ||
                    OpeningAccumulatedDepreciation2 > DepreciableValue ||
                    OpeningAccumulatedDepreciation3 > DepreciableValue ||
                    OpeningAccumulatedDepreciation4 > DepreciableValue ||
                    OpeningAccumulatedDepreciation5 > DepreciableValue)
                {
                    // Throwing here sends control to the catch below. The error is shown, the
                    // method returns, and the form stays open.
                    throw new InvalidUserOperationException(ExceptionMessage.OpeningBalGreaterthenDepValue);
                }

                string strDepFirst = await _assetDB.GetFirstDepreciationDate(AssetCode);
                if (!string.IsNullOrEmpty(strDepFirst))
                {
                    // The save is rejected when DeprecationFrom is later than the asset's first
                    // recorded depreciation date. A start two days after that date gives Days = 2,
                    // which fails; an equal date gives 0, which passes. Days counts whole days, so
                    // a gap of less than a day passes.
                    if ((DeprecationFrom.Value - Convert.ToDateTime(strDepFirst)).Days > 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.DepFromFirstSubtract);
                    }
                }

                // The purchase date must not fall after the depreciate-from date.
                if ((PurchaseDate.Value - DeprecationFrom.Value).Days > 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.DepPurchaseFromSubtract);
                }

                SaveAssetGeneralDetails();
                SaveAssetImageData();
                //Insert DepreciationHistoryTracking if data edit
                if (IsEdit)
                {
                    // Only an edited asset gets its depreciation-history tracking updated. A new
                    // asset has no history to track.
                    UpdateDepreciationHistoryTracking();

                    
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }

            // Reached only when no check above threw. The form closes and the grid, history dates
            // and asset fields are reloaded.
            CloseAddEditAssetForm();
            GetAllAssets();
            GetHistorySearchItems();
            GetAssetFields();
        }

        ///this method is used to a get methords for saving general details of Asset.   
        public async void SaveAssetGeneralDetails()
        {
            try
            {
                // A new entity is built from the form on every save, so fields not set below keep
                // the entity's defaults.
                Asset = new AssetEntity();
                Asset.AssetCode = AssetCode;
                Asset.AssetDesc = AssetDescription;
                // SelectedAssetType is read without a null check. OKEnable requires it, so the
                // save path expects a type to be chosen.
                Asset.AssetTypeCode = SelectedAssetType.Code;
                Asset.CenterID = CenterID;
                Asset.ProjNumber = Project;
                Asset.Quantity = Quantity;
                Asset.DepreciateFrom = DeprecationFrom;
                Asset.SerialNumber = SerialNumber;
                Asset.TagNumber = TagNumber;
                Asset.DisposalDate = DisposalDate;
                // The disposal code is set only when the form has one, so an empty string is never
                // written to it.
                if (!string.IsNullOrEmpty(DisposalNumber))
                {
                    Asset.DisposalCode = DisposalNumber;
                }
                Asset.DisposalAmount = DisposalAmount;
                Asset.VendNumber = VendNumber;
                Asset.PurchaseDate = PurchaseDate;
                Asset.FinanceMethod = FinanceMethod;
                Asset.IntRate = IntRate;
                // Convert.ToInt32 rounds a decimal period to the nearest whole number, with halves
                // going to the even value. For example, 2.5 becomes 2 and 3.5 becomes 4.
                Asset.Period = Convert.ToInt32(Period) ;
                Asset.AccNumber = AccountNumber;
                Asset.CapexOrder = CapexOrder;
                Asset.PurchasePrice = PurchasePrice;
                Asset.ResidualValue = ResidualValue;
                Asset.InsuredValue = InsuredValue;
                Asset.SalvageValue = SalvageValue;
                Asset.ReplacementValue = ReplacementValue;
                Asset.DepreciableValue = DepreciableValue;
                Asset.Field1 = Field1;
                Asset.Field2 = Field2;
                Asset.Field3 = Field3;
                Asset.Field4 = Field4;
                Asset.Field5 = Field5;
                Asset.Field6 = Field6;
                Asset.Field7 = Field7;
                Asset.Field8 = Field8;
                Asset.Field9 = Field9;
                Asset.Field10 = Field10;
                Asset.Field11 = Field11;
                Asset.Field12 = Field12;
                Asset.Notes = Notes;
                Asset.Inactive = IsChkInActive;
                Asset.IsSubAsset = IsChkSubAsset;
                Asset.RevaluationValue = RevaluationValue;
                Asset.IsRevaluationValueActive = RevaluationValueStatus;
                // Profit or loss on sale is kept only when an existing asset is edited and has a
                // disposal date. A new asset, or one without a disposal date, saves 0.
                if (IsEdit)
                {
                    if (DisposalDate != null)
                    {
                        Asset.ProfitOrLossOnSale = ProfitOrLossOnSale;
                    }
                    else
                    {
                        Asset.ProfitOrLossOnSale = 0;
                    }
                }
                else
                {
                    Asset.ProfitOrLossOnSale = 0;
                }

                Asset.OpeningAccumulatedDepreciation1 = OpeningAccumulatedDepreciation1;
                Asset.OpeningAccumulatedDepreciation2 = OpeningAccumulatedDepreciation2;
                Asset.OpeningAccumulatedDepreciation3 = OpeningAccumulatedDepreciation3;
                Asset.OpeningAccumulatedDepreciation4 = OpeningAccumulatedDepreciation4;
                Asset.OpeningAccumulatedDepreciation5 = OpeningAccumulatedDepreciation5;
                // An empty method combo is saved as an empty string. This matches
                // FillAssetDataInEditMode, where an empty code finds no method and leaves the
                // combo unselected.
                Asset.DepreciationCode1 = CboMethodOther1SelectedItem == null ? string.Empty : CboMethodOther1SelectedItem.Code;
                Asset.DepreciationCode2 = CboMethodOther2SelectedItem == null ? string.Empty : CboMethodOther2SelectedItem.Code;
                Asset.DepreciationCode3 = CboMethodOther3SelectedItem == null ? string.Empty : CboMethodOther3SelectedItem.Code;
                Asset.DepreciationCode4 = CboMethodOther4SelectedItem == null ? string.Empty : CboMethodOther4SelectedItem.Code;
                Asset.DepreciationCode5 = CboMethodOther5SelectedItem == null ? string.Empty : CboMethodOther5SelectedItem.Code;
                Asset.BarCode = Barcode;
                Asset.VendorInvoiceNumber = VendInvoiceNumber;

                await _assetDB.AssetSave(Asset);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a get methords for filling data of Asset.   
        public async Task FillAssetDataInEditMode()
        {
            try
            {
                Asset = new AssetEntity();
                // The asset is read again by the code of the selected grid row, so the form shows
                // stored values, not the grid's copy.
                Asset = await _assetDB.AssetSelect(SelectedAssetItem.AssetCode);

                AssetImageSearch = new AssetImgEntity();
                AssetImageSearch.AssetCode = Asset.AssetCode;

                var assetImages = await _assetDB.AssetImagesSearch(AssetImageSearch);
                AssetImages = new ObservableCollection<AssetImgEntity>(assetImages);

                // Turned on first, then replaced by the stored flag further down.
                RevaluationValueStatus = true;

                AssetCode = Asset.AssetCode;
                AssetDescription = Asset.AssetDesc;

                SelectedAssetType = AssetTypes.Where(x => x.Code == Asset.AssetTypeCode).FirstOrDefault();

                // Depreciation methods are loaded only once a matching type is found. The five
                // method combos below can be matched only when that list has items.
                if (SelectedAssetType != null)
                {
                    await LoadDepreciationMethods();
                }

                CenterID = Asset.CenterID;
                Project = Asset.ProjNumber;
                Quantity = Asset.Quantity;
                DeprecationFrom = Asset.DepreciateFrom;
                SerialNumber = Asset.SerialNumber;
                TagNumber = Asset.TagNumber;
                // The stored disposal date is copied as-is; null stays null.
                DisposalDate = Asset.DisposalDate == null ? (DateTime?)null : Asset.DisposalDate;
                // An empty stored disposal code leaves the form's current DisposalNumber
                // unchanged.
                if (!string.IsNullOrEmpty(Asset.DisposalCode))
                {
                    DisposalNumber = Asset.DisposalCode;
                }
                DisposalAmount = Asset.DisposalAmount;
                VendNumber = Asset.VendNumber;
                Vendors = new VendorEntity();
                // The vendor description is filled only when the vendor lookup returns a record.
                Vendors = await _assetDB.VendorsSelect(Asset.VendNumber);

                if (Vendors != null)
                {
                    VendDesc = Vendors.VendDesc;
                }
                PurchaseDate = Asset.PurchaseDate;
                FinanceMethod = Asset.FinanceMethod;
                IntRate = Asset.IntRate;
                // The stored integer period is widened to the decimal property the form edits.
                // SaveAssetGeneralDetails converts it back to an integer.
                Period = Convert.ToDecimal(Asset.Period);
                AccountNumber = Asset.AccNumber;
                CapexOrder = Asset.CapexOrder;
                PurchasePrice = Asset.PurchasePrice;
                ResidualValue = Asset.ResidualValue;
                InsuredValue = Asset.InsuredValue;
                SalvageValue = Asset.SalvageValue;
                ReplacementValue = Asset.ReplacementValue;
                DepreciableValue = Asset.DepreciableValue;
                Field1 = Asset.Field1;
                Field2 = Asset.Field2;
                Field3 = Asset.Field3;
                Field4 = Asset.Field4;
                Field5 = Asset.Field5;
                Field6 = Asset.Field6;
                Field7 = Asset.Field7;
                Field8 = Asset.Field8;
                Field9 = Asset.Field9;
                Field10 = Asset.Field10;
                Field11 = Asset.Field11;
                Field12 = Asset.Field12;
                Notes = Asset.Notes;
                IsChkInActive = Asset.Inactive;
                IsChkSubAsset = Asset.IsSubAsset;
                RevaluationValue = Asset.RevaluationValue;
                RevaluationValueStatus = Asset.IsRevaluationValueActive;

                OpeningAccumulatedDepreciation1 = Asset.OpeningAccumulatedDepreciation1;
                OpeningAccumulatedDepreciation2 = Asset.OpeningAccumulatedDepreciation2;
                OpeningAccumulatedDepreciation3 = Asset.OpeningAccumulatedDepreciation3;
                OpeningAccumulatedDepreciation4 = Asset.OpeningAccumulatedDepreciation4;
                OpeningAccumulatedDepreciation5 = Asset.OpeningAccumulatedDepreciation5;

                // Each combo gets the method whose Code equals the stored code, or null when
                // nothing matches.
                if (DepreciationMethods != null && DepreciationMethods.Count > 0)
                {
                    CboMethodOther1SelectedItem = DepreciationMethods.Where(x => x.Code == Asset.DepreciationCode1).FirstOrDefault();
                    CboMethodOther2SelectedItem = DepreciationMethods.Where(x => x.Code == Asset.DepreciationCode2).FirstOrDefault();
                    CboMethodOther3SelectedItem = DepreciationMethods.Where(x => x.Code == Asset.DepreciationCode3).FirstOrDefault();
                    CboMethodOther4SelectedItem = DepreciationMethods.Where(x => x.Code == Asset.DepreciationCode4).FirstOrDefault();
                    CboMethodOther5SelectedItem = DepreciationMethods.Where(x => x.Code == Asset.DepreciationCode5).FirstOrDefault();
                }
                Barcode = Asset.BarCode;
                VendInvoiceNumber = Asset.VendorInvoiceNumber;



                // The cost-center lookup runs only when the asset has a center ID.
                if (CenterID != null)
                {
                    CostCenters = await _assetDB.GetCostCenter(CenterID);
                }

                // History rows are fetched by filtering on this asset's code.
                DepreciationHistory = new DepreciationHistoryEntity();
                DepreciationHistory.strAssetCode = Asset.AssetCode;
                var depHistoryItems = await _assetDB.GetHistorySearchItemsToInsert(DepreciationHistory);
                DepreciationHistoryItems = new ObservableCollection<DepreciationHistoryEntity>(depHistoryItems);

                decimal? accumulatedDepreciation = 0;
                accumulatedDepreciation = await CalculateTotalAccumulatedDepreciation(Asset);
                TotalAccumulatedDepreciation = accumulatedDepreciation;

                // The closing balance shows only when some depreciation has built up. It is the
                // depreciable value minus the total accumulated depreciation: 800 − 300 shows 500.
                if (accumulatedDepreciation > 0)
                {
                    IslblClosingVisible = true;
                    IsClosingBalanceVisible = true;

                    decimal? diff = Asset.DepreciableValue - accumulatedDepreciation;
                    ClosingBalanceValue = System.Convert.ToDecimal(diff.Value);
                }
                else
                {
                    IslblClosingVisible = false;
                    IsClosingBalanceVisible = false;
                }

                // The image list is loaded again here and replaces the collection filled near the
                // top of this method.
                var assetImagesList = await _assetDB.SelectAssetImages(Asset.AssetCode);
                AssetImages = new ObservableCollection<AssetImgEntity>(assetImagesList);

                // Editing keeps the code box locked, because the code identifies the asset for
                // saving and deleting.
                IsTextCodeEnabled = false;
                ProfitOrLossOnSale = Asset.ProfitOrLossOnSale;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        ///this method is used to a enabled revaluation value.   
        public void MakeRevaluationValueEditEnableDisable()
        {
            // A null revaluation status counts as off. Turning revaluation off also resets
            // RevaluationValue to 0.
            if (RevaluationValueStatus != null && RevaluationValueStatus == true)
            {
                IsRevaluationValueEnable = true;
            }
            else
            {
                IsRevaluationValueEnable = false;
                RevaluationValue = 0;
            }
        }

        ///this method is used to a calculate the total value   
        public void CalculateDepreciableValue()
        {
            // With revaluation active, the depreciable value is the revaluation value minus the
            // residual value, and nulls count as 0. This branch has no lower limit: 100 − 200
            // gives −100.
            if (RevaluationValueStatus != null && RevaluationValueStatus == true)
            {
                decimal pPrice = RevaluationValue == null ? decimal.Zero : (decimal)RevaluationValue;
                decimal rValue = ResidualValue == null ? decimal.Zero : (decimal)ResidualValue;

                DepreciableValue = pPrice - rValue;
            }
            else
            {
                // Without revaluation, the purchase price minus the residual value is clamped at
                // zero. For example, 1000 − 200 gives 800, but 100 − 200 gives 0.
                decimal pPrice = PurchasePrice == null ? decimal.Zero : (decimal)PurchasePrice;
                decimal rValue = ResidualValue == null ? decimal.Zero : (decimal)ResidualValue;

                decimal value = pPrice - rValue;

                DepreciableValue = value > decimal.Zero ? value : decimal.Zero;
            }
        }


        #endregion

    }
}
