/*
 * Loads a top-20 list of vendors, customers or inventory items into bindable collections and
 * formats each row's year-to-date amount for display. The constructor creates empty collections
 * and the data access object, stores the requested list type and starts RefershForm at once.
 * RefershForm selects the tab for the current type, checks the current user's permission flags,
 * awaits the matching query, writes a formatted amount onto each row and then publishes the rows
 * as the Top20 collection. TabItemChangeCommand casts the selected tab index back to the list type
 * and refreshes, so tab positions must equal the enum's numeric values.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
  public class CustVendInvDocumentsViewModel : BaseViewModel
  {
    #region DBEntitiesAccess

    /// <summary>
    /// Created once in the constructor and reused by every refresh.
    /// </summary>
    private CustVendInvDocumentsDB _custVendInvDocumentsDB;

    #endregion
    #region PublicProperties

    public RelayCommand TabItemChangeCommand { get; set; }

    private int _selectTabItem;
    /// <summary>
    /// Tab index shared in both directions: RefershForm writes it from the list type, and TabChange
    /// reads it back into the list type.
    /// </summary>
    public int SelectTabItem
    {
      get { return _selectTabItem; }
      set
      {
        _selectTabItem = value;
        RaisePropertyChanged(() => SelectTabItem);
      }
    }

    #endregion

    #region Local private properties

    /// <summary>
    /// Decides which branch RefershForm runs; set by the constructor and again on every tab change.
    /// </summary>
    private Top20Enums _transactionType;
    private string _vendorTabTitle;
    private string _customerTabTitle;
    private ObservableCollection<CustomerEntity> _top20CustomersData;
    private ObservableCollection<VendorEntity> _top20VendorsData;
    private ObservableCollection<InvEntity> _top20InventoryData;
    /// <summary>
    /// Raw query results, replaced by a new collection on each load; the Top20 collections are
    /// built from these after their rows are formatted.
    /// </summary>
    private ObservableCollection<CustomerEntity> _customerData;
    private ObservableCollection<VendorEntity> _vendorData;
    private ObservableCollection<InvEntity> _inventoryData;
    #endregion

    #region Constructor

    public CustVendInvDocumentsViewModel(Top20Enums top20Type)
    {
      _custVendInvDocumentsDB = new CustVendInvDocumentsDB();
      Top20CustomersData = new ObservableCollection<CustomerEntity>();
      Top20VendorsData = new ObservableCollection<VendorEntity>();
      Top20InventoryData = new ObservableCollection<InvEntity>();
      CustomerData = new ObservableCollection<CustomerEntity>();
      VendorData = new ObservableCollection<VendorEntity>();
      InventoryData = new ObservableCollection<InvEntity>();
      TabItemChangeCommand = new RelayCommand(TabChange);
      _transactionType = top20Type;
      // Titles are formed by appending "s" to the configured names.
      VendorTabTitle = SystemVariables.PL_NameVendors + "s";
      CustomerTabTitle = SystemVariables.PL_NameCustomer + "s";
      // RefershForm is async void, so the constructor returns before any data arrives and callers
      // cannot await the load.
      RefershForm();
    }
    #endregion

    #region Local private methods

    private void TabChange()
    {
      try
      {
        // A tab index of 1, for example, becomes the enum member whose value is 1; an index
        // matching no case in RefershForm loads nothing.
        _transactionType = (Top20Enums)SelectTabItem;
        RefershForm();
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog(ex, false);
      }
    }


    /// <summary>
    /// Being async void, any exception, including one raised after an await, is caught here and
    /// shown in a dialog instead of reaching the caller.
    /// </summary>
    private async void RefershForm()
    {
      try
      {
        IEnumerable<VendorEntity> GetVendors;
        IEnumerable<CustomerEntity> GetCustomer;
        IEnumerable<InvEntity> GetInv;
        switch (_transactionType)
        {
          case Top20Enums.Top20Vendors:
            // Keeps the selected tab in step with the type chosen in the constructor.
            SelectTabItem = (int)_transactionType;
            // Both flags must be true; otherwise nothing is queried and the vendor collections
            // keep their earlier contents, which are empty on first load.
            if (CommonProperties.PL_oCurrentUser.Top20Items && CommonProperties.PL_oCurrentUser.APVendors)
            {
              GetVendors = await _custVendInvDocumentsDB.GetTop20Vendors();
              VendorData = new ObservableCollection<VendorEntity>(GetVendors);
              // An empty result leaves Top20VendorsData unchanged, so the list shown before this
              // refresh stays in place.
              if (VendorData != null && VendorData.Count > 0)
              {
                foreach (VendorEntity VendInvData in VendorData)
                {
                  // Comparison ignores case; rows in the home currency format YTDPurch, all others
                  // format YTDPurchF, and both use the row's own currency code.
                  if (string.Compare(VendInvData.Currency, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                  {
                    VendInvData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VendInvData.YTDPurch, VendInvData.Currency);
                  }
                  else
                  {
                    VendInvData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VendInvData.YTDPurchF, VendInvData.Currency);
                  }
                }
                // The new collection holds the same entity objects, so the formatted strings set
                // above appear in the bound list.
                Top20VendorsData = new ObservableCollection<VendorEntity>(VendorData);
              }
            }
            break;
          case Top20Enums.Top20Customers:
            SelectTabItem = (int)_transactionType;
            // Same flow as the vendor branch, gated by the ARCustomers flag and filling
            // Top20CustomersData.
            if (CommonProperties.PL_oCurrentUser.Top20Items && CommonProperties.PL_oCurrentUser.ARCustomers)
            {
              GetCustomer = await _custVendInvDocumentsDB.GetTop20Customers();
              CustomerData = new ObservableCollection<CustomerEntity>(GetCustomer);
              if (CustomerData != null && CustomerData.Count > 0)
              {
                foreach (CustomerEntity PjtInvData in CustomerData)
                {
                  if (string.Compare(PjtInvData.Currency, SystemVariables.PL_HomeCurrencyCode, true) == 0)
                  {
                    PjtInvData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(PjtInvData.YTDPurch, PjtInvData.Currency);
                  }
                  else
                  {
                    PjtInvData.ConditionalYTDPurch = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(PjtInvData.YTDPurchF, PjtInvData.Currency);
                  }
                }
                Top20CustomersData = new ObservableCollection<CustomerEntity>(CustomerData);
              }
            }
            break;
          case Top20Enums.Top20Inventory:
            SelectTabItem = (int)_transactionType;
            // Same flow again, gated by the InvItems flag.
            if (CommonProperties.PL_oCurrentUser.Top20Items && CommonProperties.PL_oCurrentUser.InvItems)
            {
              GetInv = await _custVendInvDocumentsDB.GetTop20Inventory();
              InventoryData = new ObservableCollection<InvEntity>(GetInv);
              if (InventoryData != null && InventoryData.Count > 0)
              {
                foreach (InvEntity InvInvData in InventoryData)
                {
                  // Inventory amounts are always formatted in the home currency, since the rows
                  // carry no currency of their own here.
                  InvInvData.SumAmtSoldYTDFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(InvInvData.SumAmtSoldYTD, SystemVariables.PL_HomeCurrencyCode);
                }
                Top20InventoryData = new ObservableCollection<InvEntity>(InventoryData);
              }
            }
            break;
        }
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog(ex, false);
      }
    }

    /// <summary>
    /// Each property below stores its value and raises a change notification so bound views update.
    /// </summary>
    public string VendorTabTitle
    {
      get { return _vendorTabTitle; }
      set
      {
        _vendorTabTitle = value;
        RaisePropertyChanged(() => VendorTabTitle);
      }
    }

    public string CustomerTabTitle
    {
      get { return _customerTabTitle; }
      set
      {
        _customerTabTitle = value;
        RaisePropertyChanged(() => CustomerTabTitle);
      }
    }
    /// <summary>
    /// Set only after a non-empty, formatted customer load.
    /// </summary>
    public ObservableCollection<CustomerEntity> Top20CustomersData
    {
      get { return _top20CustomersData; }
      set
      {
        _top20CustomersData = value;
        RaisePropertyChanged(() => Top20CustomersData);
      }
    }

    public ObservableCollection<VendorEntity> Top20VendorsData
    {
      get { return _top20VendorsData; }
      set
      {
        _top20VendorsData = value;
        RaisePropertyChanged(() => Top20VendorsData);
      }
    }

    public ObservableCollection<InvEntity> Top20InventoryData
    {
      get { return _top20InventoryData; }
      set
      {
        _top20InventoryData = value;
        RaisePropertyChanged(() => Top20InventoryData);
      }
    }
    public ObservableCollection<InvEntity> InventoryData
    {
      get { return _inventoryData; }
      set
      {
        _inventoryData = value;
        RaisePropertyChanged(() => InventoryData);
      }
    }

    public ObservableCollection<CustomerEntity> CustomerData
    {
      get { return _customerData; }
      set
      {
        _customerData = value;
        RaisePropertyChanged(() => CustomerData);
      }
    }
    public ObservableCollection<VendorEntity> VendorData
    {
      get { return _vendorData; }
      set
      {
        _vendorData = value;
        RaisePropertyChanged(() => VendorData);
      }
    }

    #endregion
  }
}
