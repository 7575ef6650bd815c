/*
 * Drives a fixed-asset disposal screen. It shows a grid of assets filtered by disposal state and
 * by the Inactive flag, and an edit form that works out net book value and profit or loss for the
 * selected asset. It also has commands to record or reverse a disposal. Changing either filter
 * setter reloads the grid through RefreshGridData and LoadGridData, and changing the selection
 * re-reads the asset to decide whether reversal is allowed. Opening the edit form clears the
 * fields, fills them from the selected asset and its depreciation history, then raises an event
 * for the view. Saving validates the reason, proceeds and date, invokes a journal-entry method
 * found by reflection, and writes the asset back.
 */
using GalaSoft.MvvmLight.Command;
using static Palladium.Common.Enums.AssetEnums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Application = System.Windows.Forms.Application;
using CommonFunction = Palladium.ViewModels.HelperClasses.CommonFunction;
using MessageBoxButton = System.Windows.MessageBoxButton;

namespace Palladium.ViewModels.FixedAssets
{
    public class AssetDisposalViewModel : BaseViewModel
    {
        #region PrivateVariables
        CommonAccessDB _commonAccessDB;
        ObservableCollection<string> _assetDisposalFilterEnums;
        ObservableCollection<AssetDisposalStatus> _assetDisposalStatusEnums;
        ObservableCollection<AssetEntity> _allAssets;
        ObservableCollection<AssetEntity> _allDisposalAssets;
        ObservableCollection<AssetEntity> _allUnDisposalAssets;
        /// <summary>
        /// Row chosen in the grid. The commands that need current stored values re-read the asset
        /// by its AssetCode rather than trusting this row.
        /// </summary>
        AssetEntity _selectedAssetItem;
        AssetDisposalFilter? _selectedAssetDisposalFilterEnum;
        string _selectedAssetDisposalFilter;
        AssetDisposalStatus? _selectedAssetDisposalStatusEnum;
        AssetDB _assetDB;
        AssetEntity _assetEntity;
        private bool _isReverseButtonEnable;

        /// <summary>
        /// Asset Disposal Form Editor
        /// </summary>
        private string _code;
        private string _description;
        private decimal _purchasePrice;
        private decimal _revaluationValue;
        private decimal _depreciationRecoupment;
        private decimal _netBookValue;
        private decimal _proceeds;
        private decimal _profitLossOnSale;
        private DateTime? _disposalDate;
        private string _disposalReason;
        private bool _isDisposalDateEnable;
        private bool _isDisposalReasonButtonEnable;
        private bool _isProceedsEnable;
        private bool _isDisposeButtonEnable;
        #endregion
        #region PublicVariables
        public AssetDisposalPickerViewModel AssetDisposalPickerViewModelObj;
        /// <summary>
        /// Earliest allowed disposal date. FillFormData sets it from the purchase date and moves it
        /// forward to the latest depreciation date, and the save command reads it, so it only holds
        /// a usable value after the edit form has been filled.
        /// </summary>
        public DateTime? LastDate;
        #endregion
        #region PublicProperties
        /// <summary>
        /// Indicates All The FIlter Enums.
        /// </summary>
        public ObservableCollection<string> AssetDisposalFilterEnums
        {
            get { return _assetDisposalFilterEnums; }
            set { _assetDisposalFilterEnums = value; RaisePropertyChanged(() => AssetDisposalFilterEnums); }
        }
        /// <summary>
        /// Indicates All The Status Enums.
        /// </summary>
        public ObservableCollection<AssetDisposalStatus> AssetDisposalStatusEnums
        {
            get { return _assetDisposalStatusEnums; }
            set { _assetDisposalStatusEnums = value; RaisePropertyChanged(() => AssetDisposalStatusEnums); }
        }
        /// <summary>
        /// Indicates Asset Grid Data.
        /// </summary>
        public ObservableCollection<AssetEntity> AllAssets
        {
            get { return _allAssets; }
            set { _allAssets = value; RaisePropertyChanged(() => AllAssets); }
        }
        public ObservableCollection<AssetEntity> AllDisposalAssets
        {
            get { return _allDisposalAssets; }
            set { _allDisposalAssets = value; RaisePropertyChanged(() => AllDisposalAssets); }
        }
        public ObservableCollection<AssetEntity> AllUnDisposalAssets
        {
            get { return _allUnDisposalAssets; }
            set { _allUnDisposalAssets = value; RaisePropertyChanged(() => AllUnDisposalAssets); }
        }
        /// <summary>
        /// Indicates the selected item for the grid.
        /// </summary>
        public AssetEntity SelectedAssetItem
        {
            get
            {
                return _selectedAssetItem;
            }
            set
            {
                // Every selection change, including the reset to null after each grid load, starts
                // a fresh database lookup for the reverse button. A null selection leaves the
                // button state as it was.
                _selectedAssetItem = value;
                RaisePropertyChanged(() => SelectedAssetItem);
                MakeReverseButtonEnableDisable();
            }
        }
        /// <summary>
        /// Indicates selected enum of the filter.
        /// </summary>
        public AssetDisposalFilter? SelectedAssetDisposalFilterEnum
        {
            get { return _selectedAssetDisposalFilterEnum; }
            set { _selectedAssetDisposalFilterEnum = value; RaisePropertyChanged(() => SelectedAssetDisposalFilterEnum); }
        }
        /// <summary>
        /// Indicates selected description of filter.
        /// </summary>
        public string SelectedAssetDisposalFilter
        {
            get { return _selectedAssetDisposalFilter; }
            // LoadGridData switches on this description string, not on
            // SelectedAssetDisposalFilterEnum, so setting it reloads the grid with the new filter.
            set { _selectedAssetDisposalFilter = value; RaisePropertyChanged(() => SelectedAssetDisposalFilter); RefreshGridData(); }
        }
        /// <summary>
        /// Indicates selected value of the filter.
        /// </summary>
        public AssetDisposalStatus? SelectedAssetDisposalStatusEnum
        {
            get { return _selectedAssetDisposalStatusEnum; }
            // Setting the status also reloads the grid, so assigning the filter and then the
            // status starts two loads.
            set { _selectedAssetDisposalStatusEnum = value; RaisePropertyChanged(() => SelectedAssetDisposalStatusEnum); RefreshGridData(); }
        }
        /// <summary>
        /// Indicates enable disable of reverse disposal button.
        /// </summary>
        public bool IsReverseButtonEnable
        {
            get { return _isReverseButtonEnable; }
            set { _isReverseButtonEnable = value; RaisePropertyChanged(() => IsReverseButtonEnable); }
        }

