/*
 * Backs a file cabinet tab in which the user stores files from disk as byte arrays through
 * FileCabinetDB, optionally encrypted with a password, and later writes them back to a folder or
 * removes them. LoadForm is the single refresh path: it clears FileList and refills it with copies
 * of what the repository returns. Most actions end by calling it again so the grid matches the
 * stored data. Add, extract and eject read IsFilesEncryption and PasswordText at the moment they
 * run, and FilesEncryptionClick is what turns that mode on or off. Multi-file actions work on
 * SelectedFileList, while SelectedFile and SearchText drive single-row selection.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Home.TabPages;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using static Palladium.ViewModels.HelperClasses.EncryptionSHA512;

namespace Palladium.ViewModels.Home.TabPages
{
    public class FileCabinetViewModel : BaseViewModel
    {
        /// <summary>
        /// Rows shown in the grid; LoadForm and AddFile change its contents. Replacing the whole
        /// collection through this setter also calls SaveFile, so the constructor's assignment
        /// passes an empty list to SaveFiles.
        /// </summary>
        public ObservableCollection<FileEntity> FileList
        {
            get { return _fileList; }
            set
            {
                _fileList = value;
                RaisePropertyChanged(() => FileList);
                SaveFile();
            }
        }  
        /// <summary>
        /// Holds the entities exactly as GetFiles returned them; LoadForm rebuilds it on every
        /// refresh and copies each item into FileList.
        /// </summary>
        private ObservableCollection<FileEntity> AllFileList;
        private List<FileEntity> AllFileListCopy;
        /// <summary>
        /// Every delete, extract and eject loop iterates this collection, so it must hold the rows
        /// the user picked before any of those commands run.
        /// </summary>
        public ObservableCollection<FileEntity> SelectedFileList
        {
            get { return _selectedFileList; }
            set
            {
                _selectedFileList = value;
                RaisePropertyChanged(() => SelectedFileList);
            }
        }

        private ObservableCollection<FileEntity> _fileList;
        private ObservableCollection<FileEntity> _selectedFileList;
        private EncryptionSHA512 encryptionSHA512;
        private string _searchText;
        private string _passwordText;
        public string SelectedFileName;
        private bool _isPasswordVisible;
        private FileCabinetDB _fileCabinetDB;
        public RelayCommand NewFileCabinetFileCommand { get; set; }
        public RelayCommand DeleteFileCabinetCommand { get; set; }
        public RelayCommand FilesEncryptionCommand { get; set; }
        public RelayCommand ExtractFileCabinetFileCommand { get; set; }
        public RelayCommand EjectFileCabinetFileCommand { get; set; }
        public RelayCommand<string> SearchCommand { get; set; }
        public RelayCommand DeleteFileCommand { get; set; }

        /// <summary>
        /// Setting the selection also refreshes SelectedFileName, which becomes empty when the
        /// value is null, for example when a search finds no match.
        /// </summary>
        public FileEntity SelectedFile
        {
            get { return _selectedFile; }
            set
            {
                _selectedFile = value;                
                SelectedFileName = SelectedFile !=null ? SelectedFile.FileName : string.Empty;
                RaisePropertyChanged(() => SelectedFile);
            }
        }
        private FileEntity _selectedFile;

        /// <summary>
        /// Each change runs SearchRow before notifying, so typing moves the selection to the first
        /// matching row.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        public string PasswordText
        {
            get { return _passwordText; }
            set
            {
                _passwordText = value;
                RaisePropertyChanged(() => PasswordText);
            }
        }

        public bool IsPasswordVisible
        {
            get { return _isPasswordVisible; }
            set
            {
                _isPasswordVisible = value;
                RaisePropertyChanged(() => IsPasswordVisible);
            }
        }
        /// <summary>
        /// Set only by FilesEncryptionClick, always to the same value as IsPasswordVisible; add,
        /// extract and eject read it to decide whether to require a password and transform bytes.
        /// </summary>
        public bool IsFilesEncryption;

        /// <summary>
        /// Commands are wired before LoadForm starts; LoadForm is not awaited, so the constructor
        /// returns while the repository fetch may still be pending.
        /// </summary>
        public FileCabinetViewModel()
        {
            _fileCabinetDB = new FileCabinetDB();
            AllFileList = new ObservableCollection<FileEntity>();
            AllFileListCopy = new List<FileEntity>();
            SelectedFileList = new ObservableCollection<FileEntity>();
            NewFileCabinetFileCommand = new RelayCommand(NewFileCabinetFileClick);
            DeleteFileCabinetCommand = new RelayCommand(DeleteFileClick);
            FilesEncryptionCommand = new RelayCommand(FilesEncryptionClick);
            ExtractFileCabinetFileCommand = new RelayCommand(ExtractFileCabinetFileClick);
            EjectFileCabinetFileCommand = new RelayCommand(EjectFileCabinetFileClick);
            SearchCommand = new RelayCommand<string>(SearchRow);
            DeleteFileCommand = new RelayCommand(DeleteFileByKey);
            FileList = new ObservableCollection<FileEntity>();
            encryptionSHA512 = new EncryptionSHA512();
            LoadForm();
        }

        /// <summary>
        /// Clears the grid first, then awaits the fetch, so the list stays empty until data
        /// arrives; an empty result leaves FileList empty.
        /// </summary>
        public async Task LoadForm()
        {
            FileList.Clear();            
            var getFiles = await _fileCabinetDB.GetFiles();
            AllFileList = new ObservableCollection<FileEntity>(getFiles);

            if (AllFileList.Count() > 0)
            {
                foreach (FileEntity file in AllFileList)
                {
                    // Each row is a fresh FileEntity, so editing a grid row does not change the
                    // matching object in AllFileList.
                    FileEntity tempFile = new FileEntity();
                    tempFile.FileName = file.FileName;
                    tempFile.Modified = file.Modified;
                    tempFile.Type = file.Type;
                    tempFile.FileSize = file.FileSize;
                    tempFile.UserName = file.UserName;
                    tempFile.Enc = file.Enc;
                    tempFile.File = file.File;
                    // Size is shown in whole kilobytes by integer division, e.g. 5000 bytes gives
                    // 5000/1024 = 4 and the text "4 KB"; a size of zero or less shows "0 KB".
                    tempFile.StringFileSize = string.Format((file.FileSize > 0 ? file.FileSize/1024 : 0).ToString(), "#,##0") + " KB";
                    FileList.Add(tempFile);
                }
            }
        }

        /// <summary>
        /// Refuses to start while encryption is on and no password is entered, because AddFile
        /// would otherwise store the bytes unencrypted while flagging them as encrypted.
        /// </summary>
        public void NewFileCabinetFileClick()
        {
            if (IsFilesEncryption && string.IsNullOrEmpty(PasswordText))
            {
                System.Windows.MessageBox.Show(ExceptionMessage.EnterPasswordForEncription, 
                    SystemVariables.ApplicationProductName);
                return;
            }
            System.Windows.Forms.OpenFileDialog openFileDialog = new System.Windows.Forms.OpenFileDialog();
            openFileDialog.Title = "Select File to Add...";
            openFileDialog.Filter = "All Files | *.*";
            openFileDialog.RestoreDirectory = true;
            openFileDialog.Multiselect = true;
            try
            {
                if (openFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                { 
                    try
                    {
                        foreach (var filePath in openFileDialog.FileNames)
                        {
                            // AddFile is async void and handles its own errors, so this loop
                            // starts every add without waiting for earlier ones to finish saving.
                            AddFile(filePath);
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Reads one file from disk, optionally encrypts it, appends it to FileList and saves the
        /// whole list; a name already in the grid triggers an overwrite prompt first.
        /// </summary>
        public async void AddFile(string fileLocation)
        {
            string fileName = string.Empty;
            try
            {   
                if (!System.IO.File.Exists(fileLocation))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FileNotFoundAccessDenied);
                }

                var fileEx = new System.IO.FileInfo(fileLocation);
                fileName = fileEx.Name;
                // Names are compared exactly as stored, so "a.txt" and "A.TXT" are treated as
                // different files here.
                if (FileList.Where(x => x.FileName == fileName).Count() > 0)
                {
                    if (System.Windows.MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage,
                        SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo,
                    System.Windows.MessageBoxImage.Question) == System.Windows.MessageBoxResult.Yes)
                    {
                        // The old entry is deleted and the grid reloaded before the size check
                        // below, so rejecting an oversized replacement still leaves the old copy
                        // removed; answering No leaves everything unchanged.
                        await DeleteFileCabinetClick(fileName);
                        await LoadForm();
                        // The limit is 10000 KB after integer division: 10,240,000 bytes gives
                        // 10000 and passes, while 10,241,024 bytes gives 10001 and is rejected.
                        if (fileEx.Length / 1024 > 10000)
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.FileMaxSize);
                        }
                        byte[] data;
                        using (System.IO.FileStream fstream =
                            new System.IO.FileStream(fileLocation, System.IO.FileMode.Open,
                            System.IO.FileAccess.Read))
                        {
                            data = new byte[fstream.Length];
                            // Reads the whole file in a single call into a buffer sized to the
                            // stream length.
                            fstream.Read(data, 0, (int)fstream.Length);
                        }
                        if (IsFilesEncryption && PasswordText != null && !String.IsNullOrEmpty(PasswordText))
                        {
                            // Encryption happens before the entity is built, so File holds the
                            // encrypted bytes while FileSize below still records the plain length
                            // from disk.
                            data = encryptionSHA512.EncryptOrDecrypt(data, PasswordText, CryptoAction.ActionEncrypt);
                        }

                        var fileEntity = new FileEntity();
                        fileEntity.FileName = fileEx.Name;
                        fileEntity.Modified = fileEx.LastWriteTime;
                        var fileExttension = fileEx.Extension;
                        // The dot is stripped and the text upper-cased, e.g. ".pdf" becomes "PDF";
                        // a file with no extension gets an empty Type.
                        fileExttension = fileExttension.Replace(".", "").ToUpper();
                        fileEntity.Type = fileExttension;
                        fileEntity.FileSize = (Int32)fileEx.Length;
                        fileEntity.StringFileSize = string.Format((fileEntity.FileSize > 0 ? fileEntity.FileSize / 1024 : 0).ToString(), "#,##0") + " KB";
                        fileEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        // Records whether this upload was encrypted, using the mode that was
                        // current when the file was added.
                        fileEntity.Enc = IsFilesEncryption;
                        fileEntity.File = data;
                        FileList.Add(fileEntity);
                        // Passes the entire grid collection to the repository, not just the new
                        // entity.
                        await _fileCabinetDB.SaveFiles(FileList);
                    }
                }
                else
                {
                    // Same 10000 KB limit as the overwrite path, checked before any bytes are
                    // read.
                    if (fileEx.Length / 1024 > 10000)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FileMaxSize);
                    }

                    byte[] data;
                    using (System.IO.FileStream fstream =
                        new System.IO.FileStream(fileLocation, System.IO.FileMode.Open,
                        System.IO.FileAccess.Read))
                    {
                        data = new byte[fstream.Length];
                        fstream.Read(data, 0, (int)fstream.Length);
                    }
                    if (IsFilesEncryption && PasswordText != null && !String.IsNullOrEmpty(PasswordText))
                    {
                        data = encryptionSHA512.EncryptOrDecrypt(data, PasswordText, CryptoAction.ActionEncrypt);
                    }
                    var fileEntity = new FileEntity();
                    fileEntity.FileName = fileEx.Name;
                    fileEntity.Modified = fileEx.LastWriteTime;
                    var fileExttension = fileEx.Extension;
                    fileExttension = fileExttension.Replace(".", "").ToUpper();
                    fileEntity.Type = fileExttension;
                    fileEntity.FileSize = (Int32)fileEx.Length;
                    fileEntity.StringFileSize = string.Format((fileEntity.FileSize > 0 ? fileEntity.FileSize / 1024 : 0).ToString(), "#,##0") + " KB";
                    fileEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    fileEntity.Enc = IsFilesEncryption;
                    fileEntity.File = data;
                    FileList.Add(fileEntity);
                    await _fileCabinetDB.SaveFiles(FileList);
                }
            }
            catch (SqlException sqlEx)
            {
                // Only this SQL error number offers the overwrite prompt; any other SqlException
                // goes to the error dialog.
                if (sqlEx.Number == 2627)
                {
                    if (System.Windows.MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage,
                        SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo,
                        System.Windows.MessageBoxImage.Question) == System.Windows.MessageBoxResult.Yes)
                    {
                        // Deletes the stored entry by name; the new file is not re-added, so the
                        // user has to add it again.
                        DeleteFileCabinetClick(fileName);
                    }
                }
                else { ErrorDialog.ShowDialog(sqlEx, false); }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Persists the whole FileList; only SqlException is caught here, so any other exception is
        /// not handled in this method.
        /// </summary>
        public async void SaveFile()
        {
            try
            {
                await _fileCabinetDB.SaveFiles(FileList);
            }
            catch (SqlException ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void ExtractFileCabinetFileClick()
        {
            try
            {
                // Same password gate as adding, since ExtractFile decrypts only when a password is
                // present.
                if (IsFilesEncryption && string.IsNullOrEmpty(PasswordText))
                {
                    System.Windows.MessageBox.Show(ExceptionMessage.EnterPasswordForEncription, 
                        SystemVariables.ApplicationProductName);
                    return;
                }
                if (SelectedFileList != null
                    && SelectedFileList.Count > 0)
                {
                    System.Windows.Forms.FolderBrowserDialog filePath = new System.Windows.Forms.FolderBrowserDialog();
                    filePath.Description = "Please select location to save extracted files:";
                    if (filePath.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        string modifiedFileName = string.Empty;
                        foreach (FileEntity file in SelectedFileList)
                        {
                            // Builds the target path by joining the chosen folder and the stored
                            // file name with a backslash.
                            modifiedFileName = filePath.SelectedPath + "\\" + file.FileName;
                            // Each extraction is started without awaiting, so the refresh in
                            // finally can run before the files are written.
                            ExtractFile(filePath.SelectedPath, file, modifiedFileName);                            
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                LoadForm();
            }
        }

        /// <summary>
        /// Writes one stored file into selectedPath under its stored name, replacing any file
        /// already there, and when withEject is true then deletes it from the cabinet.
        /// </summary>
        public async Task ExtractFile(string selectedPath, FileEntity file, string modifiedFileName, bool withEject = false)
        {
            try
            {
                var data = file.File;
                // Decryption depends on the current encryption mode and password, not on the
                // file's Enc flag, so the mode must match how the file was added to get the
                // original bytes back.
                if (IsFilesEncryption && PasswordText != null && !string.IsNullOrEmpty(PasswordText))
                {
                    data = encryptionSHA512.EncryptOrDecrypt(data, PasswordText, CryptoAction.ActionDecrypt);
                }

                // GetUpperBound(0) is length minus one: a 10-byte array gives 9 and writes 10
                // bytes, and an empty array gives -1 and writes none.
                long upperBound = data.GetUpperBound(0);
                using (System.IO.FileStream fstream =
                    new System.IO.FileStream(selectedPath + "\\" + file.FileName,
                    System.IO.FileMode.Create, System.IO.FileAccess.Write))
                {
                    fstream.Write(data, 0, (int)upperBound < 0 ? 0 : (int)upperBound + 1);
                    fstream.Close();
                }

                // Deletion runs only after the write succeeds; a failed write goes to the catch
                // block and the stored copy stays.
                if (withEject)
                {
                    await DeleteFileCabinetClick(file.FileName);
                }
            }
            catch (Exception ex)
            {
                // Errors are shown but not rethrown, so the eject loop continues with the next
                // selected file.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Works like extract but awaits each file in turn, so every file is written and then
        /// removed before the next one starts.
        /// </summary>
        public async void EjectFileCabinetFileClick()
        {
            try
            {
                if (IsFilesEncryption && String.IsNullOrEmpty(PasswordText))
                {
                    MessageBox.Show(ExceptionMessage.EnterPasswordForEncription,
                        SystemVariables.ApplicationProductName);
                    return;
                }
                if (SelectedFileList != null
                   && SelectedFileList.Count > 0)
                {
                    System.Windows.Forms.FolderBrowserDialog filePath = new System.Windows.Forms.FolderBrowserDialog();
                    filePath.Description = "Please select location to save extracted files:";                    
                    if (filePath.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        string modifiedFileName = string.Empty;
                        foreach (FileEntity file in SelectedFileList)
                        {
                            modifiedFileName = filePath.SelectedPath + "\\" + file.FileName;
                            await ExtractFile(filePath.SelectedPath, file, modifiedFileName, true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                LoadForm();
            }
        }

        /// <summary>
        /// Toggles the visibility flag and copies the result into IsFilesEncryption, so both always
        /// agree; switching encryption off also clears the password.
        /// </summary>
        public void FilesEncryptionClick()
        {
            IsFilesEncryption = IsPasswordVisible = !IsPasswordVisible;
            if (!IsFilesEncryption)
            {
                PasswordText = string.Empty;
            }
        }

        /// <summary>
        /// Deletes every selected file, then refreshes in finally, so the grid reloads even when a
        /// delete fails.
        /// </summary>
        public async void DeleteFileClick()
        {
            try
            {
                await DeleteFileCabinetClick();
            }
            finally
            {
                LoadForm();
            }
        }
       
        /// <summary>
        /// With no name (null or empty) deletes every selected file; with a name deletes just that
        /// entry. Failures are shown here and not rethrown, so awaiting callers carry on as if it
        /// succeeded.
        /// </summary>
        public async Task DeleteFileCabinetClick(string fileName = "")
        {
            try
            {
                if (fileName == null || String.IsNullOrEmpty(fileName))
                {
                    if (SelectedFileList != null && SelectedFileList.Count > 0)
                    {
                        foreach (FileEntity file in SelectedFileList)
                        {
                            await _fileCabinetDB.DeleteFile(file.FileName);
                        }
                    }
                }
                else
                {
                    await _fileCabinetDB.DeleteFile(fileName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Called from the SearchText setter and from SearchCommand; an empty argument falls back
        /// to the current SearchText.
        /// </summary>
        private void SearchRow(string searchText)
        {
            if (string.IsNullOrEmpty(searchText))

            {
                searchText = SearchText;
            }
            if (FileList != null && !String.IsNullOrEmpty(searchText))
            {
                // Matching is a case-insensitive substring test on FileName, e.g. "rep" selects
                // "Report.docx"; only the first match is selected, and no match sets SelectedFile
                // to null.
                SelectedFile = FileList.Where(x => x.FileName.ToLower().Contains(searchText.ToLower())).FirstOrDefault();
            }
        }

        /// <summary>
        /// Asks for confirmation before deleting all selected files; the refresh in finally runs
        /// even when the user answers No.
        /// </summary>
        public async void DeleteFileByKey()
        {
            try
            {
                if (MessageBox.Show(SystemVariables.DeleteFile,
                    SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo,
                 System.Windows.MessageBoxImage.Question) == System.Windows.MessageBoxResult.Yes)
                {
                    if (SelectedFileList != null && SelectedFileList.Count > 0)
                    {
                        foreach (FileEntity file in SelectedFileList)
                        {
                            await _fileCabinetDB.DeleteFile(file.FileName);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                LoadForm();
            }
        }       
    }
}
