/*
 * Backs a screen that lists building locations and lets the user add or delete them. The
 * constructor wires the commands and loads the list from BuildingLocationDB. Each load replaces
 * the whole collection and selects its first row. A single working entity holds the form fields.
 * OpenAddForm fills it either blank or from SelectedItem and raises eventOpenAddForm.
 * SaveBuildingLocation passes that same entity to AddBuildingLocation, closes the form through
 * eventCloseAddForm and reloads. Delete asks for a Yes/No confirmation before removing
 * SelectedItem by ID and reloading.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.FixedAssets
{
   public class BuildingLocationViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised with true when the form opens for an existing row and false for a blank one, so
        /// subscribers can show the form in the matching mode.
        /// </summary>
        public delegate void dlgtOpenAddForm(Boolean isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Working copy that the form edits; the ID, Building, Floor and Room properties read and
        /// write it, and save sends this instance rather than SelectedItem.
        /// </summary>
        private BuildingLocationEntity _buildingLocationEntity;
        private BuildingLocationEntity _selectedItem;
        BuildingLocationDB _buildingLocationdb;

        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        private ObservableCollection<BuildingLocationEntity> _buildingLocationEntities { get; set; }
        public RelayCommand SaveCommand { get; set; }

        public RelayCommand DeleteCommand { get; set; }
        public ObservableCollection<BuildingLocationEntity> BuildingLocationEntities
        {
            get { return _buildingLocationEntities; }
            set { _buildingLocationEntities = value; RaisePropertyChanged(() => BuildingLocationEntities); }
        }

        private BuildingLocationEntity buildingLocationEntity
        {
            get { return _buildingLocationEntity; }
            set { _buildingLocationEntity = value; RaisePropertyChanged(() => buildingLocationEntity); }
        }

        public BuildingLocationEntity SelectedItem
        {
            get { return _selectedItem; }
            set { _selectedItem = value; RaisePropertyChanged(() => SelectedItem); }
        }

        public long ID
        {
            get { return buildingLocationEntity.ID; }
            set { buildingLocationEntity.ID = value; RaisePropertyChanged(() => ID); }
        }
        public string Building
        {
            get { return buildingLocationEntity.BuildingName; }
            // Trimming means a name made only of spaces is stored as empty, so IsValidSave reports
            // false for it.
            set { buildingLocationEntity.BuildingName = value.Trim(); RaisePropertyChanged(() => Building); }
        }
        public string Floor
        {
            get { return buildingLocationEntity.Floor; }
            set { buildingLocationEntity.Floor = value; RaisePropertyChanged(() => Floor); }
        }
        public string Room
        {
            get { return buildingLocationEntity.Room; }
            set { buildingLocationEntity.Room = value; RaisePropertyChanged(() => Room); }
        }

        public bool IsValidSave
        {
            get
            {
                // Only the building name is required; Floor and Room may stay empty.
                if (Building == null || Building == string.Empty)
                    return false;
                return true;
            }
        }

        public bool IsEnabled
        {
            get
            {
                return _isEnabled;
            }
            set
            {
                _isEnabled = value;
                RaisePropertyChanged(() => IsEnabled);
            }
        }
        /// <summary>
        /// Starts true so a new form is editable; OpenAddForm sets it to false when it loads an
        /// existing row.
        /// </summary>
        bool _isEnabled = true;

        public BuildingLocationViewModel()
        {
            _buildingLocationdb = new BuildingLocationDB();
            buildingLocationEntity = new BuildingLocationEntity();
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SaveCommand = new RelayCommand(SaveBuildingLocation);
            DeleteCommand = new RelayCommand(DeleteBuildinglocation);
            // GetBuildingLocation is async void, so the constructor returns before the list has
            // arrived.
            GetBuildingLocation();
        }

        #region methods
        public void OpenAddForm(Boolean isEditForm)
        {
            // In edit mode with nothing selected, no field changes and no event fires, so the form
            // does not open.
            if (isEditForm)
            {
                if (SelectedItem != null)
                {
                    // Values are copied field by field, so typing in the form leaves the row shown
                    // in the list unchanged until a save and reload.
                    ID = SelectedItem.ID;
                    Building = SelectedItem.BuildingName;
                    Floor = SelectedItem.Floor;
                    Room = SelectedItem.Room;
                    IsEnabled = false;

                    if (eventOpenAddForm != null)
                        eventOpenAddForm(isEditForm);
                }
            }
            else
            {
                // Resets the working entity to blanks with ID 0 before the form is shown, so
                // leftovers from an earlier edit are not reused.
                ID = 0;
                Building = string.Empty;
                Floor = string.Empty;
                Room = string.Empty;
                IsEnabled = true;

                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm);
            }

        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }

        public async void GetBuildingLocation()
        {
            try
            {
                var dataList = await _buildingLocationdb.GetBuildingLocation();
                BuildingLocationEntities = new ObservableCollection<BuildingLocationEntity>(dataList);
                // Selects the first row, or null when the list is empty, so Delete and edit have a
                // target after every reload.
                SelectedItem = BuildingLocationEntities.Count > 0 ? BuildingLocationEntities.FirstOrDefault() : null;
            }
            catch (Exception ex)
            {
                // On failure the previous collection and selection stay in place, and the error is
                // only shown in a dialog.
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void SaveBuildingLocation()
        {
            try
            {
                await _buildingLocationdb.AddBuildingLocation(buildingLocationEntity);
                // The form closes only after the write succeeds; if the write throws, the form
                // stays open with the entered values.
                CloseAddForm();
                GetBuildingLocation();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        public async void DeleteBuildinglocation()
        {

            try
            {
                if (SelectedItem != null)
                {
                    string confirmation = SystemVariables.Deleteconfirmation;
                    // Only an explicit No cancels; with YesNo buttons the only other result is
                    // Yes.
                    if (MessageBox.Show(confirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;
                    // Removes the row by the selected ID, then reloads so the list and the
                    // selection reflect the stored data.
                    await _buildingLocationdb.DeleteBuildingLocation(SelectedItem.ID);
                    GetBuildingLocation();
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        #endregion methods

        #region Implementation of IDataErrorInfo
        /// <summary>
        /// Notifies that the save state may have changed; reports no error.
        /// </summary>
        /// <param name="columnName">This instance property name to validate.</param>
        /// <returns><see cref="string.Empty"/>.</returns>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }
        #endregion Implementation of IDataErrorInfo

        }


}
