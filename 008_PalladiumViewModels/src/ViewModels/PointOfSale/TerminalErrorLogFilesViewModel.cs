/*
 * Lists the terminal's .log files from the Palladium\TerminalLog folder under the user's
 * application-data folder, newest first. The user can search the list, save a copy of the selected
 * file or open it. The constructor loads the list once, and each SearchText change rebuilds the
 * displayed list from the full one. Both commands act on SelectedItem and do nothing when it is
 * null. Any exception they raise is shown in the error dialog.
 */
using Palladium.CustomControls;
using Palladium.Entities.PointOfSale;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using System.Windows.Forms;
using System.Diagnostics;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class TerminalErrorLogFilesViewModel : BaseViewModel
    {
        #region Private Variables
        private List<TerminalErrorLogFilesEntity> _terminalErrorLogFilesEntities;

        /// <summary>
        /// Full sorted list. The filter reads from it and replaces only
        /// TerminalErrorLogFilesEntities.
        /// </summary>
        private List<TerminalErrorLogFilesEntity> _terminalErrorLogFilesFilteredData;
        private TerminalErrorLogFilesEntity _selectedItem;
        private string _searchText;
        #endregion

        #region Public Variables
        /// <summary>
        /// Plain lists raise no change events, so the filter assigns a new list each time and the
        /// view refreshes through RaisePropertyChanged.
        /// </summary>
        public List<TerminalErrorLogFilesEntity> TerminalErrorLogFilesEntities
        {
            get { return _terminalErrorLogFilesEntities; }
            set
            {
                _terminalErrorLogFilesEntities = value;
                RaisePropertyChanged(() => TerminalErrorLogFilesEntities);
            }
        }
        public List<TerminalErrorLogFilesEntity> TerminalErrorLogFilesFilteredData
        {
            get { return _terminalErrorLogFilesFilteredData; }
            set
            {
                _terminalErrorLogFilesFilteredData = value;
                RaisePropertyChanged(() => TerminalErrorLogFilesFilteredData);
            }
        }
        public TerminalErrorLogFilesEntity SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
            }
        }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText); FilteredResult();
            }
        }
        public RelayCommand DownloadCommand { get; set; }
        public RelayCommand OpenFileCommand { get; set; }
        #endregion

        public TerminalErrorLogFilesViewModel()
        {
            DownloadCommand = new RelayCommand(DownloadLogFiles);
            OpenFileCommand = new RelayCommand(OpenFile);
            LoadTerminalLogFiles();
        }

        #region Private Methods
        /// <summary>
        /// Directory.GetFiles throws when the folder is missing. The catch then shows the error and
        /// leaves both lists unset. Entries are first collected in the backing field without
        /// notifications. A copy sorted by creation time, newest first, is then assigned to both
        /// properties at once.
        /// </summary>
        private void LoadTerminalLogFiles()
        {
            try
            {
                string[] filePathList = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalLog\\", "*.log");
                _terminalErrorLogFilesEntities = new List<TerminalErrorLogFilesEntity>();
                foreach (string path in filePathList)
                {
                    var fileInfo = new FileInfo(path);
                    _terminalErrorLogFilesEntities.Add(new TerminalErrorLogFilesEntity()
                    {
                        LogDate = fileInfo.CreationTime,
                        LogFile = fileInfo.Name
                    });
                }
                TerminalErrorLogFilesFilteredData =
                    TerminalErrorLogFilesEntities =
                        _terminalErrorLogFilesEntities.OrderByDescending(s => s.LogDate).ToList();
            }
            catch (Exception ex) { ErrorDialog.ShowDialog(ex, false); }
        }
        private void DownloadLogFiles()
        {
            try
            {
                if (SelectedItem != null)
                {
                    // The path is rebuilt from the fixed folder and the stored name, since the
                    // entity keeps only the file name.
                    string selectedFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalLog\\" +
                                          SelectedItem.LogFile;
                    SaveFileDialog sfg = new SaveFileDialog();
                    sfg.FileName = SelectedItem.LogFile;
                    sfg.Filter = "Log Files | *.log";
                    sfg.DefaultExt = "log";
                    if (sfg.ShowDialog() == DialogResult.OK)
                    {
                        string path = sfg.FileName;
                        if (!string.IsNullOrEmpty(path))
                        {
                            // Overwrite is true because the save dialog has already asked before
                            // replacing an existing file.
                            File.Copy(selectedFile, path, true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void OpenFile()
        {
            try
            {
                if (SelectedItem != null)
                {
                    string selectedFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalLog\\" +
                                          SelectedItem.LogFile;
                    // A file removed since the list was loaded is skipped silently. Process.Start
                    // with a file path opens the file in the program that Windows associates with
                    // .log.
                    if (File.Exists(selectedFile))
                    {
                        Process.Start(selectedFile);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void FilteredResult()
        {
            // Whitespace-only text restores the full list. Otherwise a file matches when its name,
            // or its LogDate as DateTime.ToString renders it in the current culture, contains the
            // text ignoring case. A date fragment typed in that culture's format therefore finds
            // files by creation date.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                if (TerminalErrorLogFilesFilteredData != null && TerminalErrorLogFilesFilteredData.Count > 0)
                {
                    TerminalErrorLogFilesEntities = new List<TerminalErrorLogFilesEntity>(TerminalErrorLogFilesFilteredData.Where(t => t.LogFile.ToLower().Contains(SearchText.ToLower()) || t.LogDate.ToString().ToLower().Contains(SearchText.ToLower())).ToList());
                }
            }
            else
            {
                // Copies the full list into a new instance, so the next change notification
                // carries a fresh reference.
                TerminalErrorLogFilesEntities = new List<TerminalErrorLogFilesEntity>(TerminalErrorLogFilesFilteredData);
            }
        }
        #endregion

    }
}
