/*
 * Exposes a list of inventory item container entities for binding and lets the view close through
 * CloseFormCommand, which sends the bool result on to EventCloseForm subscribers.
 */
using System.Collections.Generic;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// 版 内容物選択 版 VM領域
    /// </summary>
    public class InventoryItemContainerViewModel : BaseViewModel
    {
        public RelayCommand<bool> CloseFormCommand { get; set; }
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// A plain List: assigning a new list raises a change notification, but adding or removing
        /// items does not.
        /// </summary>
        private List<InvItemContainersEntity> _invItemContainerList;
        /// <summary>
        /// 内容物リスト（プロパティ）
        /// </summary>
        public List<InvItemContainersEntity> InvItemContainerList
        {
            get { return _invItemContainerList; }
            set { _invItemContainerList= value; RaisePropertyChanged(() => InvItemContainerList); }
        }

        private string _selectedReason;
        public InventoryItemContainerViewModel()
        {
            // InvItemContainerList is not created here, so it stays null until a caller assigns
            // it.
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        private void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }
    }
}
