/*
 * Lets the user tick linked customers of a customer. The constructor stores the customer number
 * and child string, wires the commands and starts an async load that fills LinkedCustomers through
 * a GetCustomerDataSetEntity request. The constructor returns before that load finishes.
 * CheckSelectionCommand recomputes IsOkEnable from the ticked rows. The pick command passes its
 * bool to EventPickLinkedCustomerForm.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View Model for picking linked customers
    /// </summary>
    public class LinkedCustomerViewModel : BaseViewModel
    {
        #region Variables & Properties

        private CustomerDB _customerDB;

        private ObservableCollection<CustomerEntity> _linkedCustomers;

        public ObservableCollection<CustomerEntity> LinkedCustomers
        {
            get { return _linkedCustomers; }
            set
            {
                _linkedCustomers = value;
                RaisePropertyChanged(() => LinkedCustomers);
            }
        }

        private CustomerEntity _selectedLinkedCustomers;

        public CustomerEntity SelectedLinkedCustomers
        {
            get { return _selectedLinkedCustomers; }
            set
            {
                _selectedLinkedCustomers = value;
                RaisePropertyChanged(() => SelectedLinkedCustomers);
            }
        }

        /// <summary>
        /// These are plain fields, so changing them raises no notification. They are read only when
        /// LoadInitialData builds its request.
        /// </summary>
        public string CustomerNumber;
        public string CustomerList;
        public GetCustomerDataSetEntity GetCustomerDataSetEntityObj;

        private bool _isOkEnable;

        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        #endregion

        #region RelayCommand Prop.

        public RelayCommand<bool> LinkedCustomerPickCommand { get; set; }
        public RelayCommand CheckSelectionCommand { get; set; }

        #endregion

        #region Events

        public delegate void DlgtPickLinkedCustomerForm(bool isOk);
        public event DlgtPickLinkedCustomerForm EventPickLinkedCustomerForm;

        #endregion

        #region Constructor

        /// <summary>
        /// Both arguments default to empty strings, which are sent to the query unchecked.
        /// </summary>
        public LinkedCustomerViewModel(string CustomerNumber="", string CustomerChildrens="")
        {
            _customerDB = new CustomerDB();
            this.CustomerNumber = CustomerNumber;
            this.CustomerList = CustomerChildrens;
            LinkedCustomerPickCommand = new RelayCommand<bool>(LinkedCustomerPick);
            CheckSelectionCommand = new RelayCommand(CheckSelectionChange);
            // LoadInitialData is async void, so LinkedCustomers stays null until the query
            // returns. Its errors are shown only through ErrorDialog.
            LoadInitialData();
        }

        #endregion

        private void LinkedCustomerPick(bool isOk)
        {
            if (EventPickLinkedCustomerForm != null)
            {
                EventPickLinkedCustomerForm(isOk);
            }
        }

        #region Methods
        public async void LoadInitialData()
        {
            try
            {
                GetCustomerDataSetEntityObj = new GetCustomerDataSetEntity();
                GetCustomerDataSetEntityObj.CustomerNumber = this.CustomerNumber;
                GetCustomerDataSetEntityObj.Childrens = this.CustomerList;
               
                var Customers = await _customerDB.GetLinkedCustomersForPicker(GetCustomerDataSetEntityObj);
                // Replaces the whole collection, so rows from any earlier load are dropped.
                LinkedCustomers = new ObservableCollection<CustomerEntity>(Customers);
   
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public void CheckSelectionChange()
        {
            ManageOkButton();
        }

        public void ManageOkButton()
        {
            // With no current row, IsOkEnable keeps its last value. It starts false.
            if (SelectedLinkedCustomers != null)
            {
                // For example, tick flags of false, true and false give true; all false gives
                // false.
                IsOkEnable = (from x in LinkedCustomers where x.IsRowSelected select x).Any();
            }
        }
        #endregion

    }

}
