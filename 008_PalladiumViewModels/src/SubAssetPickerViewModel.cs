/*
 * Lets a user pick an existing asset and attach it as a sub-asset of the asset whose code it
 * holds, and create, edit or delete assets from the same list. The list is loaded through AssetDB
 * when the object is built and reloaded after each save or delete. Picking writes a SubAssetEntity
 * link and then raises EventPickSubAsset with the user's answer. New and edit both hand a freshly
 * built AssetViewModel to the EventOpenSubAsset handler, which shows the editor and returns
 * whether it was accepted; on acceptance the view model is copied field by field into an
 * AssetEntity, saved, and followed by its images. Editing also loads depreciation history and a
 * total accumulated depreciation for the closing balance, and afterwards logs changed history
 * values; most handlers are async void, so callers cannot await them.
 */
using GalaSoft.MvvmLight;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Microsoft.Practices.ServiceLocation;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Shared;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using System.Data.SqlClient;
using Palladium.Common.Enums;
using Palladium.ViewModels.FixedAssets;
using Palladium.Common.Helpers;
namespace Palladium.ViewModels
{
    public class SubAssetPickerViewModel : BaseViewModel
    {
        /// <summary>
        /// One data-access instance per picker, used for every query and save below, including the
        /// history and image calls.
        /// </summary>
        AssetDB _assetDB;
        private ObservableCollection<AssetEntity> _assets;
        private AssetEntity _selectedAsset;
        /// <summary>
        /// Raised at the end of PickSubAssetClick with the button's answer; it is not raised when
        /// the own-asset check, the opening-balance check or the save stops the pick.
        /// </summary>
        public event DlgtPickSubAsset EventPickSubAsset;
        /// <summary>
        /// The handler shows the asset editor for the given view model (isEdit false for New, true
        /// for Edit) and returns true when the user accepts. A save happens only on true.
        /// </summary>
        public event DlgtOpenSubAsset EventOpenSubAsset;
        /// <summary>
        /// Copied into the IsSubAsset filter on every refresh, so it decides which assets the
        /// picker lists.
        /// </summary>
        public bool IsSubAssetsOnly = false;

        public ObservableCollection<AssetEntity> PickerAssets
        {
            get { return _assets; }
            set
            {
                _assets = value;
                // Replacing the collection, rather than clearing and refilling it, is what lets
                // bindings see the reloaded list, because the change notification is raised here.
                RaisePropertyChanged(() => PickerAssets);
            }
        }

        public AssetEntity SelectedPickerAsset
        {
            get
            {
                return _selectedAsset;
            }
            set
            {
                _selectedAsset = value;
                RaisePropertyChanged(() => SelectedPickerAsset);
            }
        }
        /// <summary>
        /// The parent asset's editor view model; PickSubAssetClick reads only its opening
        /// accumulated depreciation and depreciable value from it.
        /// </summary>
        public AssetViewModel assetViewModelObj;

        #region Delegates
        public delegate void DlgtPickSubAsset(bool isOk);
        public delegate bool DlgtOpenSubAsset(AssetViewModel objAssetViewModel, bool isEdit);
        #endregion


        #region Properties

        private bool _isEditPanelVisible;
        /// <summary>
        /// Set from the current user's FAAssets flag on each refresh, so the New/Edit/Delete panel
        /// follows that permission.
        /// </summary>
        public bool IsEditPanelVisible
        {
            get { return _isEditPanelVisible; }
            set
            {
                _isEditPanelVisible = value;
                RaisePropertyChanged(() => IsEditPanelVisible);
            }
        }

        /// <summary>
        /// Hand-off from the editor to SaveAssetImageData. A null value there deletes the stored
        /// images, and after a save the collection is cleared.
        /// </summary>
        ObservableCollection<AssetImgEntity> AssetImages = null;
        /// <summary>
        /// One-shot code for the next SaveAssetImageData call. It is set just after an asset save
        /// and reset to null by that call, so a later call falls back to AssetCode.
        /// </summary>
        string _imageAssetCode = null;

        ObservableCollection<DepreciationHistoryEntity> _depreciationHistoryData = null;
        /// <summary>
        /// Replaced by RefreshHistory and walked by UpdateDepreciationHistoryTracking, which
        /// compares its rows with DepreciationHistoryItems.
        /// </summary>
        public ObservableCollection<DepreciationHistoryEntity> DepreciationHistoryData
        {
            get
            {
                return _depreciationHistoryData;
            }
            set
            {
                _depreciationHistoryData = value;
                RaisePropertyChanged(() => DepreciationHistoryData);
            }
        }

        /// <summary>
        /// RefreshHistory appends to this collection and nothing here clears it, so each edit adds
        /// one more row.
        /// </summary>
        ObservableCollection<DepreciationHistoryEntity> _selectedDepreciationHistoryData = new ObservableCollection<DepreciationHistoryEntity>();
        public ObservableCollection<DepreciationHistoryEntity> SelectedDepreciationHistoryData
        {
            get
            {
                return _selectedDepreciationHistoryData;
            }
            set
            {
                _selectedDepreciationHistoryData = value;
                RaisePropertyChanged(() => SelectedDepreciationHistoryData);
            }
        }

