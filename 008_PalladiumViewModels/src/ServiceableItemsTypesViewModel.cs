/*
 * Maintains a WPF screen that lists serviceable item types and edits one type at a time, together
 * with its grid of optional fields, in a popup form. The constructor wires the commands and starts
 * two loads from ServiceableItemTypesDB: the item types and the field-type choices. The item type
 * list is held twice. ServiceableItemTypesData is the snapshot from the last load, and
 * ServiceableItemTypesEntities is what the view shows; search and the inactive filter rebuild the
 * shown list from these. OpenAddForm fills the form state and raises an event for the view to show
 * the popup. SaveServiceableItemType then validates, saves, raises the close event and reloads the
 * list.
 */
#region "NameSpaces"
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
#endregion
#region NameSpaces Specific to WPF
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;

#endregion

namespace Palladium.ViewModels
{
    public class ServiceableItemsTypesViewModel : BaseViewModel
    {

        /// <summary>
        /// Backing fields declared here. The other backing fields sit in a block further down the
        /// class, next to OpenAddForm.
        /// </summary>
        private ObservableCollection<Palladium.Entities.Workshop.ItemListEntity> _itemListForComboEntities;
        private decimal _frequencyService;
        private ObservableCollection<Palladium.Entities.Workshop.ItemListEntity> _bkpItemListEntity;
        /// <summary>
        /// Choices for a field row's type, filled by FillFieldTypeList. It ends with a "--Select--"
        /// entry whose ID is 0, the same FieldType that blank rows carry.
        /// </summary>
        public ObservableCollection<FieldTypeMasterEntity> FieldTypeList
        {
            get { return _fieldTypeList; }
            set { _fieldTypeList = value; RaisePropertyChanged(() => FieldTypeList); }
        }
        /// <summary>
        /// Rows of the optional-field grid for the item type open in the form. The list usually
        /// ends with one blank row (FieldType 0, empty Description), which is never saved.
        /// </summary>
        public ObservableCollection<ServiceableItemTypeOptFieldsEntity> ServiceableItemTypesOptFieldsEntities
        {
            get { return _serviceableItemTypesOptFieldsEntities; }
            set { _serviceableItemTypesOptFieldsEntities = value; RaisePropertyChanged(() => ServiceableItemTypesOptFieldsEntities); }
        }

        public ServiceableItemTypeOptFieldsEntity SelectedServiceableItemTypeOptField
        {
            get { return _selectedServiceableItemTypeOptField; }
            set
            {                
                _selectedServiceableItemTypeOptField = value;
                RaisePropertyChanged(() => SelectedServiceableItemTypeOptField);
            }
        }

        /// <summary>
        /// When true, inactive item types are left out of the list; FilterServiceableItemTypes
        /// switches it. It starts true, so the first load shows only active types.
        /// </summary>
        public bool IsInactive
        {
            get { return _isInactive; }
            set { _isInactive = value; RaisePropertyChanged("IsInactive"); }
        }
        /// <summary>
        /// The list the view shows. It is replaced, not edited in place, each time a load or a
        /// search runs.
        /// </summary>
        public ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypesEntities
        {
            get { return _serviceableItemTypesEntities; }
            set { _serviceableItemTypesEntities = value; RaisePropertyChanged(() => ServiceableItemTypesEntities); }
        }
        /// <summary>
        /// Snapshot taken by the last load, already passed through the inactive filter. Searches
        /// always start from this snapshot, so clearing the search brings back the full list.
        /// </summary>
        public ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypesData
        {
            get { return _serviceableItemTypesData; }
            set { _serviceableItemTypesData = value; RaisePropertyChanged(() => ServiceableItemTypesData); }
        }
        public ServiceableItemTypesEntity SelectedServiceableItemType
        {
            get { return _selectedServiceableItemType; }
            set { _selectedServiceableItemType = value; RaisePropertyChanged(() => SelectedServiceableItemType); }
        }

