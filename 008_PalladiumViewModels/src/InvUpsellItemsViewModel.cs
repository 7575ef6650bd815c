/*
 * Backs a picker for upsell items: a bindable list that starts empty, a bindable current choice,
 * and one command that passes its bool argument to the owner through an event so the owner can
 * close the picker and tell a confirmed pick from a cancelled one. Nothing in it fills the list or
 * checks the choice when the picker closes.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.Common;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    /// <summary>Upsell</summary>
    public class InvUpsellItemsViewModel : BaseViewModel
    {
        #region Variable / Properties

        private ObservableCollection<InvUpsellEntity> _invUpsellItemsEntities;

        public ObservableCollection<InvUpsellEntity> InvUpsellItemsEntities
        {
            get { return _invUpsellItemsEntities; }
            set
            {
                _invUpsellItemsEntities = value;
                // Raises the change notification on every assignment, even when the same
                // collection is set again.
                RaisePropertyChanged(() => InvUpsellItemsEntities);
            }
        }

        private InvUpsellEntity _selectedInvUpsellItemsEntity;

        public InvUpsellEntity SelectedInvUpsellItemsEntity
        {
            get { return _selectedInvUpsellItemsEntity; }
            set
            {
                _selectedInvUpsellItemsEntity = value;
                RaisePropertyChanged(() => this.SelectedInvUpsellItemsEntity);
            }
        }

        #endregion

        #region RelayCommand Prop.

        public RelayCommand<bool> PickInvUpsellItemCommand { get; set; }

        #endregion

        #region Events

        public delegate void DlgtCloseInvUpsellPicker(bool isOk);
        public event DlgtCloseInvUpsellPicker EventCloseInvUpsellPicker;

        #endregion

        #region Constructor
        /// <summary>
        /// Constructor for the View Model
        /// </summary>
        public InvUpsellItemsViewModel()
        {
            InvUpsellItemsEntities = new ObservableCollection<InvUpsellEntity>();

            // The command's bool reaches the event unchanged.
            PickInvUpsellItemCommand = new RelayCommand<bool>(PickInvUpsellItem);
        }
        #endregion

        #region Method

        private void PickInvUpsellItem(bool isOk)
        {
            // With no subscriber the command does nothing, so the owner must attach to the event
            // before the command can close anything.
            if (EventCloseInvUpsellPicker != null)
            {
                EventCloseInvUpsellPicker(isOk);
            }
        }

        #endregion

    }
}
