/*
 * Backs a WPF screen that lists BI cubes for the current user and lets them add, edit, step
 * through and delete cubes through a separate add/edit form. LoadSQLViews fills BIList from
 * BusinessIntelligenceDB and rebuilds BIListCopy as an optional "Add Cube" entry, then standard
 * cubes, then custom cubes; BusinessIntelligenceList exposes that list grouped by ViewGroup.
 * Selecting an entry runs CheckTagForSelectedView to decide the context menu, and activating it
 * through OpenAddFormCommand either starts MaintainViews, which loads SQL view names and calls
 * NewView or EditView, or raises EventOpenBusinessIntelligence. CubeName, CubeDescription and
 * SelectedSQLView revalidate on every change and drive IsOKEnabled. The public SaveView turns them
 * into an insert or an update request, chosen by the shared _isEdit flag that NewView and EditView
 * set.
 */
using DevExpress.Data.Extensions;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Home.TabPages;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Data;
using Op = System.Windows.MessageBoxResult;

namespace Palladium.ViewModels.Home
{
    public class BusinessIntelligenceViewmodel : BaseViewModel
    {
        #region Commands

        public RelayCommand OpenAddFormCommand { get; set; }
        /// <summary>
        /// The bool argument is passed unchanged to EventCloseAddEditForm as the OK or cancel
        /// outcome.
        /// </summary>
        public RelayCommand<bool> OKCancelCommand { get; set; }
        public RelayCommand AddAnotherCommand { get; set; }
        public RelayCommand PreviousCommand { get; set; }
        public RelayCommand NextCommand { get; set; }
        public RelayCommand EditContextMenuCommand { get; set; }
        public RelayCommand DeleteContextMenuCommand { get; set; }

        #endregion Commands

        #region Variables

        #region private local variables

        private ObservableCollection<BusinessIntelligenceEntity> _businessIntelligenceList;
        /// <summary>
        /// Holds the cubes exactly as the repository returned them; display order and tags are
        /// built separately in BIListCopy.
        /// </summary>
        private ObservableCollection<BusinessIntelligenceEntity> _bIList;
        private BusinessIntelligenceDB _businessIntelligenceDB = null;
        private int _customIndexStart = 2;

        /// <summary>
        /// Display list: an optional "Add Cube" entry first, then standard cubes, then custom
        /// cubes, each with a Tag and ImageIndex assigned by LoadSQLViews.
        /// </summary>
        private ObservableCollection<BusinessIntelligenceEntity> _bIListCopy;
        private bool _isPreviousEnabled = false;
        private bool _isNextEnabled = false;
        private bool _isAddAnotherEnabled = false;
        private bool _isOKEnabled = false;
        /// <summary>
        /// Set by EditView to the selected cube's name before any field changes, and sent as
        /// OldViewName on save, so a renamed cube still travels with the name it had when editing
        /// began.
        /// </summary>
        public string oldViewName = string.Empty;
        private string _cubeName = string.Empty;
        private string _cubeDescription = string.Empty;

        /// <summary>
        /// Holds the view names shown in the combo box, each with its first two characters removed;
        /// SQLViewsListCopy keeps them as the repository returned them.
        /// </summary>
        private ObservableCollection<string> _sQLViewsList;
        private string _selectedSQLView = string.Empty;

        private BusinessIntelligenceEntity _selectedBI;

        /// <summary>
        /// Read from the current user once, when the view model is constructed; later changes to
        /// the current user are not reflected here.
        /// </summary>
        public string _adminUserName = CommonProperties.PL_oCurrentUser.UserName;
        public bool _isadmin = CommonProperties.PL_oCurrentUser.IsAdmin;
        /// <summary>
        /// When true, the cube type radio buttons are shown, SaveView skips the "apply to all"
        /// question and answers Yes, and the edit and delete menu items ignore the user's BI
        /// permissions.
        /// </summary>
        public bool _isBPToolsMode = false;

        /// <summary>
        /// Filled by SaveView from the repository on each new-cube save; its order decides the
        /// order of UserCubeList.
        /// </summary>
        private List<string> _allUserName;

