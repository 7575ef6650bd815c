/*
 * Lets the user pick customers to link from the full list the repository returns, minus the names
 * the caller already has. The constructor starts the load without awaiting it, so the list
 * property stays null until the query finishes. Typing a search moves the selection to the first
 * matching row, and checking rows drives the OK button. Confirming replaces the list with only the
 * chosen rows and then raises the close event, so a subscriber that receives isOk true reads its
 * result from CustomerAddLinkedEntities.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class CustomerAddLinkedViewModel : BaseViewModel
    {
        #region Members

        private CustomerAddLinkedDB _customerAddLinkedDB;

        private string _searchText;
        private string _custName;
        private CustomerAddLinkedEntity _selectedCustomerAddLinkedEntity;
        private ObservableCollection<CustomerAddLinkedEntity> _customerAddLinkedEntity;
        private bool _isOkEnable;

        public string CustName
        {
            get { return _custName; }
            set
            {
                _custName = value;
                RaisePropertyChanged(() => CustName);
            }
        }

        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                // The search runs before the change notification, so the selection already
                // reflects the new text when bindings see SearchText change.
                DoSearch();
                RaisePropertyChanged("SearchText");
            }
        }

        public CustomerAddLinkedEntity SelectedCustomerAddLinked
        {
            get
            {
                return _selectedCustomerAddLinkedEntity;
            }
            set
            {
                _selectedCustomerAddLinkedEntity = value;
                RaisePropertyChanged(() => SelectedCustomerAddLinked);
            }
        }

        public ObservableCollection<CustomerAddLinkedEntity> CustomerAddLinkedEntities
        {
            get { return _customerAddLinkedEntity; }
            set
            {
                _customerAddLinkedEntity = value;
                RaisePropertyChanged(() => CustomerAddLinkedEntities);
            }
        }

        public bool IsOkEnable
        {
            get
            {
                return _isOkEnable;
            }

            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        public RelayCommand<bool> AddCustomerLinkedFormCommand { get; set; }
        public RelayCommand<bool> CloseCustomerAddLinkedFormCommand { get; set; }
        public delegate void dlgtCloseCustomerAddLinkedForm(bool isOk);
        public event dlgtCloseCustomerAddLinkedForm eventCloseCustomerAddLinkedForm;

        #endregion Members

        #region Constructor
        public CustomerAddLinkedViewModel(List<string> customers)
        {
            _customerAddLinkedDB = new CustomerAddLinkedDB();
            AddCustomerLinkedFormCommand = new RelayCommand<bool>(AddCustomerLinkedForm);
            CloseCustomerAddLinkedFormCommand = new RelayCommand<bool>(CloseCustomerAddLinkedForm);
            GetCustomerAddLinked(customers);
        }
        #endregion Constructor

        #region Method

        /// <summary>
        /// Matching is a case-insensitive prefix test on the trimmed CustName or CustDesc; for the
        /// search "ab", a row named " Abbot " matches. When nothing matches, the current selection
        /// stays as it was. An empty search selects the first row, or null on an empty list. A null
        /// list or a null name throws inside the query, and the error dialog shows it.
        /// </summary>
        private void DoSearch()
        {
            try
            {
                if (!string.IsNullOrEmpty(this.SearchText))
                {
                    if (CustomerAddLinkedEntities.Where(a => a.CustName.Trim().ToLower().StartsWith(SearchText.Trim().ToLower()) || a.CustDesc.Trim().ToLower().StartsWith(SearchText.Trim().ToLower())).Count() > 0)
                        this.SelectedCustomerAddLinked = CustomerAddLinkedEntities.Where(a => a.CustName.Trim().ToLower().StartsWith(SearchText.Trim().ToLower()) || a.CustDesc.Trim().ToLower().StartsWith(SearchText.Trim().ToLower())).FirstOrDefault();
                }
                else this.SelectedCustomerAddLinked = CustomerAddLinkedEntities.FirstOrDefault();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// For each name in customers, removes only the first row whose CustName equals it exactly.
        /// A name with no match removes nothing, and a second row with the same name stays. Because
        /// the method is async void, callers cannot await it, and failures appear only through the
        /// error dialog.
        /// </summary>
        public async void GetCustomerAddLinked(List<string> customers)
        {
            try
            {
                ObservableCollection<CustomerAddLinkedEntity> customerAddlinks = new ObservableCollection<CustomerAddLinkedEntity>(await _customerAddLinkedDB.GetCustomerAddLinked());
                foreach (string customer in customers)
                {
                    CustomerAddLinkedEntity customerAddLinkEntity = customerAddlinks.Where(a => a.CustName == customer).FirstOrDefault();
                    customerAddlinks.Remove(customerAddLinkEntity);
                }
                this.CustomerAddLinkedEntities = customerAddlinks;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// When isSelectedClick is true, only the highlighted row is taken, and null is added if
        /// none is highlighted. When it is false, every checked row is taken; for example, three
        /// rows with two checked leave those two. The list is replaced before closing so that the
        /// caller reads the choice from it.
        /// </summary>
        private void AddCustomerLinkedForm(bool isSelectedClick)
        {
            try
            {
                ObservableCollection<CustomerAddLinkedEntity> selectedCustomerAddLinkedEntities = new ObservableCollection<CustomerAddLinkedEntity>();
                if (isSelectedClick) selectedCustomerAddLinkedEntities.Add(this.SelectedCustomerAddLinked);
                else
                {
                    foreach (CustomerAddLinkedEntity customerAddLinkedEntity in this.CustomerAddLinkedEntities)
                    {
                        if (customerAddLinkedEntity.IsRowChecked)
                            selectedCustomerAddLinkedEntities.Add(customerAddLinkedEntity);
                    }
                }
                this.CustomerAddLinkedEntities = selectedCustomerAddLinkedEntities;
                CloseCustomerAddLinkedForm(true);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Does nothing when no handler is attached.
        /// </summary>
        public void CloseCustomerAddLinkedForm(bool isOk)
        {
            if (eventCloseCustomerAddLinkedForm != null)
            {
                eventCloseCustomerAddLinkedForm(isOk);
            }
        }
        #endregion

        /// <summary>
        /// Before the list has loaded, the check is skipped and IsOkEnable keeps its previous
        /// value.
        /// </summary>
        public void ManageOkButton()
        {
            if (this.CustomerAddLinkedEntities != null)
                this.IsOkEnable = CustomerAddLinkedEntities.Where(x => x.IsRowChecked).Any();
        }
    }
}
