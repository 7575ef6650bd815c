/*
 * Lists stored import files from the transfer repository and writes the selected ones to a folder
 * the user picks. The constructor starts an asynchronous load before creating the commands. The
 * grid therefore starts empty and fills when the query completes. SelectAll marks every row.
 * DownloadFiles saves each marked row's bytes under its FileName, reports each write failure in a
 * dialog and carries on with the rest.
 */
using GalaSoft.MvvmLight;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities.Inventory;


namespace Palladium.ViewModels.ViewModels.Inventory.Processing
{
    public class InvStockCountFilesViewModel : BaseViewModel
    {
        #region Fields

        InvTransferDB _invTransferDB;

        #endregion

        #region Properties

        /// <summary>
        /// Private backing properties; only the public wrappers raise change notifications.
        /// </summary>
        private ObservableCollection<WmsImportEntity> _wmsImportEntities { get; set; }
        public ObservableCollection<WmsImportEntity> WmsImportEntities
        {
            get => _wmsImportEntities;
            set
            {
                _wmsImportEntities = value;
                RaisePropertyChanged(() => WmsImportEntities);
            }
        }

        private WmsImportEntity _selectedWmsImportEntity { get; set; }
        public WmsImportEntity SelectedWmsImportEntity
        {
            get => _selectedWmsImportEntity;
            set
            {
                _selectedWmsImportEntity = value;
                RaisePropertyChanged(() => SelectedWmsImportEntity);
            }
        }

        #endregion

        #region Commands

        public RelayCommand SelectAllCommand { get; set; }
        public RelayCommand DownloadCommand { get; set; }

        #endregion

        #region Constructor

        public InvStockCountFilesViewModel()
        {
            _invTransferDB = new InvTransferDB();
            // Set before LoadForm so bindings, SelectAll and DownloadFiles see an empty collection
            // rather than null while the query runs.
            WmsImportEntities = new ObservableCollection<WmsImportEntity>();

            LoadForm();

            SelectAllCommand = new RelayCommand(SelectAll);
            DownloadCommand = new RelayCommand(DownloadFiles);
        }

        #endregion

        #region Event Handlers

        /// <summary>
        /// async void because the constructor cannot await it; query errors must be caught here,
        /// since no caller can observe them.
        /// </summary>
        public async void LoadForm()
        {
            try
            {
                IEnumerable<WmsImportEntity> temp = await _invTransferDB.GetWmsImportData();
                // Replaces the whole collection, so any row selections made before the load
                // finished are discarded.
                WmsImportEntities = new ObservableCollection<WmsImportEntity>(temp);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Only ever sets rows to selected; nothing here clears a selection.
        /// </summary>
        public void SelectAll()
        {
            if (WmsImportEntities != null)
            {
                foreach (WmsImportEntity entity in WmsImportEntities)
                {
                    if(entity.IsRowSelected == false)
                    {
                        entity.IsRowSelected = true;
                    }
                }
            }
        }

        public void DownloadFiles()
        {
            try
            {
                FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();
                // Opens the dialog at the user's Documents folder.
                folderBrowserDialog.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
                
                // Cancelling the dialog writes nothing.
                if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                {
                    foreach (WmsImportEntity entity in WmsImportEntities)
                    {
                        if (entity.IsRowSelected == true)
                        {
                            // WriteAllBytes overwrites any existing file with the same name in the
                            // chosen folder.
                            string filePath = folderBrowserDialog.SelectedPath + "\\" + entity.FileName;

                            // A try per file, so one failed write shows its error and the loop
                            // moves on to the next selected row.
                            try
                            {
                                File.WriteAllBytes(filePath, entity.File);
                            }
                            catch (Exception ex)
                            {
                                ErrorDialog.ShowDialog(ex, false);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
