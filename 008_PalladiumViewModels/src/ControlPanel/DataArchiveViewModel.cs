/*
 * Collects which data to archive (customers, vendors, inventory) and a cutoff date, then runs the
 * archive through DataArchiveDB. The constructor calls GetData, which sets the labels from the
 * naming settings and places both the cutoff and its maximum 60 days before the session date.
 * CanArchive is true when at least one of the three flags is on, and each flag setter re-raises
 * it. ArchiveData stores the count returned by the repository and then closes the form with a
 * message that reports that count.
 */
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class DataArchiveViewModel : BaseViewModel
    {
        #region Events
        public delegate void dlgtCloseForm();

        public event dlgtCloseForm eventCloseForm;

        #endregion

        #region Data Projects
        private DataArchiveDB _dataArchiveDB;

        private bool _isArchiveCustomer;
        private bool _isArchiveVendors;
        private bool _isArchiveInv;
        private DateTime _archiveUpto;
        private DateTime _archiveMaxDate;
        /// <summary>
        /// Set by ArchiveData and read by CloseForm's message. It stays zero until an archive
        /// succeeds.
        /// </summary>
        private int _archiveCount;
        private string _lblCustomer;
        private string _lblVendors;

        #endregion

        #region Properties

        public string Customer
        {
            get
            {
                return _lblCustomer;
            }

            set
            {
                _lblCustomer = value;
                RaisePropertyChanged(() => Customer);
            }
        }

        public string Vendor
        {
            get
            {
                return _lblVendors;
            }

            set
            {
                _lblVendors = value;
                RaisePropertyChanged(() => Vendor);
            }
        }

        /// <summary>
        /// Each flag setter also raises a change for CanArchive, because that property is computed
        /// from the three flags.
        /// </summary>
        public bool IsArchCustomer
        {
            get
            {
                return _isArchiveCustomer;
            }

            set
            {
                _isArchiveCustomer = value;
                RaisePropertyChanged(() => IsArchCustomer);
                RaisePropertyChanged(() => CanArchive);
            }
        }

        public bool IsArchVendors
        {
            get
            {
                return _isArchiveVendors;
            }

            set
            {
                _isArchiveVendors = value;
                RaisePropertyChanged(() => IsArchVendors);
                RaisePropertyChanged(() => CanArchive);
            }
        }

        public bool IsArchInv
        {
            get
            {
                return _isArchiveInv;
            }

            set
            {
                _isArchiveInv = value;
                RaisePropertyChanged(() => IsArchInv);
                RaisePropertyChanged(() => CanArchive);
            }
        }

        public DateTime ArchiveUpto
        {
            get
            {
                return _archiveUpto;
            }

            set
            {
                _archiveUpto = value;
                RaisePropertyChanged(() => ArchiveUpto);
            }
        }

        public DateTime ArchiveMaxDate
        {
            get
            {
                return _archiveMaxDate;
            }

            set
            {
                _archiveMaxDate = value;
                RaisePropertyChanged(() => ArchiveMaxDate);
            }
        }

        /// <summary>
        /// Any one flag is enough. For example, checking only inventory enables archiving.
        /// </summary>
        public bool CanArchive
        {
            get
            {
                if (IsArchCustomer || IsArchVendors || IsArchInv)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }
        #endregion

        #region Commands
        public RelayCommand ArchiveCommand { get; set; }
        /// <summary>
        /// The bool parameter passed by the view decides whether the count message is shown on
        /// close.
        /// </summary>
        public RelayCommand<bool> CloseCommand { get; set; }

        #endregion

        #region constructor
        public DataArchiveViewModel()
        {
            _dataArchiveDB = new DataArchiveDB();

            // Assigning Commands
            ArchiveCommand = new RelayCommand(ArchiveData);
            CloseCommand = new RelayCommand<bool>(CloseForm);

            GetData();
        }
        #endregion

        #region Methods
        /// <summary>
        /// The close event is raised before the message box, so the form's handlers run first and
        /// the message appears afterward. The default of false closes silently.
        /// </summary>
        private void CloseForm(bool showMessage = false)
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }

            if (showMessage)
            {
                // UpdateRecordsMessage is a format string that receives _archiveCount as its only
                // argument.
                MessageBox.Show(string.Format(SystemVariables.UpdateRecordsMessage, _archiveCount), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
        }

        private void GetData()
        {
            try
            {
                // Labels pluralise the configured names by appending "s".
                Customer = SystemVariables.PL_NameCustomer + "s";
                Vendor = SystemVariables.PL_NameVendors + "s";
                // Both dates are 60 days before mSysVariables.dteSessionDate, so the default
                // cutoff is the latest date allowed.
                ArchiveUpto = mSysVariables.dteSessionDate.AddDays(-60);
                ArchiveMaxDate = mSysVariables.dteSessionDate.AddDays(-60);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The repository receives the cutoff and all three flags. On an exception the form stays
        /// open and _archiveCount keeps its previous value.
        /// </summary>
        private async void ArchiveData()
        {
            try
            {
                _archiveCount = await _dataArchiveDB.ArchiveData(ArchiveUpto, IsArchCustomer, IsArchVendors, IsArchInv);

                CloseForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
