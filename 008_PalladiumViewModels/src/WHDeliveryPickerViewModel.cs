/*
 * Backs a picker for delivery drivers, vehicles or routes. It loads rows and optional column
 * captions from DeliveryPickerDB, lets the user filter, sort and tick rows, and raises events to
 * pick or close. Two lists are shared: _deliveryEntitiesAll keeps the last full load, while
 * DeliveryEntities is what is shown and is replaced by searching and sorting. Setting DeliveryType
 * reloads the list and relabels Field1–Field3 from the captions fetched in GetHeaderFields. Both
 * loads start in the constructor and finish asynchronously, so their results can arrive in any
 * order.
 */
#region Using Directives

using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.Entities.CommonEntity;

#endregion

namespace Palladium.ViewModels
{
    public class WHDeliveryPickerViewModel : BaseViewModel
    {
        #region Fields
        private PL_DeliveryType _deliveryType;
        private DeliveryPickerDB _deliverydb;
        /// <summary>
        /// Caption sets from GetHeaderFields; only the last entry is read, and it stays null until
        /// that load finishes.
        /// </summary>
        private ObservableCollection<OptFieldsEntity> _optFields;
        private string _field1;
        private string _field2;
        private string _field3;
        private string _searchText;
        private ObservableCollection<DeliveryPickEntity> _deliveryEntities;
        /// <summary>
        /// Full result of the latest load, kept separately so clearing the search can restore every
        /// row. It is a separate collection holding the same row objects as DeliveryEntities at
        /// load time.
        /// </summary>
        private ObservableCollection<DeliveryPickEntity> _deliveryEntitiesAll;
        private DeliveryPickEntity _selectedDeliveryEntity;
        #endregion

        #region Properties
        /// <summary>
        /// Setting this, even to the current value, starts a reload and relabels the column
        /// captions.
        /// </summary>
        public PL_DeliveryType DeliveryType
        {
            get => _deliveryType;
            set
            {
                _deliveryType = value;
                DeliveryTypeChanged();
            }
        }

        /// <summary>
        /// Plain property with no change notification, so a binding sees only the value present
        /// when it reads it.
        /// </summary>
        public string WindowTitle { get; set; }
        public RelayCommand PickDeliveryCommand { get; set; }
        public RelayCommand ClosePickerFormCommand { get; set; }
        public RelayCommand ToggleCheckedCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }

        public ObservableCollection<DeliveryPickEntity> DeliveryEntities
        {
            get => _deliveryEntities;
            set
            {
                _deliveryEntities = value;
                RaisePropertyChanged(() => DeliveryEntities);
            }
        }

        public DeliveryPickEntity SelectedDeliveryEntity
        {
            get => _selectedDeliveryEntity;
            set
            {
                _selectedDeliveryEntity = value;
                RaisePropertyChanged(() => SelectedDeliveryEntity);
                // IsValidToPick is raised here as well, so anything bound to it is re-evaluated
                // whenever the highlighted row changes.
                RaisePropertyChanged(() => IsValidToPick);
            }
        }

        /// <summary>
        /// These follow the highlighted row, not the ticked rows, and are null when nothing is
        /// highlighted; no change notification is raised for them.
        /// </summary>
        public string DeliveryDescPicked => SelectedDeliveryEntity?.DeliveryDesc;
        public string DeliveryCodePicked => SelectedDeliveryEntity?.DeliveryCode;

