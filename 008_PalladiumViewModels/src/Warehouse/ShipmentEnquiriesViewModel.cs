/*
 * Backs a shipment or container enquiry screen. The user chooses a customer or a delivery route, a
 * date range and a document kind, and matching rows are loaded from ShipmentEnquiryDB into a
 * bindable collection. Setting IsCustomer, IsShipments or CustName reloads or clears the grid from
 * inside the setters, while date changes wait for RefreshCommand. Choosing a customer or route,
 * and opening a document, are handed to whoever subscribes to the events; documents are opened
 * only after a privilege check. GetGridData stamps each load with a counter so that only the
 * newest request's result reaches the grid.
 */
namespace Palladium.ViewModels.Warehouse
{
    using CustomControls;
    using HelperClasses;

    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;

    using DataAccess.Repository.Warehouse;

    using Entities;

    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;
    using GalaSoft.MvvmLight.Ioc;


    using Palladium.Common;

    using Palladium.Common.Helpers;
    using UserPrivilegeException = NorreLio.Palladium.Common.Settings.UserPrivilegeException;
    using Palladium.Common.Shared;

    /// <summary>
    ///     class for ShipmentEnquiriesViewModel
    /// </summary>
    public class ShipmentEnquiriesViewModel : BaseViewModel
    {
        #region Field

        /// <summary>
        ///     _isCustomer
        /// </summary>
        private bool _isCustomer;

        /// <summary>
        ///     _custLable
        /// </summary>
        private string _custLable;

        /// <summary>
        ///     _custName
        /// </summary>
        private string _custName;

        /// <summary>
        ///     _custDesc
        /// </summary>
        private string _custDesc;

        /// <summary>
        ///     _isShipments
        /// </summary>
        private bool _isShipments;

        /// <summary>
        ///     _startDate
        /// </summary>
        private DateTime _startDate;

        /// <summary>
        ///     _endDate
        /// </summary>
        private DateTime _endDate;

        /// <summary>
        ///     _minDate
        /// </summary>
        private DateTime _minDate;

        /// <summary>
        ///     _maxDate
        /// </summary>
        private DateTime _maxDate;

        /// <summary>
        ///     _shipmentEnquiryDB
        /// </summary>
        private readonly ShipmentEnquiryDB _shipmentEnquiryDB;

        /// <summary>
        ///     _shipmentEnquiryEntities
        /// </summary>
        private ObservableCollection<ShipmentEnquiryEntity> _shipmentEnquiryEntities;

        /// <summary>
        ///     _selectedShipmentEnquiryEntity
        /// </summary>
        private ShipmentEnquiryEntity _selectedShipmentEnquiryEntity;

        /// <summary>
        ///     _gridRequestId
        /// </summary>
        private int _gridRequestId;

        #endregion Field

        #region Property

        /// <summary>
        /// Shipments
        /// </summary>
        public bool IsShipments
        {
            get { return _isShipments; }
            set
            {
                _isShipments = value;
                RaisePropertyChanged(() => IsShipments);
                // Switching between shipments and containers reloads at once with the current name
                // and dates. When CustName is empty, GetGridData returns without querying.
                GetGridData();
            }
        }

        /// <summary>
        /// Type of Cust/Route
        /// </summary>
        public bool IsCustomer
        {
            get { return _isCustomer; }
            set
            {
                _isCustomer = value;
                RaisePropertyChanged(() => IsCustomer);
                // IsCustomerChanged clears the grid, the name and the description, and relabels
                // the name field, so a name chosen in one mode is never queried in the other.
                IsCustomerChanged();
            }
        }

        /// <summary>
        /// CustLable
        /// </summary>
        public string CustLable
        {
            get { return _custLable; }
            set
            {
                _custLable = value;
                RaisePropertyChanged(() => CustLable);
            }
        }

        /// <summary>
        /// CustName
        /// </summary>
        public string CustName
        {
            get { return _custName; }
            set
            {
                _custName = value;
                RaisePropertyChanged(() => CustName);
                // Every assignment starts a load. Assigning an empty name still bumps the request
                // counter in GetGridData, which makes any load still in flight discard its result.
                GetGridData();
            }
        }

        /// <summary>
        /// CustDesc
        /// </summary>
        public string CustDesc
        {
            get { return _custDesc; }
            set
            {
                _custDesc = value;
                RaisePropertyChanged(() => CustDesc);
            }
        }

