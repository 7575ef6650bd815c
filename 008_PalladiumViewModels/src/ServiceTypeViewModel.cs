/*
 * Manages the service-type list: loads it through DeliveryDB, optionally hides inactive rows, and
 * drives an add/edit form through events. A single ServiceTypesEntity held in serviceTypesEntity
 * backs the form's ID, ServiceTypeCode, ServiceTypeDesc and IsInactive properties. OpenAddForm
 * fills it from the selection or blanks it; then Save or Edit sends that same instance to
 * ServiceTypesDB, closes the form and reloads the list. Delete asks for confirmation and deletes
 * by code. Setting SearchText moves the selection to the first row whose code or description
 * starts with the text.
 */
#region
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Threading;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Common;

#endregion

namespace Palladium.ViewModels
{
    /// <summary>
    /// This class contains properties that the main View can data bound to.
    /// <para>
    /// Use the <strong>mvvminpc</strong> snippets to add bindable properties to this ViewModel.
    /// </para>
    /// <para>
    /// You can also use Blend to data bind with the tool's support.
    /// </para>
    /// <para>
    /// See http://www.galasoft.ch/mvvm/getstarted
    /// </para>
    /// </summary>
    /// 
    public class ServiceTypeViewModel : BaseViewModel
    {
        #region
        private DeliveryViewModel _deliveryViewModel;
        private ObservableCollection<ServiceTypesEntity> _serviceTypesEntities;
        /// <summary>
        /// Reads go through _deliveryDb; adds, edits and deletes go through _serviceTypeDb.
        /// </summary>
        private DeliveryDB _deliveryDb;
        private ServiceTypesDB _serviceTypeDb;
        private ServiceTypesEntity _selectedServiceTypeEntity;
        private bool _isInactiveShow;
        public ObservableCollection<ServiceTypesEntity> ServiceTypesEntities
        {
            get { return _serviceTypesEntities; }
            set
            {
                _serviceTypesEntities = value;
                RaisePropertyChanged(() => ServiceTypesEntities);
            }
        }

        public ServiceTypesEntity SelectedServiceTypeEntity
        {
            get
            {
                return _selectedServiceTypeEntity;
            }
            set
            {
                _selectedServiceTypeEntity = value;
                RaisePropertyChanged(() => SelectedServiceTypeEntity);
            }
        }

        private string _searchText;
        private ServiceTypesEntity _serviceTypesEntity;

        /// <summary>
        /// Form buffer behind the four public field properties below. They dereference it without
        /// checks, so it must stay non-null; the constructor sets it.
        /// </summary>
        private ServiceTypesEntity serviceTypesEntity
        {
            get { return _serviceTypesEntity; }
            set
            {
                _serviceTypesEntity = value;
                RaisePropertyChanged(() => serviceTypesEntity);
            }
        }

        public long ID
        {
            get { return serviceTypesEntity.ID; }
            set
            {
                serviceTypesEntity.ID = value;
                RaisePropertyChanged(() => ID);
            }
        }

        public string ServiceTypeCode
        {
            get { return serviceTypesEntity.ServiceTypeCode; }
            set
            {
                serviceTypesEntity.ServiceTypeCode = value;
                RaisePropertyChanged(() => ServiceTypeCode);
            }
        }

        public string ServiceTypeDesc
        {
            get { return serviceTypesEntity.ServiceTypeDesc; }
            set
            {
                serviceTypesEntity.ServiceTypeDesc = value;
                RaisePropertyChanged(() => ServiceTypeDesc);
            }
        }

