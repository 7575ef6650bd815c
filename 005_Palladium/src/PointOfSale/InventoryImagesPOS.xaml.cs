/*
 * Shows an item's images in a navigator driven by InventoryImagesViewModel events. The handlers
 * are attached before ShowImages is first called, so any event that call raises is handled. A
 * later change of InventoryImageList calls ShowImages again. OnClosing detaches all three
 * handlers, because the view model is passed in and would otherwise keep a reference to the closed
 * window.
 */
namespace Palladium.PointOfSale
{
    using System.ComponentModel;
    using System.Windows;
    using Palladium.Entities;
    using Palladium.ViewModels;

    /// <summary>
    /// The pictures of an item, opened from the POS price check. The view model loads them
    /// (InventoryImagesLoad) while the window opens, so the navigator is filled again whenever
    /// the image list arrives.
    /// </summary>
    public partial class InventoryImagesPOS : Palladium.Views.ViewBase
    {
        private readonly InventoryImagesViewModel _inventoryImagesViewModel;

        public InventoryImagesPOS(InventoryImagesViewModel inventoryImagesViewModel)
        {
            InitializeComponent();

            _inventoryImagesViewModel = inventoryImagesViewModel;
            _inventoryImagesViewModel.EventSetupImages += InventoryImagesViewModel_EventSetupImages;
            _inventoryImagesViewModel.EventCloseInvImagesForm += InventoryImagesViewModel_EventCloseInvImagesForm;
            _inventoryImagesViewModel.PropertyChanged += InventoryImagesViewModel_PropertyChanged;
            _inventoryImagesViewModel.ShowImages();

            DataContext = _inventoryImagesViewModel;
        }

        private void InventoryImagesViewModel_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Only a change of the image list triggers a reload; other property changes are
            // ignored.
            if (e.PropertyName == nameof(InventoryImagesViewModel.InventoryImageList))
            {
                _inventoryImagesViewModel.ShowImages();
            }
        }

        private void InventoryImagesViewModel_EventSetupImages()
        {
            // Clearing first makes each setup a full rebuild, so repeated events never duplicate
            // images. A null list leaves the navigator empty.
            imgNavigator.MultipleImageValue.Clear();

            if (_inventoryImagesViewModel.InventoryImageList != null)
            {
                foreach (InventoryImagesEntity invImage in _inventoryImagesViewModel.InventoryImageList)
                {
                    // Each entity is copied into the navigator's own shape: ImageData becomes
                    // ImageByte, and ImageID and IsDefaultImage carry over unchanged.
                    imgNavigator.MultipleImageValue.Add(new ImageDataEntity { ImageID = invImage.ImageID, ImageByte = invImage.ImageData, IsDefaultImage = invImage.IsDefaultImage });
                }
            }

            // SetImages is called once the collection is complete, including when it stayed empty.
            imgNavigator.SetImages();
        }

        private void InventoryImagesViewModel_EventCloseInvImagesForm()
        {
            Close();
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _inventoryImagesViewModel.EventSetupImages -= InventoryImagesViewModel_EventSetupImages;
            _inventoryImagesViewModel.EventCloseInvImagesForm -= InventoryImagesViewModel_EventCloseInvImagesForm;
            _inventoryImagesViewModel.PropertyChanged -= InventoryImagesViewModel_PropertyChanged;

            base.OnClosing(e);
        }
    }
}
