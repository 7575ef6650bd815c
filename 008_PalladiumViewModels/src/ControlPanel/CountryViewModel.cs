/*
 * Edits the country list. Countries are loaded through CountryDB when the view model is built and
 * shown through CountryEntities. Any edit calls AfterEditCommand, which sets IsValidSave. Save
 * writes the whole collection and then raises eventCloseAddForm, so the view can close the form.
 * The single-country properties wrap a private CountryEntity created in the constructor.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.ControlPanel
{
    public class CountryViewModel : BaseViewModel
    {
        private CountryEntity _countryEntity;
        private bool _isValidSave;
        private CountryDB _countrydb;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        public RelayCommand ReadAllCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand AfterEditCommand { get; set; }

        private ObservableCollection<CountryEntity> _countryEntities { get; set; }
        public ObservableCollection<CountryEntity> CountryEntities
        {
            get { return _countryEntities; }
            set
            {
                _countryEntities = value;
                RaisePropertyChanged(() => CountryEntities);
            }
        }

        /// <summary>
        /// Created in the constructor, so the wrapper properties below never read through a null
        /// entity.
        /// </summary>
        private CountryEntity CountryEntity
        {
            get { return _countryEntity; }
            set
            {
                _countryEntity = value;
                RaisePropertyChanged(() => CountryEntity);
            }
        }

        public string CountryCode
        {
            get { return CountryEntity.CountryCode; }
            set
            {
                CountryEntity.CountryCode = value;
                RaisePropertyChanged("CountryCode");
            }
        }

        public string CountryName
        {
            get { return CountryEntity.CountryName; }
            set
            {
                CountryEntity.CountryName = value;
                RaisePropertyChanged("CountryName");
            }
        }

        public string TelCode
        {
            get { return CountryEntity.TelCode; }
            set
            {
                CountryEntity.TelCode = value;
                RaisePropertyChanged("TelCode");
            }
        }

        public string DisplayName
        {
            get { return CountryEntity.DisplayName; }
            set
            {
                CountryEntity.DisplayName = value;
                RaisePropertyChanged("DisplayName");
            }
        }

        /// <summary>
        /// Only EnableSave sets this, and nothing in this class sets it back to false, so saving
        /// stays enabled after the first edit.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public CountryViewModel()
        {
            _countrydb = new CountryDB();
            CountryEntities = new ObservableCollection<CountryEntity>();
            CountryEntity = new CountryEntity();
            ReadAllCommand = new RelayCommand(GetCountries);
            SaveCommand = new RelayCommand(SaveCountries);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            AfterEditCommand = new RelayCommand(EnableSave);
            // GetCountries is async void, so the constructor returns before the data arrives and
            // the collection is replaced later.
            GetCountries();
        }

        public async void GetCountries()
        {
            // A load failure is reported to the user instead of escaping this async void method.
            try
            {
                // The loaded list replaces the collection as a new instance, so the grid rebinds
                // with one change notification.
                var customerRpts = await _countrydb.GetCountryList();
                CountryEntities = new ObservableCollection<CountryEntity>(customerRpts);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SaveCountries()
        {
            try
            {
                // The whole collection is passed, not just the edited rows. The form closes only
                // after the save completes; on an error it stays open behind the error dialog.
                await _countrydb.SaveCountries(CountryEntities);
                CloseAddForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void EnableSave()
        {
            IsValidSave = true;
        }

        public void CloseAddForm()
        {
            // Without a subscriber, closing is a no-op, so the view must attach its handler before
            // the close command can work.
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
    }
}
