/*
 * Backs a company setup screen. It loads the first company record, the company locations,
 * countries, provinces, logo flags and fiscal-year facts from the database, exposes them as
 * bindable properties, checks them and saves them, and can switch the database between single-user
 * and multi-user mode. Company properties read and write straight through one CompanyEntity, and
 * location properties through a separate scratch CompanyLocEntity used by the add and edit form,
 * so saving passes those objects to the data layer as they stand. Setting CurrentYearBeganDate
 * runs CurrentYearBeginChanged, which sets CurrentYearEndsDate and so runs CurrentYearEndChanged,
 * keeping the year-end and earliest-transaction bounds in step. A successful save copies the
 * results into the shared Settings.mSysVariables values and raises events so subscribers can close
 * or open dialogs.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.ViewModels.ViewModels.Home;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Data;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// GetConnectionString, used by ToggleExclusiveMode, and RaisePropertyChanged are not declared
    /// in this class, so they come from BaseViewModel or one of its bases. Every setter below
    /// raises its own change notification after storing the value, so bound controls refresh
    /// through that call.
    /// </summary>
    public class SetupViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// True once BindCompany has found a company row. BindCompany writes the backing field
        /// directly, so no change notification is raised at that point. SaveCompany reads this flag
        /// to choose between new-company and existing-company rules.
        /// </summary>
        public bool IsInDatabase
        {
            get
            {
                return _isInDatabase;
            }
            set
            {
                _isInDatabase = value;

                RaisePropertyChanged(() => IsInDatabase);
            }
        }

        /// <summary>
        /// Mirrors the exclusive-mode flag of the landing page view model. The constructor copies
        /// that flag in, and ToggleExclusiveMode changes it and writes it back.
        /// </summary>
        public bool IsExclusiveMode
        {
            get
            {
                return _isExclusiveMode;
            }
            set
            {
                _isExclusiveMode = value;

                RaisePropertyChanged(() => IsExclusiveMode);
            }
        }

        /// <summary>
        /// Set by GetIsLastYearExist from the count of last-year accounts. It chooses whether the
        /// lower bound for EarliestTran is the last-year start date or the current-year begin date.
        /// </summary>
        public bool IsLastYearExists
        {
            get
            {
                return _isLastYearExists;
            }

            set
            {
                _isLastYearExists = value;

                RaisePropertyChanged(() => IsLastYearExists);
            }
        }

        /// <summary>
        /// Latest journal date, or a fallback chosen in GetLastTransactionDate. BindCompany uses it
        /// as CurrentYearEndsMinDate for an existing company.
        /// </summary>
        public DateTime LastTransactionDate
        {
            get
            {
                return _lastTransactionDate;
            }

            set
            {
                _lastTransactionDate = value;

                RaisePropertyChanged(() => LastTransactionDate);
            }
        }

        /// <summary>
        /// If Province changed, update province dropdown list, company location province dropdown list and 
        /// clear province selection if not matched
        /// </summary>
        public bool IsProvinceChanged
        {
            get
            {
                return _isProvinceChanged;
            }
            // Assigning any value, even an unchanged one, reloads both lists and rechecks the
            // selected province.
            set
            {
                _isProvinceChanged = value;
                RaisePropertyChanged(() => IsProvinceChanged);

                // BindProvince and BindCompanyLoc are async void and are not awaited, so the
                // Contains check below sees whichever ProvinceList is present at that moment. If
                // the province query has not finished yet, that is the previous list. ProvinceList
                // must not be null here, because Contains is called on it directly.
                BindProvince();
                BindCompanyLoc();

                if (!ProvinceList.Contains(Province))
                {
                    // With ProvinceList loaded, the Province setter turns this null into an empty
                    // string, because Contains(null) is false.
                    Province = null;
                }
            }
        }

        /// <summary>
        /// Whenever CurrentYearEnd changed, property CurrentYearEndMinDate and property CurrentYearEndMaxDate is changed. When loading, 
        /// CurrentYearEnd is not changed and earliest min date and max date need to be updated
        /// Earliest min date could be lastyear started date (if last year exists) or current year began date
        /// Earliest max date could be current year ends date.
        /// if the earliest tran is greater than cutoff date, make the earliest tran equal to cutoff date
        /// if the earliest tran is less than earliest min date, make the earliest tran the earliest min date.
        /// </summary>
        public DateTime CurrentYearBeganDate
        {
            get
            {
                return _currentYearBeganDate;
            }
            set
            {
                _currentYearBeganDate = value;

                RaisePropertyChanged(() => CurrentYearBeganDate);

                // Runs the whole cascade on every assignment. In BindCompany this first sets a
                // computed year end, which the very next assignment there replaces with the stored
                // one.
                CurrentYearBeginChanged();
            }
        }

        /// <summary>
        /// Starts equal to the exclusive-mode flag, and BindCompany sets it to false once a company
        /// row exists. SaveCompany uses it to decide whether the year dates come from the on-screen
        /// values or from Settings.mSysVariables.
        /// </summary>
        public bool EnableCurrentYearBegin
        {
            get
            {
                return _enableCurrentYearBegin;
            }

            set
            {
                _enableCurrentYearBegin = value;

                RaisePropertyChanged(() => EnableCurrentYearBegin);
            }
        }

        /// <summary>
        /// Set together with EnableCurrentYearBegin by the constructor and by the exclusive-mode
        /// methods. BindCompany does not clear it.
        /// </summary>
        public bool EnableCurrentYearEnd
        {
            get
            {
                return _enableCurrentYearEnd;
            }

            set
            {
                _enableCurrentYearEnd = value;

                RaisePropertyChanged(() => EnableCurrentYearEnd);


            }
        }

        public DateTime CurrentYearEndsDate
        {
            get
            {
                return _currentYearEndsDate;
            }
            set
            {
                _currentYearEndsDate = value;
                RaisePropertyChanged(() => CurrentYearEndsDate);

                // CurrentYearEndChanged may show a prompt and may assign this property again,
                // which runs this setter a second time.
                CurrentYearEndChanged();
            }
        }

        /// <summary>
        /// Lower bound for the year-end value. CurrentYearBeginChanged sets it to the begin date,
        /// and BindCompany then replaces it with LastTransactionDate for an existing company.
        /// </summary>
        public DateTime CurrentYearEndsMinDate
        {
            get
            {
                return _currentYearEndsMinDate;
            }
            set
            {
                _currentYearEndsMinDate = value;
                RaisePropertyChanged(() => CurrentYearEndsMinDate);
            }
        }

        /// <summary>
        /// Upper bound for the year end, always two years after a begin date. For example, a begin
        /// of 1 April gives 1 April two years later.
        /// </summary>
        public DateTime CurrentYearEndsMaxDate
        {
            get
            {
                return _currentYearEndsMaxDate;
            }
            set
            {
                _currentYearEndsMaxDate = value;
                RaisePropertyChanged(() => CurrentYearEndsMaxDate);
            }
        }

        /// <summary>
        /// Lower bound for EarliestTran. It is the last-year start when last year exists and the
        /// current-year begin otherwise, and BindCompany raises it to PeriodClose when PeriodClose
        /// is later.
        /// </summary>
        public DateTime EarliestMinDate
        {
            get
            {
                return _earliestMinDate;
            }
            set
            {
                _earliestMinDate = value;
                RaisePropertyChanged(() => EarliestMinDate);
            }
        }
        /// <summary>
        /// Upper bound for EarliestTran. Every method that sets it uses the current year-end date.
        /// </summary>
        public DateTime EarliestMaxDate
        {
            get
            {
                return _earliestMaxDate;
            }
            set
            {
                _earliestMaxDate = value;
                RaisePropertyChanged(() => EarliestMaxDate);
            }
        }


        /// <summary>
        /// The same object that every company property below reads and writes through. SaveCompany
        /// passes it whole to the data layer, so any value set on those properties is what gets
        /// stored.
        /// </summary>
        private CompanyEntity CompanyEntity
        {
            get
            {
                return _companyEntity;
            }
            set
            {
                _companyEntity = value;
                RaisePropertyChanged(() => CompanyEntity);
            }
        }

        public string Name
        {
            // Assumes _companyEntity is not null. The constructor creates it before any loader
            // runs.
            get { return _companyEntity.Name; }
            set
            {
                _companyEntity.Name = value;
                RaisePropertyChanged(() => Name);
            }
        }

        public string Street1
        {
            get { return _companyEntity.Street1; }
            set
            {
                _companyEntity.Street1 = value;
                RaisePropertyChanged(() => Street1);
            }
        }

        public string Street2
        {
            get { return _companyEntity.Street2; }
            set
            {
                _companyEntity.Street2 = value;
                RaisePropertyChanged(() => Street2);
            }
        }

        public string City
        {
            get { return _companyEntity.City; }
            set
            {
                _companyEntity.City = value;
                RaisePropertyChanged(() => City);
                // City decides ShowCityReq, so the indicator is refreshed with it.
                RaisePropertyChanged(() => ShowCityReq);
            }
        }

        public bool ShowCityReq
        {
            get
            {
                // Example: with the city flag on, a City of "" gives true, but a City of " " gives
                // false, because IsNullOrEmpty does not treat spaces as empty.
                if (SystemVariables.PL_CityProvMandatory && String.IsNullOrEmpty(City))
                {
                    return true;
                }
                return false;
            }
        }
        /// <summary>
        /// Once ProvinceList has loaded, any value not in it is stored as an empty string; before
        /// that, the value is kept as given. This covers null too, since
        /// Contains(null) is false.
        /// </summary>
        public string Province
        {
            get { return _companyEntity.Province; }
            set
            {
                // Example: once the list holds only "ON" and "QC", setting "XX" stores "" and
                // setting "QC" stores "QC".
                if (ProvinceList != null && !ProvinceList.Contains(value))
                {
                    _companyEntity.Province = "";
                }
                else
                {
                    _companyEntity.Province = value;
                }
                RaisePropertyChanged(() => Province);
                // Because unknown names are stored as "", an unlisted province shows the required
                // indicator whenever provinces are mandatory.
                RaisePropertyChanged(() => ShowProvinceReq);
            }
        }

        public bool ShowProvinceReq
        {
            get
            {
                // Same rule as ShowCityReq, using the province flag and the filtered Province
                // value.
                if (SystemVariables.PL_StateProvMandatory && String.IsNullOrEmpty(Province))
                {
                    return true;
                }
                return false;
            }
        }

        public string Postal
        {
            get { return _companyEntity.Postal; }
            set
            {
                _companyEntity.Postal = value;
                RaisePropertyChanged(() => Postal);
                // Postal decides ShowPostalReq, so both are refreshed together.
                RaisePropertyChanged(() => ShowPostalReq);
            }
        }

        public bool ShowPostalReq
        {
            get
            {
                // True only when postal codes are mandatory and Postal is null or empty.
                if (SystemVariables.PL_PostalMandatory && String.IsNullOrEmpty(Postal))
                {
                    return true;
                }
                return false;
            }
        }
        public string Country
        {
            get { return _companyEntity.Country; }
            set
            {
                _companyEntity.Country = value;
                RaisePropertyChanged(() => Country);
            }
        }

        public string Phone1
        {
            get { return _companyEntity.Phone1; }
            set
            {
                _companyEntity.Phone1 = value;
                RaisePropertyChanged(() => Phone1);
            }
        }

        public string Phone2
        {
            get { return _companyEntity.Phone2; }
            set
            {
                _companyEntity.Phone2 = value;
                RaisePropertyChanged(() => Phone2);
            }
        }

        public string Fax
        {
            get { return _companyEntity.Fax; }
            set
            {
                _companyEntity.Fax = value;
                RaisePropertyChanged(() => Fax);
            }
        }

        public string Email
        {
            get { return _companyEntity.Email; }
            set
            {
                _companyEntity.Email = value;
                RaisePropertyChanged(() => Email);
            }
        }


        public string CK
        {
            get { return _companyEntity.CK; }
            set
            {
                _companyEntity.CK = value;
                RaisePropertyChanged(() => CK);
                // CK decides ShowCKReq, so both are refreshed together.
                RaisePropertyChanged(() => ShowCKReq);
            }
        }

        public bool ShowCKReq
        {
            get
            {
                // True only when the business number is mandatory and CK is null or empty.
                if (SystemVariables.PL_BusinessNoMandatory && String.IsNullOrEmpty(CK))
                {
                    return true;
                }
                return false;
            }
        }
        public string VAT
        {
            get { return _companyEntity.VAT; }
            set
            {
                _companyEntity.VAT = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        public DateTime LYStarted
        {
            // SaveCompany overwrites the last-year dates, either from Settings.mSysVariables or
            // one year back from the current-year dates, before it writes the entity.
            get { return _companyEntity.LYStarted; }
            set
            {
                _companyEntity.LYStarted = value;
                RaisePropertyChanged(() => LYStarted);
            }
        }

        public DateTime LYEnded
        {
            get { return _companyEntity.LYEnded; }
            set
            {
                _companyEntity.LYEnded = value;
                RaisePropertyChanged(() => LYEnded);
            }
        }

        public DateTime YearStarts
        {
            // YearStarts and YearEnds hold the stored year bounds. CurrentYearEndChanged falls
            // back to YearEnds when the user declines a year-end change.
            get { return _companyEntity.YearStarts; }
            set
            {
                _companyEntity.YearStarts = value;
                RaisePropertyChanged(() => YearStarts);
            }
        }

        public DateTime YearEnds
        {
            get { return _companyEntity.YearEnds; }
            set
            {
                _companyEntity.YearEnds = value;
                RaisePropertyChanged(() => YearEnds);
            }
        }

        public DateTime EarliestTran
        {
            // BindCompany raises this to PeriodClose, the year-change methods keep it between its
            // bounds, and SaveCompany checks it against the year dates before saving.
            get { return _companyEntity.EarliestTran; }
            set
            {
                _companyEntity.EarliestTran = value;
                RaisePropertyChanged(() => EarliestTran);
            }
        }

        public DateTime PeriodClose
        {
            // For a company not yet in the database, SaveCompany sets this to the current-year
            // begin date.
            get { return _companyEntity.PeriodClose; }
            set
            {
                _companyEntity.PeriodClose = value;
                RaisePropertyChanged(() => PeriodClose);
            }
        }

        public string CountryCode
        {
            // SaveCompany derives this from Country by looking the name up in AllCountryEntities.
            get { return _companyEntity.CountryCode; }
            set
            {
                _companyEntity.CountryCode = value;
                RaisePropertyChanged(() => CountryCode);
            }
        }

        public byte[] Logo
        {
            // Raw bytes of the chosen image file, set by AddLogo and cleared to null by
            // DeleteLogo.
            get { return _companyEntity.Logo; }
            set
            {
                _companyEntity.Logo = value;
                RaisePropertyChanged(() => Logo);
            }
        }

        public string CoSerial
        {
            // SaveCompany replaces CoSerial, CloudUserName and CloudPassword with encrypted text
            // or with empty strings before saving.
            get { return _companyEntity.CoSerial; }
            set
            {
                _companyEntity.CoSerial = value;
                RaisePropertyChanged(() => CoSerial);
            }
        }

        public string CloudUserName
        {
            get { return _companyEntity.CloudUserName; }
            set
            {
                _companyEntity.CloudUserName = value;
                RaisePropertyChanged(() => CloudUserName);
            }
        }

        public string CloudPassword
        {
            get { return _companyEntity.CloudPassword; }
            set
            {
                _companyEntity.CloudPassword = value;
                RaisePropertyChanged(() => CloudPassword);
            }
        }
        public bool IsFacebookEnabled
        {
            // Driven by the Facebook setter rather than set by the user.
            get
            {
                return _isFacebookEnabled;
            }
            set
            {
                _isFacebookEnabled = value;

                RaisePropertyChanged(() => IsFacebookEnabled);
            }
        }

        public bool IsLinkedInEnabled
        {
            // Driven by the LinkedIn setter rather than set by the user.
            get
            {
                return _isLinkedInEnabled;
            }
            set
            {
                _isLinkedInEnabled = value;

                RaisePropertyChanged(() => IsLinkedInEnabled);


            }
        }
        public string Facebook
        {
            get { return _companyEntity.Facebook; }
            set
            {
                // A null value is kept as null. The Facebook button is enabled only when the
                // trimmed text is non-empty.
                _companyEntity.Facebook = value == null ? null : value.Trim();

                // Example: " abc " is stored as "abc" and enables the button, while "   " is
                // stored as "" and disables it.
                if (Facebook != null && !string.IsNullOrEmpty(Facebook))
                {
                    IsFacebookEnabled = true;
                }
                else
                {
                    IsFacebookEnabled = false;
                }
                RaisePropertyChanged(() => Facebook);
            }
        }

        public string LinkedIn
        {
            get { return _companyEntity.LinkedIn; }
            set
            {
                // Same rule as Facebook: a null value is kept as null, and the button is enabled
                // only when the trimmed text is non-empty.
                _companyEntity.LinkedIn = value == null ? null : value.Trim();

                // Example: "  " is stored as "" and disables the button, while null stays null and
                // also disables it.
                if (LinkedIn != null && !string.IsNullOrEmpty(LinkedIn))
                {
                    IsLinkedInEnabled = true;
                }
                else
                {
                    IsLinkedInEnabled = false;
                }
                RaisePropertyChanged(() => LinkedIn);
            }
        }
        public bool IsLogoAPOrders
        {
            // Each IsLogo flag mirrors a Settings.mSysVariables.PL_Logo value. BindLogoOptions
            // copies those values in, and SaveCompany copies them back and also packs them into
            // the array sent to the database.
            get
            {
                return _isLogoAPOrders;
            }
            set
            {
                _isLogoAPOrders = value;

                RaisePropertyChanged(() => IsLogoAPOrders);
            }
        }

        public bool IsLogoAPQuotes
        {
            get
            {
                return _isLogoAPQuotes;
            }
            set
            {
                _isLogoAPQuotes = value;

                RaisePropertyChanged(() => IsLogoAPQuotes);
            }
        }
        public bool IsLogoAPBulkRFQs
        {
            get
            {
                return _isLogoAPBulkRFQs;
            }
            set
            {
                _isLogoAPBulkRFQs = value;

                RaisePropertyChanged(() => IsLogoAPBulkRFQs);
            }
        }

        public bool IsLogoAPPayments
        {
            get
            {
                return _isLogoAPPayments;
            }
            set
            {
                _isLogoAPPayments = value;

                RaisePropertyChanged(() => IsLogoAPPayments);
            }
        }

        public bool IsLogoAPPaymentApprovals
        {
            get
            {
                return _isLogoAPPaymentApprovals;
            }
            set
            {
                _isLogoAPPaymentApprovals = value;

                RaisePropertyChanged(() => IsLogoAPPaymentApprovals);
            }
        }

        public bool IsLogoARInvoices
        {
            get
            {
                return _isLogoARInvoices;
            }
            set
            {
                _isLogoARInvoices = value;

                RaisePropertyChanged(() => IsLogoARInvoices);
            }
        }

        public bool IsLogoAROrders
        {
            get
            {
                return _isLogoAROrders;
            }
            set
            {
                _isLogoAROrders = value;

                RaisePropertyChanged(() => IsLogoAROrders);
            }
        }

        public bool IsLogoARQuotes
        {
            get
            {
                return _isLogoARQuotes;
            }
            set
            {
                _isLogoARQuotes = value;

                RaisePropertyChanged(() => IsLogoARQuotes);
            }
        }

        public bool IsLogoARFreehandQuotes
        {
            get
            {
                return _isLogoARFreehandQuotes;
            }
            set
            {
                _isLogoARFreehandQuotes = value;

                RaisePropertyChanged(() => IsLogoARFreehandQuotes);
            }
        }

        public bool IsLogoARReceipts
        {
            get
            {
                return _isLogoARReceipts;
            }
            set
            {
                _isLogoARReceipts = value;

                RaisePropertyChanged(() => IsLogoARReceipts);
            }
        }

        public bool IsLogoARCollectionLetters
        {
            get
            {
                return _isLogoARCollectionLetters;
            }
            set
            {
                _isLogoARCollectionLetters = value;

                RaisePropertyChanged(() => IsLogoARCollectionLetters);
            }
        }

        public bool IsLogoARCustomerStatements
        {
            get
            {
                return _isLogoARCustomerStatements;
            }
            set
            {
                _isLogoARCustomerStatements = value;

                RaisePropertyChanged(() => IsLogoARCustomerStatements);
            }
        }

        public bool IsLogoARSalesStatements
        {
            get
            {
                return _isLogoARSalesStatements;
            }
            set
            {
                _isLogoARSalesStatements = value;

                RaisePropertyChanged(() => IsLogoARSalesStatements);
            }
        }

        public bool IsLogoExcelOrderForm
        {
            get
            {
                return _isLogoExcelOrderForm;
            }
            set
            {
                _isLogoExcelOrderForm = value;

                RaisePropertyChanged(() => IsLogoExcelOrderForm);
            }
        }

        public bool IsLogoContractBilling
        {
            get
            {
                return _isLogoContractBilling;
            }
            set
            {
                _isLogoContractBilling = value;

                RaisePropertyChanged(() => IsLogoContractBilling);
            }
        }

        public bool IsLogoAPInvoices
        {
            get
            {
                return _isLogoAPInvoices;
            }
            set
            {
                _isLogoAPInvoices = value;

                RaisePropertyChanged(() => IsLogoAPInvoices);
            }
        }

        public bool IsLogoAPReceiving
        {
            get
            {
                return _isLogoAPReceiving;
            }

            set
            {
                _isLogoAPReceiving = value;

                RaisePropertyChanged(() => IsLogoAPReceiving);
            }
        }


        public bool IsLogoARDeliveryAdvices
        {
            get
            {
                return _isLogoARDeliveryAdvices;
            }

            set
            {
                _isLogoARDeliveryAdvices = value;

                RaisePropertyChanged(() => IsLogoARDeliveryAdvices);
            }
        }

        public bool IsLogoDisplay
        {
            get
            {
                return _isLogoDisplay;
            }

            set
            {
                _isLogoDisplay = value;

                RaisePropertyChanged(() => IsLogoDisplay);
            }
        }

        /// <summary>
        /// Row selected in the location list. It is the source OpenAddForm copies from, and its
        /// LocName is the key for editing and deleting. The constructor starts it as an empty
        /// entity, so it is null only if something sets it to null.
        /// </summary>
        public CompanyLocEntity SelectedCompanyLoc
        {
            get
            {
                return _selectedCompanyLoc;
            }
            set
            {
                _selectedCompanyLoc = value;
                RaisePropertyChanged(() => SelectedCompanyLoc);
            }
        }

        /// <summary>
        /// Scratch entity behind the Loc properties. OpenAddForm fills or clears it, and
        /// SaveCompanyLocation and EditCompanyLocation send it to the database. It is a separate
        /// object from SelectedCompanyLoc, so the listed row stays unchanged until the list is
        /// reloaded.
        /// </summary>
        private CompanyLocEntity companyLocEntity
        {
            get
            {
                return _companyLocEntity;
            }
            set
            {
                _companyLocEntity = value;
                RaisePropertyChanged(() => companyLocEntity);
            }
        }

        public string LocName
        {
            get { return companyLocEntity.LocName; }
            set
            {
                companyLocEntity.LocName = value;
                RaisePropertyChanged(() => LocName);
                // The location name is required, so every change rechecks IsValidSave.
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public string LocStreet1
        {
            get { return companyLocEntity.Street1; }
            set
            {
                companyLocEntity.Street1 = value;
                RaisePropertyChanged(() => LocStreet1);
            }
        }

        public string LocStreet2
        {
            get { return companyLocEntity.Street2; }
            set
            {
                companyLocEntity.Street2 = value;
                RaisePropertyChanged(() => LocStreet2);
            }
        }

        public string LocCity
        {
            get { return companyLocEntity.City; }
            set
            {
                companyLocEntity.City = value;
                RaisePropertyChanged(() => LocCity);
                RaisePropertyChanged(() => ShowLocCityReq);
                // City, province and postal can each be mandatory, so these setters refresh both
                // their indicator and IsValidSave.
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public string LocProvince
        {
            get { return companyLocEntity.Province; }
            set
            {
                // Unlike Province, this stores any value without checking it against ProvinceList.
                companyLocEntity.Province = value;
                RaisePropertyChanged(() => LocProvince);
                RaisePropertyChanged(() => ShowLocProvinceReq);
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public string LocPostal
        {
            get { return companyLocEntity.Postal; }
            set
            {
                companyLocEntity.Postal = value;
                RaisePropertyChanged(() => LocPostal);
                RaisePropertyChanged(() => ShowLocPostalReq);
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public string LocCountry
        {
            get { return companyLocEntity.Country; }
            set
            {
                companyLocEntity.Country = value;
                RaisePropertyChanged(() => LocCountry);
            }
        }

        public string LocCountryCode
        {
            get { return companyLocEntity.CountryCode; }
            set
            {
                companyLocEntity.CountryCode = value;
                RaisePropertyChanged(() => LocCountryCode);
            }
        }

        /// <summary>
        /// Position in CountryEntities, with -1 meaning no country chosen. The same position also
        /// fits AllCountryEntities, because CountryEntities is built from it item by item in the
        /// same order.
        /// </summary>
        public int LocCountryindex
        {
            get
            {
                return _locCountryindex;
            }

            set
            {
                _locCountryindex = value;
                RaisePropertyChanged(() => LocCountryindex);
            }
        }

        public bool ShowLocProvinceReq
        {
            get
            {
                // Same rule as ShowProvinceReq, applied to the scratch location.
                if (SystemVariables.PL_StateProvMandatory && String.IsNullOrEmpty(LocProvince))
                {
                    return true;
                }
                return false;
            }
        }

        public bool ShowLocPostalReq
        {
            get
            {
                if (SystemVariables.PL_PostalMandatory && String.IsNullOrEmpty(LocPostal))
                {
                    return true;
                }
                return false;
            }
        }

        public bool ShowLocCityReq
        {
            get
            {
                if (SystemVariables.PL_CityProvMandatory && String.IsNullOrEmpty(LocCity))
                {
                    return true;
                }
                return false;
            }
        }

        public ObservableCollection<string> ProvinceList
        {
            get
            {
                // Null until BindProvince first finishes. The Province setter filters values only
                // once this list is present.
                return _provinceList;
            }
            set
            {
                _provinceList = value;
                RaisePropertyChanged(() => ProvinceList);
            }
        }

        public ObservableCollection<string> CountryEntities
        {
            get
            {
                // Display strings shown for countries: DisplayName, or CountryName when
                // DisplayName is empty.
                return _countryList;
            }
            set
            {
                _countryList = value;
                RaisePropertyChanged(() => CountryEntities);
            }
        }

        public ObservableCollection<CountryEntity> AllCountryEntities { get; set; }

        public ObservableCollection<CompanyLocEntity> CompanyLocEntities
        {
            get
            {
                // Each reload replaces the whole collection instead of changing it in place, so
                // the view learns of it through the property notification.
                return _companyLocEntities;
            }
            set
            {
                _companyLocEntities = value;
                RaisePropertyChanged(() => CompanyLocEntities);
            }
        }

        public bool IsValidSave
        {
            get
            {
                // Uses IsNullOrWhiteSpace while the Show Req indicators use IsNullOrEmpty.
                // Example: a LocCity of " " with the city flag on hides the indicator but still
                // makes this false.
                if (string.IsNullOrWhiteSpace(LocName))
                {
                    return false;
                }

                if (SystemVariables.PL_CityProvMandatory && string.IsNullOrWhiteSpace(LocCity))
                {
                    return false;
                }

                if (SystemVariables.PL_StateProvMandatory && string.IsNullOrWhiteSpace(LocProvince))
                {
                    return false;
                }
                if (SystemVariables.PL_PostalMandatory && string.IsNullOrWhiteSpace(LocPostal))
                {
                    return false;
                }

                return true;
            }
        }

        /// <summary>
        /// Commands are created once in the constructor without a CanExecute predicate, so each is
        /// always enabled and its handler does its own checks.
        /// </summary>
        public RelayCommand ExclusiveModeCommand { get; set; }
        public RelayCommand AddImageCommand { get; set; }
        public RelayCommand DeleteImageCommand { get; set; }
        public RelayCommand SaveLocationCommand { get; set; }
        public RelayCommand<bool> DeleteLocationCommand { get; set; }
        public RelayCommand EditLocationCommand { get; set; }
        public RelayCommand SaveCompanyCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        /// <summary>
        /// Subscribers to these events carry out the window actions. The handlers below raise each
        /// event only when at least one subscriber is attached.
        /// </summary>
        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;
        public RelayCommand CloseAddFormCommand { get; set; }
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;
        public RelayCommand OpenProvinceCommand { get; set; }
        public delegate void dlgtOpenProvinceForm();
        public event dlgtOpenProvinceForm eventOpenProvinceForm;
        public RelayCommand GetLogoImagesCommand { get; set; }
        public RelayCommand FacebookClick { get; set; }
        public RelayCommand LinkinClick { get; set; }
        public delegate void dlgtGetLogoImages();
        public event dlgtGetLogoImages eventGetLogoImages;

        #endregion

        #region Variables
        private ObservableCollection<string> _provinceList;
        private ObservableCollection<string> _countryList;
        /// <summary>
        /// True until BindCompany loads an existing company. While it is true,
        /// CurrentYearEndChanged skips its prompt. With no company row it stays true for the life
        /// of this instance.
        /// </summary>
        private bool _isBusyLoading = true;
        private ObservableCollection<CompanyLocEntity> _companyLocEntities;
        private CompanyEntity _companyEntity;
        private CompanyLocEntity _companyLocEntity;
        private CompanyLocEntity _selectedCompanyLoc;
        /// <summary>
        /// Index into CountryEntities for the location form; -1 means none.
        /// </summary>
        private int _locCountryindex;
        private bool _isLastYearExists;
        private DateTime _lastTransactionDate;
        private DateTime _currentYearBeganDate;
        private DateTime _currentYearEndsDate;
        private DateTime _currentYearEndsMinDate;
        private DateTime _currentYearEndsMaxDate;
        private DateTime _earliestMinDate;
        private DateTime _earliestMaxDate;

        private bool _isLogoAPOrders;
        private bool _isLogoAPQuotes;
        private bool _isLogoAPBulkRFQs;
        private bool _isLogoAPPayments;
        private bool _isLogoAPPaymentApprovals;
        private bool _isLogoARInvoices;
        private bool _isLogoAROrders;
        private bool _isLogoARQuotes;
        private bool _isLogoARFreehandQuotes;
        private bool _isLogoARReceipts;
        private bool _isLogoARCollectionLetters;
        private bool _isLogoARCustomerStatements;
        private bool _isLogoARSalesStatements;
        private bool _isLogoExcelOrderForm;
        private bool _isLogoContractBilling;
        private bool _isLogoAPInvoices;
        private bool _isLogoAPReceiving;
        private bool _isLogoARDeliveryAdvices;
        private bool _isLogoDisplay;
        private bool _isProvinceChanged;
        private bool _isInDatabase;
        private bool _enableCurrentYearBegin;
        private bool _enableCurrentYearEnd;

        private System.Windows.Media.Imaging.BitmapImage _logoImage;

        private bool _isExclusiveMode;
        /// <summary>
        /// Set to true after the first confirmed year-end change and never reset here, so later
        /// changes in this instance skip the prompt.
        /// </summary>
        private bool canCurrentYearEndChange = false;
        private bool _isFacebookEnabled;
        private bool _isLinkedInEnabled;
        #endregion

        #region Constructor
        /// <summary>
        /// The isExclusiveMode argument only decides whether data is loaded. Passing true creates
        /// the commands and empty collections but loads nothing, and IsExclusiveMode is still read
        /// from the landing page window.
        /// </summary>
        public SetupViewModel(bool isExclusiveMode)
        {
            bool isExclusive = false;
            // Takes the first open window whose DataContext string contains "LandingPage" and
            // casts that DataContext to LandingPageViewModel. If no window matches, exclusive mode
            // stays false.
            foreach (Window control in Application.Current.Windows)
            {
                if (control != null && control.DataContext != null)
                {
                    if (control.DataContext.ToString().Contains("LandingPage"))
                    {
                        isExclusive = ((LandingPageViewModel)control.DataContext).IsCompanyIsExclusiveMode;
                        break;
                    }
                }
            }
            IsExclusiveMode = isExclusive;
            // The year-date pickers start editable only in exclusive mode.
            EnableCurrentYearBegin = isExclusive;
            EnableCurrentYearEnd = isExclusive;
            CountryEntities = new ObservableCollection<string>();
            CompanyLocEntities = new ObservableCollection<CompanyLocEntity>();
            AllCountryEntities = new ObservableCollection<CountryEntity>();
            // The entities must exist before any loader or binding runs, because the company and
            // location property getters dereference them.
            _companyEntity = new CompanyEntity();
            companyLocEntity = new CompanyLocEntity();
            SelectedCompanyLoc = new CompanyLocEntity();

            AddImageCommand = new RelayCommand(AddLogo);
            DeleteImageCommand = new RelayCommand(DeleteLogo);
            OpenProvinceCommand = new RelayCommand(OpenProvinceForm);
            SaveCompanyCommand = new RelayCommand(SaveCompany);
            CloseCommand = new RelayCommand(CloseForm);
            FacebookClick = new RelayCommand(FacebookButtonClick);
            LinkinClick = new RelayCommand(LinkinButtonClick);

            SaveLocationCommand = new RelayCommand(SaveCompanyLocation);
            DeleteLocationCommand = new RelayCommand<bool>(DeleteCompanyLocation);
            EditLocationCommand = new RelayCommand(EditCompanyLocation);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            GetLogoImagesCommand = new RelayCommand(GetLogoImages);
            ExclusiveModeCommand = new RelayCommand(ExclusiveMode);
            // The loaders are async void and not awaited, so this order is only the order in which
            // they start. BindCompany reads LastTransactionDate and IsLastYearExists at whatever
            // values they hold when its own query returns.
            if (!isExclusiveMode)
            {
                BindCompanyLoc();
                BindCountry();
                GetLastTransactionDate();
                GetIsLastYearExist();
                BindProvince();
                BindLogoOptions();
                BindCompany();
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// SaveCompany calls this as its last step, and the close command calls it directly.
        /// </summary>
        private void CloseForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }

        /// <summary>
        /// Loads the scratch location for the add or edit form and then raises eventOpenAddForm
        /// with the same flag.
        /// </summary>
        private void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                // An edit request with no selection does nothing and raises no event.
                if (SelectedCompanyLoc != null)
                {
                    LocName = SelectedCompanyLoc.LocName;
                    LocStreet1 = SelectedCompanyLoc.Street1;
                    LocStreet2 = SelectedCompanyLoc.Street2;
                    LocCity = SelectedCompanyLoc.City;
                    LocProvince = SelectedCompanyLoc.Province;
                    LocPostal = SelectedCompanyLoc.Postal;
                    LocCountry = SelectedCompanyLoc.Country;
                    // FirstOrDefault yields null when no country matches by CountryName or
                    // DisplayName, and IndexOf(null) then returns -1.
                    LocCountryindex = AllCountryEntities.IndexOf(AllCountryEntities.Where(a => a.CountryName == LocCountry || a.DisplayName == LocCountry).FirstOrDefault());
                    LocCountryCode = SelectedCompanyLoc.CountryCode;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                // Clearing through the setters, rather than replacing the entity, refreshes the
                // indicators and IsValidSave for the empty form.
                LocName = string.Empty;
                LocStreet1 = string.Empty; ;
                LocStreet2 = string.Empty;
                LocCity = string.Empty;
                LocProvince = string.Empty;
                LocPostal = string.Empty;
                LocCountry = string.Empty;
                LocCountryindex = -1;
                LocCountryCode = string.Empty;
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        private void OpenProvinceForm()
        {
            if (eventOpenProvinceForm != null)
            {
                eventOpenProvinceForm();
            }
        }

        private void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        private void GetLogoImages()
        {
            if (eventGetLogoImages != null)
            {
                eventGetLogoImages();
            }
        }

        /// <summary>
        /// Replaces the location list with a fresh query result. On failure the error is shown and
        /// the previous list stays.
        /// </summary>
        private async void BindCompanyLoc()
        {
            try
            {
                var companyLocEntity = (await new CompanySetupDB().GetCompanyLocList());
                CompanyLocEntities = new ObservableCollection<CompanyLocEntity>(companyLocEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Inserts the scratch location as a new row, then closes the form and reloads the list.
        /// </summary>
        private async void SaveCompanyLocation()
        {
            try
            {
                // With -1 no country was picked, and LocCountry and LocCountryCode keep whatever
                // they held. Otherwise the display string at that index is matched to a country
                // code.
                if (LocCountryindex >= 0)
                {
                    LocCountry = Convert.ToString(CountryEntities[LocCountryindex]);
                    LocCountryCode = AllCountryEntities.Where(a => a.CountryName == LocCountry || a.DisplayName == LocCountry).Select(a => a.CountryCode).FirstOrDefault();
                }

                await new CompanySetupDB().AddCompanyLoc(companyLocEntity);

                CloseAddForm();
                // The reload is not awaited, so the form closes before the new list arrives.
                BindCompanyLoc();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// A true argument asks for confirmation first. A false argument deletes at once without a
        /// prompt here.
        /// </summary>
        private async void DeleteCompanyLocation(bool isKeyPressed = false)
        {
            if (SelectedCompanyLoc == null)
            {
                return;
            }

            if (isKeyPressed)
            {
                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }
            }
            try
            {
                // Rows are identified by LocName, so the name of the selected row decides which
                // row is deleted.
                await new CompanySetupDB().DeleteCompanyLoc(SelectedCompanyLoc.LocName);
                BindCompanyLoc();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sends the scratch location with the selected row's old name as the key, so a renamed
        /// location still finds its original row.
        /// </summary>
        private async void EditCompanyLocation()
        {
            try
            {
                await new CompanySetupDB().EditCompanyLoc(companyLocEntity, SelectedCompanyLoc.LocName);
                CloseAddForm();
                BindCompanyLoc();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Appends the stored Facebook value to the site's base address and starts the browser
        /// process named in the call. A failure to start it is shown as an error.
        /// </summary>
        public void FacebookButtonClick()
        {
            try
            {
                //get from the conrols
                if (!string.IsNullOrEmpty(this.Facebook))
                {
                    System.Diagnostics.Process.Start("iexplore.exe", "http://www.facebook.com/" + this.Facebook);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The LinkedIn value is passed on as it is, so it has to be a full address to open.
        /// </summary>
        public void LinkinButtonClick()
        {
            try
            {
                //get from the conrols
                if (!string.IsNullOrEmpty(this.LinkedIn))
                {
                    System.Diagnostics.Process.Start("iexplore.exe", this.LinkedIn);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only the first row returned is used. With no row, default fiscal-year dates are computed
        /// instead.
        /// </summary>
        private async void BindCompany()
        {
            try
            {
                List<CompanyEntity> companyEntities = new List<CompanyEntity>(await new CompanySetupDB().GetCompanyList());

                if (companyEntities.Count > 0)
                {
                    _isInDatabase = true;

                    Name = companyEntities[0].Name;
                    Street1 = companyEntities[0].Street1;
                    Street2 = companyEntities[0].Street2;
                    City = companyEntities[0].City;
                    // This passes through the Province filter. If ProvinceList is already loaded
                    // and lacks the stored province, an empty string is stored.
                    Province = companyEntities[0].Province;
                    Postal = companyEntities[0].Postal;
                    Country = companyEntities[0].Country;
                    Phone1 = companyEntities[0].Phone1;
                    Phone2 = companyEntities[0].Phone2;
                    Fax = companyEntities[0].Fax;
                    Email = companyEntities[0].Email;
                    CK = companyEntities[0].CK;
                    VAT = companyEntities[0].VAT;
                    LYStarted = companyEntities[0].LYStarted;
                    LYEnded = companyEntities[0].LYEnded;
                    YearStarts = companyEntities[0].YearStarts;
                    YearEnds = companyEntities[0].YearEnds;
                    EarliestTran = companyEntities[0].EarliestTran;
                    PeriodClose = companyEntities[0].PeriodClose;
                    CountryCode = companyEntities[0].CountryCode;
                    Logo = companyEntities[0].Logo;
                    CoSerial = companyEntities[0].CoSerial;
                    CloudUserName = companyEntities[0].CloudUserName;
                    CloudPassword = companyEntities[0].CloudPassword;
                    // The Facebook and LinkedIn setters trim the value; a null value from the
                    // database stays null.
                    Facebook = companyEntities[0].Facebook;
                    LinkedIn = companyEntities[0].LinkedIn;
                    // Order matters here. Setting the begin date runs CurrentYearBeginChanged,
                    // which sets the end to one year later minus a day, and the next line then
                    // replaces it with the stored YearEnds. The chained assignment stores YearEnds
                    // in Settings first, so CurrentYearEndChanged sees no change.
                    CurrentYearBeganDate = YearStarts;
                    CurrentYearEndsDate = Settings.mSysVariables.dteCurrentYearEnds = YearEnds;

                    // Once a company exists, the begin date is locked on screen and SaveCompany
                    // takes the year dates from Settings.
                    EnableCurrentYearBegin = false;

                    // These replace the bounds CurrentYearBeginChanged just set. The end date
                    // cannot go below the last journal date and can reach two years past
                    // YearStarts.
                    CurrentYearEndsMinDate = LastTransactionDate;
                    CurrentYearEndsMaxDate = YearStarts.AddYears(2);

                    EarliestMinDate = IsLastYearExists == true ? Settings.mSysVariables.dteLYStarted : CurrentYearBeganDate;
                    // Example: if PeriodClose is a month after EarliestTran, both EarliestTran and
                    // EarliestMinDate move up to PeriodClose.
                    if (EarliestTran < PeriodClose)
                    {
                        EarliestTran = PeriodClose;
                    }
                    if (EarliestMinDate < PeriodClose)
                    {
                        EarliestMinDate = PeriodClose;
                    }
                    EarliestMaxDate = CurrentYearEndsDate;
                    // Only from here on does a change to the year end ask for confirmation.
                    _isBusyLoading = false;
                }
                else
                {
                    _isInDatabase = false;
                    int currentYear = DateTime.Today.Year;
                    // A new company's year begins on 1 March. Before 1 March today, the previous
                    // year's 1 March is used, and from 1 March on the current year's. On 1 March
                    // itself Compare returns 0, so the current year is kept.
                    if (DateTime.Compare(new DateTime(currentYear, 3, 1), DateTime.Today) > 0)
                    {
                        currentYear = currentYear - 1;
                    }
                    // This runs CurrentYearBeginChanged, which sets the end to the last day of the
                    // following February. EarliestTran is then placed on the begin date.
                    CurrentYearBeganDate = new DateTime(currentYear, 3, 1);
                    EarliestTran = new DateTime(currentYear, 3, 1);

                    // Stores the computed end so that the Settings value and the on-screen value
                    // start out equal.
                    Settings.mSysVariables.dteCurrentYearEnds = CurrentYearEndsDate;                    
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Loads the full country entities and derives the display strings from them in the same
        /// order, which LocCountryindex depends on.
        /// </summary>
        private async void BindCountry()
        {
            try
            {
                var countries = await new CountryDB().GetCountryList();
                AllCountryEntities = new ObservableCollection<CountryEntity>(countries);

                CountryEntities = new ObservableCollection<string>
                    (AllCountryEntities.Select(a => string.IsNullOrEmpty(a.DisplayName) ? a.CountryName : a.DisplayName));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Replaces ProvinceList with the province names from the database. On failure the previous
        /// list, possibly null, stays.
        /// </summary>
        private async void BindProvince()
        {
            try
            {
                var provinceEntities = await new ProvinceDB().GetAllProvinces();
                ProvinceList = new ObservableCollection<string>(provinceEntities.Select(p => p.Province));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Copies the saved logo flags from Settings.mSysVariables into the bindable properties.
        /// This runs synchronously, unlike the other loaders.
        /// </summary>
        private void BindLogoOptions()
        {
            IsLogoAPInvoices = Settings.mSysVariables.PL_LogoAPInvoices;
            IsLogoAPReceiving = Settings.mSysVariables.PL_LogoAPReceiving;
            IsLogoARDeliveryAdvices = Settings.mSysVariables.PL_LogoARDeliveryAdvices;
            IsLogoAPOrders = Settings.mSysVariables.PL_LogoAPOrders;
            IsLogoAPQuotes = Settings.mSysVariables.PL_LogoAPQuotes;
            IsLogoAPBulkRFQs = Settings.mSysVariables.PL_LogoAPBulkRFQs;
            IsLogoAPPayments = Settings.mSysVariables.PL_LogoAPPayments;
            IsLogoAPPaymentApprovals = Settings.mSysVariables.PL_LogoAPPaymentApprovals;
            IsLogoARInvoices = Settings.mSysVariables.PL_LogoARInvoices;
            IsLogoAROrders = Settings.mSysVariables.PL_LogoAROrders;
            IsLogoARQuotes = Settings.mSysVariables.PL_LogoARQuotes;
            IsLogoARFreehandQuotes = Settings.mSysVariables.PL_LogoARFreehandQuotes;
            IsLogoARReceipts = Settings.mSysVariables.PL_LogoARReceipts;
            IsLogoARCollectionLetters = Settings.mSysVariables.PL_LogoARCollectionLetters;
            IsLogoARCustomerStatements = Settings.mSysVariables.PL_LogoARCustomerStatements;
            IsLogoARSalesStatements = Settings.mSysVariables.PL_LogoARSalesStatements;
            IsLogoExcelOrderForm = Settings.mSysVariables.PL_LogoExcelOrderForm;
            IsLogoAPInvoices = Settings.mSysVariables.PL_LogoAPInvoices;
            IsLogoAPReceiving = Settings.mSysVariables.PL_LogoAPReceiving;
            IsLogoARDeliveryAdvices = Settings.mSysVariables.PL_LogoARDeliveryAdvices;
            IsLogoContractBilling = Settings.mSysVariables.PL_LogoContractBilling;
        }

        /// <summary>
        /// Falls back in turn: the latest journal date, then the stored current-year begin date,
        /// then the system minimum if reading that value throws.
        /// </summary>
        private async void GetLastTransactionDate()
        {
            try
            {
                var maxDateTrans = await new CommonAccessDB().GetMaxJournalDate();
                if (maxDateTrans != null)
                {
                    LastTransactionDate = Convert.ToDateTime(maxDateTrans);
                }
                else
                {
                    try
                    {
                        LastTransactionDate = Settings.mSysVariables.dteCurrentYearBegan;
                    }
                    catch
                    {
                        LastTransactionDate = SystemVariables.PL_MinDate;
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Any nonzero count means last-year data exists. Any error sets false quietly, without
        /// showing a dialog.
        /// </summary>
        private async void GetIsLastYearExist()
        {
            try
            {
                int lastyearAccounts = await new CommonAccessDB().GetAccountsLYCount();

                IsLastYearExists = ((lastyearAccounts == 0) ? false : true);

            }
            catch (Exception)
            {
                IsLastYearExists = false;
            }
        }

        /// <summary>
        /// Checks in a fixed order and stops at the first failure after showing it. Only when every
        /// check passes does it derive the remaining values, write them to the database, update
        /// Settings.mSysVariables and close the form.
        /// </summary>
        private async void SaveCompany()
        {
            //if company setup is not saved and user click cancel, return
            if (!IsInDatabase && MessageBox.Show(SystemVariables.CompanySetupSaveWarning, "Country", MessageBoxButton.OKCancel,
                  MessageBoxImage.Warning) == MessageBoxResult.Cancel)
            {
                return;
            }
            // Example: a begin date equal to the end date is rejected, because the begin date must
            // come strictly first.
            if (CurrentYearBeganDate >= CurrentYearEndsDate)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning2));
                return;
            }
            // For an existing company, last year must end before the current year begins.
            if (IsInDatabase && (LYEnded >= CurrentYearBeganDate))
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning3));
                return;
            }
            // EarliestTran may not fall before the start of the oldest open year: last year when
            // last-year accounts exist, otherwise the current year.
            if (IsLastYearExists == false)
            {
                if (EarliestTran < CurrentYearBeganDate)
                {
                    ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning4));
                    return;
                }
            }
            else
            {
                if (EarliestTran < LYStarted)
                {
                    ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning5));
                    return;
                }
            }
            if (EarliestTran > CurrentYearEndsDate)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning6));
                return;
            }
            // After the date checks, Name is always required, and city, province, postal and
            // business number are required only when their system flags demand them.
            if (String.IsNullOrEmpty(Name))
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(ExceptionMessage.CompanySetupSaveWarning7));
                return;
            }

            if (String.IsNullOrEmpty(City) && SystemVariables.PL_CityProvMandatory)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(String.Format(ExceptionMessage.CompanySetupSaveWarning8, SystemVariables.PL_NameCityProv)));
                return;
            }
            if (String.IsNullOrEmpty(Province) && SystemVariables.PL_StateProvMandatory)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(String.Format(ExceptionMessage.CompanySetupSaveWarning8, SystemVariables.PL_NameStateProv)));
                return;
            }
            if (String.IsNullOrEmpty(Postal) && SystemVariables.PL_PostalMandatory)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(String.Format(ExceptionMessage.CompanySetupSaveWarning9, SystemVariables.PL_NamePostal)));
                return;
            }
            if (String.IsNullOrEmpty(CK) && SystemVariables.PL_BusinessNoMandatory)
            {
                ErrorDialog.ShowDialog(new InvalidUserOperationException(String.Format(ExceptionMessage.CompanySetupSaveWarning10, SystemVariables.PL_NameBusinessNo)));
                return;
            }
            // A new company starts with its period close on the first day of the year.
            if (!IsInDatabase)
            {
                PeriodClose = CurrentYearBeganDate;
            }

            if (!string.IsNullOrEmpty(Country))
            {
                // First requires a match, so a non-empty Country must equal a DisplayName or
                // CountryName in AllCountryEntities.
                CountryCode = AllCountryEntities.Where(c => c.DisplayName == Country || c.CountryName == Country).First().CountryCode;
            }

            // The positions are set by index, and index 8 holds the AR delivery-advice flag, not
            // the order in which the properties are declared. Reordering these lines changes which
            // flag lands in which slot sent to SaveCompanyDisplayLogo.
            bool[] LogoOptions = new bool[18];
            LogoOptions[0] = Settings.mSysVariables.PL_LogoAPInvoices = IsLogoAPInvoices;
            LogoOptions[1] = Settings.mSysVariables.PL_LogoAPReceiving = IsLogoAPReceiving;
            LogoOptions[2] = Settings.mSysVariables.PL_LogoAPOrders = IsLogoAPOrders;
            LogoOptions[3] = Settings.mSysVariables.PL_LogoAPQuotes = IsLogoAPQuotes;
            LogoOptions[4] = Settings.mSysVariables.PL_LogoAPBulkRFQs = IsLogoAPBulkRFQs;
            LogoOptions[5] = Settings.mSysVariables.PL_LogoAPPayments = IsLogoAPPayments;
            LogoOptions[6] = Settings.mSysVariables.PL_LogoAPPaymentApprovals = IsLogoAPPaymentApprovals;
            LogoOptions[7] = Settings.mSysVariables.PL_LogoARInvoices = IsLogoARInvoices;
            LogoOptions[8] = Settings.mSysVariables.PL_LogoARDeliveryAdvices = IsLogoARDeliveryAdvices;
            LogoOptions[9] = Settings.mSysVariables.PL_LogoAROrders = IsLogoAROrders;
            LogoOptions[10] = Settings.mSysVariables.PL_LogoARQuotes = IsLogoARQuotes;
            LogoOptions[11] = Settings.mSysVariables.PL_LogoARFreehandQuotes = IsLogoARFreehandQuotes;
            LogoOptions[12] = Settings.mSysVariables.PL_LogoARReceipts = IsLogoARReceipts;
            LogoOptions[13] = Settings.mSysVariables.PL_LogoARCollectionLetters = IsLogoARCollectionLetters;
            LogoOptions[14] = Settings.mSysVariables.PL_LogoARCustomerStatements = IsLogoARCustomerStatements;
            LogoOptions[15] = Settings.mSysVariables.PL_LogoARSalesStatements = IsLogoARSalesStatements;
            LogoOptions[16] = Settings.mSysVariables.PL_LogoExcelOrderForm = IsLogoExcelOrderForm;
            LogoOptions[17] = Settings.mSysVariables.PL_LogoContractBilling = IsLogoContractBilling;


            // When the begin date is locked, the year dates come from Settings.mSysVariables.
            // Otherwise the on-screen dates are used, and for a new company last year is placed
            // exactly one year earlier.
            if (!EnableCurrentYearBegin)
            {
                LYStarted = Settings.mSysVariables.dteLYStarted;
                LYEnded = Settings.mSysVariables.dteLYEnded;
                YearStarts = Settings.mSysVariables.dteCurrentYearBegan;
                YearEnds = Settings.mSysVariables.dteCurrentYearEnds;
            }
            else
            {
                if (IsInDatabase)
                {
                    LYStarted = Settings.mSysVariables.dteLYStarted;
                    LYEnded = Settings.mSysVariables.dteLYEnded;
                }
                else
                {
                    LYStarted = CurrentYearBeganDate.AddYears(-1);
                    LYEnded = CurrentYearEndsDate.AddYears(-1);
                }
                YearStarts = CurrentYearBeganDate;
                YearEnds = CurrentYearEndsDate;
            }


            //Cloudhosted settings are also saved
            var serverSettings = new Settings.clServerSet(Settings.clServerSet.PalladiumApplication.Admin);
            // The server and product settings supply the cloud values. With an empty cloud user
            // name the three cloud fields are blanked; otherwise each is encrypted with the same
            // key.
            var prodSettings = new Settings.clProdSet(Settings.clProdSet.PalladiumApplication.FrameworkPalladiumTEST);
            var encryption = new Encryption();

            if (serverSettings.ActiveServer.CloudUsername.Length == 0)
            {
                CoSerial = "";
                CloudUserName = "";
                CloudPassword = "";
            }
            else
            {
                CoSerial = EncryptionHelper.EncryptString(prodSettings.GetInstallKey().ToString(), SystemVariables.PL_EncryptKeyCloudhosted);
                CloudUserName = EncryptionHelper.EncryptString(serverSettings.ActiveServer.CloudUsername, SystemVariables.PL_EncryptKeyCloudhosted);
                CloudPassword = EncryptionHelper.EncryptString(serverSettings.ActiveServer.CloudPassword, SystemVariables.PL_EncryptKeyCloudhosted);
            }
            // Raised before the database writes, so subscribers act before the company entity is
            // saved.
            GetLogoImages();
            try
            {

                CompanySetupDB _companySetupDB = new CompanySetupDB();

                // The three writes are separate calls. If a later one throws, the earlier writes
                // stay, the error is shown and the save stops.
                await _companySetupDB.SaveCompany(CompanyEntity);
                await _companySetupDB.SaveCompanyDisplayLogo(LogoOptions);
                await _companySetupDB.UpdateTradeDiscMatrixTypes(CurrentYearBeganDate, CurrentYearEndsDate);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }


            /// Update mSysVariables

            /// Earliest Tran Date

            Settings.mSysVariables.dteEarliestAllowed = EarliestTran;

            /// Current Year End Date
            Settings.mSysVariables.dteCurrentYearEnds = CurrentYearEndsDate;
            /// Maximum transaction allowed is equal to current year end date
            Settings.mSysVariables.dteMaximumAllowed = CurrentYearEndsDate;
            // Keeps the session date inside the allowed range, from EarliestTran to
            // CurrentYearEndsDate. The statements from here on run only when the database save
            // above succeeded.
            if (Settings.mSysVariables.dteSessionDate > CurrentYearEndsDate)
            {
                Settings.mSysVariables.dteSessionDate = CurrentYearEndsDate;
            }
            if (Settings.mSysVariables.dteSessionDate < EarliestTran)
            {
                Settings.mSysVariables.dteSessionDate = EarliestTran;
            }
            /// Current Year Start Date
            Settings.mSysVariables.dteCurrentYearBegan = CurrentYearBeganDate;

            // For a new company, last year ends the day before the current year begins. Example: a
            // begin of 1 March gives a last-year end on the last day of February.
            if (!IsInDatabase)
            {
                Settings.mSysVariables.dteLYStarted = CurrentYearBeganDate.AddYears(-1);
                Settings.mSysVariables.dteLYEnded = CurrentYearBeganDate.AddDays(-1);
            }
            Settings.mSysVariables.PL_CurrentCompanyName = Name;

            //after country set-up is saved, we know country name, invoice numbering should not be allowed to change
            CountryValidation countryValidation = new CountryValidation();
            countryValidation.GetInvAdjDisallowed(Country);

            // Reached only after every check and database write has succeeded.
            CloseForm();
        }

        /// <summary>
        /// Whenever Current Year Begin changed, Current Year End Min Date and Max Date need to be updated, besides, earliest min date
        /// and earliest max date need to be updated.
        /// 
        /// When the current year begin changed, the current max date is changed to one year after the new current year begin date. therefore tran Earliest tran
        /// could not be greated than the new Current year end date. if original earliest tran is after the current year begin date, the earliest tran should be updated to
        /// the new current year end date. 
        /// 
        /// If last year exists, the last year information is populated from the database and then the last year started date will not be changed if
        /// user change current year around only if the current has started this year. Therefore, the earliest earliest tran could not be updated to
        /// the last year. 
        /// Else the earliest tran should always be the same as current year begin date. After determining earliest min-date, and earliest tran and earliest
        /// max date the earlist could be determined. 
        /// </summary>
        private void CurrentYearBeginChanged()
        {

            //current year end min max date
            CurrentYearEndsMinDate = SystemVariables.PL_MinDate;
            // The bounds are widened to the full system range before the end date changes and
            // narrowed afterwards, so the new end date is never outside the bounds published at
            // the moment it is assigned.
            CurrentYearEndsMaxDate = SystemVariables.PL_MaxDate;

            // Example: a begin of 1 April gives an end of 31 March the next year. Assigning it
            // runs CurrentYearEndChanged before the lines below.
            CurrentYearEndsDate = CurrentYearBeganDate.AddYears(1).AddDays(-1);
            CurrentYearEndsMinDate = CurrentYearBeganDate;
            CurrentYearEndsMaxDate = CurrentYearBeganDate.AddYears(2);

            //earliest min/max date
            EarliestMinDate = SystemVariables.PL_MinDate;
            EarliestMaxDate = SystemVariables.PL_MaxDate;

            // EarliestTran is raised, never lowered, to the start of the oldest open year, and
            // that start also becomes its lower bound.
            if (IsLastYearExists)
            {
                if (EarliestTran < Settings.mSysVariables.dteLYStarted)
                {
                    EarliestTran = Settings.mSysVariables.dteLYStarted;
                }
                EarliestMinDate = Settings.mSysVariables.dteLYStarted;
            }
            else
            {
                /// no last year
                if (EarliestTran < CurrentYearBeganDate)
                {
                    EarliestTran = CurrentYearBeganDate;
                }
                EarliestMinDate = CurrentYearBeganDate;

            }
            EarliestMaxDate = CurrentYearEndsDate;
        }

        private void CurrentYearEndChanged()
        {
            //only if current year end date has actually changed, if earliest tran is higher than the changed date, give a warning and change to the current year end date


            if (!_isBusyLoading)
            {
                // The prompt runs only after loading, only until one change has been confirmed,
                // and only when the new value differs from the stored year end.
                if (!canCurrentYearEndChange)
                {
                    if (CurrentYearEndsDate != Settings.mSysVariables.dteCurrentYearEnds)
                    {
                        if (MessageBox.Show(SystemVariables.CurrentYearEndChangeWarning, SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        {
                            // Declining restores YearEnds. This assignment runs this method again,
                            // and that nested call prompts again only if YearEnds also differs
                            // from the stored year end.
                            CurrentYearEndsDate = YearEnds;
                            Settings.mSysVariables.dteCurrentYearEnds = YearEnds;
                        }
                        else
                        {
                            Settings.mSysVariables.dteCurrentYearEnds = CurrentYearEndsDate;
                            canCurrentYearEndChange = true;
                        }
                    }
                }
            }
            //earliest min/max date
            EarliestMinDate = SystemVariables.PL_MinDate;
            EarliestMaxDate = SystemVariables.PL_MaxDate;
            // Example: moving the year end to a date before EarliestTran pulls EarliestTran back
            // to the new year end. A later EarliestTran is never raised here.
            if (EarliestTran > CurrentYearEndsDate)
            {
                EarliestTran = CurrentYearEndsDate;
            }
            EarliestMinDate = IsLastYearExists ? Settings.mSysVariables.dteLYStarted : CurrentYearBeganDate;
            EarliestMaxDate = CurrentYearEndsDate;
        }

        /// <summary>
        /// Lets the user pick one image file and stores its bytes in Logo. Cancelling leaves Logo
        /// unchanged.
        /// </summary>
        private void AddLogo()
        {
            var openFileDialog = new Microsoft.Win32.OpenFileDialog
            {
                Filter = "All image formats (*.jpg; *.jpeg; *.bmp; *.png)|*.jpg;*.jpeg;*.bmp;*.png",
                DereferenceLinks = false,
                ValidateNames = true,
                Multiselect = false,

            };
           
            // ShowDialog returns a nullable bool, and false means the dialog was cancelled.
            if (openFileDialog.ShowDialog().Value == false)
            {
                return;
            }
            // Rejects an empty name or any path containing ".lnk", since links are not followed
            // with DereferenceLinks set to false.
            if (string.IsNullOrEmpty(openFileDialog.FileName) || openFileDialog.FileName.Contains(".lnk"))
            {
                System.Windows.MessageBox.Show("Upload Failed");
                return;
            }

            // The whole file is read into memory with no size limit.
            Logo = File.ReadAllBytes(openFileDialog.FileName);
        }

        /// <summary>
        /// Clears the logo. The change reaches the database only when the company is saved.
        /// </summary>
        private void DeleteLogo()
        {
            Logo = null;
        }

        private void ExclusiveMode()
        {
            // ToggleExclusiveMode is async void and not awaited, so the check below reads
            // IsExclusiveMode as it stands when the toggle reaches its first await.
            ToggleExclusiveMode();
            if (IsExclusiveMode)
            {
                EnableCurrentYearBegin = EnableCurrentYearEnd = true;
            }
        }

        /// <summary>
        /// Async void wrapper around the task-returning version, for callers that do not wait for
        /// it.
        /// </summary>
        public async void KillSleepingConnection(SqlConnection conn)
        {
            await KillSleepingConnectionAsync(conn);
        }

        /// <summary>
        /// Opens the connection if needed, ends sleeping sessions on the current database under the
        /// rule in the batch below, and closes the connection afterwards, so callers must reopen it
        /// before using it again.
        /// </summary>
        private async Task KillSleepingConnectionAsync(SqlConnection conn)
        {

            var DBName = await new CompanyUsersDB().GetDatabaseName();
            if (conn.State != ConnectionState.Open)
            {
                conn.Open();
            }

            // The batch counts the distinct host names connected to the database and walks the
            // sleeping sessions with spid above 50, excluding its own. It kills them only while
            // that count is exactly 1. Example: with two machines connected the count is 2, the
            // loop body never runs and nothing is killed.
            var killSleepingConnectionsTemplate =
                "DECLARE @count1 INT" +
                Environment.NewLine +
                "DECLARE @v_spid INT" +
                Environment.NewLine +
                "DECLARE @DBName VARCHAR(50) = @DatabaseName" +
                Environment.NewLine +
                "SELECT @count1 = count(DISTINCT hostname)" +
                Environment.NewLine +
                "FROM master.dbo.sysprocesses(NOLOCK)" +
                Environment.NewLine +
                "WHERE dbid = DB_ID(@DBName)" +
                Environment.NewLine +
                "Print @count1" +
                Environment.NewLine +
                "DECLARE KillSleepingConn CURSOR FAST_FORWARD" +
                Environment.NewLine +
                "FOR" +
                Environment.NewLine +
                "SELECT SPID" +
                Environment.NewLine +
                "FROM master.dbo.sysprocesses(NOLOCK)" +
                Environment.NewLine +
                "WHERE spid > 50" +
                Environment.NewLine +
                "  AND dbid = DB_ID(@DBName)" +
                Environment.NewLine +
                "AND STATUS = 'sleeping'" +
                Environment.NewLine +
                "--AND DATEDIFF(mi, last_batch, GETDATE())>= 60--Check sleeping connections that exists before 60 min.." +
                Environment.NewLine +
                "AND spid<> @@spid" +
                Environment.NewLine +
                "OPEN KillSleepingConn" +
                Environment.NewLine +
                "FETCH NEXT" +
                Environment.NewLine +
                "FROM KillSleepingConn" +
                Environment.NewLine +
                "INTO @v_spid" +
                Environment.NewLine +
                "WHILE (" +
                Environment.NewLine +
                "@@FETCH_STATUS = 0" +
                Environment.NewLine +
                "AND @count1 = 1" +
                Environment.NewLine +
                ")" +
                Environment.NewLine +
                "BEGIN" +
                Environment.NewLine +
                "PRINT 'KILLing ' + CONVERT(VARCHAR, @v_spid) + '...'" +
                Environment.NewLine +
                "EXEC('KILL ' + @v_spid)" +
                Environment.NewLine +
                "FETCH NEXT" +
                Environment.NewLine +
                "FROM KillSleepingConn" +
                Environment.NewLine +
                "INTO @v_spid" +
                Environment.NewLine +
                "END" +
                Environment.NewLine +
                "CLOSE KillSleepingConn" +
                Environment.NewLine +
                "DEALLOCATE KillSleepingConn";

            var killSleepCommand = new SqlCommand(killSleepingConnectionsTemplate, conn);
            killSleepCommand.CommandType = CommandType.Text;
            killSleepCommand.CommandText = killSleepingConnectionsTemplate;
            // A null database name is sent as an empty string. DB_ID then returns NULL, so no
            // session matches.
            killSleepCommand.Parameters.AddWithValue("@DatabaseName", DBName ?? string.Empty);
            killSleepCommand.ExecuteNonQuery();
            conn.Close();
        }

        /// <summary>
        /// Asks for confirmation, clears sleeping sessions, switches the database to single-user or
        /// back to multi-user mode, then writes the resulting flag to the landing page. Any failure
        /// shows a warning instead of an error dialog.
        /// </summary>
        public async void ToggleExclusiveMode()
        {
            try
            {
                // The name is read before the prompt, so a failure here shows the warning without
                // asking.
                var DBName = await new CompanyUsersDB().GetDatabaseName();
                if (IsExclusiveMode == false)
                {
                    if (MessageBoxResult.Yes == MessageBox.Show(SystemVariables.ExclusiveModeWarning, SystemVariables.ApplicationProductName,
                      MessageBoxButton.YesNo, MessageBoxImage.Question))
                    {
                        // KillSleepingConnectionAsync closes the connection when it finishes,
                        // which is why it is opened again right after.
                        using (SqlConnection conn = new SqlConnection(GetConnectionString()))
                        {
                            //Kill all sleeping user accounts
                            await KillSleepingConnectionAsync(conn);
                            //open the connection
                            conn.Open();
                            // Doubling each "]" keeps the database name inside the bracketed
                            // identifier. WITH ROLLBACK IMMEDIATE rolls back other sessions' open
                            // transactions and disconnects them so the switch can proceed.
                            string _exclusiveModeQuery = "ALTER DATABASE [" + DBName.Replace("]", "]]") + "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE";
                            SqlCommand queryCommand = new SqlCommand(_exclusiveModeQuery, conn)
                            {
                                CommandType = CommandType.Text,
                                CommandText = _exclusiveModeQuery
                            };
                            queryCommand.ExecuteNonQuery();
                            conn.Close();
                        }
                        // Reached only after the ALTER succeeds, and it unlocks both year-date
                        // pickers.
                        IsExclusiveMode = true;
                        EnableCurrentYearBegin = EnableCurrentYearEnd = true;
                    }
                }
                else
                {
                    if (MessageBoxResult.Yes == MessageBox.Show(SystemVariables.ExclusiveModeReleaseWarning, SystemVariables.ApplicationProductName,
                    MessageBoxButton.YesNo, MessageBoxImage.Question))
                    {
                        using (SqlConnection conn = new SqlConnection(GetConnectionString()))
                        {
                            //Kill all sleeping user accounts
                            await KillSleepingConnectionAsync(conn);
                            //Open the connection
                            conn.Open();
                            // Returns the database to multi-user mode. The pickers are left as
                            // they are.
                            string _exclusiveModeQuery = "ALTER DATABASE [" + DBName.Replace("]", "]]") + "] SET MULTI_USER";
                            SqlCommand queryCommand = new SqlCommand(_exclusiveModeQuery, conn)
                            {
                                CommandType = CommandType.Text,
                                CommandText = _exclusiveModeQuery
                            };
                            queryCommand.ExecuteNonQuery();
                            conn.Close();
                        }
                        IsExclusiveMode = false;
                    }
                }
                // Runs even when the user declined, writing the unchanged flag. The window is
                // found by the same "LandingPage" text match used in the constructor.
                foreach (Window control in Application.Current.Windows)
                {
                    if (control != null && control.DataContext != null)
                    {
                        if (control.DataContext.ToString().Contains("LandingPage"))
                        {
                            ((LandingPageViewModel)control.DataContext).IsCompanyIsExclusiveMode = IsExclusiveMode;
                            break;
                        }
                    }
                }
            }
            catch (Exception)
            {
                // Any exception, including a failed ALTER, lands here. IsExclusiveMode keeps its
                // earlier value when the failure comes before it is assigned.
                MessageBox.Show(SystemVariables.ExclusiveModeFailedMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            return;
        }

        #endregion

    }
}