        public string ServiceableItemTypeCode
        {
            get { return _serviceableItemTypeCode; }
            set { _serviceableItemTypeCode = value; RaisePropertyChanged("ServiceableItemTypeCode"); }
        }
        public string ServiceableItemTypeDescription
        {
            get { return _serviceableItemTypeDescription; }
            set { _serviceableItemTypeDescription = value; RaisePropertyChanged("ServiceableItemTypeDescription"); }
        }
        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set { _isInactiveChecked = value; RaisePropertyChanged("IsInactiveChecked"); }
        }
        /// <summary>
        /// The setter runs the search before raising its change notification, so the list is
        /// filtered on every change to the text.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value; SetSearchRowSelected(); RaisePropertyChanged("SearchText"); }
        }
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set { _showInactiveToolTipText = value; RaisePropertyChanged(() => ShowInactiveToolTipText); }
        }

        /// <summary>
        /// The bool passed to the handler is true for the edit form and false for the add form.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenServiceableItemsTypeForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// The string passed is the selected field's current ItemList, or an empty string when it
        /// has none.
        /// </summary>
        public delegate void dlgtOpenAddItemListPicker(string itemList);
        public event dlgtOpenAddItemListPicker EventOpenAddItemListPicker;
        
        public delegate void dlgtFocusedGridCell();
        public event dlgtFocusedGridCell EventFocusedGridCell;
        

        public ObservableCollection<Palladium.Entities.Workshop.ItemListEntity> BkpItemListEntity
        {
            get { return _bkpItemListEntity; }
            set { _bkpItemListEntity = value;RaisePropertyChanged(() => BkpItemListEntity); }
        }
        public decimal FrequencyService
        {
            get { return _frequencyService; }
            set { _frequencyService = value; RaisePropertyChanged(() => FrequencyService); }
        }
        public ObservableCollection<Palladium.Entities.Workshop.ItemListEntity> ItemListForComboEntities
        {
            get { return _itemListForComboEntities; }
            set { _itemListForComboEntities = value; RaisePropertyChanged(() => ItemListForComboEntities); }
        }
        /// <summary>
        /// Commands are wired first. The collections and _serviceableItemsTypesDB must exist before
        /// the two loads at the end, since both loads use the DB object. Both loads are async void,
        /// so the constructor returns before their data arrives.
        /// </summary>
        public ServiceableItemsTypesViewModel()
        {
            FrequencyService = 0;
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            DeleteCommand = new RelayCommand(DeleteServiceableItemType);
            FilterCommand = new RelayCommand(FilterServiceableItemTypes);
            DeleteFieldDetailCommand = new RelayCommand(DeleteFieldDetails);
            SaveServiceableItemTypeCommand = new RelayCommand(SaveServiceableItemType);
            SelectedFieldTypeChangedCommand = new RelayCommand(SelectedFieldTypeChanged);
            InsertNewBalnkRowCommand = new RelayCommand(InsertNewBalnkRow);
            AddItemsToComboBoxListCommand = new RelayCommand(AddItemsToComboBoxList);

            // Setting IsInactive before GetServiceableItemTypes makes the first load hide inactive
            // item types.
            IsInactive = true;
            ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>();
            ServiceableItemTypesOptFieldsEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>();
            FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>();
            _serviceableItemsTypesDB = new ServiceableItemTypesDB();
            ShowInactiveToolTipText = "Show Inactive";
            BkpItemListEntity = new ObservableCollection<Palladium.Entities.Workshop.ItemListEntity>();
            GetServiceableItemTypes();
            FillFieldTypeList();
        }

        #region PrivateFunctions
        /// <summary>
        /// Add Blank Row in DataGrid when at least one data is entered in a row
        /// </summary>
        public void BlankRowForFieldTypeDetails(bool isStartup)
        {
            try
            {
                if (isStartup)
                {
                    if (ServiceableItemTypesOptFieldsEntities != null)
                    {
                        ServiceableItemTypesOptFieldsEntities.Add(new ServiceableItemTypeOptFieldsEntity() { FieldId = 0, FieldType = 0,SelectedFieldType=0, FieldName = string.Empty, Description = string.Empty, IsMandatory = false, DisplayOrder = 0, ItemList = string.Empty, IsEnabledItemList = false, CreatedDate = DateTime.Now, UpdatedDate = DateTime.Now });
                    }
                }
                else
                {
                    // This path checks FieldType, not SelectedFieldType.
                    if (SelectedServiceableItemTypeOptField != null && SelectedServiceableItemTypeOptField.FieldType != 0 && !string.IsNullOrEmpty(SelectedServiceableItemTypeOptField.Description))
                    {
                        // Any row, not only the selected one, that still lacks a type or a
                        // description blocks a new blank row.
                        if (!ServiceableItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 || x.Description == null || x.Description == ""))
                        {
                            if (SelectedServiceableItemTypeOptField.FieldType == 3) ///Combo Box
                            {
                                if (!string.IsNullOrEmpty(SelectedServiceableItemTypeOptField.ItemList) && !string.IsNullOrWhiteSpace(SelectedServiceableItemTypeOptField.ItemList))
                                {
                                    if (ServiceableItemTypesOptFieldsEntities != null)
                                    {
                                        ServiceableItemTypesOptFieldsEntities.Add(new ServiceableItemTypeOptFieldsEntity() { FieldId = 0, FieldType = 0, SelectedFieldType = 0, FieldName = string.Empty, Description = string.Empty, IsMandatory = false, DisplayOrder = 0, ItemList = string.Empty, IsEnabledItemList = false, CreatedDate = DateTime.Now, UpdatedDate = DateTime.Now });
                                    }
                                }
                            }
                            else
                            {
                                if (ServiceableItemTypesOptFieldsEntities != null)
                                {
                                    ServiceableItemTypesOptFieldsEntities.Add(new ServiceableItemTypeOptFieldsEntity() { FieldId = 0, FieldType = 0, SelectedFieldType = 0, FieldName = string.Empty, Description = string.Empty, IsMandatory = false, DisplayOrder = 0, ItemList = string.Empty, IsEnabledItemList = false, CreatedDate = DateTime.Now, UpdatedDate = DateTime.Now });
                                }
                            }
                        }
                    }
                }
                
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// Loads the field types, then appends the "--Select--" placeholder with ID 0 to the end of
        /// the list. Errors from the DB call are shown in the error dialog, and the list is left as
        /// it was.
        /// </summary>
        private async void FillFieldTypeList()
        {
            try
            {
                IEnumerable<FieldTypeMasterEntity> fieldTypeMasterEntities = await _serviceableItemsTypesDB.GetFieldTypeList();
                FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>(fieldTypeMasterEntities);
                FieldTypeList.Add(new FieldTypeMasterEntity { ID = 0, FieldType = "--Select--" });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region Triggered Commands Execution Functions
        /// <summary>
        /// The shown list is cleared first, then replaced with the fresh result. When IsInactive is
        /// true, rows flagged IsInactive are dropped. ServiceableItemTypesData is set last, from
        /// the filtered list, so searches only see what the filter allows. Callers do not wait for
        /// this async void method. A reload shows the whole snapshot and does not reapply
        /// SearchText.
        /// </summary>
        public async void GetServiceableItemTypes()
        {
            try
            {
                if (ServiceableItemTypesEntities!=null)
                {
                    ServiceableItemTypesEntities.Clear();
                }    
                IEnumerable<ServiceableItemTypesEntity> serviceableItemTypesEntities = await _serviceableItemsTypesDB.GetServiceableItemTypes();
                ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>(serviceableItemTypesEntities);

                // When IsInactive is false, every loaded row is kept, active or not.
                if (ServiceableItemTypesEntities != null && ServiceableItemTypesEntities.Count>0 && IsInactive == true)
                {
                    ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>(ServiceableItemTypesEntities.Where(a => a.IsInactive == false).ToList());
                }
                ServiceableItemTypesData = new ObservableCollection<ServiceableItemTypesEntity>(ServiceableItemTypesEntities.ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        
        /// <summary>
        /// Searches are case-insensitive substring matches on the code or the description. For
        /// example, "pu" matches code "PUMP" and a description like "Fuel Pump". Empty text
        /// restores the whole snapshot. When the snapshot is null or empty, the shown list is left
        /// unchanged.
        /// </summary>
        private void SetSearchRowSelected()
        {
            try
            {
                if (ServiceableItemTypesData != null && ServiceableItemTypesData.Count > 0 && !string.IsNullOrEmpty(SearchText))
                {
                    ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>(ServiceableItemTypesData.Where(t => t.ServiceableItemTypeCode.ToLower().Contains(SearchText.ToLower())
                     || t.ServiceableItemTypeDescription.ToLower().Contains(SearchText.ToLower())).ToList());
                }
                else if (ServiceableItemTypesData != null && ServiceableItemTypesData.Count > 0 && string.IsNullOrEmpty(SearchText))
                {
                    ServiceableItemTypesEntities = new ObservableCollection<ServiceableItemTypesEntity>(ServiceableItemTypesData.ToList());
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Switches between hiding and showing inactive types and reloads. The tooltip names the
        /// action the next click will take: "Hide Inactive" while inactive types are shown.
        /// </summary>
        private void FilterServiceableItemTypes()
        {
            try
            {
                if (IsInactive == true)
                {
                    IsInactive = false;
                    ShowInactiveToolTipText = "Hide Inactive";
                }
                else
                {
                    IsInactive = true;
                    ShowInactiveToolTipText = "Show Inactive";
                }
                GetServiceableItemTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Runs only when a type with a code is selected. The in-use count is looked up by
        /// ServiceableItemTypeId, but the delete itself is done by ServiceableItemTypeCode. A count
        /// above zero shows a warning and stops before the confirmation prompt. Answering No stops
        /// without deleting. After a delete the list is reloaded.
        /// </summary>
        private async void DeleteServiceableItemType()
        {
            try
            {
                if (SelectedServiceableItemType != null && SelectedServiceableItemType.ServiceableItemTypeCode != null)
                {                             
                    int countOfServiceableItemTypeInUsed = await _serviceableItemsTypesDB.GetCountOfServiceableItemTypeInUsed(SelectedServiceableItemType.ServiceableItemTypeId);

                    if (countOfServiceableItemTypeInUsed > 0)
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, ExceptionResolveMessage._547SQLResolve, MessageType.Warning);
                        return;
                    }

                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, (SystemVariables.ApplicationProductName), MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    await _serviceableItemsTypesDB.DeleteServiceableItemType(SelectedServiceableItemType.ServiceableItemTypeCode);
                    GetServiceableItemTypes();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Checks whether the whole selected item type is in use, not the single field row. On the
        /// add form SelectedServiceableItemType is cleared, so the count stays 0 and the row is
        /// removed. After removal, a blank row is added when none is left.
        /// </summary>
        public async void DeleteFieldDetails()
        {
            try
            {
                int countOfFieldIdInTechLogDetails = 0;
                if (SelectedServiceableItemType != null)
                {
                    countOfFieldIdInTechLogDetails = await _serviceableItemsTypesDB.GetCountOfServiceableItemTypeInUsed(SelectedServiceableItemType.ServiceableItemTypeId);
                }

                if (countOfFieldIdInTechLogDetails > 0)
                {
                    ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, ExceptionResolveMessage._547SQLResolve, MessageType.Warning);
                    return;
                }

                // Remove returns false and changes nothing when the selected row is null or not in
                // the list.
                ServiceableItemTypesOptFieldsEntities.Remove(SelectedServiceableItemTypeOptField);

                // Because && binds tighter than ||, this reads as (not null and empty) or (no row
                // with FieldType 0 and empty Description). So a blank row is added either when the
                // grid is now empty or when it has no blank row.
                if (ServiceableItemTypesOptFieldsEntities != null && ServiceableItemTypesOptFieldsEntities.Count == 0
                    || !ServiceableItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 && string.IsNullOrEmpty(x.Description)))
                {
                    BlankRowForFieldTypeDetails(true); // ADD BLANK ROW
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog((ex));
            }
        }
        /// <summary>
        /// Field type 3 turns on item-list entry for the row and shows its button. Changing to any
        /// other type turns both off and clears ItemList. Switching a combo row to another type
        /// therefore loses its items.
        /// </summary>
        private void SelectedFieldTypeChanged()
        {
            try
            {
                if (SelectedServiceableItemTypeOptField!=null)
                {
                    if (SelectedServiceableItemTypeOptField.SelectedFieldType == 3)
                    {
                        SelectedServiceableItemTypeOptField.IsEnabledItemList = true;
                        SelectedServiceableItemTypeOptField.IsVisibleItemListBtn = true;
                    }
                    else
                    {
                        SelectedServiceableItemTypeOptField.IsEnabledItemList = false;
                        SelectedServiceableItemTypeOptField.ItemList = string.Empty;
                        SelectedServiceableItemTypeOptField.IsVisibleItemListBtn = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        private string _serviceableItemTypeCode;
        private string _serviceableItemTypeDescription;
        private bool _isInactiveChecked;
        /// <summary>
        /// Set by OpenAddForm and passed to the save, so the DB call knows whether to update the
        /// type or insert a new one.
        /// </summary>
        private bool _isEditForm;
        private string _searchText;
        /// <summary>
        /// Set only when the edit form is opened. The add path does not change it, and it goes to
        /// the save along with _isEditForm.
        /// </summary>
        private long _serviceableItemTypeID;
        private Palladium.Entities.ServiceableItemTypesEntity _selectedServiceableItemType;
        private ObservableCollection<Palladium.Entities.FieldTypeMasterEntity> _fieldTypeList;
        private FieldTypeMasterEntity _selectedFieldType;
        private ObservableCollection<Palladium.Entities.ServiceableItemTypesEntity> _serviceableItemTypesEntities;
        private ObservableCollection<Palladium.Entities.ServiceableItemTypesEntity> _serviceableItemTypesData;
        private ObservableCollection<Palladium.Entities.ServiceableItemTypeOptFieldsEntity> _serviceableItemTypesOptFieldsEntities;
        private Palladium.Entities.ServiceableItemTypeOptFieldsEntity _selectedServiceableItemTypeOptField;
        private ServiceableItemTypesDB _serviceableItemsTypesDB;
        private bool _isInactive;
        private string _showInactiveToolTipText; 

        /// <summary>
        /// The edit path does nothing unless a row is selected. It reloads the type by code from
        /// the DB rather than using the grid row, then loads that type's optional fields by id. The
        /// add path clears all form state. Both paths end by adding a blank field row and raising
        /// the open event, if a handler is attached.
        /// </summary>
        public async void OpenAddForm(bool isEditForm)
        {

            try
            {
                _isEditForm = isEditForm;

                if (_isEditForm == true)
                {
                    if (SelectedServiceableItemType != null)
                    {                       
                        if (ServiceableItemTypesOptFieldsEntities != null)
                        {
                            ServiceableItemTypesOptFieldsEntities.Clear();
                        }

                        // A type missing from the DB here leads to an exception, which the catch
                        // block shows.
                        ServiceableItemTypesEntity itemTypeEntityForEdit = await _serviceableItemsTypesDB.GetServiceableItemTypesFromCode(SelectedServiceableItemType.ServiceableItemTypeCode);
                        _serviceableItemTypeID = itemTypeEntityForEdit.ServiceableItemTypeId;
                        IEnumerable<ServiceableItemTypeOptFieldsEntity> serviceableItemTypeOptFieldsEntity = await _serviceableItemsTypesDB.GetServiceableItemTypeOptFieldsFromCode(_serviceableItemTypeID);
                        ServiceableItemTypesOptFieldsEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>(serviceableItemTypeOptFieldsEntity);

                        if (ServiceableItemTypesOptFieldsEntities != null && ServiceableItemTypesOptFieldsEntities.Count > 0)
                        {
                            foreach (var item in ServiceableItemTypesOptFieldsEntities)
                            {
                                // Copies the stored type into SelectedFieldType, the property the
                                // type-change handlers read.
                                item.SelectedFieldType = item.FieldType;
                                
                                if (!string.IsNullOrEmpty(item.ItemList))
                                {
                                    item.ItemListForComboEntities = new ObservableCollection<ItemListEntity>();
                                    // Stored items are separated by CRLF. For example,
                                    // "Red\r\nBlue" gives two entries, "Red" and "Blue". Adjacent
                                    // separators give empty entries, because
                                    // StringSplitOptions.None keeps them.
                                    string[] arr = item.ItemList.Split(new[] { "\r\n" }, StringSplitOptions.None);
                                    foreach (var it in arr)
                                    {
                                        item.ItemListForComboEntities.Add(new ItemListEntity {  ItemName = it});
                                        item.IsVisibleItemListBtn = true;
                                    }
                                }
                            }
                        }

                        FrequencyService = itemTypeEntityForEdit.FrequencyOfService;
                        ServiceableItemTypeCode = itemTypeEntityForEdit.ServiceableItemTypeCode;
                        ServiceableItemTypeDescription = itemTypeEntityForEdit.ServiceableItemTypeDescription;
                        IsInactiveChecked = itemTypeEntityForEdit.IsInactive;
                        // Remembered so the duplicate-code check in ValidationCheck lets an edited
                        // type keep its own code.
                        _oldServiceableItemCode = ServiceableItemTypeCode;

                        BlankRowForFieldTypeDetails(true); //ADD BLANK

                        //To Open popup Form
                        if (eventOpenServiceableItemsTypeForm != null)
                        {
                            eventOpenServiceableItemsTypeForm.Invoke(isEditForm);
                        }
                    }
                }
                else
                {
                    // In this branch the parameter is already false, so the view is always told
                    // this is the add form.
                    isEditForm = false;                   
                    FrequencyService = 0;

                    if (ServiceableItemTypesOptFieldsEntities != null)
                    {
                        ServiceableItemTypesOptFieldsEntities.Clear();
                    } 
                    if (SelectedServiceableItemType != null)
                    {
                        SelectedServiceableItemType = null;
                    }
                    
                    ServiceableItemTypeCode = string.Empty;
                    ServiceableItemTypeDescription = string.Empty;
                    IsInactiveChecked = false;
                    _oldServiceableItemCode = string.Empty;

                    BlankRowForFieldTypeDetails(true); //ADD BLANK
                    //Open AddNew Form
                    if (eventOpenServiceableItemsTypeForm != null)
                    {
                        eventOpenServiceableItemsTypeForm.Invoke(isEditForm);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Validation runs first and shows its own messages; on failure nothing is saved. Only rows
        /// with a nonzero FieldType and a non-empty Description are sent, so the trailing blank row
        /// is left out. When the collection is null, null is passed for the fields. The form closes
        /// and the list reloads only after the save finishes; an exception skips both and shows the
        /// error dialog.
        /// </summary>
        private async void SaveServiceableItemType()
        {
            try
            {
                if (!await ValidationCheck())
                    return;

                List<ServiceableItemTypeOptFieldsEntity> serviceableItemTypeOptFields = null;
                if (ServiceableItemTypesOptFieldsEntities!=null)
                {
                    serviceableItemTypeOptFields = new List<ServiceableItemTypeOptFieldsEntity>(ServiceableItemTypesOptFieldsEntities.Where(x => x.FieldType != 0 && x.Description!=string.Empty && x.Description!=null).ToList());
                }    

                await _serviceableItemsTypesDB.SaveServiceableItemType(_serviceableItemTypeID, ServiceableItemTypeCode, ServiceableItemTypeDescription, IsInactiveChecked
                    , CommonProperties.PL_oCurrentUser.UserName, _isEditForm, serviceableItemTypeOptFields, FrequencyService);

                CloseAddForm();
                GetServiceableItemTypes();
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog((ex));
            }
        }
        /// <summary>
        /// Empty for a new type, or the code as loaded for an edit.
        /// </summary>
        private string _oldServiceableItemCode;

        /// <summary>
        /// The checks run in order and stop at the first failure: a blank code, then a duplicate
        /// code, then a combo-box row without items. A duplicate is found by exact, case-sensitive
        /// comparison against a fresh load of all types. A code equal to _oldServiceableItemCode is
        /// allowed, so "PUMP" edited as "PUMP" passes. The missing-items case throws, and the catch
        /// block turns that into an error dialog and a false result.
        /// </summary>
        private async Task<bool> ValidationCheck()
        {
            try
            {
                bool itemListcheckFlag = false;

                if (string.IsNullOrEmpty(ServiceableItemTypeCode) || string.IsNullOrWhiteSpace(ServiceableItemTypeCode))
                {
                    MessageBox.Show(SystemVariables.CodeRequired, SystemVariables.ApplicationProductName, MessageBoxButton.OK,MessageBoxImage.Asterisk);
                    return false;
                }
                else if (new ObservableCollection<Palladium.Entities.ServiceableItemTypesEntity>(await _serviceableItemsTypesDB.GetServiceableItemTypes()).Any(x => x.ServiceableItemTypeCode == ServiceableItemTypeCode) && ServiceableItemTypeCode != _oldServiceableItemCode)
                {
                    MessageBox.Show(SystemVariables.CodeAlreadyExists, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return false;
                }
                else if (ServiceableItemTypesOptFieldsEntities != null && ServiceableItemTypesOptFieldsEntities.Count > 0)
                {
                    foreach (var item in ServiceableItemTypesOptFieldsEntities)
                    {                        
                        // The check uses FieldType; a row whose type is still 0 needs no items.
                        if (item.FieldType == 3) // combo box
                        {
                            if(string.IsNullOrEmpty(item.ItemList) || string.IsNullOrWhiteSpace(item.ItemList))
                            {
                                itemListcheckFlag = true;
                                break;
                            }
                        }
                    }

                    if (itemListcheckFlag == true)
                    {
                        throw new InvalidUserOperationException("Drop-down List Items Need to be Specified.");
                    }

                }
                
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }
        /// <summary>
        /// Only raises the close event; the form fields and grid rows are kept until the next
        /// OpenAddForm resets them.
        /// </summary>
        public void CloseAddForm()
        {
            try
            {
                //Close Popup Form
                if (eventCloseAddForm != null)
                {
                    eventCloseAddForm.Invoke();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
        /// <summary>
        /// Adds a blank field row only when none exists, so a repeated command never stacks blank
        /// rows.
        /// </summary>
        private void InsertNewBalnkRow()
        {
            try
            {
                if (ServiceableItemTypesOptFieldsEntities != null)
                {
                    if (!ServiceableItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 && string.IsNullOrEmpty(x.Description)))
                    {
                        BlankRowForFieldTypeDetails(true); // ADD BLANK ROW
                    }
                }    
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// For a row whose SelectedFieldType is 3, asks the view to open the item picker with the
        /// row's current items. For any other type, it only turns off item-list entry for the row.
        /// This reads SelectedServiceableItemTypeOptField without a null check; if it is null, the
        /// catch block shows the exception.
        /// </summary>
        private void AddItemsToComboBoxList()
        {
            try
            {
                if (SelectedServiceableItemTypeOptField.SelectedFieldType == 3)
                {
                    //To Open Item List Picker Form
                    if (EventOpenAddItemListPicker != null)
                    {
                        EventOpenAddItemListPicker.Invoke((!string.IsNullOrEmpty(SelectedServiceableItemTypeOptField.ItemList) ? SelectedServiceableItemTypeOptField.ItemList : string.Empty));
                    }

                }
                else
                {
                    SelectedServiceableItemTypeOptField.IsEnabledItemList = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region Navigations
        /// <summary>
        /// Each command is created once in the constructor and bound by the view.
        /// OpenAddFormCommand takes the edit flag as its parameter.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand DeleteFieldDetailCommand { get; set; }
        public RelayCommand SaveServiceableItemTypeCommand { get; set; }
        public RelayCommand SelectedFieldTypeChangedCommand { get; set; }
        public RelayCommand InsertNewBalnkRowCommand { get; set; }
        public RelayCommand AddItemsToComboBoxListCommand { get; set; }

        #endregion Navigation
    }
}