        private bool _isStandardCubeChecked = false;
        private bool _isCustomCubeChecked = false;
        private bool _isStandardCubeVisible = true;
        private bool _isCustomCubeVisible = true;
        private bool _isNextVisible = false;
        private bool _isPreviousVisible = false;

        private ObservableCollection<string> _sQLViewsListCopy;
        private bool _isDeleteContextMenuEnabled;
        private bool _isEditContextMenuEnabled;
        private bool _isContextMenuOpen = false;
        private bool _isEdit = false;

        #endregion private local variables

        #region Public Properties

        #region UI Bindings

        /// <summary>
        /// Grouped view over BIListCopy for the cube list control; returns null while BIListCopy is
        /// null or empty.
        /// </summary>
        public ICollectionView BusinessIntelligenceList
        {
            get
            {
                if (BIListCopy != null && BIListCopy.Count > 0)
                {
                    // GetDefaultView returns the same view object for the same collection each
                    // time, so the grouping set here is shared by every binding to BIListCopy.
                    var view = (CollectionView)CollectionViewSource.GetDefaultView(BIListCopy);
                    // Clearing first keeps repeated reads of this getter from stacking duplicate
                    // ViewGroup group descriptions on the shared view.
                    view.GroupDescriptions.Clear();
                    view.GroupDescriptions.Add(new PropertyGroupDescription("ViewGroup"));
                    return view;
                }
                else
                {
                    return null;
                }
            }
        }

        public ObservableCollection<BusinessIntelligenceEntity> BIList
        {
            get { return _bIList; }
            set
            {
                _bIList = value;
                RaisePropertyChanged(() => BIList);
            }
        }

        public ObservableCollection<BusinessIntelligenceEntity> BIListCopy
        {
            get { return _bIListCopy; }
            set
            {
                _bIListCopy = value;
                RaisePropertyChanged(() => BIListCopy);
                // Raising BusinessIntelligenceList makes bindings re-read the getter, so a
                // replaced collection gets its own grouped view; Clear and Add calls on the
                // existing collection do not raise it.
                RaisePropertyChanged(() => BusinessIntelligenceList);
            }
        }

        public BusinessIntelligenceEntity SelectedBI
        {
            get { return _selectedBI; }
            set
            {
                _selectedBI = value;
                RaisePropertyChanged(() => SelectedBI);
                // Runs on every assignment, including the ones made by Next and Previous; a null
                // value is ignored by CheckTagForSelectedView.
                CheckTagForSelectedView();
            }
        }

        public bool IsPreviousEnabled
        {
            get
            {
                return _isPreviousEnabled;
            }
            set
            {
                _isPreviousEnabled = value;
                RaisePropertyChanged(() => IsPreviousEnabled);
            }
        }

        public bool IsNextEnabled
        {
            get
            {
                return _isNextEnabled;
            }
            set
            {
                _isNextEnabled = value;
                RaisePropertyChanged(() => IsNextEnabled);
            }
        }

        public bool IsAddAnotherEnabled
        {
            get
            {
                return _isAddAnotherEnabled;
            }
            set
            {
                _isAddAnotherEnabled = value;
                RaisePropertyChanged(() => IsAddAnotherEnabled);
            }
        }

        public bool IsOKEnabled
        {
            get
            {
                return _isOKEnabled;
            }
            set
            {
                // The early return means the three follower flags below change only when OK
                // actually switches between enabled and disabled.
                if (_isOKEnabled == value)
                {
                    return;
                }
                _isOKEnabled = value;
                RaisePropertyChanged(() => IsOKEnabled);
                // Add Another, Previous and Next follow OK, so the form cannot move on or add
                // another while the current entry is incomplete.
                IsAddAnotherEnabled = IsOKEnabled;
                IsPreviousEnabled = IsOKEnabled;
                IsNextEnabled = IsOKEnabled;
            }
        }

        public string CubeName
        {
            get
            {
                return _cubeName;
            }
            set
            {
                _cubeName = value;
                RaisePropertyChanged(() => CubeName);
                // Each of the three form fields revalidates on every change, so IsOKEnabled
                // follows typing without a separate check.
                ValidateBISQLViews();
            }
        }