        /// <summary>
        /// Baseline that UpdateDepreciationHistoryTracking matches rows against by lngID. Nothing
        /// in this class fills it, so rows without a match here are never logged.
        /// </summary>
        ObservableCollection<DepreciationHistoryEntity> _depreciationHistoryItems = new ObservableCollection<DepreciationHistoryEntity>();
        public ObservableCollection<DepreciationHistoryEntity> DepreciationHistoryItems
        {
            get
            {
                return _depreciationHistoryItems;
            }
            set
            {
                _depreciationHistoryItems = value;
                RaisePropertyChanged(() => DepreciationHistoryItems);
            }
        }
        #endregion

        #region Commands
        /// <summary>
        /// The bool parameter is the button's answer: true for OK, false for cancel. It goes
        /// straight to PickSubAssetClick.
        /// </summary>
        public RelayCommand<bool> PickSubAssetCommand { get; set; }
        public RelayCommand NewCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        /// <summary>
        /// Code of the parent asset. It is written as the link's AssetCode, compared against the
        /// picked asset to refuse a self-link, and used as the fallback image code.
        /// </summary>
        public string AssetCode = string.Empty;



        /// <summary>
        /// Stores the parent's code, the filter flag and the parent view model, wires the commands,
        /// then starts loading. Because RefreshSubAssetPicker is async void, PickerAssets is still
        /// empty when the constructor returns and is filled later.
        /// </summary>
        public SubAssetPickerViewModel(AssetViewModel assetViewModel, string assetCode = "",bool isSubAssetOnly = false)
        {
            _assetDB = new AssetDB();
            AssetCode = assetCode;
            IsSubAssetsOnly = isSubAssetOnly;
            assetViewModelObj = assetViewModel;

            PickerAssets = new ObservableCollection<AssetEntity>();
            PickSubAssetCommand = new RelayCommand<bool>(PickSubAssetClick);
            NewCommand = new RelayCommand(NewCommandClick);
            EditCommand = new RelayCommand(EditCommandClick);
            DeleteCommand = new RelayCommand(DeleteCommandClick);
            RefreshSubAssetPicker();
        }

