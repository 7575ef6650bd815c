/*
 * Backs a sales order reason code picker with a searchable list. The constructor starts loading
 * all reason codes through SalesOrderReasonCodeDB; the loaded collection is kept in
 * _allSalesOrderReasonEntities while SalesOrderReasonEntities holds what the list shows. Setting
 * SearchText or running SearchCommand filters from the full list, and OK raises
 * EventSalesOrderReasonCodePicker only when an entry is selected, warning otherwise.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;

namespace Palladium.ViewModels
{
    public class SalesOrderReasonCodeViewModel : BaseViewModel
    {
        #region VARIABLE DECLARATION

        public delegate void dlgtSalesOrderReasonCodePicker();
        private ObservableCollection<SalesOrderReasonEntity> _salesOrderReasonEntities;
        /// <summary>
        /// Full loaded list that searches filter from; filtering assigns new collections to
        /// SalesOrderReasonEntities, so this reference keeps the complete list. Null until loading
        /// finishes.
        /// </summary>
        private ObservableCollection<SalesOrderReasonEntity> _allSalesOrderReasonEntities;
        private SalesOrderReasonEntity _selectedSalesOrderReasonEntity;
        private SalesOrderReasonCodeDB _salesOrderReasonCodeDB;
        private string _searchText;

        #endregion VARIABLE DECLARATION

        #region PROPERTIES

        public ObservableCollection<SalesOrderReasonEntity> SalesOrderReasonEntities
        {
            get
            {
                return _salesOrderReasonEntities;
            }
            set
            {
                _salesOrderReasonEntities = value;                
                RaisePropertyChanged(() => SalesOrderReasonEntities);
            }
        }

        /// <summary>
        /// Every assignment, including clearing the text, reruns DoSearch, so the list filters as
        /// the user types.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                DoSearch();
            }
        }

        public SalesOrderReasonEntity SelectedSalesOrderReasonEntity
        {
            get
            {
                return _selectedSalesOrderReasonEntity;
            }
            set
            {
                _selectedSalesOrderReasonEntity = value;
                RaisePropertyChanged(() => SelectedSalesOrderReasonEntity);
            }
        }
        
        public RelayCommand SearchCommand
        {
            get;
            set;
        }

        public RelayCommand OkClickCommand
        {
            get;
            set;
        }

        // "handlers".
        public event dlgtSalesOrderReasonCodePicker EventSalesOrderReasonCodePicker;

        #endregion PROPERTIES

        #region CONSTRUCTOR /DESTRUCTOR

        /// <summary>
        /// RefreshForm is async void, so the list is still empty when construction ends and fills
        /// later.
        /// </summary>
        public SalesOrderReasonCodeViewModel()
        {
            _salesOrderReasonCodeDB = new SalesOrderReasonCodeDB();
            SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>();
            SearchCommand = new RelayCommand(DoSearch);
            OkClickCommand = new RelayCommand(OkClick);
            RefreshForm();
        }

        #endregion CONSTRUCTOR /DESTRUCTOR

        #region METHODS
        async private void RefreshForm()
        {
            try
            {
                // A load failure shows a dialog and leaves the empty list, with
                // _allSalesOrderReasonEntities still null.
                var resultData = await _salesOrderReasonCodeDB.GetSalesReserveUseInvoiceData();
                SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>(resultData);
                // Shares the instance just assigned; nothing is selected at load time.
                _allSalesOrderReasonEntities = SalesOrderReasonEntities;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Matching is a case-insensitive substring test on the code and the description. The
        /// filtered collection is taken from the full loaded list and assigned to
        /// SalesOrderReasonEntities.
        /// </summary>
        private void DoSearch()
        {
            ObservableCollection<SalesOrderReasonEntity> salesOrderReasons = new ObservableCollection<SalesOrderReasonEntity>();
            string searchText = string.Empty;
            if (!string.IsNullOrEmpty(SearchText))
            {
                searchText = SearchText.ToLower();
            }
            if (SalesOrderReasonEntities != null)
            {
                // Before loading finishes the full list is null, so searching falls back to
                // whatever is shown.
                salesOrderReasons = _allSalesOrderReasonEntities ?? SalesOrderReasonEntities;
                try
                {
                    if (!string.IsNullOrEmpty(SearchText) && salesOrderReasons != null &&
                        salesOrderReasons.Count > 0)
                    {
                        // Both sides are lower-cased with the current culture before the substring
                        // test.
                        SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>(salesOrderReasons.Where(p => p.SOReasonCode.ToLower().Contains(searchText) || p.SOReasonDesc.ToLower().Contains(searchText)));
                    }
                    else
                    {
                        // Empty search text restores the full list.
                        SalesOrderReasonEntities = salesOrderReasons;
                    }
                    // Selects the first entry of the shown list so OK has a default choice.
                    if (SalesOrderReasonEntities != null && SalesOrderReasonEntities.Count > 0)
                    {
                        SelectedSalesOrderReasonEntity = SalesOrderReasonEntities.FirstOrDefault();
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }
        /// <summary>
        /// The event carries no data, so handlers read SelectedSalesOrderReasonEntity for the
        /// choice.
        /// </summary>
        private void OkClick()
        {
            try                                    
            {
                if (SelectedSalesOrderReasonEntity != null)
                {
                    if (EventSalesOrderReasonCodePicker != null)
                    {
                        EventSalesOrderReasonCodePicker();
                    }
                }
                else
                {
                    MessageBox.Show(SystemVariables.SelectCancellationCodeMessage, SystemVariables.ApplicationProductName,
                            MessageBoxButton.OK, MessageBoxImage.Warning);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return;
        }
        #endregion METHODS
    }
}