        public string CubeDescription
        {
            get
            {
                return _cubeDescription;
            }
            set
            {
                _cubeDescription = value;
                RaisePropertyChanged(() => CubeDescription);
                ValidateBISQLViews();
            }
        }

        public ObservableCollection<string> SQLViewsList
        {
            get
            {
                return _sQLViewsList;
            }
            set
            {
                _sQLViewsList = value;
                RaisePropertyChanged(() => SQLViewsList);
            }
        }

        public ObservableCollection<string> SQLViewsListCopy
        {
            get
            {
                return _sQLViewsListCopy;
            }
            set
            {
                _sQLViewsListCopy = value;
                RaisePropertyChanged(() => SQLViewsListCopy);
            }
        }

        /// <summary>
        /// Holds the view name without the "spbi" prefix; SaveView adds the prefix back and
        /// EditView strips its four characters.
        /// </summary>
        public string SelectedSQLView
        {
            get
            {
                return _selectedSQLView;
            }
            set
            {
                _selectedSQLView = value;
                RaisePropertyChanged(() => SelectedSQLView);
                ValidateBISQLViews();
            }
        }

        /// <summary>
        /// IsStandardCubeChecked and IsCustomCubeChecked are independent properties; EditView and
        /// ClearForm set them as an opposite pair, while the constructor and NewView set only the
        /// custom flag.
        /// </summary>
        public bool IsStandardCubeChecked
        {
            get
            {
                return _isStandardCubeChecked;
            }
            set
            {
                _isStandardCubeChecked = value;
                RaisePropertyChanged(() => IsStandardCubeChecked);
            }
        }

        public bool IsCustomCubeChecked
        {
            get
            {
                return _isCustomCubeChecked;
            }
            set
            {
                _isCustomCubeChecked = value;
                RaisePropertyChanged(() => IsCustomCubeChecked);
            }
        }

        public bool IsNextVisible
        {
            get
            {
                return _isNextVisible;
            }
            set
            {
                _isNextVisible = value;
                RaisePropertyChanged(() => IsNextVisible);
            }
        }

        public bool IsPreviousVisible
        {
            get
            {
                return _isPreviousVisible;
            }
            set
            {
                _isPreviousVisible = value;
                RaisePropertyChanged(() => IsPreviousVisible);
            }
        }

        public bool IsDeleteContextMenuEnabled
        {
            get
            {
                return _isDeleteContextMenuEnabled;
            }
            set
            {
                _isDeleteContextMenuEnabled = value;
                RaisePropertyChanged(() => IsDeleteContextMenuEnabled);
            }
        }

        public bool IsEditContextMenuEnabled
        {
            get
            {
                return _isEditContextMenuEnabled;
            }
            set
            {
                _isEditContextMenuEnabled = value;
                RaisePropertyChanged(() => IsEditContextMenuEnabled);
            }
        }

        public bool IsContextMenuOpen
        {
            get
            {
                return _isContextMenuOpen;
            }
            set
            {
                _isContextMenuOpen = value;
                RaisePropertyChanged(() => IsContextMenuOpen);
            }
        }

        public bool IsStandardCubeVisible
        {
            get
            {
                return _isStandardCubeVisible;
            }
            set
            {
                _isStandardCubeVisible = value;
                RaisePropertyChanged(() => IsStandardCubeVisible);
            }
        }

        public bool IsCustomCubeVisible
        {
            get
            {
                return _isCustomCubeVisible;
            }
            set
            {
                _isCustomCubeVisible = value;
                RaisePropertyChanged(() => IsCustomCubeVisible);
            }
        }
        #endregion UI Bindings
        #endregion Public Properties

        #region events

        public event dlgtOpenAddForm EventOpenAddForm;

        /// <summary>
        /// Invoked without a null check in NewView and EditView, so a handler must be attached
        /// first; EditView reloads the list when the handler returns false.
        /// </summary>
        public event dlgtOpenAddEditForm EventOpenAddEditForm;

        /// <summary>
        /// Invoked without a null check by OKCancelClick, and through it by Add Another, Next and
        /// Previous.
        /// </summary>
        public event dlgtCloseAddEditForm EventCloseAddEditForm;

