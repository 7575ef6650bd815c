/*
 * Backs an asset type maintenance screen. It loads asset types into a full cache (AssetTypesData)
 * and a filtered view (AssetTypes), drives an add/edit form, and saves or deletes records through
 * CommonAccessDB. Opening the form runs PreAssetTypeLoad to build the depreciation method lists,
 * then ClearAssetTypeFormData to reset every field, then, when editing, FillAssetTypeFormData to
 * copy the selected record in; SaveAssetType later maps the form back into a new entity. Choosing
 * a method in any of the five slots reruns ApplyValidations, which decides the per-slot GL and NBV
 * flags, and most field setters rerun OkEnableValidation to gate the OK button. Windows are opened
 * and closed only by raising parameterless events that the view subscribes to.
 */
#region Namespaces
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;
using Palladium.Entities;
using System.Linq;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.FixedAssets;
using System.Windows;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using System;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
#endregion Namespaces

namespace Palladium.ViewModels
{
    /// <summary>
    /// Every property setter calls RaisePropertyChanged from the base class so bound controls
    /// refresh, and several setters also rerun validation or filtering as a side effect. Assigning
    /// a property here therefore does more than store a value, so a maintainer should check each
    /// setter before assigning a property in new code.
    /// </summary>
    public class AssetTypeViewModel : BaseViewModel
    {
        #region Constructor
        /// <summary>
        /// Wires each command to its handler, then starts the two initial loads. GetAssetTypes and
        /// DepreciationFields are both async void, so the constructor returns before any data
        /// arrives. The grid and the slot labels fill in later through change notifications, and
        /// failures in either load go to ErrorDialog rather than to whoever created this object.
        /// </summary>
        public AssetTypeViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _assetDB = new AssetDB();
            _assetTypeEntity = new AssetTypeEntity();
            // Starts empty. PreAssetTypeLoad replaces it with '-None-' followed by one entry per
            // loaded depreciation method.
            DepreciationMethodComboBox = new ObservableCollection<string>();
            DeleteAssetTypeCommand = new RelayCommand(DeleteAssetTypeClick);
            NewAssetTypeCommand = new RelayCommand(NewAssetTypeClick);
            EditAssetTypeCommand = new RelayCommand(EditAssetTypeClick);
            CloseAssetTypeAddFormCommand = new RelayCommand(CloseAssetTypeAddFormClick);
            FillAccDepreCommand = new RelayCommand(FillAccDepreClick);
            FillDepreExpCommand = new RelayCommand(FillDepreExpClick);
            FillAssetCostCommand = new RelayCommand(FillAssetCostClick);
            FillRepairMaintCommand = new RelayCommand(FillRepairMaintClick);
            SaveAssetTypeCommand = new RelayCommand(SaveAssetTypeClick);
            FillPLSaleCommand = new RelayCommand(FillPLSaleClick);
            OpenDepreciationMethodFormCommand = new RelayCommand(OpenDepreciationMethodFormClick);
            FilterActiveRecordsCommand = new RelayCommand(FilterActiveRecords);
            // IsInActive starts false, so this first load shows only records whose Inactive flag
            // is false.
            GetAssetTypes(true);
            DepreciationFields();
        }
        #endregion Constructor

        #region Commands

        /// <summary>
        /// Each command forwards to the handler of the matching name assigned in the constructor.
        /// None of them is given a can-execute check, so enabling and disabling in the view relies
        /// on the bound Is...Enable properties instead.
        /// </summary>
        public RelayCommand DeleteAssetTypeCommand { get; set; }
        public RelayCommand NewAssetTypeCommand { get; set; }
        public RelayCommand EditAssetTypeCommand { get; set; }
        public RelayCommand CloseAssetTypeAddFormCommand { get; set; }
        public RelayCommand FillAccDepreCommand { get; set; }
        public RelayCommand FillDepreExpCommand { get; set; }
        public RelayCommand FillAssetCostCommand { get; set; }
        public RelayCommand FillRepairMaintCommand { get; set; }
        public RelayCommand SaveAssetTypeCommand { get; set; }
        public RelayCommand FillPLSaleCommand { get; set; }
        public RelayCommand OpenDepreciationMethodFormCommand { get; set; }
        public RelayCommand FilterActiveRecordsCommand { get; set; }
        #endregion Commands

        #region Delegates

        /// <summary>
        /// The delegates carry no data: the view model only signals that a window should open or
        /// close. What a window needs is left in public members such as AccountPickerViewModelObj
        /// and DepreciationMethodViewModelObj, and these are set before the event is raised.
        /// </summary>
        public delegate void DlgtOpenAssetTypeAddForm();
        public delegate void DlgtCloseAssetTypeAddForm();
        public delegate void DlgtOpenAccountPickerForm();
        public delegate void DlgtOpenDepreciationMethodForm();
        #endregion Delegates

        #region Events

        /// <summary>
        /// AssetTypeFormOpenProcess does nothing unless EventOpenAssetTypeAddForm has a subscriber.
        /// FillAssetTypeFormData raises it directly and relies on that earlier check.
        /// </summary>
        public event DlgtOpenAssetTypeAddForm EventOpenAssetTypeAddForm;
        /// <summary>
        /// SaveAssetType raises EventCloseAssetTypeAddForm in its finally block, so the form closes
        /// after every save attempt, including one that threw.
        /// </summary>
        public event DlgtCloseAssetTypeAddForm EventCloseAssetTypeAddForm;
        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;
        public event DlgtOpenDepreciationMethodForm EventOpenDepreciationMethodForm;
        #endregion Events

