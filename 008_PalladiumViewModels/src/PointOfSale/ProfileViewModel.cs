/*
 * Backs a point-of-sale profile screen: it loads profiles from ProfileDB into a grid list, filters
 * them by search text, and edits one profile together with the buttons placed on its layout. The
 * form fields read and write through two held entities, _profileEntity for the profile header and
 * _profileItemEntity for the button being edited, so both must exist before any of those
 * properties is touched. Selecting a profile starts a load of its items and images. Saving walks
 * the layout controls in butonList, copies each control's grid position into the ProfileItemEntity
 * in its Tag, and sends the header and that list to ProfileDB. Windows attach to the events here
 * to open, close and reset forms and shapes.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Imaging;
using System.Windows.Shapes;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.PointOfSale
{
    public class ProfileViewModel : BaseViewModel
    {
        #region Collections

        /// <summary>
        /// Unfiltered copy of the last loaded profiles. FilteredResult reads from it and writes
        /// only the matches into ProfileEntities, so this list keeps every profile between
        /// searches.
        /// </summary>
        ObservableCollection<ProfileEntity> _profileFilteredData;
        /// <summary>
        /// The list the grid shows. It is replaced as a whole rather than edited in place, so the
        /// grid learns of each change through RaisePropertyChanged.
        /// </summary>
        public ObservableCollection<ProfileEntity> ProfileEntities
        {
            get 
            {
                return _profileEntities;
            }
            set 
            {
                _profileEntities = value;
                RaisePropertyChanged(() => ProfileEntities);
            }
        }
        
        ObservableCollection<ProfileImgEntity> _profileImages;
        
        /// <summary>
        /// Holds the profile header being added or edited; ProfileId through IsShortcutsbar and
        /// ProfileImages all read and write this instance, and SaveProfile passes it to AddProfile.
        /// </summary>
        ProfileEntity _profileEntity;
        /// <summary>
        /// Filled with the selected profile's items by SetProfileMenuItems and rebuilt from the
        /// layout controls by SaveProfile. Its setter raises no change notification.
        /// </summary>
        public List<ProfileItemEntity> ProfileItemEntities
        {
            get
            {
                return _profileItemEntities; 
            }
            set
            {
                _profileItemEntities = value; 
            }
        }
        /// <summary>
        /// One reusable entity behind the item fields ItemID through LinkProfileID; every button
        /// edit writes into this same instance.
        /// </summary>
        ProfileItemEntity _profileItemEntity;
        public List<ProfileItemEntity> _profileItemEntities;
        ObservableCollection<ProfileEntity> _profileEntities;
        ProfileEntity _selectedItem;
        /// <summary>
        /// All data access in this class goes through this instance, created in the constructor.
        /// </summary>
        ProfileDB _profileDB;

        public ObservableCollection<ProfileEntity> ProfileFilteredData
        {
            get
            {
                return _profileFilteredData;
            }
            set
            {
                _profileFilteredData = value;
                RaisePropertyChanged(() => ProfileFilteredData);
            }
        }
        public ProfileEntity SelectedItem
        {
            get
            {
                return _selectedItem;
            }
            set
            {
                // The field is written before the load starts, because SetProfileMenuItems reads
                // SelectedItem to decide what to load and to detect a later change of selection.
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
                // Runs on every selection change, including a change to null, where the load
                // returns at once and the previously loaded items and images stay in place.
                SetProfileMenuItems();
            }
        }
        /// <summary>
        /// Shares _selectedItem with SelectedItem, so both always return the same profile, but
        /// setting this one does not start SetProfileMenuItems.
        /// </summary>
        public ProfileEntity SelectedProfileItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedProfileItem);
            }
        }
        #endregion

        #region Properties

        public int ProfileId
        {
            get
            {
                return _profileEntity.ProfileId;
            }
            set
            {
                _profileEntity.ProfileId = value;
                RaisePropertyChanged(() => ProfileId);
            }
        }
        public string ScreenName
        {
            get
            {
                return _profileEntity.ScreenName;
            }
            set
            {
                _profileEntity.ScreenName = value;
                RaisePropertyChanged(() => ScreenName);
            }
        }
        public string ScreenDescription
        {
            get
            {
                return _profileEntity.ScreenDescription;
            }
            set
            {
                _profileEntity.ScreenDescription = value;
                RaisePropertyChanged(() => ScreenDescription);
            }
        }
        public int ScreenGridRow
        {
            get
            {
                return _profileEntity.ScreenGridRow;
            }
            set
            {
                _profileEntity.ScreenGridRow = value;
                RaisePropertyChanged(() => ScreenGridRow);
            }
        }
        public int ScreenGridCol
        {
            get
            {
                return _profileEntity.ScreenGridCol;
            }
            set
            {
                _profileEntity.ScreenGridCol = value;
                RaisePropertyChanged(() => ScreenGridCol);
            }
        }
        public int FontSize
        {
            get
            {
                // A profile stored with no font size reads as 0 here.
                return _profileEntity.FontSize ?? 0;
            }
            set
            {
                _profileEntity.FontSize = value;
                RaisePropertyChanged(() => FontSize);
            }
        }
        public string FontFamily
        {
            get
            {
                return _profileEntity.FontFamily;
            }
            set
            {
                _profileEntity.FontFamily = value;
                RaisePropertyChanged(() => FontFamily);
            }
        }
        public string FontColor
        {
            get
            {
                return _profileEntity.FontColor;
            }
            set
            {
                _profileEntity.FontColor = value;
                RaisePropertyChanged(() => FontColor);
            }
        }        
        public bool IsShortcutsbar
        {
            get
            {
                // A profile stored with no shortcuts-bar value reads as false.
                return  _profileEntity.IsShortcutsbar ?? false;
            }
            set
            {
                _profileEntity.IsShortcutsbar = value;
                RaisePropertyChanged(() => IsShortcutsbar);
            }
        }       
        public string ItemID
        {
            get
            {
                return _profileItemEntity.ItemID;
            }
            set
            {
                _profileItemEntity.ItemID = value;
                RaisePropertyChanged(() => ItemID);

                // The delete button is enabled when either ItemID or ProfileName has text. For
                // example, ItemID "" with ProfileName "Main" enables it; both empty disables it.
                // ProfileName's setter applies the same rule.
                if (string.IsNullOrEmpty(ItemID) && string.IsNullOrEmpty(ProfileName))
                {
                    IsDeleteBtnEnabled = false;
                }
                else
                {
                    IsDeleteBtnEnabled = true;
                } 
            }
        }
        /// <summary>
        /// Kept on the view model only; the image is not stored on _profileItemEntity.
        /// </summary>
        BitmapImage _itemImage;
        public BitmapImage ItemImage
        {
            get
            {
                return _itemImage;
            }
            set
            {
                _itemImage = value;
                RaisePropertyChanged(() => ItemImage);
            }
        }
        public string ItemDescription
        {
            get
            {
                return _profileItemEntity.ItemDescription;
            }
            set
            {
                _profileItemEntity.ItemDescription = value;
                RaisePropertyChanged(() => ItemDescription);
            }
        }
        public string ItemBackground
        {
            get
            {
                return _profileItemEntity.ItemBackground;
            }
            set
            {
                _profileItemEntity.ItemBackground = value;
                RaisePropertyChanged(() => ItemBackground);
            }
        }
        public int ItemRow
        {
            get
            {
                return _profileItemEntity.ItemRow;
            }
            set
            {
                _profileItemEntity.ItemRow = value;
                RaisePropertyChanged(() => ItemRow);
            }
        }
        public int ItemCol
        {
            get
            {
                return _profileItemEntity.ItemCol;
            }
            set
            {
                 _profileItemEntity.ItemCol = value;
                RaisePropertyChanged(() => ItemCol);
            }
        }
        public bool IsImageVisible
        {
            get
            {
                return _profileItemEntity.IsImageVisible;
            }
            set
            {
                _profileItemEntity.IsImageVisible = value;
                RaisePropertyChanged(() => IsImageVisible);
            }
        }
        public int ProfileItemID
        {
            get
            {
                return _profileItemEntity.ProfileItemID;
            }
            set
            {
                _profileItemEntity.ProfileItemID = value;
                RaisePropertyChanged(() => ProfileItemID);
            }
        }

        string _searchText;
        bool _isReadOnly;
        bool _isLinkViewVisible;

        public string ButtonType
        {
            get
            {
                return _profileItemEntity.ButtonType;
            }
            set
            {
                _profileItemEntity.ButtonType = value;
                RaisePropertyChanged(() => ButtonType);

                // Changing the type clears the item fields, so ButtonType has to be set before
                // ItemID, ProfileName or ItemBackground are filled, or those values are wiped.
                ChangeButttonType();
             }
        }
        public string ItemShape
        {
            get
            {
                return _profileItemEntity.ItemShape;
            }
            set
            {
                _profileItemEntity.ItemShape = value;
                RaisePropertyChanged(() => ItemShape);
            }
        } 
        /// <summary>
        /// Held on the view model only and separate from ItemShape, which is the string stored on
        /// the item entity.
        /// </summary>
        public CustomShapes SelectedShape
        {
            get
            {
                return _selectedShape;
            }
            set
            {
                _selectedShape = value;
                RaisePropertyChanged(() => SelectedShape);
            }
        }         
        public string ProfileName
        {
            get
            {
                return _profileItemEntity.ProfileName;
            }
            set
            {
                _profileItemEntity.ProfileName = value;
                RaisePropertyChanged(() => ProfileName);

                // Same rule as in ItemID's setter. ChangeButttonType clears ProfileName and then
                // ItemID, so after a type change the button ends up disabled.
                if (string.IsNullOrEmpty(ProfileName) && string.IsNullOrEmpty(ItemID))
                {
                    IsDeleteBtnEnabled = false;
                }
                else
                {
                    IsDeleteBtnEnabled = true;
                }
            }
        }

        public int LinkProfileID
        {
            get
            {
                return _profileItemEntity.LinkProfileID;
            }
            set
            {
                 _profileItemEntity.LinkProfileID = value;
                RaisePropertyChanged(() => LinkProfileID);
            }
        }
        #endregion

        #region public properties          
        /// <summary>
        /// Images live on _profileEntity, so whatever SetProfileMenuItems loads here becomes part
        /// of the header that SaveProfile sends.
        /// </summary>
        public ObservableCollection<ProfileImgEntity> ProfileImages
        {
            get
            {
                return _profileEntity.ProfileImgEntities;
            }
            set
            {
                _profileEntity.ProfileImgEntities = value; 
                RaisePropertyChanged(() => ProfileImages);
            }
        }
        string _buttonDisplay;
        bool _isDeleteBtnEnabled;
        public bool IsDeleteBtnEnabled
        {
            get
            {
                return _isDeleteBtnEnabled;
            }
            set
            {
                _isDeleteBtnEnabled = value;
                RaisePropertyChanged(() => IsDeleteBtnEnabled);
            }
        }
        /// <summary>
        /// Computed on every read and never raised through RaisePropertyChanged. It is false when
        /// the name or description is blank or whitespace, or when either grid dimension is 0. For
        /// example, a 4 by 0 grid gives false, and 4 by 3 with both texts set gives true.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                if (string.IsNullOrWhiteSpace(ScreenName) ||
                    string.IsNullOrWhiteSpace(ScreenDescription) ||
                    ScreenGridCol == 0 ||
                    ScreenGridRow == 0
                    )
                {
                    return false;
                }
                return true;
            }
        }
        public bool IsReadOnly
        {
            get
            {
                return _isReadOnly;
            }
            set
            {
               _isReadOnly = value;
                RaisePropertyChanged(() => IsReadOnly);
            }
        }        
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each change of the search text re-runs the filter at once.
                FilteredResult();
            }
        }
        public List<string> ButtonTypeList
        {
            get
            {
                return _buttonTypeList;
            }
            set
            {
                _buttonTypeList = value;
                RaisePropertyChanged(() => ButtonTypeList);
            }

        }
        public List<int> FontSizes
        {
            get
            {
                return _fontSizes;
            }
            set
            {
                _fontSizes = value;
                RaisePropertyChanged(() => FontSizes);
            }

        }
        /// <summary>
        /// Get ShapeTypeList used in buttonView
        /// </summary>
        public List<CustomShapes> ShapeTypeList
        {
            get
            {
                return _shapeTypeList;
            }
            set
            {
                _shapeTypeList = value;
                RaisePropertyChanged(() => ShapeTypeList);
            }

        }
        public List<string> ProfileList
        {
            get
            {
                return _profileList;
            }
            set
            {
                _profileList = value;
                RaisePropertyChanged(() => ProfileList);
            }

        }
        public bool IsButtonViewVisible
        {
            get
            {
                return _isButtonViewVisible;
            }
            set
            {
                _isButtonViewVisible = value;
                RaisePropertyChanged(() => IsButtonViewVisible);
            }

        }
        public bool IsLinkViewVisible
        {
            get
            {
                return _isLinkViewVisible;
            }
            set
            {
                _isLinkViewVisible = value;
                RaisePropertyChanged(() => IsLinkViewVisible);
            }
        }  
        #endregion

        #region Commands

        public RelayCommand CloseAddFormCommand { get; set; }

        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand SetDefaultScreenCommand { get; set; }
        public RelayCommand FilterActiveRecordsCommand { get; set; }
        public RelayCommand SaveProfileCommand { get; set; }
        public RelayCommand CloseProfileCommand { get; set; }
        public object DefaultInvLocation { get; private set; }
        public RelayCommand OpenItemCommand { get; set; }
        public RelayCommand OpenProfileCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }        
        public RelayCommand ProfilePickCommand { get; set; } 
        #endregion  

        #region Delegates
        public delegate void dlgtOpenAddForm(bool isEdit);
        /// <summary>
        /// Use to notify causing window to open custom Add form.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Use to notify causing window to close the Add form.
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Unlike the other delegates, this one returns a bool. PickInventoryItem invokes the event
        /// without a null check, so a handler must be attached before OpenItemCommand runs.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm();
        /// <summary>
        /// Use to notify causing window that open inventory picker form
        /// </summary>
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        public delegate void DlgtOpenProfileForm();
        /// <summary>
        /// Use to notify causing window that open profile form
        /// </summary>
        public event DlgtOpenProfileForm EventOpenProfileForm;

        public delegate void DlgtResetShape();
        /// <summary>
        /// Use to notify causing window to reset the button shape
        /// </summary>
        public event DlgtResetShape EventResetShape;

        public delegate void DlgtClearShape();
        /// <summary>
        /// Use to notify causing window to clear the button shape
        /// </summary>
        public event DlgtClearShape EventClearShape;

        #endregion
        #region Delegates
        public delegate void dlgtCloseForm();
        /// <summary>
        /// Use to notify causing window to close the form.
        /// </summary>
        public event dlgtCloseForm eventCloseForm; 
        #endregion


        /// <summary>
        /// Filled by the view with the layout's controls. SaveProfile reads only the Border entries
        /// whose Child is set and is not a TextBlock, and it expects each of their Tags to hold a
        /// ProfileItemEntity.
        /// </summary>
        public List<FrameworkElement> butonList = new List<FrameworkElement>();
        List<string> _buttonTypeList;
        List<CustomShapes> _shapeTypeList;
        List<string> _profileList;
        List<int> _fontSizes;
        bool _isButtonViewVisible = true;
        bool _isShortcutsbar;
        CustomShapes _selectedShape;
        public string AutoSearch;

        /// <summary>
        /// The order here matters: both entities are created before any property setter runs,
        /// because the setters write straight into them. Data loading is started last.
        /// </summary>
        public ProfileViewModel()
        {
            _profileDB = new ProfileDB();
            butonList = new List<FrameworkElement>();
            ButtonTypeList = new List<string> { "Item", "Menu" };
            FontSizes = new List<int> { 6, 7, 8, 9, 10, 11, 12, 14, 16, 18, 22, 24, 26, 28, 36, 48, 72 };
            ShapeTypeList = new List<CustomShapes>
            {
                new CustomShapes { Name = "Rectangle", Shape = new Rectangle() },
                new CustomShapes { Name= "Ellipse",Shape = new Ellipse() },
                new CustomShapes { Name= "Polygon",Shape = new Polygon() }
            };
            // ButtonType, ItemBackground and FontColor below write into these two entities, so
            // they must already exist.
            _profileEntity = new ProfileEntity();
            _profileItemEntity = new ProfileItemEntity();
            // Setting "Item" runs ChangeButttonType, which shows the button view, hides the link
            // view and clears the item fields. No handler can be attached while the constructor
            // runs, so its EventClearShape call is skipped.
            ButtonType = ButtonTypeList.FirstOrDefault();
            SelectedShape = ShapeTypeList.FirstOrDefault();
            ItemBackground = "#FFFFFF";
            FontColor = "#000000";
            SaveProfileCommand = new RelayCommand(SaveProfile);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            DeleteCommand = new RelayCommand(DeleteProfile);
            SetDefaultScreenCommand = new RelayCommand(SetDefaultScreen);
            OpenItemCommand = new RelayCommand(PickInventoryItem);
            OpenProfileCommand = new RelayCommand(PickProfileItem);
            CloseFormCommand = new RelayCommand(CloseForm);
            ProfilePickCommand = new RelayCommand(ProfilePickSelect);
            // GetProfile is async void, so the constructor returns before the data arrives; the
            // grid fills when the await completes.
            GetProfile(true);
        }
        /// <summary>
        /// Method used to reveal the edit window.
        /// </summary>
        /// <param name="isEditForm"></param>
        public void OpenAddForm(bool isEditForm)
        {
            try
            {
                // In edit mode the selected row's values are copied through the setters into
                // _profileEntity, so edits change the held entity and not the grid row until a
                // save and reload. With no selection nothing happens at all.
                if (isEditForm)
                {
                    if (SelectedItem != null)
                    {
                        ProfileId = SelectedItem.ProfileId;
                        ScreenName = SelectedItem.ScreenName;
                        ScreenDescription = SelectedItem.ScreenDescription;
                        ScreenGridCol = SelectedItem.ScreenGridCol;
                        ScreenGridRow = SelectedItem.ScreenGridRow;
                        // Null font size and null shortcuts-bar values from the row become 0 and
                        // false here.
                        FontSize = SelectedItem.FontSize ?? 0;
                        FontFamily = SelectedItem.FontFamily;
                        IsShortcutsbar = SelectedItem.IsShortcutsbar ?? false;
                        FontColor = SelectedItem.FontColor;
                        // Marks the opened form read-only for an edit and writable for a new
                        // profile (set below).
                        IsReadOnly = true;

                        if (eventOpenAddForm != null)
                        {
                            // The reload runs after the handler returns and ends by clearing
                            // SelectedItem. The reload only happens when a handler is attached.
                            eventOpenAddForm(isEditForm);
                            GetProfile(true);
                        }
                    }
                }
                else
                {
                    // A new profile starts from ProfileId 0 with the header and item grid fields
                    // reset. Font size, font family, font color and shortcuts-bar keep whatever
                    // values they last held.
                    ProfileId = 0;
                    ScreenName = string.Empty;
                    ScreenDescription = string.Empty;
                    ScreenGridCol = 0;
                    ScreenGridRow = 0;
                    ItemRow = 0;
                    ItemCol = 0;
                    ProfileName = string.Empty;
                    IsReadOnly = false;

                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                        GetProfile(true);
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures are shown in ErrorDialog rather than passed to the command caller.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Method used to close the edit window.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
        /// <summary>
        /// Method used to exit window.
        /// </summary>
        public void CloseForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }
        /// <summary>
        /// Get Profile for ProfileEntity needed to populate data grid.
        /// </summary>
        public async void GetProfile(bool firsttime = false)
        {
            try
            {
                // Each call loads every profile. ProfileEntities and ProfileFilteredData are built
                // as two separate collections over the same entity objects, so filtering one never
                // changes the other.
                var item = await _profileDB.GetProfile();

                ProfileEntities = new ObservableCollection<ProfileEntity>(item);
                ProfileFilteredData = new ObservableCollection<ProfileEntity>(ProfileEntities);

                // On a first load ProfileEntities is rebuilt once more from the filtered copy;
                // afterwards the two collections hold the same entities.
                if (firsttime)
                {
                    ProfileEntities = new ObservableCollection<ProfileEntity>(ProfileFilteredData.ToList());
                }
                // Clearing the selection runs SetProfileMenuItems with null, which loads nothing.
                // SearchText is not reapplied at this point, so after a reload the grid lists
                // every profile until the search text changes.
                SelectedItem = null;
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }   
        /// <summary>
        /// Save profile to database.
        /// </summary>
        public async void SaveProfile()
        {
            try
            {
                // A blank or whitespace name throws, and the catch below shows it; nothing is
                // written.
                if (string.IsNullOrEmpty(ScreenName) || string.IsNullOrWhiteSpace(ScreenName))
                {
                    throw new NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Screen Name is required");
                }

                // The list is rebuilt from the layout controls, so any items loaded earlier by
                // SetProfileMenuItems are replaced by what is currently on screen.
                ProfileItemEntities = new List<ProfileItemEntity>();

                // Only Border elements with a non-TextBlock child count as buttons; other controls
                // in butonList are skipped.
                var buttonCtls = butonList.OfType<Border>().Where(control => control.Child != null && control.Child.GetType() != typeof(TextBlock)); ;
                foreach (var control in buttonCtls)
                {
                    // If a Tag is not a ProfileItemEntity, the "as" cast gives null and the next
                    // line throws; the catch then shows the error and nothing is saved.
                    ProfileItemEntity profileItemEntity = control.Tag as ProfileItemEntity;

                    var oldShape = profileItemEntity.ItemShape;
                    var oldItemBackground = profileItemEntity.ItemBackground;
                    // Position comes from the Grid attached properties on the Border, not from
                    // ItemRow or ItemCol. For example, a Border at Grid.Row 2, Grid.Column 1 with
                    // ColumnSpan 2 saves ItemRow 2, ItemCol 1 and ItemColSpan 2.
                    var oldItemRow = Grid.GetRow(control);
                    var oldItemColumn = Grid.GetColumn(control);
                    var oldItemRowSpan = Grid.GetRowSpan(control);
                    var oldItemColumnSpan = Grid.GetColumnSpan(control);
                    profileItemEntity.ItemShape = oldShape;
                    profileItemEntity.ItemBackground = oldItemBackground;
                    profileItemEntity.ItemRow = oldItemRow;
                    profileItemEntity.ItemCol = oldItemColumn;
                    profileItemEntity.IsImageVisible = profileItemEntity.IsImageVisible;
                    profileItemEntity.IsButtonType = profileItemEntity.IsButtonType;
                    profileItemEntity.ItemID = profileItemEntity.ItemID;
                    profileItemEntity.ItemRowSpan = oldItemRowSpan;
                    profileItemEntity.ItemColSpan = oldItemColumnSpan;
                    profileItemEntity.LinkProfileID = profileItemEntity.LinkProfileID;
                    ProfileItemEntities.Add(profileItemEntity);
                }

                // Sends the header entity and the full item list in one call. The form is closed
                // only after this await completes; a failure leaves it open and shows the error.
                await _profileDB.AddProfile(_profileEntity, ProfileItemEntities);

                CloseAddForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Used to create an instance of a class from its name
        /// </summary>
        /// <param name="strFullyQualifiedName"></param>
        /// <returns></returns>
        public object GetInstance(string strFullyQualifiedName)
        {
            // Type.GetType with a name that is not assembly-qualified searches only the calling
            // assembly and the core library, so the loop below tries every loaded assembly in
            // turn.
            Type type = Type.GetType(strFullyQualifiedName);
            if (type != null)
                return Activator.CreateInstance(type);

            foreach (var asm in AppDomain.CurrentDomain.GetAssemblies())
            {
                type = asm.GetType(strFullyQualifiedName);
                if (type != null)
                    return Activator.CreateInstance(type);
            }

            // Null means no loaded assembly defines a type with that exact name.
            return null;
        }

        /// <summary>
        /// Set profile and menu items base on seleted item.
        /// </summary>
        public async void SetProfileMenuItems()
        {
            // The selection is captured first, so the checks after each await can tell whether the
            // user has picked another profile in the meantime.
            var selected = SelectedItem;
            if (selected != null)
            {
                // The items and images load in two separate awaits. A load whose profile is no
                // longer selected when an await returns stops there, so an older load never
                // overwrites a newer one.
                var items = (await _profileDB.GetProfileItems(selected.ProfileId)).ToList();
                if (selected != SelectedItem)
                {
                    return;
                }
                ProfileItemEntities = items;

                var profileImages = await _profileDB.GetProfileMenuImgs(selected.ProfileId);
                if (selected != SelectedItem)
                {
                    return;
                }
                // ProfileImages writes onto _profileEntity, so the held header picks up the
                // selected profile's images.
                ProfileImages = new ObservableCollection<ProfileImgEntity>(profileImages.ToList());
            }
        }
        /// <summary>
        /// Delete grid row using grid record ID on database.
        /// </summary>
        public async void DeleteProfile()
        {
            try
            {
                if (SelectedItem != null)
                {
                    // Usage in a drawer is checked before asking the user, so a profile that
                    // cannot be removed never reaches the confirmation prompt. This exception type
                    // comes from Palladium.Common.Helpers, not the Settings one thrown in
                    // SaveProfile.
                    if (await _profileDB.IsPOSProfileUseInDrawer(SelectedItem.ProfileId))
                    {
                        throw new Palladium.Common.Helpers.InvalidUserOperationException("Cannot delete profile while profile is assigned to a POS drawer.");
                    }

                    // Only a No answer cancels; Yes continues to the delete.
                    if (MessageBox.Show($"Are you sure you want to remove this Profile?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }

                    // The result text is lower-cased and searched for "547". On a match the
                    // dedicated error dialog is shown and no reload happens, so the grid stays as
                    // it was.
                    if ((await _profileDB.DeleteProfile(SelectedItem.ProfileId)).ToLower().Contains("547"))
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, string.Empty, MessageType.Error);
                        return;
                    }

                    // Reloads without the first-load flag; the reload also clears the selection.
                    GetProfile();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Used to set screen as default
        /// </summary>
        public async void SetDefaultScreen()
        {
            try
            {
                if (SelectedItem != null)
                {
                    // Same result check as in DeleteProfile: a returned text containing "547"
                    // shows the error dialog and skips the reload.
                    if ((await _profileDB.DefaultProfileSet(SelectedItem.ProfileId)).ToLower().Contains("547"))
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, string.Empty, MessageType.Error);
                        return;
                    }
                    GetProfile();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Searching records based on given criteria Screen Name and Description
        /// </summary>
        public void FilteredResult()
        {
            // A null, empty or whitespace-only search restores the full list.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                // With text but no loaded profiles, ProfileEntities is left unchanged.
                if (ProfileFilteredData != null && ProfileFilteredData.Count > 0)
                {
                    // The match is a case-insensitive substring test on description or name. For
                    // example, "bar" matches a ScreenName of "Main Bar", and "MAIN" matches it
                    // too.
                    ProfileEntities = new ObservableCollection<ProfileEntity>(
                        ProfileFilteredData.Where(t => t.ScreenDescription.ToLower().Contains(SearchText.ToLower())
                        || t.ScreenName.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else
            {
                ProfileEntities = new ObservableCollection<ProfileEntity>(ProfileFilteredData);
            }

        }

        public void PopulateResultsToGrid(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                // Every pick writes into the same single item fields, so with several picked items
                // the last one wins.
                foreach (var inventory in inventoryPickerViewModel.PickedInventoryList)
                {
                    ItemID = inventory.PartNumber;
                    ItemDescription = inventory.Description;
                    // Looks up the image for each picked part synchronously; a part with no stored
                    // image gives a null ItemImage.
                    ItemImage = GetItemImageByPartName(inventory.PartNumber);
                }

                // Tells the view to redraw the button shape with the newly picked item.
                if (EventResetShape != null)
                {
                    EventResetShape();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public BitmapImage GetItemImageByPartName(string partName)
        {
            // A synchronous database call; an empty or missing result becomes a null image in
            // ConvertToBitMapImage.
            byte[] imgbytearr = _profileDB.GetItemImageByPartName(partName);
            return ConvertToBitMapImage(imgbytearr);
        }
        public BitmapImage GetMenuDefaultImage(int profileId)
        {
            byte[] imgbytearr = _profileDB.GetProfileImageByProfileId(profileId);
            return ConvertToBitMapImage(imgbytearr);
        }
        public string GetItemDescriptionByPartName(string partName)
        {
            return _profileDB.GetItemDescriptionByPartName(partName);
        }

        public BitmapImage ConvertToBitMapImage(byte[] imageData)
        {
            // Null or empty data returns null instead of a bitmap, so callers must allow a null
            // image.
            if (imageData == null || imageData.Length == 0)
            {
                return null;
            }

            var bitmap = new BitmapImage();
            using (var memStream = new MemoryStream(imageData))
            {
                memStream.Position = 0;
                bitmap.BeginInit();
                bitmap.CreateOptions = BitmapCreateOptions.PreservePixelFormat;
                // OnLoad makes EndInit read the whole stream into the bitmap, which is what lets
                // the MemoryStream be disposed as soon as the using block ends.
                bitmap.CacheOption = BitmapCacheOption.OnLoad;
                bitmap.UriSource = null;
                bitmap.StreamSource = memStream;
                bitmap.EndInit();
            }

            // Freezing makes the bitmap read-only, so it can be used from threads other than the
            // one that created it.
            bitmap.Freeze();

            return bitmap;
        }

        private void ChangeButttonType()
        {
            // Index 1 is "Menu" in the list set by the constructor, which switches to the link
            // view. Any other value, including null, selects the button view.
            if (ButtonType == ButtonTypeList.ElementAt(1))
            {
                IsButtonViewVisible = false;
                IsLinkViewVisible = true;
            }
            else
            {
                IsButtonViewVisible = true;
                IsLinkViewVisible = false;
            }
            // Every type change clears the item's link name, item id and image flag and resets the
            // background and shape, so values from the other type never carry over.
            ProfileName = string.Empty;

            ItemID = string.Empty;
            IsImageVisible = false;
            ItemBackground = "#FFFFFF";

            SelectedShape = ShapeTypeList.FirstOrDefault();

            // Lets the view drop the drawn shape to match the cleared fields.
            if (EventClearShape != null)
            {
                EventClearShape();
            }
        }

        private void PickInventoryItem()
        {
            // There is no null check here, so opening the picker requires an attached
            // EventOpenInventoryPickerForm handler.
            var result =  EventOpenInventoryPickerForm();
        }
        private void PickProfileItem()
        {
            if (EventOpenProfileForm != null)
            {
                EventOpenProfileForm();
            }
        }

        public void ProfilePickSelect()
        {
            // SelectedProfileItem and SelectedItem share one field, so the check here and the
            // reads below refer to the same profile.
            if (SelectedProfileItem != null)
            {
                // Copies the picked profile's id and name into the link fields of the button being
                // edited. The non-empty ProfileName also enables the delete button.
                LinkProfileID = SelectedItem.ProfileId; ;
                ProfileName = SelectedItem.ScreenName;
                if (EventResetShape != null)
                {
                    EventResetShape();
                }

                // The picker form is closed only after the link values are set and the shape reset
                // has been requested.
                if (eventCloseForm != null)
                {
                    eventCloseForm();
                }
            }
        }
    }
}