        public event dlgtOpenVBBusinessIntelligence EventOpenVBBusinessIntelligence;

        public event dlqtOpenBusinessIntellingence EventOpenBusinessIntelligence;

        #endregion events

        #endregion Variables

        #region Constructor

        public BusinessIntelligenceViewmodel()
        {
            _businessIntelligenceDB = new BusinessIntelligenceDB();
            // The collections are created before LoadSQLViews runs, because it clears and fills
            // BIListCopy in place and reads nothing else first.
            BIListCopy = new ObservableCollection<BusinessIntelligenceEntity>();
            BIList = new ObservableCollection<BusinessIntelligenceEntity>();
            SQLViewsList = new ObservableCollection<string>();

            #region Commands

            OpenAddFormCommand = new RelayCommand(OpenAddForm);
            OKCancelCommand = new RelayCommand<bool>(OKCancelClick);
            AddAnotherCommand = new RelayCommand(AddAnotherView);
            PreviousCommand = new RelayCommand(PreviousButtonClick);
            NextCommand = new RelayCommand(NextButtonClick);
            EditContextMenuCommand = new RelayCommand(EditContextMenuClick);
            DeleteContextMenuCommand = new RelayCommand(DeleteContextMenuClick);

            #endregion Commands

            _allUserName = new List<string>();

            LoadSQLViews();

            IsNextVisible = false;
            IsPreviousVisible = false;
            // A new form starts as a custom cube, and SaveView copies this flag into CustomView.
            IsCustomCubeChecked = true;
        }

        #endregion Constructor

        #region Methods

