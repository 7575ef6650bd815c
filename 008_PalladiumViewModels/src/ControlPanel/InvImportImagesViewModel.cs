/*
 * Lists inventory part numbers from the repository and lets the user attach image files to them,
 * then saves the result back. BindInventory fills InventoryEntities, and LoadImagesFile or
 * AddImagesPerInv append image bytes to the entries' ImageGroup lists. ImportFile flattens every
 * edited entry into rows for SaveInventoryImages. loadImageByPartNumber fetches a part's stored
 * images once, before any step that reads or extends its group. The _isLoading and _isReturn flags
 * are shared with the progress events to decide when the status text is cleared.
 * EvenOpenProgressStatus and EventUpdateProgressStatus are raised without a null check in several
 * places, so the view must subscribe to both before these commands run.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Microsoft.Win32;
using System.Windows.Forms;
using System.Threading.Tasks;

namespace Palladium.ViewModels.ControlPanel
{
    public class InvImportImagesViewModel : BaseViewModel
    {
        #region Constructor

        //
        // Constructor
        //
        public InvImportImagesViewModel()
        {
            // InventoryEntities starts as an empty collection, so LoadImagesFile can test its
            // Count before BindInventory has ever run.
            _invImportDB = new InvImportImagesDB();
            _commonAccessDB = new CommonAccessDB();
            GetInventoryCommand = new RelayCommand(BindInventory);
            LoadImageCommand = new RelayCommand(LoadImagesFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            AddImagesCommand = new RelayCommand(AddImagesPerInv);
            OnCheckClickCommand = new RelayCommand(CheckClickAction);
            ViewImagesCommand = new RelayCommand(ViewAvailableImages);
            InventoryEntities = new ObservableCollection<InventoryImagesEntity>();
        }

        public delegate void DlgtOpenInvImagesForm();
        /// <summary>
        /// Raised by ViewAvailableImages only after the selected part's stored images have been
        /// fetched, so the opened form sees the full ImageGroup.
        /// </summary>
        public event DlgtOpenInvImagesForm EventOpenInvImagesForm;
        #endregion Constructor

        /// <summary>
        /// Does nothing unless a handler is attached.
        /// </summary>
        private async void ViewAvailableImages()
        {
            if (EventOpenInvImagesForm != null)
            {
                await loadImageByPartNumber(SelectedInventory);
                EventOpenInvImagesForm();
            }
        }

        #region variables

        private InvImportImagesDB _invImportDB;
        private CommonAccessDB _commonAccessDB;
        private ObservableCollection<InventoryImagesEntity> _inventoryEntities;
        private InventoryImagesEntity _selectedInventory;
        private string _imagePath;
        private bool _isViewImageEnable;
        private string _title;
        /// <summary>
        /// Guards BindInventory against a second run while one is still awaiting the repository.
        /// </summary>
        private bool _isLoading = false;
        /// <summary>
        /// Set when a BindInventory call is rejected, so that finally blocks leave the running
        /// load's status message in place; loadImageByPartNumber and a finished BindInventory reset
        /// it.
        /// </summary>
        private bool _isReturn = false;

        /// <summary>
        /// Needs the inventory list loaded first, then matches every image file in a chosen folder
        /// to parts by file name.
        /// </summary>
        private void LoadImagesFile()
        {
            try
            {
                IsVisibleInventoryEntities = true;
                if (InventoryEntities.Count() <= 0)
                {
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoInventoryImages, System.Windows.Forms.Application.ProductName,
                                                         MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                FolderBrowserDialog browserDlg = new FolderBrowserDialog();
                if (browserDlg.ShowDialog() == DialogResult.OK)
                {
                    if (!string.IsNullOrWhiteSpace(browserDlg.SelectedPath))
                    {
                        DirectoryInfo directoryInfo = new DirectoryInfo(browserDlg.SelectedPath);
                        // Extensions are compared in lower case, so ".JPG" matches; unlike the
                        // dialog in AddImagesPerInv, ".ico" is accepted here.
                        var explore = directoryInfo.GetFiles().Where(s => s.Extension.ToLower() == ".jpeg" ||
                                                                          s.Extension.ToLower() == ".jpg" ||
                                                                          s.Extension.ToLower() == ".png" ||
                                                                          s.Extension.ToLower() == ".ico" ||
                                                                          s.Extension.ToLower() == ".bmp");

                        // Counts image-to-entry assignments, not files. One file matching two
                        // entries with the same part number adds 2.
                        int LstImgCntr = 0;
                        ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName,
                                                          String.Format(SystemVariables.ImportStatusStatic, LstImgCntr));

                        foreach (FileInfo item in explore)
                        {
                            // The key is the file name up to its first '.', lower-cased, cut at
                            // its first '_', then trimmed. For example, "AB-100_2.front.jpg" gives
                            // "ab-100_2", and the cut at index 6 leaves "ab-100", which matches a
                            // PartNumber of "AB-100 ".
                            if (InventoryEntities.Where(a => a.PartNumber.ToLower().Trim() == item.Name.Split('.')[0].ToLower().Substring(0, (item.Name.Split('.')[0].ToLower().Contains("_") == true ? item.Name.Split('.')[0].ToLower().IndexOf("_") : item.Name.Split('.')[0].ToLower().Length)).Trim()).Count() > 0)
                            {
                                foreach (var PartNumber in InventoryEntities.Where(a => a.PartNumber.ToLower().Trim() == item.Name.Split('.')[0].ToLower().Substring(0, (item.Name.Split('.')[0].ToLower().Contains("_") == true ? item.Name.Split('.')[0].ToLower().IndexOf("_") : item.Name.Split('.')[0].ToLower().Length)).Trim()))
                                {
                                    // Each match reads the whole file into a new ImageDataEntity.
                                    // IsImageLoaded and IsEdit together make ImportFile include
                                    // this entry.
                                    PartNumber.ImageGroup.Add(new ImageDataEntity(FileToByteArray(item.FullName)));
                                    PartNumber.IsImageLoaded = true;
                                    PartNumber.ImageCount = PartNumber.ImageGroup.Count();
                                    PartNumber.IsEdit = true;
                                    LstImgCntr += 1;
                                }

                                // explore is a lazy query, so Count() here runs the extension
                                // filter again over the file array for the total.
                                ProgressBarHelper.SetProgressStatus($"Loading image ({LstImgCntr}) of ({explore.Count()})");
                            }
                        }
                        // Entries were changed in place rather than added or removed, so the
                        // collection change is announced explicitly.
                        RaisePropertyChanged("InventoryEntities");

                        if (ProgressBarHelper.progressDialog != null)
                        {
                            ProgressBarHelper.CloseProgressBar();
                            System.Windows.Forms.MessageBox.Show($"Loaded Images: {LstImgCntr}", System.Windows.Forms.Application.ProductName,
                                                                 MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Closes a progress bar left open by the failure before the error is shown.
                if (ProgressBarHelper.progressDialog != null)
                {
                    ProgressBarHelper.CloseProgressBar();
                }
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads the file's full length in one call. Convert.ToInt32 throws OverflowException for
        /// files larger than int.MaxValue bytes.
        /// </summary>
        public byte[] FileToByteArray(string fileName)
        {
            FileStream fs = System.IO.File.OpenRead(fileName);
            BinaryReader br = new BinaryReader(fs);
            return br.ReadBytes(Convert.ToInt32((fs.Length)));
        }

        /// <summary>
        /// Handles the per-part checkbox. It loads the stored images first. If any exist, every
        /// answer except No deletes all of the part's stored images. A No keeps the box checked,
        /// and a part with no images is unchecked.
        /// </summary>
        private async void CheckClickAction()
        {
            try
            {
                await loadImageByPartNumber(SelectedInventory);
                if (SelectedInventory.ImageGroup.Count() > 0)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.No)
                    {
                        // Deletes in the repository before clearing the local group, so a failed
                        // delete leaves the local images in place.
                        await _invImportDB.DeleteImagesByPartName(SelectedInventory.PartNumber);
                        SelectedInventory.ImageGroup.Clear();
                        SelectedInventory.ImageGroup = new List<ImageDataEntity>();
                        SelectedInventory.ImageCount = SelectedInventory.ImageGroup.Count();
                        // With IsEdit false, ImportFile skips this part until new images are
                        // added.
                        SelectedInventory.IsEdit = false;
                    }
                    else
                    {
                        SelectedInventory.IsImageLoaded = true;
                    }
                }
                else
                {
                    SelectedInventory.IsImageLoaded = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public RelayCommand GetInventoryCommand { get; set; }
        public RelayCommand LoadImageCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }
        public RelayCommand ViewImagesCommand { get; set; }
        public RelayCommand AddImagesCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        
        public string WindowTitle
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }

        public ObservableCollection<InventoryImagesEntity> InventoryEntities
        {
            get
            {
                return _inventoryEntities;
            }
            set
            {
                _inventoryEntities = value;
                RaisePropertyChanged(() => InventoryEntities);
            }
        }

        public InventoryImagesEntity SelectedInventory
        {
            get
            {
                return _selectedInventory;
            }
            set
            {
                _selectedInventory = value;
                RaisePropertyChanged(() => SelectedInventory);
            }
        }

        public string ImagePath
        {
            get
            {
                return _imagePath;
            }
            set
            {
                _imagePath = value;
                RaisePropertyChanged(() => ImagePath);
            }
        }

        /// <summary>
        /// Defaults to true, and BindInventory and LoadImagesFile set it true again.
        /// </summary>
        private bool _isVisibleInventoryEntities = true;
        public bool IsVisibleInventoryEntities
        {
            get { return _isVisibleInventoryEntities; }
            set
            {
                _isVisibleInventoryEntities = value;
                RaisePropertyChanged(() => IsVisibleInventoryEntities);
            }
        }

        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Opens the progress status display; EventUpdateProgressStatus then supplies its text, and
        /// an empty string is sent when the work finishes or fails.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        #endregion variables

        /// <summary>
        /// Adds one or more chosen image files to every entry sharing the selected part number.
        /// </summary>
        private async void AddImagesPerInv()
        {
            try
            {
                Microsoft.Win32.OpenFileDialog dlg = new Microsoft.Win32.OpenFileDialog
                {
                    Filter = "All image formats (*.jpg; *.jpeg; *.bmp; *.png)|*.jpg;*.jpeg;*.bmp;*.png",
                    DereferenceLinks = false,
                    ValidateNames = true,
                    Multiselect = true
                };

                bool? result = dlg.ShowDialog();
                if (result == true)
                {
                    if (SelectedInventory != null)
                    {
                        try
                        {
                            // Stored images must be fetched first, because loadImageByPartNumber
                            // replaces ImageGroup on its first run and would otherwise drop the
                            // files added below.
                            await loadImageByPartNumber(SelectedInventory);
                            long fileCount = dlg.FileNames.Count();
                            // Each matching entry receives every chosen file, so two entries with
                            // the same part number each get a full copy.
                            foreach (var part in InventoryEntities.Where(a => a.PartNumber == SelectedInventory.PartNumber))
                            {
                                part.IsImageLoaded = true;
                                part.IsEdit = true;
                                for (int i = 0; i < fileCount; i++)
                                {
                                    // Building a Bitmap throws for a file GDI+ cannot read. That
                                    // ends the loop through the inner catch, while files added
                                    // before it stay in the group.
                                    Bitmap yourImage = new Bitmap(dlg.FileNames.ElementAt(i));
                                    part.ImageGroup.Add(new ImageDataEntity(File.ReadAllBytes(dlg.FileNames.ElementAt(i))));
                                    part.ImageCount = part.ImageGroup.Count();
                                }
                            }
                            // When no entry for the part is flagged IsDefaultImage, the first
                            // image of the first matching entry is marked default. Example: three
                            // new files on an undefaulted part make the first file the default.
                            if (InventoryEntities.Where(a => a.PartNumber == SelectedInventory.PartNumber && a.IsDefaultImage == true).Count() <= 0)
                            {
                                InventoryEntities.Where(a => a.PartNumber == SelectedInventory.PartNumber).FirstOrDefault().ImageGroup.FirstOrDefault().IsDefaultImage = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fetches a part's stored images once per entity, tracked by IsImageLoadedFromDB. Later
        /// calls leave ImageGroup untouched and open no progress display.
        /// </summary>
        private async Task loadImageByPartNumber(InventoryImagesEntity inventoryImagesEntity)
        {
            try
            {
                if (inventoryImagesEntity.IsImageLoadedFromDB == false)
                {

                    EvenOpenProgressStatus();
                    EventUpdateProgressStatus(string.Format(SystemVariables.GettingInventoryImages));
                    _isReturn = false;
                    // Replaces the group wholesale. IsEdit makes ImportFile resend these images as
                    // ID-only rows.
                    inventoryImagesEntity.ImageGroup = new List<ImageDataEntity>(await _invImportDB.GetImagesByPartNumber(inventoryImagesEntity.PartNumber));
                    inventoryImagesEntity.IsEdit = true;
                    inventoryImagesEntity.IsImageLoadedFromDB = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Clears the status unless a rejected BindInventory call has set _isReturn, in
                // which case the still-running load keeps its message.
                if(_isReturn == false && EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
            }
            
        }

        /// <summary>
        /// Loads all inventory part numbers into a new collection, replacing any images attached in
        /// memory.
        /// </summary>
        private async void BindInventory()
        {
            try
            {
                if(_isLoading == true)
                {
                    // The rejected call marks _isReturn, so its own finally block does not clear
                    // the status of the load in progress.
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                IsVisibleInventoryEntities = true;
                EvenOpenProgressStatus();
                EventUpdateProgressStatus(string.Format(SystemVariables.GettingInventory));
                // The repository call and the collection assignment both happen inside Task.Run.
                await Task.Run(async () =>
                {
                    InventoryEntities = new ObservableCollection<InventoryImagesEntity>(await _invImportDB.GetAllInventoryPartNumber());
                });
                _isReturn = false;
                _isLoading = false;

            }
            catch (Exception ex)
            {
                // Clearing _isLoading on failure lets the command be run again.
                _isLoading = false;
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                if (_isReturn == false && EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
            }
        }

        /// <summary>
        /// Sends one row per image of every entry that is both loaded and edited. It does nothing
        /// when the list is empty.
        /// </summary>
        private async void ImportFile()
        {
            try
            {
                if (InventoryEntities.Count > 0)
                {
                    EvenOpenProgressStatus();
                    EventUpdateProgressStatus(string.Format(SystemVariables.InventoryImporting));
                    List<InventoryImagesEntity> inventoryImagesEntities = new List<InventoryImagesEntity>();
                    foreach (var item in InventoryEntities.Where(a => a.IsImageLoaded == true && a.IsEdit == true))
                    {
                        if (item.ImageGroup.Count > 0)
                        {
                            foreach (var part in item.ImageGroup)
                            {
                                InventoryImagesEntity inventoryImages = new InventoryImagesEntity
                                {
                                    PartNumber = item.PartNumber,
                                    IsDefaultImage = part.IsDefaultImage,
                                    ImageID = part.ImageID
                                };
                                // Stored images (non-zero ImageID) go without bytes, carrying only
                                // the ID and default flag; new images carry their bytes. Example:
                                // a part with stored image 17 plus one new file yields rows {17,
                                // null} and {0, bytes}.
                                if (inventoryImages.ImageID != 0)
                                {
                                    inventoryImages.ImageData = null;
                                }
                                else
                                {
                                    inventoryImages.ImageData = part.ImageByte;
                                }
                                inventoryImagesEntities.Add(inventoryImages);
                            }
                        }
                    }

                    // The save is skipped when no rows were built, but the message below still
                    // reports 0.
                    await Task.Run(async () =>
                    {
                        if (inventoryImagesEntities.Count > 0)
                        {
                            await _invImportDB.SaveInventoryImages(inventoryImagesEntities);
                        }
                    });

                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus(string.Empty);
                    }
                    // The count includes the ID-only rows for images that were already stored.
                    System.Windows.Forms.MessageBox.Show($"Imported Images: {inventoryImagesEntities.Count()}", SystemVariables.ApplicationProductName,
                                                                 MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception Ex)
            {
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(string.Empty);
                }
                ErrorDialog.ShowDialog(Ex);
            }
        }

        /// <summary>
        /// Removes the entry only from the in-memory list; nothing is deleted from the repository,
        /// but ImportFile no longer sends it.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedInventory != null)
            {
                InventoryEntities.Remove(SelectedInventory);
            }
        }

        /// <summary>
        /// Applies the image list returned by the images form to SelectedInventory. A null list
        /// marks the part as having no images. Otherwise stored images missing from the list are
        /// deleted, and the group is rebuilt from the list.
        /// </summary>
        public async void UpdateSelectedInv(ObservableCollection<InventoryImagesEntity> inventoryImagesEntities)
        {
            try
            {
                if (inventoryImagesEntities != null)
                {
                    #region Deleting

                    foreach (ImageDataEntity imageItem in SelectedInventory.ImageGroup)
                    {
                        // Only stored images can be deleted. For example, a group with IDs {5, 8,
                        // 0} and a returned list with IDs {5, 0} deletes image 8 alone.
                        if (imageItem.ImageID != 0 && inventoryImagesEntities.Any(x => x.ImageID == imageItem.ImageID) != true)
                        {
                            await _invImportDB.DeleteImagesById(imageItem.ImageID);
                        }
                    }

                    #endregion Deleting

                    // Cleared only after the deletion loop, which enumerates this same group.
                    SelectedInventory.ImageGroup.Clear();
                    foreach (var imageGroup in inventoryImagesEntities)
                    {
                        SelectedInventory.ImageGroup.Add(new ImageDataEntity(imageGroup.ImageData,
                                                                        imageGroup.IsDefaultImage, imageGroup.ImageID));
                    }
                    // ImageCount is recomputed from the rebuilt group.
                    SelectedInventory.ImageCount = SelectedInventory.ImageGroup.Count();
                }
                else
                {
                    // IsEdit is not changed here, so ImportFile skips the part because
                    // IsImageLoaded is now false.
                    SelectedInventory.IsImageLoaded = false;
                    SelectedInventory.ImageCount = 0;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
