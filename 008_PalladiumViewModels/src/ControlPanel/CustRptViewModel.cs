/*
 * Manages the list of custom report files and the add/edit form for a single report. OpenAddForm
 * fills or clears the shared CustRptEntity through the wrapper properties, then raises
 * eventOpenAddForm so the view can show the form. Save and Edit first check that Path exists on
 * disk, then write through CustRptDB, close the form and reload the list. Delete removes each
 * report the view has put in SelectedCustRptEntities. IsValidSave is computed from Name and Path
 * and refreshed whenever the view validates a column through the indexer.
 */
using System;
using System.Collections.ObjectModel;
using Microsoft.Win32;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using System.Linq;
using System.Windows;
using System.IO;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.DataAccess.Repository.ControlPanel;

namespace Palladium.ViewModels.ControlPanel
{
    public class CustRptViewModel : BaseViewModel
    {
        private CustRptEntity _custRptEntity;
        private CustRptEntity _selectedCustRpt;
        private CustRptDB _custRptdb;

        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        public RelayCommand ReadAllCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand OpenFileDialogCommand { get; set; }

        private ObservableCollection<CustRptEntity> _custRptEntities { get; set; }
        public ObservableCollection<CustRptEntity> CustRptEntities
        {
            get { return _custRptEntities; }
            set
            {
                _custRptEntities = value;
                RaisePropertyChanged(() => CustRptEntities);
            }
        }

        /// <summary>
        /// The one entity shared by the add and edit forms; the Name, Desc, Module, Path and
        /// OldName properties read and write it directly.
        /// </summary>
        private CustRptEntity CustRptEntity
        {
            get { return _custRptEntity; }
            set
            {
                _custRptEntity = value;
                RaisePropertyChanged(() => CustRptEntity);
            }
        }

        /// <summary>
        /// Filled by the view with the rows the user has selected. Changes to it refresh the delete
        /// command's can-execute state.
        /// </summary>
        private ObservableCollection<CustRptEntity> _selectedCustRptEntities { get; set; }
        public ObservableCollection<CustRptEntity> SelectedCustRptEntities
        {
            get { return _selectedCustRptEntities; }
            set
            {
                _selectedCustRptEntities = value;
                RaisePropertyChanged(() => SelectedCustRptEntities);
            }
        }

        public CustRptEntity SelectedCustRpt
        {
            get { return _selectedCustRpt; }
            set
            {
                _selectedCustRpt = value;
                RaisePropertyChanged(() => SelectedCustRpt);
            }
        }

        public string Name
        {
            get { return CustRptEntity.Name; }
            set
            {
                CustRptEntity.Name = value;
                RaisePropertyChanged("Name");
            }
        }

        public string Desc
        {
            get { return CustRptEntity.Desc; }
            set
            {
                CustRptEntity.Desc = value;
                RaisePropertyChanged("Desc");
            }
        }

        public byte Module
        {
            get { return CustRptEntity.Module; }
            set
            {
                CustRptEntity.Module = value;
                RaisePropertyChanged("Module");
            }
        }

        public string Path
        {
            get { return CustRptEntity.Path; }
            set
            {
                CustRptEntity.Path = value;
                RaisePropertyChanged("Path");
            }
        }

        public string OldName
        {
            get { return CustRptEntity.OldName; }
            set
            {
                CustRptEntity.OldName = value;
                RaisePropertyChanged("OldName");
            }
        }

