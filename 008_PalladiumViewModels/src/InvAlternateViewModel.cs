/*
 * Holds a list of alternate inventory entries and the selected one. PickInvAlternateItemCommand
 * passes its bool parameter through to EventCloseInvAlternatePicker, so the subscriber learns
 * whether the pick was confirmed.
 */
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities.CommonEntity;

namespace Palladium.ViewModels
{
    public class InvAlternateViewModel : BaseViewModel
    {

        #region Property

        private ObservableCollection<InvAlternateEntity> _invAlternateEntities;
        public ObservableCollection<InvAlternateEntity> InvAlternateEntities
        {
            get { return _invAlternateEntities; }
            set { _invAlternateEntities = value; RaisePropertyChanged(() => InvAlternateEntities); }
        }

        private InvAlternateEntity _selectedInvAlternateEntity;

        public InvAlternateEntity SelectedInvAlternateEntity
        {
            get { return _selectedInvAlternateEntity; }
            set { _selectedInvAlternateEntity = value; RaisePropertyChanged(() => SelectedInvAlternateEntity); }
        }

        #endregion

        #region Events

        public delegate void DlgtCloseInvAlternatePicker(bool isOk);

        /// <summary>
        /// The isOk argument is the command parameter passed on unchanged.
        /// </summary>
        public event DlgtCloseInvAlternatePicker EventCloseInvAlternatePicker;

        #endregion
        #region Commands

        public RelayCommand<bool> PickInvAlternateItemCommand
        {
            get;
            set;
        }

        #endregion

        #region constructor

        public InvAlternateViewModel()
        {
            // Starts with an empty collection so bindings have a non-null source before any
            // entries are assigned.
            InvAlternateEntities = new ObservableCollection<InvAlternateEntity>();
            PickInvAlternateItemCommand = new RelayCommand<bool>(PickInvAlternateItm);
        }

        #endregion

        /// <summary>
        /// Does nothing when no handler is attached.
        /// </summary>
        private void PickInvAlternateItm(bool isOk)
        {
            if (EventCloseInvAlternatePicker != null)
            {
                EventCloseInvAlternatePicker(isOk);
            }
        }


    }
}
