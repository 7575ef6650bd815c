using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Entities;
using Palladium.Model;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Sales Form Pick Tickets Screen
    /// </summary>
    public class SalesPickTicketsViewModel : BaseViewModel
    {

        #region Properties

        private ObservableCollection<PickTicketsEntity> _pickTicketsList;

        /// <summary>
        /// Pick Tickets List. This property will also be used if there is only ONE or Two records and this 
        /// form will be straight away closed without showing any screen
        /// </summary>
        public ObservableCollection<PickTicketsEntity> PickTicketsList
        {
            get { return _pickTicketsList; }
            set
            {
                _pickTicketsList = value;
                RaisePropertyChanged(() => PickTicketsList);
            }
        }


        #region Relay Commands

        /// <summary>
        /// Close Form
        /// </summary>
        public RelayCommand<bool> CloseFormCommand { get; set; }

        #endregion

        #region DelegatesAndEvents

        public delegate void DlgtCloseForm(bool isOk);

        public event DlgtCloseForm EventCloseForm;
        #endregion

        #endregion

        #region Constructors
        /// <summary>
        /// Constructor for Sales Form Pick Tickets viewModel
        /// </summary>
        public SalesPickTicketsViewModel(string partNumber = "", string customerName = "")
        {
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }
        #endregion

        #region Methods
        /// <summary>
        /// Close Form
        /// </summary>
        public void CloseForm(bool isOk)
        {
            // isOk is passed to the view unchanged, so the view decides what OK and Cancel do.
            if (EventCloseForm != null)
                EventCloseForm(isOk);
        }
        #endregion
    }
}