        /// <summary>
        /// Computed on each read, so it has no setter. For example, Name "Stock" with Path "  "
        /// gives false, because whitespace-only values count as empty.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return !string.IsNullOrWhiteSpace(Name) && !string.IsNullOrWhiteSpace(Path);
            }
        }

        private ObservableCollection<string> _moduleList { get; set; }
        public ObservableCollection<string> ModuleList
        {
            get { return _moduleList; }
            set
            {
                _moduleList = value;
                RaisePropertyChanged(() => ModuleList);
            }
        }

        public CustRptViewModel()
        {
            _custRptdb = new CustRptDB();
            CustRptEntities = new ObservableCollection<CustRptEntity>();
            SelectedCustRptEntities = new ObservableCollection<CustRptEntity>();
            SelectedCustRptEntities.CollectionChanged += SelectedCustRptEntities_CollectionChanged;
            CustRptEntity = new CustRptEntity();
            ReadAllCommand = new RelayCommand(GetCustRpts);
            SaveCommand = new RelayCommand(SaveCustRpt);
            DeleteCommand = new RelayCommand(DeleteCustRpts);
            EditCommand = new RelayCommand(EditCustRpt);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            OpenFileDialogCommand = new RelayCommand(OpenFileDialog);
            ModuleList = new ObservableCollection<string>();
            GetCustRpts();
        }

        /// <summary>
        /// Prompts bound controls to re-query DeleteCommand whenever the selection gains or loses
        /// rows.
        /// </summary>
        private void SelectedCustRptEntities_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        public void GetModulesList()
        {
            // The list holds the descriptions of CustomReportModules and is rebuilt each time the
            // form opens.
            ModuleList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CustomReportModules>());
        }

        private void OpenFileDialog()
        {
            var ofd = new OpenFileDialog();
            // Browsing starts in the application's startup folder, and the filter accepts .rpt,
            // .xls, .xlsx and .rdlx files.
            ofd.InitialDirectory = System.Windows.Forms.Application.StartupPath ;
            ofd.Title = "Select Custom Report...";
            ofd.DefaultExt = "rpt; xls";
            ofd.Filter = "Crystal Reports & Excel Files|*.rpt;*.xls;*.xlsx;*.rdlx";
            var dialogResult = ofd.ShowDialog();
            // ShowDialog returns bool?. Only true updates Path, so a cancel (false) or a null
            // result leaves the current path unchanged.
            const bool tempResult = true;
            if (dialogResult == tempResult)
            {
                Path = ofd.FileName;
            }
        }

        public async void GetCustRpts()
        {
            try
            {
                var customerRpts = await _custRptdb.GetCustRptsList();
                CustRptEntities = new ObservableCollection<CustRptEntity>(customerRpts);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void SaveCustRpt()
        {
            try
            {
                // The path is checked on the local file system before saving. A missing file
                // throws into the catch below, so the error dialog appears and the form stays
                // open.
                if (System.IO.File.Exists(Path))
                {
                    await _custRptdb.AddCustRpt(CustRptEntity);
                    CloseAddForm();
                    GetCustRpts();
                }
                else
                {
                    throw new FileNotFoundException("Custom report file does not exist.");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void DeleteCustRpts()
        {
            try
            {
                if (SelectedCustRptEntities.Count > 0)
                {
                    // Answering No aborts before any report is deleted.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }

                    // The loop walks backwards and re-checks Count on each pass. If the selection
                    // shrinks between awaits, indexes that no longer exist are skipped instead of
                    // throwing. Reports are deleted by Name.
                    for (var i = SelectedCustRptEntities.Count - 1; i >= 0; i--)
                    {
                        if (SelectedCustRptEntities.Count > i)
                        {
                            await _custRptdb.DeleteCustRpt(SelectedCustRptEntities[i].Name);
                        }
                    }
                    // The list is reloaded once, after all deletions, rather than after each one.
                    GetCustRpts();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void EditCustRpt()
        {
            try
            {
                if (System.IO.File.Exists(Path))
                {
                    await _custRptdb.EditCustRpt(CustRptEntity);
                    CloseAddForm();
                    GetCustRpts();
                }
                else
                {
                    // A missing file is reported directly rather than thrown; the user sees the
                    // same result as in SaveCustRpt, and the form stays open.
                    ErrorDialog.ShowDialog(new FileNotFoundException("Custom report file does not exist."), false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// In edit mode, only the first selected row is copied into the form. OldName keeps the
        /// name as loaded, before the user can change Name. If nothing is selected, edit mode
        /// neither fills the form nor raises the open event.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                if (SelectedCustRptEntities.Count() > 0)
                {
                    Name = SelectedCustRptEntities[0].Name;
                    Desc = SelectedCustRptEntities[0].Desc;
                    Module = SelectedCustRptEntities[0].Module;
                    Path = SelectedCustRptEntities[0].Path;
                    OldName = SelectedCustRptEntities[0].Name;
                    GetModulesList();

                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                // Add mode clears the fields and sets Module to 0. OldName is not reset here, so
                // it keeps any value from an earlier edit.
                Name = string.Empty;
                Desc = string.Empty;
                Module = 0;
                Path = string.Empty;
                GetModulesList();

                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        /// <summary>
        /// Every lookup through this indexer, for any column, raises a change for IsValidSave and
        /// reports no error. This keeps the Save enablement current as fields are validated.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }

    }
}
