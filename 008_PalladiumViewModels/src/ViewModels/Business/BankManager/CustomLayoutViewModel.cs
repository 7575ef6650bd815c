/*
 * Lists saved import layouts and lets the user add, edit or delete one through CustomLayoutDB. The
 * constructor loads the list, and each delete or dialog pass reloads LayoutEntities as a fresh
 * collection. Adding or editing builds an ImportTemplateViewModel and raises
 * EventOpenImportTemplate for the view to show it. For a new layout, Result is read as soon as
 * that handler returns, so a save happens only if the handler blocks until the dialog closes.
 * Errors go to ErrorDialog and are not passed on.
 */
using Palladium.DataAccess.Repository.Business.BankManager;
using Palladium.Entities;
using Palladium.Entities.Business;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;
using System.Linq.Expressions;
using System;
using Palladium.CustomControls;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;
using System.Collections.Generic;

namespace Palladium.ViewModels.ViewModels.Business.BankManager
{
    public class CustomLayoutViewModel : BaseViewModel
    {
        /// <summary>
        /// Created once in the constructor and used for every query, insert and delete in this
        /// class.
        /// </summary>
        private CustomLayoutDB _customLayoutDB;

        public CustomLayoutViewModel()
        {
            // The bool parameter selects the mode: true edits the selected layout, false creates a
            // new one.
            this.NewLayoutCommand = new RelayCommand<bool>(OpenImportLayout);
            this.DeleteLayoutCommand = new RelayCommand(DeleteLayout);

            this.LayoutEntity = new ImportLayoutEntity();
            this._customLayoutDB = new CustomLayoutDB();

            // This must run after _customLayoutDB is assigned above, or the load would hit a null
            // reference.
            this.GetImportLayouts();
        }

        public delegate void DlgtOpenImportTemplate(ImportTemplateViewModel importTemplateViewModel);

        public event DlgtOpenImportTemplate EventOpenImportTemplate;
        public RelayCommand<bool> NewLayoutCommand { get; set; }
        public RelayCommand DeleteLayoutCommand { get; set; }
        /// <summary>
        /// Holds the layout that SaveLayout writes; after a new layout is confirmed, it is replaced
        /// by the dialog's entity.
        /// </summary>
        public ImportLayoutEntity LayoutEntity { get; set; }

        private ImportLayoutEntity _selectedLayoutEntity;
        public ImportLayoutEntity SelectedLayoutEntity
        {
            get
            {
                return _selectedLayoutEntity;
            }
            set
            {
                _selectedLayoutEntity = value;
                RaisePropertyChanged(() => SelectedLayoutEntity);
            }
        }

        private ObservableCollection<ImportLayoutEntity> _layoutEntities;
        public ObservableCollection<ImportLayoutEntity> LayoutEntities
        {
            get
            {
                return _layoutEntities;
            }
            set
            {
                _layoutEntities = value;
                RaisePropertyChanged(() => LayoutEntities);
            }
        }

        private void DeleteLayout()
        {
            try
            {
                // With nothing selected, or with the user answering No, the method leaves the list
                // untouched.
                if (SelectedLayoutEntity == null)
                    return;
                var result = MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (result == DialogResult.No)
                    return;
                // Layouts are deleted by LayoutName alone, so the name acts as the key. The reload
                // then drops the row from the bound list.
                _customLayoutDB.DeleteImportLayout(SelectedLayoutEntity.LayoutName);
                GetImportLayouts();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void GetImportLayouts()
        {
            try
            {
              // Replacing the whole collection raises one change notification for the list; if the
              // query throws, the old list stays in place.
              LayoutEntities = new ObservableCollection<ImportLayoutEntity>(_customLayoutDB.GetImportLayouts());
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenImportLayout(bool IsEdit)
        {
            try
            {
                // Edit mode needs a selection, but a new layout ignores the selection entirely.
                if (IsEdit && SelectedLayoutEntity == null)
                    return;
                string sourceFilePath = "";
                CustomLayoutHelper customLayoutHelper = new CustomLayoutHelper();
                List<ImportExportSystemFieldEntity> objFields = customLayoutHelper.GetImportExportSystemFieldEntityList();
                // An empty path and no header flag open the dialog with no file chosen yet.
                ImportTemplateViewModel importTemplateViewModel = new ImportTemplateViewModel(sourceFilePath, false, objFields);
                // With no subscriber, no dialog opens and the list is not reloaded.
                if (EventOpenImportTemplate != null)
                {
                    if(IsEdit)
                    {
                        // Mappings are fetched fresh by layout name on each edit and replace any
                        // held on the entity; LoadEditForm then copies them into the dialog's
                        // list.
                        SelectedLayoutEntity.ImportLayoutMappings = new ObservableCollection<ImportLayoutMapping>(_customLayoutDB.GetImportLayoutMappings(SelectedLayoutEntity.LayoutName));
                        importTemplateViewModel.LoadEditForm(SelectedLayoutEntity);
                        // The edit path saves nothing after the event returns.
                        EventOpenImportTemplate(importTemplateViewModel);                      
                    }
                    else
                    {
                        EventOpenImportTemplate(importTemplateViewModel);
                        // Result is true only when the dialog's OK passed its mandatory-field
                        // check.
                        if (importTemplateViewModel.Result)
                        {
                            LayoutEntity = importTemplateViewModel.LayoutEntity;
                            SaveLayout();
                        }
                    }
                    // Reload after either path so that a newly added layout appears in the list.
                    GetImportLayouts();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Inserts LayoutEntity as it stands; failures are shown in ErrorDialog and not rethrown,
        /// so the caller cannot tell whether the insert worked.
        /// </summary>
        public void SaveLayout()
        {
            try
            {
                _customLayoutDB.AddCustomLayout(LayoutEntity);
            }         
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
