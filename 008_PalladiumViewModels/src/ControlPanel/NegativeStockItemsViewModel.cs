/*
 * Loads the inventory items reported by NegativeStockItemsDB as having negative stock into a
 * bindable collection as soon as the view model is constructed, and exposes a selected item for
 * the view to bind.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using System;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.DataAccess.Repository.ControlPanel;


namespace Palladium.ViewModels.ControlPanel
{
    public class NegativeStockItemsViewModel : BaseViewModel
    {
        #region PRIVATE ATTRIBUTE

        private NegativeStockItemsDB _negativeStockItemsDB;
        private ObservableCollection<InvExtEntity> _negativeStockItemsData;
        private InvExtEntity _selectedNegativeStockItem;

        #endregion

        #region PROPERTIES

        public ObservableCollection<InvExtEntity> NegativeStockItemsData
        {
            get { return _negativeStockItemsData; }
            set
            {
                _negativeStockItemsData = value;
                RaisePropertyChanged(() => NegativeStockItemsData);
            }
        }

        public InvExtEntity SelectedNegativeStockItem
        {
            get { return _selectedNegativeStockItem; }

            set
            {
                _selectedNegativeStockItem = value;
                RaisePropertyChanged(() => SelectedNegativeStockItem);
            }
        }
        #endregion

        #region CTOR
        /// <summary>
        /// The collection and selection are set before the asynchronous load starts, so bindings
        /// see an empty list and a blank entity rather than null.
        /// </summary>
        public NegativeStockItemsViewModel()
        {
            _negativeStockItemsDB = new NegativeStockItemsDB();

            NegativeStockItemsData = new ObservableCollection<InvExtEntity>();
            SelectedNegativeStockItem = new InvExtEntity();
            LoadTheForm();

        }
        #endregion

        #region METHODS

        /// <summary>
        /// Not awaited by the constructor; on completion the whole collection is replaced, raising
        /// one change notification. A repository error, or a null result rejected by the collection
        /// constructor, goes to ErrorDialog and leaves the empty list.
        /// </summary>
        private async void LoadTheForm()
        {
            try
            {

                var negativeStockItems = await _negativeStockItemsDB.GetNegativeStockitemsData();
                NegativeStockItemsData = new ObservableCollection<InvExtEntity>(negativeStockItems);
            }
            catch (Exception re)
            {
                ErrorDialog.ShowDialog(re, false);
            }
        }


        #endregion
    }
}
