/*
 * Holds the image list for one part number and lets a view close itself or set up its images
 * through events. The list is filled in one of two ways: fetched asynchronously from
 * InventoryImagesDB by part number, or taken from a list the caller already has. Both ways replace
 * InventoryImageList with a new collection, and both show any exception in an ErrorDialog instead
 * of passing it on.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    public class InventoryImagesViewModel : BaseViewModel
    {
        public delegate void DlgtCloseInvImagesForm();
        public event DlgtCloseInvImagesForm EventCloseInvImagesForm;

        public delegate void DlgtSetupImages();
        public event DlgtSetupImages EventSetupImages;
        /// <summary>
        /// Backing field for InventoryImageList. It stays null until one of the InventoryImagesLoad
        /// overloads succeeds.
        /// </summary>
        private ObservableCollection<InventoryImagesEntity> _invLocationEntities = null;
        private InventoryImagesDB _inventoryImagesDB = null;

        public ObservableCollection<InventoryImagesEntity> InventoryImageList
        {
            get { return _invLocationEntities; }
            set
            {
                _invLocationEntities = value;
                RaisePropertyChanged(() => InventoryImageList);
            }
        }

        public string PartNumber
        {
            get;
            set;
        }

        public RelayCommand CloseInvImagesFormCommand
        {
            get;
            set;
        }

        public InventoryImagesViewModel()
        {
            _inventoryImagesDB = new InventoryImagesDB();
            CloseInvImagesFormCommand = new RelayCommand(CloseInvImagesForm);
        }

        public void CloseInvImagesForm()
        {
            if (EventCloseInvImagesForm != null)
            {
                EventCloseInvImagesForm();
            }
        }

        /// <summary>
        /// Being async void, the caller cannot await it and gets control back at the first await.
        /// PartNumber is set before the query, so it keeps the new value even if the fetch fails.
        /// </summary>
        public async void InventoryImagesLoad(string partNumber)
        {
            try
            {
                PartNumber = partNumber;
                IEnumerable<InventoryImagesEntity> inventoryImages = await _inventoryImagesDB.GetInventoryImages(partNumber);
                // Replacing the whole collection, rather than changing items, raises the change
                // notification bound views need.
                InventoryImageList = new ObservableCollection<InventoryImagesEntity>(inventoryImages);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        public void InventoryImagesLoad(List<InventoryImagesEntity> inventoryImages)
        {
            try
            {
                // An empty list leaves PartNumber unchanged, but the list still becomes empty. A
                // null list throws at Count, and that error goes to the ErrorDialog.
                if (inventoryImages.Count > 0)
                {
                    PartNumber = inventoryImages[0].PartNumber;
                }
                InventoryImageList = new ObservableCollection<InventoryImagesEntity>(inventoryImages);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Raises EventSetupImages so the view can lay out the current images. Nothing happens if
        /// no handler is attached.
        /// </summary>
        public void ShowImages()
        {
            if (EventSetupImages != null)
            {
                EventSetupImages();
            }
        }
    }
}
