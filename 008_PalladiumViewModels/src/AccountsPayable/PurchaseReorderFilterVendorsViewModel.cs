/*
 * Drives a vendor-picking dialog for purchase reordering. The constructor takes a comma-separated
 * list of part numbers and loads the matching vendors once into VendorData. Every later view
 * change rebuilds VendorGridData from that master list. Search and the All/Preferred filter each
 * rebuild the grid from scratch, so applying one discards the other's narrowing. TotalVendors
 * follows the grid's count, NoOfSelectedVendors counts checked vendors across the whole master
 * list, and CloseFormCommand passes an ok flag to whoever subscribed to EventCloseForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels.AccountsPayable
{
    public class PurchaseReorderFilterVendorsViewModel : BaseViewModel
    {
        /// <summary>
        /// Signature of the close notification; isOk is passed through unchanged from
        /// CloseFormCommand's parameter.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        #region Local Variables
        private string _defaultSelectedVendors;

        /// <summary>
        /// Master list filled once by LoadVendors; search and filter read from it and never modify
        /// it.
        /// </summary>
        private ObservableCollection<VendorEntity> _vendorData;

        /// <summary>
        /// The list the view shows, always a fresh collection derived from VendorData.
        /// </summary>
        private ObservableCollection<VendorEntity> _vendorGridData;
        private PurchaseReorderFilterVendorsDB _purchaseReorderFilterVendorsDB;

        private string _searchText;

        private ObservableCollection<string> _filterVendors;

        private string _selectedFilterType;

        private int _totalVendors;

        private int _noOfSelectedVendors;

        private string _defaultSelectedPartNumbers;

        private string _preferredVendors;
        private string _nonPreferredVendors;
        #endregion

        #region Properties
        public string DefaultSelectedVendors
        {
            get { return _defaultSelectedVendors; }
            set
            {
                _defaultSelectedVendors = value;
                RaisePropertyChanged(() => DefaultSelectedVendors);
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

        public ObservableCollection<VendorEntity> VendorGridData
        {
            get { return _vendorGridData; }
            set
            {
                _vendorGridData = value;
                RaisePropertyChanged(() => VendorGridData);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
            }
        }

        public ObservableCollection<string> FilterVendors
        {
            get { return _filterVendors; }
            set
            {
                _filterVendors = value;
                RaisePropertyChanged(() => FilterVendors);
            }
        }

        public string SelectedFilterType
        {
            get { return _selectedFilterType; }
            set
            {
                _selectedFilterType = value;
                RaisePropertyChanged(() => SelectedFilterType);
            }
        }

        public int TotalVendors
        {
            get { return _totalVendors; }
            set
            {
                _totalVendors = value;
                RaisePropertyChanged(() => TotalVendors);
            }
        }

        public int NoOfSelectedVendors
        {
            get { return _noOfSelectedVendors; }
            set
            {
                _noOfSelectedVendors = value;
                RaisePropertyChanged(() => NoOfSelectedVendors);
            }
        }

        public string DefaultSelectedPartNumbers
        {
            get { return _defaultSelectedPartNumbers; }
            set
            {
                _defaultSelectedPartNumbers = value;
                RaisePropertyChanged(() => DefaultSelectedPartNumbers);
            }
        }

        public string PreferredVendors
        {
            get { return _preferredVendors; }
            set
            {
                _preferredVendors = value;
                RaisePropertyChanged(() => PreferredVendors);
            }
        }
        public string NonPreferredVendors
        {
            get { return _nonPreferredVendors; }
            set
            {
                _nonPreferredVendors = value;
                RaisePropertyChanged(() => NonPreferredVendors);
            }
        }
        #endregion

        #region Commands
        public RelayCommand SearchVendorCommand { get; set; }

        public RelayCommand FilterVendorCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }

        public RelayCommand<bool> CloseFormCommand { get; set; }
        #endregion

        #region Constructor
        /// <summary>
        /// LoadVendors is async void and is not awaited, so the constructor returns before vendors
        /// arrive. Until then VendorData is null, and search and filter leave the grid as it is.
        /// </summary>
        public PurchaseReorderFilterVendorsViewModel(string defaultSelectedPartNumbers)
        {
            DefaultSelectedPartNumbers = defaultSelectedPartNumbers;
            _purchaseReorderFilterVendorsDB = new PurchaseReorderFilterVendorsDB();
            SearchVendorCommand = new RelayCommand(SearchVendors);
            FilterVendorCommand = new RelayCommand(FilterVendorsData);
            OnCheckClickCommand = new RelayCommand(SelectVendors);
            CloseFormCommand = new RelayCommand<bool>(CloseForm);

            LoadVendors();

            // SelectedFilterType is compared against the literal "All Vendors" in
            // FilterVendorsData, so these texts must stay in step with that comparison.
            FilterVendors = new ObservableCollection<string>();
            FilterVendors.Add("All Vendors");
            FilterVendors.Add("Preferred Vendors");
            SelectedFilterType = "All Vendors";
        }
        #endregion

        /// <summary>
        /// Being async void, callers cannot await this or observe its failure, so every exception
        /// is caught here and shown through ErrorDialog instead of propagating.
        /// </summary>
        public async void LoadVendors()
        {
            try
            {
                // A null DefaultSelectedPartNumbers throws here and ends up in the error dialog.
                // Example: "A1,a1,,B2" splits to four entries; the empty one is dropped and the
                // case-insensitive Distinct keeps the first "A1", sending "A1,B2". Entries are not
                // trimmed, so " B2" and "B2" both survive.
                string[] obj = DefaultSelectedPartNumbers.Split(',');
                var distinctPartNumbers = obj
                .Where(x => !string.IsNullOrEmpty(x))
                .Distinct(StringComparer.OrdinalIgnoreCase)
                .ToArray();
                var vendorsData = await _purchaseReorderFilterVendorsDB.GetVendorsList(string.Join(",", distinctPartNumbers));
                VendorData = new ObservableCollection<VendorEntity>(vendorsData);
                // The grid gets its own collection, so narrowing it never removes vendors from
                // VendorData. The VendorEntity objects are shared, so a checkbox ticked in the
                // grid is seen by SelectVendors.
                VendorGridData = new ObservableCollection<VendorEntity>(VendorData);
                TotalVendors = VendorGridData.Count;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return;
            }
        }

        /// <summary>
        /// Matches the search text as a case-insensitive substring of either VendorName or
        /// Description; for example "ac" matches a vendor named "Acme". An empty search restores
        /// the full list.
        /// </summary>
        private void SearchVendors()
        {
            if (VendorData != null && VendorData.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                VendorGridData = new ObservableCollection<VendorEntity>(VendorData.Where(t =>
                (t.VendorName.ToLower().Contains(SearchText.ToLower()) || t.Description.ToLower().Contains(SearchText.ToLower()))));
            }
            else if (VendorData != null && VendorData.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                VendorGridData = new ObservableCollection<VendorEntity>(VendorData);
            }
            // Reached even when nothing was loaded; the count then comes from whatever grid is
            // current, and is zero if loading failed and the grid is null.
            TotalVendors = VendorGridData != null ? VendorGridData.Count : 0;
        }
        /// <summary>
        /// Any value other than "All Vendors" is treated as the preferred filter. A null or empty
        /// selection also restores the full list.
        /// </summary>
        private void FilterVendorsData()
        {
            if (VendorData != null && VendorData.Count > 0 && !string.IsNullOrEmpty(SelectedFilterType))
            {
                if (SelectedFilterType == "All Vendors")
                {
                    VendorGridData = new ObservableCollection<VendorEntity>(VendorData);
                }
                else
                {
                    // Keeps only vendors whose IsPreferred equals true. Example: with 10 loaded
                    // vendors of which 3 are preferred, TotalVendors becomes 3.
                    VendorGridData = new ObservableCollection<VendorEntity>(VendorData.Where(t => t.IsPreferred == true));
                }
            }
            else if (VendorData != null && VendorData.Count > 0 && string.IsNullOrEmpty(SelectedFilterType))
            {
                VendorGridData = new ObservableCollection<VendorEntity>(VendorData);
            }
            TotalVendors = VendorGridData != null ? VendorGridData.Count : 0;
        }

        /// <summary>
        /// Counts over VendorData rather than the grid, so vendors checked before a search or
        /// filter hid them still count toward the total.
        /// </summary>
        private void SelectVendors()
        {
            NoOfSelectedVendors = VendorData.Where(t => t.IsVendorSelected == true).Count();
        }

        /// <summary>
        /// With no subscriber to EventCloseForm, closing does nothing.
        /// </summary>
        private void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }
    }
}
