/*
 * Hosts the inventory image import window over an InvImportImagesViewModel and reacts to its
 * events. When asked to edit images, it copies the selected inventory's image group into
 * InventoryImagesEntity items, loads them into a fresh InventoryImagesViewModel, shows an
 * InventoryImages dialog, and hands the edited list back only if the dialog returns true. Two more
 * events open an owned, topmost ProgressDialog and then update or close it.
 */
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using System.Collections.Generic;
using System.Windows;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for InvImportImages.xaml
    /// </summary>
    public partial class InvImportImages : ViewBase
    {        
        private ProgressDialog _progressDialog;
        private InvImportImagesViewModel _invImportImagesViewModel;

        public InvImportImages()
        {
            InitializeComponent();
            _invImportImagesViewModel = new InvImportImagesViewModel();
            _invImportImagesViewModel.EventOpenInvImagesForm += _invImportImagesViewModel_EventOpenInvImagesForm;
            _invImportImagesViewModel.EventUpdateProgressStatus += InvImportImagesViewModel_EventUpdateProgressStatus;
            _invImportImagesViewModel.EvenOpenProgressStatus += InvImportImagesViewModel_EvenOpentProgressStatus;

            DataContext = _invImportImagesViewModel;
        }

        private void _invImportImagesViewModel_EventOpenInvImagesForm()
        {
            InventoryImagesViewModel iviewmodel = new InventoryImagesViewModel();
            // Each image in the group becomes one entity tagged with the selected inventory's
            // PartNumber; for example a group of three images yields three entities sharing that
            // part number.
            List<InventoryImagesEntity> invImageList = new List<InventoryImagesEntity>();

            foreach (var img in _invImportImagesViewModel.SelectedInventory.ImageGroup)
            {
                var newIng = new InventoryImagesEntity();
                newIng.PartNumber = _invImportImagesViewModel.SelectedInventory.PartNumber;
                newIng.ImageData = img.ImageByte;
                newIng.ImageID = img.ImageID;
                newIng.IsDefaultImage = img.IsDefaultImage;

                invImageList.Add(newIng);
            }

            //Load selected inventory stock images in image view model
            iviewmodel.InventoryImagesLoad(invImageList);

            InventoryImages inventoryImages = new InventoryImages(iviewmodel);

            // Edits are applied only on a true result; on any other result UpdateSelectedInv is
            // not called.
            if ((bool)inventoryImages.ShowDialog())
            {                
                _invImportImagesViewModel.UpdateSelectedInv(iviewmodel.InventoryImageList);
            }
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Common.Helpers.CommonFunctions.SetToHome(this);
        }

        /// <summary>
        /// Event to open progress window
        /// </summary>
        private void InvImportImagesViewModel_EvenOpentProgressStatus()
        {
            _progressDialog = new ProgressDialog();
            _progressDialog.Topmost = true;
            // Owner ties the progress window to this one, so it stays above it and closes with it.
            _progressDialog.Owner = this;
            _progressDialog.Show();
        }

        /// <summary>
        /// Event for setting progress window status
        /// </summary>
        /// <param name="progressDialog"></param>
        private void InvImportImagesViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // An empty or null status is the signal to close the progress window.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            } else
            {
                _progressDialog.Close();
            }            
        }
    }
}
