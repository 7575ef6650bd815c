/*
 * Manages an asset's attached files, sub-asset links, repair and usage records, and the picker
 * windows of the asset screen, all keyed by the current AssetCode. Most actions call the _assetDB
 * repository and show any failure through ErrorDialog instead of throwing. Many of them reload the
 * affected list in a finally block, so the grid is reloaded from the database even after an error.
 * Windows open and close when view events are raised, often after a fresh child view model has
 * been assigned. Repair and usage editing share SelectedRepairUsageID and switch on
 * SelectedTabRepairsUsage, where 0 means the repair tab.
 */
using DevExpress.Xpf.Editors.Settings.Native;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {
        #region Async methods

        /// <summary>
        /// Refreshes the files.
        /// </summary>
        public async Task RefreshFiles()
        {
            // A failure while loading goes to the error dialog, and the finally block still sets
            // the eject flag from whatever AssetFiles holds at that point.
            try
            {
                // The query entity carries only the asset code, which the repository uses to
                // filter the attachments.
                AssetFilesEntity assetFilesEntity = new AssetFilesEntity();
                assetFilesEntity.AssetCode = AssetCode;

                var data = await _assetDB.GetAssetFiles(assetFilesEntity);
                // The collection is replaced as a whole rather than edited in place.
                AssetFiles = new ObservableCollection<AssetFilesEntity>(data);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Eject is enabled only while at least one file is attached; with 0 files it stays
                // disabled.
                IsEjectButtonEnabled = AssetFiles.Count > 0;
            }
        }

        /// <summary>
        /// Adds the new file attachment.
        /// </summary>
        public async void NewAssetFile()
        {
            System.Windows.Forms.OpenFileDialog openFileDialog = new System.Windows.Forms.OpenFileDialog();
            // The browse dialog starts in the current user's desktop folder.
            openFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);

            try
            {
                // If the user cancels, nothing is added, but the finally block still reloads the
                // list.
                if (openFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    try
                    {
                        // Each chosen path is added in turn and awaited, so an overwrite prompt
                        // for one file is answered before the next file is read.
                        foreach (string file in openFileDialog.FileNames)
                        {
                            await AddFile(file);
                        }
                    }
                    catch (Exception ex)
                    {
                        // AddFile handles most errors itself. A SqlException other than a
                        // duplicate key is rethrown by AddFile, lands here and stops the loop for
                        // any remaining files.
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The list is reloaded whether files were added, the dialog was cancelled or an
                // upload failed.
                RefreshFiles();
            }
        }

        /// <summary>
        /// Adds the file.
        /// </summary>
        /// <param name="fileLocation">The file location.</param>
        /// <returns></returns>
        public async Task AddFile(string fileLocation)
        {
            // Declared outside the try block so the SqlException handler can still delete the
            // existing record by this name.
            string fileName = string.Empty;

            try
            {
                // A path that does not exist, or that cannot be reached with the caller's
                // permissions, is rejected before anything is read.
                if (!File.Exists(fileLocation))
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FileNotFoundAccessDenied);
                }

                FileInfo fileInfo = new FileInfo(fileLocation);
                fileName = fileInfo.Name;

                // The size is checked in whole kilobytes using integer division. For example,
                // 1,025,023 bytes gives 1000 and is accepted, while 1,025,024 bytes gives 1001 and
                // is rejected.
                if ((fileInfo.Length / 1024) > 1000)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FileMaxSize);
                }

                byte[] bytes;
                // The whole file is read into one array sized to the file length. The cast to int
                // cannot overflow here because the size check above caps files at about 1 MB.
                using (FileStream fileStream = new FileStream(fileLocation, FileMode.Open, FileAccess.Read))
                {
                    bytes = new byte[fileStream.Length];
                    fileStream.Read(bytes, 0, (int)fileStream.Length);
                }

                AssetFilesEntity assetFilesEntity = new AssetFilesEntity();
                assetFilesEntity.AssetCode = AssetCode;
                assetFilesEntity.FileName = fileInfo.Name;
                // The record keeps the file's last write time from disk, not the time of the
                // upload.
                assetFilesEntity.Modified = fileInfo.LastWriteTime;

                string extension = fileInfo.Extension;
                // The dot is stripped and the extension upper-cased, so ".pdf" becomes "PDF"; a
                // file without an extension gives an empty string.
                extension = extension.Replace(".", "").ToUpper();
                assetFilesEntity.Type = extension;
                assetFilesEntity.Size = fileInfo.Length;
                // The uploader is taken from the current session user.
                assetFilesEntity.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                assetFilesEntity.Enc = false;
                assetFilesEntity.Files = bytes;

                await _assetDB.AssetFileSave(assetFilesEntity);
            }
            catch (SqlException ex)
            {
                // SQL Server error 2627 is a unique or primary key violation, which means a stored
                // file with the same key already exists for this asset.
                if (ex.Number == 2627)
                {
                    var result = MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);

                    // On Yes, the stored file is deleted by name and AddFile runs again on the
                    // same path, re-reading it from disk. On No, the stored copy stays unchanged.
                    if (result == MessageBoxResult.Yes)
                    {
                        await DeleteFile(fileName);
                        await AddFile(fileLocation);
                    }
                }
                else
                {
                    // This exception goes to the caller, such as NewAssetFile's inner catch,
                    // because a throw inside a catch clause is not handled by the sibling catch
                    // below.
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                // Every other error ends up here, including the InvalidUserOperationException
                // checks above, so AddFile then completes normally after showing the dialog.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Deletes the file.
        /// </summary>
        /// <param name="fileName">Name of the file.</param>
        /// <returns></returns>
        public async Task DeleteFile(string fileName)
        {
            try
            {
                // The repository removes the file by asset code and file name. Errors are shown
                // and then swallowed, so callers carry on; for example, the overwrite path in
                // AddFile still retries the save.
                await _assetDB.DeleteAssetFile(AssetCode, fileName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Deletes the asset files.
        /// </summary>
        public async void DeleteAssetFilesData()
        {
            try
            {
                // An empty selection deletes nothing, but the finally block still reloads the
                // list.
                if (SelectedAssetFiles.Count > 0)
                {
                    // Each selected file is deleted in turn, one awaited call at a time.
                    foreach (var item in SelectedAssetFiles)
                    {
                        await DeleteFile(item.FileName);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                RefreshFiles();
            }
        }
        /// <summary>
        /// Extracts the asset file.
        /// </summary>
        public async void ExtractAssetFile()
        {
            try
            {
                // With no file selected, no folder dialog is shown at all.
                if (SelectedAssetFiles.Count > 0)
                {
                    var openFolderDialog = new System.Windows.Forms.FolderBrowserDialog();
                    // If the folder dialog is cancelled, nothing is written.
                    if (openFolderDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        var fileName = string.Empty;

                        foreach (var item in SelectedAssetFiles)
                        {
                            fileName = openFolderDialog.SelectedPath + "\\" + item.FileName;
                            // Each selected file is written into the chosen folder under its
                            // stored name.
                            await ExtractFile(openFolderDialog.SelectedPath, item.FileName, fileName);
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
                RefreshFiles();
            }
        }

        /// <summary>
        /// Extracts the file.
        /// </summary>
        /// <param name="selectedPath">The selected path.</param>
        /// <param name="originalFileName">Name of the original file.</param>
        /// <param name="modifiedFileName">Name of the modified file.</param>
        /// <param name="withEject">if set to <c>true</c> [with eject].</param>
        /// <returns></returns>
        public async Task ExtractFile(string selectedPath, string originalFileName, string modifiedFileName, bool withEject = false)
        {
            try
            {
                AssetFilesEntity assestFilesEntity = new AssetFilesEntity();
                assestFilesEntity.AssetCode = AssetCode;
                assestFilesEntity.FileName = originalFileName;

                // The stored record, including its byte content, is fetched by asset code and file
                // name.
                assestFilesEntity = await _assetDB.AssetFileSelect(AssetCode, originalFileName);

                // FileMode.Create overwrites any file of the same name in the folder. For example,
                // folder "C:\Out" and file "a.pdf" give "C:\Out\a.pdf".
                using (FileStream fileStream = new FileStream(selectedPath + "\\" + originalFileName, FileMode.Create, FileAccess.Write))
                {
                    fileStream.Write(assestFilesEntity.Files, 0, assestFilesEntity.Files.Length);
                }

                // Deletion runs only after the write has succeeded. If the write throws, control
                // goes to the catch first and the stored copy is kept.
                if (withEject)
                {
                    await DeleteFile(originalFileName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Ejects the asset file.
        /// </summary>
        public async void EjectAssetFile()
        {
            try
            {
                if (SelectedAssetFiles.Count > 0)
                {
                    // This works like ExtractAssetFile, except that withEject is true below, so
                    // each file is removed from the database right after its copy is written.
                    var openFolderDialog = new System.Windows.Forms.FolderBrowserDialog();
                    if (openFolderDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        var fileName = string.Empty;

                        foreach (var item in SelectedAssetFiles)
                        {
                            fileName = openFolderDialog.SelectedPath + "\\" + item.FileName;
                            await ExtractFile(openFolderDialog.SelectedPath, item.FileName, fileName, true);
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
                // The reload drops the ejected files from the grid and updates the eject flag.
                RefreshFiles();
            }
        }
        /// <summary>
        /// Refreshes the sub assets.
        /// </summary>
        public async Task RefreshSubAssets()
        {
            try
            {
                SubAssetEntity subAssetEntity = new SubAssetEntity();
                subAssetEntity.AssetCode = AssetCode;

                // These rows are the links from this asset to its sub-assets.
                var data = await _assetDB.GetSubAssets(subAssetEntity);
                
                SubAssets = new ObservableCollection<SubAssetEntity>(data);
                
                // The full asset list is loaded so each link can be resolved to its complete asset
                // record.
                var assets = new ObservableCollection<AssetEntity>(await _assetDB.GetAssetsList());

                // The resolved list is rebuilt from scratch on each call and follows the order of
                // SubAssets.
                AllSubAssets = new ObservableCollection<AssetEntity>();

                foreach (SubAssetEntity subAsset in SubAssets)
                {
                    // A link whose SubAssetCode has no matching asset is skipped. If several
                    // assets share the code, the first one is used.
                    if (assets.Where(x => x.AssetCode == subAsset.SubAssetCode).Any())
                    {
                        AllSubAssets.Add(assets.Where(x => x.AssetCode == subAsset.SubAssetCode).FirstOrDefault());
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// News the sub asset click.
        /// </summary>
        public void NewSubAssetClick()
        {
            // A new picker is created on each call and given this view model, the asset code and a
            // true flag, so no state carries over from an earlier opening.
            SubAssetPickerViewModelObj = new SubAssetPickerViewModel(this, AssetCode, true);

            // The event is raised only when a handler has subscribed; otherwise no window opens.
            if (EventOpenSubAssetPickerForm != null)
            {
                EventOpenSubAssetPickerForm();
            }
        }

        /// <summary>
        /// Deletes the sub asset click.
        /// </summary>
        public async void DeleteSubAssetClick()
        {
            try
            {
                // With no selection nothing is deleted, but the finally block still reloads the
                // sub-asset lists.
                if (SelectedSubAsset != null)
                {
                    // This removes the link between the current asset and the selected row's
                    // AssetCode.
                    await _assetDB.DeleteSubAsset(AssetCode, SelectedSubAsset.AssetCode);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                RefreshSubAssets();
            }
        }

        /// <summary>
        /// Opens the projects picker click.
        /// </summary>
        public void OpenProjectsPickerClick()
        {
            // Like the other picker openers, this assigns a fresh view model on each call and
            // raises the event only if a handler is attached.
            ProjectsPickerViewModelObj = new ProjectsPickerViewModel();

            if (EventOpenProjectsPickerForm != null)
            {
                EventOpenProjectsPickerForm();
            }
        }

        /// <summary>
        /// Opens the center picker click.
        /// </summary>
        public void OpenCenterPickerClick()
        {
            CenterPickerViewModelObj = new CenterPickerViewModel(false, false, "");

            if (EventOpenCenterPickerForm != null)
            {
                EventOpenCenterPickerForm();
            }
        }

        /// <summary>
        /// Opens the asset type form click.
        /// </summary>
        public void OpenAssetTypeFormClick()
        {
            AssetTypeViewModelObj = new AssetTypeViewModel();

            if (EventOpenAssetTypePickerForm != null)
            {
                EventOpenAssetTypePickerForm();
            }
        }

        /// <summary>
        /// Opens the asset disposal picker click.
        /// </summary>
        public void OpenAssetDisposalPickerClick()
        {
            AssetDisposalPickerViewModelObj = new AssetDisposalPickerViewModel();

            if (EventOpenAssetDisposalPickerForm != null)
            {
                EventOpenAssetDisposalPickerForm();
            }
        }

        /// <summary>
        /// Refreshes the repair.
        /// </summary>
        public async Task RefreshRepair()
        {
            try
            {
                AssetRepairEntity assetRepairEntity = new AssetRepairEntity();
                assetRepairEntity.AssetCode = AssetCode;

                // Repair rows are queried by the asset code alone, and the collection is replaced
                // as a whole.
                var data = await _assetDB.GetAssetsRepairData(assetRepairEntity);
                AssetsRepairData = new ObservableCollection<AssetRepairEntity>(data);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Refreshes the usage.
        /// </summary>
        public async Task RefreshUsage()
        {
            try
            {
                AssetUsageEntity assetUsageEntity = new AssetUsageEntity();
                assetUsageEntity.AssetCode = AssetCode;

                // Usage rows are queried by the asset code alone, and the collection is replaced
                // as a whole.
                var data = await _assetDB.GetAssetsUsageData(assetUsageEntity);
                AssetsUsageData = new ObservableCollection<AssetUsageEntity>(data);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// News the repair maintenance.
        /// </summary>
        public void NewRepairMaintenance()
        {
            try
            {
                // Tab index 0 is the repair tab; any other index is treated as the usage tab.
                if (SelectedTabRepairsUsage == 0)
                {
                    // Turning the edit flag off means RepairOKClick saves without an ID; the
                    // fields are cleared before the form opens.
                    IsRepairEdit = false;
                    ClearRepairData();
                    EventOpenAssetRepairsMaintenanceRepairForm();
                }
                else
                {
                    // Turning the edit flag off means UsageOKClick saves without an ID; the fields
                    // are cleared before the form opens.
                    IsUsageEdit = false;
                    ClearUsageData();
                    EventOpenAssetRepairsMaintenanceUsageForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edits the repair maintenance.
        /// </summary>
        public void EditRepairMaintenance()
        {
            try
            {
                if (SelectedTabRepairsUsage == 0)
                {
                    // Only the first selected row is edited, even when several are selected.
                    if (SelectedAssetsRepairData.Count > 0)
                    {
                        IsRepairEdit = true;
                        // FillRepairdata is async void. It sets the ID, date, expense type and
                        // vendor number at once, then returns at the vendor lookup. The vendor
                        // description, document number, cost and extra info arrive after the
                        // lookup, which may be after the form has opened.
                        FillRepairdata(SelectedAssetsRepairData[0]);
                        EventOpenAssetRepairsMaintenanceRepairForm();
                        // The expense type is already set at this point, so the OK button reflects
                        // the loaded record.
                        RepairOkEnable();
                    }
                }
                else
                {
                    if (SelectedAssetsUsageData.Count > 0)
                    {
                        IsUsageEdit = true;
                        // FillUsagedata runs synchronously. UsageOkEnable then recomputes the
                        // total from the From and To values, replacing the loaded Total.
                        FillUsagedata(SelectedAssetsUsageData[0]);
                        EventOpenAssetRepairsMaintenanceUsageForm();
                        UsageOkEnable();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Selects the document picker from repair tab.
        /// </summary>
        public void SelectDocumentPickerFromRepairTab()
        {
            try
            {
                // A fresh document picker is assigned before the event is raised, replacing any
                // earlier one.
                RepairDocumentPickerViewModelObj = new RepairDocumentPickerViewModel();

                if (EventOpenSelectDocumentPickerForm != null)
                {
                    EventOpenSelectDocumentPickerForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the usagedata.
        /// </summary>
        /// <param name="assetUsageEntity">The asset usage entity.</param>
        public void FillUsagedata(AssetUsageEntity assetUsageEntity)
        {
            SelectedRepairUsageID = assetUsageEntity.ID;
            // The day is fixed at 1, so only the year and month matter; for example, month 7 gives
            // the 1st of July of the stored year. Years, Months, FromField, ToField and Total must
            // have values, because .Value throws InvalidOperationException on null.
            AssetUsageDate = new DateTime(assetUsageEntity.Years.Value, assetUsageEntity.Months.Value, 1);
            UsageUnit = assetUsageEntity.Unit;
            UsageFrom = assetUsageEntity.FromField.Value;
            UsageTo = assetUsageEntity.ToField.Value;
            UsageTotal = assetUsageEntity.Total.Value;
        }

        /// <summary>
        /// Clears the usage data.
        /// </summary>
        public void ClearUsageData()
        {
            SelectedRepairUsageID = 0;
            // A new usage entry defaults to today's date.
            AssetUsageDate = System.DateTime.Today;
            UsageUnit = string.Empty;
            // All three amounts start at zero, so the OK button stays disabled until UsageOkEnable
            // finds a positive range.
            UsageFrom = UsageTo = UsageTotal = 0.00M;
        }

        /// <summary>
        /// Usages the ok enable.
        /// </summary>
        public void UsageOkEnable()
        {
            IsUsageOKButtonEnabled = false;
            // A unit is required, and From and To must both be non-negative.
            if (!string.IsNullOrEmpty(UsageUnit) && UsageFrom >= 0 && UsageTo >= 0)
            {
                // The total is To minus From. For example, From 100 and To 250 give a total of 150
                // and enable OK. From 300 and To 250 give -50, so the total stays 0 and OK stays
                // disabled; equal values also give 0.
                var total = (UsageTo - UsageFrom);
                UsageTotal = 0;
                if (total > 0)
                {
                    UsageTotal = total;
                    IsUsageOKButtonEnabled = true;
                }
            }
        }

        /// <summary>
        /// Closes the usage form.
        /// </summary>
        public void CloseUsageForm()
        {
            EventCloseAssetRepairsMaintenanceUsageForm();
        }

        /// <summary>
        /// Usages the ok click.
        /// </summary>
        public async void UsageOKClick()
        {
            try
            {
                AssetUsageEntity assetUsageEntity = new AssetUsageEntity();
                assetUsageEntity.AssetCode = AssetCode;
                // Only the year and month of the chosen date are saved; the day is dropped.
                assetUsageEntity.Years = AssetUsageDate.Year;
                assetUsageEntity.Months = AssetUsageDate.Month;
                assetUsageEntity.Unit = UsageUnit;
                assetUsageEntity.FromField = UsageFrom;
                assetUsageEntity.ToField = UsageTo;
                assetUsageEntity.Total = UsageTotal;

                // The ID is set only when editing an existing row; new records leave it at its
                // default value.
                if (IsUsageEdit)
                {
                    assetUsageEntity.ID = SelectedRepairUsageID;
                }

                await _assetDB.AssetUsageSave(assetUsageEntity);

                // The form closes only after the save succeeds. On an error it stays open with the
                // entered values, and the finally block still reloads the list.
                EventCloseAssetRepairsMaintenanceUsageForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                RefreshUsage();
            }
        }

        /// <summary>
        /// Deletes the repair maintenance tab.
        /// </summary>
        public async void DeleteRepairMaintenanceTabData()
        {
            try
            {
                if (SelectedTabRepairsUsage == 0)
                {
                    // Only the first selected row is deleted, by its ID.
                    if (SelectedAssetsRepairData.Count > 0)
                    {
                        await _assetDB.DeleteAssetRepairItem(SelectedAssetsRepairData[0].ID);
                    }
                }
                else
                {
                    if (SelectedAssetsUsageData.Count > 0)
                    {
                        await _assetDB.DeleteAssetUsageItem(SelectedAssetsUsageData[0].ID);
                    }
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The list of whichever tab is active is reloaded, whether or not the delete
                // succeeded.
                if (SelectedTabRepairsUsage == 0)
                {
                    RefreshRepair();
                }
                else
                {
                    RefreshUsage();
                }
            }
        }

        /// <summary>
        /// Repairs the ok enable.
        /// </summary>
        public void RepairOkEnable()
        {
            IsRepairOKButtonEnabled = false;
            // Only the expense type is required; the vendor, document and cost are optional for
            // enabling OK.
            if (!string.IsNullOrEmpty(RepairExpenseType))
            {
                IsRepairOKButtonEnabled = true;
            }
        }

        /// <summary>
        /// Clears the repair data.
        /// </summary>
        public void ClearRepairData()
        {
            SelectedRepairUsageID = 0;
            // A new repair defaults to the session date, unlike a new usage entry, which uses
            // today's date.
            AssetRepairDate = mSysVariables.dteSessionDate;
            RepairExpenseType = RepairVendorNumber = RepairVendorDescription = RepairDocumentNumber = RepairAdditionalInfo = string.Empty;
            RepairCost = 0.00M;
        }

        /// <summary>
        /// Fills the repairdata.
        /// </summary>
        /// <param name="assetRepairEntity">The asset repair entity.</param>
        public async void FillRepairdata(AssetRepairEntity assetRepairEntity)
        {
            try
            {
                SelectedRepairUsageID = assetRepairEntity.ID;
                // A record without a repair date shows the session date instead.
                AssetRepairDate = assetRepairEntity.RepairDate ?? mSysVariables.dteSessionDate;
                RepairExpenseType = assetRepairEntity.CostCode;
                RepairVendorNumber = assetRepairEntity.VendNumber;

                // The vendor description is looked up separately; if no vendor is found, the
                // description is left empty.
                VendorEntity vendorEntity = await _assetDB.VendorsSelect(assetRepairEntity.VendNumber);
                RepairVendorDescription = vendorEntity == null ? string.Empty : vendorEntity.VendDesc;

                RepairDocumentNumber = assetRepairEntity.InvPDocID;
                // Cost must have a value, because .Value throws on null and the error dialog is
                // then shown.
                RepairCost = assetRepairEntity.Cost.Value;
                RepairAdditionalInfo = assetRepairEntity.AddInfo;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Repairs the ok click.
        /// </summary>
        public async void RepairOKClick()
        {
            try
            {
                AssetRepairEntity assetRepairEntity = new AssetRepairEntity();
                assetRepairEntity.AssetCode = AssetCode;
                assetRepairEntity.RepairDate = AssetRepairDate;
                assetRepairEntity.CostCode = RepairExpenseType;
                assetRepairEntity.VendNumber = RepairVendorNumber;
                assetRepairEntity.InvPDocID = RepairDocumentNumber;
                assetRepairEntity.Cost = RepairCost;
                assetRepairEntity.AddInfo = RepairAdditionalInfo;
                // The part number is always saved as an empty string.
                assetRepairEntity.PartNumber = string.Empty;

                // The same rule as for usage applies: the ID is sent only in edit mode.
                if (IsRepairEdit)
                {
                    assetRepairEntity.ID = SelectedRepairUsageID;
                }

                await _assetDB.AssetRepairSave(assetRepairEntity);

                // The repair form closes only after a successful save; the finally block reloads
                // the repair list either way.
                EventCloseAssetRepairsMaintenanceRepairForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                RefreshRepair();
            }
        }

        /// <summary>
        /// Selects the cost type.
        /// </summary>
        public async void SelectCostType()
        {
            try
            {
                ExpenseTypeEntity expenseTypeEntity = new ExpenseTypeEntity();
                // The filter entity is sent with Isactive set to false.
                expenseTypeEntity.Isactive = false;

                // The expense types are loaded before the picker event is raised; if loading
                // fails, the picker does not open.
                var data = await _assetDB.GetExpenseTypes(expenseTypeEntity);
                ExpenseTypes = new ObservableCollection<ExpenseTypeEntity>(data);

                EventOpenCostTypePickerForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Costs the type ok click.
        /// </summary>
        public void CostTypeOKClick()
        {
            // With no selection the current expense type is kept, and the picker closes in either
            // case.
            if (SelectedExpenseType != null)
            {
                RepairExpenseType = SelectedExpenseType.Code;
            }
            EventCloseCostTypePickerForm();
        }

        /// <summary>
        /// Closes the cost type form.
        /// </summary>
        public void CloseCostTypeForm()
        {
            EventCloseCostTypePickerForm();
        }

        /// <summary>
        /// Closes the repair form.
        /// </summary>
        public void CloseRepairForm()
        {
            EventCloseAssetRepairsMaintenanceRepairForm();
        }

        /// <summary>
        /// Opens the vb form from assets.
        /// </summary>
        public void OpenVBFormFromAssets()
        {
            try
            {
                // The helper resolves the target type by name. If it returns null, nothing
                // happens.
                Type type = HelperClasses.CommonFunction.GetPalladiumWinForm("clWPFOptions");

                if (type != null)
                {
                    // The instance is created through the type's parameterless constructor.
                    object objectClass = Activator.CreateInstance(type);

                    // The method is looked up by name; if it is not found, the call does nothing
                    // and shows no message.
                    System.Reflection.MethodInfo methodInfo = type.GetMethod("OpenJournalEntryFormFromAssets");

                    if (methodInfo != null)
                    {
                        // The sole argument is a List copy of DepreciationHistoryItemsToInsert. An
                        // exception inside the invoked method arrives wrapped in a
                        // TargetInvocationException and is shown by the dialog.
                        methodInfo.Invoke(objectClass, new object[] { DepreciationHistoryItemsToInsert.ToList() });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the vb form from asset add.
        /// </summary>
        public void OpenVBFormFromAssetAdd()
        {
            try
            {
                Type type = HelperClasses.CommonFunction.GetPalladiumWinForm("clWPFOptions");

                if (type != null)
                {
                    object objectClass = Activator.CreateInstance(type);

                    System.Reflection.MethodInfo methodInfo = type.GetMethod("OpenJournalEntryFormFromAssetAdd");

                    if (methodInfo != null)
                    {
                        // Two arguments are passed: the selected asset type code and a List copy
                        // of the selected depreciation history rows. A null SelectedAssetType
                        // throws here and the error dialog is shown.
                        methodInfo.Invoke(objectClass, new object[] { SelectedAssetType.Code, SelectedDepreciationHistoryData.ToList() });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Selects the document.
        /// </summary>
        public void SelectDocument()
        {
            try
            {
                // SelectDocument, SelectDocumentForCapex and SelectDocumentPickerFromRepairTab all
                // share RepairDocumentPickerViewModelObj, so each call replaces the picker the
                // others assigned.
                RepairDocumentPickerViewModelObj = new RepairDocumentPickerViewModel();

                if (EventOpenSelectDocumentForm != null)
                {
                    EventOpenSelectDocumentForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Selects the document for capex.
        /// </summary>
        public void SelectDocumentForCapex()
        {
            try
            {
                RepairDocumentPickerViewModelObj = new RepairDocumentPickerViewModel();

                if (EventOpenSelectDocumentForCapexForm != null)
                {
                    EventOpenSelectDocumentForCapexForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the vendor picker.
        /// </summary>
        public void OpenVendorPicker()
        {
            try
            {
                // The vendor picker is built with a false flag, and its inactive toggle is hidden.
                VendorPickViewModelObj = new VendorPickViewModel(false);
                VendorPickViewModelObj.IsInActiveVisible = false;

                if (EventOpenVendorPickerForm != null)
                {
                    EventOpenVendorPickerForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion Async methods

        #region Helper methods

        /// <summary>
        /// Searches the row.
        /// </summary>
        /// <param name="searchText">The search text.</param>
        private void SearchRow(string searchText)
        {
            // Nothing happens until the full asset list has been loaded.
            if (AllAssets != null)
            {
                // The current position is captured before the list is replaced, so it can be
                // restored afterwards.
                var selectedIndex = SelectedAssetItems.IndexOf(_selectedAssetItem);

                if (!string.IsNullOrEmpty(searchText))
                {
                    // Matching is a case-insensitive substring test on AssetCode; for example,
                    // "pc" matches "PC-001" and "laptop-PC".
                    searchText = searchText.ToLower();
                    SelectedAssetItems = new ObservableCollection<AssetEntity>(AllAssets.Where(x => x.AssetCode.ToLower().Contains(searchText)));
                }
                else
                {
                    SelectedAssetItems = new ObservableCollection<AssetEntity>(AllAssets);
                }

                // When ChkIsActive is off, inactive assets are removed after the text filter has
                // been applied.
                if (!ChkIsActive)
                {
                    SelectedAssetItems = new ObservableCollection<AssetEntity>(SelectedAssetItems.Where(t => t.Inactive == false));
                }

                // An empty result leaves SelectedAssetItem unchanged.
                if (SelectedAssetItems.Any())
                {
                    // The old position is clamped into the new list. An item that was not found
                    // (index -1) maps to 0; an old index of 5 in a three-item list maps to 2.
                    if (selectedIndex < 0)
                    {
                        selectedIndex = 0;
                    }
                    else if (selectedIndex >= SelectedAssetItems.Count)
                    {
                        selectedIndex = SelectedAssetItems.Count - 1;
                    }
                    SelectedAssetItem = SelectedAssetItems[selectedIndex];
                }
            }
        }

        /// <summary>
        /// Depreciations the history tracking data deletion.
        /// </summary>
        private async Task DepreciationHistoryTrackingDataDeletion()
        {
            try
            {
                // Each selected row is stamped with the current user, copied into the tracking
                // table, then deleted by lngID. Tracking is written first so a copy exists before
                // the row goes. The first failure stops the loop, leaving earlier rows already
                // processed.
                foreach (DepreciationHistoryEntity depreciationHistoryEntity in SelectedDepreciationHistoryData)
                {
                    depreciationHistoryEntity.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                    await _assetDB.InsertDepreciationHistoryTracking(depreciationHistoryEntity);
                    await _assetDB.DeleteDepreciationHistoy(depreciationHistoryEntity.lngID);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The history is reloaded whether all, some or none of the rows were processed.
                RefreshHistory();
            }
        }

        /// <summary>
        /// Method to get the asset fields
        /// </summary>
        private async void GetAssetFields()
        {
            try
            {
                var data = await _assetDB.GetAssetOptFields();

                AssetOptEntities = new ObservableCollection<OptFieldsEntity>(data);
                // Only the first options row is used for the labels.
                AssetOptEntity = AssetOptEntities.FirstOrDefault();

                if (AssetOptEntity != null && AssetOptEntities.Count > 0)
                {
                    // Each label uses its configured name, or falls back to its default such as
                    // "Field1" when that name is null or empty.
                    Field1Label = string.IsNullOrEmpty(AssetOptEntity.FA1) ? "Field1" : AssetOptEntity.FA1;
                    Field2Label = string.IsNullOrEmpty(AssetOptEntity.FA2) ? "Field2" : AssetOptEntity.FA2;
                    Field3Label = string.IsNullOrEmpty(AssetOptEntity.FA3) ? "Field3" : AssetOptEntity.FA3;
                    Field4Label = string.IsNullOrEmpty(AssetOptEntity.FA4) ? "Field4" : AssetOptEntity.FA4;
                    Field5Label = string.IsNullOrEmpty(AssetOptEntity.FA5) ? "Field5" : AssetOptEntity.FA5;
                    Field6Label = string.IsNullOrEmpty(AssetOptEntity.FA6) ? "Field6" : AssetOptEntity.FA6;
                    Field7Label = string.IsNullOrEmpty(AssetOptEntity.FA7) ? "Field7" : AssetOptEntity.FA7;
                    Field8Label = string.IsNullOrEmpty(AssetOptEntity.FA8) ? "Field8" : AssetOptEntity.FA8;
                    Field9Label = string.IsNullOrEmpty(AssetOptEntity.FA9) ? "Field9" : AssetOptEntity.FA9;
                    Field10Label = string.IsNullOrEmpty(AssetOptEntity.FA10) ? "Field10" : AssetOptEntity.FA10;
                    Field11Label = string.IsNullOrEmpty(AssetOptEntity.FA11) ? "Field11" : AssetOptEntity.FA11;
                    Field12Label = string.IsNullOrEmpty(AssetOptEntity.FA12) ? "Field12" : AssetOptEntity.FA12;
                }
                else
                {
                    // With no options row at all, every label gets its default name.
                    Field1Label = "Field1";
                    Field2Label = "Field2";
                    Field3Label = "Field3";
                    Field4Label = "Field4";
                    Field5Label = "Field5";
                    Field6Label = "Field6";
                    Field7Label = "Field7";
                    Field8Label = "Field8";
                    Field9Label = "Field9";
                    Field10Label = "Field10";
                    Field11Label = "Field11";
                    Field12Label = "Field12";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion Helper methods
    }
}
