using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.Model;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View Mode for Sales Forms's Item Weight View
    /// </summary>
    public class ItemWeightViewModel : BaseViewModel
    {
        #region Properties

        private ObservableCollection<ItemWeightListEntity> _itemWeightList;

        /// <summary>
        /// Weight List , used for calculation the weight and Volumetric Weight
        /// </summary>
        public ObservableCollection<ItemWeightListEntity> ItemWeightList
        {
            get { return _itemWeightList; }
            set
            {
                _itemWeightList = value;
                RaisePropertyChanged(() => ItemWeightList);
            }
        }

        #region Comamnds

        /// <summary>
        /// Close Form
        /// </summary>
        public RelayCommand CloseCommand { get; set; }

        #endregion

        #endregion

        #region Delegates

        public delegate void DlgtCloseForm();

        public event DlgtCloseForm EventCloseForm;

        #endregion

        #region Constructors

        /// <summary>
        /// Constructor for Item Weight Viewmodel
        /// </summary>
        /// <param name="itemWeightList"></param>
        public ItemWeightViewModel(List<ItemWeightListEntity> itemWeightList)
        {
            //Initialize the commands
            CloseCommand = new RelayCommand(CloseForm);

            // Rows without a part number are dropped before the totals are worked out, so they are
            // neither shown nor counted.
            ItemWeightList =
                new ObservableCollection<ItemWeightListEntity>(
                    itemWeightList.Where(i => string.IsNullOrEmpty(i.PartNumber) == false));

            // The summary row is built from the filtered list before it is inserted, so its own
            // values are not part of the sums; for example, rows weighing 2.5 and 4 give a summary
            // weight of 6.5.
            ItemWeightListEntity summaryEntity = new ItemWeightListEntity()
            {
                PartNumber = " ", //will be used to identify the summary box, in the xaml
                Weight = ItemWeightList.Sum(p => p.Weight),
                Volumetric = ItemWeightList.Sum(p => p.Volumetric),
                IsSummary = true,
            };

            // The summary goes at index 0 so it is shown above the item rows.
            ItemWeightList.Insert(0,summaryEntity);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Close form
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm();
        }

        #endregion

    }
}
