/*
 * Manages a list of attached documents that are copied into a folder under the user's application
 * data directory. Browsing copies each picked file into FileBasePath and adds the copied path to
 * FileList. Removing only moves paths from FileList to RemoveFileList, and the copies are deleted
 * from disk only when Save runs. The view supplies the current selection through
 * eventGetSelectedItemsFiles and learns of a close through eventCloseAddFormCRMActivity, which
 * carries true for save and false for cancel.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.CRM
{
    public class DocumentsAttachmentsViewModel : BaseViewModel
    {
        #region Fields

        private ObservableCollection<string> _fileList { get; set; }
        private List<string> _selectedFiles { get; set; }

        private ObservableCollection<string> _removeFileList;

        /// <summary>
        /// Folder that every attachment is copied into; it ends with a separator so a file name can
        /// be appended directly, so picking C:\docs\plan.pdf gives FileBasePath + "plan.pdf".
        /// </summary>
        public string FileBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\";

        #endregion

        #region Property

        public ObservableCollection<string> FileList
        {
            get
            {
                return _fileList;
            }
            set
            {
                _fileList = value;
                RaisePropertyChanged(() => FileList);
            }
        }

        /// <summary>
        /// Paths taken out of FileList whose files are still on disk; SaveClick deletes them, and
        /// AddFiles takes a path back out of this list when it is picked again.
        /// </summary>
        public ObservableCollection<string> RemoveFileList
        {
            get
            {
                return _removeFileList;
            }
            set
            {
                _removeFileList = value;
                RaisePropertyChanged(() => RemoveFileList);
            }
        }

        public List<string> SelectedFiles
        {
            get
            {
                return _selectedFiles;
            }
            set
            {
                _selectedFiles = value;
                RaisePropertyChanged(() => SelectedFiles);
            }
        }

        #endregion

        #region Events

        /// <summary>
        /// The handler returns the paths currently selected in the view; it is asked before a
        /// remove and before an open.
        /// </summary>
        public delegate List<string> dlgtGetSelectedItemsFiles();
        public event dlgtGetSelectedItemsFiles eventGetSelectedItemsFiles;

        public delegate void dlgtCloseAddFormCRMActivity(bool status);
        public event dlgtCloseAddFormCRMActivity eventCloseAddFormCRMActivity;


        #endregion

        #region Command
        public RelayCommand BrowseCommand { get; set; }
        public RelayCommand OpenAttachedFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        #endregion


        public DocumentsAttachmentsViewModel()
        {      
            FileList = new ObservableCollection<string>();
            SelectedFiles = new List<string>();
            RemoveFileList = new ObservableCollection<string>();
            SaveCommand = new RelayCommand(SaveClick);
            BrowseCommand = new RelayCommand(BrowseClick);
            OpenAttachedFileCommand = new RelayCommand(OpenAttachedFile);
            DeleteCommand = new RelayCommand(RemoveFile);
            CloseFormCommand = new RelayCommand(CloseAddFormClick);
        }

        /// <summary>
        /// Refreshes SelectedFiles from the view, then moves each selected path from FileList to
        /// RemoveFileList without touching the disk, so nothing is deleted unless Save runs.
        /// </summary>
        private void RemoveFile()
        {
            GetSelectedDocuments();
            foreach (var item in SelectedFiles)
            {
                FileList.Remove(item);
                RemoveFileList.Add(item);
            }
        }

        /// <summary>
        /// Deletes each non-empty path that exists. Every exception is swallowed and the catch sits
        /// outside the loop, so one failure, such as a file held open elsewhere, ends the loop
        /// quietly and the remaining files stay on disk.
        /// </summary>
        public void RemoveLocalFiles(List<string> fileList)
        {
            try
            {
                foreach (var item in fileList)
                {
                    if (!string.IsNullOrEmpty(item))
                    {
                        if (File.Exists(item))
                        {
                            File.Delete(item);
                        }
                    }
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Raises false and deletes nothing, so files copied in by Browse stay in the folder.
        /// </summary>
        private void CloseAddFormClick()
        {
            try
            {
                if (eventCloseAddFormCRMActivity != null)
                {
                    eventCloseAddFormCRMActivity(false);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        /// <summary>
        /// Deletes the removed files from disk first, then raises the close event with true; the
        /// deletion happens even if nothing subscribes.
        /// </summary>
        private void SaveClick()
        {
            try
            {
                RemoveLocalFiles(RemoveFileList.ToList());
                if (eventCloseAddFormCRMActivity != null)
                {
                    eventCloseAddFormCRMActivity(true);
                }

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Opens only the first selected path by handing it to Process.Start; any other selected
        /// files are ignored.
        /// </summary>
        private void OpenAttachedFile()
        {
            try
            {
                GetSelectedDocuments();
                if (SelectedFiles != null && SelectedFiles.Count > 0)
                {
                    Process.Start(SelectedFiles[0]);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Any exception from the picker or from copying is shown in a dialog; files copied before
        /// the failure stay in FileList.
        /// </summary>
        private void BrowseClick()
        {
            try
            {
                string[] pickedFiles = CommonFunctions.BrowseDocuments();
                AddFiles(pickedFiles);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Without a subscriber, SelectedFiles keeps its previous value.
        /// </summary>
        private void GetSelectedDocuments()
        {
            if (eventGetSelectedItemsFiles != null)
            {
                SelectedFiles = eventGetSelectedItemsFiles();
            }
        }
       
        /// <summary>
        /// A destination already in FileList is skipped, so when two picked files share a name from
        /// different folders, only the first is copied. Otherwise the copy overwrites any file of
        /// that name in the folder, and the path leaves RemoveFileList so a pending deletion does
        /// not remove the new copy. A null array is ignored.
        /// </summary>
        public void AddFiles(string[] pickedFiles)
        {
            if (pickedFiles == null)
            {
                return;
            }

            foreach (var item in pickedFiles)
            {
                string _filename = Path.GetFileName(item);

                string _fn = FileBasePath + _filename;

                if (!FileList.Contains(_fn))
                {
                    // File.Copy throws if the folder does not exist; the copy runs before the path
                    // is listed, so a failed copy adds nothing.
                    File.Copy(item, _fn, true);
                    FileList.Add(_fn);
                    RemoveFileList.Remove(_fn);
                }
            }
        }

    }
}