        #region Variables
        /// <summary>
        /// Used for listing, saving, deleting and account description lookups. _assetDB, further
        /// down, is used for depreciation methods and depreciation options.
        /// </summary>
        CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Grid view. It is rebuilt from _assetTypesData by the inactive filter and the search
        /// filter and never edited in place.
        /// </summary>
        ObservableCollection<AssetTypeEntity> _assetTypes;
        /// <summary>
        /// Full cache of the last fetch, including inactive records. Every filter starts from this
        /// collection, so the database is not queried again while searching.
        /// </summary>
        ObservableCollection<AssetTypeEntity> _assetTypesData;
        /// <summary>
        /// A method's Description is what the slot combo boxes show and its Code is what gets
        /// stored. Loading maps codes to descriptions and saving maps descriptions back to codes,
        /// each time by matching on one field and taking the first hit.
        /// </summary>
        ObservableCollection<DepreciationMethodEntity> _allDepreciationMethods;
        /// <summary>
        /// The unnumbered list is the master copy. Lists 1 to 5 are separate copies, one for each
        /// slot's combo box.
        /// </summary>
        ObservableCollection<string> _depreciationMethodComboBox, _depreciationMethodComboBox1, _depreciationMethodComboBox2, _depreciationMethodComboBox3, _depreciationMethodComboBox4, _depreciationMethodComboBox5;
        AssetTypeEntity _selectedAssetTypeItem, _assetTypeEntity;
        /// <summary>
        /// Each _selectedMethodN holds a description string from a combo box, not a method code.
        /// The account fields come in pairs: an account number and the description shown next to
        /// it.
        /// </summary>
        string _selectedMethod1, _selectedMethod2, _selectedMethod3, _selectedMethod4, _selectedMethod5, _code, _description, _depAccNo, _depAccDesc, _expAccNo, _expAccDesc, _assetAccNo, _assetAccDesc, _repairAccNo, _repairAccDesc;        
        /// <summary>
        /// GL (Method) flags and NBV flags for the five slots. Within each group of five at most
        /// one flag is true, because each setter clears the other four when it is set to true.
        /// </summary>
        bool _isChkMethodOneChecked, _isChkMethodTwoChecked, _isChkMethodThreeChecked, _isChkMethodFourChecked, _isChkMethodFiveChecked, _isChkNBVOneChecked, _isChkNBVTwoChecked, _isChkNBVThreeChecked, _isChkNBVFourChecked, _isChkNBVFiveChecked, _isChkInActiveChecked, _isCodeEnabled;
        /// <summary>
        /// Enable flags for the per-slot check boxes, recomputed by ApplyValidations, and the OK
        /// button flag, recomputed by OkEnableValidation.
        /// </summary>
        bool _isNBVCheckOneEnable, _isNBVCheckTwoEnable, _isNBVCheckThreeEnable, _isNBVCheckFourEnable, _isNBVCheckFiveEnable, _isGLCheckOneEnable, _isGLCheckTwoEnable, _isGLCheckThreeEnable, _isGLCheckFourEnable, _isGLCheckFiveEnable, _isOkEnable;
        string _pLSaleAccNo, _pLSaleAccDesc, _searchText;
        bool _isInActive;
        /// <summary>
        /// Selects which slot lists PreAssetTypeLoad rebuilds. 0 rebuilds all five, and 1 to 5
        /// rebuild only that slot's list. Any other value rebuilds none of them and refreshes only
        /// the master list.
        /// </summary>
        public int UpdateOnly;
        public AssetDB _assetDB;
        /// <summary>
        /// Records which of the five account pairs the account picker is filling. The Fill...Click
        /// handler sets it before the picker opens.
        /// </summary>
        public AssetEnums.AccNoDesc AccNoDescEnum;
        /// <summary>
        /// Replaced with a new instance on every account pick, so picker state never carries over
        /// from one pick to the next.
        /// </summary>
        public AccountPickerViewModel AccountPickerViewModelObj;
        /// <summary>
        /// Created fresh by OpenDepreciationMethodFormClick before EventOpenDepreciationMethodForm
        /// is raised.
        /// </summary>
        public DepreciationMethodViewModel DepreciationMethodViewModelObj;
        /// <summary>
        /// First row returned by GetAssetsDepreciationFields. Its DepreciationMethod1..5 names
        /// supply the slot labels.
        /// </summary>
        CoOptsNEntity _depreciationOptEntity;
        string _depreciationMethod1, _depreciationMethod2, _depreciationMethod3, _depreciationMethod4, _depreciationMethod5;
        ObservableCollection<CoOptsNEntity> _depreciationEntity;
        #endregion Variables

