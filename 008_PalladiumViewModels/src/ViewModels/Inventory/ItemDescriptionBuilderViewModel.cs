/*
 * Builds an item description from a list of labelled parts, and leaves closing the form and
 * building field controls to the view through events. The constructor wraps the supplied list in
 * two separate collections, wires the three commands and builds a first description.
 * GenerateDescription joins each non-empty LabelValue into ItemDescription. The clear command
 * blanks every LabelValue, asks the view to rebuild its field controls in edit mode, then
 * regenerates the text. Save and close both raise EventCloseAddForm and differ only in the flag
 * they pass, while GetDiscriptionValueList fetches the choices for one field from the repository.
 */
using GalaSoft.MvvmLight;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels.ViewModels.Inventory
{
    public class ItemDescriptionBuilderViewModel : BaseViewModel
    {
        #region Fileds
        /// <summary>
        /// Repository created in the constructor and used only by GetDiscriptionValueList to load
        /// the value choices for one field.
        /// </summary>
        InvItemDescriptionDB _invItemDescriptionDB;
        private string _itemNumber;
        private string _itemDescription;
        private ObservableCollection<InvItemDescriptionEntity> _itemDescriptionEntities;
        private ObservableCollection<InvItemDescriptionEntity> _tempItemDescriptionEntities;
        private InvItemDescriptionEntity _selectedItemDescriptionEntity;
        #endregion

        #region CustomControls
        /// <summary>
        /// Public field rather than a notifying property, so replacing it raises no change
        /// notification to bindings.
        /// </summary>
        public InventoryUserField ItemTypeFieldControl;
        #endregion


        #region Properties
        /// <summary>
        /// Item Number
        /// </summary>
        public string ItemNumber
        {
            get => _itemNumber;
            set
            {
                _itemNumber = value;
                RaisePropertyChanged(() => ItemNumber);
            }
        }
        /// <summary>
        /// Item Description
        /// </summary>
        public string ItemDescription
        {
            get => _itemDescription;
            set
            {
                _itemDescription = value;
                RaisePropertyChanged(() => ItemDescription);
            }
        }

        /// <summary>
        /// item Description
        /// </summary>
		public ObservableCollection<InvItemDescriptionEntity> ItemDescriptionEntities
        {
            get => _itemDescriptionEntities;
            set
            {
                _itemDescriptionEntities = value;
                RaisePropertyChanged(() => ItemDescriptionEntities);
            }
        }
        /// <summary>
        ///     This is used , when we want to reset Data , While Editing
        /// </summary>
        public ObservableCollection<InvItemDescriptionEntity> TempItemDescriptionEntities
        {
            get => _tempItemDescriptionEntities;
            set
            {
                _tempItemDescriptionEntities = value;
                RaisePropertyChanged(() => TempItemDescriptionEntities);
            }
        }

        /// <summary>
        /// Selected Item Description
        /// </summary>
		public InvItemDescriptionEntity SelectedItemDescriptionEntity
        {
            get => _selectedItemDescriptionEntity;
            set
            {
                _selectedItemDescriptionEntity = value;
                RaisePropertyChanged(() => SelectedItemDescriptionEntity);
            }
        }
        #endregion

        #region EventHandlers

        /// <summary>
        /// Raised with true by the save command and false by the close command; with no subscriber
        /// both commands do nothing at all.
        /// </summary>
        public event dlgtCloseAddForm EventCloseAddForm;
        /// <summary>
        /// Raised by LoadItemFields with its edit-mode flag; the enable event below is only raised
        /// when this one has a subscriber.
        /// </summary>
        public event DlgtAddItemTypeUserControl EventAddItemTypeUserControl;
        public event DlgtEnabledFieldTypesUserControl EventEnabledFieldTypesUserControl;
        #endregion

        #region Commands
        /// <summary>
        /// Gets the save item description command.
        /// </summary>
        /// <value>
        /// The save item description command.
        /// </value>
        public RelayCommand SaveItemDescriptionCommand { get; set; }


        /// <summary>
        /// Gets the close add form command.
        /// </summary>
        /// <value>
        /// The close add form command.
        /// </value>
        public RelayCommand CloseAddFormCommand { get; set; }
        /// <summary>
        /// Gets the clear description command.
        /// </summary>
        /// <value>
        /// The clear description command.
        /// </value>
        public RelayCommand ClearDescriptionCommand { get; set; }

        #endregion


        #region Constructor
        /// <summary>
        /// Initializes a new instance of the <see cref="ItemDescriptionBuilderViewModel"/> class.
        /// </summary>
        public ItemDescriptionBuilderViewModel(List<InvItemDescriptionEntity> invItemDescriptionEntities)
        {
            // Exceptions are shown in a dialog and not rethrown, so any member assigned after the
            // failing step keeps its default value.
            try
            {
                ItemTypeFieldControl = new InventoryUserField();
                _invItemDescriptionDB = new InvItemDescriptionDB();
                SelectedItemDescriptionEntity = new InvItemDescriptionEntity();
                ItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>(invItemDescriptionEntities);
                // A second collection built from the same input list, separate from
                // ItemDescriptionEntities.
                TempItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>(invItemDescriptionEntities);
                SaveItemDescriptionCommand = new RelayCommand(SaveItemDescriptionClick);
                CloseAddFormCommand = new RelayCommand(CloseAddFormClick);
                ClearDescriptionCommand = new RelayCommand(ClearDescriptionClick);
                // Runs after ItemDescriptionEntities is set, so the first ItemDescription reflects
                // the label values passed in.
                GenerateDescription();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region EventHandlers
        /// <summary>
        /// Handles the clear description click.
        /// </summary>
        private void ClearDescriptionClick()
        {
            try
            {
                // Blanks every part first, so the GenerateDescription call below yields an empty
                // ItemDescription.
                foreach (InvItemDescriptionEntity itemDescriptio in ItemDescriptionEntities)
                {
                    itemDescriptio.LabelValue = string.Empty;
                }
                // Passes true so the view rebuilds its field controls in edit mode; nothing
                // happens if no handler is attached.
                LoadItemFields(true);
                GenerateDescription();
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Loads the item fields.
        /// </summary>
        /// <param name="isEditMode">if set to <c>true</c> [is edit mode].</param>
        public void LoadItemFields(bool isEditMode = false)
        {
            try
            {
                // The enable event is nested so it fires only after the view has rebuilt its
                // controls, and it is always raised with true here.
                if (EventAddItemTypeUserControl != null)
                {
                    EventAddItemTypeUserControl(isEditMode);
                    if (EventEnabledFieldTypesUserControl != null)
                        EventEnabledFieldTypesUserControl(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Handles the close add form click.
        /// </summary>
        private void CloseAddFormClick()
        {
            try
            {
                if (EventCloseAddForm != null)
                    EventCloseAddForm(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Handles the save item description click.
        /// </summary>
        private void SaveItemDescriptionClick()
        {
            try
            {
                if (EventCloseAddForm != null)
                    EventCloseAddForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Generates the description.
        /// </summary>
        public void GenerateDescription()
        {
            try
            {
                // For label values "Red", null and "Large", the loop builds "Red Large " and Trim
                // gives "Red Large"; an empty list gives an empty string. Whitespace-only values
                // pass the IsNullOrEmpty check and are appended, but Trim strips them at either
                // end.
                var temp = string.Empty;
                foreach (InvItemDescriptionEntity itemDescription in ItemDescriptionEntities)
                {
                    if (!string.IsNullOrEmpty(itemDescription.LabelValue))
                        temp = temp + itemDescription.LabelValue + " ";
                }
                ItemDescription = temp.Trim();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Gets the discription value list.
        /// </summary>
        /// <param name="filedName">Name of the filed.</param>
        /// <returns></returns>
        public async Task<ObservableCollection<string>> GetDiscriptionValueList(string filedName)
        {
            // The new ObservableCollection is never null, and the catch also returns an empty
            // collection, so callers never receive null from this method.
            try
            {
                return new ObservableCollection<string>(
                   await _invItemDescriptionDB.GetItemDescriptionFieldListbyFieldName(filedName));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return new ObservableCollection<string>();
            }
        }
        #endregion

        #region delegates
        // ChangeArticle values for datarows fields value list to list of controles
        public delegate void DlgtAddItemTypeUserControl(bool isEditMode);

        /// <summary>
        /// Only raised by LoadItemFields, which always passes true for isAdjust.
        /// </summary>
        public delegate void DlgtEnabledFieldTypesUserControl(bool isAdjust);

        // Delegate for user control close event
        public delegate void dlgtCloseAddForm(bool result);
        #endregion

    }
}