        public string SearchText
        {
            get => _searchText;
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each keystroke that changes the text refilters at once against the full list.
                Search();
            }
        }

        /// <summary>
        /// Starts true, so the first load requests code order.
        /// </summary>
        private bool _isSortByCode = true;
        public bool IsSortByCode
        {
            get => _isSortByCode;
            set
            {
                _isSortByCode = value;
                RaisePropertyChanged(() => IsSortByCode);

                // Only the rows currently shown are reordered; _deliveryEntitiesAll keeps load
                // order, so a later search or cleared search shows rows in that order again.
                if (IsSortByCode)
                {
                    DeliveryEntities = new ObservableCollection<DeliveryPickEntity>(from d in DeliveryEntities
                                                                                     orderby d.DeliveryCode
                                                                                     select d);
                }
                else
                {
                    DeliveryEntities = new ObservableCollection<DeliveryPickEntity>(from d in DeliveryEntities
                                                                                     orderby d.DeliveryDesc
                                                                                     select d);
                }
            }
        }

        public string Field1
        {
            get => _field1;
            set
            {
                _field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        public string Field2
        {
            get => _field2;
            set
            {
                _field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }
        public string Field3
        {
            get => _field3;
            set
            {
                _field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }
        /// <summary>
        /// Counts ticks only among the rows currently shown, so ticked rows hidden by a search do
        /// not make picking valid. Ticking a row does not notify this class, so the commands below
        /// raise this property by hand.
        /// </summary>
        public bool IsValidToPick
        {
            get
            {
                if (DeliveryEntities == null)
                    return false;

                return DeliveryEntities.Where(c => c.IsSelected).Count() > 0;
            }
        }
        #endregion

        #region Constructors
        public WHDeliveryPickerViewModel()
        {
            _deliverydb = new DeliveryPickerDB();
            PickDeliveryCommand = new RelayCommand(PickDelivery);
            ClosePickerFormCommand = new RelayCommand(ClosePickerForm);
            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            GetHeaderFields();
            GetDeliveryList();
        }
        #endregion

        #region Form Action

        public delegate void dlgtPickDelivery();
        public event dlgtPickDelivery eventPickDelivery;

        public delegate void dlgtClosePickerForm();
        public event dlgtClosePickerForm eventClosePickerForm;

        private void ClosePickerForm()
        {
            eventClosePickerForm?.Invoke();
        }
        #endregion

        /// <summary>
        /// Case-insensitive substring match on code, description and the three extra fields; for
        /// example "van" matches a code "VAN01" or a description "Small van". An empty search shows
        /// the full list again as the same collection object. If filtering throws, ErrorDialog
        /// shows the error and the displayed list is left as it was.
        /// </summary>
        private void Search()
        {
            try
            {
                if (!string.IsNullOrEmpty(SearchText) && _deliveryEntitiesAll != null && _deliveryEntitiesAll.Count > 0)
                {
                    var searchValue = SearchText.ToLower();
                    DeliveryEntities = new ObservableCollection<DeliveryPickEntity>(
                        from d in _deliveryEntitiesAll
                        where d.DeliveryCode.ToLower().Contains(searchValue) ||
                              d.DeliveryDesc.ToLower().Contains(searchValue) ||
                              d.Field1.ToLower().Contains(searchValue) ||
                              d.Field2.ToLower().Contains(searchValue) ||
                              d.Field3.ToLower().Contains(searchValue)
                        select d
                        );
                }
                else
                {
                    DeliveryEntities = _deliveryEntitiesAll;
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        /// <summary>
        /// Relabeling uses the last caption set. Each of the three captions is replaced only when
        /// its configured text is non-empty; otherwise the previous caption stays. For example,
        /// DelDriver1 "Licence" and DelDriver2 "" give Field1 "Licence" while Field2 keeps "Field
        /// 2" or a caption set for an earlier type.
        /// </summary>
        private void DeliveryTypeChanged()
        {
            try
            {
                // Started first and not awaited, so the title and captions below are set before
                // the new rows arrive.
                GetDeliveryList();
                switch (DeliveryType)
                {
                    case PL_DeliveryType.Driver:
                        WindowTitle = "Please Select Delivery Driver...";
                        // If the captions have not loaded yet, the defaults from GetHeaderFields
                        // remain.
                        if (_optFields != null && _optFields.Count > 0)
                        {
                            var strField = _optFields.Last().DelDriver1;
                            if (strField.Length > 0)
                            {
                                Field1 = strField;
                            }
                            strField = _optFields.Last().DelDriver2;
                            if (strField.Length > 0)
                            {
                                Field2 = strField;
                            }
                            strField = _optFields.Last().DelDriver3;
                            if (strField.Length > 0)
                            {
                                Field3 = strField;
                            }
                        }
                        break;
                    case PL_DeliveryType.Vehicle:
                        WindowTitle = "Please Select Delivery Vehicle...";
                        if (_optFields != null && _optFields.Count > 0)
                        {
                            var strField = _optFields.Last().DelVehicle1;
                            if (strField.Length > 0)
                            {
                                Field1 = strField;
                            }
                            strField = _optFields.Last().DelVehicle2;
                            if (strField.Length > 0)
                            {
                                Field2 = strField;
                            }
                            strField = _optFields.Last().DelVehicle3;
                            if (strField.Length > 0)
                            {
                                Field3 = strField;
                            }
                        }
                        break;
                    case PL_DeliveryType.Route:
                        WindowTitle = "Please Select Delivery Route...";
                        if(_optFields != null && _optFields.Count > 0)
                        {
                            var strField = _optFields.Last().DelRoute1;
                            if (strField.Length > 0)
                            {
                                Field1= strField;
                            }
                            strField = _optFields.Last().DelRoute2;
                            if (strField.Length > 0)
                            {
                                Field2 = strField;
                            }
                            strField = _optFields.Last().DelRoute3;
                            if (strField.Length > 0)
                            {
                                Field3 = strField;
                            }
                        }
                        break;
                    // Any other delivery type only reloads the list and leaves the title and
                    // captions unchanged.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        /// <summary>
        /// Sets the default captions before awaiting, so the columns have text even if the database
        /// call fails or is slow.
        /// </summary>
        private async void GetHeaderFields()
        {
            try
            {
                Field1 = "Field 1";
                Field2 = "Field 2";
                Field3 = "Field 3";
                var optFields = await _deliverydb.GetDeliveryOptFields();
                _optFields = new ObservableCollection<OptFieldsEntity>(optFields);
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        private async void GetDeliveryList()
        {
            try
            {
                // The requested type is captured before the await. A reply for a type that is no
                // longer current is dropped; for example, the constructor's load for the default
                // enum value is ignored if DeliveryType was set to Vehicle before it finished.
                var requestedType = DeliveryType;
                var deliveryList = await _deliverydb.GetDeliveryList((int)requestedType, IsSortByCode);
                if (requestedType != DeliveryType)
                    return;
                DeliveryEntities = new ObservableCollection<DeliveryPickEntity>(deliveryList);
                // The displayed list and the master list start as separate collections, so sorting
                // or filtering the display never alters the master copy.
                _deliveryEntitiesAll = new ObservableCollection<DeliveryPickEntity>(DeliveryEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        private void PickDelivery()
        {
            eventPickDelivery?.Invoke();
        }

        /// <summary>
        /// Flips the tick on the highlighted row; with no highlighted row nothing happens.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if (SelectedDeliveryEntity != null)
            {
                SelectedDeliveryEntity.IsSelected = !SelectedDeliveryEntity.IsSelected;
                RaisePropertyChanged(() => IsValidToPick);
            }
        }

        /// <summary>
        /// Lets the view refresh IsValidToPick after a checkbox changes IsSelected directly.
        /// </summary>
        private void OnCheckClick()
        {
            RaisePropertyChanged(() => IsValidToPick);
        }
    }
}
