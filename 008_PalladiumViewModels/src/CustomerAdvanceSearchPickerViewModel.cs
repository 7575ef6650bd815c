/*
 * Backs a customer picker dialog that searches customers by free text against one chosen field and
 * hands the picked customer's name back to the owner of the dialog. On construction it starts an
 * asynchronous load of eighteen configurable column captions from the option-field store and
 * preselects the no-name-contact filter. Until that load finishes, and for any caption that comes
 * back empty, the headers read Field1 through Field18. The refresh command builds a query entity
 * from the search text and the first checked filter flag, fetches matching rows through the shared
 * CommonAccessDB instance, and replaces the bound result collection, sorted by the column that
 * matches that flag. Selecting a row enables the select button, and the pick command copies the
 * chosen name into CustomerPickerTextSearch before raising EventPickCustomerAdvanceForm so the
 * owner can close the dialog and read it.
 */
using Palladium.CustomControls;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Windows;
using Palladium.Common.Shared;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Every settable property here raises PropertyChanged through the base class's
    /// expression-based RaisePropertyChanged. The setters do not compare old and new values, so
    /// bindings are notified on each assignment, even a repeated one.
    /// </summary>
    public class CustomerAdvanceSearchPickerViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// Starts as an empty string, while the other seventeen header fields start as null. Both
        /// values fail the string.IsNullOrEmpty test and fall back to the FieldN default, so the
        /// difference never shows through the property.
        /// </summary>
        private string _fieldOneHeader = string.Empty;
        public string FieldOneHeader
        {
            // Falls back to a fixed caption when nothing usable has been configured. For example,
            // if FieldNameSettings assigns an empty Doc1, the column still shows Field1 rather
            // than a blank header. The same pattern repeats for all eighteen headers.
            get
            {
                if (!string.IsNullOrEmpty(_fieldOneHeader))
                    return _fieldOneHeader;
                else
                    return "Field1";
            }
            set
            {
                // The raw value is stored as given, so setting null or empty later restores the
                // default caption on the next read.
                this._fieldOneHeader = value;
                RaisePropertyChanged(() => this.FieldOneHeader);
            }
        }

        private string _fieldTwoHeader;
        /// <summary>
        /// Same fallback rule as FieldOneHeader, with Field2 as the default caption;
        /// FieldNameSettings fills it from Doc2.
        /// </summary>
        public string FieldTwoHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTwoHeader))
                    return _fieldTwoHeader;
                else
                    return "Field2";
            }
            set
            {
                this._fieldTwoHeader = value;
                RaisePropertyChanged(() => this.FieldTwoHeader);
            }
        }

        private string _fieldThreeHeader;
        public string FieldThreeHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldThreeHeader))
                    return _fieldThreeHeader;
                else
                    return "Field3";
            }
            set
            {
                this._fieldThreeHeader = value;
                RaisePropertyChanged(() => this.FieldThreeHeader);
            }
        }

        private string _fieldFourHeader;
        public string FieldFourHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFourHeader))
                    return _fieldFourHeader;
                else
                    return "Field4";
            }
            set
            {
                this._fieldFourHeader = value;
                RaisePropertyChanged(() => this.FieldFourHeader);
            }
        }

        private string _fieldFiveHeader;
        public string FieldFiveHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFiveHeader))
                    return _fieldFiveHeader;
                else
                    return "Field5";
            }
            set
            {
                this._fieldFiveHeader = value;
                RaisePropertyChanged(() => this.FieldFiveHeader);
            }
        }

        private string _fieldSixHeader;
        public string FieldSixHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSixHeader))
                    return _fieldSixHeader;
                else
                    return "Field6";
            }
            set
            {
                this._fieldSixHeader = value;
                RaisePropertyChanged(() => this.FieldSixHeader);
            }
        }

        private string _fieldSevenHeader;
        public string FieldSevenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSevenHeader))
                    return _fieldSevenHeader;
                else
                    return "Field7";
            }
            set
            {
                this._fieldSevenHeader = value;
                RaisePropertyChanged(() => this.FieldSevenHeader);
            }
        }

        private string _fieldEightHeader;
        public string FieldEightHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldEightHeader))
                    return _fieldEightHeader;
                else
                    return "Field8";
            }
            set
            {
                this._fieldEightHeader = value;
                RaisePropertyChanged(() => this.FieldEightHeader);
            }
        }

        private string _fieldNineHeader;
        public string FieldNineHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldNineHeader))
                    return _fieldNineHeader;
                else
                    return "Field9";
            }
            set
            {
                this._fieldNineHeader = value;
                RaisePropertyChanged(() => this.FieldNineHeader);
            }
        }

        private string _fieldTenHeader;
        public string FieldTenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTenHeader))
                    return _fieldTenHeader;
                else
                    return "Field10";
            }
            set
            {
                this._fieldTenHeader = value;
                RaisePropertyChanged(() => this.FieldTenHeader);
            }
        }

        private string _fieldElevenHeader;
        public string FieldElevenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldElevenHeader))
                    return _fieldElevenHeader;
                else
                    return "Field11";
            }
            set
            {
                this._fieldElevenHeader = value;
                RaisePropertyChanged(() => this.FieldElevenHeader);
            }
        }

        private string _fieldTwelveHeader;
        public string FieldTwelveHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTwelveHeader))
                    return _fieldTwelveHeader;
                else
                    return "Field12";
            }
            set
            {
                this._fieldTwelveHeader = value;
                RaisePropertyChanged(() => this.FieldTwelveHeader);
            }
        }

        private string _fieldThirteenHeader;
        public string FieldThirteenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldThirteenHeader))
                    return _fieldThirteenHeader;
                else
                    return "Field13";
            }
            set
            {
                this._fieldThirteenHeader = value;
                RaisePropertyChanged(() => this.FieldThirteenHeader);
            }
        }

        private string _fieldFourteenHeader;
        public string FieldFourteenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFourteenHeader))
                    return _fieldFourteenHeader;
                else
                    return "Field14";
            }
            set
            {
                this._fieldFourteenHeader = value;
                RaisePropertyChanged(() => this.FieldFourteenHeader);
            }
        }

        private string _fieldFifteenHeader;
        public string FieldFifteenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFifteenHeader))
                    return _fieldFifteenHeader;
                else
                    return "Field15";
            }
            set
            {
                this._fieldFifteenHeader = value;
                RaisePropertyChanged(() => this.FieldFifteenHeader);
            }
        }

        private string _fieldSixteenHeader;
        public string FieldSixteenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSixteenHeader))
                    return _fieldSixteenHeader;
                else
                    return "Field16";
            }
            set
            {
                this._fieldSixteenHeader = value;
                RaisePropertyChanged(() => this.FieldSixteenHeader);
            }
        }

        private string _fieldSeventeenHeader;
        public string FieldSeventeenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSeventeenHeader))
                    return _fieldSeventeenHeader;
                else
                    return "Field17";
            }
            set
            {
                this._fieldSeventeenHeader = value;
                RaisePropertyChanged(() => this.FieldSeventeenHeader);
            }
        }

        private string _fieldEighteenHeader;
        /// <summary>
        /// Last of the captions; FieldNameSettings fills it from Doc18, and the fallback reads
        /// Field18.
        /// </summary>
        public string FieldEighteenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldEighteenHeader))
                    return _fieldEighteenHeader;
                else
                    return "Field18";
            }
            set
            {
                this._fieldEighteenHeader = value;
                RaisePropertyChanged(() => this.FieldEighteenHeader);
            }
        }

        private string _advanceSearchText;
        /// <summary>
        /// Free text typed by the user. RefreshCustomerAdvanceSearchData refuses to query while it
        /// is null or empty, and ClearAdvanceSearchTextClick resets it to empty.
        /// </summary>
        public string AdvanceSearchText
        {
            get
            {
                return _advanceSearchText;
            }

            set
            {
                _advanceSearchText = value;
                RaisePropertyChanged(() => this.AdvanceSearchText);
            }
        }

        /// <summary>
        /// Flags One through Eighteen choose which numbered custom field to search and sort by.
        /// Flag N maps to the filter name strFieldN in the query and to the FieldN column of each
        /// result row. Nothing here clears the other flags when one is set, so several can be true
        /// at once; the refresh logic then uses only the earliest true flag in its if chains.
        /// </summary>
        private bool _isOneChecked;
        public bool IsOneChecked
        {
            get
            {
                return _isOneChecked;
            }
            set
            {
                this._isOneChecked = value;
                RaisePropertyChanged(() => this.IsOneChecked);
            }
        }

        private bool _isTwoChecked;
        public bool IsTwoChecked
        {
            get
            {
                return _isTwoChecked;
            }
            set
            {
                this._isTwoChecked = value;
                RaisePropertyChanged(() => this.IsTwoChecked);
            }
        }

        private bool _isThreeChecked;
        public bool IsThreeChecked
        {
            get
            {
                return _isThreeChecked;
            }
            set
            {
                this._isThreeChecked = value;
                RaisePropertyChanged(() => this.IsThreeChecked);
            }
        }

        private bool _isFourChecked;
        public bool IsFourChecked
        {
            get
            {
                return _isFourChecked;
            }
            set
            {
                this._isFourChecked = value;
                RaisePropertyChanged(() => this.IsFourChecked);
            }
        }

        private bool _isFiveChecked;
        public bool IsFiveChecked
        {
            get
            {
                return _isFiveChecked;
            }
            set
            {
                this._isFiveChecked = value;
                RaisePropertyChanged(() => this.IsFiveChecked);
            }
        }

        private bool _isSixChecked;
        public bool IsSixChecked
        {
            get
            {
                return _isSixChecked;
            }
            set
            {
                this._isSixChecked = value;
                RaisePropertyChanged(() => this.IsSixChecked);
            }
        }

        private bool _isSevenChecked;
        public bool IsSevenChecked
        {
            get
            {
                return _isSevenChecked;
            }
            set
            {
                this._isSevenChecked = value;
                RaisePropertyChanged(() => this.IsSevenChecked);
            }
        }

        private bool _isEightChecked;
        public bool IsEightChecked
        {
            get
            {
                return _isEightChecked;
            }
            set
            {
                this._isEightChecked = value;
                RaisePropertyChanged(() => this.IsEightChecked);
            }
        }

        private bool _isNineChecked;
        public bool IsNineChecked
        {
            get
            {
                return _isNineChecked;
            }
            set
            {
                this._isNineChecked = value;
                RaisePropertyChanged(() => this.IsNineChecked);
            }
        }

        private bool _isTenChecked;
        public bool IsTenChecked
        {
            get
            {
                return _isTenChecked;
            }
            set
            {
                this._isTenChecked = value;
                RaisePropertyChanged(() => this.IsTenChecked);
            }
        }

        private bool _isElevenChecked;
        public bool IsElevenChecked
        {
            get
            {
                return _isElevenChecked;
            }
            set
            {
                this._isElevenChecked = value;
                RaisePropertyChanged(() => this.IsElevenChecked);
            }
        }

        private bool _isTwelveChecked;
        public bool IsTwelveChecked
        {
            get
            {
                return _isTwelveChecked;
            }
            set
            {
                this._isTwelveChecked = value;
                RaisePropertyChanged(() => this.IsTwelveChecked);
            }
        }

        private bool _isThirteenChecked;
        public bool IsThirteenChecked
        {
            get
            {
                return _isThirteenChecked;
            }
            set
            {
                this._isThirteenChecked = value;
                RaisePropertyChanged(() => this.IsThirteenChecked);
            }
        }

        private bool _isFourteenChecked;
        public bool IsFourteenChecked
        {
            get
            {
                return _isFourteenChecked;
            }
            set
            {
                this._isFourteenChecked = value;
                RaisePropertyChanged(() => this.IsFourteenChecked);
            }
        }

        private bool _isFifteenChecked;
        public bool IsFifteenChecked
        {
            get
            {
                return _isFifteenChecked;
            }
            set
            {
                this._isFifteenChecked = value;
                RaisePropertyChanged(() => this.IsFifteenChecked);
            }
        }

        private bool _isSixteenChecked;
        public bool IsSixteenChecked
        {
            get
            {
                return _isSixteenChecked;
            }
            set
            {
                this._isSixteenChecked = value;
                RaisePropertyChanged(() => this.IsSixteenChecked);
            }
        }

        private bool _isSeventeenChecked;
        public bool IsSeventeenChecked
        {
            get
            {
                return _isSeventeenChecked;
            }
            set
            {
                this._isSeventeenChecked = value;
                RaisePropertyChanged(() => this.IsSeventeenChecked);
            }
        }

        /// <summary>
        /// Lowest in priority: this flag decides the filter and the sort only when every other flag
        /// is false.
        /// </summary>
        private bool _isEighteenChecked;
        public bool IsEighteenChecked
        {
            get
            {
                return _isEighteenChecked;
            }
            set
            {
                this._isEighteenChecked = value;
                RaisePropertyChanged(() => this.IsEighteenChecked);
            }
        }

        /// <summary>
        /// Set to true by the constructor and tested first in both if chains of
        /// RefreshCustomerAdvanceSearchData. While it stays true it overrides every other flag:
        /// results are filtered as NoNameContact and sorted by CustomerName.
        /// </summary>
        private bool _isNoNameContactChecked;
        public bool IsNoNameContactChecked
        {
            get
            {
                return _isNoNameContactChecked;
            }
            set
            {
                this._isNoNameContactChecked = value;
                RaisePropertyChanged(() => this.IsNoNameContactChecked);
            }
        }

        /// <summary>
        /// Second in priority after IsNoNameContactChecked. When it is the first true flag, the
        /// query uses AllAddress and the results are sorted by CustomerName.
        /// </summary>
        private bool _isAllAddressChecked;
        public bool IsAllAddressChecked
        {
            get
            {
                return _isAllAddressChecked;
            }
            set
            {
                this._isAllAddressChecked = value;
                RaisePropertyChanged(() => this.IsAllAddressChecked);
            }
        }

        /// <summary>
        /// Third in priority; maps to AllPhone and, like the two flags before it, sorts results by
        /// CustomerName.
        /// </summary>
        private bool _isAllPhoneChecked;
        public bool IsAllPhoneChecked
        {
            get
            {
                return _isAllPhoneChecked;
            }
            set
            {
                this._isAllPhoneChecked = value;
                RaisePropertyChanged(() => this.IsAllPhoneChecked);
            }
        }

        /// <summary>
        /// Public field that holds the pick result and raises no change notification.
        /// CustomerAdvanceSearchPickClick writes it just before raising
        /// EventPickCustomerAdvanceForm, so a handler of that event reads the new value. A
        /// cancelled pick leaves it as it was.
        /// </summary>
        public string CustomerPickerTextSearch = string.Empty;

        private ObservableCollection<CustomerAdvSearchPickerCustomEntity> _customerAdvanceSearchData;
        /// <summary>
        /// Rows shown in the result grid. RefreshCustomerAdvanceSearchData swaps in a new
        /// collection instead of editing this one, while ClearAdvanceSearchTextClick clears the
        /// current instance in place. The constructor creates an empty collection so that Clear has
        /// an instance to act on before any search has run.
        /// </summary>
        public ObservableCollection<CustomerAdvSearchPickerCustomEntity> CustomerAdvanceSearchData
        {
            get { return _customerAdvanceSearchData; }
            set
            {
                _customerAdvanceSearchData = value;
                RaisePropertyChanged(() => this.CustomerAdvanceSearchData);
            }
        }

        private CustomerAdvSearchPickerCustomEntity _selectedCustomerAdvanceSearchData;
        /// <summary>
        /// Row highlighted in the result grid; on OK its CustomerName becomes the pick result.
        /// </summary>
        public CustomerAdvSearchPickerCustomEntity SelectedCustomerAdvanceSearchData
        {
            get { return _selectedCustomerAdvanceSearchData; }
            set
            {
                _selectedCustomerAdvanceSearchData = value;
                RaisePropertyChanged(() => this.SelectedCustomerAdvanceSearchData);
                // Keeps the select button in step with the selection on every assignment,
                // including assignments of null.
                this.CheckIsOkEnabled();
            }
        }

        private bool _isAdvSearchSelectButtonEnabled;
        /// <summary>
        /// Bound enable state of the select button. In this class only CheckIsOkEnabled assigns it,
        /// based on whether a row is selected.
        /// </summary>
        public bool IsAdvSearchSelectButtonEnabled
        {
            get
            {
                return _isAdvSearchSelectButtonEnabled;
            }
            set
            {
                _isAdvSearchSelectButtonEnabled = value;
                RaisePropertyChanged(() => this.IsAdvSearchSelectButtonEnabled);
            }
        }
        #endregion

        #region CommonProperties
        /// <summary>
        /// Data access object created once in the constructor and used for both the caption load
        /// and the customer search.
        /// </summary>
        public CommonAccessDB _commonAccessDB;
        #endregion

        #region Commands
        /// <summary>
        /// The bool parameter says whether the dialog was confirmed. True copies the selected name
        /// into the result field; false only signals the close.
        /// </summary>
        public RelayCommand<bool> CustomerAdvanceSearchPickCommand { get; set; }

        public RelayCommand ClearAdvanceSearchTextCommand { get; set; }

        public RelayCommand RefreshAdvanceSearchDataCommand { get; set; }
        #endregion

        #region Events
        public delegate void DlgtPickCustomerAdvanceForm(bool isOk);
        /// <summary>
        /// Raised by CustomerAdvanceSearchPickClick with the same OK flag it received, whether or
        /// not a row was selected.
        /// </summary>
        public event DlgtPickCustomerAdvanceForm EventPickCustomerAdvanceForm;

        #endregion
        #region Constructor
        /// <summary>
        /// The order of steps matters here. The commands exist before the view can invoke them, and
        /// the result collection is created before any clear call could reach it. FieldNameSettings
        /// is not awaited: it runs up to its first await and then the constructor continues, so the
        /// captions arrive later through change notifications. The no-name-contact filter is
        /// preselected last.
        /// </summary>
        public CustomerAdvanceSearchPickerViewModel()
        {
            _commonAccessDB = new CommonAccessDB();

            CustomerAdvanceSearchPickCommand = new RelayCommand<bool>(CustomerAdvanceSearchPickClick);
            ClearAdvanceSearchTextCommand = new RelayCommand(ClearAdvanceSearchTextClick);
            RefreshAdvanceSearchDataCommand = new RelayCommand(RefreshAdvanceSearchDataClick);
            CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>();
            FieldNameSettings();
            IsNoNameContactChecked = true;
        }
        #endregion

        #region DelegateMethods

        /// <summary>
        /// Handles both OK and Cancel. On OK, the selected row's CustomerName becomes the pick
        /// result, or an empty string when no row is selected; on Cancel the result field is left
        /// untouched. The event is raised afterwards in both cases, but only if a handler is
        /// subscribed.
        /// </summary>
        public void CustomerAdvanceSearchPickClick(bool isOK)
        {
            //do nothing, if user cancel dialogue

            if (isOK)
            {
                if (SelectedCustomerAdvanceSearchData != null)
                {
                    this.CustomerPickerTextSearch = this.SelectedCustomerAdvanceSearchData.CustomerName;
                }
                else
                {
                    this.CustomerPickerTextSearch = string.Empty;
                }
            }

            // Call the event so that pickform will be closed and passing 
            // the OK flag
            if (this.EventPickCustomerAdvanceForm != null)
                this.EventPickCustomerAdvanceForm(isOK);
        }

        #endregion

        #region LocalMethods
        /// <summary>
        /// get the defined field names for customer
        /// </summary>
        public async void FieldNameSettings()
        {
            // Declared async void, so callers cannot await it or observe its failures. Any
            // exception from the fetch is caught here and shown in an error dialog instead.
            try
            {
                // Requests option-field set 4. Its Doc1 to Doc18 values become the eighteen column
                // captions, in order, and a null result leaves every caption at its default.
                OptionFieldsEntity optionFieldsEntity = await _commonAccessDB.GetOptionFields(4);

                if (optionFieldsEntity != null)
                {
                    // Each assignment raises its own change notification. An empty or null Doc
                    // value still produces the FieldN caption through the getter's fallback.
                    FieldOneHeader = optionFieldsEntity.Doc1;
                    FieldTwoHeader = optionFieldsEntity.Doc2;
                    FieldThreeHeader = optionFieldsEntity.Doc3;
                    FieldFourHeader = optionFieldsEntity.Doc4;
                    FieldFiveHeader = optionFieldsEntity.Doc5;
                    FieldSixHeader = optionFieldsEntity.Doc6;
                    FieldSevenHeader = optionFieldsEntity.Doc7;
                    FieldEightHeader = optionFieldsEntity.Doc8;
                    FieldNineHeader = optionFieldsEntity.Doc9;
                    FieldTenHeader = optionFieldsEntity.Doc10;
                    FieldElevenHeader = optionFieldsEntity.Doc11;
                    FieldTwelveHeader = optionFieldsEntity.Doc12;
                    FieldThirteenHeader = optionFieldsEntity.Doc13;
                    FieldFourteenHeader = optionFieldsEntity.Doc14;
                    FieldFifteenHeader = optionFieldsEntity.Doc15;
                    FieldSixteenHeader = optionFieldsEntity.Doc16;
                    FieldSeventeenHeader = optionFieldsEntity.Doc17;
                    FieldEighteenHeader = optionFieldsEntity.Doc18;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Resets the search box and empties the currently bound result list in place; the
        /// selection property is not assigned here.
        /// </summary>
        public void ClearAdvanceSearchTextClick()
        {
            AdvanceSearchText = string.Empty;
            CustomerAdvanceSearchData.Clear();
        }

        /// <summary>
        /// To check whether ok button should be enabled or not
        /// </summary>
        public void CheckIsOkEnabled()
        {
            // Enabled exactly when a row is selected. The SelectedCustomerAdvanceSearchData setter
            // calls this on every assignment.
            if (SelectedCustomerAdvanceSearchData != null)
            {
                IsAdvSearchSelectButtonEnabled = true;
            }
            else
            {
                IsAdvSearchSelectButtonEnabled = false;
            }
        }

        /// <summary>
        /// Command target for the refresh button. It starts the search without awaiting it, so the
        /// command returns at once while the query runs.
        /// </summary>
        public void RefreshAdvanceSearchDataClick()
        {
            RefreshCustomerAdvanceSearchData();
        }

        /// <summary>
        /// To Get and Bind Customer Advance Search data
        /// </summary>
        public async void RefreshCustomerAdvanceSearchData()
        {
            // All the work sits inside one try block. A failure before the results are replaced is
            // reported in an error dialog, and the previously bound rows stay in place.
            try
            {
                // A null or empty search text stops here with a warning box and no query, so the
                // grid keeps whatever it showed before.
                if (string.IsNullOrEmpty(this.AdvanceSearchText))
                {
                    MessageBox.Show(ExceptionMessage.EnterCharacterToSearch, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return;
                }
                // The query entity carries the search text and at most one filter name.
                GetCustomerAdvSearchPickerSetEntity getCustomerAdvSearch = new GetCustomerAdvSearchPickerSetEntity();
                getCustomerAdvSearch.SearchText = this.AdvanceSearchText;

                // The first true flag in this fixed order wins: NoNameContact, AllAddress,
                // AllPhone, then strField1 to strField18. For example, with the first three flags
                // false and both IsThreeChecked and IsFiveChecked true, the name is strField3. If
                // no flag is true, CheckedFilterFieldName is never assigned and keeps whatever
                // value the entity starts with.
                if (IsNoNameContactChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "NoNameContact";
                }
                else if (IsAllAddressChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "AllAddress";
                }
                else if (IsAllPhoneChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "AllPhone";
                }
                else if (IsOneChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField1";
                }
                else if (IsTwoChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField2";
                }
                else if (IsThreeChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField3";
                }
                else if (IsFourChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField4";
                }
                else if (IsFiveChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField5";
                }
                else if (IsSixChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField6";
                }
                else if (IsSevenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField7";
                }
                else if (IsEightChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField8";
                }
                else if (IsNineChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField9";
                }
                else if (IsTenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField10";
                }
                else if (IsElevenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField11";
                }
                else if (IsTwelveChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField12";
                }
                else if (IsThirteenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField13";
                }
                else if (IsFourteenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField14";
                }
                else if (IsFifteenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField15";
                }
                else if (IsSixteenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField16";
                }
                else if (IsSeventeenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField17";
                }
                else if (IsEighteenChecked)
                {
                    getCustomerAdvSearch.CheckedFilterFieldName = "strField18";
                }

                // The await resumes on the captured synchronization context. When the search is
                // started from the UI thread, the property assignments below therefore run on that
                // thread and can update bound controls.
                var advanceSearchData = await _commonAccessDB.GetCustomerAdvanceSearchData(getCustomerAdvSearch);

                // Wraps the returned rows in a fresh collection. Assigning the property raises
                // PropertyChanged, so the grid rebinds to the new instance.
                CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(advanceSearchData);

                // Sorting is skipped for zero or one row, since the order cannot change. The sort
                // key follows the same flag priority as the filter above, and the first three
                // flags all sort by CustomerName. OrderBy is stable, so rows with equal keys keep
                // the order the query returned. If no flag is true, the rows stay in query order.
                if (CustomerAdvanceSearchData.Count > 1)
                {
                    if (IsNoNameContactChecked || IsAllAddressChecked || IsAllPhoneChecked)
                    {
                        // A sorted result replaces the collection a second time and raises another
                        // change notification; the unsorted instance from the previous step is
                        // discarded.
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.CustomerName));
                    }
                    else if (IsOneChecked)
                    {
                        // Custom field N sorts by each row's FieldN value, here Field1, using the
                        // default comparer for that property's type.
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field1));
                    }
                    else if (IsTwoChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field2));
                    }
                    else if (IsThreeChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field3));
                    }
                    else if (IsFourChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field4));
                    }
                    else if (IsFiveChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field5));
                    }
                    else if (IsSixChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field6));
                    }
                    else if (IsSevenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field7));
                    }
                    else if (IsEightChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field8));
                    }
                    else if (IsNineChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field9));
                    }
                    else if (IsTenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field10));
                    }
                    else if (IsElevenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field11));
                    }
                    else if (IsTwelveChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field12));
                    }
                    else if (IsThirteenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field13));
                    }
                    else if (IsFourteenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field14));
                    }
                    else if (IsFifteenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field15));
                    }
                    else if (IsSixteenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field16));
                    }
                    else if (IsSeventeenChecked)
                    {
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field17));
                    }
                    else if (IsEighteenChecked)
                    {
                        // Last branch of the chain; it is reached only when every earlier flag is
                        // false.
                        CustomerAdvanceSearchData = new ObservableCollection<CustomerAdvSearchPickerCustomEntity>(CustomerAdvanceSearchData.OrderBy(x => x.Field18));
                    }
                }
            }
            catch (Exception ex)
            {
                // Reports the failure here, because an exception escaping this async void method
                // would reach no caller.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