        public async void PickSubAssetClick(bool isOk)
        {              
            // Only an OK with a selection saves anything. A cancel, or an OK with no selection,
            // falls through and raises the event with isOk as given.
            if (isOk)
            {
                if(SelectedPickerAsset != null)
                {
                    // An asset cannot be its own sub-asset. The warning returns before the event,
                    // so the picker stays open.
                    if (SelectedPickerAsset.AssetCode == AssetCode)
                    {
                        System.Windows.MessageBox.Show(ExceptionMessage.SubAssetOwnAsset, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
                        return;
                    }


                    decimal? openingAccum1 = assetViewModelObj.OpeningAccumulatedDepreciation1;
                    decimal? depVal = assetViewModelObj.DepreciableValue;
                    // Comparing lifted nullable decimals is false when either side is null, so the
                    // check only bites when both are set. Example: opening 1500 against
                    // depreciable 1200 throws; opening 1500 against null carries on.
                    if (openingAccum1 > depVal)
                    {
                        // This throw sits outside the try below, so the local catch does not
                        // handle it and the event is not raised.
                        throw new InvalidUserOperationException(ExceptionMessage.OpeningBalGreaterthenDepValue);
                    }
                    try
                    {
                        // The link row pairs the parent code with the picked asset's code.
                        SubAssetEntity objSubAssetEntity = new SubAssetEntity();
                        objSubAssetEntity.AssetCode = AssetCode;
                        objSubAssetEntity.SubAssetCode = SelectedPickerAsset.AssetCode;
                        string result = await _assetDB.SaveSubAsset(objSubAssetEntity);
                        // The save reports failure as text, not as an exception. Lowercasing makes
                        // the match case-insensitive, so "Error" or "ERROR" both count. A null
                        // result throws on ToLower and lands in the catch.
                        if (result.ToLower().Contains("error"))
                        {
                            // A reported failure shows the warning built from the ExceptionTitle
                            // and ExceptionMessage constants and returns, so the picker stays
                            // open.
                            ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._2627SQLTitle, ExceptionMessage._2627SQLMessage, "", MessageType.Warning);
                            return;
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any exception from the save shows the error and returns without raising
                        // the event.
                        ErrorDialog.ShowDialog(ex);
                        return;
                    }
                }
                
            }

            // Reached after a successful save, on cancel, or on OK with nothing selected. With no
            // subscriber nothing happens.
            if (EventPickSubAsset != null) EventPickSubAsset(isOk);
        }

        #region SubAssetPicker Methods
        public async void RefreshSubAssetPicker()
        {
            try
            {
                // The entity serves only as a filter: active assets, with IsSubAsset taken from
                // IsSubAssetsOnly.
                AssetEntity assetEntity = new AssetEntity();
                assetEntity.Inactive = false;
                assetEntity.IsSubAsset = IsSubAssetsOnly;
                var assetSubAssetWise = await _assetDB.GetSubAssetsForPicker(assetEntity);

                // SelectedPickerAsset is not reset, so it may still point at an item from the
                // previous list.
                PickerAssets = new ObservableCollection<AssetEntity>(assetSubAssetWise);

                // The panel flag is set only after a successful load; on failure it keeps its old
                // value.
                IsEditPanelVisible = CommonProperties.PL_oCurrentUser.FAAssets;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion


        /// <summary>
        /// Opens an empty editor and, on acceptance, saves the result as a new asset. It does not
        /// create a link to AssetCode; linking happens only through PickSubAssetClick.
        /// </summary>
        public async void NewCommandClick()
        {
            // Creating new Sub Asset is same as create new stand alone assets

            AssetEntity asset = new AssetEntity();
            // Closing-balance controls start hidden because a new asset has no depreciation
            // history yet.
            AssetViewModel objAssetViewModel = new AssetViewModel();
            objAssetViewModel.IslblClosingVisible = false;
            objAssetViewModel.IsClosingBalanceVisible = false;            
            // The && keeps a null handler from being invoked. With several subscribers, C# returns
            // only the last handler's result.
            if (EventOpenSubAsset != null && EventOpenSubAsset(objAssetViewModel, false) == true)
            {
                try
                {
                    //mapping dialog to asset
                    asset.AssetCode = objAssetViewModel.AssetCode;
                    asset.AssetDesc = objAssetViewModel.AssetDescription;
                    asset.AssetTypeCode = objAssetViewModel.SelectedAssetType.Code;
                    asset.CenterID = objAssetViewModel.CenterID;
                    asset.ProjNumber = objAssetViewModel.Project;
                    asset.Quantity = objAssetViewModel.Quantity;
                    asset.DepreciateFrom = objAssetViewModel.DeprecationFrom;

                    asset.SerialNumber = objAssetViewModel.SerialNumber;
                    asset.TagNumber = objAssetViewModel.TagNumber;

                    asset.DisposalDate = objAssetViewModel.DisposalDate;
                    // A null or empty disposal number is stored as null, not as an empty string.
                    if (objAssetViewModel.DisposalNumber != null && objAssetViewModel.DisposalNumber.Length > 0)
                    {
                        asset.DisposalCode = objAssetViewModel.DisposalNumber;
                    }
                    else
                    {
                        asset.DisposalCode = null;
                    }

                    asset.DisposalAmount = objAssetViewModel.DisposalAmount;
                    asset.VendNumber = objAssetViewModel.VendNumber;
                    asset.PurchaseDate = objAssetViewModel.PurchaseDate;
                    asset.FinanceMethod = objAssetViewModel.FinanceMethod;
                    asset.IntRate = objAssetViewModel.IntRate;
                    // Convert.ToInt32 on a boxed nullable decimal turns null into 0 and rounds
                    // fractions to the nearest integer, ties to even: 12.5 becomes 12 and 13.5
                    // becomes 14.
                    asset.Period = Convert.ToInt32(objAssetViewModel.Period);
                    asset.AccNumber =objAssetViewModel.AccountNumber;
                    asset.CapexOrder = objAssetViewModel.CapexOrder;
                    asset.PurchasePrice = objAssetViewModel.PurchasePrice;
                    asset.ResidualValue = objAssetViewModel.ResidualValue;
                    asset.InsuredValue = objAssetViewModel.InsuredValue;
                    asset.SalvageValue = objAssetViewModel.SalvageValue;
                    asset.ReplacementValue = objAssetViewModel.ReplacementValue;
                    asset.DepreciableValue = objAssetViewModel.DepreciableValue;
                    asset.Field1 = objAssetViewModel.Field1;
                    asset.Field2 = objAssetViewModel.Field2;
                    asset.Field3 = objAssetViewModel.Field3;
                    asset.Field4 = objAssetViewModel.Field4;
                    asset.Field5 = objAssetViewModel.Field5;
                    asset.Field6 = objAssetViewModel.Field6;
                    asset.Field7 = objAssetViewModel.Field7;
                    asset.Field8 = objAssetViewModel.Field8;
                    asset.Field9 = objAssetViewModel.Field9;
                    asset.Field10 = objAssetViewModel.Field10;
                    asset.Field11 = objAssetViewModel.Field11;
                    asset.Field12 = objAssetViewModel.Field12;
                    asset.Notes = objAssetViewModel.Notes;
                    asset.Inactive = objAssetViewModel.IsChkInActive;
                    asset.IsSubAsset = objAssetViewModel.IsChkSubAsset;
                    asset.RevaluationValue = objAssetViewModel.RevaluationValue;
                    asset.IsRevaluationValueActive = objAssetViewModel.RevaluationValueStatus;
                    asset.OpeningAccumulatedDepreciation1 = objAssetViewModel.OpeningAccumulatedDepreciation1;
                    asset.OpeningAccumulatedDepreciation2 = objAssetViewModel.OpeningAccumulatedDepreciation2;
                    asset.OpeningAccumulatedDepreciation3 = objAssetViewModel.OpeningAccumulatedDepreciation3;
                    asset.OpeningAccumulatedDepreciation4 = objAssetViewModel.OpeningAccumulatedDepreciation4;
                    asset.OpeningAccumulatedDepreciation5 = objAssetViewModel.OpeningAccumulatedDepreciation5;
                    asset.BarCode = objAssetViewModel.Barcode;
                    asset.VendorInvoiceNumber = objAssetViewModel.VendInvoiceNumber;
                    if (objAssetViewModel.CenterID != null && objAssetViewModel.CenterID != Guid.Empty)
                    {
                        asset.CenterID = objAssetViewModel.CenterID;
                    }
                    // Each depreciation method code becomes an empty string when its combo has no
                    // selection.
                    asset.DepreciationCode1 = objAssetViewModel.CboMethodOther1SelectedItem != null ? objAssetViewModel.CboMethodOther1SelectedItem.Code : string.Empty;
                    asset.DepreciationCode2 = objAssetViewModel.CboMethodOther2SelectedItem != null ? objAssetViewModel.CboMethodOther2SelectedItem.Code : string.Empty;
                    asset.DepreciationCode3 = objAssetViewModel.CboMethodOther3SelectedItem != null ? objAssetViewModel.CboMethodOther3SelectedItem.Code : string.Empty;
                    asset.DepreciationCode4 = objAssetViewModel.CboMethodOther4SelectedItem != null ? objAssetViewModel.CboMethodOther4SelectedItem.Code : string.Empty;
                    asset.DepreciationCode5 = objAssetViewModel.CboMethodOther5SelectedItem != null ? objAssetViewModel.CboMethodOther5SelectedItem.Code : string.Empty;

                    // A new asset has no sale yet, so profit or loss starts at 0.
                    asset.ProfitOrLossOnSale = 0;
                    // Awaiting the save first means images are written only after the asset row is
                    // saved. A failed save goes to the catch, so there is no image save and no
                    // refresh.
                    await _assetDB.AssetSave(asset);
                    // This must be set before SaveAssetImageData, because that method reads and
                    // resets it before its first await. Images then go under the new asset's code,
                    // not the parent's.
                    _imageAssetCode = asset.AssetCode;


                    // The collection comes from the editor. If it is null, SaveAssetImageData
                    // deletes the new code's images.
                    AssetImages = objAssetViewModel.AssetImages;
                    SaveAssetImageData();                    
                    // Both calls are async void, so the list reload starts without waiting for the
                    // image save.
                    RefreshSubAssetPicker();

                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }


        async public void EditCommandClick()
        {
            // Edit needs a selected row; without one nothing happens.
            if (SelectedPickerAsset == null)
                return;
            // Without a handler there is no editor to show, so nothing is loaded.
            if(EventOpenSubAsset != null)
            {
                try
                {                  
                    //mapping asset to new dialog
                    AssetEntity asset = new AssetEntity();
                    // The full record is reloaded by code. A null result makes the first member
                    // access throw, which the catch shows, and the editor is not opened.
                    asset = await _assetDB.AssetSelect(SelectedPickerAsset.AssetCode);

                    AssetViewModel objAssetViewModel = new AssetViewModel();
                    objAssetViewModel.SelectedAssetItem = SelectedPickerAsset;
                    objAssetViewModel.IsRevaluationValueStatusEnable = true;
                    objAssetViewModel.AssetCode = asset.AssetCode;
                    objAssetViewModel.AssetDescription = asset.AssetDesc;
                    objAssetViewModel.SelectedAssetType.Description = asset.AssetTypeCode;
                    objAssetViewModel.CenterID = asset.CenterID;
                    objAssetViewModel.Project = asset.ProjNumber;
                    objAssetViewModel.Quantity = asset.Quantity;
                    objAssetViewModel.DeprecationFrom = asset.DepreciateFrom;

                    objAssetViewModel.SerialNumber = asset.SerialNumber;
                    objAssetViewModel.TagNumber = asset.TagNumber;
                    objAssetViewModel.DisposalDate = asset.DisposalDate;
                    // A disposal number is set only when the record has a non-empty one; otherwise
                    // the view model keeps its default.
                    if (asset.DisposalCode != null && asset.DisposalCode.Length > 0)
                    {
                        objAssetViewModel.DisposalNumber = asset.DisposalCode;
                    }
                    objAssetViewModel.DisposalAmount = asset.DisposalAmount;
                    objAssetViewModel.VendNumber = asset.VendNumber;
                    objAssetViewModel.PurchaseDate = asset.PurchaseDate;

                    VendorEntity vendEntity = new VendorEntity();
                    // The vendor is looked up only to show its description; that description is
                    // not copied back on save.
                    vendEntity = await _assetDB.VendorsSelect(asset.VendNumber);
                    if (vendEntity != null)
                    {
                        objAssetViewModel.VendDesc = vendEntity.Description;
                    }

                    objAssetViewModel.FinanceMethod = asset.FinanceMethod;
                    objAssetViewModel.IntRate = asset.IntRate;
                    objAssetViewModel.Period = asset.Period != null && asset.Period.HasValue ? (decimal?)asset.Period.Value : null;
                    objAssetViewModel.AccountNumber = asset.AccNumber;
                    objAssetViewModel.CapexOrder = asset.CapexOrder;
                    objAssetViewModel.PurchasePrice = asset.PurchasePrice;
                    objAssetViewModel.ResidualValue = asset.ResidualValue;
                    objAssetViewModel.InsuredValue = asset.InsuredValue;
                    objAssetViewModel.SalvageValue = asset.SalvageValue;
                    objAssetViewModel.ReplacementValue = asset.ReplacementValue;
                    objAssetViewModel.DepreciableValue = asset.DepreciableValue;
                    objAssetViewModel.Field1 = asset.Field1;
                    objAssetViewModel.Field2 = asset.Field2;
                    objAssetViewModel.Field3 = asset.Field3;
                    objAssetViewModel.Field4 = asset.Field4;
                    objAssetViewModel.Field5 = asset.Field5;
                    objAssetViewModel.Field6 = asset.Field6;
                    objAssetViewModel.Field7 = asset.Field7;
                    objAssetViewModel.Field8 = asset.Field8;
                    objAssetViewModel.Field9 = asset.Field9;
                    objAssetViewModel.Field10 = asset.Field10;
                    objAssetViewModel.Field11 = asset.Field11;
                    objAssetViewModel.Field12 = asset.Field12;
                    objAssetViewModel.Notes = asset.Notes;
                    objAssetViewModel.IsChkInActive = asset.Inactive;
                    objAssetViewModel.IsChkSubAsset = asset.IsSubAsset;
                    objAssetViewModel.RevaluationValue = asset.RevaluationValue;
                    objAssetViewModel.RevaluationValueStatus = asset.IsRevaluationValueActive;
                    objAssetViewModel.OpeningAccumulatedDepreciation1 = asset.OpeningAccumulatedDepreciation1;
                    objAssetViewModel.OpeningAccumulatedDepreciation2 = asset.OpeningAccumulatedDepreciation2;
                    objAssetViewModel.OpeningAccumulatedDepreciation3 = asset.OpeningAccumulatedDepreciation3;
                    objAssetViewModel.OpeningAccumulatedDepreciation4 = asset.OpeningAccumulatedDepreciation4;
                    objAssetViewModel.OpeningAccumulatedDepreciation5 = asset.OpeningAccumulatedDepreciation5;
                    objAssetViewModel.Barcode = asset.BarCode;
                    objAssetViewModel.VendInvoiceNumber = asset.VendorInvoiceNumber;
                    // Codes are written into the combo items already selected in the fresh view
                    // model. When an item is null, that code is not carried into the editor.
                    if (objAssetViewModel.CboMethodOther1SelectedItem != null)
                    {
                        objAssetViewModel.CboMethodOther1SelectedItem.Code = asset.DepreciationCode1;
                    }
                    if (objAssetViewModel.CboMethodOther2SelectedItem != null)
                    {
                        objAssetViewModel.CboMethodOther2SelectedItem.Code = asset.DepreciationCode2;
                    }
                    if (objAssetViewModel.CboMethodOther3SelectedItem != null)
                    {
                        objAssetViewModel.CboMethodOther3SelectedItem.Code = asset.DepreciationCode3;
                    }
                    if (objAssetViewModel.CboMethodOther4SelectedItem != null)
                    {
                        objAssetViewModel.CboMethodOther4SelectedItem.Code = asset.DepreciationCode4;
                    }
                    if (objAssetViewModel.CboMethodOther5SelectedItem != null)
                    {
                        objAssetViewModel.CboMethodOther5SelectedItem.Code = asset.DepreciationCode5;
                    }
                    // Cost centers are loaded only when the record has a center.
                    if (asset.CenterID != null)
                    {
                        objAssetViewModel.CostCenters = await _assetDB.GetCostCenter(asset.CenterID);
                    }
                    DepreciationHistoryEntity objHistorySearch = new DepreciationHistoryEntity();
                    objHistorySearch.strAssetCode = asset.AssetCode;
                    ObservableCollection<DepreciationHistoryEntity> objFreshHistoryTemplateData = new ObservableCollection<DepreciationHistoryEntity>(await _assetDB.GetHistorySearchItemsToInsert(objHistorySearch));

                    decimal? depreciationSum = 0;
                    // The total comes from the history column chosen by the asset type. It returns
                    // 0 on error, which hides the closing balance.
                    depreciationSum = await CalculateTotalAccumulatedDepreciation(asset);
                    objAssetViewModel.TotalAccumulatedDepreciation = depreciationSum;

                    if (depreciationSum > 0)
                    {
                        objAssetViewModel.IslblClosingVisible = true;
                        objAssetViewModel.IsClosingBalanceVisible = true;
                        // Example: depreciable 10000 minus total 2500 gives a closing balance of
                        // 7500. If DepreciableValue is null, .Value throws and the catch shows the
                        // error instead of opening the editor.
                        objAssetViewModel.ClosingBalanceValue = Convert.ToDecimal((asset.DepreciableValue - depreciationSum).Value);
                    }
                    else
                    {
                        objAssetViewModel.IslblClosingVisible = false;
                        objAssetViewModel.IsClosingBalanceVisible = false;
                    }

                    // Awaited so DepreciationHistoryData holds this asset's rows before the editor
                    // opens. UpdateDepreciationHistoryTracking walks those rows after the save.
                    await RefreshHistory(asset.AssetCode);
                    decimal dDepSum = 0;
                    // The total is read a second time after the history refresh. Here it decides
                    // visibility only.
                    dDepSum = await CalculateTotalAccumulatedDepreciation(asset);
                    objAssetViewModel.TotalAccumulatedDepreciation = dDepSum;

                    if (dDepSum > 0)
                    {
                        // The value shown comes from the first total, depreciationSum. A null
                        // DepreciableValue gives a null closing balance here, not an exception.
                        objAssetViewModel.ClosingBalanceValue = asset.DepreciableValue - depreciationSum;
                    }
                    else
                    {
                        objAssetViewModel.IsClosingBalanceVisible = false;
                        objAssetViewModel.IslblClosingVisible = false;
                    }

                    // Locks the code field in the editor while editing.
                    objAssetViewModel.IsTextCodeEnabled = false;

                    objAssetViewModel.ProfitOrLossOnSale = asset.ProfitOrLossOnSale;                   
                    // This global editing flag is set before the editor opens; nothing in this
                    // class sets it back.
                    SystemVariables.PL_IsEditing = true;

                    IEnumerable<AssetImgEntity> assetImageEntity = await _assetDB.SelectAssetImages(asset.AssetCode);
                    // The same collection goes to the field and to the editor, so the editor's
                    // changes are what gets saved. SaveAssetImageData's Clear then also empties
                    // the collection the editor holds.
                    AssetImages = new ObservableCollection<AssetImgEntity>(assetImageEntity);
                    objAssetViewModel.AssetImages = AssetImages;
                    // On false or cancel nothing is saved and the list is not refreshed.
                    bool status = EventOpenSubAsset(objAssetViewModel, true);
                    if (status == true)
                    {
                        AssetEntity _asset = new AssetEntity();
                        //mapping dialog to asset
                        _asset.AssetCode = objAssetViewModel.AssetCode;
                        _asset.AssetDesc = objAssetViewModel.AssetDescription;
                        _asset.AssetTypeCode = objAssetViewModel.SelectedAssetType.Code;
                        _asset.CenterID = objAssetViewModel.CenterID;
                        _asset.ProjNumber = objAssetViewModel.Project;
                        _asset.Quantity = objAssetViewModel.Quantity;
                        _asset.DepreciateFrom = objAssetViewModel.DeprecationFrom;

                        _asset.SerialNumber = objAssetViewModel.SerialNumber;
                        _asset.TagNumber = objAssetViewModel.TagNumber;

                        _asset.DisposalDate = objAssetViewModel.DisposalDate;
                        // The condition tests the dialog, so a disposal number is carried over
                        // only when one was entered; otherwise
                        // DisposalCode stays at the entity default.
                        if (objAssetViewModel.DisposalNumber != null && objAssetViewModel.DisposalNumber.Length > 0)
                        {
                            _asset.DisposalCode = objAssetViewModel.DisposalNumber;
                        }
                        _asset.DisposalAmount = objAssetViewModel.DisposalAmount;
                        _asset.VendNumber = objAssetViewModel.VendNumber;
                        _asset.PurchaseDate = objAssetViewModel.PurchaseDate;
                        _asset.FinanceMethod = objAssetViewModel.FinanceMethod;
                        _asset.IntRate = objAssetViewModel.IntRate;
                        // Same conversion as in New: a null period becomes 0, and halves round to
                        // even.
                        _asset.Period = Convert.ToInt32(objAssetViewModel.Period);
                        _asset.AccNumber = objAssetViewModel.AccountNumber;
                        _asset.CapexOrder = objAssetViewModel.CapexOrder;
                        _asset.PurchasePrice = objAssetViewModel.PurchasePrice;
                        _asset.ResidualValue = objAssetViewModel.ResidualValue;
                        _asset.InsuredValue = objAssetViewModel.InsuredValue;
                        _asset.SalvageValue = objAssetViewModel.SalvageValue;
                        _asset.ReplacementValue = objAssetViewModel.ReplacementValue;
                        _asset.DepreciableValue = objAssetViewModel.DepreciableValue;
                        _asset.Field1 = objAssetViewModel.Field1;
                        _asset.Field2 = objAssetViewModel.Field2;
                        _asset.Field3 = objAssetViewModel.Field3;
                        _asset.Field4 = objAssetViewModel.Field4;
                        _asset.Field5 = objAssetViewModel.Field5;
                        _asset.Field6 = objAssetViewModel.Field6;
                        _asset.Field7 = objAssetViewModel.Field7;
                        _asset.Field8 = objAssetViewModel.Field8;
                        _asset.Field9 = objAssetViewModel.Field9;
                        _asset.Field10 = objAssetViewModel.Field10;
                        _asset.Field11 = objAssetViewModel.Field11;
                        _asset.Field12 = objAssetViewModel.Field12;
                        _asset.Notes = objAssetViewModel.Notes;
                        _asset.Inactive = objAssetViewModel.IsChkInActive;
                        _asset.IsSubAsset = objAssetViewModel.IsChkSubAsset;
                        _asset.RevaluationValue = objAssetViewModel.RevaluationValue;
                        _asset.IsRevaluationValueActive = objAssetViewModel.RevaluationValueStatus;
                        _asset.OpeningAccumulatedDepreciation1 = objAssetViewModel.OpeningAccumulatedDepreciation1;
                        _asset.OpeningAccumulatedDepreciation2 = objAssetViewModel.OpeningAccumulatedDepreciation2;
                        _asset.OpeningAccumulatedDepreciation3 = objAssetViewModel.OpeningAccumulatedDepreciation3;
                        _asset.OpeningAccumulatedDepreciation4 = objAssetViewModel.OpeningAccumulatedDepreciation4;
                        _asset.OpeningAccumulatedDepreciation5 = objAssetViewModel.OpeningAccumulatedDepreciation5;
                        _asset.BarCode = objAssetViewModel.Barcode;
                        _asset.VendorInvoiceNumber = objAssetViewModel.VendInvoiceNumber;

                        if (objAssetViewModel.CenterID != null && objAssetViewModel.CenterID != Guid.Empty)
                        {
                            _asset.CenterID = objAssetViewModel.CenterID;
                        }

                        // As in New, an unselected method combo saves an empty code.
                        _asset.DepreciationCode1 = objAssetViewModel.CboMethodOther1SelectedItem != null ? objAssetViewModel.CboMethodOther1SelectedItem.Code : string.Empty;
                        _asset.DepreciationCode2 = objAssetViewModel.CboMethodOther2SelectedItem != null ? objAssetViewModel.CboMethodOther2SelectedItem.Code : string.Empty;
                        _asset.DepreciationCode3 = objAssetViewModel.CboMethodOther3SelectedItem != null ? objAssetViewModel.CboMethodOther3SelectedItem.Code : string.Empty;
                        _asset.DepreciationCode4 = objAssetViewModel.CboMethodOther4SelectedItem != null ? objAssetViewModel.CboMethodOther4SelectedItem.Code : string.Empty;
                        _asset.DepreciationCode5 = objAssetViewModel.CboMethodOther5SelectedItem != null ? objAssetViewModel.CboMethodOther5SelectedItem.Code : string.Empty;

                        objHistorySearch = new DepreciationHistoryEntity();
                        objHistorySearch.strAssetCode = objAssetViewModel.AssetCode;
                        objFreshHistoryTemplateData = new ObservableCollection<DepreciationHistoryEntity>(await _assetDB.GetHistorySearchItemsToInsert(objHistorySearch));

                        // The total is reset to 0 here; ProfitOrLossOnSale keeps the dialog's
                        // value, or is saved as 0 when it has none.
                        depreciationSum = 0;
                        objAssetViewModel.TotalAccumulatedDepreciation = depreciationSum;                        
                        if (objAssetViewModel.ProfitOrLossOnSale != null)
                        {
                            _asset.ProfitOrLossOnSale = objAssetViewModel.ProfitOrLossOnSale;
                        }
                        else
                        {
                            _asset.ProfitOrLossOnSale = 0;
                        }
                        // Saved first, and then the image code is set, so the images follow the
                        // saved row under its code.
                        await _assetDB.AssetSave(_asset);
                        _imageAssetCode = _asset.AssetCode;

                        // The editor may have replaced its collection, so it is read again rather
                        // than reusing the one passed in.
                        AssetImages = objAssetViewModel.AssetImages;
                        SaveAssetImageData();

                        // Async void, so logging runs alongside the refresh below. It compares the
                        // rows RefreshHistory loaded before the editor opened.
                        UpdateDepreciationHistoryTracking();
                        RefreshSubAssetPicker();
                    }
                }
                catch(Exception ex)
                {
                    // Any failure before or after the editor shows the error. A failure before
                    // AssetSave means nothing was saved.
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        #region AssetImages
        /// <summary>
        /// Replaces the stored images for the asset just saved in the dialog, or for AssetCode when
        /// no saved asset code was set. A null list deletes all images; an empty
        /// list leaves stored images untouched; otherwise the old images are deleted, each new one
        /// is stamped with that code, and the list is saved and then cleared. It is async void, so
        /// callers continue before the save finishes and see failures only through the dialog.
        /// </summary>
        public async void SaveAssetImageData()
        {
            try
            {
                // Read and reset before the first await, so a stale code cannot leak into a later
                // call. Callers must set _imageAssetCode right before calling.
                string imageAssetCode = _imageAssetCode ?? AssetCode;
                _imageAssetCode = null;
                if (AssetImages == null)
                {
                    await _assetDB.DeleteAssetImages(imageAssetCode);
                    return;
                }
                if (AssetImages != null && AssetImages.Count > 0)
                {
                    // Deleting first makes the save a replacement, not an append.
                    await _assetDB.DeleteAssetImages(imageAssetCode);
                    foreach (AssetImgEntity img in AssetImages)
                    {
                        img.AssetCode = imageAssetCode;
                    }
                    await _assetDB.SaveAssetImg(AssetImages.ToList());
                    // After the clear the collection is empty, so calling again with the same
                    // collection leaves the stored images alone.
                    AssetImages.Clear();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        /// <summary>
        /// Deletes the selected asset and reloads the list. Any failure is swallowed without a
        /// dialog and the list is reloaded anyway. With nothing selected it returns before
        /// reloading.
        /// </summary>
        public async void DeleteCommandClick()
        {
            try
            {
                if (SelectedPickerAsset == null)
                    return;

                await _assetDB.DeleteAsset(SelectedPickerAsset.AssetCode);
                RefreshSubAssetPicker();
            }
            catch
            {
                RefreshSubAssetPicker();
            }
        }

        #region HistoryTracking

        /// <summary>
        /// Returns a Task so EditCommandClick can await it. On error the dialog is shown and
        /// DepreciationHistoryData keeps its earlier value, which is null if nothing was loaded, so
        /// a later tracking pass fails inside its own catch.
        /// </summary>
        public async Task RefreshHistory(string assetCode)
        {
            try
            {
                DepreciationHistoryEntity objHistorySearch = new DepreciationHistoryEntity();
                objHistorySearch.strAssetCode = assetCode;

                // This local shadows the field of the same name; the field is set through the
                // property on the next line.
                IEnumerable<DepreciationHistoryEntity> _depreciationHistoryData = await _assetDB.GetHistorySearchItemsToInsert(objHistorySearch);
                DepreciationHistoryData = new ObservableCollection<DepreciationHistoryEntity>(_depreciationHistoryData);

                if (DepreciationHistoryData != null && DepreciationHistoryData.Count > 0)
                {
                    // Only the first row is appended, and earlier entries stay.
                    SelectedDepreciationHistoryData.Add(DepreciationHistoryData.FirstOrDefault());
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Logs one tracking record for each history row whose five values differ from the matching
        /// baseline row. Errors stop the pass and show a dialog.
        /// </summary>
        public async void UpdateDepreciationHistoryTracking()
        {
            try
            {
                foreach (DepreciationHistoryEntity historyEntity in DepreciationHistoryData)
                {
                    DepreciationHistoryEntity selectedHistory = new DepreciationHistoryEntity();
                    // SingleOrDefault throws when two baseline rows share an lngID. The catch then
                    // shows it, and later rows are not checked.
                    selectedHistory = DepreciationHistoryItems.SingleOrDefault(x => x.lngID == historyEntity.lngID);

                    if (selectedHistory != null)
                    {
                        // A change in any one value logs all five old/new pairs together. Example:
                        // decOtherValue2 going from 100 to 120 records old 100 and new 120, plus
                        // unchanged pairs for the other four.
                        if (selectedHistory.decOtherValue1 != historyEntity.decOtherValue1 ||
                            selectedHistory.decOtherValue2 != historyEntity.decOtherValue2 ||
                            selectedHistory.decOtherValue3 != historyEntity.decOtherValue3 ||
                            selectedHistory.decOtherValue4 != historyEntity.decOtherValue4 ||
                            selectedHistory.decOtherValue5 != historyEntity.decOtherValue5)
                        {
                            DepreciationHistoryTrackingEntity historyTrack = new DepreciationHistoryTrackingEntity();
                            // Local clock time, stamped when the row is compared, not when the
                            // edit was made.
                            historyTrack.EditedDateTime = DateTime.Now;
                            historyTrack.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            historyTrack.AssetCode = historyEntity.strAssetCode;
                            historyTrack.DepreciationDate = historyEntity.dteDepreciationDate;
                            historyTrack.OtherValue1_OldValue = selectedHistory.decOtherValue1;
                            historyTrack.OtherValue1_NewValue = historyEntity.decOtherValue1;
                            historyTrack.OtherValue2_OldValue = selectedHistory.decOtherValue2;
                            historyTrack.OtherValue2_NewValue = historyEntity.decOtherValue2;
                            historyTrack.OtherValue3_OldValue = selectedHistory.decOtherValue3;
                            historyTrack.OtherValue3_NewValue = historyEntity.decOtherValue3;
                            historyTrack.OtherValue4_OldValue = selectedHistory.decOtherValue4;
                            historyTrack.OtherValue4_NewValue = historyEntity.decOtherValue4;
                            historyTrack.OtherValue5_OldValue = selectedHistory.decOtherValue5;
                            historyTrack.OtherValue5_NewValue = historyEntity.decOtherValue5;
                            // Stores the DepreciationGrid member of AssetEnums.DepHistTrack as its
                            // integer value.
                            historyTrack.Type = Convert.ToInt32(AssetEnums.DepHistTrack.DepreciationGrid);

                            // Awaited inside the loop, so records are inserted one at a time in
                            // row order. A failing insert ends the loop.
                            await _assetDB.InsertDepreciationHistoryTrackingOldNew(historyTrack);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        /// <summary>
        /// Sums one depreciation column over all history rows of the asset. The asset type decides
        /// which column. Errors show a dialog and yield 0.
        /// </summary>
        public async Task<decimal> CalculateTotalAccumulatedDepreciation(AssetEntity objAssetEntity)
        {

            try
            {
                DepreciationHistoryEntity objHistorySearch = new DepreciationHistoryEntity();
                objHistorySearch.strAssetCode = objAssetEntity.AssetCode;
                ObservableCollection<DepreciationHistoryEntity> objHistorySearchItem = new ObservableCollection<DepreciationHistoryEntity>(await _assetDB.GetHistorySearchItemsToInsert(objHistorySearch));

                AssetTypeEntity assetTypeDetails = new AssetTypeEntity();
                // A null asset type makes the flag check throw, and the catch then returns 0.
                assetTypeDetails = await _assetDB.AssetTypeSelect(objAssetEntity.AssetTypeCode);
                decimal depreciationSum = 0;

                // The flags are tested in order 1 to 5 and only the first true one counts. If none
                // is true, the sum stays 0.
                if (assetTypeDetails.NBVDisplay1 == true)
                {
                    foreach (DepreciationHistoryEntity entity in objHistorySearchItem)
                    {
                        // Example: with NBVDisplay1 false and NBVDisplay2 true, rows holding
                        // decOtherValue2 of 100 and 250 give 350.
                        depreciationSum += entity.decOtherValue1;
                    }
                }
                else if (assetTypeDetails.NBVDisplay2 == true)
                {
                    foreach (DepreciationHistoryEntity entity in objHistorySearchItem)
                    {
                        depreciationSum += entity.decOtherValue2;
                    }
                }
                else if (assetTypeDetails.NBVDisplay3 == true)
                {
                    foreach (DepreciationHistoryEntity entity in objHistorySearchItem)
                    {
                        depreciationSum += entity.decOtherValue3;
                    }
                }
                else if (assetTypeDetails.NBVDisplay4 == true)
                {
                    foreach (DepreciationHistoryEntity entity in objHistorySearchItem)
                    {
                        depreciationSum += entity.decOtherValue4;
                    }
                }
                else if (assetTypeDetails.NBVDisplay5 == true)
                {
                    foreach (DepreciationHistoryEntity entity in objHistorySearchItem)
                    {
                        depreciationSum += entity.decOtherValue5;
                    }
                }

                return depreciationSum;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // Returning 0 on error makes EditCommandClick hide the closing-balance controls.
                return 0;
            }

        }

    }
}
