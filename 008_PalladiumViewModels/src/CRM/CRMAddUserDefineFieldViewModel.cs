/*
 * Backs a form for defining a CRM user-defined field. It holds the field being edited in a
 * CRMItemTypeOptFieldsEntity, loads the field types for a picker, and manages a list of combo
 * items that the user can filter and delete. Two item collections work together:
 * ItemListForComboEntitiesCopy is the full list, and ItemListForComboEntities is what is shown,
 * rebuilt from the copy whenever SearchText changes. Choosing a field type switches whether the
 * item list can be edited.
 */
namespace Palladium.ViewModels.CRM
{
    using GalaSoft.MvvmLight.Command;
    using Palladium.DataAccess.Repository.CRM;
    using Palladium.Entities;
    using Palladium.Entities.Workshop;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using CustomControls;

    public class CRMAddUserDefineFieldViewModel : BaseViewModel
    {
        #region Public properties
        /// <summary>
        /// Repository created in the constructor; FillFieldTypeList reads the field types through
        /// it.
        /// </summary>
        CRMAddUserDefineFieldDB _cRMAddUserDefineFieldDB = null;
        private string _searchText;
        private bool _isOKEnabled;
        private CRMItemTypeOptFieldsEntity _cRMItemTypeOptFields;
        private ObservableCollection<FieldTypeMasterEntity> _fieldTypeList;

        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                // The new text is stored before SetSearchRowSelected runs, because the filter
                // reads SearchText rather than the setter's value.
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        public CRMItemTypeOptFieldsEntity CRMItemTypeOptFields
        {
            get
            {
                return _cRMItemTypeOptFields;
            }
            set
            {
                _cRMItemTypeOptFields = value;
                RaisePropertyChanged("CRMItemTypeOptFields");
            }
        }

        public ObservableCollection<FieldTypeMasterEntity> FieldTypeList
        {
            get { return _fieldTypeList; }
            set { _fieldTypeList = value; RaisePropertyChanged("FieldTypeList"); }
        }
        #endregion

        #region Commands
        public RelayCommand SelectedFieldTypeChangedCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        #endregion

        #region Methods
        public CRMAddUserDefineFieldViewModel()
        {
            try
            {
                _cRMAddUserDefineFieldDB = new CRMAddUserDefineFieldDB();
                // Every nested collection and selection is created up front, so bindings and
                // DeleteClick have objects to work on before anything is loaded.
                CRMItemTypeOptFields = new CRMItemTypeOptFieldsEntity { ItemListForComboEntities = new ObservableCollection<ItemListEntity>(), SelectedFieldTypeEntity = new FieldTypeMasterEntity(), SelectedComboItem = new ItemListEntity(), ItemListForComboEntitiesCopy = new ObservableCollection<ItemListEntity>() };
                CRMItemTypeOptFields.IsInactive = false;
                FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>();
                SelectedFieldTypeChangedCommand = new RelayCommand(SelectedFieldTypeChanged);
                DeleteCommand = new RelayCommand(DeleteClick);
                // FillFieldTypeList is async void, so the constructor returns before the field
                // types arrive and FieldTypeList stays empty until then; errors after its first
                // await are shown by its own catch, not the one here.
                FillFieldTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void DeleteClick()
        {
            try
            {
                // The item is removed from both the shown list and the full copy, because removing
                // it only from the shown list would bring it back the next time SearchText
                // rebuilds that list from the copy. A filtered list holds the same item objects as
                // the copy, so one reference matches in both. Remove returns false without error
                // when the item is absent.
                CRMItemTypeOptFields.ItemListForComboEntities.Remove(CRMItemTypeOptFields.SelectedComboItem);
                CRMItemTypeOptFields.ItemListForComboEntitiesCopy.Remove(CRMItemTypeOptFields.SelectedComboItem);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void FillFieldTypeList()
        {
            try
            {
                var list = await _cRMAddUserDefineFieldDB.GetFieldTypeList();
                // The list is replaced rather than filled, so the setter tells the picker about
                // the new collection.
                FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>(list);
                // A placeholder with ID 0 goes in at index 0 and is then selected, so the picker
                // starts on it rather than on a real type.
                FieldTypeList.Insert(0, new FieldTypeMasterEntity { ID = 0, FieldType = "--Select--" });
                CRMItemTypeOptFields.SelectedFieldTypeEntity = FieldTypeList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void SelectedFieldTypeChanged()
        {
            try
            {
                if (CRMItemTypeOptFields.SelectedFieldTypeEntity != null)
                {
                    // Only a SelectedFieldType of 3 opens the item list. Any other value disables
                    // the list, hides its button and blanks ItemList, so text entered for an
                    // earlier choice does not remain.
                    if (CRMItemTypeOptFields.SelectedFieldType == 3)
                    {
                        CRMItemTypeOptFields.IsEnabledItemList = true;
                        CRMItemTypeOptFields.IsVisibleItemListBtn = true;
                    }
                    else
                    {
                        CRMItemTypeOptFields.IsEnabledItemList = false;
                        CRMItemTypeOptFields.ItemList = string.Empty;
                        CRMItemTypeOptFields.IsVisibleItemListBtn = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void SetSearchRowSelected()
        {
            try
            {
                // Filtering needs a non-empty copy; with a null or empty copy neither branch runs
                // and the shown list is left as it is. The match is a case-insensitive substring
                // test: with a copy of Red, Green and Blue, SearchText "RE" shows Red and Green.
                if (CRMItemTypeOptFields != null && CRMItemTypeOptFields.ItemListForComboEntitiesCopy != null && CRMItemTypeOptFields.ItemListForComboEntitiesCopy.Count > 0 && !string.IsNullOrEmpty(SearchText))
                {
                    CRMItemTypeOptFields.ItemListForComboEntities = new ObservableCollection<ItemListEntity>(CRMItemTypeOptFields.ItemListForComboEntitiesCopy.Where(a => a.ItemName.ToLower().Contains(SearchText.ToLower())));
                }
                else if (CRMItemTypeOptFields != null && CRMItemTypeOptFields.ItemListForComboEntitiesCopy != null && CRMItemTypeOptFields.ItemListForComboEntitiesCopy.Count > 0 && string.IsNullOrEmpty(SearchText))
                {
                    // An empty search restores the whole copy as a new collection, so the shown
                    // list and the copy remain separate collections.
                    CRMItemTypeOptFields.ItemListForComboEntities = new ObservableCollection<ItemListEntity>(CRMItemTypeOptFields.ItemListForComboEntitiesCopy);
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
