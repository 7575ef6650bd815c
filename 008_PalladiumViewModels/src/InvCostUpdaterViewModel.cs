/*
 * Loads rows for inventory cost updating, sorted by part number or by description according to a
 * system setting. One command writes the rows back and then reports the outcome through an event.
 * Loading starts from the constructor as an async void call and is not awaited.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Linq.Expressions;
using Palladium.Common.Shared;

namespace Palladium.ViewModels
{
    public class InvCostUpdaterViewModel : BaseViewModel
    {
        private ObservableCollection<InvCostUpdaterCustomEntity> _invCostUpdaterData;

        private InvItemDB _invItemDB;
        /// <summary>
        /// The view handles this event to close or react after the command. It receives the same
        /// confirm flag the command was given.
        /// </summary>
        public delegate void DlgtUpdateInvCost(bool isOk);

        public event DlgtUpdateInvCost EventUpdateInvCost;

        public RelayCommand<bool> UpdateInvCostCommand { get; set; }

        public ObservableCollection<InvCostUpdaterCustomEntity> InvCostUpdaterData
        {
            get
            {
                return _invCostUpdaterData;
            }
            set
            {
                _invCostUpdaterData = value;
                RaisePropertyChanged(() => InvCostUpdaterData);
            }
        }

        public InvCostUpdaterViewModel()
        {
            _invItemDB = new InvItemDB();

            UpdateInvCostCommand = new RelayCommand<bool>(UpdateInvCostClick);
            LoadInitialData();
        }

        /// <summary>
        /// If the flag is false, or there are no rows, nothing is written but the event is still
        /// raised. If the write throws, the event is skipped.
        /// </summary>
        private async void UpdateInvCostClick(bool isOk)
        {
            try
            {
                if (isOk && InvCostUpdaterData != null && InvCostUpdaterData.Count > 0)
                {
                    await _invItemDB.UpdateInvCostData(InvCostUpdaterData);
                }
                if (EventUpdateInvCost != null)
                {
                    EventUpdateInvCost(isOk);
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }

        }

        public async void LoadInitialData()
        {
            try
            {
                var recordList = await _invItemDB.GetInvCostUpdaterData();
                InvCostUpdaterData = new ObservableCollection<InvCostUpdaterCustomEntity>(recordList);
                // When the setting is off, rows are ordered by part number. Otherwise they are
                // ordered by description.
                if (!SystemVariables.PL_InvSortDescription)
                {
                    InvCostUpdaterData = new ObservableCollection<InvCostUpdaterCustomEntity>(InvCostUpdaterData.OrderBy(x => x.PartNumber));
                }
                else
                {
                    InvCostUpdaterData = new ObservableCollection<InvCostUpdaterCustomEntity>(InvCostUpdaterData.OrderBy(x => x.PartDescription));
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
