/*
 * Holds a bindable list of delivery cost entities, the entry the user selected and an enabled
 * flag; each setter raises a change notification so a bound view refreshes. The view closes
 * through CloseFormCommand, which calls CloseForm and passes the bool result on to EventCloseForm
 * subscribers.
 */
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// 版 運送管理費 版 VM領域
    /// </summary>
    public class DeliveryCostsViewModel : BaseViewModel
    {
        public RelayCommand<bool> CloseFormCommand { get; set; }
        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// Subscribers get the isOk value given to CloseForm.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        private ObservableCollection<DeliveryCostsEntity> _deliveryCostsList;
        /// <summary>
        /// 運送管理費リスト（プロパティ）
        /// </summary>
        public ObservableCollection<DeliveryCostsEntity> DeliveryCostList
        {
            get { return _deliveryCostsList; }
            set { _deliveryCostsList = value; RaisePropertyChanged(() => DeliveryCostList); }
        }

        private DeliveryCostsEntity _selectedDeliveryCostData;
        /// <summary>
        /// 選択した値を格納。
        /// </summary>
        public  DeliveryCostsEntity SelectedDeliveryCostData
        {
            get { return _selectedDeliveryCostData; }
            set { _selectedDeliveryCostData = value; RaisePropertyChanged(() => SelectedDeliveryCostData); }
        }

        public bool IsEnableData
        {
            get { return _isEnableData; }
            set { _isEnableData = value; RaisePropertyChanged(() => IsEnableData); }
        }

        /// <summary>
        /// IsEnableData reads true until something assigns it.
        /// </summary>
        public bool _isEnableData = true;

        /// <summary>
        /// 初期化処理
        /// </summary>
        public DeliveryCostsViewModel()
        {
            // Created here so DeliveryCostList is not null before any binding reads it.
            DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        public void CloseForm(bool isOk)
        {
            // With no subscriber attached, closing raises nothing and does nothing.
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }
        
    }
}
