/*
 * Backs a picker dialog that lists sales documents of one kind and lets the user pick one document
 * or, in multiple mode, check several. Construction stores the options and builds the commands in
 * LoadData. InitializeData then fills the location, department, status and sort lists and picks a
 * column layout, with _isFormLoading set so the filter setters don't reload; at the end it loads
 * the documents once. After that, each filter setter calls GetSalesDocuments, which queries
 * SalesDocPickerDB and replaces both the full and the displayed document lists. In multiple mode,
 * SalesDocPickerItemChecked keeps checked documents consistent with the first one, and PickItems
 * decides whether the dialog may close through EventCloseSalesDocPickerForm. In ConvertDocument
 * mode, ExpandCollapseClick switches to a line-detail grid that LoadGrid fills and that
 * DoDetailSearch filters against DetailsListCopy.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Text;
using System.Windows.Forms;
using System.Windows; 
using MessageBox = System.Windows.MessageBox;
using MessageBoxOption = System.Windows.MessageBoxOptions;
using MessageBoxResult = System.Windows.MessageBoxResult;
using NorreLio.Palladium.Common.Settings;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using DialogResult = System.Windows.Forms.DialogResult;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
using MessageBoxButton = System.Windows.MessageBoxButton;
using Palladium.Common.Helpers;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    /// <summary>
    /// This class contains properties that the Sales Document Picker View can data bind to.
    /// <para>
    /// Use the <strong>mvvminpc</strong> snippet to add bindable properties to this ViewModel.
    /// </para>
    /// <para>
    /// You can also use Blend to data bind with the tool's support.
    /// </para>
    /// <para>
    /// See http://www.galasoft.ch/mvvm
    /// </para>
    /// </summary>
    public class SalesDocPickerViewModel : BaseViewModel
    {
        /// <summary>
        /// Public fields with no change notification. In single mode the SelectedSalesDoc setter
        /// fills both, and clears them to "" when the selection is null. In multiple mode only
        /// PickItems writes PickedDocNumber, and only when exactly one row is checked.
        /// </summary>
        public string PickedDocNumber, PickedCustName;
        /// <summary>
        /// Kind of document to list. It is cast to int and sent to the query, it picks the layout
        /// in InitializeData, and the IsOriginalInvoice setter changes it for the length of one
        /// load.
        /// </summary>
        private SalesDocPickerTypeToFind _invoiceToFind;
        /// <summary>
        /// Dates given to the constructor. InitializeData copies them into StartDate and EndDate
        /// only after its setup steps have run.
        /// </summary>
        private DateTime _pickerStartDate, _pickerEndDate;
        private string _pickedDeliveryRoute;
        private string _pickedCustomer;
        /// <summary>
        /// Also works as a mode flag. "Detail Selection" means the document grid is showing and
        /// "Collapse Selection" means the detail grid is showing. DocumentSearchClick,
        /// SalesDocPickerItemChecked and ExpandCollapseClick compare against these exact strings,
        /// so changing the button text changes behaviour.
        /// </summary>
        private string _expandCollapseText = "Detail Selection";
        private string _firstSelectedDepartment;
        private string _firstSelectedTerm;
        /// <summary>
        /// Toggled by ToggleBookmark and passed as the bookmark filter on every GetSalesDocuments
        /// call.
        /// </summary>
        private bool _isBookmark;
        /// <summary>
        /// Set only for POSUnconvertedQuote. It picks the layout that keeps the approve column and
        /// uses width 1008.
        /// </summary>
        private bool _isFreehandQuote;
        /// <summary>
        /// _isConverting hides the status filter and the customer picker. _isAllowMultiple switches
        /// between picking the highlighted row and picking checked rows, and it also drives the
        /// consistency checks and the column layout.
        /// </summary>
        private bool _isConverting, _isAllowMultiple;
        private bool _isExpandCollapseEnable;
        private bool _isSalesDocVisibility;
        private bool _isDetailSalesDocVisibility;
        private bool _isExpandCollapseVisible;
        /// <summary>
        /// Passed straight to the document query.
        /// </summary>
        private bool _isCriteriaWorkflow;
        private bool _invokeOrderVerification;
        /// <summary>
        /// Public flag that ExpandCollapseClick sets to true while the detail grid is shown and to
        /// false when it goes back to the document grid.
        /// </summary>
        public bool MultipleSelection;
        private bool _isIsFirstRun = true;
        private string _customerNumber;
        private bool _isSPLineLevel;
        private string _currency;
        /// <summary>
        /// These firstSelected fields are reference values taken from the only checked document
        /// when exactly one is checked. Every document checked afterwards is compared against them,
        /// and they are cleared when no document is checked.
        /// </summary>
        private string firstSelectedCustomer = string.Empty;
        private string firstSelectedDepartment = string.Empty;
        private string firstSelectedTerm = string.Empty;
        private string firstSelectedSalesPerson = string.Empty;
        private decimal? firstSelectedDiscountPrec = 0;
        private string firstSelectedDelMethod = string.Empty;
        private decimal? firstSelectedDelCost = 0;
        /// <summary>
        /// True while InitializeData sets up the filters. GetSalesDocuments returns at once while
        /// it is set, so the many setter-driven reloads during setup collapse into the single load
        /// at the end.
        /// </summary>
        bool _isFormLoading;
        /// <summary>
        /// Written by the IsValidToPick setter. The getter computes its own answer and does not
        /// read this field.
        /// </summary>
        bool _isValidToPick;
        decimal OriginalQty = 0;
        private string _title = "Select Document to Open...";
        /// <summary>
        /// Starting width. InitializeData replaces it with 830, 984, 1008, 1080, 1124 or 1220,
        /// depending on the document type, the multiple mode and the line-level sales person
        /// option.
        /// </summary>
        private int _windowWidth = 908;
        /// <summary>
        /// Set only by the constructor that takes no connection string, and passed to the document
        /// query.
        /// </summary>
        private bool _isWorkShop;
        private bool _isPOS;

        /// <summary>
        /// Used for the location, department and receipt-count lookups. Built from the connection
        /// string when one is given, and otherwise with the default constructor.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Used for the document list and the line-detail queries, and built the same way as
        /// _commonAccessDB.
        /// </summary>
        private SalesDocPickerDB _salesDocPickerDB;

        /// <summary>
        /// Sets and gets the WindowWidth property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public int WindowWidth
        {
            get
            {
                return _windowWidth;
            }

            set
            {

                _windowWidth = value;
                RaisePropertyChanged(() => WindowWidth);
            }
        }

      
        /// <summary>
        /// A handler returns true when the user made a choice. OpenCustomerPicker reloads the
        /// documents only in that case, and does nothing at all when no handler is attached.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// Same contract as the customer picker event. A true result makes OpenDeliveryPicker
        /// reload the documents.
        /// </summary>
        public delegate bool DlgtOpenDeliveryPickerForm();
        public event DlgtOpenDeliveryPickerForm EventOpenDeliveryPickerForm;

        /// <summary>
        /// Raised by CloseSalesDocPicker. isOk is true only when PickItems accepts the current
        /// pick.
        /// </summary>
        public delegate void DlgtCloseSalesDocPickerForm(bool isOk);
        public event DlgtCloseSalesDocPickerForm EventCloseSalesDocPickerForm;

       

        /// <summary>
        /// The rows the grid shows. This is either the whole last query result or, after Search, a
        /// filtered subset of SalesDocDataAll.
        /// </summary>
        private ObservableCollection<SalesDocPartialEntity> _salesDocData;

        /// <summary>
        /// Sets and gets the SalesDocData property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public ObservableCollection<SalesDocPartialEntity> SalesDocData
        {
            get
            {
                return _salesDocData;
            }

            set
            {
                _salesDocData = value;
                RaisePropertyChanged(() => SalesDocData);
            }
        }


        private ObservableCollection<ConvertSalesOrderDTDetails> _detailsList;

        /// <summary>
        /// Sets and gets the DetailsList property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public ObservableCollection<ConvertSalesOrderDTDetails> DetailsList
        {
            get
            {
                return _detailsList;
            }

            set
            {
                _detailsList = value;
                RaisePropertyChanged(() => DetailsList);
            }
        }


        /// <summary>
        /// The full result of the last query. The setter also replaces SalesDocData, so every
        /// reload discards any earlier filtering.
        /// </summary>
        private ObservableCollection<SalesDocPartialEntity> _salesDocDataAll;

        /// <summary>
        /// Sets and gets the SalesDocDataAll property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public ObservableCollection<SalesDocPartialEntity> SalesDocDataAll
        {
            get
            {
                return _salesDocDataAll;
            }

            set
            {
                _salesDocDataAll = value;
                // Assigned before raising this property's own notification, so the displayed list
                // is already up to date when listeners react.
                SalesDocData = value;
                RaisePropertyChanged(() => SalesDocDataAll);
            }
        }

        /// <summary>
        /// Unfiltered snapshot of the detail lines that LoadGrid loaded. DoDetailSearch always
        /// filters from here, so narrowing the search text never loses rows for good.
        /// </summary>
        private ObservableCollection<ConvertSalesOrderDTDetails> DetailsListCopy;

        /// <summary>
        /// The highlighted row. In multiple mode SalesDocPickerItemChecked treats it as the row the
        /// user just checked or unchecked.
        /// </summary>
        private SalesDocPartialEntity _selectedSalesDoc = null;

        /// <summary>
        /// Sets and gets the SelectedSalesDoc property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public SalesDocPartialEntity SelectedSalesDoc
        {
            get
            {
                return _selectedSalesDoc;
            }

            set
            {

                _selectedSalesDoc = value;
                RaisePropertyChanged(() => SelectedSalesDoc);
                // The picked values are only kept in sync in single mode. In multiple mode
                // PickItems fills PickedDocNumber from the checked rows instead.
                if (value == null)
                {
                    PickedDocNumber = "";
                    PickedCustName = "";
                }
                else
                {
                    if (!_isAllowMultiple)
                    {

                        PickedDocNumber = value.DocumentNumber;
                        PickedCustName = value.CustomerName;
                    }
                }
            }
        }

        /// <summary>
        /// Builds a new list of the checked rows from the displayed list, so rows hidden by a
        /// filter are not counted. This throws if no documents have been loaded yet.
        /// </summary>
        public List<SalesDocPartialEntity> CheckedSalesDocData
        {
            get
            {
                // Reads _salesDocData directly, so a row counts only if it is checked and
                // currently displayed.
                var selectedInv = _salesDocData.Where(s => s.IsSelected);
                return new List<SalesDocPartialEntity>(selectedInv);
            }
        }

        
        private List<string> _locationList;

        /// <summary>
        /// Sets and gets the LocationList property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public List<string> LocationList
        {
            get
            {
                return _locationList;
            }

            set
            {
                _locationList = value;
                RaisePropertyChanged(() => LocationList);
            }
        }


        /// <summary>
        /// Selected entry of LocationList. Index 0 is the all-locations entry that GetLocations
        /// inserts.
        /// </summary>
        private string _selectedLocation;

        /// <summary>
        /// Sets and gets the SelectedLocation property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string SelectedLocation
        {
            get
            {
                return _selectedLocation;
            }

            set
            {

                _selectedLocation = value;
                RaisePropertyChanged(() => SelectedLocation);
                // Every change reloads the documents, except during InitializeData, where
                // _isFormLoading makes the call return at once.
                GetSalesDocuments();
            }
        }


        private List<string> _departmentList;

        /// <summary>
        /// Sets and gets the DepartmentList property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public List<string> DepartmentList
        {
            get
            {
                return _departmentList;
            }

            set
            {

                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        /// <summary>
        /// Selected entry of DepartmentList. GetSalesDocuments turns it into a numeric id taken
        /// from its first four characters.
        /// </summary>
        private string _selectedDepartment;

        /// <summary>
        /// Sets and gets the SelectedDepartment property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string SelectedDepartment
        {
            get
            {
                return _selectedDepartment;
            }

            set
            {

                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
                // Reloads the documents on every change, with the same _isFormLoading guard as the
                // location.
                GetSalesDocuments();
            }
        }


        private List<string> _sortSelectionList;

        /// <summary>
        /// Sets and gets the SortSelectionList property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public List<string> SortSelectionList
        {
            get
            {
                return _sortSelectionList;
            }

            set
            {
                _sortSelectionList = value;
                RaisePropertyChanged(() => SortSelectionList);
            }
        }


        /// <summary>
        /// Description of a SalesDocPickerSortFields value. Its position in SortSelectionList
        /// becomes the sort id sent to the query.
        /// </summary>
        private string _selectedSortField;

        /// <summary>
        /// Sets and gets the SelectedSortField property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string SelectedSortField
        {
            get
            {
                return _selectedSortField;
            }

            set
            {
                _selectedSortField = value;
                RaisePropertyChanged(() => SelectedSortField);
                // Reloads the documents on every change. GetSortFieldList sets it during setup,
                // while reloads are still suppressed.
                GetSalesDocuments();
            }
        }


        /// <summary>
        /// Holds the descriptions of whichever status enum GetQuotesList or the POSReturnInvoice
        /// case loaded. It is null for types that have no status filter, and the query then gets
        /// status 0.
        /// </summary>
        private List<string> _quotesSelectionList;

        /// <summary>
        /// Sets and gets the QuotesSelectionList property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public List<string> QuotesSelectionList
        {
            get
            {
                return _quotesSelectionList;
            }

            set
            {
                _quotesSelectionList = value;
                RaisePropertyChanged(() => QuotesSelectionList);
            }
        }


        /// <summary>
        /// Selected status description. Its index in QuotesSelectionList becomes quoteOrInvStatus
        /// in GetSalesDocuments.
        /// </summary>
        private string _selectedQuote;

        /// <summary>
        /// Sets and gets the SelectedQuote property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string SelectedQuote
        {
            get
            {
                return _selectedQuote;
            }

            set
            {

                _selectedQuote = value;
                RaisePropertyChanged(() => SelectedQuote);
                // Reloads the documents on every change, with the same guard as the other filters.
                GetSalesDocuments();
            }
        }


        /// <summary>
        /// Unlike the other filters, the date setters do not reload. The new range is used on the
        /// next query, for example the one RefreshData starts after it checks that the start date
        /// is not after the end date.
        /// </summary>
        private DateTime _endDate;

        /// <summary>
        /// Sets and gets the EndDate property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public DateTime EndDate
        {
            get
            {
                return _endDate;
            }

            set
            {

                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        private DateTime _startDate;

        /// <summary>
        /// Sets and gets the StartDate property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public DateTime StartDate
        {
            get
            {
                return _startDate;
            }

            set
            {

                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        /// <summary>
        /// Text used by DocumentSearchClick. It is sent to the document query, or in detail mode it
        /// filters the detail lines.
        /// </summary>
        private string _searchText;

        /// <summary>
        /// Sets and gets the SearchText property.
        /// Changes to that property's value raise the PropertyChanged event. 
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

                // Call search documents method searchtext raised the event, that will filter the data in combo
                DocumentSearchClick();
            }
        }

        /// <summary>
        /// Bound to RefreshData, which validates the date range before it reloads.
        /// </summary>
        public RelayCommand RefreshCommand { get; set; }

       



        /// <summary>
        /// Sets and gets the Title property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string Title
        {
            get
            {
                return _title;
            }

            set
            {

                
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Backs the original-invoice switch. This is only shown for POSReturnInvoice, where
        /// InitializeData sets ShowOriginalInv.
        /// </summary>
        private bool _isOriginalInvoice = false;

        /// <summary>
        /// Sets and gets the IsOriginalInvoice property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsOriginalInvoice
        {
            get
            {
                return _isOriginalInvoice;
            }

            set
            {

                _isOriginalInvoice = value;
                RaisePropertyChanged(() => IsOriginalInvoice);
                // On true, the type is switched to AllInvoices just for this load and then set
                // back to POSReturnInvoice. This works even though GetSalesDocuments is async
                // void, because it reads _invoiceToFind into the query arguments before its first
                // await. The value set back is always POSReturnInvoice, whatever the type was
                // before. On false, the current type is queried as it is.
                if (value)
                {
                    //this is required since otherwise the returns with same transit number are not fetched.
                    _invoiceToFind = SalesDocPickerTypeToFind.AllInvoices;
                    GetSalesDocuments();
                    _invoiceToFind = SalesDocPickerTypeToFind.POSReturnInvoice;
                }
                else
                    GetSalesDocuments();
            }
        }

        /// <summary>
        /// Sets and gets the IsAllowMultiple property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsAllowMultiple
        {
            get
            {
                return _isAllowMultiple;
            }

            set
            {

                _isAllowMultiple = value;
                RaisePropertyChanged(() => IsAllowMultiple);
            }
        }

        /// <summary>
        /// Sets and gets the IsExpandCollapseEnable property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsExpandCollapseEnable
        {
            get
            {
                return _isExpandCollapseEnable;
            }

            set
            {

                _isExpandCollapseEnable = value;
                RaisePropertyChanged(() => IsExpandCollapseEnable);
            }
        }

        /// <summary>
        /// Sets and gets the IsSalesDocVisibility property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsSalesDocVisibility
        {
            get
            {
                return _isSalesDocVisibility;
            }

            set
            {

                _isSalesDocVisibility = value;
                RaisePropertyChanged(() => IsSalesDocVisibility);
            }
        }

        /// <summary>
        /// Sets and gets the IsExpandCollapseVisible property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsExpandCollapseVisible
        {
            get
            {
                return _isExpandCollapseVisible;
            }

            set
            {

                _isExpandCollapseVisible = value;
                RaisePropertyChanged(() => IsExpandCollapseVisible);
            }
        }


        /// <summary>
        /// Sets and gets the IsDetailSalesDocVisibility property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool IsDetailSalesDocVisibility
        {
            get
            {
                return _isDetailSalesDocVisibility;
            }

            set
            {

                _isDetailSalesDocVisibility = value;
                RaisePropertyChanged(() => IsDetailSalesDocVisibility);
            }
        }

        /// <summary>
        /// Sets and gets the PickedCustomer property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string PickedCustomer
        {
            get
            {
                return _pickedCustomer;
            }

            set
            {
               
                _pickedCustomer = value;
                RaisePropertyChanged(() => PickedCustomer);
            }
        }

        /// <summary>
        /// Sets and gets the ExpandCollapseText property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string ExpandCollapseText
        {
            get
            {
                return _expandCollapseText;
            }

            set
            {
                _expandCollapseText = value;
                RaisePropertyChanged(() => ExpandCollapseText);
            }
        }

        /// <summary>
        /// Sets and gets the PickedDeliveryRoute property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public string PickedDeliveryRoute
        {
            get
            {
                return _pickedDeliveryRoute;
            }

            set
            {

                _pickedDeliveryRoute = value;
                RaisePropertyChanged(() => PickedDeliveryRoute);
            }
        }

        private bool _showDepartment;

        /// <summary>
        /// Sets and gets the ShowDepartment property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowDepartment
        {
            get
            {
                return _showDepartment;
            }

            set
            {

                _showDepartment = value;
                RaisePropertyChanged(() => ShowDepartment);
            }
        }

        

        private bool _showCustomerPicker;

        /// <summary>
        /// Sets and gets the ShowCustomerPicker property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowCustomerPicker
        {
            get
            {
                return _showCustomerPicker;
            }

            set
            {

                _showCustomerPicker = value;
                RaisePropertyChanged(() => ShowCustomerPicker);
            }
        }


        private bool _showBookmark;

        /// <summary>
        /// Sets and gets the ShowBookmark property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowBookmark
        {
            get
            {
                return _showBookmark;
            }

            set
            {

                _showBookmark = value;
                RaisePropertyChanged(() => ShowBookmark);
            }
        }




        private bool _enablePanelDates = true;

        /// <summary>
        /// Sets and gets the EnablePanelDates property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool EnablePanelDates
        {
            get
            {
                return _enablePanelDates;
            }

            set
            {

                _enablePanelDates = value;
                RaisePropertyChanged(() => EnablePanelDates);
            }
        }



        private bool _showQuotes;

        /// <summary>
        /// Sets and gets the ShowQuotes property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowQuotes
        {
            get
            {
                return _showQuotes;
            }

            set
            {

                _showQuotes = value;
                RaisePropertyChanged(() => ShowQuotes);
            }
        }

        private bool _showOriginalInv;

        /// <summary>
        /// Sets and gets the ShowOriginalInv property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowOriginalInv
        {
            get
            {
                return _showOriginalInv;
            }

            set
            {

                _showOriginalInv = value;
                RaisePropertyChanged(() => ShowOriginalInv);
            }
        }

        private bool _showDeliveryRoute;

        /// <summary>
        /// Sets and gets the ShowDeliveryRoute property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowDeliveryRoute
        {
            get
            {
                return _showDeliveryRoute;
            }

            set
            {

                _showDeliveryRoute = value;
                RaisePropertyChanged(() => ShowDeliveryRoute);
            }
        }

        private bool _showLocation;

        /// <summary>
        /// Sets and gets the ShowLocation property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowLocation
        {
            get
            {
                return _showLocation;
            }

            set
            {

                _showLocation = value;
                RaisePropertyChanged(() => ShowLocation);
            }
        }


        private bool _showColumnDelivery = true;

        /// <summary>
        /// Sets and gets the ShowColumnDelivery property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnDelivery
        {
            get
            {
                return _showColumnDelivery;
            }

            set
            {

                _showColumnDelivery = value;
                RaisePropertyChanged(() => ShowColumnDelivery);
            }
        }


        private bool _showColumnApprove = true;

        /// <summary>
        /// Sets and gets the ShowColumnApprove property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnApprove
        {
            get
            {
                return _showColumnApprove;
            }

            set
            {

                _showColumnApprove = value;
                RaisePropertyChanged(() => ShowColumnApprove);
            }
        }

        private bool _showColumnTerms = true;

        /// <summary>
        /// Sets and gets the ShowColumnTerms property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnTerms
        {
            get
            {
                return _showColumnTerms;
            }

            set
            {

                _showColumnTerms = value;
                RaisePropertyChanged(() => ShowColumnTerms);
            }
        }


        private bool _showColumnLocation = true;

        /// <summary>
        /// Sets and gets the ShowColumnLocation property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnLocation
        {
            get
            {
                return _showColumnLocation;
            }

            set
            {

                _showColumnLocation = value;
                RaisePropertyChanged(() => ShowColumnLocation);
            }
        }

        private bool _showColumnSalesPerson = true;

        /// <summary>
        /// Sets and gets the ShowColumnSalesPerson property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnSalesPerson
        {
            get
            {
                return _showColumnSalesPerson;
            }

            set
            {

                _showColumnSalesPerson = value;
                RaisePropertyChanged(() => ShowColumnSalesPerson);
            }
        }

        private bool _showColumnAmount = true;

        /// <summary>
        /// Sets and gets the ShowColumnAmount property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnAmount
        {
            get
            {
                return _showColumnAmount;
            }

            set
            {
                _showColumnAmount = value;
                RaisePropertyChanged(() => ShowColumnAmount);
            }
        }


        private bool _showColumnDepartment = true;

        /// <summary>
        /// Sets and gets the ShowColumnDepartment property.
        /// Changes to that property's value raise the PropertyChanged event. 
        /// </summary>
        public bool ShowColumnDepartment
        {
            get
            {
                return _showColumnDepartment;
            }

            set
            {

                _showColumnDepartment = value;
                RaisePropertyChanged(() => ShowColumnDepartment);
            }
        }

        /// <summary>
        /// Enables the OK action. It is false with no highlighted row and true in single mode once
        /// a row is highlighted. In multiple mode it needs at least one checked displayed row and,
        /// while detail lines are loaded, at least one selected line. For example, with two
        /// documents checked but every detail line cleared, it is false.
        /// </summary>
        public bool IsValidToPick
        {
            get
            {
                if (_selectedSalesDoc == null)
                    return false;
                if (!_isAllowMultiple)
                    return true;
                // A null _detailsList, as in document mode, skips the detail condition.
                // ExpandCollapseClick sets it to null on collapse for this reason.
                return (_salesDocData.Any(c => c.IsSelected) && (_detailsList != null ? _detailsList.Any(c => c.blnSelected) : true));
            }
            set
            {
                // Stores the value and raises a notification, so the binding reads the getter
                // again. Assigning false does not force the button off when the getter's
                // conditions still hold.
                _isValidToPick = value;
                RaisePropertyChanged(() => IsValidToPick);
            }
        }

        /// <summary>
        /// Bound to ToggleBookmark, which flips the bookmark filter and reloads.
        /// </summary>
        public RelayCommand ToggleBookmarkCommand { get; set; }

        /// <summary>
        /// Bound to OnCheckClick, which runs the multiple-selection consistency checks after a
        /// row's check box changes.
        /// </summary>
        public RelayCommand OnCheckClickCommand { get; set; }

        /// <summary>
        /// The bool argument says whether the pick came from a double click. In that case PickItems
        /// first toggles the highlighted row's check.
        /// </summary>
        public RelayCommand<bool> PickSelectedCommand { get; set; }

        public RelayCommand OpenCustomerPickerCommand { get; set; }

        public RelayCommand OpenDeliveryPickerCommand { get; set; }

        /// <summary>
        /// Closes through CloseSalesDocPicker with the given OK flag.
        /// </summary>
        public RelayCommand<bool> CloseSalesDocPickerCommand { get; set; }

        /// <summary>
        /// Inits the SalesDocPicker ViewModel
        /// </summary>
        public SalesDocPickerViewModel(SalesDocPickerTypeToFind toFind, DateTime startDate, DateTime endDate, string connectionString, bool isConverting = false, bool allowMultiple = false, bool isCriteriaWorkflow = false,string customerNumber = "", bool isSPLineLevel = false, string currency = "", string pickedCustomer = "",bool isPOS=false)
        {
            // Connection-string variant. _isWorkShop stays false here, and unlike the other
            // constructor no extra reload follows for a non-blank pickedCustomer.
            _isPOS = isPOS;
            _commonAccessDB = new CommonAccessDB(connectionString);
            _salesDocPickerDB = new SalesDocPickerDB(connectionString);

            // Options must be stored before InitializeData runs, because LoadData ends by starting
            // it.
            LoadData(toFind, startDate, endDate, isConverting, allowMultiple, isCriteriaWorkflow, customerNumber, isSPLineLevel, currency, pickedCustomer);
        }

        /// <summary>
        /// Inits the SalesDocPicker ViewModel
        /// </summary>
        public SalesDocPickerViewModel(SalesDocPickerTypeToFind toFind, DateTime startDate, DateTime endDate, bool isConverting = false, bool allowMultiple = false, bool isCriteriaWorkflow = false, string customerNumber = "", bool isSPLineLevel = false, string currency = "", string pickedCustomer = "",bool isWorkShop = false, bool isPOS = false)
        {
            // Variant that uses the data-access classes' default constructors. It is the only one
            // that can set the workshop flag.
            _isWorkShop = isWorkShop;
            _isPOS = isPOS;
            _commonAccessDB = new CommonAccessDB();
            _salesDocPickerDB = new SalesDocPickerDB();
            // The customer passed in is stored by LoadData. A non-blank value also triggers an extra
            // reload after setup.
            LoadData(toFind, startDate, endDate, isConverting, allowMultiple, isCriteriaWorkflow, customerNumber, isSPLineLevel, currency, pickedCustomer);
            if (!string.IsNullOrWhiteSpace(pickedCustomer))
                this.GetSalesDocuments();

        }

        /// <summary>
        /// Shared by both constructors. It copies the options into fields, builds every command,
        /// and then starts InitializeData, which relies on those fields being set.
        /// </summary>
        private void LoadData(SalesDocPickerTypeToFind toFind, DateTime startDate, DateTime endDate, bool isConverting = false, bool allowMultiple = false, bool isCriteriaWorkflow = false, string customerNumber = "" , bool isSPLineLevel = false, string currency = "", string pickedCustomer = "")
        {

            _invoiceToFind = toFind;
            _pickerStartDate = startDate;
            _pickerEndDate = endDate;
            _isConverting = isConverting;
            _isAllowMultiple = allowMultiple;
            _isCriteriaWorkflow = isCriteriaWorkflow;
            _customerNumber = customerNumber;
            _isSPLineLevel = isSPLineLevel;
            _currency = currency;
            // Written to the field directly instead of through PickedCustomer, so no change
            // notification is raised during construction.
            _pickedCustomer = pickedCustomer;
            RefreshCommand = new RelayCommand(RefreshData);
            ToggleBookmarkCommand = new RelayCommand(ToggleBookmark);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            PickSelectedCommand = new RelayCommand<bool>(PickItems);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            OpenDeliveryPickerCommand = new RelayCommand(OpenDeliveryPicker);
            CloseSalesDocPickerCommand = new RelayCommand<bool>(CloseSalesDocPicker);
            DocumentSearchClickCommand = new RelayCommand(this.DocumentSearchClick);
            OpenDocumentAdvanceSearchClickCommand = new RelayCommand(this.OpenDocumentAdvanceSearchClick);
            ExpandCollapseCommand = new RelayCommand(this.ExpandCollapseClick);
            CellValueChangedCommand = new RelayCommand(this.CellValueChanged);
            // InitializeData is async void, so construction finishes as soon as InitializeData
            // reaches an await that is not yet complete. The lists and documents fill in
            // afterwards, and its errors are shown by its own catch rather than thrown to the
            // caller.
            this.InitializeData();
        }

        /// <summary>
        /// Relies on the handler's return value. Cancelling the picker, or having no handler,
        /// leaves the document list as it was.
        /// </summary>
        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
            {
                if (EventOpenCustomerPickerForm())
                {
                    GetSalesDocuments();
                }
            }
        }

        /// <summary>
        /// Same pattern as OpenCustomerPicker, for the delivery route filter.
        /// </summary>
        private void OpenDeliveryPicker()
        {
            if (EventOpenDeliveryPickerForm != null)
            {
                if (EventOpenDeliveryPickerForm())
                {
                    GetSalesDocuments();
                }
            }
        }

        /// <summary>
        /// Does nothing when no close handler is attached. The default isOk of false reports a
        /// cancelled pick.
        /// </summary>
        public void CloseSalesDocPicker(bool isOk = false)
        {
            if (EventCloseSalesDocPickerForm != null)
                EventCloseSalesDocPickerForm(isOk);
        }

        /// <summary>
        /// Gets the data from database to populate UI
        /// </summary>
        private async void InitializeData()
        {
            // Order matters here. The flags are set first, then the lookups are awaited, and the
            // layout is chosen from the final type and mode. The documents are loaded once, after
            // the finally block has cleared _isFormLoading.
            try
            {
                // Stops GetSalesDocuments from running for each filter setter called below.
                _isFormLoading = true;
                if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument)
                {
                    // On a fresh construction SalesDocData is still null, so this block is skipped
                    // and the expand button keeps its default of disabled. The button is enabled
                    // only if at least one row is already checked.
                    if (SalesDocData != null && SalesDocData.Count > 0)
                    {
                        bool isSelected = false;
                        foreach (var item in SalesDocData)
                        {
                            if (item.IsSelected)
                            {
                                isSelected = true;
                                break;
                            }
                        }
                        if (isSelected)
                        {
                            IsExpandCollapseEnable = true;
                        }
                        else
                        {
                            IsExpandCollapseEnable = false;
                        }
                    }

                    // Convert mode always starts in the document grid, with the text that
                    // DocumentSearchClick and ExpandCollapseClick treat as document mode.
                    IsExpandCollapseVisible = true;
                    ExpandCollapseText = "Detail Selection";
                    IsSalesDocVisibility = true;
                    IsDetailSalesDocVisibility = false;
                }
                else
                {
                    IsExpandCollapseVisible = false;
                }
                // Locations come first because GetSalesDocuments reads LocationList without a null
                // check, and SelectedLocation's setter would otherwise trigger a load.
                await GetLocations();
                // When departments are switched off, DepartmentList stays null, and
                // GetSalesDocuments then sends department 0.
                if (SystemVariables.PL_DepartmentsEnabled) 
                {
                    await GetDepartments();
                }
                else
                {
                    ShowDepartment = false;
                }
                // Clears any status filter before the switch below refills it for the types that
                // have one.
                ShowQuotes = false;
                QuotesSelectionList = null;
                // The customer picker is offered only for AllInvoices, SalesOrder, SalesQuote,
                // POSUnconvertedQuote and WorkShopRepair, and never while converting.
                ShowCustomerPicker = (_invoiceToFind == SalesDocPickerTypeToFind.AllInvoices || _invoiceToFind == SalesDocPickerTypeToFind.SalesOrder || _invoiceToFind == SalesDocPickerTypeToFind.SalesQuote || _invoiceToFind == SalesDocPickerTypeToFind.POSUnconvertedQuote ||_invoiceToFind == SalesDocPickerTypeToFind.WorkShopRepair) && !_isConverting;
                // Each type chooses its own bookmark visibility and status list. Types without a
                // case, such as POSQuote, keep every default set above.
                switch (_invoiceToFind)
                {
                    case SalesDocPickerTypeToFind.SalesQuote:
                        ShowBookmark = true;
                        GetQuotesList();
                        ShowQuotes = !_isConverting;
                        break;
                    case SalesDocPickerTypeToFind.SalesOrder:
                        ShowBookmark = true;
                        GetQuotesList(true);
                        ShowQuotes = !_isConverting;
                        break;
                    case SalesDocPickerTypeToFind.POSLayBy:
                        ShowBookmark = true;
                        GetQuotesList(false, false, true);
                        ShowQuotes = !_isConverting;
                        break;
                    case SalesDocPickerTypeToFind.AllInvoices:
                    case SalesDocPickerTypeToFind.ConvertDocument:
                    case SalesDocPickerTypeToFind.POSInvoice:
                    case SalesDocPickerTypeToFind.ProformaInvoice:
                        ShowBookmark = true;
                        break;
                    case SalesDocPickerTypeToFind.POSUnconvertedQuote:
                        _isFreehandQuote = true;
                        GetQuotesList();
                        ShowQuotes = true;
                        break;
                    case SalesDocPickerTypeToFind.POSReturnInvoice:
                        ShowOriginalInv = true;
                        // Return invoices use the SalesDocPickerCR descriptions, with credit memo
                        // as the default. The list is still loaded while converting, but it is not
                        // shown.
                        QuotesSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerCR>());
                        SelectedQuote = SalesDocPickerCR.CREDITMEMO.GetDescription();
                        if (!_isConverting)
                        {
                            ShowQuotes = true;
                        }
                        break;
                    case SalesDocPickerTypeToFind.ExternalTransferDoc:
                        // These assignments replace the defaults that GetLocations and
                        // GetDepartments took from the user settings. Both are reset to the "all"
                        // entries.
                        SelectedLocation = SystemVariables.AllLocations;
                        SelectedDepartment = SystemVariables.AllDepartments;
                        ShowDepartment = true;
                        ShowLocation = true;
                        break;
                    case SalesDocPickerTypeToFind.POSSalesOrder:
                        ShowDeliveryRoute = true;
                        break;
                    case SalesDocPickerTypeToFind.DeliveryAdvice:
                        // Passes only the delivery-advice flag, so the
                        // SalesDocPickerDeliveryAdvice descriptions are loaded.
                        GetQuotesList(false, true);
                        ShowQuotes = !_isConverting;
                        break;
                    case SalesDocPickerTypeToFind.WorkShopRepair:
                        break;
                    

                }

                // By De Morgan's law, the delivery column stays visible only for ConvertDocument
                // or DeliveryAdvice in multiple mode, and is hidden in every other case.
                if (!(_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice) || !_isAllowMultiple)
                {
                    ShowColumnDelivery = false;
                }

                // Column layout. Freehand quotes use a fixed layout of their own. External
                // transfers drop the terms, sales person and amount columns. Other types drop the
                // location column and size the window by mode.
                if (!_isFreehandQuote)
                {
                    ShowColumnApprove = false;
                    if (_invoiceToFind == SalesDocPickerTypeToFind.ExternalTransferDoc)
                    {
                        WindowWidth = 984;
                        ShowColumnTerms = false;
                        ShowColumnSalesPerson = false;
                        ShowColumnAmount = false;
                    }
                    else
                    {
                        
                        ShowColumnLocation = false;
                        // Worked widths: multiple mode with line-level sales person gives 1124 for
                        // ConvertDocument or DeliveryAdvice and 984 otherwise. Without line level
                        // the widths are 1220 and 1080. Single mode gives 830.
                        if (_isAllowMultiple)
                        {
                            
                            // With line-level sales person, the column is hidden because the sales
                            // person belongs to the lines rather than the document.
                            if (_isSPLineLevel)
                            {
                                ShowColumnSalesPerson = false;

                                if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                                    WindowWidth = 1124;
                                else
                                    WindowWidth = 984;
                            }
                            else
                            {
                               
                                if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                                    WindowWidth = 1220;
                                else
                                    WindowWidth = 1080;
                            }

                            
                        }
                        else
                        {
                            // Single mode hides department, terms and sales person, since these
                            // matter only when combining documents.
                            ShowColumnDepartment = false;
                            ShowColumnTerms = false;
                            ShowColumnSalesPerson = false;
                            WindowWidth = 830;
                        }
                        // Hidden for POS quotes and POS sales orders, in both single and multiple
                        // mode.
                        if (_invoiceToFind == SalesDocPickerTypeToFind.POSQuote || _invoiceToFind == SalesDocPickerTypeToFind.POSSalesOrder)
                        {
                            ShowColumnAmount = false;
                        }
                    }
                     
                }
                else
                {
                    // Freehand quote layout. Only the approve column and the default columns
                    // remain, at width 1008.
                    ShowColumnLocation = false;
                    ShowColumnDepartment = false;
                    ShowColumnTerms = false;
                    ShowColumnSalesPerson = false;
                    WindowWidth = 1008;
                }


                // Set late so the dates match the constructor values. The date setters don't
                // reload, so the order doesn't matter for querying.
                StartDate = _pickerStartDate;
                EndDate = _pickerEndDate;
                GetSortFieldList();
            }
            catch (Exception ex)
            {
                // Any failure in the lookups is shown here and not rethrown. The finally block and
                // the load below still run.
                ErrorDialog.ShowDialog(ex,_isPOS);
            }
            finally
            {
                // Cleared in finally so that later filter changes reload even after a failed
                // setup.
                _isFormLoading = false;
            }
            // The single load that covers every filter value chosen above. It also runs after an
            // error.
            GetSalesDocuments();
        }
        private void GetSortFieldList()
        {
            try
            {
                // Indexes matter: GetSalesDocuments sends the position of SelectedSortField in
                // this list as the sort id. The enum's description order must therefore match what
                // the query expects.
                SortSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerSortFields>());
                // Defaults to the date sort. Its reload is suppressed while InitializeData is
                // still running.
                SelectedSortField = SalesDocPickerSortFields.DATE.GetDescription();
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Fills the status filter from one of four enums. The flags are tested in the order order,
        /// lay-by, then delivery advice, and quotes are used when none is set. Each enum's "all"
        /// value becomes the default, and its position becomes quoteOrInvStatus.
        /// </summary>
        private void GetQuotesList(bool isOrder = false, bool isDeliveryAdvice = false, bool isLayby = false)
        {
            try
            {
                if (isOrder)
                {
                    QuotesSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerOrders>());
                    SelectedQuote = SalesDocPickerOrders.Allorders.GetDescription();
                }
                else if (isLayby)
                {
                    QuotesSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerLaybys>());
                    SelectedQuote = SalesDocPickerLaybys.Alllaybys.GetDescription();
                }
                else if (isDeliveryAdvice)
                {
                    QuotesSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerDeliveryAdvice>());
                    SelectedQuote = SalesDocPickerDeliveryAdvice.AllDeliveryAdvice.GetDescription();
                }              
                else
                {
                    QuotesSelectionList = new List<string>(CommonFunctions.GetListOfDescription<SalesDocPickerQuotes>());
                    SelectedQuote = SalesDocPickerQuotes.Allquotes.GetDescription();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets all the departments and set to the corresponding collection
        /// </summary>
        private async Task GetDepartments()
        {
            try
            {
                // Departments are awaited from the database and copied into a new list.
                IEnumerable<string> departments = await _commonAccessDB.GetAllDepartments();
                DepartmentList = new List<string>(departments);
                // The all-departments entry at index 0 is what GetSalesDocuments treats as no
                // department filter (id 0).
                DepartmentList.Insert(0, SystemVariables.AllDepartments);
                // Uses the saved StockPickDept when user settings exist and the list contains it.
                // Otherwise it uses the first entry, which is the all-departments entry.
                SelectedDepartment = mSysVariables.PL_UserSettings != null && DepartmentList.Contains(mSysVariables.PL_UserSettings.StockPickDept) ? mSysVariables.PL_UserSettings.StockPickDept : DepartmentList.FirstOrDefault();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }



        /// <summary>
        /// Gets the locations and set to the corresponding collection
        /// </summary>
        private async Task GetLocations()
        {
            try
            {
                //while getting location list please take care of the user location access
                IEnumerable<string> locations = await _commonAccessDB.GetInvLocationList(Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName);
                // Copied into a new list so that the all-locations entry can be inserted in front.
                LocationList = new List<string>(locations);
                // Index 0 is the all-locations entry. GetSalesDocuments sends "%%" instead of a
                // name for it.
                LocationList.Insert(0, SystemVariables.AllLocations);
                // Same default rule as departments: the saved StockPickLoc when present in the
                // list, otherwise the all-locations entry.
                SelectedLocation = mSysVariables.PL_UserSettings != null ? (LocationList.Contains(mSysVariables.PL_UserSettings.StockPickLoc) ? mSysVariables.PL_UserSettings.StockPickLoc : LocationList.FirstOrDefault()) : LocationList.FirstOrDefault();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the sales documents and set to the corresponding collection
        /// </summary>
        private async void GetSalesDocuments()
        {
            // async void. Setters can start several loads in quick succession, and each one
            // replaces SalesDocDataAll when its query completes. Errors are shown inside and never
            // reach the caller.
            if(_isFormLoading)
            {
                // Returns while InitializeData is still setting filters, so the setters don't fire
                // a query each.
                return;
            }
            try
            {
                // A sort field missing from the list gives IndexOf's -1. No sort list at all gives
                // 0.
                int sortId = SortSelectionList == null ? 0 : SortSelectionList.IndexOf(SelectedSortField);
                // Index 0, the all-departments entry, or a missing list gives 0. Any other entry
                // must start with four characters that parse as a number; for example, an entry
                // beginning "0012" gives 12.
                int departmentId = (SelectedDepartment != null && DepartmentList != null && DepartmentList.IndexOf(SelectedDepartment) > 0) ? Convert.ToInt16(SelectedDepartment.Substring(0, 4)) : 0;
                // The position of the chosen status. It is 0 when the type has no status list and
                // -1 when SelectedQuote is not in it.
                int quoteOrInvStatus = QuotesSelectionList == null ? 0 : Convert.ToInt16(QuotesSelectionList.IndexOf(SelectedQuote));
                // The all-locations entry at index 0, or an unknown value, sends "%%" in place of
                // a location name.
                string location = LocationList.IndexOf(SelectedLocation) > 0 ? SelectedLocation : "%%";
                // Copied to a local before the await, so the query uses the text as it was when
                // the load started.
                string searchTextLocal = SearchText;
                // Every filter is passed in one call, including the setting PL_ARCreateReturn (as
                // true when it equals 1), the current user's name and the BP tools mode flag.
                IEnumerable<SalesDocPartialEntity> resultList = await _salesDocPickerDB.GetSalesDocumentList(_customerNumber, PickedCustomer, (int)_invoiceToFind, sortId, StartDate, EndDate, quoteOrInvStatus, _isBookmark, _isCriteriaWorkflow, SystemVariables.PL_ARCreateReturn == 1, location, departmentId, PickedDeliveryRoute, searchTextLocal, _isWorkShop, Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsMode);
                // Going through SalesDocDataAll also resets SalesDocData to the full result.
                // SelectedSalesDoc is not changed here.
                SalesDocDataAll = new ObservableCollection<SalesDocPartialEntity>(resultList);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Execute when the refresh is clicked
        /// </summary>
        private void RefreshData()
        {
            try
            {
                // Example: a start date on the 10th and an end date on the 5th shows the
                // validation message and skips the query. Equal dates are allowed.
                if (StartDate > EndDate)
                {
                    // POS screens get the custom POS message box, and other screens get the WPF
                    // one, with the same text and caption.
                    if (!_isPOS)
                    {
                        MessageBox.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    }
                    else
                    {
                        CustomMessageBoxPOS.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    }
                   
                    return;
                }
                GetSalesDocuments();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// On clicking the search button will search the document for given search text
        /// </summary>
        private void DocumentSearchClick()
        {
            // The button text decides the mode. In the document grid a new query runs with
            // SearchText, and in the detail grid the loaded lines are filtered locally.
            if (ExpandCollapseText == "Detail Selection")
            {
                GetSalesDocuments();
            }
            else
            {
                DoDetailSearch();
            }
        }
        /// <summary>
        /// Reads the SearchText property, not its parameter. Filtering always starts from
        /// DetailsListCopy, so each call reflects the full text rather than narrowing the previous
        /// result.
        /// </summary>
        private void DoDetailSearch(String searchText = "")
        {
           
            if (DetailsList != null && DetailsList.Count > 0)
            {
                // Empty text restores every loaded line from the copy.
                if(string.IsNullOrEmpty(SearchText))
                {
                    DetailsList = new ObservableCollection<ConvertSalesOrderDTDetails>(DetailsListCopy);
                    return;
                }
                if (!string.IsNullOrEmpty(SearchText))
                {
                    if (DetailsListCopy != null)
                    {
                        // Case-insensitive substring match on document id, part number,
                        // description, location and unit. All five must be non-null for every
                        // line, since ToLower is called on them directly.
                        DetailsList = new ObservableCollection<ConvertSalesOrderDTDetails>(DetailsListCopy.Where(a => a.strOrdDocID.ToLower().Contains(SearchText.ToLower())
                                                                                                                     || a.strPartNumber.ToLower().Contains(SearchText.ToLower())
                                                                                                                     || a.strPartDesc.ToLower().Contains(SearchText.ToLower())
                                                                                                                     || a.strLocation.ToLower().Contains(SearchText.ToLower())
                                                                                                                     || a.strUnit.ToLower().Contains(SearchText.ToLower())
                                                                                                                    ).ToList());
                    }
                }
               
            }
            else
            {
                // When the displayed list is null or empty, this refills it from the copy,
                // provided the copy has lines.
                if (DetailsListCopy != null && DetailsListCopy.Count > 0)
                {
                    DetailsList = new ObservableCollection<ConvertSalesOrderDTDetails>(DetailsListCopy);
                }
            }
        }

        /// <summary>
        /// Filters SalesDocDataAll in memory into SalesDocData. A non-empty searchText argument
        /// takes precedence over the SearchText property. Empty text in both restores the full
        /// list.
        /// </summary>
        private void Search(String searchText = "")
        {
            try
            {
                if (string.IsNullOrEmpty(SearchText) && string.IsNullOrEmpty(searchText))
                {
                    SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll);
                }
                else
                {
                    // Lowercased once, so each field is compared in lowercase. JournalDate is
                    // matched through its ToString text, which is not lowercased.
                    string searchValue = (!string.IsNullOrEmpty(searchText)? searchText : SearchText).ToLower();
                    // With no loaded documents, SalesDocData is left as it was.
                    if (SalesDocDataAll != null && SalesDocDataAll.Count > 0)
                    {
                        // Exact mode compares CustomerName with the SearchText property, ignoring
                        // case. No other field is checked, and the searchText argument is not
                        // used.
                        if (IsExactMatch)
                        {
                            SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => String.Compare(t.CustomerName, SearchText, true) == 0));
                        }
                        else
                        {
                            // Each later assignment in this cascade replaces the earlier one, so
                            // the widest field set that applies wins. Single mode outside
                            // transfers matches 4 fields: customer name, customer description,
                            // date and document number.
                            SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)));
                            // External transfers add reference and location, for 6 fields.
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ExternalTransferDoc)
                            {
                                SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)));
                            }
                            else if (IsAllowMultiple)
                            {
                                // Multiple mode also matches reference and location. The nested
                                // branches below replace this with wider sets.
                                SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)));
                                // With line-level sales person, department and term are added (8
                                // fields). ConvertDocument and DeliveryAdvice add the sales person
                                // name too, for 9 fields.
                                if (_isSPLineLevel)
                                {
                                    SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Department != null ? t.Department.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Term != null ? t.Term.ToLower().Contains(searchValue) : false)));
                                    if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                                    {
                                        SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Department != null ? t.Department.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Term != null ? t.Term.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.SalesName != null ? t.SalesName.ToLower().Contains(searchValue) : false)));
                                    }
                                }
                                else
                                {
                                    // Without line level, department is added (7 fields).
                                    // ConvertDocument and DeliveryAdvice add term as well, for 8
                                    // fields.
                                    SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Department != null ? t.Department.ToLower().Contains(searchValue) : false)));
                                    if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                                    {
                                        SalesDocData = new ObservableCollection<SalesDocPartialEntity>(SalesDocDataAll.Where(t => (t.CustomerName != null ? t.CustomerName.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.CustomerDesc != null ? t.CustomerDesc.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.JournalDate.HasValue ? t.JournalDate.ToString().Contains(searchValue) : false)
                                                                                                                    || (t.DocumentNumber != null ? t.DocumentNumber.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Reference != null ? t.Reference.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Location != null ? t.Location.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Department != null ? t.Department.ToLower().Contains(searchValue) : false)
                                                                                                                    || (t.Term != null ? t.Term.ToLower().Contains(searchValue) : false)));
                                    }
                                }
                            }
                        }
                    }


                }
                if (SalesDocData != null)
                {
                    // Highlights the first remaining row, or clears the highlight when nothing
                    // matches.
                    SelectedSalesDoc = SalesDocData.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// async void because checking lay-by status needs a database call. The dialog stays open
        /// on every early return below.
        /// </summary>
        private async void PickItems(bool isDoubleClicked)
        {
            if (isDoubleClicked)
            {
                // A double click toggles the highlighted row's check and then refreshes the OK
                // state. This assumes a row is highlighted.
                SelectedSalesDoc.IsSelected = !SelectedSalesDoc.IsSelected;
                RaisePropertyChanged(() => IsValidToPick);
            }
            if (!_isAllowMultiple)
            {
                // In single mode, with no data or no highlighted row, the dialog closes with isOk
                // false.
                if (SalesDocData == null || SelectedSalesDoc == null)
                {
                    CloseSalesDocPicker();
                }
            }
            else if (_isAllowMultiple)
            {

                // When more than one row is checked, each checked document is looked up. Any that
                // IsSalesOrderAsLayBy reports as true is collected, and collecting any blocks the
                // pick.
                if (SalesDocData.Count(s => s.IsSelected) > 1)
                {
                    StringBuilder documentNumbers = new StringBuilder();
                    foreach (var item in SalesDocData.Where(s => s.IsSelected))
                    {
                        if (await IsSalesOrderAsLayBy(item.DocumentNumber))
                        {
                            documentNumbers.Append(item.DocumentNumber);
                            // Numbers are joined with a trailing comma, for example "D1,D2," when
                            // two documents are flagged.
                            documentNumbers.Append(",");
                        }
                    }
                    if (documentNumbers.Length > 0)
                    {
                        // The message names the transaction kind: "Lay-By's" when listing POS
                        // lay-bys, and "Sales Orders" otherwise.
                        string transType = "Sales Orders";
                        if (_invoiceToFind == SalesDocPickerTypeToFind.POSLayBy)
                            transType = "Lay-By's";
                        MessageBox.Show(string.Format(SystemVariables.DeliveryAdvicesForSame, SystemVariables.PL_NameCustomer), string.Format(SystemVariables.SalesDocMultipleConvertMessage, documentNumbers, transType), MessageBoxButton.OK, MessageBoxImage.Exclamation);
                        // Returns without closing, so the user can uncheck the listed documents.
                        return;
                    }
                }
                else if (SalesDocData.Count(s => s.IsSelected) == 1)
                    PickedDocNumber = SalesDocData.Where(s => s.IsSelected).FirstOrDefault().DocumentNumber;
                else if (SalesDocData.Count(s => s.IsSelected) == 0)
                    return;
            }

            // Reached in single mode, and in multiple mode once the checks pass.
            CloseSalesDocPicker(true);
        }

        private void ToggleBookmark()
        {
            // Flips the bookmark filter and reloads at once.
            this._isBookmark = !this._isBookmark;
            this.GetSalesDocuments();
        }

        private void OnCheckClick()
        {
            // Validates first, so any check that gets undone is already cleared when the OK state
            // is recomputed.
            SalesDocPickerItemChecked();
            RaisePropertyChanged(() => IsValidToPick);
        }

        /// <summary>
        /// Runs after a check box changes. It keeps the expand button state and the reference
        /// values current. When more than one row is checked, it unchecks the highlighted row if it
        /// differs from the reference on customer, department, term, sales person, discount or
        /// delivery settings, and shows a message naming the field.
        /// </summary>
        private void SalesDocPickerItemChecked()
        {
            try
            {
                List<SalesDocPartialEntity> salesDocList = new List<SalesDocPartialEntity>();
                // Only displayed rows count, so rows hidden by a filter are ignored.
                salesDocList = SalesDocData.Where(x => x.IsSelected == true).ToList();
                // Detail selection is allowed once a row is checked, unless any checked document
                // number contains "SO-".
                if(salesDocList.Count > 0)
                {
                    IsExpandCollapseEnable = true;
                    foreach (var item in SalesDocData)
                    {
                        if(item.IsSelected && item.DocumentNumber.ToString().Contains("SO-"))
                        {
                            IsExpandCollapseEnable = false;
                            break;
                        }
                    }
                }
                else
                {
                    // With nothing checked, the button stays enabled only while the detail grid is
                    // open, so the user can collapse back.
                    if (ExpandCollapseText == "Collapse Selection")
                        IsExpandCollapseEnable = true;
                    else
                        IsExpandCollapseEnable = false;
                }
                               
                // The sole checked row becomes the reference. If rows are unchecked down to one,
                // the reference is taken again from whichever row remains.
                if (salesDocList.Count == 1)
                {
                    firstSelectedCustomer = salesDocList[0].CustomerName;
                    firstSelectedDepartment = salesDocList[0].Department;
                    firstSelectedTerm = salesDocList[0].Term;
                    // Sales person is part of the reference only when it isn't tracked per line.
                    if (!_isSPLineLevel)
                    {
                        firstSelectedSalesPerson = salesDocList[0].SalesName;
                        // Discount is compared only in multiple mode. Delivery method and cost are
                        // compared only for ConvertDocument and DeliveryAdvice, and otherwise they
                        // are reset.
                        if (_isAllowMultiple)
                        {
                            firstSelectedDiscountPrec = salesDocList[0].DiscPerc;
                            if(_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                firstSelectedDelMethod = salesDocList[0].DelMethodCode;
                                firstSelectedDelCost = salesDocList[0].DeliveryCost;
                            }
                        }
                        else
                        {
                            firstSelectedDiscountPrec = 0;
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                firstSelectedDelMethod = string.Empty;
                                firstSelectedDelCost = 0;
                            }
                        }
                    }
                    else
                    {
                        firstSelectedSalesPerson = string.Empty;
                        if (_isAllowMultiple)
                        {
                            firstSelectedDiscountPrec = salesDocList[0].DiscPerc;
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                firstSelectedDelMethod = salesDocList[0].DelMethodCode;
                                firstSelectedDelCost = salesDocList[0].DeliveryCost;
                            }
                        }
                        else
                        {
                            firstSelectedDiscountPrec = 0;
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                firstSelectedDelMethod = string.Empty;
                                firstSelectedDelCost = 0;
                            }
                        }
                    }
                }
                else if(salesDocList.Count == 0)
                {
                    firstSelectedCustomer = string.Empty;
                    firstSelectedDepartment = string.Empty;
                    firstSelectedTerm = string.Empty;
                    firstSelectedSalesPerson = string.Empty;
                    firstSelectedDelMethod = string.Empty;
                    firstSelectedDiscountPrec = 0;
                    firstSelectedDelCost = 0;
                }
              
                // Each check below also requires SelectedSalesDoc.IsSelected. After the first
                // mismatch unchecks the row, the later checks are skipped, so the user sees at
                // most one message per click.
                if (salesDocList.Count > 1)
                {
                    // Equals is called on the highlighted row's value, so CustomerName,
                    // Department, Term and DelMethodCode must not be null when more than one row
                    // is checked.
                    if (!SelectedSalesDoc.CustomerName.Equals(firstSelectedCustomer) && SelectedSalesDoc.IsSelected)
                    {
                        // Convert mode uses the sales-document wording, and other types use the
                        // delivery-advice wording.
                        if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument)
                        {
                            MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.PL_NameCustomer), String.Format(SystemVariables.Single, SystemVariables.PL_NameCustomer), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }
                        else
                        {
                            MessageBox.Show(String.Format(SystemVariables.DeliveryAdvicesForSame, SystemVariables.PL_NameCustomer), String.Format(SystemVariables.Single, SystemVariables.PL_NameCustomer), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }
                        SelectedSalesDoc.IsSelected = false;
                        // salesDocList was built before the uncheck, so this is true here. The
                        // setter mainly raises the notification that makes the binding read the
                        // getter again.
                        IsValidToPick = salesDocList.Count > 0;
                    }
                    if (!SelectedSalesDoc.Department.Equals(firstSelectedDepartment) && SelectedSalesDoc.IsSelected)
                    {
                        MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.Department), String.Format(SystemVariables.Single, SystemVariables.Department), MessageBoxButton.OK, MessageBoxImage.Asterisk);                       
                        SelectedSalesDoc.IsSelected = false;
                        IsValidToPick = salesDocList.Count > 0;
                    }
                    if (!SelectedSalesDoc.Term.Equals(firstSelectedTerm) && SelectedSalesDoc.IsSelected)
                    {
                        MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.PaymentTerm), String.Format(SystemVariables.Single, SystemVariables.PaymentTerm), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        SelectedSalesDoc.IsSelected = false;
                        IsValidToPick = salesDocList.Count > 0;
                    }
                    if (!_isSPLineLevel)
                    {
                        if (SelectedSalesDoc != null)
                        {
                            
                            // Sales persons are compared only when both names are non-empty, so a
                            // document with no sales person never conflicts.
                            if (!String.IsNullOrEmpty(SelectedSalesDoc.SalesName) && !String.IsNullOrEmpty(firstSelectedSalesPerson))
                            {
                                if (!SelectedSalesDoc.SalesName.Equals(firstSelectedSalesPerson) && SelectedSalesDoc.IsSelected)
                                {
                                    MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.SalesPerson), String.Format(SystemVariables.Single, SystemVariables.SalesPerson), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    SelectedSalesDoc.IsSelected = false;
                                    IsValidToPick = salesDocList.Count > 0;
                                }
                            }
                        }
                        if (_isAllowMultiple)
                        {
                            // Nullable decimals are compared with Equals, so null matches only
                            // null. For example, 5 against a reference of 5.00 matches, and null
                            // against 0 does not.
                            if (!SelectedSalesDoc.DiscPerc.Equals(firstSelectedDiscountPrec) && SelectedSalesDoc.IsSelected)
                            {
                                MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.OverallDiscountPercentage), String.Format(SystemVariables.Single, SystemVariables.OverallDiscountPercentage), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                SelectedSalesDoc.IsSelected = false;
                                IsValidToPick = salesDocList.Count > 0;
                            }
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                if (!SelectedSalesDoc.DelMethodCode.Equals(firstSelectedDelMethod) && SelectedSalesDoc.IsSelected)
                                {
                                    if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument)
                                    {
                                        MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.DeliveryMethod), String.Format(SystemVariables.Single, SystemVariables.DeliveryMethod), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    else
                                    {
                                        MessageBox.Show(String.Format(SystemVariables.DeliveryAdvicesForSame, SystemVariables.DeliveryMethod), String.Format(SystemVariables.Single, SystemVariables.DeliveryMethod), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    SelectedSalesDoc.IsSelected = false;
                                    IsValidToPick = salesDocList.Count > 0;
                                }
                                // Delivery costs must match, and a match is accepted only when
                                // both costs are zero. For example, reference 0 and row 0 stays
                                // checked. Reference 15 and row 15 unchecks with the per-invoice
                                // message. Reference 0 and row 15 also unchecks.
                                if (!SelectedSalesDoc.DeliveryCost.Equals(firstSelectedDelCost) && SelectedSalesDoc.IsSelected)
                                {
                                    MessageBox.Show(SystemVariables.ConvertDocumentPerInvoice, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    SelectedSalesDoc.IsSelected = false;
                                    IsValidToPick = salesDocList.Count > 0;
                                }
                                else if (SelectedSalesDoc.DeliveryCost.Equals(firstSelectedDelCost))
                                {
                                    // Both costs are zero, so the row stays checked.
                                    if(SelectedSalesDoc.DeliveryCost == 0 && firstSelectedDelCost == 0)
                                    {

                                    }
                                    else
                                    {
                                        MessageBox.Show(SystemVariables.ConvertDocumentPerInvoice, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                        SelectedSalesDoc.IsSelected = false;
                                        IsValidToPick = salesDocList.Count > 0;
                                    }
                                    
                                }
                            }
                        }
                    }
                    else
                    {
                        // Line-level variant: the same discount and delivery checks as above,
                        // without the sales person check.
                        if (_isAllowMultiple)
                        {
                            if (!SelectedSalesDoc.DiscPerc.Equals(firstSelectedDiscountPrec) && SelectedSalesDoc.IsSelected)
                            {
                                MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.OverallDiscountPercentage), String.Format(SystemVariables.Single, SystemVariables.OverallDiscountPercentage), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                SelectedSalesDoc.IsSelected = false;
                                IsValidToPick = salesDocList.Count > 0;
                            }  
                            if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument || _invoiceToFind == SalesDocPickerTypeToFind.DeliveryAdvice)
                            {
                                if (!SelectedSalesDoc.DelMethodCode.Equals(firstSelectedDelMethod) && SelectedSalesDoc.IsSelected)
                                {
                                    if (_invoiceToFind == SalesDocPickerTypeToFind.ConvertDocument)
                                    {
                                        MessageBox.Show(String.Format(SystemVariables.SalesDocsForSame, SystemVariables.DeliveryMethod), String.Format(SystemVariables.Single, SystemVariables.DeliveryMethod), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    else
                                    {
                                        MessageBox.Show(String.Format(SystemVariables.DeliveryAdvicesForSame, SystemVariables.DeliveryMethod), String.Format(SystemVariables.Single, SystemVariables.DeliveryMethod), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    SelectedSalesDoc.IsSelected = false;
                                    IsValidToPick = salesDocList.Count > 0;
                                }
                                // The delivery cost rule is the same as above: only two zero costs
                                // may be combined.
                                if (!SelectedSalesDoc.DeliveryCost.Equals(firstSelectedDelCost))
                                {
                                    if(SelectedSalesDoc.IsSelected)
                                    {
                                        MessageBox.Show(SystemVariables.ConvertDocumentPerInvoice, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                        SelectedSalesDoc.IsSelected = false;
                                    }
                                    
                                }
                                else if (SelectedSalesDoc.DeliveryCost.Equals(firstSelectedDelCost))
                                {
                                    if (SelectedSalesDoc.DeliveryCost == 0 && firstSelectedDelCost == 0)
                                    {

                                    }
                                    else
                                    {
                                        MessageBox.Show(SystemVariables.ConvertDocumentPerInvoice, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                        SelectedSalesDoc.IsSelected = false;
                                        IsValidToPick = salesDocList.Count > 0;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        #region Document Advance Search Logic

        /// <summary>
        /// The commands in this region are created in LoadData together with the others.
        /// </summary>
        public RelayCommand OpenDocumentAdvanceSearchClickCommand { get; set; }
        public RelayCommand ExpandCollapseCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }

        public RelayCommand DocumentSearchClickCommand { get; set; }

        /// <summary>
        /// Rebuilt on each advance-search click, before EventOpenDocumentAdvanceSearchPickerForm is
        /// raised.
        /// </summary>
        public DocumentAdvanceSearchPickerViewModel DocumentAdvanceSearchPickerViewModelObj;

        /// <summary>
        /// Switches Search from substring matching to a case-insensitive whole-name match on
        /// CustomerName.
        /// </summary>
        public bool IsExactMatch = false;

        /// <summary>
        /// SelectedRowIndex, SelectedColumnIndex and FieldName are read by CellValueChanged right
        /// after EventGetIndexOfCell is raised. Without a handler, the values from the previous
        /// edit are used, or their defaults before any edit.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;

        public string FieldName;

        public delegate void DlgtOpenDocumentAdvanceSearchPickerForm();
        public event DlgtOpenDocumentAdvanceSearchPickerForm EventOpenDocumentAdvanceSearchPickerForm;

        public delegate void DlgtGetIndexOfCell();
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        private void OpenDocumentAdvanceSearchClick()
        {
            // Passes an empty purchase-document collection with the current search text, date
            // range, sort position and document type. The Sales module and the Quote find type are
            // fixed here.
            DocumentAdvanceSearchPickerViewModelObj = new DocumentAdvanceSearchPickerViewModel(
                new ObservableCollection<PurchaseDocPickerCustomEntity>(), SearchText, AssetEnums.ModuleType.Sales, StartDate, EndDate,
                this.SortSelectionList.IndexOf(this.SelectedSortField), AssetEnums.TypePOPIToFind.Quote, this._invoiceToFind);
            if (EventOpenDocumentAdvanceSearchPickerForm != null)
            {
                EventOpenDocumentAdvanceSearchPickerForm();
            }
        }

        #endregion

        /// <summary>
        /// Switches between the document grid and the detail grid. Either direction needs at least
        /// one checked displayed row, and otherwise shows a validation message.
        /// </summary>
        private void ExpandCollapseClick()
        {

            List<SalesDocPartialEntity> salesDocList = new List<SalesDocPartialEntity>();
            salesDocList = SalesDocData.Where(x => x.IsSelected == true).ToList();
            if (salesDocList.Count <= 0)
            {
                MessageBox.Show(ExceptionMessage.CustomerSelectionValidation, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                return;
            }
            if (ExpandCollapseText == "Detail Selection")
            {
                IsSalesDocVisibility = false;
                IsDetailSalesDocVisibility = MultipleSelection = true;
                // LoadGrid is async void, so the lines that follow can run before the details
                // arrive. IsValidToPick is then computed from whatever DetailsList holds at that
                // moment.
                LoadGrid();
                IsExpandCollapseEnable = salesDocList.Where(x => x.IsSelected == true).ToList().Count > 0 ? true : false;
                IsValidToPick = DetailsList != null && DetailsList.Where(x => x.blnSelected == true).ToList().Count > 0 ? true : false; 
                // Setting the text last puts DocumentSearchClick and the check handler into detail
                // mode only after the grid has been switched.
                ExpandCollapseText = "Collapse Selection";
            }
            else
            {
                IsSalesDocVisibility = true;
                IsDetailSalesDocVisibility = MultipleSelection = false;
                // Clearing the details makes the IsValidToPick getter ignore line selection again.
                DetailsList = null;
                IsExpandCollapseEnable = salesDocList.Count > 0 ? true : false;
                ExpandCollapseText = "Detail Selection";
                IsValidToPick = salesDocList.Count > 0 ? true : false; 
            }
        }

        /// <summary>
        /// Bases the OK state on checked documents only, not on selected detail lines.
        /// </summary>
        private void EnableDisableOKButton()
        {
            List<SalesDocPartialEntity> salesDocList = new List<SalesDocPartialEntity>();
            salesDocList = SalesDocData.Where(x => x.IsSelected == true).ToList();
            IsValidToPick = salesDocList.Count > 0 ? true : false; 
        }

        /// <summary>
        /// The handler of EventGetIndexOfCell fills in the edited field name and row before
        /// GridAfterEdit reads them.
        /// </summary>
        private void CellValueChanged()
        {
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }
            GridAfterEdit(this.FieldName, this.SelectedRowIndex);
        }

        /// <summary>
        /// row indexes the displayed DetailsList, which may be a filtered view; the line objects
        /// are shared with DetailsListCopy. Lines with an empty part number skip validation, but
        /// the OK state is recomputed either way.
        /// </summary>
        private void GridAfterEdit(string fieldName, int row)
        {
            if(!String.IsNullOrEmpty(DetailsList[row].strPartNumber))
            {
                if (fieldName == SalesDocFieldName.InvoiceQty.ToString())
                {
                    // Quantities that are zero or less are rejected and set back to the remaining
                    // quantity, and the line's selection is left unchanged. For example, decQty
                    // 10, remaining 6 and an entry of 0 gives a message and the value 6.
                    if (DetailsList[row].decInvoiceQty <= decimal.Zero)
                    {
                        MessageBox.Show(ExceptionMessage.InvoiceQtyException, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                        DetailsList[row].decInvoiceQty = DetailsList[row].decQtyRemaining;
                    }
                    else if (DetailsList[row].decInvoiceQty > DetailsList[row].decQty)
                    {
                        // Entries above the line quantity are rejected the same way. For example,
                        // decQty 10 and an entry of 12 gives a message and the remaining quantity
                        // again.
                        MessageBox.Show(ExceptionMessage.InvoiceQtyOpenQtyException, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                        DetailsList[row].decInvoiceQty = DetailsList[row].decQtyRemaining;
                    }
                    else
                    {
                        if(DetailsList[row].decInvoiceQty == decimal.Zero)
                        {
                            DetailsList[row].blnSelected = false;
                        }
                        else
                        {
                            // A valid positive quantity, such as 4 of 10, marks the line as
                            // selected.
                            DetailsList[row].blnSelected = true;
                        }
                    }
                }
                else if (fieldName == SalesDocFieldName.Selected.ToString())
                {
                    if (!DetailsList[row].blnSelected)
                    {
                        // Unselecting a line sets its quantity to zero, so nothing is taken from
                        // it.
                        DetailsList[row].decInvoiceQty = decimal.Zero;
                    }
                }
                EnableDisableOKButton();
            }
            
            EnableDisableOKButton();
        }

        /// <summary>
        /// Loads the line details of every checked displayed document in one query, then keeps an
        /// unfiltered copy for DoDetailSearch.
        /// </summary>
        private async void LoadGrid()
        {
            string docNumbers = string.Empty;
            List<SalesDocPartialEntity> salesDocList = new List<SalesDocPartialEntity>();
            salesDocList = SalesDocData.Where(x => x.IsSelected == true).ToList();
            if (salesDocList.Count == 1)
            {
                docNumbers = salesDocList[0].DocumentNumber;
            }
            if (salesDocList.Count > 1)
            {
                foreach (var item in salesDocList)
                {
                    // Example: checked documents D1, D2 and D3 build "D1,D2,D3,", and the trailing
                    // comma is removed below. A single document is passed without a comma, and
                    // with none checked the empty string is passed.
                    docNumbers = docNumbers + item.DocumentNumber + ",";
                }
            }
            if(salesDocList.Count >1)
            {
                docNumbers = docNumbers.Remove(docNumbers.LastIndexOf(","));
            }
            IEnumerable<ConvertSalesOrderDTDetails> convertSalesOrderDTDetails = await _salesDocPickerDB.GetSalesOrderConvertDetails(docNumbers);
            DetailsList = new ObservableCollection<ConvertSalesOrderDTDetails>(convertSalesOrderDTDetails);
            // The copy is a new collection, but it holds the same line objects. Quantity and
            // selection edits made in a filtered view therefore survive when the full list is
            // restored.
            DetailsListCopy = new ObservableCollection<ConvertSalesOrderDTDetails>(DetailsList);
        }

        /// <summary>
        /// Only for ExternalTransferDoc: the chosen location and department are written back to the
        /// user settings, where GetLocations and GetDepartments read their defaults. If there are
        /// no user settings, nothing is saved.
        /// </summary>
        public void BeforeClose()
        {
            if(_invoiceToFind == SalesDocPickerTypeToFind.ExternalTransferDoc)
            {
                if (mSysVariables.PL_UserSettings != null)
                {
                    mSysVariables.PL_UserSettings.StockPickLoc = SelectedLocation;
                }
                if (mSysVariables.PL_UserSettings != null)
                {
                    mSysVariables.PL_UserSettings.StockPickDept = SelectedDepartment;
                }
            }
        }

        /// <summary>
        /// Returns the bool from GetOrderReceiptCount for one document id. In PickItems, true stops
        /// that document from being picked together with others.
        /// </summary>
        private async Task<bool> IsSalesOrderAsLayBy(string docId)
        {
            try
            {
                return await _commonAccessDB.GetOrderReceiptCount(docId);
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }
    }
}