        public bool IsInactive
        {
            get { return serviceTypesEntity.IsInactive; }
            set
            {
                serviceTypesEntity.IsInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged(() => SearchText);
            }
        }

        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// The code must contain a non-whitespace character, but the description only needs to be
        /// non-empty. For example, code "A" with description " " passes, while code " " fails.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return !String.IsNullOrWhiteSpace(ServiceTypeCode) && !String.IsNullOrEmpty(ServiceTypeDesc);
            }
        }

        /// <summary>
        /// True means inactive rows are hidden, not shown. The constructor starts it true, and
        /// FilterCommand flips it.
        /// </summary>
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }
        #endregion

        public ServiceTypeViewModel()
        {
            _deliveryViewModel = new DeliveryViewModel();
            _deliveryDb = new DeliveryDB();
            _serviceTypeDb = new ServiceTypesDB();
            serviceTypesEntity = new ServiceTypesEntity();
            ServiceTypesEntities = new ObservableCollection<ServiceTypesEntity>();
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            SaveCommand = new RelayCommand(SaveServiceTypes);
            DeleteCommand = new RelayCommand(DeleteServiceTypes);
            EditCommand = new RelayCommand(EditServiceTypes);
            FilterCommand = new RelayCommand(FilterRecord);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            IsInactiveShow = true;
            // GetAllServiceTypeList is async void, so the constructor returns before the list is
            // filled.
            GetAllServiceTypeList();
        }

        /// <summary>
        /// Callers cannot await this method, so the list updates later. When hiding is on, the full
        /// list is assigned first and then replaced by the filtered one, so bindings see two
        /// changes. For example, rows A (active) and B (inactive) with IsInactiveShow true end up
        /// showing only A.
        /// </summary>
        async private void GetAllServiceTypeList()
        {
            try
            {
                var response = await _deliveryDb.GetServiceTypeList();
                ServiceTypesEntities = new ObservableCollection<ServiceTypesEntity>(response);
                if (IsInactiveShow)
                {
                    ServiceTypesEntities = new ObservableCollection<ServiceTypesEntity>(ServiceTypesEntities.Where(A => !A.IsInactive));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// In edit mode the selected row's values are copied into the buffer, so form edits do not
        /// touch the row itself. With no selection, or a selection whose code is null, nothing
        /// happens and no event is raised. Add mode resets the buffer with ID 0.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                if (SelectedServiceTypeEntity != null && SelectedServiceTypeEntity.ServiceTypeCode != null)
                {
                    ID = SelectedServiceTypeEntity.ID;
                    ServiceTypeCode = SelectedServiceTypeEntity.ServiceTypeCode;
                    ServiceTypeDesc = SelectedServiceTypeEntity.ServiceTypeDesc;
                    IsInactive = SelectedServiceTypeEntity.IsInactive;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                ID = 0;
                ServiceTypeCode = string.Empty;
                ServiceTypeDesc = string.Empty;
                IsInactive = false;
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        /// Closes the form only after AddServiceTypes succeeds. If it throws, the form stays open,
        /// the list is not reloaded and the error is shown.
        /// </summary>
        async private void SaveServiceTypes()
        {
            try
            {
                await _serviceTypeDb.AddServiceTypes(serviceTypesEntity);
                CloseAddForm();
                GetAllServiceTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sends the buffer filled by OpenAddForm in edit mode; it follows the same
        /// close-then-reload order as saving.
        /// </summary>
        async private void EditServiceTypes()
        {
            try
            {
                await _serviceTypeDb.EditServiceTypes(serviceTypesEntity);
                CloseAddForm();
                GetAllServiceTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Needs a selection with a non-null code. Answering No leaves everything unchanged;
        /// otherwise only ServiceTypeCode is passed to the delete call, and the list is reloaded.
        /// </summary>
        async private void DeleteServiceTypes()
        {
            try
            {
                if (SelectedServiceTypeEntity != null && SelectedServiceTypeEntity.ServiceTypeCode != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    await _serviceTypeDb.DeleteServiceTypes(SelectedServiceTypeEntity.ServiceTypeCode);
                    GetAllServiceTypeList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Toggling reloads from the database rather than filtering the current list in memory.
        /// </summary>
        private void FilterRecord()
        {
            if (IsInactiveShow)
            {
                IsInactiveShow = false;
            }
            else
            {
                IsInactiveShow = true;
            }
            GetAllServiceTypeList();
        }
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        /// <summary>
        /// Never reports an error for any column. Each lookup only raises a change for IsValidSave,
        /// so bindings re-read it as fields are validated.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }

        /// <summary>
        /// Prefix match, case-insensitive, on code or description; the first match becomes the
        /// selection. For example, "ex" selects a row with code "EXP". Empty text or no match
        /// leaves the selection unchanged, and the list itself is never filtered.
        /// </summary>
        void SetSearchRowSelected()
        {
            if (!string.IsNullOrEmpty(SearchText))
            {
                if (ServiceTypesEntities.Where(a => (a.ServiceTypeCode.ToLower().StartsWith(SearchText.ToLower()) || (a.ServiceTypeDesc.ToLower().StartsWith(SearchText.ToLower())))).Count() > 0)
                    SelectedServiceTypeEntity = ServiceTypesEntities.Where(a => (a.ServiceTypeCode.ToLower().StartsWith(SearchText.ToLower()) || (a.ServiceTypeDesc.ToLower().StartsWith(SearchText.ToLower())))).FirstOrDefault();
            }
        }
    }
}