        /// <summary>
        /// Rebuilds BIListCopy in place from the repository. Everything up to the first await, the
        /// Clear and the optional "Add Cube" entry, runs at once; callers do not await this async
        /// void method and continue while the cubes are still loading.
        /// </summary>
        private async void LoadSQLViews()
        {
            try
            {
                BIListCopy.Clear();
                BusinessIntelligenceEntity newView = new BusinessIntelligenceEntity();
                newView.ViewName = "Add Cube";
                newView.ViewDesc = "Create a New Cube & Attach a Standard or Your Own Data Set";
                newView.IsMain = true;
                newView.Tag = "New";
                newView.SQLViewName = string.Empty;
                newView.ImageIndex = 1;
                // The synthetic entry is tagged "New" so that OpenAddForm routes it to
                // MaintainViews and CheckTagForSelectedView never opens a menu for it; it is
                // listed only for users with the BICubeAdd right.
                newView.IsAvailable = CommonProperties.PL_oCurrentUser.BICubeAdd;
                if (CommonProperties.PL_oCurrentUser.BICubeAdd)
                {
                    BIListCopy.Add(newView);
                }

                // Only the user named "Administrator" who also has IsAdmin passes an empty string
                // to GetBIList; every other user passes their own user name.
                if (CommonProperties.PL_oCurrentUser.UserName == "Administrator" && CommonProperties.PL_oCurrentUser.IsAdmin)
                {
                    var bidList = await _businessIntelligenceDB.GetBIList(string.Empty);
                    BIList = new ObservableCollection<BusinessIntelligenceEntity>(bidList);
                }
                else
                {
                    var bidList = await _businessIntelligenceDB.GetBIList(CommonProperties.PL_oCurrentUser.UserName);
                    BIList = new ObservableCollection<BusinessIntelligenceEntity>(bidList);
                }
                if (BIList.Where(x => !x.CustomView).Count() > 0)
                {
                    foreach (BusinessIntelligenceEntity businessIntelligenceItem in BIList.Where(x => !x.CustomView))
                    {
                        // Loaded cubes take their SQL view name as Tag, so OpenAddForm sends them
                        // to EventOpenBusinessIntelligence rather than the "new" or "refresh"
                        // branches.
                        businessIntelligenceItem.Tag = businessIntelligenceItem.SQLViewName;
                        businessIntelligenceItem.ImageIndex = 2;
                        BIListCopy.Add(businessIntelligenceItem);
                    }
                }
                // Custom cubes are appended after all standard cubes with ImageIndex 3; EditView's
                // Previous and Next checks depend on this order.
                if (BIList.Where(a => a.CustomView).Count() > 0)
                {
                    foreach (BusinessIntelligenceEntity businessIntelligenceItem in BIList.Where(a => a.CustomView))
                    {
                        businessIntelligenceItem.Tag = businessIntelligenceItem.SQLViewName;
                        businessIntelligenceItem.ImageIndex = 3;
                        BIListCopy.Add(businessIntelligenceItem);
                    }
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Acts on the activated entry by its Tag, compared case-insensitively: "new" starts the
        /// add flow, "refresh" reloads the list, and any other tag raises
        /// EventOpenBusinessIntelligence with the entry, provided a handler is attached.
        /// </summary>
        private void OpenAddForm()
        {
            try
            {
                if (SelectedBI != null)
                {
                    var tag = string.Empty;
                    var ViewName = string.Empty;
                    tag = SelectedBI.Tag;
                    ViewName = SelectedBI.ViewName;
                    if (tag.ToLower() == "New".ToLower())
                    {
                        //call add new bireport
                        MaintainViews(tag.ToLower(), ViewName);
                    }
                    else if (tag.ToLower() == "REFRESH".ToLower())
                    {
                        LoadSQLViews();
                    }
                    else
                    {
                        if (EventOpenBusinessIntelligence != null)
                        {
                            EventOpenBusinessIntelligence(SelectedBI);
                        }
                    }

                    // Because MaintainViews is async void, this reset runs as soon as
                    // MaintainViews reaches its first await, before NewView or EditView have run.
                    ClearForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the SQL view names for the form's combo box, then opens the form for a new cube
        /// when action is "new" in any case, or for editing on any other action, such as "EDIT".
        /// </summary>
        private async void MaintainViews(string action, string viewName)
        {
            try
            {
                var sQLViewsList = await _businessIntelligenceDB.GetViewsList();
                SQLViewsListCopy = new ObservableCollection<string>(sQLViewsList);
                SQLViewsList.Clear();
                if (SQLViewsListCopy != null && SQLViewsListCopy.Count > 0)
                {
                    foreach (var item in SQLViewsListCopy)
                    {
                        // Drops the first two characters of each name, so an item of length 10
                        // gives Substring(2, 8), which holds its characters 3 to 10.
                        SQLViewsList.Add(item.Substring(2, item.Length - 2));
                    }
                }
                if (action.ToLower() == "New".ToLower())
                {
                    NewView();
                }
                else
                {
                    EditView();
                }
                ClearForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// OK is enabled only when the name, the description and the selected SQL view are all
        /// non-empty. For example, CubeName "Sales" with an empty CubeDescription leaves OK
        /// disabled whatever view is selected.
        /// </summary>
        private void ValidateBISQLViews()
        {
            try
            {
                if (!string.IsNullOrEmpty(CubeName))
                {
                    if (!string.IsNullOrEmpty(CubeDescription))
                    {
                        if (SelectedSQLView != null && !string.IsNullOrEmpty(SelectedSQLView))
                        {
                            IsOKEnabled = true;
                        }
                        else
                        {
                            //No SQL View selected from combo box.
                            IsOKEnabled = false;
                        }
                    }
                    else
                    {
                        //No viewDesc
                        IsOKEnabled = false;
                    }
                }
                else
                {
                    //No viewName
                    IsOKEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Closes the add/edit form through EventCloseAddEditForm; a missing handler throws here,
        /// and the exception is shown by ErrorDialog.
        /// </summary>
        private void OKCancelClick(bool isOK)
        {
            try
            {
                EventCloseAddEditForm(isOK);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds a save request from the form fields and sends it through InsertViewCube. For a
        /// new cube it first decides which users get the cube; for an edit it sends the old and new
        /// names and then reloads the list.
        /// </summary>
        public async void SaveView()
        {
            try
            {
            if (_isEdit == false)
            {
                Op bisAvailableToAllUsers;
                var allUsers = await _businessIntelligenceDB.GetAllUsername();
                _allUserName = new List<string>(allUsers);
                // Three outcomes: no user names gives Cancel, so UserCubeList is left unset; BP
                // tools mode gives Yes without asking; otherwise the user answers Yes or No in the
                // dialog.
                if (_allUserName.Count > 0)
                {
                    if (_isBPToolsMode)
                    {
                        bisAvailableToAllUsers = Op.Yes;
                    }
                    else
                    {
                        bisAvailableToAllUsers = MessageBox.Show(SystemVariables.CubeAvailableToAllUsers, "Apply To All",
                       MessageBoxButton.YesNo, MessageBoxImage.Question);
                    }
                }
                else
                {
                    bisAvailableToAllUsers = Op.Cancel;
                }

                // New cubes get a title-cased name and description under the current culture, for
                // example "monthly sales" becomes "Monthly Sales"; words in all capitals are left
                // as they are.
                var myTI = Thread.CurrentThread.CurrentCulture.TextInfo;
                var businessIntelligenceEntity = new BusinessIntelligenceEntity();
                businessIntelligenceEntity.ViewName = myTI.ToTitleCase(CubeName);
                if (SelectedSQLView != null && !string.IsNullOrEmpty(SelectedSQLView))
                {
                    // Stores the SQL view name with the "spbi" prefix, so a selected view "Orders"
                    // is saved as "spbiOrders".
                    businessIntelligenceEntity.SQLViewName = string.Format("spbi{0}", SelectedSQLView);
                }
                businessIntelligenceEntity.ViewDesc = myTI.ToTitleCase(CubeDescription);
                businessIntelligenceEntity.CustomView = (bool)IsCustomCubeChecked;
                if (bisAvailableToAllUsers != Op.Cancel)
                {
                    businessIntelligenceEntity.UserCubeList = new List<UserCube>();
                    for (int i = 0; i < _allUserName.Count; i++)
                    {
                        var userCube = new UserCube();
                        userCube.UserName = _allUserName[i].ToString();
                        // UserCube keeps CubeName as typed, without the title-casing applied to
                        // the cube's ViewName.
                        userCube.CubeName = CubeName;
                        if (bisAvailableToAllUsers == Op.Yes)
                        {
                            userCube.IsActive = true;
                        }
                        else
                        {
                            // After a No answer, only the entry for the current user is active;
                            // every other user is still listed, with IsActive false.
                            userCube.IsActive = (_allUserName[i].ToString() == CommonProperties.PL_oCurrentUser.UserName) ? true : false;
                        }
                        businessIntelligenceEntity.UserCubeList.Add(userCube);
                    }
                }

                businessIntelligenceEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                // The CubeType and SaveType pair tells the shared InsertViewCube call which
                // operation is meant: 0/1 here for a new cube, 1/2 for an edit, 2/3 for a delete.
                businessIntelligenceEntity.CubeType = 0;
                businessIntelligenceEntity.SaveType = 1;
                await _businessIntelligenceDB.InsertViewCube(businessIntelligenceEntity);
            }
            else
            {
                // Edits send the name and description as typed, without title-casing, together
                // with oldViewName to identify the cube being changed.
                var bIEdit = new BusinessIntelligenceEntity();
                bIEdit.ViewName = CubeName;
                if (SelectedSQLView != null && !string.IsNullOrEmpty(SelectedSQLView))
                {
                    bIEdit.SQLViewName = string.Format("spbi{0}", SelectedSQLView);
                }
                bIEdit.ViewDesc = CubeDescription;
                bIEdit.CustomView = (bool)IsCustomCubeChecked;
                bIEdit.OldViewName = oldViewName;
                bIEdit.UserName = CommonProperties.PL_oCurrentUser.UserName;
                bIEdit.CubeType = 1;
                bIEdit.SaveType = 2;
                await _businessIntelligenceDB.InsertViewCube(bIEdit);
                LoadSQLViews();
                // Runs while the LoadSQLViews call above is still loading, since that call is not
                // awaited; the lookup sees BIListCopy as it stands at that moment.
                this.SelectedBI = BIListCopy.Where(x => x.ViewName == bIEdit.ViewName).FirstOrDefault();
            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public delegate bool dlgtOpenAddForm(BusinessIntelligenceEntity businessIntelligenceEntity);

        /// <summary>
        /// The bool result is used only by EditView: false makes it reload the cube list.
        /// </summary>
        public delegate bool dlgtOpenAddEditForm();

        public delegate void dlgtCloseAddEditForm(bool isOk);

        public delegate void dlgtOpenVBBusinessIntelligence(BusinessIntelligenceEntity businessIntelligenceEntity);

        public delegate void dlqtOpenBusinessIntellingence(BusinessIntelligenceEntity businessIntelligenceEntity);

        /// <summary>
        /// This resets the form for a new cube and opens it. The list is reloaded once afterwards
        /// in every case.
        /// </summary>
        private void NewView()
        {
            try
            {
                _isEdit = false;
                IsNextVisible = false;
                IsPreviousVisible = false;
                IsCustomCubeChecked = true;
                // The cube type choice is shown only in BP tools mode; otherwise a new cube stays
                // custom through IsCustomCubeChecked.
                IsStandardCubeVisible = _isBPToolsMode;
                IsCustomCubeVisible = _isBPToolsMode;
                ClearForm();
                // Raised without a null check; NewView ignores its bool result.
                EventOpenAddEditForm();
                LoadSQLViews();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the form from the stored cube and opens it in edit mode. With no viewName it loads
        /// SelectedBI by name; Next and Previous pass the newly selected name instead.
        /// </summary>
        private async void EditView(string viewName = "")
        {
            try
            {
                _isEdit = true;
                var businessIntelligenceEntity = new BusinessIntelligenceEntity();
                if (SelectedBI != null && string.IsNullOrEmpty(viewName))
                {
                    businessIntelligenceEntity = await _businessIntelligenceDB.GetSelectedView(SelectedBI.ViewName);
                }
                else if (!string.IsNullOrEmpty(viewName))
                {
                    businessIntelligenceEntity = await _businessIntelligenceDB.GetSelectedView(viewName);
                }
                // The old name always comes from SelectedBI, so it must be set before this runs.
                oldViewName = SelectedBI.ViewName;
                CubeName = businessIntelligenceEntity.ViewName;
                CubeDescription = businessIntelligenceEntity.ViewDesc;
                // Strips the four-character "spbi" prefix that SaveView adds, so "spbiOrders"
                // selects "Orders".
                SelectedSQLView = businessIntelligenceEntity.SQLViewName.Substring(4, businessIntelligenceEntity.SQLViewName.Length - 4);
                if (businessIntelligenceEntity.CustomView)
                {
                    IsCustomCubeChecked = true;
                    IsStandardCubeChecked = false;
                }
                else
                {
                    IsStandardCubeChecked = true;
                    IsCustomCubeChecked = false;
                }
                IsNextVisible = true;
                IsPreviousVisible = true;
                // Previous is hidden when the selected index equals the SrNo of the first custom
                // cube in BIListCopy; for example, if that SrNo is 3 and the selected cube sits at
                // index 3, Previous is hidden.
                if (BIListCopy.Where(x => x.CustomView).Select(X => X.SrNo).FirstOrDefault() == BIListCopy.ToList().FindIndex(x => x.ViewName == SelectedBI.ViewName))
                {
                    IsPreviousVisible = false;
                }
                // Next is hidden on the last entry: with 8 entries, index 7 gives 7 + 1 == 8.
                if (BIListCopy.ToList().FindIndex(x => x.ViewName == SelectedBI.ViewName) + 1 == BIListCopy.Count)
                {
                    IsNextVisible = false;
                }
                IsStandardCubeVisible = _isBPToolsMode;
                IsCustomCubeVisible = _isBPToolsMode;
                if (!EventOpenAddEditForm())
                {
                    LoadSQLViews();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Closes the current form with OK and then opens a fresh new-cube form in the same step.
        /// </summary>
        private void AddAnotherView()
        {
            try
            {
                OKCancelClick(true);
                NewView();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Closes the current form with OK, moves the selection one entry down BIListCopy, and
        /// reopens the form only if that entry is a custom cube.
        /// </summary>
        private void NextButtonClick()
        {
            try
            {
                OKCancelClick(true);
                int index = BIListCopy.ToList().FindIndex(x => x.ViewName == SelectedBI.ViewName);
                // Assigning SelectedBI also runs CheckTagForSelectedView for the new entry.
                SelectedBI = BIListCopy[index + 1];
                if (SelectedBI.CustomView)
                {
                    EditView(SelectedBI.ViewName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Mirror of NextButtonClick, moving one entry up BIListCopy; EditView hides Previous at
        /// the position where this would leave the custom cubes.
        /// </summary>
        private void PreviousButtonClick()
        {
            try
            {
                OKCancelClick(true);
                int index = BIListCopy.ToList().FindIndex(x => x.ViewName == SelectedBI.ViewName);
                SelectedBI = BIListCopy[index - 1];
                if (SelectedBI.CustomView)
                {
                    EditView(SelectedBI.ViewName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void EditContextMenuClick()
        {
            try
            {
                if (SelectedBI != null)
                {
                    // "EDIT" is not "new", so MaintainViews routes it to EditView, which reads
                    // SelectedBI.
                    MaintainViews("EDIT", SelectedBI.ViewName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Asks for confirmation, then sends a delete request with the selected cube's name, SQL
        /// view name, custom flag and the current user, and reloads the list.
        /// </summary>
        private async void DeleteContextMenuClick()
        {
            try
            {
                if (SelectedBI != null)
                {
                    // The dialog offers only Yes and No, so only an explicit No cancels.
                    if (MessageBox.Show(SystemVariables.ConfirmCubeDelete, string.Format("Delete {0}", SelectedBI.ViewName),
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == Op.No)
                    {
                        return;
                    }
                    var businessIntelligenceEntity = new BusinessIntelligenceEntity();
                    businessIntelligenceEntity.ViewName = SelectedBI.ViewName;
                    businessIntelligenceEntity.SQLViewName = SelectedBI.SQLViewName;
                    businessIntelligenceEntity.CustomView = SelectedBI.CustomView;
                    businessIntelligenceEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    businessIntelligenceEntity.CubeType = 2;
                    businessIntelligenceEntity.SaveType = 3;
                    await _businessIntelligenceDB.InsertViewCube(businessIntelligenceEntity);
                    LoadSQLViews();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Decides whether the context menu opens for the selected entry. "New" and "Refresh"
        /// entries never open it. Outside BP tools mode, standard cubes and main entries do not
        /// open it either. Otherwise the edit and delete items follow the user's BI rights, or are
        /// always enabled in BP tools mode.
        /// </summary>
        public void CheckTagForSelectedView()
        {
            try
            {
                if (SelectedBI != null)
                {
                    // The tags are compared in lower case, so "NEW", "New" and "new" all count as
                    // the add entry.
                    if (SelectedBI.Tag.ToLower() == "New".ToLower() || SelectedBI.Tag.ToLower() == "Refresh".ToLower())
                    {
                        IsContextMenuOpen = false;
                        return;
                    }
                    else if (!_isBPToolsMode)
                    {
                        if (!SelectedBI.CustomView || SelectedBI.IsMain)
                        {
                            IsContextMenuOpen = false;
                            return;
                        }
                    }
                    IsEditContextMenuEnabled = (_isBPToolsMode) || (CommonProperties.PL_oCurrentUser.BICubeEdit);
                    IsDeleteContextMenuEnabled = (_isBPToolsMode) || (CommonProperties.PL_oCurrentUser.BICubeDelete);
                    // The menu opens only when at least one item is enabled; otherwise
                    // IsContextMenuOpen keeps its earlier value.
                    if (IsEditContextMenuEnabled || IsDeleteContextMenuEnabled)
                    {
                        IsContextMenuOpen = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Resets the form fields. Each setter reruns ValidateBISQLViews, so OK ends disabled, and
        /// the cube type returns to custom.
        /// </summary>
        private async void ClearForm()
        {
            // The chained assignment sets CubeDescription first and then CubeName, both to an
            // empty string.
            CubeName = CubeDescription = string.Empty;
            // Null rather than empty; ValidateBISQLViews treats both as no view selected.
            SelectedSQLView = null;
            IsCustomCubeChecked = true;
            IsStandardCubeChecked = false;
        }

        #endregion Methods
    }
}