        #region Properties
        /// <summary>
        /// Current grid row. Edit copies from it and Delete removes the record with its Code.
        /// GetAssetTypes resets it to the first visible row, or to null when the view is empty.
        /// </summary>
        public AssetTypeEntity SelectedAssetTypeItem
        {
            get { return _selectedAssetTypeItem; }
            set
            {
                _selectedAssetTypeItem = value;
                RaisePropertyChanged(() => SelectedAssetTypeItem);
            }
        }
        public ObservableCollection<AssetTypeEntity> AssetTypes
        {
            get { return _assetTypes; }
            set
            {
                _assetTypes = value;
                RaisePropertyChanged(() => AssetTypes);
            }
        }
        public ObservableCollection<AssetTypeEntity> AssetTypesData
        {
            get { return _assetTypesData; }
            set
            {
                _assetTypesData = value;
                RaisePropertyChanged(() => AssetTypesData);
            }
        }
        public ObservableCollection<DepreciationMethodEntity> AllDepreciationMethods
        {
            get { return _allDepreciationMethods; }
            set
            {
                _allDepreciationMethods = value;
                RaisePropertyChanged(() => AllDepreciationMethods);
            }
        }
        /// <summary>
        /// Master list that the five slot lists are copied from. ClearAssetTypeFormData and
        /// FillAssetTypeFormData use its index 0 as the no-method choice.
        /// </summary>
        public ObservableCollection<string> DepreciationMethodComboBox
        {
            get { return _depreciationMethodComboBox; }
            set
            {
                _depreciationMethodComboBox = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox);
            }
        }
        public ObservableCollection<string> DepreciationMethodComboBox1
        {
            get { return _depreciationMethodComboBox1; }
            set
            {
                _depreciationMethodComboBox1 = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox1);
            }
        }
        public ObservableCollection<string> DepreciationMethodComboBox2
        {
            get { return _depreciationMethodComboBox2; }
            set
            {
                _depreciationMethodComboBox2 = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox2);
            }
        }
        public ObservableCollection<string> DepreciationMethodComboBox3
        {
            get { return _depreciationMethodComboBox3; }
            set
            {
                _depreciationMethodComboBox3 = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox3);
            }
        }
        public ObservableCollection<string> DepreciationMethodComboBox4
        {
            get { return _depreciationMethodComboBox4; }
            set
            {
                _depreciationMethodComboBox4 = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox4);
            }
        }
        public ObservableCollection<string> DepreciationMethodComboBox5
        {
            get { return _depreciationMethodComboBox5; }
            set
            {
                _depreciationMethodComboBox5 = value;
                RaisePropertyChanged(() => DepreciationMethodComboBox5);
            }
        }
        /// <summary>
        /// Reads and writes through assetTypeEntity. The getter unwraps the nullable flag with
        /// .Value, so it needs assetTypeEntity.Inactive to hold a value. The save path reads
        /// IsChkInActiveChecked, not this property.
        /// </summary>
        public bool Inactive
        {
            get { return assetTypeEntity.Inactive.Value; }
            set { assetTypeEntity.Inactive = value; }
        }
        public AssetTypeEntity assetTypeEntity
        {
            get { return _assetTypeEntity; }
            set
            {
                _assetTypeEntity = value;
                RaisePropertyChanged(() => assetTypeEntity);
            }
        }
        /// <summary>
        /// Setting any slot's selection reruns ApplyValidations over all five slots. Assigning the
        /// five slots in sequence, as ClearAssetTypeFormData and FillAssetTypeFormData do, runs it
        /// five times while the later slots still hold their previous values; only the final run
        /// decides the flags.
        /// </summary>
        public string SelectedMethod1
        {
            get { return _selectedMethod1; }
            set
            {
                _selectedMethod1 = value;
                RaisePropertyChanged(() => SelectedMethod1);
                ApplyValidations();
            }
        }
        public string SelectedMethod2
        {
            get { return _selectedMethod2; }
            set
            {
                _selectedMethod2 = value;
                RaisePropertyChanged(() => SelectedMethod2);
                ApplyValidations();
            }
        }
        public string SelectedMethod3
        {
            get { return _selectedMethod3; }
            set
            {
                _selectedMethod3 = value;
                RaisePropertyChanged(() => SelectedMethod3);
                ApplyValidations();
            }
        }
        public string SelectedMethod4
        {
            get { return _selectedMethod4; }
            set
            {
                _selectedMethod4 = value;
                RaisePropertyChanged(() => SelectedMethod4);
                ApplyValidations();
            }
        }
        public string SelectedMethod5
        {
            get { return _selectedMethod5; }
            set
            {
                _selectedMethod5 = value;
                RaisePropertyChanged(() => SelectedMethod5);
                ApplyValidations();
            }
        }
        /// <summary>
        /// Each text setter reruns OkEnableValidation, so the OK button follows the twelve required
        /// text fields as they are typed or filled.
        /// </summary>
        public string Code
        {
            get { return _code; }
            set
            {
                _code = value;
                RaisePropertyChanged(() => Code);
                OkEnableValidation();
            }
        }
        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
                OkEnableValidation();
            }
        }
        public string DepAccNo
        {
            get { return _depAccNo; }
            set
            {
                _depAccNo = value;
                RaisePropertyChanged(() => DepAccNo);
                OkEnableValidation();
            }
        }
        public string DepAccDesc
        {
            get { return _depAccDesc; }
            set
            {
                _depAccDesc = value;
                RaisePropertyChanged(() => DepAccDesc);
                OkEnableValidation();
            }
        }
        public string ExpAccNo
        {
            get { return _expAccNo; }
            set
            {
                _expAccNo = value;
                RaisePropertyChanged(() => ExpAccNo);
                OkEnableValidation();
            }
        }
        public string ExpAccDesc
        {
            get { return _expAccDesc; }
            set
            {
                _expAccDesc = value;
                RaisePropertyChanged(() => ExpAccDesc);
                OkEnableValidation();
            }
        }
        public string AssetAccNo
        {
            get { return _assetAccNo; }
            set
            {
                _assetAccNo = value;
                RaisePropertyChanged(() => AssetAccNo);
                OkEnableValidation();
            }
        }
        public string AssetAccDesc
        {
            get { return _assetAccDesc; }
            set
            {
                _assetAccDesc = value;
                RaisePropertyChanged(() => AssetAccDesc);
                OkEnableValidation();
            }
        }
        public string RepairAccNo
        {
            get { return _repairAccNo; }
            set
            {
                _repairAccNo = value;
                RaisePropertyChanged(() => RepairAccNo);
                OkEnableValidation();
            }
        }
        public string RepairAccDesc
        {
            get { return _repairAccDesc; }
            set
            {
                _repairAccDesc = value;
                RaisePropertyChanged(() => RepairAccDesc);
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Setting this to true clears the other four GL flags, so the group behaves like a radio
        /// group. Setting it to false clears nothing, so the nested false assignments stop there.
        /// The chained assignment writes false to Five, then Four, then temp, and temp then clears
        /// Three and Two.
        /// </summary>
        public bool IsChkMethodOneChecked
        {
            get { return _isChkMethodOneChecked; }
            set
            {
                _isChkMethodOneChecked = value;
                RaisePropertyChanged(() => IsChkMethodOneChecked);
                if (value)
                {
                    var temp = IsChkMethodFourChecked = IsChkMethodFiveChecked = false;
                    IsChkMethodThreeChecked = temp;
                    IsChkMethodTwoChecked = temp;
                }
            }
        }
        /// <summary>
        /// Same exclusion as slot one, here clearing Five, Four, Three and One.
        /// </summary>
        public bool IsChkMethodTwoChecked
        {
            get { return _isChkMethodTwoChecked; }
            set
            {
                _isChkMethodTwoChecked = value;
                RaisePropertyChanged(() => IsChkMethodTwoChecked);
                if (value)
                {
                    var temp = IsChkMethodFourChecked = IsChkMethodFiveChecked = false;
                    IsChkMethodThreeChecked = temp;
                    IsChkMethodOneChecked = temp;
                }
            }
        }
        /// <summary>
        /// Same exclusion, clearing Five, Four, Two and One.
        /// </summary>
        public bool IsChkMethodThreeChecked
        {
            get { return _isChkMethodThreeChecked; }
            set
            {
                _isChkMethodThreeChecked = value;
                RaisePropertyChanged(() => IsChkMethodThreeChecked);
                if (value)
                {
                    var temp = IsChkMethodFourChecked = IsChkMethodFiveChecked = false;
                    IsChkMethodTwoChecked = temp;
                    IsChkMethodOneChecked = temp;
                }
            }
        }
        /// <summary>
        /// Same pattern, but the chain clears Five and Three first, then Two and One.
        /// </summary>
        public bool IsChkMethodFourChecked
        {
            get { return _isChkMethodFourChecked; }
            set
            {
                _isChkMethodFourChecked = value;
                RaisePropertyChanged(() => IsChkMethodFourChecked);
                if (value)
                {
                    var temp = IsChkMethodThreeChecked = IsChkMethodFiveChecked = false;
                    IsChkMethodTwoChecked = temp;
                    IsChkMethodOneChecked = temp;
                }
            }
        }
        /// <summary>
        /// Same pattern, clearing Four, Three, Two and One.
        /// </summary>
        public bool IsChkMethodFiveChecked
        {
            get { return _isChkMethodFiveChecked; }
            set
            {
                _isChkMethodFiveChecked = value;
                RaisePropertyChanged(() => IsChkMethodFiveChecked);
                if (value)
                {
                    var temp = IsChkMethodThreeChecked = IsChkMethodFourChecked = false;
                    IsChkMethodTwoChecked = temp;
                    IsChkMethodOneChecked = temp;
                }
            }
        }
        /// <summary>
        /// Same exclusion within the NBV group, followed by OkEnableValidation, because OK needs at
        /// least one NBV flag set. Each nested false assignment also runs OkEnableValidation, so
        /// setting one flag to true runs it five times in all: four nested calls and this one.
        /// </summary>
        public bool IsChkNBVOneChecked
        {
            get { return _isChkNBVOneChecked; }
            set
            {
                _isChkNBVOneChecked = value;
                RaisePropertyChanged(() => IsChkNBVOneChecked);
                if (value)
                {
                    var temp = IsChkNBVFourChecked = IsChkNBVFiveChecked = false;
                    IsChkNBVThreeChecked = temp;
                    IsChkNBVTwoChecked = temp;
                }
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Same exclusion as NBV slot one, clearing Five, Four, Three and One, then rechecking OK.
        /// </summary>
        public bool IsChkNBVTwoChecked
        {
            get { return _isChkNBVTwoChecked; }
            set
            {
                _isChkNBVTwoChecked = value;
                RaisePropertyChanged(() => IsChkNBVTwoChecked);
                if (value)
                {
                    var temp = IsChkNBVFourChecked = IsChkNBVFiveChecked = false;
                    IsChkNBVThreeChecked = temp;
                    IsChkNBVOneChecked = temp;
                }
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Same exclusion, clearing Five, Four, Two and One, then rechecking OK.
        /// </summary>
        public bool IsChkNBVThreeChecked
        {
            get { return _isChkNBVThreeChecked; }
            set
            {
                _isChkNBVThreeChecked = value;
                RaisePropertyChanged(() => IsChkNBVThreeChecked);
                if (value)
                {
                    var temp = IsChkNBVFourChecked = IsChkNBVFiveChecked = false;
                    IsChkNBVTwoChecked = temp;
                    IsChkNBVOneChecked = temp;
                }
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Same exclusion, clearing Five, Three, Two and One, then rechecking OK.
        /// </summary>
        public bool IsChkNBVFourChecked
        {
            get { return _isChkNBVFourChecked; }
            set
            {
                _isChkNBVFourChecked = value;
                RaisePropertyChanged(() => IsChkNBVFourChecked);
                if (value)
                {
                    var temp = IsChkNBVThreeChecked = IsChkNBVFiveChecked = false;
                    IsChkNBVTwoChecked = temp;
                    IsChkNBVOneChecked = temp;
                }
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Same exclusion, clearing Four, Three, Two and One, then rechecking OK.
        /// </summary>
        public bool IsChkNBVFiveChecked
        {
            get { return _isChkNBVFiveChecked; }
            set
            {
                _isChkNBVFiveChecked = value;
                RaisePropertyChanged(() => IsChkNBVFiveChecked);
                if (value)
                {
                    var temp = IsChkNBVThreeChecked = IsChkNBVFourChecked = false;
                    IsChkNBVTwoChecked = temp;
                    IsChkNBVOneChecked = temp;
                }
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Inactive check box of the form record. It is separate from IsInActive, which controls
        /// the grid filter, and SaveAssetType copies it into the saved entity.
        /// </summary>
        public bool IsChkInActiveChecked
        {
            get { return _isChkInActiveChecked; }
            set
            {
                _isChkInActiveChecked = value;
                RaisePropertyChanged(() => IsChkInActiveChecked);
            }
        }
        /// <summary>
        /// False while editing, so the Code of an existing record stays fixed.
        /// ClearAssetTypeFormData sets it to true for new records, and FillAssetTypeFormData turns
        /// it off again.
        /// </summary>
        public bool IsCodeEnabled
        {
            get { return _isCodeEnabled; }
            set
            {
                _isCodeEnabled = value;
                RaisePropertyChanged(() => IsCodeEnabled);
            }
        }
        /// <summary>
        /// ApplyValidations sets the GL and NBV enable flags together for each slot: true for slots
        /// without a real method and false for slots that hold one, whose flags it then decides
        /// itself.
        /// </summary>
        public bool IsGLCheckOneEnable
        {
            get { return _isGLCheckOneEnable; }
            set
            {
                _isGLCheckOneEnable = value;
                RaisePropertyChanged(() => IsGLCheckOneEnable);
            }
        }
        public bool IsGLCheckTwoEnable
        {
            get { return _isGLCheckTwoEnable; }
            set
            {
                _isGLCheckTwoEnable = value;
                RaisePropertyChanged(() => IsGLCheckTwoEnable);
            }
        }
        public bool IsGLCheckThreeEnable
        {
            get { return _isGLCheckThreeEnable; }
            set
            {
                _isGLCheckThreeEnable = value;
                RaisePropertyChanged(() => IsGLCheckThreeEnable);
            }
        }
        public bool IsGLCheckFourEnable
        {
            get { return _isGLCheckFourEnable; }
            set
            {
                _isGLCheckFourEnable = value;
                RaisePropertyChanged(() => IsGLCheckFourEnable);
            }
        }
        public bool IsGLCheckFiveEnable
        {
            get { return _isGLCheckFiveEnable; }
            set
            {
                _isGLCheckFiveEnable = value;
                RaisePropertyChanged(() => IsGLCheckFiveEnable);
            }
        }
        public bool IsNBVCheckOneEnable
        {
            get { return _isNBVCheckOneEnable; }
            set
            {
                _isNBVCheckOneEnable = value;
                RaisePropertyChanged(() => IsNBVCheckOneEnable);
            }
        }
        public bool IsNBVCheckTwoEnable
        {
            get { return _isNBVCheckTwoEnable; }
            set
            {
                _isNBVCheckTwoEnable = value;
                RaisePropertyChanged(() => IsNBVCheckTwoEnable);
            }
        }
        public bool IsNBVCheckThreeEnable
        {
            get { return _isNBVCheckThreeEnable; }
            set
            {
                _isNBVCheckThreeEnable = value;
                RaisePropertyChanged(() => IsNBVCheckThreeEnable);
            }
        }
        public bool IsNBVCheckFourEnable
        {
            get { return _isNBVCheckFourEnable; }
            set
            {
                _isNBVCheckFourEnable = value;
                RaisePropertyChanged(() => IsNBVCheckFourEnable);
            }
        }
        public bool IsNBVCheckFiveEnable
        {
            get { return _isNBVCheckFiveEnable; }
            set
            {
                _isNBVCheckFiveEnable = value;
                RaisePropertyChanged(() => IsNBVCheckFiveEnable);
            }
        }
        /// <summary>
        /// Only OkEnableValidation writes this flag, and it first resets it to false before
        /// deciding.
        /// </summary>
        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }
        /// <summary>
        /// Profit or loss on sale account. SaveAssetType stores it in ProfitLossOnSaleAccNo.
        /// </summary>
        public string PLSaleAccNo
        {
            get { return _pLSaleAccNo; }
            set
            {
                _pLSaleAccNo = value;
                RaisePropertyChanged(() => PLSaleAccNo);
                OkEnableValidation();
            }
        }
        public string PLSaleAccDesc
        {
            get { return _pLSaleAccDesc; }
            set
            {
                _pLSaleAccDesc = value;
                RaisePropertyChanged(() => PLSaleAccDesc);
                OkEnableValidation();
            }
        }
        /// <summary>
        /// Every change refilters the grid through FilteredData, including the clear done by
        /// FilterActiveRecords.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                FilteredData();
            }
        }
        /// <summary>
        /// When false, the grid and searches show only records whose Inactive equals false; under
        /// nullable comparison a record with a null flag is hidden as well. FilterActiveRecords
        /// toggles it.
        /// </summary>
        public bool IsInActive
        {
            get { return _isInActive; }
            set
            {
                _isInActive = value;
                RaisePropertyChanged(() => IsInActive);
            }
        }
        /// <summary>
        /// All rows returned by GetAssetsDepreciationFields. Only the first row is used, through
        /// DepreciationOptEntity.
        /// </summary>
        public ObservableCollection<CoOptsNEntity> DepreciationEntities
        {
            get { return _depreciationEntity; }
            set
            {
                _depreciationEntity = value;
                RaisePropertyChanged(() => DepreciationEntities);
            }
        }
        public CoOptsNEntity DepreciationOptEntity
        {
            get { return _depreciationOptEntity; }
            set
            {
                _depreciationOptEntity = value;
                RaisePropertyChanged(() => DepreciationOptEntity);
            }
        }
        /// <summary>
        /// Slot labels computed by DepreciationFields. Each one ends in a colon.
        /// </summary>
        public string DepreciationMethod1
        {
            get { return _depreciationMethod1; }
            set
            {
                _depreciationMethod1 = value;
                RaisePropertyChanged(() => DepreciationMethod1);
            }
        }
        public string DepreciationMethod2
        {
            get { return _depreciationMethod2; }
            set
            {
                _depreciationMethod2 = value;
                RaisePropertyChanged(() => DepreciationMethod2);
            }
        }
        public string DepreciationMethod3
        {
            get { return _depreciationMethod3; }
            set
            {
                _depreciationMethod3 = value;
                RaisePropertyChanged(() => DepreciationMethod3);
            }
        }
        public string DepreciationMethod4
        {
            get { return _depreciationMethod4; }
            set
            {
                _depreciationMethod4 = value;
                RaisePropertyChanged(() => DepreciationMethod4);
            }
        }
        public string DepreciationMethod5
        {
            get { return _depreciationMethod5; }
            set
            {
                _depreciationMethod5 = value;
                RaisePropertyChanged(() => DepreciationMethod5);
            }
        }
        #endregion Properties 
        #region Methods
        /// <summary>
        /// GetAll Asset Types
        /// </summary>        
        public async void GetAssetTypes(bool firsttime = false)
        {
            // Fetches every asset type with an empty filter entity and stores the full set in
            // AssetTypesData. It then shows only active records unless IsInActive is set. The view
            // is rebuilt without applying SearchText, so after a reload the grid shows the
            // unsearched list even if the search box still holds text.
            try
            {
                AssetTypeEntity tEntity = new AssetTypeEntity();
                var resultArray = await _commonAccessDB.GetAssetTypes(tEntity);
                AssetTypes = new ObservableCollection<AssetTypeEntity>(resultArray);
                // Copied into its own collection, so later rebuilds of AssetTypes never change the
                // cache.
                AssetTypesData = new ObservableCollection<AssetTypeEntity>(AssetTypes);
                if (!IsInActive)
                    AssetTypes = new ObservableCollection<AssetTypeEntity>(AssetTypesData.Where(x => x.Inactive == false).ToList());
                // When the result is empty, no row is selected, so Edit opens nothing and Delete
                // returns at once.
                SelectedAssetTypeItem = AssetTypes.Count > 0 ? AssetTypes.FirstOrDefault() : null;
            }
            catch (Exception ex)
            {
                // A failed fetch is shown to the user and leaves the previous lists in place.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Pre-Load for for Asset Type Add page
        /// </summary>
        public async Task PreAssetTypeLoad()
        {
            // Requests depreciation methods with Isactive set to false on the filter entity. It
            // then rebuilds the master list as '-None-' followed by each method description in the
            // order returned. Index 0 is always '-None-', and ClearAssetTypeFormData and
            // FillAssetTypeFormData rely on that as the no-method choice.
            try
            {
                DepreciationMethodEntity dEntity = new DepreciationMethodEntity();
                dEntity.Isactive = false;
                var data = await _assetDB.GetDepreciationMethods(dEntity);
                AllDepreciationMethods = new ObservableCollection<DepreciationMethodEntity>(data);
                // A new collection rather than Clear(), so bound controls see the replacement
                // through the property setter.
                DepreciationMethodComboBox = new ObservableCollection<string>();
                DepreciationMethodComboBox.Add("-None-");
                if (AllDepreciationMethods.Count > 0 && AllDepreciationMethods != null)
                {
                    foreach (DepreciationMethodEntity item in AllDepreciationMethods)
                    {
                        DepreciationMethodComboBox.Add(item.Description);
                    }
                }
                // Each slot gets its own copy, so changing one slot's list leaves the others
                // alone. Example: with UpdateOnly = 3 only DepreciationMethodComboBox3 is
                // replaced, and slots 1, 2, 4 and 5 keep their existing lists.
                if (UpdateOnly == 0 || UpdateOnly == 1)
                    DepreciationMethodComboBox1 = new ObservableCollection<string>(DepreciationMethodComboBox);
                if (UpdateOnly == 0 || UpdateOnly == 2)
                    DepreciationMethodComboBox2 = new ObservableCollection<string>(DepreciationMethodComboBox);
                if (UpdateOnly == 0 || UpdateOnly == 3)
                    DepreciationMethodComboBox3 = new ObservableCollection<string>(DepreciationMethodComboBox);
                if (UpdateOnly == 0 || UpdateOnly == 4)
                    DepreciationMethodComboBox4 = new ObservableCollection<string>(DepreciationMethodComboBox);
                if (UpdateOnly == 0 || UpdateOnly == 5)
                    DepreciationMethodComboBox5 = new ObservableCollection<string>(DepreciationMethodComboBox);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Clear Asset Type Add / Update Form Data
        /// </summary>
        public void ClearAssetTypeFormData()
        {
            // Resets every slot to index 0, which is '-None-' once PreAssetTypeLoad has run. Each
            // assignment reruns ApplyValidations. After the fifth one no slot holds a real method,
            // so every GL and NBV flag ends up cleared, unless a method's description is itself
            // '-None-'.
            if (DepreciationMethodComboBox != null && DepreciationMethodComboBox.Count > 0)
            {
                SelectedMethod1 = DepreciationMethodComboBox.ElementAt(0);
                SelectedMethod2 = DepreciationMethodComboBox.ElementAt(0);
                SelectedMethod3 = DepreciationMethodComboBox.ElementAt(0);
                SelectedMethod4 = DepreciationMethodComboBox.ElementAt(0);
                SelectedMethod5 = DepreciationMethodComboBox.ElementAt(0);
            }
            // Clears all twelve text fields, so OkEnableValidation leaves OK disabled.
            Code = Description = DepAccNo = DepAccDesc = ExpAccNo = ExpAccDesc = AssetAccNo = AssetAccDesc = RepairAccNo = RepairAccDesc = PLSaleAccNo = PLSaleAccDesc = string.Empty;
            IsChkInActiveChecked = false;
            // New records may have a Code entered.
            IsCodeEnabled = true;
        }
        /// <summary>
        /// Fill Asset Type data for update
        /// </summary>
        public async Task FillAssetTypeFormData()
        {
            // Copies the selected record into the form. Each account's description is looked up by
            // its number through a separate awaited AccountSelect call, five calls in all, and an
            // empty string is used when no account is found. OkEnableValidation needs every
            // description, so an account number that no longer resolves keeps OK disabled until
            // that account is picked again.
            try
            {
                if (SelectedAssetTypeItem != null)
                {
                    Code = SelectedAssetTypeItem.Code;
                    Description = SelectedAssetTypeItem.Description;
                    DepAccNo = SelectedAssetTypeItem.DepAccNo;
                    var data = await _commonAccessDB.AccountSelect(SelectedAssetTypeItem.DepAccNo);
                    DepAccDesc = data != null && data.Count() > 0 ? data.ToList().FirstOrDefault().Description : string.Empty;
                    ExpAccNo = SelectedAssetTypeItem.ExpAccNo;
                    data = await _commonAccessDB.AccountSelect(SelectedAssetTypeItem.ExpAccNo);
                    ExpAccDesc = data != null && data.Count() > 0 ? data.ToList().FirstOrDefault().Description : string.Empty;
                    AssetAccNo = SelectedAssetTypeItem.AssetAccNo;
                    data = await _commonAccessDB.AccountSelect(SelectedAssetTypeItem.AssetAccNo);
                    AssetAccDesc = data != null && data.Count() > 0 ? data.ToList().FirstOrDefault().Description : string.Empty;
                    RepairAccNo = SelectedAssetTypeItem.RepairAccNo;
                    data = await _commonAccessDB.AccountSelect(SelectedAssetTypeItem.RepairAccNo);
                    RepairAccDesc = data != null && data.Count() > 0 ? data.ToList().FirstOrDefault().Description : string.Empty;
                    PLSaleAccNo = SelectedAssetTypeItem.ProfitLossOnSaleAccNo;
                    data = await _commonAccessDB.AccountSelect(SelectedAssetTypeItem.ProfitLossOnSaleAccNo);
                    PLSaleAccDesc = data != null && data.Count() > 0 ? data.ToList().FirstOrDefault().Description : string.Empty;
                    // Maps each stored depreciation code back to the description the combo boxes
                    // show. A code with no matching method, or a null code, falls back to index 0,
                    // the '-None-' entry.
                    if (AllDepreciationMethods != null && AllDepreciationMethods.Count > 0)
                    {
                        SelectedMethod1 = AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode1).FirstOrDefault() != null ? AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode1).FirstOrDefault().Description : DepreciationMethodComboBox.ElementAt(0);
                        SelectedMethod2 = AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode2).FirstOrDefault() != null ? AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode2).FirstOrDefault().Description : DepreciationMethodComboBox.ElementAt(0);
                        SelectedMethod3 = AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode3).FirstOrDefault() != null ? AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode3).FirstOrDefault().Description : DepreciationMethodComboBox.ElementAt(0);
                        SelectedMethod4 = AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode4).FirstOrDefault() != null ? AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode4).FirstOrDefault().Description : DepreciationMethodComboBox.ElementAt(0);
                        SelectedMethod5 = AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode5).FirstOrDefault() != null ? AllDepreciationMethods.Where(x => x.Code == SelectedAssetTypeItem.DepreciationCode5).FirstOrDefault().Description : DepreciationMethodComboBox.ElementAt(0);
                    }
                    // The flags are copied after the methods because each SelectedMethod setter
                    // runs ApplyValidations, which overwrites the flags; assigning them last
                    // restores the stored values. If more than one stored flag in a group were
                    // true, the exclusive setters would keep only the last one assigned, so slot
                    // five would win over slot one.
                    IsChkMethodOneChecked = SelectedAssetTypeItem.UpdateGLCode1.Value;
                    IsChkMethodTwoChecked = SelectedAssetTypeItem.UpdateGLCode2.Value;
                    IsChkMethodThreeChecked = SelectedAssetTypeItem.UpdateGLCode3.Value;
                    IsChkMethodFourChecked = SelectedAssetTypeItem.UpdateGLCode4.Value;
                    IsChkMethodFiveChecked = SelectedAssetTypeItem.UpdateGLCode5.Value;
                    IsChkNBVOneChecked = SelectedAssetTypeItem.NBVDisplay1.Value;
                    IsChkNBVTwoChecked = SelectedAssetTypeItem.NBVDisplay2.Value;
                    IsChkNBVThreeChecked = SelectedAssetTypeItem.NBVDisplay3.Value;
                    IsChkNBVFourChecked = SelectedAssetTypeItem.NBVDisplay4.Value;
                    IsChkNBVFiveChecked = SelectedAssetTypeItem.NBVDisplay5.Value;
                    IsChkInActiveChecked = SelectedAssetTypeItem.Inactive.Value;
                    // Locks Code for an existing record. The form opens below only after every
                    // field is filled, so it first appears with the record's data.
                    IsCodeEnabled = false;
                    EventOpenAssetTypeAddForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Builds a fresh AssetTypeEntity from the form and passes it to
        /// CommonAccessDB.SaveAssetType; this one call serves both add and edit here. Each account
        /// number first goes through mSysFunctions.GetAccountNumber. The method is async void, so
        /// callers cannot await or catch it, and errors are shown here. The finally block closes
        /// the form and reloads the grid whether the save succeeded or failed.
        /// </summary>
        public async void SaveAssetType()
        {
            try
            {
                AssetTypeEntity tEntity = new AssetTypeEntity();
                tEntity.Code = this.Code;
                tEntity.Description = this.Description;
                tEntity.DepAccNo = mSysFunctions.GetAccountNumber(this.DepAccNo);
                tEntity.ExpAccNo = mSysFunctions.GetAccountNumber(this.ExpAccNo);
                tEntity.AssetAccNo = mSysFunctions.GetAccountNumber(this.AssetAccNo);
                tEntity.RepairAccNo = mSysFunctions.GetAccountNumber(this.RepairAccNo);
                tEntity.ProfitLossOnSaleAccNo = mSysFunctions.GetAccountNumber(this.PLSaleAccNo);
                // Maps each slot's description back to a method code. '-None-', or any text that
                // matches no method, gives null. When two methods share a description, the first
                // in AllDepreciationMethods wins.
                tEntity.DepreciationCode1 = AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() == true ? AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).FirstOrDefault().Code : null;
                tEntity.DepreciationCode2 = AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() == true ? AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).FirstOrDefault().Code : null;
                tEntity.DepreciationCode3 = AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() == true ? AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).FirstOrDefault().Code : null;
                tEntity.DepreciationCode4 = AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() == true ? AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).FirstOrDefault().Code : null;
                tEntity.DepreciationCode5 = AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() == true ? AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).FirstOrDefault().Code : null;
                // The GL and NBV flags are copied as they stand. The exclusive setters have
                // already ensured that at most one flag in each group is true.
                tEntity.UpdateGLCode1 = this.IsChkMethodOneChecked;
                tEntity.UpdateGLCode2 = this.IsChkMethodTwoChecked;
                tEntity.UpdateGLCode3 = this.IsChkMethodThreeChecked;
                tEntity.UpdateGLCode4 = this.IsChkMethodFourChecked;
                tEntity.UpdateGLCode5 = this.IsChkMethodFiveChecked;
                tEntity.NBVDisplay1 = this.IsChkNBVOneChecked;
                tEntity.NBVDisplay2 = this.IsChkNBVTwoChecked;
                tEntity.NBVDisplay3 = this.IsChkNBVThreeChecked;
                tEntity.NBVDisplay4 = this.IsChkNBVFourChecked;
                tEntity.NBVDisplay5 = this.IsChkNBVFiveChecked;
                // The saved Inactive flag comes from the form's check box, not from the Inactive
                // property.
                tEntity.Inactive = this.IsChkInActiveChecked;
                await _commonAccessDB.SaveAssetType(tEntity);                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                EventCloseAssetTypeAddForm();
                GetAssetTypes();
            }
        }
        /// <summary>
        /// Apply Validations for GL Check boxes
        /// </summary>
        public void ApplyValidations()
        {
            // Starts with every check box enabled. Then, for each slot whose selection matches a
            // method description, it disables that slot's GL and NBV boxes and sets their values
            // itself: a slot's flag becomes true unless another slot holding a real method already
            // has that flag set. Slots run in order one to five, and the exclusive setters clear
            // the others as soon as one turns true. The result keeps an existing flag where one is
            // set, or else gives it to the lowest-numbered slot that holds a method.
            IsGLCheckOneEnable = IsGLCheckTwoEnable = IsGLCheckThreeEnable = IsGLCheckFourEnable = IsGLCheckFiveEnable = IsNBVCheckOneEnable = IsNBVCheckTwoEnable = IsNBVCheckThreeEnable = IsNBVCheckFourEnable = IsNBVCheckFiveEnable = true;
            // The per-slot rules run only when at least one slot holds a real method; otherwise
            // the else branch clears every flag. This expects AllDepreciationMethods to have been
            // loaded by PreAssetTypeLoad.
            if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() || AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() || AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any())
            {
                // Method1 validations
                if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any())
                {
                    // Example: slots two and four hold methods and only slot four's GL flag is
                    // set. Slot two sees slot four's flag and stays false, and slot four sees no
                    // other flag and stays true. If no flag were set, slot two would take it, and
                    // slot four would then see slot two's flag and stay false.
                    IsNBVCheckOneEnable = IsGLCheckOneEnable = false;
                    IsChkMethodOneChecked = IsChkMethodFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() || IsChkMethodTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkMethodThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkMethodFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                    IsChkNBVOneChecked = IsChkNBVFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() || IsChkNBVTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkNBVThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkNBVFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                }
                else
                    IsChkNBVOneChecked = IsChkMethodOneChecked = false;
                // Method2 validations
                if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any())
                {
                    // Slot two uses the same rule, weighing slots one, three, four and five. A
                    // slot without a real method always has both of its flags cleared in the else
                    // branch.
                    IsNBVCheckTwoEnable = IsGLCheckTwoEnable = false;
                    IsChkMethodTwoChecked = IsChkMethodOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkMethodFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() ||
                                IsChkMethodThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkMethodFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                    IsChkNBVTwoChecked = IsChkNBVOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkNBVFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() ||
                                IsChkNBVThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkNBVFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                }
                else
                    IsChkNBVTwoChecked = IsChkMethodTwoChecked = false;
                // Method3 validations
                if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any())
                {
                    // Slot three uses the same rule against slots one, two, four and five.
                    IsNBVCheckThreeEnable = IsGLCheckThreeEnable = false;
                    IsChkMethodThreeChecked = IsChkMethodOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkMethodTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkMethodFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() || IsChkMethodFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                    IsChkNBVThreeChecked = IsChkNBVOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkNBVTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkNBVFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() || IsChkNBVFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                }
                else
                    IsChkNBVThreeChecked = IsChkMethodThreeChecked = false;
                // Method4 validations
                if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any())
                {
                    // Slot four uses the same rule against slots one, two, three and five.
                    IsNBVCheckFourEnable = IsGLCheckFourEnable = false;
                    IsChkMethodFourChecked = IsChkMethodOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkMethodTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkMethodThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkMethodFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                    IsChkNBVFourChecked = IsChkNBVOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkNBVTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkNBVThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkNBVFiveChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any() ? false : true;
                }
                else
                    IsChkNBVFourChecked = IsChkMethodFourChecked = false;
                // Method5 validations
                if (AllDepreciationMethods.Where(x => x.Description == SelectedMethod5).Any())
                {
                    // Slot five uses the same rule against slots one to four. Being last, it takes
                    // a flag only when no earlier slot holding a method has it.
                    IsNBVCheckFiveEnable = IsGLCheckFiveEnable = false;
                    IsChkMethodFiveChecked = IsChkMethodOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkMethodTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkMethodThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkMethodFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() ? false : true;
                    IsChkNBVFiveChecked = IsChkNBVOneChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod1).Any() || IsChkNBVTwoChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod2).Any() ||
                                IsChkNBVThreeChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod3).Any() || IsChkNBVFourChecked && AllDepreciationMethods.Where(x => x.Description == SelectedMethod4).Any() ? false : true;
                }
                else
                    IsChkNBVFiveChecked = IsChkMethodFiveChecked = false;
            }
            else
            {
                // No slot holds a method, so no GL or NBV flag is kept. OK stays disabled, because
                // it needs an NBV flag.
                IsChkNBVOneChecked = IsChkMethodOneChecked = false;
                IsChkNBVTwoChecked = IsChkMethodTwoChecked = false;
                IsChkNBVThreeChecked = IsChkMethodThreeChecked = false;
                IsChkNBVFourChecked = IsChkMethodFourChecked = false;
                IsChkNBVFiveChecked = IsChkMethodFiveChecked = false;
            }
            // Rechecked last, because the flags above may have changed after the nested setters
            // already ran it.
            OkEnableValidation();
        }
        /// <summary>
        /// Enabled Ok button in Asset Type Adding form
        /// </summary>
        public void OkEnableValidation()
        {
            // Enables OK only when all twelve text fields are non-empty and at least one NBV flag
            // is set. A GL flag is not required here; SaveAssetTypeClick asks the user to confirm
            // instead when none is set.
            IsOkEnable = false;
            if (!string.IsNullOrEmpty(Code) && !string.IsNullOrEmpty(Description) && !string.IsNullOrEmpty(DepAccNo) && !string.IsNullOrEmpty(DepAccDesc) && !string.IsNullOrEmpty(ExpAccNo) && !string.IsNullOrEmpty(ExpAccDesc) &&
                !string.IsNullOrEmpty(AssetAccNo) && !string.IsNullOrEmpty(AssetAccDesc) && !string.IsNullOrEmpty(RepairAccNo) && !string.IsNullOrEmpty(RepairAccDesc) && !string.IsNullOrEmpty(PLSaleAccNo) && !string.IsNullOrEmpty(PLSaleAccDesc))
            {
                if (IsChkNBVOneChecked || IsChkNBVTwoChecked || IsChkNBVThreeChecked || IsChkNBVFourChecked || IsChkNBVFiveChecked)
                    IsOkEnable = true;
            }
        }
        public void FilteredData()
        {
            // Search text made only of spaces counts as empty. Matching is a case-insensitive
            // substring test on Code or Description, within the active-only subset unless
            // IsInActive is set. Example: the text 'LAP' matches a record with Code 'lap-01' and
            // one with Description 'Laptops'.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                // With non-blank text and an empty or null cache, the grid is left unchanged.
                if (AssetTypesData != null && AssetTypesData.Count > 0)
                {
                    var data = IsInActive == false ? AssetTypesData.Where(x => x.Inactive == false) : AssetTypesData;
                    AssetTypes = new ObservableCollection<AssetTypeEntity>(data.Where(t => t.Code.ToLower().Contains(SearchText.ToLower()) || t.Description.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else if (AssetTypesData != null)
            {
                // Blank text restores the unsearched view under the current inactive filter.
                var data = IsInActive == false ? AssetTypesData.Where(x => x.Inactive == false) : AssetTypesData;
                AssetTypes = new ObservableCollection<AssetTypeEntity>(data);
            }
        }
        public void FilterActiveRecords()
        {
            // Toggles between showing all records and active ones only, and drops any search.
            // Clearing SearchText already rebuilds the view through FilteredData, and the lines
            // below rebuild it again with the same result.
            IsInActive = !IsInActive;
            SearchText = string.Empty;
            if (AssetTypesData == null) return;
            if (IsInActive)
                AssetTypes = new ObservableCollection<AssetTypeEntity>(AssetTypesData);
            else
                AssetTypes = new ObservableCollection<AssetTypeEntity>(AssetTypesData.Where(x => x.Inactive == false));
        }
        private async void DepreciationFields()
        {
            try
            {
                // Reads the depreciation option rows and uses the first row's five method names as
                // slot labels, adding a colon to each. An empty name, or no row at all, gives that
                // slot's built-in label. Example: a stored name 'Corporate' becomes 'Corporate:',
                // and an empty slot two name becomes 'Tax Depreciation:'.
                var result = await _assetDB.GetAssetsDepreciationFields();
                DepreciationEntities = new ObservableCollection<CoOptsNEntity>(result);
                DepreciationOptEntity = DepreciationEntities.FirstOrDefault();
                if (DepreciationOptEntity != null && DepreciationEntities.Count > 0)
                {
                    DepreciationMethod1 = string.IsNullOrEmpty(DepreciationOptEntity.DepreciationMethod1) ? "Book Depreciation:" : DepreciationOptEntity.DepreciationMethod1 + ":";
                    DepreciationMethod2 = string.IsNullOrEmpty(DepreciationOptEntity.DepreciationMethod2) ? "Tax Depreciation:" : DepreciationOptEntity.DepreciationMethod2 + ":";
                    DepreciationMethod3 = string.IsNullOrEmpty(DepreciationOptEntity.DepreciationMethod3) ? "Depreciation Method 3:" : DepreciationOptEntity.DepreciationMethod3 + ":";
                    DepreciationMethod4 = string.IsNullOrEmpty(DepreciationOptEntity.DepreciationMethod4) ? "Depreciation Method 4:" : DepreciationOptEntity.DepreciationMethod4 + ":";
                    DepreciationMethod5 = string.IsNullOrEmpty(DepreciationOptEntity.DepreciationMethod5) ? "Depreciation Method 5:" : DepreciationOptEntity.DepreciationMethod5 + ":";
                }
                else
                {
                    // No option row was returned, so all five slots use their built-in labels.
                    DepreciationMethod1 = "Book Depreciation:";
                    DepreciationMethod2 = "Tax Depreciation:";
                    DepreciationMethod3 = "Depreciation Method 3:";
                    DepreciationMethod4 = "Depreciation Method 4:";
                    DepreciationMethod5 = "Depreciation Method 5:";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Methods
        #region Commandbuttons event
        private async void DeleteAssetTypeClick()
        {
            try
            {
                // Deletes by Code after a Yes/No confirmation. The early returns still pass
                // through finally, so the grid is reloaded and its selection reset even when
                // nothing is selected or the user answers No.
                if (SelectedAssetTypeItem == null) return;
                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No) return;
                await _commonAccessDB.DeleteAssetType(SelectedAssetTypeItem.Code);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                GetAssetTypes();
            }
        }
        private void NewAssetTypeClick()
        {
            // Add mode: the form opens with cleared fields and an editable Code.
            AssetTypeFormOpenProcess();
        }
        private void EditAssetTypeClick()
        {
            // Edit mode: the form is filled from SelectedAssetTypeItem before it opens.
            AssetTypeFormOpenProcess(true);
        }
        public async void AssetTypeFormOpenProcess(bool IsEdit = false)
        {
            // Nothing happens unless the view has subscribed to EventOpenAssetTypeAddForm. Order
            // matters: the method lists must be loaded before ClearAssetTypeFormData resets the
            // slots to index 0 and before FillAssetTypeFormData maps stored codes to descriptions.
            // In edit mode the form opens from inside FillAssetTypeFormData, and does not open at
            // all when no row is selected.
            if (EventOpenAssetTypeAddForm != null)
            {
                await PreAssetTypeLoad();
                ClearAssetTypeFormData();
                if (IsEdit)
                    await FillAssetTypeFormData();
                else
                    EventOpenAssetTypeAddForm();
            }
        }
        private void CloseAssetTypeAddFormClick()
        {
            // Closes without saving, and the form fields keep their values until the next open
            // clears them.
            if (EventCloseAssetTypeAddForm != null)
                EventCloseAssetTypeAddForm();
        }
        private void SaveAssetTypeClick()
        {
            try
            {
                // With no GL flag set, the user must confirm the DeclinedGLEntries message before
                // saving. Answering No leaves the form open and unchanged.
                if (IsChkMethodOneChecked == false && IsChkMethodTwoChecked == false && IsChkMethodThreeChecked == false && IsChkMethodFourChecked == false && IsChkMethodFiveChecked == false)
                {
                    MessageBoxResult rs = System.Windows.MessageBox.Show(ExceptionMessage.DeclinedGLEntries, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (rs == MessageBoxResult.No) return;
                    else SaveAssetType();
                }
                else
                    SaveAssetType();
            }
            catch (Exception ex)
            {
                // SaveAssetType is async void and has its own catch, so this catch covers only the
                // confirmation dialog and the part of SaveAssetType that runs before its first
                // await.
                ErrorDialog.ShowDialog(ex);
            }            
        }
        private void OpenDepreciationMethodFormClick()
        {
            // A new view model for each opening, created before the event so it exists by the time
            // the event is raised.
            DepreciationMethodViewModelObj = new DepreciationMethodViewModel();
            if (EventOpenDepreciationMethodForm != null)
                EventOpenDepreciationMethodForm();
        }
        #endregion Commandbuttons event

        #region AccountPickerForm
        public void FillAccDepreClick()
        {
            // Tags the pick as DepreciationAccount and limits the picker to BalanceSheet accounts.
            AccNoDescEnum = AssetEnums.AccNoDesc.DepreciationAccount;
            AccountPickerViewModelObj = new AccountPickerViewModel(AcctToFind.BalanceSheet, false, false);
            if (EventOpenAccountPickerForm != null)
                EventOpenAccountPickerForm();
        }
        public void FillDepreExpClick()
        {
            // Tags the pick as DepreciationExpenseAccount. The picker uses ExpensesCostOfSales,
            // the same category as the repair account, so only AccNoDescEnum tells the two picks
            // apart.
            AccNoDescEnum = AssetEnums.AccNoDesc.DepreciationExpenseAccount;
            AccountPickerViewModelObj = new AccountPickerViewModel(AcctToFind.ExpensesCostOfSales, false, false);
            if (EventOpenAccountPickerForm != null)
                EventOpenAccountPickerForm();
        }
        public void FillAssetCostClick()
        {
            // Tags the pick as AssetCostAccount and limits the picker to Assets accounts.
            AccNoDescEnum = AssetEnums.AccNoDesc.AssetCostAccount;
            AccountPickerViewModelObj = new AccountPickerViewModel(AcctToFind.Assets, false, false);
            if (EventOpenAccountPickerForm != null)
                EventOpenAccountPickerForm();
        }
        public void FillRepairMaintClick()
        {
            // Tags the pick as RepairAccount and uses the ExpensesCostOfSales category, as the
            // depreciation expense pick does.
            AccNoDescEnum = AssetEnums.AccNoDesc.RepairAccount;
            AccountPickerViewModelObj = new AccountPickerViewModel(AcctToFind.ExpensesCostOfSales, false, false);
            if (EventOpenAccountPickerForm != null)
                EventOpenAccountPickerForm();
        }
        public void FillPLSaleClick()
        {
            // Tags the pick as ProfitLossAccount and limits the picker to ProfitandLoss accounts.
            // SaveAssetType stores the result as ProfitLossOnSaleAccNo.
            AccNoDescEnum = AssetEnums.AccNoDesc.ProfitLossAccount;
            AccountPickerViewModelObj = new AccountPickerViewModel(AcctToFind.ProfitandLoss, false, false);
            if (EventOpenAccountPickerForm != null)
                EventOpenAccountPickerForm();
        }
        #endregion AccountPickerForm
    }
}
