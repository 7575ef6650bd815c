/*
 * Backs a voucher selection dialog. The constructor builds its label texts from the configured
 * voucher name, then loads every voucher asynchronously into a displayed list and a master copy.
 * As the search text changes, the displayed list is filtered from that copy. Selecting rows
 * updates IsOkEnable and PickedVoucherCode from the first selected row, and the pick command
 * passes the user's OK or cancel choice to whoever subscribed to eventPickVoucher. The copy is the
 * only source for filtering, so nothing can be searched until loading has filled it.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    public class VoucherPickerViewModel : BaseViewModel
    {
        private string _title;

        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Holds column header text of the form "&lt;voucher name&gt; Code", set once in the
        /// constructor; it is not the code of a selected voucher, which is kept in
        /// PickedVoucherCode.
        /// </summary>
        private string _voucherCode;

        public string VoucherCode
        {
            get { return _voucherCode; }
            set
            {
                _voucherCode = value;
                RaisePropertyChanged(() => VoucherCode);
            }
        }
        /// <summary>
        /// Like VoucherCode, this is header text ("&lt;voucher name&gt; Description") set in the
        /// constructor, not data from a voucher.
        /// </summary>
        private string _voucherDescription;

        public string VoucherDescription
        {
            get { return _voucherDescription; }
            set
            {
                _voucherDescription = value;
                RaisePropertyChanged(() => VoucherDescription);
            }
        }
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

        //Search
       

        private string _searchText;

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Every edit re-filters at once; DoSearch is called with no argument, so it falls
                // back to this property's value.
                DoSearch();
            }
        }

        private ObservableCollection<VoucherPickerEntity> _voucherPickerEntities;

        public ObservableCollection<VoucherPickerEntity> VoucherPickerEntities
        {
            get { return _voucherPickerEntities; }
            set
            {
                _voucherPickerEntities = value;
                RaisePropertyChanged(() => VoucherPickerEntities);
            }
        }

        /// <summary>
        /// Unfiltered master list. Every filter starts from it, so narrowing and widening the
        /// search both work without reloading from the database.
        /// </summary>
        private ObservableCollection<VoucherPickerEntity> _voucherPickerEntitiesCopy;

        public ObservableCollection<VoucherPickerEntity> VoucherPickerEntitiesCopy
        {
            get { return _voucherPickerEntitiesCopy; }
            set
            {
                _voucherPickerEntitiesCopy = value;
                RaisePropertyChanged(() => VoucherPickerEntitiesCopy);
            }
        }


        private ObservableCollection<VoucherPickerEntity> _selectedVoucherPickerEntities;

        public ObservableCollection<VoucherPickerEntity> SelectedVoucherPickerEntities
        {
            get { return _selectedVoucherPickerEntities; }
            set
            {
                _selectedVoucherPickerEntities = value;
                RaisePropertyChanged(() => SelectedVoucherPickerEntities);
                // Replacing the selection collection recomputes OK availability and the picked
                // code each time.
                ManageControls();
            }
        }

        public RelayCommand<bool> PickVoucherCommand { get; set; }
        //search
        public RelayCommand SearchCommand { get; set; }

        public event dlgtPickVoucher eventPickVoucher;
        public delegate void dlgtPickVoucher(bool isOk);

        /// <summary>
        /// Holds the code of the first selected voucher, or empty when nothing is selected; only
        /// ManageControls sets it.
        /// </summary>
        public string PickedVoucherCode = string.Empty;
        VoucherPickerDB _voucherPickerDB;

        #region "Constructor"
        public VoucherPickerViewModel()
        {
            _voucherPickerDB = new VoucherPickerDB();
            Title = string.Concat("Select ", SystemVariables.PL_NameVoucher, " Code...");
            VoucherCode = string.Concat(SystemVariables.PL_NameVoucher, " Code");
            VoucherDescription = string.Concat(SystemVariables.PL_NameVoucher, " Description");

            PickVoucherCommand = new RelayCommand<bool>(PickVoucher);
            SearchCommand = new RelayCommand(SearchClick);
            // Runs after the labels and commands exist; because it is async void, the constructor
            // returns before the vouchers arrive.
            LoadInitialData();
        }
        #endregion

        #region "Business Logic"

        public async void LoadInitialData()
        {
            try
            {
                IEnumerable<VoucherPickerEntity> vouchers = await _voucherPickerDB.GetAllVouchers();
                VoucherPickerEntities = new ObservableCollection<VoucherPickerEntity>(vouchers);
                // The copy is made only for a non-empty result, so with no vouchers it stays null
                // and DoSearch leaves the displayed list untouched.
                if (VoucherPickerEntities != null && VoucherPickerEntities.Count > 0)
                    VoucherPickerEntitiesCopy = new ObservableCollection<VoucherPickerEntity>(VoucherPickerEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        public void PickVoucher(bool isOk)
        {
            // Subscribers receive only the flag; the chosen code is available in
            // PickedVoucherCode.
            if (eventPickVoucher != null)
                eventPickVoucher(isOk);
        }

        public void ManageControls()
        {
            // Only the first selected row counts; for example, selecting vouchers A and B picks A.
            if (SelectedVoucherPickerEntities != null && SelectedVoucherPickerEntities.Count() > 0)
            {
                IsOkEnable = true;
                PickedVoucherCode = SelectedVoucherPickerEntities[0].VoucherCode;
            }
            else
            {
                IsOkEnable = false;
                PickedVoucherCode = string.Empty;
            }
        }
        /// <summary>
        /// The search button path filters by SearchText, exactly as typing does.
        /// </summary>
        public void SearchClick()
        {
            DoSearch();
        }

        /// <summary>
        /// A non-empty searchText argument takes precedence over SearchText. Matching is a
        /// lower-cased substring test on code or description: for example, the search "Ab" becomes
        /// "ab" and keeps a voucher coded "XAB1".
        /// </summary>
        public void DoSearch(string searchText = "")
        {
            string search = string.Empty;
            if (VoucherPickerEntitiesCopy != null && VoucherPickerEntitiesCopy.Count > 0)
            {
                
                search = string.IsNullOrEmpty(searchText) ? SearchText : searchText;
                if (!string.IsNullOrEmpty(search))
                {
                    search = search.ToLower();
                    VoucherPickerEntities = new ObservableCollection<VoucherPickerEntity>(VoucherPickerEntitiesCopy.Where(v => v.VoucherCode.ToLower().Contains(search) || v.VoucherDescription.ToLower().Contains(search)));
                }
                else
                {
                    // An empty or null search restores every voucher as a fresh collection built
                    // from the copy.
                    VoucherPickerEntities = new ObservableCollection<VoucherPickerEntity>(VoucherPickerEntitiesCopy);
                }
            }
        }

        #endregion
    }
}
