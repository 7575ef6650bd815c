/*
 * Edits a list of province names in a grid, keeping a master list loaded from ProvinceDB and a
 * separate working list of clones that the grid shows, plus one blank row for typing a new name.
 * Edits are checked and copied into the master list by UpdateProvinceList after each cell edit,
 * typing into SearchText rebuilds the working list from the master, and SaveProvinces writes only
 * the master list back. Each working row keeps its last accepted name in ProvinceOld, which is how
 * changed rows are found and how rejected edits are undone.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight.CommandWpf;
using System.Windows;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    public class ProvinceViewModel : BaseViewModel
    {
        ProvinceDB _provinceDB;
        /// <summary>
        /// Master list that SaveProvinces persists; it is null until the asynchronous load in
        /// GetProvinces finishes.
        /// </summary>
        private ObservableCollection<ProvinceEntity> _provinceEntities;

        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand CheckBlankRowCommand { get; set; }
        public RelayCommand AfterEditCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;
        /// <summary>
        /// Set to true just before CloseForm raises eventCloseForm, so a handler can tell a save
        /// from a cancel.
        /// </summary>
        public bool IsSaved = false;

        private ProvinceEntity _selectedProvinceEntity;
        private ObservableCollection<ProvinceEntity> _selectedProvinceEntities;
        private string _searchTaxt;

        public string SearchText
        {
            get => _searchTaxt;
            set
            {
                _searchTaxt = value;
                RaisePropertyChanged(() => SearchText);
                // Each keystroke discards the working rows and rebuilds them from the master list.
                FilterRecord();
            }
        }

        public ObservableCollection<ProvinceEntity> ProvinceEntities
        {
            get { return _provinceEntities; }
            set
            {
                _provinceEntities = value;
                RaisePropertyChanged(() => ProvinceEntities);
            }
        }

        public ProvinceEntity SelectedProvinceEntity
        {
            get => _selectedProvinceEntity;
            set
            {
                _selectedProvinceEntity = value;
                RaisePropertyChanged(() => SelectedProvinceEntity);
            }
        }

        public ObservableCollection<ProvinceEntity> SelectedProvinceEntities
        {
            get => _selectedProvinceEntities;
            set
            {
                _selectedProvinceEntities = value;
                RaisePropertyChanged(() => SelectedProvinceEntities);
            }
        }

        public ProvinceViewModel()
        {
            _provinceDB = new ProvinceDB();
            SelectedProvinceEntities = new ObservableCollection<ProvinceEntity>();
            CheckBlankRowCommand = new RelayCommand(ValidateGridAddNewIfNeeded);
            AfterEditCommand = new RelayCommand(UpdateProvinceList);
            DeleteCommand = new RelayCommand(DeleteProvince);
            SaveCommand = new RelayCommand(SaveProvinces);
            CloseFormCommand = new RelayCommand(CloseForm);

            // GetProvinces is async void, so the constructor returns before the rows exist.
            GetProvinces();
        }

        public void CloseForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }

        private async void GetProvinces()
        {
            var provinceEntities = await _provinceDB.GetAllProvinces();

            ProvinceEntities = new ObservableCollection<ProvinceEntity>(provinceEntities);
            foreach (var item in ProvinceEntities)
            {
                // The grid edits clones, so the master list changes only through
                // UpdateProvinceList.
                ProvinceEntity provinceEntity = (ProvinceEntity)item.Clone();
                SelectedProvinceEntities.Add(provinceEntity);
            }
            // Adds the blank entry row, which the next line then selects.
            ValidateGridAddNewIfNeeded();
            SelectedProvinceEntity = SelectedProvinceEntities.FirstOrDefault(p => p.Province == null);
        }

        /// <summary>
        /// Any failure shows an error and leaves IsSaved false and the form open; writes already
        /// awaited before the failure stay done.
        /// </summary>
        private async void SaveProvinces()
        {
            try
            {
                foreach (ProvinceEntity modifiedProvince in ProvinceEntities)
                {
                    // Rows from the database have a positive id, and they are sent only when
                    // Province differs from ProvinceOld; rows added with id 0 are inserted only
                    // when they have a name.
                    if (modifiedProvince.ProvinceId > 0)
                    {
                        if (modifiedProvince.Province != modifiedProvince.ProvinceOld)
                            await _provinceDB.EditProvince(modifiedProvince);
                    }
                    else if (!String.IsNullOrEmpty(modifiedProvince.Province))
                        await _provinceDB.AddProvince(modifiedProvince);
                }
                IsSaved = true;
                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }
        private async void DeleteProvince()
        {
            try
            {
                if (SelectedProvinceEntity == null)
                    return;
                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    return;
                // Rows with id 0 exist only in memory, so nothing is deleted from the database for
                // them; the delete call passes the name, not the id.
                if (SelectedProvinceEntity.ProvinceId != 0)
                    await _provinceDB.DeleteProvince(SelectedProvinceEntity.Province);
                // Only the working row is removed, and the blank row (null name) is never removed.
                if (!String.IsNullOrEmpty(SelectedProvinceEntity.Province))
                    SelectedProvinceEntities.Remove(SelectedProvinceEntity);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        private void UpdateProvinceList()
        {
            try
            {
                // Clearing a name leaves two empty rows, the cleared one and the blank entry row.
                // Example: "Ontario" cleared gives Province null and ProvinceOld "Ontario", so the
                // old name is restored and the edit is rejected.
                if (SelectedProvinceEntities.Where(p => String.IsNullOrWhiteSpace(p.Province)).Count() > 1)
                {
                    string oldValue = SelectedProvinceEntities.Where(p => p.Province == null && p.ProvinceOld != p.Province)
                                                              .FirstOrDefault().ProvinceOld;
                    SelectedProvinceEntities.FirstOrDefault(p => p.ProvinceOld == oldValue).Province = oldValue;
                    throw new InvalidUserOperationException(ExceptionMessage.NameNotNullMessage);
                }

                if (SelectedProvinceEntities.Where(p => p.Province != p.ProvinceOld).FirstOrDefault() != null)
                {
                    string newValue = SelectedProvinceEntities.Where(p => p.Province != p.ProvinceOld).FirstOrDefault().Province;
                    // The match ignores case. Example: renaming "Quebec" to "ontario" while
                    // "Ontario" exists counts 2, so the row gets back ProvinceOld "Quebec" and an
                    // error names "ontario".
                    if (SelectedProvinceEntities.Where(p => p.Province != null && p.Province.ToLower() == newValue.ToLower()).Count() > 1)
                    {
                        string oldValue = SelectedProvinceEntities.Where(p => p.Province == newValue && p.ProvinceOld != p.Province)
                                                                  .FirstOrDefault().ProvinceOld;
                        SelectedProvinceEntities.FirstOrDefault(p => p.ProvinceOld == oldValue).Province = oldValue;
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.NameExistMessage, newValue));
                    }
                }
                // Renames find their master row by the old name; the filled blank row has
                // ProvinceOld null, finds no master row and is added to the master list with id 0.
                foreach (var objProvince in SelectedProvinceEntities.Where(p => p.Province != p.ProvinceOld))
                {
                    if (ProvinceEntities.FirstOrDefault(p => p.Province == objProvince.ProvinceOld) != null)
                        ProvinceEntities.FirstOrDefault(p => p.Province == objProvince.ProvinceOld).Province = objProvince.Province;
                    else
                        ProvinceEntities.Add(new ProvinceEntity
                        {
                            Province = objProvince.Province,
                            ProvinceId = 0
                        });
                    // Accepting the edit makes ProvinceOld match again, so the row is not seen as
                    // changed on the next pass.
                    objProvince.ProvinceOld = objProvince.Province;
                }
                // Once the blank row has been filled, a new blank row is added and selected.
                ValidateGridAddNewIfNeeded();
                SelectedProvinceEntity = SelectedProvinceEntities.Where(p => p.Province == null).FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        private void ValidateGridAddNewIfNeeded()
        {
            try
            {
                // No blank row is added while a search is active, because filtered rows are not
                // meant for new entries.
                if (!SelectedProvinceEntities.Any(p => p.Province == null) && string.IsNullOrEmpty(SearchText))
                {
                    SelectedProvinceEntities.Add(new ProvinceEntity
                    {
                        Province = null,
                        ProvinceOld = null,
                        ProvinceId = 0
                    });
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void FilterRecord()
        {
            // Does nothing until GetProvinces has filled the master list.
            if (ProvinceEntities != null)
            {
                SelectedProvinceEntities.Clear();
                foreach (var item in ProvinceEntities)
                {
                    ProvinceEntity provinceEntity = (ProvinceEntity)item.Clone();
                    SelectedProvinceEntities.Add(provinceEntity);
                }
                if (!String.IsNullOrEmpty(SearchText))
                {
                    // Replaces the collection instance with rows whose name contains the text,
                    // ignoring case; the property setter tells the grid to rebind.
                    SelectedProvinceEntities = new ObservableCollection<ProvinceEntity>(SelectedProvinceEntities.Where(a => a.Province.ToLower().Contains(SearchText.ToLower())));
                }
                else
                {
                    // The fresh clones are treated as unchanged before the blank row is added
                    // back.
                    foreach (var objProvince in SelectedProvinceEntities.Where(p => p.Province != p.ProvinceOld))
                    {
                        objProvince.ProvinceOld = objProvince.Province;
                    }
                    ValidateGridAddNewIfNeeded();
                }
            }
        }
    }
}
