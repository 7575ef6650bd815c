/*
 * Builds the list of account classes a picker offers for one account type and tracks whether the
 * current choice can be confirmed. The constructor stores the type and fills five fixed name
 * arrays. It then calls LoadAccountClass, which picks one array by type and replaces
 * AccountClassPickerDisplayEntities with one entity per name. Replacing that collection also
 * announces AccountClassCollection, a grouped view over the same items. Setting the selection
 * recomputes IsOKButtonEnabled, and OkCommand hands its bool to whoever subscribed to
 * eventCloseForm.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Data;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public class AccountClassViewModel : BaseViewModel
    {
        private ObservableCollection<AccountClassPickerDisplayEntity> _accountClassPickerDisplayEntities { get; set; }
        private bool _isOKButtonEnabled { get; set; }
        /// <summary>
        /// Account type code read by LoadAccountClass. Only 1 to 5 select a list; any other value
        /// leaves the picker empty. It is public, so it can be changed and the list rebuilt by
        /// calling LoadAccountClass again.
        /// </summary>
        public int accType;
        /// <summary>
        /// Returns null while the collection is null or empty, so bindings get no view at all
        /// rather than an empty grouped one.
        /// </summary>
        public ICollectionView AccountClassCollection
        {
            get
            {
                if (AccountClassPickerDisplayEntities != null && AccountClassPickerDisplayEntities.Count > 0)
                {
                    // GetDefaultView hands back the same view for the same collection instance on
                    // every call. The group descriptions are therefore cleared before one is
                    // added; without the Clear, each read of this property would stack another
                    // grouping on that shared view.
                    CollectionView myView = (CollectionView)CollectionViewSource.GetDefaultView(AccountClassPickerDisplayEntities);
                    myView.GroupDescriptions.Clear();
                    // The property is named as a string, so the grouping does not follow a rename
                    // of the entity's Group property.
                    myView.GroupDescriptions.Add(new PropertyGroupDescription("Group"));
                    return myView;
                }

                return null;
            }
        }
        #region Private Properties
        /// <summary>
        /// One fixed array of class names per account type. LoadAccountClass uses them in the order
        /// assets, liabilities, equity, revenue, expense for accType 1 to 5.
        /// </summary>
        private string[] accountClassListForAssets;
        private string[] accountClassListForLiabilities;
        private string[] accountClassListForEquity;
        private string[] accountClassListForRevenue;
        private string[] accountClassListForExpense;
        #endregion
        #region Public Properties
        public ObservableCollection<AccountClassPickerDisplayEntity> AccountClassPickerDisplayEntities
        {
            get
            {
                return _accountClassPickerDisplayEntities;
            }
            set
            {
                // Raising AccountClassCollection as well makes bindings re-read the grouped view,
                // which is always built over whichever collection is current.
                _accountClassPickerDisplayEntities = value; RaisePropertyChanged(() => AccountClassPickerDisplayEntities);
                RaisePropertyChanged(() => AccountClassCollection);
            }
        }
        private AccountClassPickerDisplayEntity _selectedAccountClassEntity;
        /// <summary>
        /// The setter updates IsOKButtonEnabled through selectedItemChanged before it announces the
        /// new selection.
        /// </summary>
        public AccountClassPickerDisplayEntity SelectedAccountClassEntity
        {
            get
            {
                return _selectedAccountClassEntity;
            }
            set
            {
                _selectedAccountClassEntity = value;
                selectedItemChanged();
                RaisePropertyChanged(() => SelectedAccountClassEntity);
            }
        }
        public bool IsOKButtonEnabled
        {
            get
            {
                return _isOKButtonEnabled;
            }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        public delegate void dlgtCloseForm(bool isOk);
        public event dlgtCloseForm eventCloseForm;

        /// <summary>
        /// Bound with a bool parameter that CloseAddForm passes unchanged to eventCloseForm
        /// subscribers.
        /// </summary>
        public RelayCommand<bool> OkCommand { get; set; }
        #endregion

        /// <summary>
        /// Any exception during setup goes to the error dialog instead of propagating. A failed
        /// construction still yields an instance, possibly with a missing list or command.
        /// </summary>
        public AccountClassViewModel(int accountType)
        {
            try
            {
                accType = accountType;
                // The arrays must be filled before LoadAccountClass runs at the end of this
                // constructor, because it reads them directly.
                accountClassListForAssets = new string[] { "Asset", "Cash", "Bank", "Accounts Receivable", "Allowance For Bad Debts", "Inventory", "Investments", "Fixed Asset", "Accum. Amort. & Depreciation", "Other Asset" };
                accountClassListForLiabilities = new string[] { "Liability", "Cash", "Credit Card", "Accounts Payable", "Other Payable", "Sales Tax Payable", "Payroll Tax Payable", "Employee Deductions Payable", "Income Tax Payable", "Short Term Debt", "Long Term Debt" };
                accountClassListForEquity = new string[] { "Equity", "Equity Cash", "Owner/Parnter Contributions", "Owner/Partner Withdrawls", "Share Capital", "Dividends", "Retained Earnings", "Current Earnings" };
                accountClassListForRevenue = new string[] { "Revenue (GP)", "Operating Revenue (GP)", "Non-Operating Revenue", "Other Revenue", "Gain" };
                accountClassListForExpense = new string[] { "Expense", "Cost Of Goods Sold (GP)", "Operating Expense (GP)", "General & Admin Expense", "Amort. / Depreciation Expense", "Bad Debt Expense", "Employee Benefits", "Payroll Expense", "Interest Expense", "Income Tax Expense", "Non-Operating Expense", "Loss" };
                AccountClassPickerDisplayEntities = new ObservableCollection<AccountClassPickerDisplayEntity>();
                // A placeholder selection goes through the setter, so the OK button state is
                // computed once before any list item is chosen.
                SelectedAccountClassEntity = new AccountClassPickerDisplayEntity();
                OkCommand = new RelayCommand<bool>(CloseAddForm);
                LoadAccountClass();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// Rebuilds the item list from accType. For example, accType 4 yields five entities, each
        /// with AccountType 4 and one revenue class name, in array order. The result replaces the
        /// collection through the property setter rather than being added item by item, so one pair
        /// of notifications covers the whole reload.
        /// </summary>
        public void LoadAccountClass()
        {
            try
            {
                AccountClassPickerDisplayEntities.Clear();
                List<AccountClassPickerDisplayEntity> lstUOM = new List<AccountClassPickerDisplayEntity>();

                if(accType == 1)
                {
                    foreach (string accItem in accountClassListForAssets)
                    {
                        AccountClassPickerDisplayEntity accItemData = new AccountClassPickerDisplayEntity();
                        accItemData.AccountType = 1;
                        accItemData.AccountClass = accItem;
                        lstUOM.Add(accItemData);
                    }
                }
                else if (accType == 2)
                {
                    foreach (string accItem in accountClassListForLiabilities)
                    {
                        AccountClassPickerDisplayEntity accItemData = new AccountClassPickerDisplayEntity();
                        accItemData.AccountType = 2;
                        accItemData.AccountClass = accItem;
                        lstUOM.Add(accItemData);
                    }
                }
                else if (accType == 3)
                {
                    foreach (string accItem in accountClassListForEquity)
                    {
                        AccountClassPickerDisplayEntity accItemData = new AccountClassPickerDisplayEntity();
                        accItemData.AccountType = 3;
                        accItemData.AccountClass = accItem;
                        lstUOM.Add(accItemData);
                    }
                }
                else if (accType == 4)
                {
                    foreach (string accItem in accountClassListForRevenue)
                    {
                        AccountClassPickerDisplayEntity accItemData = new AccountClassPickerDisplayEntity();
                        accItemData.AccountType = 4;
                        accItemData.AccountClass = accItem;
                        lstUOM.Add(accItemData);
                    }
                }
                else if (accType == 5)
                {
                    foreach (string accItem in accountClassListForExpense)
                    {
                        AccountClassPickerDisplayEntity accItemData = new AccountClassPickerDisplayEntity();
                        accItemData.AccountType = 5;
                        accItemData.AccountClass = accItem;
                        lstUOM.Add(accItemData);
                    }
                }


                // A new collection is assigned even when accType is outside 1 to 5; with zero
                // items, AccountClassCollection then returns null.
                AccountClassPickerDisplayEntities = new ObservableCollection<AccountClassPickerDisplayEntity>(lstUOM);
            }
            catch (Exception e)

            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// Does nothing when no handler is attached; otherwise every subscriber receives isOk.
        /// </summary>
        public void CloseAddForm(bool isOk)
        {
            if (eventCloseForm != null)
            {
                eventCloseForm(isOk);
            }
        }

        /// <summary>
        /// OK is enabled only for a non-null selection whose AccountClass is non-null, so clearing
        /// the selection to null disables it.
        /// </summary>
        public void selectedItemChanged()
        {
            if (SelectedAccountClassEntity != null && SelectedAccountClassEntity.AccountClass != null)
            {
                IsOKButtonEnabled = true;
            }
            else
            {
                IsOKButtonEnabled = false;
            }
        }
    }
}
