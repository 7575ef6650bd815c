/*
 * Code-behind for a vendor picker dialog used for purchase reorders. The constructor marks grid
 * rows as selected from the view model's comma-separated preferred and non-preferred name lists
 * and counts them. It then subscribes to the view model's close event before binding the view
 * model as DataContext. That close event sets DialogResult and closes the window, and OnClosing
 * detaches the handler. Changing the vendor filter rebuilds the grid collection from VendorData
 * and refreshes the total.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Entities;
using Palladium.ViewModels.AccountsPayable;

namespace Palladium.Views.AccountsPayable
{
    /// <summary>
    /// Interaction logic for PurchaseReorderFilterVendors.xaml
    /// </summary>
    public partial class PurchaseReorderFilterVendors : ViewBase
    {
        /// <summary>
        /// The constructor assigns this and reads VendorGridData right away, so the view model must
        /// already hold its grid rows and name lists when it is passed in.
        /// </summary>
        public PurchaseReorderFilterVendorsViewModel _purchaseReorderFilterVendorsViewModel;

        #region Constructor
        public PurchaseReorderFilterVendors(PurchaseReorderFilterVendorsViewModel purchaseReorderFilterVendorsViewModel)
        {
            InitializeComponent();
            _purchaseReorderFilterVendorsViewModel = purchaseReorderFilterVendorsViewModel;

            if (!String.IsNullOrWhiteSpace(_purchaseReorderFilterVendorsViewModel.PreferredVendors))
            {
                var preferred = _purchaseReorderFilterVendorsViewModel.PreferredVendors.Split(',');
                // Blank entries from doubled or trailing commas are dropped and duplicates are
                // removed ignoring case, so "A,,a,B" gives ["A","B"]. The match below still uses
                // ordinal ==, and entries are not trimmed, so " B" would not match a vendor named
                // "B".
                preferred = preferred.Where(x => !String.IsNullOrWhiteSpace(x)).Distinct(StringComparer.OrdinalIgnoreCase).ToArray();
                for (int i = 0; i < _purchaseReorderFilterVendorsViewModel.VendorGridData.Count; i++)
                {
                    // A name from the preferred list only selects a row flagged IsPreferred. Rows
                    // that were already selected are never cleared.
                    if (preferred.Any(x => x == _purchaseReorderFilterVendorsViewModel.VendorGridData[i].VendorName &&
                                            _purchaseReorderFilterVendorsViewModel.VendorGridData[i].IsPreferred))
                    {
                        _purchaseReorderFilterVendorsViewModel.VendorGridData[i].IsVendorSelected = true;
                    }
                }
            }

            if (!String.IsNullOrWhiteSpace(_purchaseReorderFilterVendorsViewModel.NonPreferredVendors))
            {
                var nonPreferred = _purchaseReorderFilterVendorsViewModel.NonPreferredVendors.Split(',');
                nonPreferred = nonPreferred.Where(x => !String.IsNullOrWhiteSpace(x)).Distinct(StringComparer.OrdinalIgnoreCase).ToArray();
                for (int i = 0; i < _purchaseReorderFilterVendorsViewModel.VendorGridData.Count; i++)
                {
                    // This mirrors the pass above, but only for rows not flagged IsPreferred.
                    if (nonPreferred.Any(x => x == _purchaseReorderFilterVendorsViewModel.VendorGridData[i].VendorName &&
                                            !_purchaseReorderFilterVendorsViewModel.VendorGridData[i].IsPreferred))
                    {
                        _purchaseReorderFilterVendorsViewModel.VendorGridData[i].IsVendorSelected = true;
                    }
                }
            }
            // This count runs after both passes, so it also includes rows that were selected
            // before this window opened.
            _purchaseReorderFilterVendorsViewModel.NoOfSelectedVendors = _purchaseReorderFilterVendorsViewModel.VendorGridData.Where(t => t.IsVendorSelected).Count();

            _purchaseReorderFilterVendorsViewModel.EventCloseForm += _purchaseReorderFilterVendorsViewModel_EventCloseForm;
            this.DataContext = _purchaseReorderFilterVendorsViewModel;
        }
        #endregion

        #region Methods

        #region Close Form
        /// <summary>
        /// The view model raises this with the user's choice, and DialogResult carries that choice
        /// back to the code that opened the dialog.
        /// </summary>
        private void _purchaseReorderFilterVendorsViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }
        #endregion

        #region ON Closing
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here stops later EventCloseForm raises on this view model from reaching a
            // window that has already closed.
            _purchaseReorderFilterVendorsViewModel.EventCloseForm -= _purchaseReorderFilterVendorsViewModel_EventCloseForm;

            base.OnClosing(e);
        }
        #endregion

        #region Vendor Filter value changed
        private void VendorFilter_EditValueChanged(object sender, RoutedEventArgs e)
        {
            // Nothing changes when VendorData is null or empty. Otherwise an empty filter value or
            // "All Vendors" shows every vendor, and any other value shows only vendors flagged
            // IsPreferred.
            if (_purchaseReorderFilterVendorsViewModel.VendorData != null && _purchaseReorderFilterVendorsViewModel.VendorData.Count > 0 && 
                !String.IsNullOrEmpty(Convert.ToString(VendorFilter.EditValue)))
            {
                if (VendorFilter.EditValue.Equals("All Vendors"))
                {
                    _purchaseReorderFilterVendorsViewModel.VendorGridData = new ObservableCollection<VendorEntity>(_purchaseReorderFilterVendorsViewModel.VendorData);
                }
                else
                {
                    _purchaseReorderFilterVendorsViewModel.VendorGridData = new ObservableCollection<VendorEntity>(_purchaseReorderFilterVendorsViewModel.VendorData.Where(t => t.IsPreferred));
                }
            }
            else if(_purchaseReorderFilterVendorsViewModel.VendorData != null && _purchaseReorderFilterVendorsViewModel.VendorData.Count > 0 &&
               String.IsNullOrEmpty(Convert.ToString(VendorFilter.EditValue)))
            {
                _purchaseReorderFilterVendorsViewModel.VendorGridData = new ObservableCollection<VendorEntity>(_purchaseReorderFilterVendorsViewModel.VendorData);
            }
            // This runs in every branch, so TotalVendors matches whatever list the grid ends up
            // with, even when that list is unchanged.
            _purchaseReorderFilterVendorsViewModel.TotalVendors = _purchaseReorderFilterVendorsViewModel.VendorGridData.Count;
        }
        #endregion
        #endregion
    }
}
