/*
 * Drives the sales person screens, or the technician screens when constructed for workshop
 * technicians. It covers a searchable list and an add/edit form with contact details, a picture,
 * attached files, twelve monthly targets, commission value bands and a trend chart. It also covers
 * a commission report and the customer and inventory commission inclusion lists. The constructor
 * loads the list through SalesPersonsDB. AddEditSalesPersonClick fills the form from the database,
 * and SaveAddEditSalesPersonDetails copies the fields back into entities in a fixed order before
 * one insert or update call. Forms are opened and closed by raising the public events. Many
 * property setters rerun ControlValidation or TotalBudgets, so assigning one field can change
 * several others.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.AccountsReceivable;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.Linq;
using System.IO;
using SD = NorreLio.Palladium.Common.Settings;
using System.Windows.Forms;
using System.Globalization;
using System.Windows;
using System.Windows.Media.Imaging;
using Palladium.Common.Shared;
using System.Data;
using Palladium.Common.Enums;
using Palladium.ViewModels.HelperClasses;
using Palladium.Model;
using System.Windows.Threading;
using GalaSoft.MvvmLight.Views;
using System.Data.SqlClient;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Helpers;
using GrapeCity.ActiveReports;
using Palladium.Report.CS.Reports;
using Palladium.Report.CS.Datasets;
using Palladium.DataAccess.Repository;
using MessageBox = System.Windows.MessageBox;
using Palladium.ViewModels.Summary;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesPersonsViewModel : BaseViewModel
    {
        #region Events

        public delegate void DlgtOpenProvinceForm();

        /// <summary>
        /// Raised by OpenProvinceForm. The province list is reloaded right after the handlers
        /// return, so provinces added through that form show up in the drop-down.
        /// </summary>
        public event DlgtOpenProvinceForm EventOpenProvinceForm;

        public delegate void DlgtOpenAddEditSalesPersonForm();

        /// <summary>
        /// Raised from AddEditSalesPersonClick in both modes. In edit mode it fires only after the
        /// details, targets, files and bands have been requested from the database.
        /// </summary>
        public event DlgtOpenAddEditSalesPersonForm EventOpenAddEditSalesPersonForm;

        public delegate void DlgtOpenActiveReportViewer();

        /// <summary>
        /// Raised by LoadReport once the summary or detail report object has been built, filled and
        /// given its header values.
        /// </summary>
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public delegate void dlgtCloseAddEditSalesPersonForm();

        /// <summary>
        /// Invoked by CloseAddEditSalesPersonForm without a null test. A handler has to be attached
        /// before a save succeeds or the close command runs.
        /// </summary>
        public event dlgtCloseAddEditSalesPersonForm EventCloseAddEditSalesPersonForm;

        public delegate void dlgtCloseSalesPersonRepCommission();

        /// <summary>
        /// Raised by CloseSalesPersonRepCommission only when IsFromRedo is false. Otherwise the
        /// query is rerun instead of closing.
        /// </summary>
        public event dlgtCloseSalesPersonRepCommission EventCloseSalesPersonRepCommission;

        public delegate void DlgtOpenGoogleMapForm();

        /// <summary>
        /// Raised by LocationButtonClick. LocationEnabled, which ControlValidation sets, tells the
        /// view when the address is complete enough to look up.
        /// </summary>
        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        public delegate void DlgtOpenCustInvIncludeExclude(SalesPersonsViewModel salesPersonsViewModel);

        /// <summary>
        /// The handler receives the separate instance built in CommissionClick, not this view
        /// model.
        /// </summary>
        public event DlgtOpenCustInvIncludeExclude EventOpenCustInvIncludeExclude;

        #endregion

        #region Variables

        /// <summary>
        /// Caption for the targets check box. FormSettingForSetupWorkshop picks the technician or
        /// sales person wording.
        /// </summary>
        public string TargetsCheckedContent
        {
            get { return _targetsCheckedContent; }
            set { _targetsCheckedContent = value; RaisePropertyChanged(() => TargetsCheckedContent); }
        }
        /// <summary>
        /// Setting this also flips the two visibility flags, so exactly one of
        /// IsWorkshopTechnicianVisible and IsSalesPersonVisible is true. It does not reload the
        /// list or change the captions; FormSettingForSetupWorkshop and RefreshForm handle those.
        /// </summary>
        public bool IsWorkshopTechnician
        {
            get { return _isWorkshopTechnician; }
            set
            {
                _isWorkshopTechnician = value;
                IsWorkshopTechnicianVisible = _isWorkshopTechnician;
                IsSalesPersonVisible = !_isWorkshopTechnician;
                RaisePropertyChanged(() => IsWorkshopTechnician);
            }
        }
        public bool IsWorkshopTechnicianVisible
        {
            get { return _isWorkshopTechnicianVisible; }
            set
            {
                _isWorkshopTechnicianVisible = value;
                RaisePropertyChanged(() => IsWorkshopTechnicianVisible);
            }
        }
        public bool IsSalesPersonVisible
        {
            get { return _isSalesPersonVisible; }
            set
            {
                _isSalesPersonVisible = value;
                RaisePropertyChanged(() => IsSalesPersonVisible);
            }
        }
        /// <summary>
        /// Plain property without change notification. CloseSalesPersonRepCommission reads it and
        /// clears it before rerunning the query.
        /// </summary>
        public bool IsFromRedo
        {
            get { return _isFromRedo; }
            set { _isFromRedo = value; }
        }
        /// <summary>
        /// Rows shown in the main grid, filtered by RefreshForm to the technician flag of this
        /// instance's mode. SearchRow searches AllSalesPersons rather than this collection.
        /// </summary>
        public ObservableCollection<SalesPersonEntity> SalesPersonsList
        {
            get { return _salesPersonsList; }
            set { _salesPersonsList = value; RaisePropertyChanged(() => SalesPersonsList); }
        }
        /// <summary>
        /// Source for the report's picker. RefeshFormForReport fills it with IsShowInactiveChecked
        /// applied and the same technician filter.
        /// </summary>
        public ObservableCollection<SalesPersonEntity> SalesPersonsReportList
        {
            get { return _salesPersonsReportList; }
            set { _salesPersonsReportList = value; RaisePropertyChanged(() => SalesPersonsReportList); }
        }
        /// <summary>
        /// Replacing the collection reruns ValidationCheck, which reads Count. This must therefore
        /// never be set to null, and it must exist before any ValidationCheck call. Only the report
        /// constructor path and SelectAllClick assign it here.
        /// </summary>
        public ObservableCollection<SalesPersonEntity> SelectedSalesPersonsList
        {
            get { return _selectedSalesPersonsList; }
            set { _selectedSalesPersonsList = value; RaisePropertyChanged(() => SelectedSalesPersonsList); ValidationCheck(); }
        }
        /// <summary>
        /// Commission value bands for the open person. SaveCommissionCalculation renumbers them and
        /// stamps TargetID on each one before they are passed to the save call.
        /// </summary>
        public ObservableCollection<SalesPersonsCommissionEntity> TargetsDataList
        {
            get { return _targetsDataList; }
            set { _targetsDataList = value; RaisePropertyChanged(() => TargetsDataList); }
        }
        /// <summary>
        /// The four include/exclude collections are filled by BindData from the
        /// IsCustExclCommission and IsExclCommission flags. The Include and Exclude methods then
        /// move ticked rows between them. They stay null until BindData runs.
        /// </summary>
        public ObservableCollection<CustomerEntity> IncludedCustomers
        {
            get { return _includedCustomers; }
            set { _includedCustomers = value; RaisePropertyChanged(() => IncludedCustomers); }
        }
        public ObservableCollection<CustomerEntity> ExcludedCustomers
        {
            get { return _excludedCustomers; }
            set { _excludedCustomers = value; RaisePropertyChanged(() => ExcludedCustomers); }
        }
        public ObservableCollection<InvEntity> IncludedInventories
        {
            get { return _includedInventories; }
            set { _includedInventories = value; RaisePropertyChanged(() => IncludedInventories); }
        }
        public ObservableCollection<InvEntity> ExcludedInventories
        {
            get { return _excludedInventories; }
            set { _excludedInventories = value; RaisePropertyChanged(() => ExcludedInventories); }
        }
        /// <summary>
        /// Rows selected in the attachments grid. DeleteFile, ExtractSalesPersonFile and
        /// EjectSalesPersonFile act on it, and AddEditSalesPersonClick resets it to an empty
        /// collection each time the form opens.
        /// </summary>
        public ObservableCollection<CustomSalesPersonFEntity> SelectedFileList
        {
            get { return _selectedFileList; }
            set { _selectedFileList = value; RaisePropertyChanged(() => SelectedFileList); }
        }
        public SalesPersonsCommissionEntity SelectedTarget
        {
            get { return _selectedTarget; }
            set { _selectedTarget = value; RaisePropertyChanged(() => SelectedTarget); }
        }
        public PictureBox PictureBox
        {
            get { return _pictureBox; }
            set { _pictureBox = value; RaisePropertyChanged(() => PictureBox); }
        }
        /// <summary>
        /// Unfiltered snapshot of the loaded list that SearchRow searches. RefreshForm rebuilds it;
        /// DeleteSalesPerson leaves it unchanged.
        /// </summary>
        public ObservableCollection<SalesPersonEntity> AllSalesPersons
        {
            get { return _allSalesPersons; }
            set { _allSalesPersons = value; RaisePropertyChanged(() => AllSalesPersons); }
        }
        /// <summary>
        /// Attachments held in memory for the open person, including their bytes. The whole list
        /// goes to the insert or update call on save, so additions, replacements and ejections
        /// persist only at that point.
        /// </summary>
        public ObservableCollection<CustomSalesPersonFEntity> CustomSalesPersonFEntityList
        {
            get { return _customSalesPersonFEntityList; }
            set { _customSalesPersonFEntityList = value; RaisePropertyChanged(() => CustomSalesPersonFEntityList); }
        }
        public ObservableCollection<string> ListCountries
        {
            get { return _listCountries; }
            set { _listCountries = value; RaisePropertyChanged(() => ListCountries); }
        }
        public ObservableCollection<string> ProvinceList
        {
            get { return _provinceList; }
            set { _provinceList = value; RaisePropertyChanged(() => ProvinceList); }
        }
        /// <summary>
        /// The grid's current row. Edit, delete, chart and the edit-mode save all key off its
        /// SalesName. SearchRow overwrites it with the first match.
        /// </summary>
        public SalesPersonEntity SelectedSalesPerson
        {
            get { return _selectedSalesPerson; }
            set { _selectedSalesPerson = value; RaisePropertyChanged(() => SelectedSalesPerson); }
        }
        /// <summary>
        /// Also copies the file name into the SelectedFileName field, or an empty string when the
        /// value is null. ExtractFile falls back to this entity when a name is not found in the
        /// attachment list.
        /// </summary>
        public CustomSalesPersonFEntity SelectedFile
        {
            get { return _selectedFile; }
            set { _selectedFile = value; SelectedFileName = SelectedFile != null ? SelectedFile.FileName : string.Empty; RaisePropertyChanged(() => SelectedFile); }
        }
        public bool IsCustItemVisible
        {
            get { return _isCustItemVisible; }
            set { _isCustItemVisible = value; RaisePropertyChanged(() => IsCustItemVisible); }
        }
        /// <summary>
        /// IsRevenue and IsGrossProfit act as a pair of options. Edit mode sets IsRevenue as the
        /// negation of the stored gross-profit flag, and only IsGrossProfit is written back to the
        /// entity.
        /// </summary>
        public bool IsRevenue
        {
            get { return _isRevenue; }
            set { _isRevenue = value; RaisePropertyChanged(() => IsRevenue); }
        }
        public bool IsGrossProfit
        {
            get { return _isGrossProfit; }
            set { _isGrossProfit = value; RaisePropertyChanged(() => IsGrossProfit); }
        }
        /// <summary>
        /// Paired with IsPaidInvoicesOnly the same way. Only IsPaidInvoicesOnly is written to the
        /// entity on save.
        /// </summary>
        public bool IsAllInvoices
        {
            get { return _isAllInvoices; }
            set { _isAllInvoices = value; RaisePropertyChanged(() => IsAllInvoices); }
        }
        public bool IsPaidInvoicesOnly
        {
            get { return _isPaidInvoicesOnly; }
            set { _isPaidInvoicesOnly = value; RaisePropertyChanged(() => IsPaidInvoicesOnly); }
        }
        /// <summary>
        /// Passed to GetSalesPersonList by RefreshForm. In SearchRow, false limits matches to
        /// people whose Inactive flag is false. FilterActiveRecord flips it and reloads.
        /// </summary>
        public bool IsActive
        {
            get { return _isActive; }
            set { _isActive = value; RaisePropertyChanged(() => IsActive); }
        }
        /// <summary>
        /// Report-side counterpart of IsActive, passed to GetSalesPersonList by
        /// RefeshFormForReport.
        /// </summary>
        public bool IsShowInactiveChecked
        {
            get { return _isShowInactiveChecked; }
            set { _isShowInactiveChecked = value; RaisePropertyChanged(() => IsShowInactiveChecked); }
        }
        /// <summary>
        /// Starts true from its field initializer. LoadQuery passes it to LoadReport as the
        /// discount flag for the data call, and the summary report also receives it.
        /// </summary>
        public bool IsReduceRevenue
        {
            get { return _isReduceRevenue; }
            set { _isReduceRevenue = value; RaisePropertyChanged(() => IsReduceRevenue); }
        }
        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set { _isInactiveChecked = value; RaisePropertyChanged(() => IsInactiveChecked); }
        }
        public bool IsCustomImageChecked
        {
            get { return _isCustomImageChecked; }
            set { _isCustomImageChecked = value; RaisePropertyChanged(() => IsCustomImageChecked); }
        }
        /// <summary>
        /// Decides whether a target entity is built on save. Edit mode turns it on only when the
        /// database returns a target row for the person.
        /// </summary>
        public bool IsTargetsChecked
        {
            get { return _isTargetsChecked; }
            set { _isTargetsChecked = value; RaisePropertyChanged(() => IsTargetsChecked); }
        }
        public bool IsPasswordVisible
        {
            get { return _isPasswordVisible; }
            set { _isPasswordVisible = value; RaisePropertyChanged(() => IsPasswordVisible); }
        }
        public bool IsTargetsCheckedVisible
        {
            get { return _isTargetsCheckedVisible; }
            set { _isTargetsCheckedVisible = value; RaisePropertyChanged(() => IsTargetsCheckedVisible); }
        }
        /// <summary>
        /// Turned on by ControlValidation when Street1, Street2, Province, City and SelectedCountry
        /// are all non-empty. No shown code sets it back to false.
        /// </summary>
        public bool LocationEnabled
        {
            get { return _locationEnabled; }
            set { _locationEnabled = value; RaisePropertyChanged(() => LocationEnabled); }
        }
        /// <summary>
        /// Kept in step with Email by that property's setter. FacebookEnabled, LinkdinEnabled and
        /// SkypeEnabled follow their own fields the same way.
        /// </summary>
        public bool EmailEnabled
        {
            get { return _emailEnabled; }
            set { _emailEnabled = value; RaisePropertyChanged(() => EmailEnabled); }
        }
        public bool IsCommissionTabVisible
        {
            get { return _isCommissionTabVisible; }
            set { _isCommissionTabVisible = value; RaisePropertyChanged(() => IsCommissionTabVisible); }
        }
        public bool FacebookEnabled
        {
            get { return _facebookEnabled; }
            set { _facebookEnabled = value; RaisePropertyChanged(() => FacebookEnabled); }
        }
        public bool LinkdinEnabled
        {
            get { return _linkdinEnabled; }
            set { _linkdinEnabled = value; RaisePropertyChanged(() => LinkdinEnabled); }
        }
        public bool SkypeEnabled
        {
            get { return _skypeEnabled; }
            set { _skypeEnabled = value; RaisePropertyChanged(() => SkypeEnabled); }
        }
        /// <summary>
        /// The getter returns true only when SalesPersonName is non-empty and the stored field,
        /// which ControlValidation sets, is true.
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get
            {
                if (SalesPersonName == null || SalesPersonName == string.Empty || !_isOKButtonEnabled)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            set { _isOKButtonEnabled = value; RaisePropertyChanged(() => IsOKButtonEnabled); }
        }
        /// <summary>
        /// The three required-label flags are recomputed by ControlValidation whenever the name, an
        /// address field, the country or a budget changes.
        /// </summary>
        public bool RequiredLabelVisibility
        {
            get { return _requiredLabelVisibility; }
            set { _requiredLabelVisibility = value; RaisePropertyChanged(() => RequiredLabelVisibility); }
        }
        public bool RequiredPostalLabelVisibility
        {
            get { return _requiredPostalLabelVisibility; }
            set { _requiredPostalLabelVisibility = value; RaisePropertyChanged(() => RequiredPostalLabelVisibility); }
        }
        public bool RequiredProvinceLabelVisibility
        {
            get { return _requiredProvinceLabelVisibility; }
            set { _requiredProvinceLabelVisibility = value; RaisePropertyChanged(() => RequiredProvinceLabelVisibility); }
        }
        public bool CustomImageVisibility
        {
            get { return _customImageVisibility; }
            set { _customImageVisibility = value; RaisePropertyChanged(() => CustomImageVisibility); }
        }
        /// <summary>
        /// LoadReport branches on IsSummary, copied into IsOptSummary. IsDetail is copied into the
        /// query object as IsOptDetailChecked, but the layout choice here depends only on
        /// IsOptSummary.
        /// </summary>
        public bool IsSummary
        {
            get { return _isSummary; }
            set { _isSummary = value; RaisePropertyChanged(() => IsSummary); }
        }
        public bool IsChkGroupCat
        {
            get { return _isChkGroupCat; }
            set { _isChkGroupCat = value; RaisePropertyChanged(() => IsChkGroupCat); }
        }

        public bool IsDetail
        {
            get { return _isDetail; }
            set { _isDetail = value; RaisePropertyChanged(() => IsDetail); }
        }
        /// <summary>
        /// IsDocumentLevel is only set as a default in LoadDataForReport. IsLineLevel goes into the
        /// query object and into the summary report.
        /// </summary>
        public bool IsDocumentLevel
        {
            get { return _isDocumentLevel; }
            set { _isDocumentLevel = value; RaisePropertyChanged(() => IsDocumentLevel); }
        }

        public bool IsLineLevel
        {
            get { return _isLineLevel; }
            set { _isLineLevel = value; RaisePropertyChanged(() => IsLineLevel); }
        }

        /// <summary>
        /// Loaded from GetARSalesPersonLevel each time the report picker is refreshed.
        /// </summary>
        public bool IsSPLevelEnable
        {
            get { return _isSPLevelEnable; }
            set { _isSPLevelEnable = value; RaisePropertyChanged(() => IsSPLevelEnable); }
        }

        /// <summary>
        /// True when at least one person is selected for the report; ValidationCheck sets it.
        /// </summary>
        public bool IsReportOKEnable
        {
            get { return _isReportOKEnable; }
            set { _isReportOKEnable = value; RaisePropertyChanged(() => IsReportOKEnable); }
        }

        /// <summary>
        /// StartDate and FinishDate bound the commission query. ReportOKClick refuses a start later
        /// than the finish, and LoadDataForReport resets them to the session date and one year
        /// after it.
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set { _startDate = value; RaisePropertyChanged(() => StartDate); }
        }
        public DateTime FinishDate
        {
            get { return _finishDate; }
            set { _finishDate = value; RaisePropertyChanged(() => FinishDate); }
        }
        /// <summary>
        /// Defaults to the session date each time the form opens. It is saved as the entity's Since
        /// value and reloaded from it in edit mode.
        /// </summary>
        public DateTime SinceDate
        {
            get { return _sinceDate; }
            set { _sinceDate = value; RaisePropertyChanged(() => SinceDate); }
        }

        /// <summary>
        /// All database access for the screen goes through this repository, created once per
        /// instance in the constructor.
        /// </summary>
        private SalesPersonsDB _salesPersonsDB;

        private ProvinceDB _provinceDB;

        /// <summary>
        /// Holds the separate instance built by CommissionClick for the include/exclude form.
        /// </summary>
        private SalesPersonsViewModel salesPersonsViewModel;

        /// <summary>
        /// Chooses between the insert and update paths in SaveAddEditSalesPersonDetails.
        /// AddEditSalesPersonClick sets it to match the mode the form was opened in.
        /// </summary>
        public bool IsSalesPersonEditMode;
        /// <summary>
        /// Toggled together with IsPasswordVisible by FilesEncryption. When on, adding, extracting
        /// and ejecting files require PasswordText, and ExtractFile decrypts the bytes before
        /// writing them.
        /// </summary>
        public bool IsFilesEncryption;

        /// <summary>
        /// Plain field written by the SelectedFile setter, without change notification.
        /// </summary>
        public string SelectedFileName;

        public DataSet dataSet;

        /// <summary>
        /// Detail report instance, rebuilt by LoadReport before EventOpenActiveReportViewer is
        /// raised. The summary layout uses _arSalesPerRepCommissionSummary instead.
        /// </summary>
        public Report.CS.Reports.arSalesPerRepCommission _arSalesPerRepCommission;

        private SPCommissionReport _sPCommissionReport;

        /// <summary>
        /// Rows returned by the last commission data call. LoadReport checks it for emptiness
        /// before building either layout.
        /// </summary>
        private ObservableCollection<SPCommissionReport> _resultSPCommissionReport;
        public Report.CS.Reports.arSalesPerRepCommissionSummary _arSalesPerRepCommissionSummary;



        /// <summary>
        /// Shows "Never" for a new person and the stored Updated value's default ToString text in
        /// edit mode.
        /// </summary>
        public string LastUpdated
        {
            get { return _lastUpdated; }
            set { _lastUpdated = value; RaisePropertyChanged(() => LastUpdated); }
        }
        /// <summary>
        /// This setter and the address setters below rerun ControlValidation, so the OK button and
        /// required labels react as the user types. The name is also the key that most repository
        /// calls use.
        /// </summary>
        public string SalesPersonName
        {
            get { return _salesPersonName; }
            set { _salesPersonName = value; ControlValidation(); RaisePropertyChanged(() => SalesPersonName); }
        }
        public string Street1
        {
            get { return _street1; }
            set { _street1 = value; ControlValidation(); RaisePropertyChanged(() => Street1); }
        }
        public string Street2
        {
            get { return _street2; }
            set { _street2 = value; ControlValidation(); RaisePropertyChanged(() => Street2); }
        }
        public string City
        {
            get { return _city; }
            set { _city = value; ControlValidation(); RaisePropertyChanged(() => City); }
        }
        public string Province
        {
            get { return _province; }
            set { _province = value; ControlValidation(); RaisePropertyChanged(() => Province); }
        }
        public string Postal
        {
            get { return _postal; }
            set { _postal = value; ControlValidation(); RaisePropertyChanged(() => Postal); }
        }
        public string Phone
        {
            get { return _phone; }
            set { _phone = value; RaisePropertyChanged(() => Phone); }
        }
        public string Mobile
        {
            get { return _mobile; }
            set { _mobile = value; RaisePropertyChanged(() => Mobile); }
        }
        public string Fax
        {
            get { return _fax; }
            set { _fax = value; RaisePropertyChanged(() => Fax); }
        }
        /// <summary>
        /// EmailEnabled becomes true only when the new value has at least one character, so the
        /// email button is off for both null and empty.
        /// </summary>
        public string Email
        {
            get { return _email; }
            set
            {
                _email = value;
                if (Email != null && !string.IsNullOrEmpty(Email))
                {
                    EmailEnabled = true;
                }
                else
                {
                    EmailEnabled = false;
                }
                RaisePropertyChanged(() => Email);
            }
        }
        public string Facebook
        {
            get { return _facebook; }
            set
            {
                _facebook = value;
                if (Facebook != null && !string.IsNullOrEmpty(Facebook))
                {
                    FacebookEnabled = true;
                }
                else
                {
                    FacebookEnabled = false;
                }
                RaisePropertyChanged(() => Facebook);
            }
        }
        public string Linkdin
        {
            get { return _linkdin; }
            set
            {
                _linkdin = value;
                if (Linkdin != null && !string.IsNullOrEmpty(Linkdin))
                {
                    LinkdinEnabled = true;
                }
                else
                {
                    LinkdinEnabled = false;
                }
                RaisePropertyChanged(() => Linkdin);
            }
        }
        public string Skype
        {
            get { return _skype; }
            set
            {
                _skype = value;
                if (Skype != null && !string.IsNullOrEmpty(Skype))
                {
                    SkypeEnabled = true;
                }
                else
                {
                    SkypeEnabled = false;
                }
                RaisePropertyChanged(() => Skype);
            }
        }
        public string Notes
        {
            get { return _notes; }
            set { _notes = value; RaisePropertyChanged(() => Notes); }
        }
        /// <summary>
        /// SetSalesPersonData converts this to a country code on save. An empty choice is stored as
        /// a null country with an empty code.
        /// </summary>
        public string SelectedCountry
        {
            get { return _selectedCountry; }
            set { _selectedCountry = value; ControlValidation(); RaisePropertyChanged(() => SelectedCountry); }
        }
        /// <summary>
        /// Key used by ExtractFile for decryption and checked by the file commands when encryption
        /// is on. ClearForm empties it.
        /// </summary>
        public string PasswordText
        {
            get { return _passwordText; }
            set { _passwordText = value; RaisePropertyChanged(() => PasswordText); }
        }

        /// <summary>
        /// Month1 to Month12 are captions that AddEditSalesPersonClick fills, starting at the
        /// fiscal year's first month. Each one ends in a colon.
        /// </summary>
        public string Month1
        {
            get { return _month1; }
            set { _month1 = value; RaisePropertyChanged(() => Month1); }
        }

        public string Month2
        {
            get { return _month2; }
            set { _month2 = value; RaisePropertyChanged(() => Month2); }
        }

        public string Month3
        {
            get { return _month3; }
            set { _month3 = value; RaisePropertyChanged(() => Month3); }
        }

        public string Month4
        {
            get { return _month4; }
            set { _month4 = value; RaisePropertyChanged(() => Month4); }
        }

        public string Month5
        {
            get { return _month5; }
            set { _month5 = value; RaisePropertyChanged(() => Month5); }
        }

        public string Month6
        {
            get { return _month6; }
            set { _month6 = value; RaisePropertyChanged(() => Month6); }
        }

        public string Month7
        {
            get { return _month7; }
            set { _month7 = value; RaisePropertyChanged(() => Month7); }
        }

        public string Month8
        {
            get { return _month8; }
            set { _month8 = value; RaisePropertyChanged(() => Month8); }
        }

        public string Month9
        {
            get { return _month9; }
            set { _month9 = value; RaisePropertyChanged(() => Month9); }
        }

        public string Month10
        {
            get { return _month10; }
            set { _month10 = value; RaisePropertyChanged(() => Month10); }
        }

        public string Month11
        {
            get { return _month11; }
            set { _month11 = value; RaisePropertyChanged(() => Month11); }
        }

        public string Month12
        {
            get { return _month12; }
            set { _month12 = value; RaisePropertyChanged(() => Month12); }
        }
        /// <summary>
        /// Setting this runs SearchRow at once, which moves SelectedSalesPerson to the first match.
        /// ClearForm's reset of this property therefore also reselects a grid row.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value; SearchRow(SearchText); RaisePropertyChanged(() => SearchText); }
        }
        /// <summary>
        /// Sum of the twelve budgets. Any budget setter overwrites it through TotalBudgets, and
        /// AllocateBudgeToPeriods spreads it back across the periods.
        /// </summary>
        public decimal TargetAmount
        {
            get { return _targetAmount; }
            set { _targetAmount = value; RaisePropertyChanged(() => TargetAmount); }
        }
        /// <summary>
        /// Each budget setter runs TotalBudgets and then ControlValidation. A chained assignment of
        /// all twelve therefore recalculates the total twelve times, and the last assignment leaves
        /// the correct sum.
        /// </summary>
        public decimal Budget1
        {
            get { return _budget1; }
            set { _budget1 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget1); }
        }
        public decimal Budget2
        {
            get { return _budget2; }
            set { _budget2 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget2); }
        }
        public decimal Budget3
        {
            get { return _budget3; }
            set { _budget3 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget3); }
        }
        public decimal Budget4
        {
            get { return _budget4; }
            set { _budget4 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget4); }
        }
        public decimal Budget5
        {
            get { return _budget5; }
            set { _budget5 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget5); }
        }
        public decimal Budget6
        {
            get { return _budget6; }
            set { _budget6 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget6); }
        }
        public decimal Budget7
        {
            get { return _budget7; }
            set { _budget7 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget7); }
        }
        public decimal Budget8
        {
            get { return _budget8; }
            set { _budget8 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget8); }
        }
        public decimal Budget9
        {
            get { return _budget9; }
            set { _budget9 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget9); }
        }
        public decimal Budget10
        {
            get { return _budget10; }
            set { _budget10 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget10); }
        }
        public decimal Budget11
        {
            get { return _budget11; }
            set { _budget11 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget11); }
        }
        public decimal Budget12
        {
            get { return _budget12; }
            set { _budget12 = value; TotalBudgets(); ControlValidation(); RaisePropertyChanged(() => Budget12); }
        }
        /// <summary>
        /// Hidden for a new person and shown in edit mode, where ForChart fills the chart series.
        /// </summary>
        public bool IsTrendsVisible
        {
            get { return _isTrendsVisible; }
            set { _isTrendsVisible = value; RaisePropertyChanged(() => IsTrendsVisible); }
        }
        /// <summary>
        /// Raw picture bytes saved with the entity. SalesPersonImgToBind is the decoded image shown
        /// on screen, rebuilt from these bytes or taken from a bundled default.
        /// </summary>
        public byte[] SalesPersonImg
        {
            get { return _salesPersonImg; }
            set { _salesPersonImg = value; RaisePropertyChanged(() => SalesPersonImg); }
        }
        public byte[] SalesPersonbytes
        {
            get { return _salesPersonbytes; }
            set { _salesPersonbytes = value; RaisePropertyChanged(() => SalesPersonbytes); }
        }
        public BitmapImage SalesPersonImgToBind
        {
            get { return _salesPersonImgTobind; }
            set { _salesPersonImgTobind = value; RaisePropertyChanged(() => SalesPersonImgToBind); }
        }
        public BitmapImage SalesPersonGridImgToBind
        {
            get { return _salesPersonGridImgToBind; }
            set { _salesPersonGridImgToBind = value; RaisePropertyChanged(() => SalesPersonGridImgToBind); }
        }
        public BitmapImage SalesPersonGridRestrictedImgToBind
        {
            get { return _salesPersonGridRestrictedImgToBind; }
            set { _salesPersonGridRestrictedImgToBind = value; RaisePropertyChanged(() => SalesPersonGridRestrictedImgToBind); }
        }
        public string HeaderInformationFor
        {
            get { return _headerInformationFor; }
            set { _headerInformationFor = value; RaisePropertyChanged(() => HeaderInformationFor); }
        }
        public string InactivePerson
        {
            get { return _inactivePerson; }
            set { _inactivePerson = value; RaisePropertyChanged(() => InactivePerson); }
        }
        public string PersonSince
        {
            get { return _personSince; }
            set { _personSince = value; RaisePropertyChanged(() => PersonSince); }
        }

        public string SalesPersonTitle
        {
            get { return _salesPersonTitle; }
            set { _salesPersonTitle = value; RaisePropertyChanged(() => SalesPersonTitle); }
        }
        public string SalesPersonsTitle
        {
            get { return _salesPersonsTitle; }
            set { _salesPersonsTitle = value; RaisePropertyChanged(() => SalesPersonsTitle); }
        }

        public PointsCollection PointsCollection
        {
            get { return _pointsCollection; }
            set { _pointsCollection = value; RaisePropertyChanged(() => PointsCollection); }
        }
        /// <summary>
        /// Replaced with an empty series each time the form opens, so ChartPointsBinding never adds
        /// to bars left from another person.
        /// </summary>
        public PointsCollectionBarChart PointsCollectionBarChart
        {
            get { return _pointsCollectionBarChart; }
            set { _pointsCollectionBarChart = value; RaisePropertyChanged(() => PointsCollectionBarChart); }
        }

        public string XAxisValue
        {
            get { return _xAxisValue; }
            set { _xAxisValue = value; RaisePropertyChanged(() => XAxisValue); }
        }
        public string ImageUrl;
        /// <summary>
        /// Identifier written to the entity's ID and to every commission band's UID on save. It is
        /// a new Guid for a new person and the stored ID in edit mode.
        /// </summary>
        public Guid TargetID;

        /// <summary>
        /// Created in AddEditSalesPersonClick and used by ExtractFile. The form must have been
        /// opened through that method before any file is extracted.
        /// </summary>
        private EncryptionSHA512 encryptionSHA512;
        private PictureBox _pictureBox;
        /// <summary>
        /// Entity sent to the insert or update call. SetSalesPersonData replaces it with a new one
        /// built from the form fields.
        /// </summary>
        public SalesPersonEntity salesPersonEntity;
        /// <summary>
        /// Monthly targets sent with the save. Null means no targets; ClearForm and the unchecked
        /// edit path arrange that.
        /// </summary>
        public SalesPersonsTEntity salesPersonsTEntity;
        private ObservableCollection<SalesPersonEntity> _salesPersonsList;
        private ObservableCollection<SalesPersonEntity> _salesPersonsReportList;
        private ObservableCollection<SalesPersonEntity> _selectedSalesPersonsList;
        /// <summary>
        /// Full lists loaded by BindData before they are split into the included and excluded
        /// collections.
        /// </summary>
        private List<InvEntity> InventoryList;
        private List<CustomerEntity> CustomerList;
        private ObservableCollection<SalesPersonsCommissionEntity> _targetsDataList;
        private ObservableCollection<CustomerEntity> _includedCustomers;
        private ObservableCollection<CustomerEntity> _excludedCustomers;
        private ObservableCollection<InvEntity> _includedInventories;
        private ObservableCollection<InvEntity> _excludedInventories;
        private ObservableCollection<CustomSalesPersonFEntity> _selectedFileList;
        private SalesPersonsCommissionEntity _selectedTarget;
        private ObservableCollection<SalesPersonEntity> _allSalesPersons;
        private ObservableCollection<CustomSalesPersonFEntity> _customSalesPersonFEntityList;
        /// <summary>
        /// Copy of the attachment rows as loaded in edit mode. The bound
        /// CustomSalesPersonFEntityList is a second copy built from it.
        /// </summary>
        private ObservableCollection<CustomSalesPersonFEntity> CustomSalesPersonFDataList;
        private SalesPersonEntity _selectedSalesPerson;
        private CustomSalesPersonFEntity _selectedFile;
        private byte[] _salesPersonImg;
        private BitmapImage _salesPersonImgTobind;
        private BitmapImage _salesPersonGridImgToBind;
        private BitmapImage _salesPersonGridRestrictedImgToBind;
        private byte[] _salesPersonbytes;

        private PointsCollectionBarChart _pointsCollectionBarChart;

        private PointsCollection _pointsCollection;


        private string _lastUpdated;
        private string _selectedCountry;
        private string _salesPersonName;
        private string _street1;
        private string _street2;
        private string _city;
        private string _province;
        private string _postal;
        private string _phone;
        private string _mobile;
        private string _fax;
        private string _email;
        private string _facebook;
        private string _linkdin;
        private string _skype;
        private string _notes;
        private string _passwordText;
        private string _searchText;
        private string _headerInformationFor;
        private string _inactivePerson;
        private string _personSince;
        private string _salesPersonTitle;
        private string _salesPersonsTitle;
        private ObservableCollection<string> _listCountries;
        private ObservableCollection<string> _provinceList;
        private decimal _targetAmount;

        private string _month1;
        private string _month2;
        private string _month3;
        private string _month4;
        private string _month5;
        private string _month6;
        private string _month7;
        private string _month8;
        private string _month9;
        private string _month10;
        private string _month11;
        private string _month12;

        private decimal _budget1;
        private decimal _budget2;
        private decimal _budget3;
        private decimal _budget4;
        private decimal _budget5;
        private decimal _budget6;
        private decimal _budget7;
        private decimal _budget8;
        private decimal _budget9;
        private decimal _budget10;
        private decimal _budget11;
        private decimal _budget12;
        private DateTime _sinceDate;
        private DateTime _finishDate;
        private DateTime _startDate;
        private bool _isCustItemVisible;
        private bool _isRevenue;
        private bool _isGrossProfit;
        private bool _isAllInvoices;
        private bool _isPaidInvoicesOnly;
        private bool _isTrendsVisible;
        private bool _isActive;
        private bool _isShowInactiveChecked;
        private bool _isInactiveChecked;
        private bool _isCustomImageChecked;
        private bool _isTargetsChecked;
        private bool _isPasswordVisible;
        private bool _isTargetsCheckedVisible;
        private bool _locationEnabled;
        private bool _facebookEnabled;
        private bool _emailEnabled;
        private bool _linkdinEnabled;
        private bool _skypeEnabled;
        private bool _isOKButtonEnabled;
        private bool _requiredLabelVisibility;
        private bool _requiredPostalLabelVisibility;
        private bool _requiredProvinceLabelVisibility;
        private bool _customImageVisibility;
        private bool _isCommissionTabVisible;
        private bool _isSummary;
        private bool _isChkGroupCat;
        private bool _isDetail;
        private bool _isDocumentLevel;
        private bool _isLineLevel;
        private bool _isSPLevelEnable;
        private bool _isReportOKEnable;
        private bool _isReduceRevenue = true;
        private bool _isWorkshopTechnician;
        private bool _isWorkshopTechnicianVisible;
        private bool _isSalesPersonVisible;
        private bool _isFromRedo;

        private string _targetsCheckedContent;
        private string _xAxisValue;
        #endregion

        /// <summary>
        /// The constructor wires every command to its handler. The generic commands take the string
        /// or bool that the view passes as the parameter.
        /// </summary>
        public RelayCommand NewSalesPersonFileCommand { get; set; }

        public RelayCommand DeleteSalesPersonCommand { get; set; }

        public RelayCommand FilesEncryptionCommand { get; set; }

        public RelayCommand ExtractSalesPersonFileCommand { get; set; }

        public RelayCommand EjectSalesPersonFileCommand { get; set; }

        /// <summary>
        /// A non-empty string removes that one file by name. Null or empty removes every file in
        /// SelectedFileList.
        /// </summary>
        public RelayCommand<string> DeleteSalesPersonFilesCommand { get; set; }

        public RelayCommand SalesTargetCheckedCommand { get; set; }

        /// <summary>
        /// The parameter is true to edit the selected person and false to start a new one.
        /// </summary>
        public RelayCommand<bool> NewEditSalesPersonCommand { get; set; }

        public RelayCommand OpenProvinceCommand { get; set; }

        public RelayCommand SaveSalesPersonDetailsCommand { get; set; }

        public RelayCommand AllocateToPeriodsCommand { get; set; }

        public RelayCommand FilterActiveRecordCommand { get; set; }

        public RelayCommand CloseAddEditAssetFormCommand { get; set; }

        public RelayCommand<string> SearchCommand { get; set; }

        public RelayCommand OpenFileDialogCommand { get; set; }

        public RelayCommand EmailClick { get; set; }

        public RelayCommand FacebookClick { get; set; }

        public RelayCommand LinkinClick { get; set; }

        public RelayCommand SkypeClick { get; set; }

        public RelayCommand LocationClick { get; set; }

        public RelayCommand ExcludeCustomerCommand { get; set; }

        public RelayCommand IncludeCustomerCommand { get; set; }

        public RelayCommand ExcludeInventoryCommand { get; set; }

        public RelayCommand IncludeInventoryCommand { get; set; }

        /// <summary>
        /// Runs LoadDataForReport, which reloads the picker and also resets the report dates and
        /// the summary and document-level defaults.
        /// </summary>
        public RelayCommand ShowInActiveCheckedCommand { get; set; }

        public RelayCommand ReduceRevenueCommand { get; set; }

        public RelayCommand ReportOKCommand { get; set; }

        public RelayCommand CloseSalesPersonRepCommand { get; set; }

        public RelayCommand SelectAllCommand { get; set; }

        /// <summary>
        /// Reruns ValidationCheck so the report OK button tracks the picker's selection.
        /// </summary>
        public RelayCommand SelectionChangedCommand { get; set; }

        public RelayCommand CommissionCommand { get; set; }

        /// <summary>
        /// Order matters here. The technician flag and captions are set first so that RefreshForm
        /// filters with the right value. In report mode the two report collections are created
        /// before LoadDataForReport, because ValidationCheck reads SelectedSalesPersonsList.Count.
        /// RefreshForm and the report load start asynchronous queries that are not awaited, so the
        /// lists fill in after the constructor returns.
        /// </summary>
        public SalesPersonsViewModel(bool isWorkshopTechnician = false, bool isFromReport = false)
        {
            IsWorkshopTechnician = isWorkshopTechnician;
            FormSettingForSetupWorkshop(IsWorkshopTechnician);
            AllSalesPersons = new ObservableCollection<SalesPersonEntity>();
            _salesPersonsDB = new SalesPersonsDB();
            _provinceDB = new ProvinceDB();
            NewSalesPersonFileCommand = new RelayCommand(NewSalesPersonFile);
            ExtractSalesPersonFileCommand = new RelayCommand(ExtractSalesPersonFile);
            EjectSalesPersonFileCommand = new RelayCommand(EjectSalesPersonFile);
            DeleteSalesPersonFilesCommand = new RelayCommand<string>(DeleteFile);
            FilesEncryptionCommand = new RelayCommand(FilesEncryption);
            NewEditSalesPersonCommand = new RelayCommand<bool>(AddEditSalesPersonClick);
            DeleteSalesPersonCommand = new RelayCommand(DeleteSalesPerson);
            OpenProvinceCommand = new RelayCommand(OpenProvinceForm);
            SaveSalesPersonDetailsCommand = new RelayCommand(SaveAddEditSalesPersonDetails);
            SalesTargetCheckedCommand = new RelayCommand(SalesTargetChecked);
            AllocateToPeriodsCommand = new RelayCommand(AllocateBudgeToPeriods);
            CloseAddEditAssetFormCommand = new RelayCommand(CloseAddEditSalesPersonForm);
            FilterActiveRecordCommand = new RelayCommand(FilterActiveRecord);
            SearchCommand = new RelayCommand<string>(SearchRow);
            OpenFileDialogCommand = new RelayCommand(SalesPersonOpenFileDialog);
            EmailClick = new RelayCommand(EmailButtonClick);
            FacebookClick = new RelayCommand(FacebookButtonClick);
            SkypeClick = new RelayCommand(SkypeButtonClick);
            LocationClick = new RelayCommand(LocationButtonClick);
            LinkinClick = new RelayCommand(LinkinButtonClick);
            IncludeCustomerCommand = new RelayCommand(IncludeCustomer);
            ExcludeCustomerCommand = new RelayCommand(ExcludeCustomer);
            IncludeInventoryCommand = new RelayCommand(IncludeInventory);
            ExcludeInventoryCommand = new RelayCommand(ExcludeInventory);
            ShowInActiveCheckedCommand = new RelayCommand(LoadDataForReport);
            ReduceRevenueCommand = new RelayCommand(ReduceRevenue);
            ReportOKCommand = new RelayCommand(ReportOKClick);
            CloseSalesPersonRepCommand = new RelayCommand(CloseSalesPersonRepCommission);
            SelectAllCommand = new RelayCommand(SelectAllClick);
            SelectionChangedCommand = new RelayCommand(ValidationCheck);
            CommissionCommand = new RelayCommand(CommissionClick);
            RefreshForm();
            if (isFromReport)
            {
                SalesPersonsReportList = new ObservableCollection<SalesPersonEntity>();
                SelectedSalesPersonsList = new ObservableCollection<SalesPersonEntity>();
                LoadDataForReport();
            }
        }

        /// <summary>
        /// Does nothing for an empty address. A launch failure from OpenEmail is reported as a
        /// warning box rather than through the error dialog.
        /// </summary>
        public void EmailButtonClick()
        {
            if (!string.IsNullOrEmpty(Email))
            {
                bool isOpen = OpenEmail(Email);
                if (!isOpen)
                {
                    MessageBox.Show(ExceptionMessage.EmailCanNotOpen, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                }
            }
        }

        public void FacebookButtonClick()
        {
            try
            {
                if (!string.IsNullOrEmpty(Facebook))
                {
                    // Double quotes are stripped from the value before it is wrapped in quotes, so
                    // the profile name stays a single argument to the browser process.
                    System.Diagnostics.Process.Start("iexplore.exe", "\"http://www.facebook.com/" + Facebook.Replace("\"", string.Empty) + "\"");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void LinkinButtonClick()
        {
            try
            {
                if (!string.IsNullOrEmpty(Linkdin))
                {
                    // The LinkedIn value is used as the whole address, unlike Facebook, whose
                    // value is appended to the site root.
                    System.Diagnostics.Process.Start("iexplore.exe", "\"" + Linkdin.Replace("\"", string.Empty) + "\"");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void SkypeButtonClick()
        {
            try
            {
                // Launches the skype: URI through the shell without an empty check. A null value
                // yields just the scheme, and launch failures go to the error dialog.
                System.Diagnostics.Process.Start("skype:" + Skype);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void LocationButtonClick()
        {
            if (EventOpenGoogleMapForm != null)
            {
                EventOpenGoogleMapForm();
            }
        }

        /// <summary>
        /// Only reads the chosen picture's bytes and shows them; SetSalesPersonData writes them to
        /// the entity on save. If the dialog is cancelled, SalesPersonImg keeps its earlier bytes
        /// and the image is rebuilt from them.
        /// </summary>
        public void SalesPersonOpenFileDialog()
        {
            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.DefaultExt = ".png";
            // Filter entries pair a label with a pattern, so the first type offered is JPEG even
            // though DefaultExt is .png.
            openFileDialog.Filter = "JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|JPG Files (*.jpg)|*.jpg|GIF Files (*.gif)|*.gif";
            try
            {
                if (openFileDialog.ShowDialog() == DialogResult.OK)
                {
                    SalesPersonImg = File.ReadAllBytes(openFileDialog.FileName);
                }
                openFileDialog.Dispose();
                if (SalesPersonImg != null && SalesPersonImg.Length > 0)
                {
                    SalesPersonImgToBind = CommonFunctions.GetBitmapImage(SalesPersonImg);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the grid for the current IsActive value. It keeps only rows whose technician flag
        /// matches this instance's mode, snapshots them into AllSalesPersons for SearchRow, formats
        /// YTD sales in the home currency and reapplies any search text. Errors at any step show
        /// the error dialog, and assignments already made remain.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                var resultSalesPersonList = await _salesPersonsDB.GetSalesPersonList(IsActive);
                SalesPersonsList = new ObservableCollection<SalesPersonEntity>(resultSalesPersonList);

                // Filtering happens in memory after the query, so technicians and sales persons
                // share one repository call.
                SalesPersonsList = new ObservableCollection<SalesPersonEntity>(SalesPersonsList.Where(x => x.IsWorkshopTechnician == IsWorkshopTechnician).ToList());
                AllSalesPersons = new ObservableCollection<SalesPersonEntity>(SalesPersonsList);
                if (SalesPersonsList != null && SalesPersonsList.Count > 0)
                {
                    foreach (var _salesPerson in SalesPersonsList)
                    {
                        // Formatting writes to the shared entity objects, so the same text also
                        // appears through AllSalesPersons.
                        _salesPerson.YTDSalesFormatToCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_salesPerson.YTDSales, SystemVariables.PL_HomeCurrencyCode);
                    }
                    if (SearchText != null && !string.IsNullOrEmpty(SearchText))
                    {
                        SearchRow(SearchText);
                    }
                }
                if (SalesPersonImg != null && SalesPersonImg.Length > 0)
                {
                    SalesPersonImgToBind = CommonFunctions.GetBitmapImage(SalesPersonImg);
                }
                else
                {
                    // Bundled default picture: the workshop asset in technician mode, otherwise
                    // the accounts receivable asset.
                    SalesPersonImgToBind = new BitmapImage(new Uri("/Palladium.Assets;component/" + (IsWorkshopTechnician ? "Workshop/User_Agent_Male.png" : "AccountsReceivable/User_Agent_Male1.png"), UriKind.Relative));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Prepares the add/edit form and then raises EventOpenAddEditSalesPersonForm. Shared setup
        /// runs first for both modes: defaults, provinces, countries, month captions and the link
        /// buttons. New mode then clears the form and creates one blank commission band. Edit mode
        /// reloads every part of the selected person from the database. In edit mode with no
        /// SelectedSalesPerson the form does not open.
        /// </summary>
        public async void AddEditSalesPersonClick(bool IsSalesPersonEdit)
        {
            LastUpdated = "Never";
            // New-form defaults are the revenue basis and all invoices. Edit mode overwrites both
            // from the stored flags.
            IsRevenue = IsAllInvoices = true;
            SinceDate = SD.mSysVariables.dteSessionDate;
            PointsCollectionBarChart = new PointsCollectionBarChart();
            SelectedFileList = new ObservableCollection<CustomSalesPersonFEntity>();
            // BindProvince is async void and is not awaited, so the province list may still be
            // loading when the form opens.
            BindProvince();
            var countryList = await _salesPersonsDB.GetCountryList();
            ListCountries = new ObservableCollection<string>(countryList);
            salesPersonEntity = new SalesPersonEntity();
            encryptionSHA512 = new EncryptionSHA512();
            _customSalesPersonFEntityList = new ObservableCollection<CustomSalesPersonFEntity>();

            DateTimeFormatInfo formatInfo = DateTimeFormatInfo.CurrentInfo;
            // Captions start at the fiscal year's first month. If dteCurrentYearBegan falls in
            // April, Month1 is "April:" and Month12 is "March:", with names in the current
            // culture.
            Month1 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.Month) + ":";
            Month2 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(1).Month) + ":";
            Month3 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(2).Month) + ":";
            Month4 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(3).Month) + ":";
            Month5 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(4).Month) + ":";
            Month6 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(5).Month) + ":";
            Month7 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(6).Month) + ":";
            Month8 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(7).Month) + ":";
            Month9 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(8).Month) + ":";
            Month10 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(9).Month) + ":";
            Month11 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(10).Month) + ":";
            Month12 = formatInfo.GetMonthName(SD.mSysVariables.dteCurrentYearBegan.AddMonths(11).Month) + ":";

            if (!string.IsNullOrEmpty(Facebook))
            {
                FacebookEnabled = true;
            }
            if (!string.IsNullOrEmpty(Email))
            {
                EmailEnabled = true;
            }
            if (!string.IsNullOrEmpty(Linkdin))
            {
                LinkdinEnabled = true;
            }
            if (!string.IsNullOrEmpty(Skype))
            {
                SkypeEnabled = true;
            }
            // The OK flag set here is recomputed at once by the ControlValidation call that
            // follows.
            if (!string.IsNullOrEmpty(SalesPersonName))
            {
                IsOKButtonEnabled = true;
            }
            ControlValidation();

            if (!IsSalesPersonEdit)
            {
                // ClearForm blanks every field, including SearchText, whose setter reruns
                // SearchRow and can select a different grid row.
                ClearForm();
                LastUpdated = "Never";
                IsSalesPersonEditMode = false;
                IsTrendsVisible = false;
                // The blank band takes the TargetID current at this moment, and a new Guid is
                // assigned just below. SaveCommissionCalculation restamps every band with TargetID
                // on save, so the band's UID matches the person by then.
                GetBlankRowForValuesTab();
                if (SalesPersonImg == null || SalesPersonImg.Length == 0)
                {
                    SalesPersonImgToBind = new BitmapImage(new Uri("/Palladium.Assets;component/" + (IsWorkshopTechnician ? "Workshop/User_Agent_Male.png" : "AccountsReceivable/User_Agent_Male1.png"), UriKind.Relative));
                }
                SalesPersonsCommissionEntity commissionEntity = new SalesPersonsCommissionEntity();
                commissionEntity.UID = Guid.NewGuid();
                TargetID = commissionEntity.UID;
                if (EventOpenAddEditSalesPersonForm != null)
                {
                    EventOpenAddEditSalesPersonForm();
                }
            }
            else if (SelectedSalesPerson != null)
            {
                IsTrendsVisible = true;
                IsSalesPersonEditMode = true;
                try
                {
                    // Details load only when the grid list is non-empty. With an empty list the
                    // form opens with whatever the shared setup left in the fields.
                    if (SalesPersonsList != null && SalesPersonsList.Count() > 0)
                    {
                        string salesPersonName = SelectedSalesPerson != null ? SelectedSalesPerson.SalesName : string.Empty;
                        try
                        {
                            // Each load below has its own try/catch, so a failed detail or target
                            // query still lets the later steps and the form opening run.
                            salesPersonEntity = await _salesPersonsDB.GetSalesPersonDetails(salesPersonName);
                            if (salesPersonEntity != null)
                            {
                                SalesPersonName = salesPersonEntity.SalesName;
                                TargetID = salesPersonEntity.ID;
                                Street1 = salesPersonEntity.Street1;
                                Street2 = salesPersonEntity.Street2;
                                City = salesPersonEntity.City;
                                Province = salesPersonEntity.Province;
                                Postal = salesPersonEntity.Postal;
                                Phone = salesPersonEntity.Phone;
                                Mobile = salesPersonEntity.CellPhone;
                                Fax = salesPersonEntity.Fax;
                                Facebook = salesPersonEntity.Facebook;
                                Email = salesPersonEntity.Email;
                                Skype = salesPersonEntity.Skype;
                                Linkdin = salesPersonEntity.LinkedIn;
                                Notes = salesPersonEntity.Notes;
                                SinceDate = salesPersonEntity.Since;
                                LastUpdated = salesPersonEntity.Updated.ToString();
                                IsGrossProfit = salesPersonEntity.IsGrossProfit;
                                // The stored flags choose one option of each pair, and the other
                                // option is set as its negation.
                                IsRevenue = !IsGrossProfit;
                                IsPaidInvoicesOnly = salesPersonEntity.IsPaidInvoices;
                                IsAllInvoices = !IsPaidInvoicesOnly;
                                if (salesPersonEntity.Inactive)
                                {
                                    IsInactiveChecked = true;
                                }
                                else
                                {
                                    IsInactiveChecked = false;
                                }
                                SelectedCountry = salesPersonEntity.Country;
                                SalesPersonImg = salesPersonEntity.Picture;
                                if (SalesPersonImg != null && SalesPersonImg.Length > 0)
                                {
                                    SalesPersonImgToBind = CommonFunctions.GetBitmapImage(SalesPersonImg);
                                }
                                else
                                {
                                    SalesPersonImgToBind = new BitmapImage(new Uri("/Palladium.Assets;component/" + (IsWorkshopTechnician ? "Workshop/User_Agent_Male.png" : "AccountsReceivable/User_Agent_Male1.png"), UriKind.Relative));
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }

                        salesPersonsTEntity = new SalesPersonsTEntity();
                        // Targets are reset before the query, so a person without a target row
                        // opens with zero budgets and the targets section hidden.
                        IsTargetsChecked = IsTargetsCheckedVisible = false;
                        Budget1 = Budget2 = Budget3 = Budget4 = Budget5 = Budget6 = Budget7 = Budget8 = Budget9 = Budget10 = Budget11 = Budget12 = 0;
                        try
                        {
                            salesPersonsTEntity = await _salesPersonsDB.GetSalesPersonTargetDetails(salesPersonName);
                            if (salesPersonsTEntity != null)
                            {
                                // Assigning SalesPersonName again from the target row reruns
                                // ControlValidation, and each budget assignment below recalculates
                                // TargetAmount.
                                SalesPersonName = salesPersonsTEntity.SalesName;
                                Budget1 = salesPersonsTEntity.Period1;
                                Budget2 = salesPersonsTEntity.Period2;
                                Budget3 = salesPersonsTEntity.Period3;
                                Budget4 = salesPersonsTEntity.Period4;
                                Budget5 = salesPersonsTEntity.Period5;
                                Budget6 = salesPersonsTEntity.Period6;
                                Budget7 = salesPersonsTEntity.Period7;
                                Budget8 = salesPersonsTEntity.Period8;
                                Budget9 = salesPersonsTEntity.Period9;
                                Budget10 = salesPersonsTEntity.Period10;
                                Budget11 = salesPersonsTEntity.Period11;
                                Budget12 = salesPersonsTEntity.Period12;
                                IsTargetsChecked = IsTargetsCheckedVisible = true;
                            }
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }

                        // ForChart is async void and is not awaited, so the chart fills in while
                        // this method carries on loading files and bands.
                        ForChart();

                        var fileDetails = await _salesPersonsDB.GetSalesPersonFileDetails(salesPersonName);
                        CustomSalesPersonFDataList = new ObservableCollection<CustomSalesPersonFEntity>(fileDetails);
                        CustomSalesPersonFEntityList = new ObservableCollection<CustomSalesPersonFEntity>(CustomSalesPersonFDataList);

                        var commissionTargets = await _salesPersonsDB.GetCommissionTargets(SelectedSalesPerson.ID);
                        TargetsDataList = new ObservableCollection<SalesPersonsCommissionEntity>(commissionTargets);
                        // A person with no stored bands still gets one blank band to edit.
                        if (TargetsDataList.Count == 0)
                        {
                            GetBlankRowForValuesTab();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                if (EventOpenAddEditSalesPersonForm != null)
                {
                    EventOpenAddEditSalesPersonForm();
                }
            }
        }

        /// <summary>
        /// Queries monthly sales for the selected person from the start of last year to the end of
        /// the current year and passes the rows to ChartPointsBinding. With no selection, an empty
        /// name is queried.
        /// </summary>
        public async void ForChart()
        {

            try
            {
                var list = await _salesPersonsDB.SelectJournalDate(this.SelectedSalesPerson != null ? this.SelectedSalesPerson.SalesName : string.Empty, SD.mSysVariables.dteLYStarted, SD.mSysVariables.dteCurrentYearEnds);
                List<DisplayTrendsEntity> result = new List<DisplayTrendsEntity>(list);
                ChartPointsBinding(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Appends one bar per row, in query order, to PointsCollectionBarChart. XAxisValue is left
        /// holding the last label written.
        /// </summary>
        private void ChartPointsBinding(List<DisplayTrendsEntity> trendsData)
        {
            try
            {
                foreach (var item in trendsData)
                {
                    DateTime dateTime = new DateTime(item.Year, item.Month, 1);
                    // The label is the abbreviated month name plus the third and fourth characters
                    // of the year: month 3 of a year ending in 24 gives "Mar 24" under an English
                    // culture. Substring(2, 2) needs a four-digit year. A failure ends the loop,
                    // and the bars already added are kept.
                    XAxisValue = dateTime.ToString("MMM") + " " + Convert.ToString(item.Year).Substring(2, 2);
                    PointsCollectionBarChart.Add(new ChartPoint(XAxisValue, item.TotalSales));
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Recomputes the OK button and the required-label flags from the current fields. The name
        /// is always required; city, province and postal code are required only when the matching
        /// system setting is on. isEnabled starts true and any missing required value clears it.
        /// Example: with name "A", PL_PostalMandatory on and Postal empty,
        /// RequiredPostalLabelVisibility becomes true and the OK button is off.
        /// </summary>
        public void ControlValidation()
        {
            if (!string.IsNullOrEmpty(Street1) && !string.IsNullOrEmpty(Street2) && !string.IsNullOrEmpty(Province)
                && !string.IsNullOrEmpty(City) && !string.IsNullOrEmpty(SelectedCountry))
            {
                LocationEnabled = true;
            }
            var isEnabled = true;

            RequiredLabelVisibility = string.IsNullOrEmpty(SalesPersonName);
            if (string.IsNullOrEmpty(SalesPersonName))
            {
                isEnabled = false;
            }
            if (SystemVariables.PL_CityProvMandatory)
            {
                // City and province share RequiredProvinceLabelVisibility. When both settings are
                // on, the province check runs second and decides the label.
                RequiredProvinceLabelVisibility = string.IsNullOrEmpty(City);
                if (string.IsNullOrEmpty(City))
                {
                    isEnabled = false;
                }
            }
            if (SystemVariables.PL_StateProvMandatory)
            {
                RequiredProvinceLabelVisibility = string.IsNullOrEmpty(Province);
                if (string.IsNullOrEmpty(Province))
                {
                    isEnabled = false;
                }
            }
            if (SystemVariables.PL_PostalMandatory)
            {
                RequiredPostalLabelVisibility = string.IsNullOrEmpty(Postal);
                if (string.IsNullOrEmpty(Postal))
                {
                    isEnabled = false;
                }
            }

            // The IsOKButtonEnabled getter also requires a non-empty name, so this stored value
            // matters only once a name is entered.
            IsOKButtonEnabled = isEnabled;
        }

        /// <summary>
        /// Turns the form into entities and saves them with one insert or update call, then clears
        /// and closes the form only if no exception reached these catches. Edit mode first deletes
        /// the person's target and file rows and renames related rows from the old name to the new
        /// one. The update then writes targets and files afresh from the in-memory lists.
        /// </summary>
        public async void SaveAddEditSalesPersonDetails()
        {
            bool result = true;

            if (!IsSalesPersonEditMode)
            {
                try
                {
                    // The form data, including the country-code lookup, is filled in before the
                    // insert below runs.
                    await SetSalesPersonData();

                    // Without targets checked, salesPersonsTEntity stays null, as ClearForm left
                    // it when the new form was opened.
                    if (IsTargetsChecked)
                    {
                        InsertSalesPersonTarget();
                    }

                    // AddFileToTable and SaveCommissionCalculation stamp the name and TargetID on
                    // the child rows. They must run after SetSalesPersonData and before the
                    // insert.
                    AddFileToTable();

                    SaveCommissionCalculation();

                    await _salesPersonsDB.InsertToSalesPerson(salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, TargetsDataList);
                    // In VPN mode the list is reloaded here, and CloseAddEditSalesPersonForm
                    // reloads it again on success.
                    if (SD.mSysVariables.PL_VPNModeOn)
                    {
                        RefreshForm();
                    }
                    // Moves the grid selection to the first person whose name contains the saved
                    // name.
                    SearchRow(SalesPersonName);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    result = false;
                }
            }
            else
            {
                try
                {
                    // These deletes use the name still held by the grid row, before
                    // UpdateTableInEditMode moves related rows to the new SalesPersonName.
                    await _salesPersonsDB.DeleteTarget(SelectedSalesPerson.SalesName);
                    await _salesPersonsDB.DeleteFileFromTable(SelectedSalesPerson.SalesName);
                    await _salesPersonsDB.UpdateTableInEditMode(SelectedSalesPerson != null ? SelectedSalesPerson.SalesName : string.Empty, SalesPersonName);

                    // SetSalesPersonData handles its own exceptions, so a failure inside it
                    // neither reaches this catch nor sets result to false.
                    await SetSalesPersonData();

                    if (IsTargetsChecked)
                    {
                        InsertSalesPersonTarget();
                    }
                    else
                    {
                        // With targets unchecked in edit mode, null is sent, and the stored target
                        // row was already deleted above.
                        salesPersonsTEntity = null;
                    }

                    AddFileToTable();

                    SaveCommissionCalculation();


                    await _salesPersonsDB.UpdateToSalesPerson(salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, TargetsDataList);



                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    result = false;
                }
            }

            if (result)
            {
                // The form is cleared first and then closed. Closing raises the event and reloads
                // the grid.
                ClearForm();

                CloseAddEditSalesPersonForm();
            }
        }

        /// <summary>
        /// Builds a fresh SalesPersonEntity from the form fields. The country code is looked up
        /// first; if that lookup throws, the catches show the error and salesPersonEntity keeps its
        /// previous object. YTDSales is always written as zero. OldSalesName is set only when a
        /// grid row is selected, falling back to the new name if that row's name is empty.
        /// </summary>
        public async System.Threading.Tasks.Task SetSalesPersonData()
        {
            try
            {
                string countryCode = string.Empty;
                if (!string.IsNullOrEmpty(SelectedCountry))
                {
                    countryCode = await _salesPersonsDB.GetCountryCode(SelectedCountry);
                }

                salesPersonEntity = new SalesPersonEntity();
                salesPersonEntity.SalesName = SalesPersonName;

                if (SelectedSalesPerson != null)
                {
                    salesPersonEntity.OldSalesName = !string.IsNullOrEmpty(SelectedSalesPerson.SalesName) ? SelectedSalesPerson.SalesName : SalesPersonName;
                }

                salesPersonEntity.Street1 = Street1;
                salesPersonEntity.Street2 = Street2;
                salesPersonEntity.Province = !string.IsNullOrEmpty(Province) ? Province : "";
                salesPersonEntity.City = City;
                salesPersonEntity.Postal = Postal;
                salesPersonEntity.Phone = Phone;
                salesPersonEntity.CellPhone = Mobile;
                salesPersonEntity.Fax = Fax;
                salesPersonEntity.Email = Email;
                salesPersonEntity.YTDSales = 0;
                salesPersonEntity.Inactive = IsInactiveChecked;
                salesPersonEntity.Since = SinceDate;
                salesPersonEntity.Notes = Notes;
                // An empty province is stored as an empty string, but an empty country is stored
                // as null.
                salesPersonEntity.Country = !string.IsNullOrEmpty(SelectedCountry) ? SelectedCountry : null;
                salesPersonEntity.CountryCode = countryCode;
                salesPersonEntity.Facebook = Facebook;
                salesPersonEntity.LinkedIn = Linkdin;
                salesPersonEntity.Skype = Skype;
                salesPersonEntity.ID = TargetID;
                salesPersonEntity.IsWorkshopTechnician = IsWorkshopTechnician;
                salesPersonEntity.IsGrossProfit = IsGrossProfit;
                salesPersonEntity.IsPaidInvoices = IsPaidInvoicesOnly;

                // An empty byte array is saved as null, so no zero-length picture is written.
                if (SalesPersonImg != null && SalesPersonImg.Length > 0)
                {
                    salesPersonEntity.Picture = SalesPersonImg;
                }
                else
                {
                    salesPersonEntity.Picture = null;
                }
            }
            catch (SqlException ex)
            {
                // 2627 is SQL Server's unique-constraint violation number. It is shown as an
                // informational duplicate message rather than as a full error.
                if (ex.Number == 2627)
                {
                    Exception _Exception = new Exception();
                    ErrorDialog.ShowDialog(_Exception, ExceptionTitle._2627SQLTitle, ExceptionMessage._2627SQLMessage, "", MessageType.Information, false);
                }
                else
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds the target entity from the twelve budgets. It is called only when targets are
        /// checked; otherwise salesPersonsTEntity is left null.
        /// </summary>
        public void InsertSalesPersonTarget()
        {
            salesPersonsTEntity = new SalesPersonsTEntity();
            salesPersonsTEntity.SalesName = SalesPersonName;
            salesPersonsTEntity.Period1 = Budget1;
            salesPersonsTEntity.Period2 = Budget2;
            salesPersonsTEntity.Period3 = Budget3;
            salesPersonsTEntity.Period4 = Budget4;
            salesPersonsTEntity.Period5 = Budget5;
            salesPersonsTEntity.Period6 = Budget6;
            salesPersonsTEntity.Period7 = Budget7;
            salesPersonsTEntity.Period8 = Budget8;
            salesPersonsTEntity.Period9 = Budget9;
            salesPersonsTEntity.Period10 = Budget10;
            salesPersonsTEntity.Period11 = Budget11;
            salesPersonsTEntity.Period12 = Budget12;
        }

        /// <summary>
        /// Stamps the current name on every attachment row, so files of a new or renamed person are
        /// saved under the name being saved. With an empty name the rows keep their earlier value.
        /// </summary>
        public void AddFileToTable()
        {
            if (CustomSalesPersonFEntityList != null && CustomSalesPersonFEntityList.Count > 0)
            {
                foreach (var fileEntity in CustomSalesPersonFEntityList)
                {
                    if (!string.IsNullOrEmpty(SalesPersonName))
                    {
                        fileEntity.VendName = SalesPersonName;
                    }
                }
            }
        }

        /// <summary>
        /// Numbers the bands 1, 2, 3 and so on in list order and gives each one the person's
        /// TargetID. Three bands get LineNo 1 to 3 whatever their earlier numbers were.
        /// </summary>
        public void SaveCommissionCalculation()
        {
            int i = 1;
            if (TargetsDataList != null && TargetsDataList.Count > 0)
            {
                foreach (var target in TargetsDataList)
                {
                    target.UID = TargetID;
                    target.LineNo = i;
                    i++;
                }
            }
        }

        /// <summary>
        /// Asks for confirmation, deletes by name in the database, then removes the first matching
        /// row from SalesPersonsList. AllSalesPersons keeps the row until the next RefreshForm, so
        /// a search can still select it.
        /// </summary>
        public async void DeleteSalesPerson()
        {
            if (SelectedSalesPerson != null)
            {
                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName,
                    MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }

                try
                {
                    await _salesPersonsDB.DeleteSalesPerson(SelectedSalesPerson.SalesName);
                    // If the database call throws, this removal is skipped and the row stays in
                    // the grid.
                    SalesPersonsList.Remove(SalesPersonsList.Where(x => x.SalesName == SelectedSalesPerson.SalesName).FirstOrDefault());
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }

        /// <summary>
        /// Shows or hides the target fields and then reallocates. Turning targets off zeroes every
        /// budget and so the total; turning them on with a non-zero TargetAmount spreads that
        /// amount evenly.
        /// </summary>
        public void SalesTargetChecked()
        {
            if (IsTargetsChecked)
            {
                IsTargetsCheckedVisible = true;
            }
            else
            {
                IsTargetsCheckedVisible = false;
            }
            this.AllocateBudgeToPeriods();
            this.ControlValidation();
        }

        /// <summary>
        /// Flips IsActive and reloads the grid with the new value.
        /// </summary>
        public void FilterActiveRecord()
        {
            IsActive = !IsActive;
            RefreshForm();
        }

        public void OpenProvinceForm()
        {
            if (EventOpenProvinceForm != null)
            {
                EventOpenProvinceForm();
            }
            BindProvince();
        }

        /// <summary>
        /// Lets the user pick several files and adds each through AddFile, which shows its own
        /// errors, so one bad file does not stop the rest. With encryption on, an empty password
        /// stops the method before the dialog opens.
        /// </summary>
        public void NewSalesPersonFile()
        {
            if (IsFilesEncryption)
            {
                if (string.IsNullOrEmpty(PasswordText))
                {
                    MessageBox.Show(ExceptionMessage.EnterPasswordForEncription, SystemVariables.ApplicationProductName);
                    return;
                }
            }

            OpenFileDialog fileDialog = new OpenFileDialog();
            fileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
            fileDialog.Multiselect = true;

            try
            {
                if (fileDialog.ShowDialog() == DialogResult.OK)
                {
                    try
                    {
                        foreach (var file in fileDialog.FileNames)
                        {
                            AddFile(file);
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Adds one file by path. A missing or inaccessible path is reported, a new name is
        /// appended, and a name already in the list asks whether to replace it. Replacing removes
        /// the old row by name before the new one is appended, so file names stay unique in the
        /// list.
        /// </summary>
        public void AddFile(string fileLocation)
        {
            string fileName = string.Empty;
            try
            {
                if (!File.Exists(fileLocation))
                {
                    // Thrown inside the try, so the general catch below shows it in the error
                    // dialog.
                    throw new InvalidUserOperationException(ExceptionMessage.FileNotFoundAccessDenied);
                }
                FileInfo fileInfo = new FileInfo(fileLocation);
                fileName = fileInfo.Name;

                if (CustomSalesPersonFEntityList.Where(x => x.FileName == fileName).Count() == 0)
                {
                    AddFileToList(fileInfo, fileLocation);
                }
                else
                {
                    if (MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage, SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        DeleteFile(fileName);
                        CustomSalesPersonFEntityList.Remove(CustomSalesPersonFEntityList.Where(x => x.FileName == fileName).FirstOrDefault());
                        AddFileToList(fileInfo, fileLocation);
                    }
                }
            }
            catch (SqlException ex)
            {
                if (ex.Number == 2627)
                {
                    if (MessageBox.Show(ExceptionMessage.OverrideExistingFileMessage, SystemVariables.ApplicationProductName,
                            MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        DeleteFile(fileName);
                    }
                }
                else
                {
                    throw ex;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Reads the whole file into memory and appends a row for it. The size check uses whole
        /// kilobytes from integer division: 10,240,000 bytes is 10000 KB and passes, while
        /// 10,241,024 bytes is 10001 KB and is rejected with an exception that AddFile shows.
        /// </summary>
        public void AddFileToList(FileInfo fileInfo, string fileLocation)
        {
            if ((fileInfo.Length / 1024) > 10000)
            {
                throw new InvalidUserOperationException(ExceptionMessage.FileMaxSize);
            }

            byte[] newFileContent;

            using (FileStream fileStream = new FileStream(fileLocation, FileMode.Open, FileAccess.Read))
            {
                newFileContent = new byte[fileStream.Length];
                fileStream.Read(newFileContent, 0, (int)fileStream.Length);
            }

            CustomSalesPersonFEntity _FileContent = new CustomSalesPersonFEntity();
            _FileContent.VendName = SalesPersonName;
            _FileContent.FileName = fileInfo.Name;
            _FileContent.Modified = fileInfo.LastWriteTime;
            string extention = fileInfo.Extension;
            // The extension loses its dot and is upper-cased: ".pdf" becomes "PDF". A file without
            // an extension gets an empty type.
            extention = extention.Replace(".", "").ToUpper();
            _FileContent.Type = extention;
            // Size is stored in rounded kilobytes using Math.Round's default banker's rounding:
            // 1536 bytes is 1.5 and becomes 2, and 2560 bytes is 2.5 and also becomes 2.
            _FileContent.Size = Convert.ToInt64(Math.Round(Convert.ToDouble(fileInfo.Length) / 1024));
            _FileContent.UserName = CommonProperties.PL_oCurrentUser.UserName;
            // The content is stored exactly as read, with Enc set to false; nothing in this method
            // encrypts it.
            _FileContent.Enc = false;
            _FileContent.ImageFile = newFileContent;
            CustomSalesPersonFEntityList.Add(_FileContent);
        }

        /// <summary>
        /// With a name, removes that one row and stops. With null or empty, removes every row in
        /// SelectedFileList, matched by name. The multi-row path edits a copy and then replaces
        /// CustomSalesPersonFEntityList, so the grid receives one collection change.
        /// </summary>
        public void DeleteFile(string fileName)
        {
            try
            {
                if (fileName != null && !string.IsNullOrEmpty(fileName))
                {
                    // A name not in the list removes nothing.
                    CustomSalesPersonFEntityList.Remove(CustomSalesPersonFEntityList.Where(x => x.FileName == fileName).FirstOrDefault());
                    return;
                }
                if (SelectedFileList != null && SelectedFileList.Count > 0)
                {
                    ObservableCollection<CustomSalesPersonFEntity> fileLists = new ObservableCollection<CustomSalesPersonFEntity>(CustomSalesPersonFEntityList);
                    foreach (var item in SelectedFileList)
                    {
                        fileLists.Remove(CustomSalesPersonFEntityList.Where(x => x.FileName == item.FileName).FirstOrDefault());
                    }
                    CustomSalesPersonFEntityList = new ObservableCollection<CustomSalesPersonFEntity>(fileLists);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Writes each selected attachment into a folder the user picks and leaves the list
        /// unchanged. The selection is copied before the loop, so the loop does not depend on later
        /// changes to it.
        /// </summary>
        public void ExtractSalesPersonFile()
        {
            try
            {
                if (IsFilesEncryption && PasswordText == null
                    && string.IsNullOrEmpty(PasswordText))
                {
                    MessageBox.Show(ExceptionMessage.EnterPasswordForEncription, SystemVariables.ApplicationProductName);
                }
                else if (SelectedFileList != null && SelectedFileList.Count > 0)
                {
                    FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();
                    if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                    {
                        string path = string.Empty;
                        foreach (var item in new ObservableCollection<CustomSalesPersonFEntity>(SelectedFileList))
                        {
                            path = folderBrowserDialog.SelectedPath + "\\" + item.FileName;
                            ExtractFile(folderBrowserDialog.SelectedPath, item.FileName, path);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Finds the row by name, falling back to SelectedFile when there is no match. It decrypts
        /// with PasswordText when encryption is on and writes to selectedPath plus the original
        /// name, overwriting any existing file there. With withEject set, the row is then removed
        /// from the in-memory list, which persists only when the person is saved.
        /// </summary>
        public void ExtractFile(string selectedPath, string originalFileName, string modifiedFileName, bool withEject = false)
        {
            try
            {
                CustomSalesPersonFEntity fileEntity = CustomSalesPersonFEntityList != null ? CustomSalesPersonFEntityList.Where(x => x.FileName == originalFileName).FirstOrDefault() : null;
                byte[] fileContent = (fileEntity ?? SelectedFile).ImageFile;
                if (IsFilesEncryption && PasswordText != null && !string.IsNullOrEmpty(PasswordText))
                {
                    fileContent = encryptionSHA512.EncryptOrDecrypt(fileContent, PasswordText, EncryptionSHA512.CryptoAction.ActionDecrypt);
                }
                using (FileStream fileStream = new FileStream(selectedPath + "\\" + originalFileName, FileMode.Create, FileAccess.Write))
                {
                    fileStream.Write(fileContent, 0, fileContent.Length);
                    fileStream.Close();
                }
                if (withEject)
                {
                    DeleteFile(originalFileName);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Works like extract, but each written file is also removed from the attachment list.
        /// Iterating over a copy keeps the loop stable if the selection changes as rows are
        /// removed.
        /// </summary>
        public void EjectSalesPersonFile()
        {
            try
            {
                if (IsFilesEncryption && string.IsNullOrEmpty(PasswordText))
                {
                    MessageBox.Show(ExceptionMessage.EnterPasswordForEncription, SystemVariables.ApplicationProductName);
                }
                else if (SelectedFileList != null && SelectedFileList.Count > 0)
                {
                    FolderBrowserDialog folderBrowserDialog = new FolderBrowserDialog();
                    if (folderBrowserDialog.ShowDialog() == DialogResult.OK)
                    {
                        string path = string.Empty;
                        foreach (var item in new ObservableCollection<CustomSalesPersonFEntity>(SelectedFileList))
                        {
                            path = folderBrowserDialog.SelectedPath + "\\" + item.FileName;
                            ExtractFile(folderBrowserDialog.SelectedPath, item.FileName, path, true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Flips both flags together, so they stay in step only as long as they start equal.
        /// </summary>
        public void FilesEncryption()
        {
            IsFilesEncryption = !IsFilesEncryption;
            IsPasswordVisible = !IsPasswordVisible;
        }

        /// <summary>
        /// Reloads the province names for the drop-down. The method is async void, so callers carry
        /// on before the list arrives.
        /// </summary>
        private async void BindProvince()
        {
            try
            {
                var result = await _provinceDB.GetAllProvinces();
                List<ProvinceEntity> provinceList = new List<ProvinceEntity>(result);
                if (provinceList != null)
                {
                    ProvinceList = new ObservableCollection<string>(from p in provinceList select p.Province);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Spreads TargetAmount over the twelve budgets and puts the rounding difference in
        /// Budget12. Each budget setter recalculates TargetAmount, so the original amount is saved
        /// first and restored before Budget12 is computed. Example: 1000 gives 83.33 for the first
        /// eleven periods and 1000 − 916.63 = 83.37 for the last, and the final total is 1000
        /// again.
        /// </summary>
        public void AllocateBudgeToPeriods()
        {
            if (TargetAmount != 0 && IsTargetsChecked == true)
            {
                var amount = TargetAmount;
                var amountToPeriod = Math.Round(TargetAmount / 12, 2);
                Budget1 = Budget2 = Budget3 = Budget4 = Budget5 = Budget6 = Budget7 = Budget8 = Budget9 = Budget10 = Budget11 = amountToPeriod;
                TargetAmount = amount;
                Budget12 = TargetAmount - (amountToPeriod * 11);
            }
            else
            {
                // A zero amount or unchecked targets clears every budget, which also sets
                // TargetAmount to 0 through TotalBudgets.
                Budget1 = Budget2 = Budget3 = Budget4 = Budget5 = Budget6 = Budget7 = Budget8 = Budget9 = Budget10 = Budget11 = Budget12 = 0;
            }
            ControlValidation();
        }

        /// <summary>
        /// Runs from every budget setter, so TargetAmount always reflects the current twelve
        /// values.
        /// </summary>
        public void TotalBudgets()
        {
            TargetAmount = Budget1 + Budget2 + Budget3 + Budget4 + Budget5 + Budget6 + Budget7 + Budget8 + Budget9 + Budget10 + Budget11 + Budget12;
            ControlValidation();
        }

        /// <summary>
        /// Moves SelectedSalesPerson to the first person in AllSalesPersons whose name contains the
        /// text, ignoring case; it does not filter the grid. Empty text falls back to SearchText,
        /// and if that is also empty the first person is chosen. When IsActive is false, inactive
        /// people are skipped. Example: "jo" against John, Mary and Joan selects John; no match
        /// sets the selection to null.
        /// </summary>
        private void SearchRow(string searchText)
        {
            if (string.IsNullOrEmpty(searchText))
            {
                searchText = SearchText;
            }

            if (AllSalesPersons != null)
            {
                ObservableCollection<SalesPersonEntity> salesPersons;

                if (!string.IsNullOrEmpty(searchText))
                {
                    salesPersons = new ObservableCollection<SalesPersonEntity>(
                        AllSalesPersons.Where(x => x.SalesName.ToLower().Contains(searchText.ToLower()))
                        );
                }
                else
                {
                    salesPersons = new ObservableCollection<SalesPersonEntity>(AllSalesPersons);
                }
                if (!IsActive)
                {
                    salesPersons = new ObservableCollection<SalesPersonEntity>(salesPersons.Where(t => t.Inactive == false));
                }

                SelectedSalesPerson = salesPersons.Any() ? salesPersons[0] : null;
            }
        }

        /// <summary>
        /// Resets the form fields, flags, budgets and picture. Every setter still runs, so
        /// ControlValidation, TotalBudgets and SearchRow fire during the reset. The chained
        /// assignment runs right to left, starting with Notes.
        /// </summary>
        public void ClearForm()
        {
            LastUpdated = SalesPersonName = Street1 = Street2 = City = Province = Postal = Phone = Mobile = Skype = Email = Facebook = Skype = PasswordText = Fax = Linkdin =
                SearchText = SelectedCountry = Notes = string.Empty;

            IsInactiveChecked = IsTargetsChecked = IsTargetsCheckedVisible = false;
            Budget1 = Budget2 = Budget3 = Budget4 = Budget5 = Budget6 = Budget7 = Budget8 = Budget9 = Budget10 = Budget11 = Budget12 = TargetAmount = 0;


            salesPersonsTEntity = null;
            SalesPersonImg = null;
            SalesPersonImgToBind = null;
        }

        /// <summary>
        /// Raises the close event and then reloads the grid.
        /// </summary>
        public void CloseAddEditSalesPersonForm()
        {
            EventCloseAddEditSalesPersonForm();
            RefreshForm();
        }

        /// <summary>
        /// Builds a mailto link, adding the scheme unless the address already starts with it in any
        /// letter case. It then appends the optional subject and body as query parts without
        /// escaping. With both given, the link is mailto:address?subject=S&amp;body=B; with only a
        /// body it is mailto:address?body=B. Returns false if the shell launch throws.
        /// </summary>
        public bool OpenEmail(string emailAddress, string subject = "", string body = "")
        {
            bool isOpen = true;
            string mailTo = emailAddress;
            if (!mailTo.ToLower().StartsWith("mailto:"))
            {
                mailTo = "mailto:" + mailTo;
            }

            if (subject != "")
            {
                mailTo += "?subject=" + subject;
            }

            if (body != "")
            {
                mailTo += (subject == "" ? "?" : "&") + "body=" + body;
            }

            try
            {
                System.Diagnostics.Process.Start(mailTo);
            }
            catch (Exception)
            {
                isOpen = false;
            }
            return isOpen;
        }

        /// <summary>
        /// Sets captions and tab visibility for the chosen mode. Technician mode hides the
        /// customer/item and commission tabs.
        /// </summary>
        private void FormSettingForSetupWorkshop(bool isWorkshopTechnician)
        {
            try
            {
                IsWorkshopTechnician = isWorkshopTechnician;
                if (IsWorkshopTechnician)
                {
                    InactivePerson = "Inactive Technician";
                    HeaderInformationFor = SystemVariables.WorkshopTechnicianInfo;
                    PersonSince = "Technician Since:";
                    SalesPersonTitle = "Setup Technician";
                    SalesPersonsTitle = "Setup Technicians";
                    IsCustItemVisible = IsCommissionTabVisible = false;
                    TargetsCheckedContent = "Set Sales Targets for this Technician";
                }
                else
                {
                    InactivePerson = "Inactive Sales Person";
                    HeaderInformationFor = SystemVariables.SalesPersonInfo;
                    PersonSince = "Sales Person Since:";
                    SalesPersonTitle = "Sales Person";
                    SalesPersonsTitle = "Sales Persons";
                    IsCustItemVisible = IsCommissionTabVisible = true;
                    TargetsCheckedContent = "Set Sales Targets for this Sales Person";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Appends one commission band that starts a cent above the given bound: ValueTo 500 gives
        /// a new band from 500.01 with ValueTo 0. The band is added only while SelectedTarget.Count
        /// is 0, and setting it to 1 afterwards stops a repeat call from adding another band for
        /// the same selection. A null SelectedTarget raises an exception that the catch shows.
        /// </summary>
        public void AddNewRow(decimal ValueTo = 0)
        {
            try
            {
                if (this.TargetsDataList == null)
                {
                    this.TargetsDataList = new ObservableCollection<SalesPersonsCommissionEntity>();
                }
                if (SelectedTarget.Count == 0)
                {
                    var selObj = new SalesPersonsCommissionEntity();
                    selObj.ValueFrom = ValueTo + ((Convert.ToDecimal(0.01)));
                    selObj.OldValueFrom = ValueTo + ((Convert.ToDecimal(0.01)));
                    selObj.ValueTo = 0;
                    selObj.OldValueTo = 0;
                    selObj.DiscPerc = 0;
                    this.TargetsDataList.Add(selObj);
                    SelectedTarget.Count = 1;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Moves every ticked row from the excluded list into the included list, then saves the
        /// whole included list. The copies carry only part number and description. Removals wait
        /// for a second loop because removing from a collection inside its own foreach throws.
        /// BindData must have filled both lists first.
        /// </summary>
        public async void IncludeInventory()
        {
            try
            {
                ObservableCollection<InvEntity> tempList = new ObservableCollection<InvEntity>();
                InvEntity temp;
                foreach (var value in ExcludedInventories)
                {
                    if (value.Select)
                    {
                        temp = new InvEntity();
                        temp.PartNumber = value.PartNumber;
                        temp.Desc = value.Desc;
                        IncludedInventories.Add(temp);
                        tempList.Add(value);
                    }
                }
                foreach (var value in tempList)
                {
                    ExcludedInventories.Remove(value);
                }
                await _salesPersonsDB.SaveIncludedInvs(IncludedInventories.ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Mirror of IncludeInventory. The included list left after the move is what gets saved.
        /// </summary>
        public async void ExcludeInventory()
        {
            try
            {
                ObservableCollection<InvEntity> tempList = new ObservableCollection<InvEntity>();
                InvEntity temp;
                foreach (var value in IncludedInventories)
                {
                    if (value.Select)
                    {
                        temp = new InvEntity();
                        temp.PartNumber = value.PartNumber;
                        temp.Desc = value.Desc;
                        ExcludedInventories.Add(temp);
                        tempList.Add(value);
                    }
                }
                foreach (var value in tempList)
                {
                    IncludedInventories.Remove(value);
                }
                await _salesPersonsDB.SaveIncludedInvs(IncludedInventories.ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same pattern for customers. The copies are unticked, so they arrive in the other list
        /// unselected.
        /// </summary>
        public async void IncludeCustomer()
        {
            try
            {
                ObservableCollection<CustomerEntity> tempList = new ObservableCollection<CustomerEntity>();
                CustomerEntity temp;
                foreach (var value in ExcludedCustomers)
                {
                    if (value.Select)
                    {
                        temp = new CustomerEntity();
                        temp.CustomerName = value.CustomerName;
                        temp.CustomerDesc = value.CustomerDesc;
                        temp.Select = false;
                        IncludedCustomers.Add(temp);
                        tempList.Add(value);
                    }
                }
                foreach (var value in tempList)
                {
                    ExcludedCustomers.Remove(value);
                }
                await _salesPersonsDB.SaveIncludedCustomers(IncludedCustomers.ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Mirror of IncludeCustomer. Saving the reduced included list records the exclusions.
        /// </summary>
        public async void ExcludeCustomer()
        {
            try
            {
                ObservableCollection<CustomerEntity> tempList = new ObservableCollection<CustomerEntity>();
                CustomerEntity temp;
                foreach (var value in IncludedCustomers)
                {
                    if (value.Select)
                    {
                        temp = new CustomerEntity();
                        temp.CustomerName = value.CustomerName;
                        temp.CustomerDesc = value.CustomerDesc;
                        temp.Select = false;
                        ExcludedCustomers.Add(temp);
                        tempList.Add(value);
                    }
                }
                foreach (var value in tempList)
                {
                    IncludedCustomers.Remove(value);
                }
                await _salesPersonsDB.SaveIncludedCustomers(IncludedCustomers.ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the band list with a single zeroed band stamped with the current TargetID.
        /// </summary>
        private void GetBlankRowForValuesTab()
        {
            try
            {
                TargetsDataList = new ObservableCollection<SalesPersonsCommissionEntity>();
                TargetsDataList.Add(new SalesPersonsCommissionEntity()
                {
                    UID = TargetID,
                    ValueFrom = Convert.ToDecimal(0.00),
                    ValueTo = Convert.ToDecimal(0.00),
                    DiscPerc = Convert.ToDecimal(0.00)
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Returns no error text for any column. Each query raises a change notice for
        /// IsOKButtonEnabled, so its computed getter is read again whenever this indexer is
        /// consulted.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsOKButtonEnabled");
                return string.Empty;
            }
        }


        /// <summary>
        /// Sets the report defaults: a one-year window starting at the session date, summary layout
        /// and document level. It then reloads the picker. Rerunning it through
        /// ShowInActiveCheckedCommand resets these choices as well.
        /// </summary>
        public void LoadDataForReport()
        {
            StartDate = SD.mSysVariables.dteSessionDate;
            FinishDate = SD.mSysVariables.dteSessionDate.AddYears(1);
            _sPCommissionReport = new SPCommissionReport();
            IsSummary = IsDocumentLevel = true;
            RefeshFormForReport();
        }

        /// <summary>
        /// Loads people using the inactive toggle and keeps those matching this instance's mode. It
        /// then reads whether line level is available and rechecks the OK button.
        /// </summary>
        public async void RefeshFormForReport()
        {
            var resultSalesPersonList = await _salesPersonsDB.GetSalesPersonList(IsShowInactiveChecked);
            SalesPersonsReportList = new ObservableCollection<SalesPersonEntity>(resultSalesPersonList);
            SalesPersonsReportList = new ObservableCollection<SalesPersonEntity>(SalesPersonsReportList.Where(x => x.IsWorkshopTechnician == IsWorkshopTechnician).ToList());
            IsSPLevelEnable = await _salesPersonsDB.GetARSalesPersonLevel();
            _arSalesPerRepCommission = new arSalesPerRepCommission();
            ValidationCheck();
        }


        /// <summary>
        /// Requires SelectedSalesPersonsList to be non-null. An empty selection disables the report
        /// OK button.
        /// </summary>
        public void ValidationCheck()
        {
            IsReportOKEnable = SelectedSalesPersonsList.Count() > 0;
        }

        /// <summary>
        /// A start equal to the finish is allowed; only a later start is refused. LoadQuery awaits
        /// nothing, so it runs to the LoadReport call before returning. LoadReport's work after its
        /// first await is outside this catch.
        /// </summary>
        public void ReportOKClick()
        {
            if (StartDate > FinishDate)
            {
                MessageBox.Show(ExceptionMessage.MaxStartDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }
            try
            {
                LoadQuery();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Copies the report options into a new query object and joins the selected names with
        /// commas. A and B give "A,B," and TrimEnd leaves "A,B". The OK button is enabled only with
        /// a selection, so the list is normally non-empty here.
        /// </summary>
        public async void LoadQuery()
        {
            _sPCommissionReport = new SPCommissionReport();
            _sPCommissionReport.IsOptSummary = IsSummary;
            _sPCommissionReport.IsOptDetailChecked = IsDetail;
            _sPCommissionReport.IsSPLineLevel = IsLineLevel;
            _sPCommissionReport.SQStart = StartDate;
            _sPCommissionReport.SQEnd = FinishDate;

            if (SelectedSalesPersonsList != null && SelectedSalesPersonsList.Count > 0)
            {
                foreach (var item in SelectedSalesPersonsList)
                {
                    _sPCommissionReport.SalesPersonNameList += item.SalesName + ",";
                }
            }
            _sPCommissionReport.SalesPersonNameList = _sPCommissionReport.SalesPersonNameList.TrimEnd(',');
            this.LoadReport(_sPCommissionReport, this.IsReduceRevenue);
        }

        /// <summary>
        /// Fetches the commission rows and copies them into the typed dataset for the chosen
        /// layout. It then merges that dataset into a new report object, sets the header fields and
        /// raises EventOpenActiveReportViewer. With no rows, a warning is shown and nothing opens.
        /// </summary>
        public async void LoadReport(SPCommissionReport spCommissionReport, bool isApplyDiscount)
        {

            var result = await _salesPersonsDB.GetSalesPersonCommissionData(spCommissionReport, isApplyDiscount);
            _resultSPCommissionReport = new ObservableCollection<SPCommissionReport>(result);

            try
            {
                // Header dates use the culture's short date pattern plus its long time pattern,
                // for example "M/d/yyyy h:mm:ss tt" under en-US.
                string dateShortNLongTimePattern = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + " " + CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern;
                if (spCommissionReport.IsOptSummary)
                {
                    dsSalesRepCommissionSummary _SalesPersonCommission = new dsSalesRepCommissionSummary();

                    if (_resultSPCommissionReport == null || _resultSPCommissionReport.Count == 0)
                    {
                        MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                        return;
                    }


                    foreach (var item in _resultSPCommissionReport)
                    {
                        // Rows.Add() with no values appends an empty row that is then filled by
                        // column name. These names must match the typed dataset's columns.
                        var newRow = _SalesPersonCommission.Tables[0].Rows.Add();
                        newRow["SalesPersonName"] = item.SalesPersonName;
                        newRow["Revenue"] = item.Revenue;
                        newRow["GrossGP"] = item.GrossGP;
                        newRow["Margin"] = item.Margin;
                        newRow["Commissionable"] = item.Commissionable;
                        newRow["Commission"] = item.Commission;
                    }

                    _arSalesPerRepCommissionSummary =  new Report.CS.Reports.arSalesPerRepCommissionSummary();
                    _arSalesPerRepCommissionSummary.dsSalesRepCommissionSummary1.Merge(_SalesPersonCommission);
                    _arSalesPerRepCommissionSummary.CoName.Value = SystemVariables.PL_CurrentCompanyName;
                    _arSalesPerRepCommissionSummary.StartDate.Value = StartDate.ToString(dateShortNLongTimePattern);
                    _arSalesPerRepCommissionSummary.EndDate.Value = FinishDate.ToString(dateShortNLongTimePattern);
                    _arSalesPerRepCommissionSummary.ReportFooter.Value = "Powered by Contoso Ledger Ltd® - ©2017(www.vendor.example)";
                    // Only the summary report receives the line-level and overall-discount flags.
                    _arSalesPerRepCommissionSummary.isSPLineLevel = IsLineLevel;
                    _arSalesPerRepCommissionSummary.isApplyOverallDiscount = IsReduceRevenue;
                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
                else
                {
                    dsSalesRepCommission _SalesPersonCommission = new dsSalesRepCommission();

                    if (_resultSPCommissionReport == null || _resultSPCommissionReport.Count == 0)
                    {
                        MessageBox.Show(ExceptionMessage.DataNotFoundForReport, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                        return;
                    }

                    foreach (var item in _resultSPCommissionReport)
                    {
                        // The detail layout also carries journal date, paid date, invoice document
                        // id and customer for each row.
                        var newRow = _SalesPersonCommission.Tables[0].Rows.Add();
                        newRow["JournalDate"] = item.JournalDate;
                        newRow["PaidDate"] = item.PaidDate;
                        newRow["InvDocID"] = item.InvDocID;
                        newRow["SalesPersonName"] = item.SalesPersonName;
                        newRow["Revenue"] = item.Revenue;
                        newRow["GrossGP"] = item.GrossGP;
                        newRow["Margin"] = item.Margin;
                        newRow["Commissionable"] = item.Commissionable;
                        newRow["Commission"] = item.Commission;
                        newRow["Customer"] = item.Customer;
                    }
                    _arSalesPerRepCommission = new arSalesPerRepCommission();
                    _arSalesPerRepCommission.dsSalesRepCommission1.Merge(_SalesPersonCommission);
                    _arSalesPerRepCommission.CoName.Value = SystemVariables.PL_CurrentCompanyName;
                    _arSalesPerRepCommission.StartDate.Value = StartDate.ToString(dateShortNLongTimePattern);
                    _arSalesPerRepCommission.EndDate.Value = FinishDate.ToString(dateShortNLongTimePattern);
                    _arSalesPerRepCommission.ReportFooter.Value =
                        "Powered by Contoso Ledger Ltd® - ©2017(www.vendor.example)";

                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }


        }

        /// <summary>
        /// The flag is cleared before the query reruns, so the next close raises the event and
        /// actually closes.
        /// </summary>
        public void CloseSalesPersonRepCommission()
        {
            if (IsFromRedo)
            {
                IsFromRedo = false;
                LoadQuery();
                return;
            }
            if (EventCloseSalesPersonRepCommission != null)
            {
                EventCloseSalesPersonRepCommission();
            }
        }

        /// <summary>
        /// Selects every person in the report list. The setter already reruns ValidationCheck, so
        /// the second call gives the same result.
        /// </summary>
        public void SelectAllClick()
        {
            SelectedSalesPersonsList = new ObservableCollection<SalesPersonEntity>(SalesPersonsReportList.ToList());
            ValidationCheck();
        }

        /// <summary>
        /// Builds a separate sales person view model, whose constructor starts its own list load,
        /// and hands it to the handler. That instance's include/exclude collections stay null until
        /// its BindData runs.
        /// </summary>
        public void CommissionClick()
        {

            salesPersonsViewModel = new SalesPersonsViewModel(false, false);
            if (EventOpenCustInvIncludeExclude != null)
            {
                EventOpenCustInvIncludeExclude(salesPersonsViewModel);
            }
        }

        /// <summary>
        /// Loads inventory and customers, then splits each list by its exclusion flag: rows with
        /// the flag true go to the excluded collections and the rest to the included ones.
        /// </summary>
        public async void BindData()
        {
            try
            {
                var resultInv = await _salesPersonsDB.GetInventoryForSalesPerson();
                InventoryList = new List<InvEntity>(resultInv);
                var resultCus = await _salesPersonsDB.GetCustomerForSalesPerson();
                CustomerList = new List<CustomerEntity>(resultCus);

                IncludedInventories = new ObservableCollection<InvEntity>(InventoryList.Where(x => x.IsExclCommission == false));
                ExcludedInventories = new ObservableCollection<InvEntity>(InventoryList.Where(x => x.IsExclCommission == true));
                IncludedCustomers = new ObservableCollection<CustomerEntity>(CustomerList.Where(x => x.IsCustExclCommission == false));
                ExcludedCustomers = new ObservableCollection<CustomerEntity>(CustomerList.Where(x => x.IsCustExclCommission == true));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void ReduceRevenue()
        {

        }
    }
}
