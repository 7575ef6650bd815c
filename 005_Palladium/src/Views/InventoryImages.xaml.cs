/*
 * Lets the user view and edit one part's images through a CustomImageViewer. Data moves both ways
 * through two handlers. The view model's setup event copies InventoryImageList into the viewer's
 * MultipleImageValue and refreshes it. The viewer's display event rebuilds InventoryImageList from
 * the viewer, stamping each entry with the view model's PartNumber. The view model's close event
 * closes the window with a true result.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class InventoryImages : ViewBase
    {
        #region Fields

        private InventoryImagesViewModel _inventoryImagesViewModel;

        #endregion

        #region Constructor

        public InventoryImages(InventoryImagesViewModel inventoryImagesViewModel)
        {
            InitializeComponent();

            // Caps the window at the usable primary screen height so it cannot grow taller than
            // the screen.
            MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;

            _inventoryImagesViewModel = inventoryImagesViewModel;
            // Subscribed before ShowImages is called, so any setup event that call raises reaches
            // this window.
            _inventoryImagesViewModel.EventSetupImages += new InventoryImagesViewModel.DlgtSetupImages(InventoryImagesViewModel_EventSetupImages);
            _inventoryImagesViewModel.EventCloseInvImagesForm += new InventoryImagesViewModel.DlgtCloseInvImagesForm(InventoryImagesViewModel_EventCloseInvImagesForm);
            _inventoryImagesViewModel.ShowImages();

            this.DataContext = _inventoryImagesViewModel;
            imgNavigator.eventDisplayLogo += new CustomImageViewer.DisplayLogo(ImgNavigator_eventDisplayLogo);
        }

        #endregion

        #region Methods

        #region Events

        private void ImgNavigator_eventDisplayLogo()
        {
            // With images in the viewer, the list is rebuilt from them; with none, it is set to
            // null rather than to an empty collection.
            if (imgNavigator.MultipleImageValue.Count > 0)
            {
                if (_inventoryImagesViewModel.InventoryImageList != null)
                {
                    // Clears the old collection in place before it is replaced, so anything still
                    // holding the old instance also sees it empty.
                    _inventoryImagesViewModel.InventoryImageList.Clear();
                }

                List<InventoryImagesEntity> invImageList = new List<InventoryImagesEntity>();

                foreach (ImageDataEntity imgData in imgNavigator.MultipleImageValue)
                {
                    InventoryImagesEntity inventoryImage = new InventoryImagesEntity();
                    inventoryImage.ImageData = imgData.ImageByte;
                    inventoryImage.IsDefaultImage = imgData.IsDefaultImage;
                    inventoryImage.ImageID = imgData.ImageID;
                    // Viewer entries carry no part number, so each one is tagged with the part
                    // this window was loaded for.
                    inventoryImage.PartNumber = _inventoryImagesViewModel.PartNumber;
                    invImageList.Add(inventoryImage);
                }

                if (invImageList.Count > 0)
                {
                    // A new ObservableCollection is assigned rather than filling the old one, so
                    // bindings on the property see a replacement.
                    _inventoryImagesViewModel.InventoryImageList = new ObservableCollection<InventoryImagesEntity>(invImageList);
                }
            }
            else
            {
                _inventoryImagesViewModel.InventoryImageList = null;
            }

        }

        void InventoryImagesViewModel_EventSetupImages()
        {
            // Cleared first so that a repeated setup event does not duplicate images in the
            // viewer.
            imgNavigator.MultipleImageValue.Clear();
            
            if (_inventoryImagesViewModel.InventoryImageList != null)
            {
                foreach (InventoryImagesEntity invImage in _inventoryImagesViewModel.InventoryImageList)
                {
                    imgNavigator.MultipleImageValue.Add(new ImageDataEntity {ImageID = invImage.ImageID, ImageByte = invImage.ImageData, IsDefaultImage = invImage.IsDefaultImage});
                }
            }

            // Called even when the list is null, so the viewer refreshes to show no images.
            imgNavigator.SetImages();
        }

        private void InventoryImagesViewModel_EventCloseInvImagesForm()
        {
            // This window always closes with a true result through this path.
            DialogResult = true;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _inventoryImagesViewModel.EventSetupImages -= InventoryImagesViewModel_EventSetupImages;
            _inventoryImagesViewModel.EventCloseInvImagesForm -= InventoryImagesViewModel_EventCloseInvImagesForm;

            base.OnClosing(e);
        }

        #endregion

        #endregion
    }
}