        /// <summary>
        /// Asset Disposal Form Editor
        /// </summary>
        public string Code
        {
            get { return _code; }
            set { _code = value; RaisePropertyChanged(() => Code); }
        }
        public string Description
        {
            get { return _description; }
            set { _description = value; RaisePropertyChanged(() => Description); }
        }
        public decimal PurchasePrice
        {
            get { return _purchasePrice; }
            set { _purchasePrice = value; RaisePropertyChanged(() => PurchasePrice); }
        }
        public decimal RevaluationValue
        {
            get { return _revaluationValue; }
            set { _revaluationValue = value; RaisePropertyChanged(() => RevaluationValue); }
        }
        public decimal DepreciationRecoupment
        {
            get { return _depreciationRecoupment; }
            set { _depreciationRecoupment = value; RaisePropertyChanged(() => DepreciationRecoupment); }
        }
        public decimal NetBookValue
        {
            get { return _netBookValue; }
            set { _netBookValue = value; RaisePropertyChanged(() => NetBookValue); }
        }
        public decimal Proceeds
        {
            get { return _proceeds; }
            // Profit or loss follows every change of proceeds. The calculation uses whatever
            // NetBookValue holds at that moment, so NetBookValue has to be filled first for the
            // result to match.
            set { _proceeds = value; RaisePropertyChanged(() => Proceeds); CalculateProfitLossOnSale(); }
        }
        public decimal ProfitLossOnSale
        {
            get { return _profitLossOnSale; }
            set { _profitLossOnSale = value; RaisePropertyChanged(() => ProfitLossOnSale); }
        }
        public DateTime? DisposalDate
        {
            get { return _disposalDate; }
            set { _disposalDate = value; RaisePropertyChanged(() => DisposalDate); }
        }
        public string DisposalReason
        {
            get { return _disposalReason; }
            // A non-empty reason enables the dispose button through EnableOK, and clearing the
            // reason disables it again.
            set { _disposalReason = value; RaisePropertyChanged(() => DisposalReason); EnableOK(); }
        }
        private void EnableOK()
        {
            try
            {
                if (!string.IsNullOrEmpty(DisposalReason))
                {
                    IsDisposeButtonEnable = true;
                }
                else
                {
                    IsDisposeButtonEnable = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public bool IsDisposalDateEnable
        {
            get { return _isDisposalDateEnable; }
            set { _isDisposalDateEnable = value; RaisePropertyChanged(() => IsDisposalDateEnable); }
        }
        public bool IsDisposalReasonButtonEnable
        {
            get { return _isDisposalReasonButtonEnable; }
            set { _isDisposalReasonButtonEnable = value; RaisePropertyChanged(() => IsDisposalReasonButtonEnable); }
        }
        public bool IsProceedsEnable
        {
            get { return _isProceedsEnable; }
            set { _isProceedsEnable = value; RaisePropertyChanged(() => IsProceedsEnable); }
        }
        public bool IsDisposeButtonEnable
        {
            get { return _isDisposeButtonEnable; }
            set { _isDisposeButtonEnable = value; RaisePropertyChanged(() => IsDisposeButtonEnable); }
        }
        #endregion
        #region Events
        /// <summary>
        /// Occurs when edit asset disposal form needs to open
        /// </summary>
        public event DlgtOpenAssetDisposalEditForm EventOpenAssetDisposalEditForm;
        /// <summary>
        /// Occurs when dispose button of edit asset disposal is clicked
        /// </summary>
        public event DlgtDisposeAssetDisposalEditForm EventDisposeAssetDisposalEditForm;
        /// <summary>
        /// Occurs when open disposal reason picker form is clicked
        /// </summary>
        public event DlgtOpenAssetDisposalPickerForm EventOpenAssetDisposalPickerForm;
        #endregion
        #region Commands
        /// <summary>
        /// Command Called For Reverse Disposal
        /// </summary>
        public RelayCommand ReverseDisposalCommand { get; set; }
        /// <summary>
        /// Command Called For opening edit form
        /// </summary>
        public RelayCommand EditAssetDisposalCommand { get; set; }
        /// <summary>
        /// Command called for open disposal picker form
        /// </summary>
        public RelayCommand OpenDisposalReasonPickerCommand { get; set; }
        /// <summary>
        /// Command called for dispose edit form
        /// </summary>
        public RelayCommand<bool> SaveAssetDisposalEditCommand { get; set; }
        #endregion
        #region DelegateMethodDeclarations
        public delegate void DlgtOpenAssetDisposalEditForm();
        /// <summary>
        /// The save command passes isOk on unchanged, so listeners can tell a confirmed save (true)
        /// from a cancel (false). The event is raised only after a successful save or a cancel.
        /// </summary>
        public delegate void DlgtDisposeAssetDisposalEditForm(bool isOk);
        public delegate void DlgtOpenAssetDisposalPickerForm();
        #endregion
        /// <summary>
        /// Constructor
        /// </summary>
        public AssetDisposalViewModel()
        {
            // The database helpers are created before FiltersBinding because its property setters
            // start grid loads that use _assetDB. If they were created afterwards, those first
            // loads would hit a null reference and show an error dialog.
            _commonAccessDB = new CommonAccessDB();
            _assetDB = new AssetDB();
            AssetDisposalPickerViewModelObj = new AssetDisposalPickerViewModel();
            ReverseDisposalCommand = new RelayCommand(ReverseDisposalClick);
            EditAssetDisposalCommand = new RelayCommand(EditAssetDisposalClick);
            OpenDisposalReasonPickerCommand = new RelayCommand(OpenDisposalReasonPickerClick);
            SaveAssetDisposalEditCommand = new RelayCommand<bool>(SaveAssetDisposalEditClick);
            FiltersBinding();
            // This starts one more load on top of those started by the setters in FiltersBinding.
            // LoadGridData is async void and none of the loads is awaited, so AllAssets ends up
            // holding whichever result is assigned last.
            RefreshGridData();
        }
        #region CommandMethod

        /// <summary>
        /// Reverse disposal of selected item
        /// </summary>
        private async void ReverseDisposalClick()
        {
            try
            {
                if(SelectedAssetItem!=null)
                {
                    // The asset is re-read by code so the reversal starts from the stored record
                    // rather than from the grid row.
                    AssetEntity tempAssetEntity = await _assetDB.AssetSelect(SelectedAssetItem.AssetCode);
                    if (System.Windows.MessageBox.Show(Palladium.Common.Shared.ExceptionMessage.AssetReverse, Palladium.Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        // The journal method is invoked while the record still holds its disposal
                        // date, code, amount and profit or loss. That method catches its own
                        // errors, so a failure there shows a dialog and the reversal below still
                        // goes ahead.
                        OpenVBFormFromAssetDisposal(tempAssetEntity);
                        // Clearing these four fields marks the asset as not disposed. Every other
                        // stored value is saved back as it was read.
                        tempAssetEntity.DisposalDate = null;
                        tempAssetEntity.DisposalCode = null;
                        tempAssetEntity.DisposalAmount = 0;
                        tempAssetEntity.ProfitOrLossOnSale = 0;
                        await _assetDB.AssetSave(tempAssetEntity);
                        // The reload also resets SelectedAssetItem to null once its query
                        // finishes.
                        RefreshGridData();
                    }
                }
            } catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Opens asset disposal edit form
        /// </summary>
        private async void EditAssetDisposalClick()
        {
            if (SelectedAssetItem != null)
            {
                // Clearing first matters because FillFormData adds onto DepreciationRecoupment
                // with +=. Without it, the previous asset's total would be carried into this one.
                ClearFormData();
                await FillFormData();
                // An empty Code after filling means FillFormData hit an error and cleared the
                // form, for example on a null purchase price, so the form is not opened.
                if (EventOpenAssetDisposalEditForm != null && !string.IsNullOrEmpty(Code))
                {
                    // Recomputes profit or loss from the filled Proceeds and NetBookValue,
                    // replacing the value FillFormData assigned. For an undisposed asset with a
                    // net book value of 1500, this shows -1500 until proceeds are entered.
                    CalculateProfitLossOnSale();
                    // FillFormData may already have enabled the button by setting a non-empty
                    // reason for a disposed asset, so it is switched off here. Only a later change
                    // to DisposalReason turns it back on.
                    IsDisposeButtonEnable = false;
                    EventOpenAssetDisposalEditForm();
                }
            }
        }
        /// <summary>
        /// Opens asset disposal reason picker form
        /// </summary>
        private void OpenDisposalReasonPickerClick()
        {
            // The picker event is raised only when an asset is selected and a listener is
            // attached. Otherwise the click does nothing.
            if (SelectedAssetItem != null)
            {
                if (EventOpenAssetDisposalPickerForm != null)
                {
                    EventOpenAssetDisposalPickerForm();
                }
            }
        }
        /// <summary>
        /// Saves the disposal and closes asset disposal edit form.
        /// </summary>
        private async void SaveAssetDisposalEditClick(bool isOk)
        {
            // When isOk is false, nothing is validated or saved, and the close event is raised
            // straight away with false.
            if (isOk)
            {
                try
                {
                    if (string.IsNullOrEmpty(DisposalReason))
                    {
                        throw new Palladium.Common.Helpers.InvalidUserOperationException(Palladium.Common.Shared.ExceptionMessage.EnterDisposalReason);
                    }
                    // Zero proceeds are accepted only after the user confirms. Answering No
                    // returns before the close event, so the edit form stays open.
                    if (Proceeds == 0)
                    {
                        if (System.Windows.Forms.MessageBox.Show("Asset Proceeds contains a value of Zero." + Environment.NewLine + Environment.NewLine + "Would you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                        {
                            return;
                        }
                    }
                    // A disposal may not be dated before LastDate, the later of the purchase date
                    // and the last depreciation date. A null DisposalDate is refused as well.
                    if (DisposalDate == null || DisposalDate < LastDate.Value)
                    {
                        throw new Palladium.Common.Helpers.InvalidUserOperationException(Palladium.Common.Shared.ExceptionMessage.DespDateGTLastDate);
                    }
                    AssetEntity tempAssetEntity = new AssetEntity();
                    // The stored record supplies every field the edit form does not change.
                    tempAssetEntity = await _assetDB.AssetSelect(Code);
                    // The journal-entry method is looked up by reflection on a type resolved by
                    // name. If the type or method is not found, the journal step is skipped and
                    // the disposal is still saved. If the invoked method throws, the catch below
                    // shows the error and the asset is not saved.
                    if (CommonFunction.GetPalladiumWinForm("clWPFOptions") is Type t)
                    {
                        object obj = Activator.CreateInstance(t);
                        MethodInfo Method_Name = t.GetMethod("OpenJournalEntryForm");
                        if (Method_Name != null)
                            Method_Name.Invoke(obj, new object[] { Code, Proceeds, NetBookValue, PurchasePrice, DepreciationRecoupment });
                    }
                    // This local variable shadows the _assetEntity field. Only the code, date,
                    // reason, proceeds, profit or loss and description come from the form. The
                    // rest is copied from tempAssetEntity, so the entity passed to AssetSave
                    // carries the stored values instead of defaults.
                    AssetEntity _assetEntity = new AssetEntity();
                    _assetEntity.AssetCode = Code;
                    _assetEntity.DisposalDate = DisposalDate;
                    if(!string.IsNullOrEmpty(DisposalReason))
                    {
                        _assetEntity.DisposalCode = DisposalReason;
                    }
                    else
                    {
                        _assetEntity.DisposalCode = string.Empty;
                    }
                    _assetEntity.DisposalAmount = Proceeds;
                    _assetEntity.ProfitOrLossOnSale = ProfitLossOnSale;
                    _assetEntity.Inactive = tempAssetEntity.Inactive;
                    _assetEntity.AssetDesc = Description;
                    _assetEntity.AssetTypeCode = tempAssetEntity.AssetTypeCode;
                    _assetEntity.CenterID = tempAssetEntity.CenterID;
                    _assetEntity.ProjNumber = tempAssetEntity.ProjNumber;
                    _assetEntity.Quantity = tempAssetEntity.Quantity;
                    _assetEntity.DepreciateFrom = tempAssetEntity.DepreciateFrom;
                    _assetEntity.SerialNumber = tempAssetEntity.SerialNumber;
                    _assetEntity.TagNumber = tempAssetEntity.TagNumber;
                    _assetEntity.VendNumber = tempAssetEntity.VendNumber;
                    _assetEntity.PurchaseDate = tempAssetEntity.PurchaseDate;
                    _assetEntity.FinanceMethod = tempAssetEntity.FinanceMethod;
                    _assetEntity.IntRate = tempAssetEntity.IntRate;
                    _assetEntity.Period = tempAssetEntity.Period;
                    _assetEntity.AccNumber = tempAssetEntity.AccNumber;
                    _assetEntity.CapexOrder = tempAssetEntity.CapexOrder;
                    _assetEntity.PurchasePrice = tempAssetEntity.PurchasePrice;
                    _assetEntity.ResidualValue = tempAssetEntity.ResidualValue;
                    _assetEntity.InsuredValue = tempAssetEntity.InsuredValue;
                    _assetEntity.SalvageValue = tempAssetEntity.SalvageValue;
                    _assetEntity.ReplacementValue = tempAssetEntity.ReplacementValue;
                    _assetEntity.DepreciableValue = tempAssetEntity.DepreciableValue;
                    _assetEntity.RevaluationValue = tempAssetEntity.RevaluationValue;
                    _assetEntity.LastDeprecationDate = tempAssetEntity.LastDeprecationDate;
                    _assetEntity.RemainingValue = tempAssetEntity.RemainingValue;
                    _assetEntity.Field1 = tempAssetEntity.Field1;
                    _assetEntity.Field2 = tempAssetEntity.Field2;
                    _assetEntity.Field3 = tempAssetEntity.Field3;
                    _assetEntity.Field4 = tempAssetEntity.Field4;
                    _assetEntity.Field5 = tempAssetEntity.Field5;
                    _assetEntity.Field6 = tempAssetEntity.Field6;
                    _assetEntity.Field7 = tempAssetEntity.Field7;
                    _assetEntity.Field8 = tempAssetEntity.Field8;
                    _assetEntity.Field9 = tempAssetEntity.Field9;
                    _assetEntity.Field10 = tempAssetEntity.Field10;
                    _assetEntity.Field11 = tempAssetEntity.Field11;
                    _assetEntity.Field12 = tempAssetEntity.Field12;
                    _assetEntity.Notes = tempAssetEntity.Notes;
                    _assetEntity.IsSubAsset = tempAssetEntity.IsSubAsset;
                    _assetEntity.JourID = tempAssetEntity.JourID;
                    _assetEntity.IsRevaluationValueActive = tempAssetEntity.IsRevaluationValueActive;
                    _assetEntity.OpeningAccumulatedDepreciation1 = tempAssetEntity.OpeningAccumulatedDepreciation1;
                    _assetEntity.OpeningAccumulatedDepreciation2 = tempAssetEntity.OpeningAccumulatedDepreciation2;
                    _assetEntity.OpeningAccumulatedDepreciation3 = tempAssetEntity.OpeningAccumulatedDepreciation3;
                    _assetEntity.OpeningAccumulatedDepreciation4 = tempAssetEntity.OpeningAccumulatedDepreciation4;
                    _assetEntity.OpeningAccumulatedDepreciation5 = tempAssetEntity.OpeningAccumulatedDepreciation5;
                    _assetEntity.BarCode = tempAssetEntity.BarCode;
                    _assetEntity.DepreciationCode1 = tempAssetEntity.DepreciationCode1;
                    _assetEntity.DepreciationCode2 = tempAssetEntity.DepreciationCode2;
                    _assetEntity.DepreciationCode3 = tempAssetEntity.DepreciationCode3;
                    _assetEntity.DepreciationCode4 = tempAssetEntity.DepreciationCode4;
                    _assetEntity.DepreciationCode5 = tempAssetEntity.DepreciationCode5;                    
                    await _assetDB.AssetSave(_assetEntity);
                }
                catch (Exception ex)
                {
                    // Returning here skips the close event, so after any validation or save error
                    // the edit form stays open with its values.
                    ErrorDialog.ShowDialog(ex);
                    return;
                }
            }
            if (EventDisposeAssetDisposalEditForm != null)
            {
                EventDisposeAssetDisposalEditForm(isOk);
            }
        }
        #endregion
        #region Methods
        /// <summary>
        /// Binds filters.
        /// </summary>
        public void FiltersBinding()
        {
            // The filter list holds description strings, and LoadGridData matches only the literal
            // texts All, Disposed and Not Disposed. A selected description that is not one of
            // those texts leaves AllAssets unchanged.
            AssetDisposalFilterEnums = new ObservableCollection<string>(new List<string> { CommonFunctions.GetDescription(AssetDisposalFilter.All), CommonFunctions.GetDescription(AssetDisposalFilter.Disposed), CommonFunctions.GetDescription(AssetDisposalFilter.NotDisposed) });
            AssetDisposalStatusEnums = new ObservableCollection<AssetDisposalStatus>(new List<AssetDisposalStatus> { AssetDisposalStatus.Active, AssetDisposalStatus.Inactive });
            // The enum is set before the description. The reload started by the description setter
            // then finds a filter already present and does not apply the fallback in
            // RefreshGridData.
            SelectedAssetDisposalFilterEnum = AssetDisposalFilter.NotDisposed;
            SelectedAssetDisposalFilter = CommonFunctions.GetDescription(AssetDisposalFilter.NotDisposed);
            // The defaults show undisposed assets whose Inactive flag is false. Setting this
            // starts another load.
            SelectedAssetDisposalStatusEnum = AssetDisposalStatus.Inactive;
        }
        /// <summary>
        /// Loads grid data
        /// </summary>
        public async void LoadGridData(AssetDisposalStatus? assetDisposalStatusValue, string assetDisposalFilterValue)
        {
            try
            {
                IEnumerable<AssetEntity> AssetListPerCode;
                // In each case the status value decides the Inactive test.
                // AssetDisposalStatus.Active applies no Inactive test, while
                // AssetDisposalStatus.Inactive keeps only assets whose Inactive flag is false. Any
                // other filter text matches no case and leaves AllAssets as it was.
                switch (assetDisposalFilterValue)
                {
                    case "All":
                        if (assetDisposalStatusValue == AssetDisposalStatus.Active)
                        {
                            AssetListPerCode = await _assetDB.GetAssetsList();
                            AllAssets = new ObservableCollection<AssetEntity>(AssetListPerCode);
                        }
                        else if (assetDisposalStatusValue == AssetDisposalStatus.Inactive)
                        {
                            _assetEntity = new AssetEntity();
                            _assetEntity.Inactive = false;
                            AssetListPerCode = await _assetDB.GetAssetsList();
                            AllAssets = new ObservableCollection<AssetEntity>(AssetListPerCode.Where(x => x.Inactive == false).ToList());
                        }
                        break;
                    case "Disposed":
                        // Disposed and Not Disposed both load the full list first, then narrow it
                        // by disposal date and by the status test.
                        AssetListPerCode = await _assetDB.GetAssetsList();
                        AllAssets = new ObservableCollection<AssetEntity>(AssetListPerCode);
                        if (assetDisposalStatusValue == AssetDisposalStatus.Active)
                        {
                            // Disposed means a disposal date is stored. A reversal clears that
                            // date, which moves the asset back under Not Disposed.
                            AllAssets = new ObservableCollection<AssetEntity>(AllAssets.Where(w => w.DisposalDate != null).ToList());
                        }
                        else if (assetDisposalStatusValue == AssetDisposalStatus.Inactive)
                        {
                            AllAssets = new ObservableCollection<AssetEntity>(AllAssets.Where(w => w.DisposalDate != null && w.Inactive == false).ToList());
                        }
                        break;
                    case "Not Disposed":
                        AssetListPerCode = await _assetDB.GetAssetsList();
                        AllAssets = new ObservableCollection<AssetEntity>(AssetListPerCode);
                        if (assetDisposalStatusValue == AssetDisposalStatus.Active)
                        {
                            AllAssets = new ObservableCollection<AssetEntity>(AllAssets.Where(w => w.DisposalDate == null).ToList());
                        }
                        else if (assetDisposalStatusValue == AssetDisposalStatus.Inactive)
                        {
                            AllAssets = new ObservableCollection<AssetEntity>(AllAssets.Where(w => w.DisposalDate == null && w.Inactive == false).ToList());
                        }
                        break;
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // The selection is reset after every load attempt, successful or not. Because this
                // runs after the awaited query, it happens when the query finishes, not when
                // RefreshGridData returns.
                SelectedAssetItem = null;
            }
        }
        /// <summary>
        /// Checks and refreshes grid.
        /// </summary>
        public void RefreshGridData()
        {
            // Missing selections fall back to Not Disposed and Inactive, the same defaults as
            // FiltersBinding. Each setter used here calls RefreshGridData again, so a fallback
            // nests a reload inside this one before the load below.
            if (!SelectedAssetDisposalFilterEnum.HasValue)
            {
                SelectedAssetDisposalFilterEnum = AssetDisposalFilter.NotDisposed;
                SelectedAssetDisposalFilter = CommonFunctions.GetDescription(AssetDisposalFilter.NotDisposed);
            }
            if (!SelectedAssetDisposalStatusEnum.HasValue)
            {
                SelectedAssetDisposalStatusEnum = AssetDisposalStatus.Inactive;
            }
            // Loading keys on the description string; the enum is only checked for presence above.
            // The call is not awaited.
            LoadGridData(SelectedAssetDisposalStatusEnum, SelectedAssetDisposalFilter);
        }
        /// <summary>
        /// Determines is reverse disposal button enabled or not based on wheather the asset is disposed or not.
        /// </summary>
        public async void MakeReverseButtonEnableDisable()
        {
            try
            {
                if(SelectedAssetItem!=null)
                {
                    // The stored record decides, not the grid row: the button is enabled exactly
                    // when a disposal date is saved for the asset.
                    AssetEntity tempAssetEntity = await _assetDB.AssetSelect(SelectedAssetItem.AssetCode);
                    IsReverseButtonEnable = tempAssetEntity.DisposalDate == null ? false : true;
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Clears form data
        /// </summary>
        public void ClearFormData()
        {
            // These chained assignments run right to left. ProfitLossOnSale is set first, then
            // Proceeds, whose setter recalculates profit or loss from NetBookValue before
            // NetBookValue itself is zeroed.
            Code = Description = DisposalReason = string.Empty;
            PurchasePrice = RevaluationValue = DepreciationRecoupment = NetBookValue = Proceeds = ProfitLossOnSale = 0m;
            DisposalDate = null;
        }
        /// <summary>
        /// Fills form data
        /// </summary>
        public async Task FillFormData()
        {
            try
            {
                if (SelectedAssetItem != null)
                {
                    // Starts the earliest allowed disposal date at the purchase date. The loop
                    // below moves it forward to any later depreciation date.
                    Code = SelectedAssetItem.AssetCode;
                    Description = SelectedAssetItem.AssetDesc;
                    LastDate = SelectedAssetItem.PurchaseDate;
                    // .Value throws when the purchase price or revaluation value is null. The
                    // catch then shows the error and clears the form, which leaves Code empty.
                    PurchasePrice = SelectedAssetItem.PurchasePrice.Value;
                    RevaluationValue = SelectedAssetItem.RevaluationValue.Value;
                    DepreciationHistoryEntity _depreciationHistoryEntity = new DepreciationHistoryEntity();
                    _depreciationHistoryEntity.strAssetCode = SelectedAssetItem.AssetCode;

                    // History rows are fetched by asset code alone, through a search entity whose
                    // other fields are left at their defaults.
                    IEnumerable<DepreciationHistoryEntity> tempDepreciationHistoryEntity = await _assetDB.GetHistorySearchItemsToInsert(_depreciationHistoryEntity);
                    ObservableCollection<DepreciationHistoryEntity> DepreciationHistoryData = new ObservableCollection<DepreciationHistoryEntity>(tempDepreciationHistoryEntity);
                    if (DepreciationHistoryData != null && DepreciationHistoryData.Count > 0)
                    {
                        foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                        {
                            // This is a lifted comparison. If LastDate is null because there is no
                            // purchase date, the test is false for every row and LastDate stays
                            // null.
                            if (item.dteDepreciationDate > LastDate)
                            {
                                LastDate = item.dteDepreciationDate;
                            }
                        }
                    }
                    // With history present, the recoupment is the sum of one depreciation column
                    // plus the matching opening accumulated depreciation, and the first NBVDisplay
                    // flag that is true picks the column. Example: NBVDisplay1 false, NBVDisplay2
                    // true, decOtherValue2 of 100 and 150 across two rows, and
                    // OpeningAccumulatedDepreciation2 of 250 give 500. If the asset type is not
                    // found or no flag is true, the recoupment stays 0.
                    if (DepreciationHistoryData.Count > 0)
                    {
                        AssetTypeEntity tempAssetTypeEntity = new AssetTypeEntity();
                        tempAssetTypeEntity = await _assetDB.AssetTypeSelect(SelectedAssetItem.AssetTypeCode);
                        if (tempAssetTypeEntity != null)
                        {
                            // Each NBVDisplay flag is read with .Value, so a null flag reached in
                            // this chain throws, and the catch clears the form.
                            if (tempAssetTypeEntity.NBVDisplay1.Value)
                            {
                                foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                                {
                                    DepreciationRecoupment += item.decOtherValue1;
                                }
                                DepreciationRecoupment = DepreciationRecoupment + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation1;
                            }
                            else if (tempAssetTypeEntity.NBVDisplay2.Value)
                            {
                                foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                                {
                                    DepreciationRecoupment += item.decOtherValue2;
                                }
                                DepreciationRecoupment = DepreciationRecoupment + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation2;
                            }
                            else if (tempAssetTypeEntity.NBVDisplay3.Value)
                            {
                                foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                                {
                                    DepreciationRecoupment += item.decOtherValue3;
                                }
                                DepreciationRecoupment = DepreciationRecoupment + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation3;
                            }
                            else if (tempAssetTypeEntity.NBVDisplay4.Value)
                            {
                                foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                                {
                                    DepreciationRecoupment += item.decOtherValue4;
                                }
                                DepreciationRecoupment = DepreciationRecoupment + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation4;
                            }
                            else if (tempAssetTypeEntity.NBVDisplay5.Value)
                            {
                                foreach (DepreciationHistoryEntity item in DepreciationHistoryData)
                                {
                                    DepreciationRecoupment += item.decOtherValue5;
                                }
                                DepreciationRecoupment = DepreciationRecoupment + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation5;
                            }
                        }
                    }
                    else
                    {
                        // With no history rows, no column is chosen and the opening accumulated
                        // depreciation of all five columns is added together.
                        DepreciationRecoupment = DepreciationRecoupment + ((decimal)SelectedAssetItem.OpeningAccumulatedDepreciation1 + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation2 + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation3 + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation4 + (decimal)SelectedAssetItem.OpeningAccumulatedDepreciation5);
                    }
                    // Net book value is based on the revaluation value when it is above zero, and
                    // otherwise on the purchase price. Example: revaluation 0, purchase price 2000
                    // and recoupment 500 give 1500; proceeds of 1800 would then give a profit of
                    // 300.
                    NetBookValue = SelectedAssetItem.RevaluationValue > 0 ? (SelectedAssetItem.RevaluationValue.Value - DepreciationRecoupment) : (SelectedAssetItem.PurchasePrice.Value - DepreciationRecoupment);
                    // An already disposed asset shows its stored disposal values with its inputs
                    // locked. Setting Proceeds recalculates profit or loss, and the next statement
                    // overwrites that with the stored figure.
                    if (SelectedAssetItem.DisposalDate != null)
                    {
                        DisposalDate = SelectedAssetItem.DisposalDate;
                        DisposalReason = SelectedAssetItem.DisposalCode;
                        Proceeds = SelectedAssetItem.DisposalAmount.Value;
                        ProfitLossOnSale = SelectedAssetItem.ProfitOrLossOnSale.Value;
                        IsDisposalDateEnable = IsProceedsEnable = IsDisposalReasonButtonEnable = false;
                    }
                    else
                    {
                        // An undisposed asset defaults to the session date, with empty inputs that
                        // the user can edit.
                        DisposalDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                        DisposalReason = string.Empty;
                        Proceeds = 0m;
                        ProfitLossOnSale = 0m;
                        IsDisposalDateEnable = IsProceedsEnable = IsDisposalReasonButtonEnable = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearFormData();
            }
        }
        /// <summary>
        /// Calculates profit/loss on sale.
        /// </summary>
        public void CalculateProfitLossOnSale()
        {
            // A positive result is a profit and a negative one a loss. It reads the current
            // properties, so it depends on NetBookValue having been filled.
            ProfitLossOnSale = Proceeds - NetBookValue;
        }
        /// <summary>
        /// Invokes the reversal journal method by reflection with the asset record, and skips the
        /// step if the type or method cannot be resolved. Errors are shown here and not rethrown,
        /// so callers carry on after a failure.
        /// </summary>
        public void OpenVBFormFromAssetDisposal(AssetEntity assetEntity)
        {
            try
            {
                if (CommonFunction.GetPalladiumWinForm("clWPFOptions") is Type t)
                {
                    object obj = Activator.CreateInstance(t);
                    MethodInfo Method_Name = t.GetMethod("OpenJournalEntryFormAssetDisposalOnReverse");
                    if (Method_Name != null)
                        Method_Name.Invoke(obj, new object[] { assetEntity });
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
