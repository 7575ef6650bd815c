/*
 * Drives a vendor search picker: the user types search text and sets filter flags, and a refresh
 * sends the search through CommonAccessDB and shows the rows, re-sorted on the column matching the
 * filter. Twelve column headers are loaded asynchronously at construction and fall back to
 * placeholder captions while unset. Selecting a row updates the select button through
 * CheckIsOkEnabled. The pick command copies the chosen vendor name into VendorPickerTextSearch
 * before raising EventPickVendorAdvanceForm, so a subscriber can read the name. Filter flags are
 * read in a fixed priority order, and the first true flag decides both the filter and the sort.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using GalaSoft.MvvmLight.Threading;

namespace Palladium.ViewModels
{
    public class VendorAdvanceSearchPickerViewModel : BaseViewModel
    {
        #region Property Declaration

        /// <summary>
        /// Backing field for the first column header; null or empty makes the getter report the
        /// placeholder "Field1" instead, and the same pattern repeats for all twelve headers, each
        /// with its own FieldN placeholder.
        /// </summary>
        private string _fieldOneHeader;
        public string FieldOneHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldOneHeader))
                {
                    return _fieldOneHeader;
                }
                return "Field1";
            }
            set
            {
                _fieldOneHeader = value;
                // The expression form takes the notification name from the property itself, so
                // renaming the property cannot leave a stale name string behind.
                RaisePropertyChanged(() => FieldOneHeader);
            }
        }

        private string _fieldTwoHeader;
        public string FieldTwoHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTwoHeader))
                {
                    return _fieldTwoHeader;
                }
                return "Field2";
            }
            set
            {
                _fieldTwoHeader = value;
                RaisePropertyChanged(() => FieldTwoHeader);
            }
        }

        private string _fieldThreeHeader;
        public string FieldThreeHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldThreeHeader))
                {
                    return _fieldThreeHeader;
                }
                return "Field3";
            }
            set
            {
                _fieldThreeHeader = value;
                RaisePropertyChanged(() => FieldThreeHeader);
            }
        }

        private string _fieldFourHeader;
        public string FieldFourHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFourHeader))
                {
                    return _fieldFourHeader;
                }
                return "Field4";
            }
            set
            {
                _fieldFourHeader = value;
                RaisePropertyChanged(() => FieldFourHeader);
            }
        }

        private string _fieldFiveHeader;
        public string FieldFiveHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldFiveHeader))
                {
                    return _fieldFiveHeader;
                }
                return "Field5";
            }
            set
            {
                _fieldFiveHeader = value;
                RaisePropertyChanged(() => FieldFiveHeader);
            }
        }

        private string _fieldSixHeader;
        public string FieldSixHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSixHeader))
                {
                    return _fieldSixHeader;
                }
                return "Field6";
            }
            set
            {
                _fieldSixHeader = value;
                RaisePropertyChanged(() => FieldSixHeader);
            }
        }

        private string _fieldSevenHeader;
        public string FieldSevenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldSevenHeader))
                {
                    return _fieldSevenHeader;
                }
                return "Field7";
            }
            set
            {
                _fieldSevenHeader = value;
                RaisePropertyChanged(() => FieldSevenHeader);
            }
        }

        private string _fieldEightHeader;
        public string FieldEightHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldEightHeader))
                {
                    return _fieldEightHeader;
                }
                return "Field8";
            }
            set
            {
                _fieldEightHeader = value;
                RaisePropertyChanged(() => FieldEightHeader);
            }
        }

        private string _fieldNineHeader;
        public string FieldNineHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldNineHeader))
                {
                    return _fieldNineHeader;
                }
                return "Field9";
            }
            set
            {
                _fieldNineHeader = value;
                RaisePropertyChanged(() => FieldNineHeader);
            }
        }

        private string _fieldTenHeader;
        public string FieldTenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTenHeader))
                {
                    return _fieldTenHeader;
                }
                return "Field10";
            }
            set
            {
                _fieldTenHeader = value;
                RaisePropertyChanged(() => FieldTenHeader);
            }
        }

        private string _fieldElevenHeader;
        public string FieldElevenHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldElevenHeader))
                {
                    return _fieldElevenHeader;
                }
                return "Field11";
            }
            set
            {
                _fieldElevenHeader = value;
                RaisePropertyChanged(() => FieldElevenHeader);
            }
        }

        /// <summary>
        /// Last header; FieldNameSettings fills it from Doc12, so a null or empty Doc12 leaves the
        /// column titled "Field12".
        /// </summary>
        private string _fieldTwelveHeader;
        public string FieldTwelveHeader
        {
            get
            {
                if (!string.IsNullOrEmpty(_fieldTwelveHeader))
                {
                    return _fieldTwelveHeader;
                }
                return "Field12";
            }
            set
            {
                _fieldTwelveHeader = value;
                RaisePropertyChanged(() => FieldTwelveHeader);
            }
        }

        /// <summary>
        /// Search text sent with each refresh; null or empty blocks the search with a message, and
        /// ClearAdvanceSearchTextClick resets it to empty.
        /// </summary>
        private string _advanceSearchText;
        public string AdvanceSearchText
        {
            get
            {
                return _advanceSearchText;
            }
            set
            {
                _advanceSearchText = value;
                RaisePropertyChanged(() => AdvanceSearchText);
            }
        }

        /// <summary>
        /// Flags One to Twelve choose a numbered field column to filter and sort by. Nothing here
        /// makes them exclusive: when several are true, RefreshVendorAdvanceSearchData uses the
        /// first in its if-chain, e.g. with Three and Seven both true it sends "strField3" and
        /// sorts by Field3.
        /// </summary>
        private bool _isOneChecked;
        public bool IsOneChecked
        {
            get { return _isOneChecked; }
            set { _isOneChecked = value; RaisePropertyChanged(() => IsOneChecked); }
        }

        private bool _isTwoChecked;
        public bool IsTwoChecked
        {
            get { return _isTwoChecked; }
            set { _isTwoChecked = value; RaisePropertyChanged(() => IsTwoChecked); }
        }

        private bool _isThreeChecked;
        public bool IsThreeChecked
        {
            get { return _isThreeChecked; }
            set { _isThreeChecked = value; RaisePropertyChanged(() => IsThreeChecked); }
        }

        private bool _isFourChecked;
        public bool IsFourChecked
        {
            get { return _isFourChecked; }
            set { _isFourChecked = value; RaisePropertyChanged(() => IsFourChecked); }
        }

        private bool _isFiveChecked;
        public bool IsFiveChecked
        {
            get { return _isFiveChecked; }
            set { _isFiveChecked = value; RaisePropertyChanged(() => IsFiveChecked); }
        }

        private bool _isSixChecked;
        public bool IsSixChecked
        {
            get { return _isSixChecked; }
            set { _isSixChecked = value; RaisePropertyChanged(() => IsSixChecked); }
        }

        private bool _isSevenChecked;
        public bool IsSevenChecked
        {
            get { return _isSevenChecked; }
            set { _isSevenChecked = value; RaisePropertyChanged(() => IsSevenChecked); }
        }

        private bool _isEightChecked;
        public bool IsEightChecked
        {
            get { return _isEightChecked; }
            set { _isEightChecked = value; RaisePropertyChanged(() => IsEightChecked); }
        }

        private bool _isNineChecked;
        public bool IsNineChecked
        {
            get { return _isNineChecked; }
            set { _isNineChecked = value; RaisePropertyChanged(() => IsNineChecked); }
        }

        private bool _isTenChecked;
        public bool IsTenChecked
        {
            get { return _isTenChecked; }
            set { _isTenChecked = value; RaisePropertyChanged(() => IsTenChecked); }
        }

        private bool _isElevenChecked;
        public bool IsElevenChecked
        {
            get { return _isElevenChecked; }
            set { _isElevenChecked = value; RaisePropertyChanged(() => IsElevenChecked); }
        }

        private bool _isTwelveChecked;
        public bool IsTwelveChecked
        {
            get { return _isTwelveChecked; }
            set { _isTwelveChecked = value; RaisePropertyChanged(() => IsTwelveChecked); }
        }

        /// <summary>
        /// Highest-priority flag: while true it overrides every other flag in both the filter name
        /// and the sort. The constructor sets it true, so a first search with the flags untouched
        /// filters on "NoNameContact" and sorts by VendorName.
        /// </summary>
        private bool _isNoNameContactChecked;
        public bool IsNoNameContactChecked
        {
            get { return _isNoNameContactChecked; }
            set { _isNoNameContactChecked = value; RaisePropertyChanged(() => IsNoNameContactChecked); }
        }

        /// <summary>
        /// AllAddress and AllPhone come next in priority and, like NoNameContact, sort results by
        /// VendorName rather than by a numbered field.
        /// </summary>
        private bool _isAllAddressChecked;
        public bool IsAllAddressChecked
        {
            get { return _isAllAddressChecked; }
            set { _isAllAddressChecked = value; RaisePropertyChanged(() => IsAllAddressChecked); }
        }

        private bool _isAllPhoneChecked;
        public bool IsAllPhoneChecked
        {
            get { return _isAllPhoneChecked; }
            set { _isAllPhoneChecked = value; RaisePropertyChanged(() => IsAllPhoneChecked); }
        }

        /// <summary>
        /// Only CheckIsOkEnabled writes this here, so it is true exactly when
        /// SelectedVendorAdvanceSearchData is non-null.
        /// </summary>
        private bool _isAdvSearchSelectButtonEnabled;
        public bool IsAdvSearchSelectButtonEnabled
        {
            get
            {
                return _isAdvSearchSelectButtonEnabled;
            }
            set
            {
                _isAdvSearchSelectButtonEnabled = value;
                RaisePropertyChanged(() => IsAdvSearchSelectButtonEnabled);
            }
        }

        /// <summary>
        /// Result rows shown in the picker. A refresh replaces the whole collection and raises a
        /// property change, while a clear empties the current instance in place.
        /// </summary>
        private ObservableCollection<VendorAdvSearchPickerCustomEntity> _vendorAdvanceSearchData;
        public ObservableCollection<VendorAdvSearchPickerCustomEntity> VendorAdvanceSearchData
        {
            get
            {
                return _vendorAdvanceSearchData;
            }
            set
            {
                _vendorAdvanceSearchData = value;
                RaisePropertyChanged(() => VendorAdvanceSearchData);
            }
        }

        private VendorAdvSearchPickerCustomEntity _selectedVendorAdvanceSearchData;
        public VendorAdvSearchPickerCustomEntity SelectedVendorAdvanceSearchData
        {
            get
            {
                return _selectedVendorAdvanceSearchData;
            }

            set
            {
                _selectedVendorAdvanceSearchData = value;
                RaisePropertyChanged(() => SelectedVendorAdvanceSearchData);
                // Recomputed on every selection change, so a null selection disables the select
                // button at once and any non-null one enables it.
                CheckIsOkEnabled();
            }
        }

        #endregion

        #region Public Command Declaration

        /// <summary>
        /// Raised by the pick command with its bool argument, so a subscriber can tell a confirmed
        /// pick from a cancel; when isOk is true, VendorPickerTextSearch has already been updated.
        /// </summary>
        public delegate void DlgtPickVendorAdvanceForm(bool isOk);
        public event DlgtPickVendorAdvanceForm EventPickVendorAdvanceForm;

        /// <summary>
        /// The bool command parameter is forwarded unchanged as isOK to
        /// VendorAdvanceSearchPickClick.
        /// </summary>
        public RelayCommand<bool> VendorAdvanceSearchPickCommand { get; set; }
        public RelayCommand ClearAdvanceSearchTextCommand { get; set; }
        public RelayCommand RefreshAdvanceSearchDataCommand { get; set; }

        #endregion    

        #region Public Variables Declaration

        /// <summary>
        /// Result of the last confirmed pick: the selected vendor name, or empty when confirmed
        /// with no selection; a pick with false leaves the previous value.
        /// </summary>
        public string VendorPickerTextSearch = string.Empty;

        #endregion

        #region Object creation

        /// <summary>
        /// Data access shared by the header lookup and the search; created once in the constructor
        /// and used by both async methods.
        /// </summary>
        public CommonAccessDB _commonAccessDB;

        #endregion

        #region Constructor and Page Load

        public VendorAdvanceSearchPickerViewModel()
        {
            // Must exist before FieldNameSettings runs below, because that call starts a database
            // read straight away.
            _commonAccessDB = new CommonAccessDB();

            VendorAdvanceSearchPickCommand = new RelayCommand<bool>(VendorAdvanceSearchPickClick);
            ClearAdvanceSearchTextCommand = new RelayCommand(ClearAdvanceSearchTextClick);
            RefreshAdvanceSearchDataCommand = new RelayCommand(RefreshAdvanceSearchDataClick);

            // Starts with an empty collection, so bindings and ClearAdvanceSearchTextClick, which
            // calls Clear on it, do not meet null before the first search.
            VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>();
            // Assigning an empty entity instead of leaving null runs CheckIsOkEnabled, so the
            // select button starts enabled; a confirmed pick at this point copies that empty
            // entity's VendorName.
            SelectedVendorAdvanceSearchData = new VendorAdvSearchPickerCustomEntity();
            // Not awaited: the async void call returns once its first await is pending, so
            // construction finishes while the headers still show their placeholders, and they
            // update through property change when the lookup completes.
            FieldNameSettings();

            IsNoNameContactChecked = true;
        }

        #endregion

        #region Public Method

        /// <summary>
        /// Handles both outcomes of the pick command: only isOK updates VendorPickerTextSearch, and
        /// the event is raised in either case with the same flag.
        /// </summary>
        public void VendorAdvanceSearchPickClick(bool isOK)
        {
            if (isOK)
            {
                if (SelectedVendorAdvanceSearchData != null)
                {
                    VendorPickerTextSearch = SelectedVendorAdvanceSearchData.VendorName;
                }
                else
                {
                    VendorPickerTextSearch = string.Empty;
                }
            }

            // Skips raising when no handler is attached, so the command can run without a
            // listener.
            if (EventPickVendorAdvanceForm != null)
            {
                EventPickVendorAdvanceForm(isOK);
            }
        }

        #endregion

        #region Private Method

        /// <summary>
        /// Fetches option fields with argument 2 and pushes Doc1 to Doc12 through the header
        /// setters. Failures go to the error dialog rather than propagating; an async void method's
        /// exceptions cannot be caught by the constructor that starts it.
        /// </summary>
        public async void FieldNameSettings()
        {
            try
            {
                OptionFieldsEntity optionFieldsEntityObj =
                    await _commonAccessDB.GetOptionFields(2);

                // A null result leaves all headers as they are, which at start-up means the FieldN
                // placeholders.
                if(optionFieldsEntityObj != null)
                {
                    // Doc1 to Doc12 map in order onto headers one to twelve; a null or empty DocN
                    // keeps the placeholder, e.g. an empty Doc4 shows "Field4".
                    FieldOneHeader = optionFieldsEntityObj.Doc1;
                    FieldTwoHeader = optionFieldsEntityObj.Doc2;
                    FieldThreeHeader = optionFieldsEntityObj.Doc3;
                    FieldFourHeader = optionFieldsEntityObj.Doc4;
                    FieldFiveHeader = optionFieldsEntityObj.Doc5;
                    FieldSixHeader = optionFieldsEntityObj.Doc6;
                    FieldSevenHeader = optionFieldsEntityObj.Doc7;
                    FieldEightHeader = optionFieldsEntityObj.Doc8;
                    FieldNineHeader = optionFieldsEntityObj.Doc9;
                    FieldTenHeader = optionFieldsEntityObj.Doc10;
                    FieldElevenHeader = optionFieldsEntityObj.Doc11;
                    FieldTwelveHeader = optionFieldsEntityObj.Doc12;
                }                
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Resets both the search text and the results; the collection instance is kept, so the
        /// view sees a collection-changed notification rather than a new collection.
        /// </summary>
        public void ClearAdvanceSearchTextClick()
        {
            AdvanceSearchText = string.Empty;
            VendorAdvanceSearchData.Clear();
        }

        /// <summary>
        /// Looks only at whether a selection exists, not at what it contains, so even an empty
        /// entity enables the button.
        /// </summary>
        public void CheckIsOkEnabled()
        {
            if (SelectedVendorAdvanceSearchData != null)
            {
                IsAdvSearchSelectButtonEnabled = true;
            }
            else 
            {
                IsAdvSearchSelectButtonEnabled = false;
            }
        }

        /// <summary>
        /// Returns as soon as the async search reaches its first pending await; results arrive
        /// later through VendorAdvanceSearchData.
        /// </summary>
        public void RefreshAdvanceSearchDataClick()
        {
            RefreshVendorAdvanceSearchData();
        }

        /// <summary>
        /// Runs one search: rejects empty text, names the filter column from the flags, awaits the
        /// database, then replaces the results and re-sorts them on the matching column when there
        /// are two or more rows. Because it is async void, callers cannot await it or see its
        /// errors, so failures inside the try go to the error dialog.
        /// </summary>
        public async void RefreshVendorAdvanceSearchData()
        {
            try
            {

                // $IS$ - Called when SearchTextBox is empty

                if (string.IsNullOrEmpty(AdvanceSearchText))
                {
                    // An empty search is refused before any database call, and the current results
                    // stay untouched.
                    MessageBox.Show(ExceptionMessage.EnterCharacterToSearch, SystemVariables.ApplicationProductName
                        , MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }

                // $IS$ - Data Taken From Db 

                var vendorAdvSearchPickerObj = new GetVendorAdvSearchPickerSetEntity();
                // The request carries the search text as entered plus at most one filter column
                // name.
                vendorAdvSearchPickerObj.SearchText = AdvanceSearchText;

                // First true flag wins, in the order NoNameContact, AllAddress, AllPhone, then One
                // to Twelve; if none is true, CheckedFilterFieldName keeps whatever value a new
                // request entity starts with.
                if (IsNoNameContactChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "NoNameContact";
                }
                else if (IsAllAddressChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "AllAddress";
                }
                else if (IsAllPhoneChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "AllPhone";
                }
                else if (IsOneChecked)
                {
                    // Numbered flags send "strFieldN", matching field N.
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField1";
                }
                else if (IsTwoChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField2";
                }
                else if (IsThreeChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField3";
                }
                else if (IsFourChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField4";
                }
                else if (IsFiveChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField5";
                }
                else if (IsSixChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField6";
                }
                else if (IsSevenChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField7";
                }
                else if (IsEightChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField8";
                }
                else if (IsNineChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField9";
                }
                else if (IsTenChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField10";
                }
                else if (IsElevenChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField11";
                }
                else if (IsTwelveChecked)
                {
                    vendorAdvSearchPickerObj.CheckedFilterFieldName = "strField12";
                }

                // The returned sequence is copied once into a new collection on the next line, so
                // the displayed rows do not depend on it afterwards.
                IEnumerable<VendorAdvSearchPickerCustomEntity> vendorAdvSearchPickerCustomEntities =
                    await _commonAccessDB.GetVendorAdvanceSearchData(vendorAdvSearchPickerObj);

                // Replacing the collection raises one property change; when a sort follows, the
                // collection is replaced and notified a second time.
                VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(vendorAdvSearchPickerCustomEntities);

                // Zero or one row needs no ordering, so the returned order is kept; for two or
                // more rows the sort follows the same flag priority as the filter, keeping filter
                // and sort column paired.
                if(VendorAdvanceSearchData.Count > 1)
                {
                    // The three broad filters sort by VendorName, e.g. rows named "Beta" then
                    // "Alpha" come out as "Alpha", "Beta".
                    if(IsNoNameContactChecked || IsAllAddressChecked || IsAllPhoneChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.VendorName));
                    }
                    else if(IsOneChecked)
                    {
                        // Each numbered flag sorts ascending by its own FieldN; OrderBy is stable,
                        // so rows with equal keys keep the order the database returned.
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field1));
                    }
                    else if(IsTwoChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field2));
                    }
                    else if (IsThreeChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field3));
                    }
                    else if (IsFourChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field4));
                    }
                    else if (IsFiveChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field5));
                    }
                    else if (IsSixChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field6));
                    }
                    else if (IsSevenChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field7));
                    }
                    else if (IsEightChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field8));
                    }
                    else if (IsNineChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field9));
                    }
                    else if (IsTenChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field10));
                    }
                    else if (IsElevenChecked)
                    {
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field11));
                    }
                    else if (IsTwelveChecked)
                    {
                        // If no flag is true, none of these branches runs and the unsorted results
                        // remain.
                        VendorAdvanceSearchData = new ObservableCollection<VendorAdvSearchPickerCustomEntity>(VendorAdvanceSearchData.OrderBy(x => x.Field12));
                    }
                }

            }
            catch (Exception exception)
            {
                // Database or sorting failures are shown in the error dialog, and the results stay
                // as they were at the moment of the exception.
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        #endregion
    }
}