        /// <summary>
        /// StartDate
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                // Changing the start date does not reload the grid; the new range is used on the
                // next Refresh or on the next name or mode change.
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        /// <summary>
        /// EndDate
        /// </summary>
        public DateTime EndDate
        {
            get { return _endDate; }
            set
            {
                // Like StartDate, this setter does not reload; GetGridData rejects a range whose
                // start is after this value.
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        /// <summary>
        /// MinDate
        /// </summary>
        public DateTime MinDate
        {
            get { return _minDate; }
            set
            {
                _minDate = value;
                RaisePropertyChanged(() => MinDate);
            }
        }

        /// <summary>
        /// MaxDate
        /// </summary>
        public DateTime MaxDate
        {
            get { return _maxDate; }
            set
            {
                _maxDate = value;
                RaisePropertyChanged(() => MaxDate);
            }
        }

        /// <summary>
        /// ShipmentEnquiryEntities
        /// </summary>
        public ObservableCollection<ShipmentEnquiryEntity> ShipmentEnquiryEntities
        {
            get { return _shipmentEnquiryEntities; }
            set
            {
                _shipmentEnquiryEntities = value;
                RaisePropertyChanged(() => ShipmentEnquiryEntities);
            }
        }

        /// <summary>
        /// SelectedShipmentEnquiryEntity
        /// </summary>
        public ShipmentEnquiryEntity SelectedShipmentEnquiryEntity
        {
            get { return _selectedShipmentEnquiryEntity; }
            set
            {
                _selectedShipmentEnquiryEntity = value;
                RaisePropertyChanged(() => SelectedShipmentEnquiryEntity);
            }
        }

        #endregion Property

        #region Command

        /// <summary>
        /// LookupCommand
        /// </summary>
        public RelayCommand LookupCommand { get; set; }

        /// <summary>
        /// RefreshCommand
        /// </summary>
        public RelayCommand RefreshCommand { get; set; }

        /// <summary>
        /// OpenDocumentCommand
        /// </summary>
        public RelayCommand OpenDocumentCommand { get; set; }

        #endregion Command

        #region Event and Delegates

        /// <summary>
        /// EventOpenCustomerPickerForm
        /// </summary>
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// EventOpenDeliveryPickerForm
        /// </summary>
        public event DlgtOpenDeliveryPickerForm EventOpenDeliveryPickerForm;

        /// <summary>
        /// EventOpenShipmentForm
        /// </summary>
        public event DlgtOpenShipmentForm EventOpenShipmentForm;

        /// <summary>
        /// OpenContainerForm
        /// </summary>
        public event DlgtOpenContainerForm EventOpenContainerForm;

        public delegate void DlgtOpenCustomerPickerForm();

        public delegate void DlgtOpenDeliveryPickerForm();

        /// <summary>
        /// OpenDocument passes the selected row's DocumentID here only after checking it is
        /// non-empty.
        /// </summary>
        public delegate void DlgtOpenShipmentForm(string documentId);

        public delegate void DlgtOpenContainerForm(string documentId);

        #endregion Event and Delegates

        #region Constructor

        /// <summary>
        /// The repository and commands exist before InitializePage runs the setters. The loads
        /// those setters trigger return early because CustName is still empty.
        /// </summary>
        public ShipmentEnquiriesViewModel()
        {
            _shipmentEnquiryDB = new ShipmentEnquiryDB();

            LookupCommand = new RelayCommand(Lookup);
            RefreshCommand = new RelayCommand(Refresh);
            OpenDocumentCommand = new RelayCommand(OpenDocument);
            InitializePage();
        }

        private void OpenCustomerPicker()
        {
            // When no handler is attached the command does nothing and raises no error.
            if (EventOpenCustomerPickerForm != null)
            {
                EventOpenCustomerPickerForm();
            }
        }

        private void OpenDeliveryPicker()
        {
            if (EventOpenDeliveryPickerForm != null)
            {
                EventOpenDeliveryPickerForm();
            }
        }

        private void OpenShipment(string documentId)
        {
            if (EventOpenShipmentForm != null)
            {
                EventOpenShipmentForm(documentId);
            }
        }

        private void OpenContainer(string documentId)
        {
            if (EventOpenContainerForm != null)
            {
                EventOpenContainerForm(documentId);
            }
        }

        #endregion Constructor

        #region Methods

        /// <summary>
        /// Sets the starting mode and the date bounds and defaults from the session settings in
        /// NorreLio.Palladium.Common.Settings.mSysVariables; any exception is shown through
        /// ErrorDialog instead of escaping the constructor.
        /// </summary>
        private void InitializePage()
        {
            try
            {
                // Initialize data
                IsCustomer = true;
                // IsCustomer is set first. Its change handler clears the name, so the load
                // triggered by this IsShipments assignment returns without a query.
                IsShipments = true;
                // MinDate and MaxDate come from the settings, and StartDate and EndDate default to
                // dteCurrentYearBegan and the session date; none of these setters reloads data.
                MinDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted;
                MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                StartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan;
                EndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Runs on every IsCustomer assignment, including one to the same value, so re-setting the
        /// mode always wipes the current results.
        /// </summary>
        private void IsCustomerChanged()
        {
            ShipmentEnquiryEntities = null;
            // Going through the property runs GetGridData, which increments the request counter
            // and returns on the empty name, dropping any load still running for the old name.
            CustName = "";
            CustDesc = "";
            // The label is SystemVariables.PL_NameCustomer in customer mode and the literal
            // "Route" otherwise; Refresh formats its missing-name message with this label.
            CustLable = _isCustomer ? SystemVariables.PL_NameCustomer : "Route";
        }

        /// <summary>
        /// Refresh
        /// </summary>
        private void Refresh()
        {
            try
            {
                // Refresh insists on a name, whereas GetGridData returns silently when the name is
                // missing; the thrown exception exists only to reach ErrorDialog through the catch
                // below.
                if (string.IsNullOrEmpty(CustName))
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.SelectCustExceptionMessage, CustLable));
                }

                GetGridData();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// The method is async void, so callers cannot await it and its errors never propagate.
        /// Each failure, including the no-data case, is shown through ErrorDialog inside the
        /// method.
        /// </summary>
        private async void GetGridData()
        {
            // The counter is bumped before any early return. Example: load 3 is awaiting the
            // database when the user picks another name, which starts load 4; when load 3
            // finishes, 3 != 4 and its rows are thrown away.
            var requestId = ++_gridRequestId;
            if (string.IsNullOrEmpty(CustName))
            {
                return;
            }

            try
            {
                // An inverted range shows a warning and keeps the previous grid contents. The
                // counter has already moved on, so an older pending load is still discarded.
                if (StartDate > EndDate)
                {
                    MessageBox.Show(ExceptionMessage.StartDateEndDateValidation,
                        SystemVariables.ApplicationProductName,
                        MessageBoxButton.OK,
                        MessageBoxImage.Exclamation);
                    return;
                }
                var shipmentEnquiryEntityDbLstCollection = await _shipmentEnquiryDB.GetShipmentEnquiryData(
                    StartDate,
                    EndDate,
                    CustName,
                    IsShipments,
                    IsCustomer);

                // A newer call has started since this one began, so its result would overwrite
                // fresher data.
                if (requestId != _gridRequestId)
                {
                    return;
                }

                ShipmentEnquiryEntities = new ObservableCollection<ShipmentEnquiryEntity>(shipmentEnquiryEntityDbLstCollection);

                // The grid is first set to the empty collection, then the exception reports "no
                // data" through the catch below; the grid stays empty afterward.
                if (ShipmentEnquiryEntities.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The mode decides which picker event is raised; the chosen value is expected to come back
        /// by setting CustName.
        /// </summary>
        private void Lookup()
        {
            if (IsCustomer)
            {
                OpenCustomerPicker();
            }
            else
            {
                OpenDeliveryPicker();
            }
        }

        /// <summary>
        /// Quietly ignores a click with no selected row or a row without DocumentID. The
        /// IsShipments value at click time decides whether a shipment or a container form is
        /// requested.
        /// </summary>
        private void OpenDocument()
        {
            {
                if (SelectedShipmentEnquiryEntity == null)
                {
                    return;
                }

                if (string.IsNullOrEmpty(SelectedShipmentEnquiryEntity.DocumentID))
                {
                    return;
                }

                if (IsShipments)
                {
                    // Administrators pass regardless of the WHShipments right.
                    if (!CommonProperties.PL_oCurrentUser.WHShipments && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        try
                        {
                            // The exception is thrown and caught on the spot so the message goes
                            // through the same ErrorDialog used elsewhere; the form is not opened.
                            throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage);
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                            return;
                        }
                    }

                    OpenShipment(SelectedShipmentEnquiryEntity.DocumentID);
                }
                else // Container
                {
                    // Container documents need the WHContainers right instead, again with
                    // administrators exempt.
                    if (!CommonProperties.PL_oCurrentUser.WHContainers && !CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        try
                        {
                            throw new UserPrivilegeException(ExceptionMessage.NoSalesRightMessage);
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                            return;
                        }
                    }

                    OpenContainer(SelectedShipmentEnquiryEntity.DocumentID);
                }
            }
        }

        #endregion Methods
    }
}
