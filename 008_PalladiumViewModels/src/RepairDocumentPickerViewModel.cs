/*
 * Drives a picker dialog that lists repair and approval purchase documents. The user can filter,
 * sort, search, bookmark and choose one, and the chosen document number goes back through events.
 * The constructor calls DefaultSettings, which fills the sort list and runs PreDocumentPickerLoad
 * to load locations and departments and set per-type options; that ends with a single
 * DocumentFormRefresh. After start-up, changing a filter selection calls OnDocumentFilterChange,
 * which re-queries the database and rebuilds the grid rows in PurchaseDocumentData. Three snapshot
 * collections taken after each query back the text search, the bookmark toggle and the vendor
 * filter, while IsDocumentPickerLoading keeps setters fired during start-up from starting extra
 * queries.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    /// <summary>
    /// The kind of document listed comes from TypePOPIToFindEnum, which DefaultSettings sets to
    /// RepairApprovalDoc. Loading, querying, sorting, column visibility and the returned number all
    /// branch on that value.
    /// </summary>
    public class RepairDocumentPickerViewModel : BaseViewModel
    {
        #region "Declaration"
        /// <summary>
        /// Location filter choices. After loading, position 0 holds the "&lt;&lt;ALL
        /// Locations&gt;&gt;" entry, and DocumentFormRefresh compares the selection against that
        /// position rather than the text.
        /// </summary>
        private ObservableCollection<string> _documentLocations;
        public ObservableCollection<string> DocumentLocations
        {
            get { return _documentLocations; }
            set { _documentLocations = value; RaisePropertyChanged(() => DocumentLocations); }
        }
        
        /// <summary>
        /// Department choices, each formatted as the department code, a space, then the
        /// description. DocumentFormRefresh reads the code back from the first four characters.
        /// </summary>
        private ObservableCollection<string> _documentDepartments;
        public ObservableCollection<string> DocumentDepartments
        {
            get { return _documentDepartments; }
            set { _documentDepartments = value; RaisePropertyChanged(() => DocumentDepartments); }
        }

        /// <summary>
        /// Show-quotes options, filled per document type in PreDocumentPickerLoad. The approval and
        /// picture-panel types leave the list empty. The query only tells the first entry apart
        /// from any other.
        /// </summary>
        private ObservableCollection<string> _documentShowQuotesList;
        public ObservableCollection<string> DocumentShowQuotesList
        {
            get { return _documentShowQuotesList; }
            set { _documentShowQuotesList = value; RaisePropertyChanged(() => DocumentShowQuotesList); }
        }      
            
        /// <summary>
        /// Sort options in a fixed order of six. DocumentFormRefresh sorts by the index of the
        /// selected entry, so the order here must match the cases of its sort switch.
        /// </summary>
        private ObservableCollection<string> _documentShortList;
        public ObservableCollection<string> DocumentShortList
        {
            get { return _documentShortList; }
            set { _documentShortList = value; RaisePropertyChanged(() => DocumentShortList); }
        }

        // Currency
        public string Currency = string.Empty;

        #region "Selected Variable"
        /// <summary>
        /// Each of these selection setters calls OnDocumentFilterChange, so changing any of them
        /// re-queries the database unless IsDocumentPickerLoading is set.
        /// </summary>
        private string _selectedDocumentDepartments = string.Empty;
        public string SelectedDocumentDepartments
        {
            get { return _selectedDocumentDepartments; }
            set
            {
                _selectedDocumentDepartments = value;
                RaisePropertyChanged(() => SelectedDocumentDepartments);
                OnDocumentFilterChange();
            }
        }
        private string _selectedDocumentLocations = string.Empty;
        public string SelectedDocumentLocations
        {
            get { return _selectedDocumentLocations; }
            set
            {
                _selectedDocumentLocations = value;
                RaisePropertyChanged(() => SelectedDocumentLocations);
                OnDocumentFilterChange();
            }
        }
        private string _selectedDocumentShowQuotesList = string.Empty;
        public string SelectedDocumentShowQuotesList
        {
            get { return _selectedDocumentShowQuotesList; }
            set
            {
                _selectedDocumentShowQuotesList = value;
                RaisePropertyChanged(() => SelectedDocumentShowQuotesList);
                OnDocumentFilterChange();
            }
        }


        /// <summary>
        /// Unlike the other selections this starts null. PreDocumentPickerLoad sets it to the
        /// document-number entry.
        /// </summary>
        private string _selectedDocumentShortList;
        public string SelectedDocumentShortList
        {
            get { return _selectedDocumentShortList; }
            set { _selectedDocumentShortList = value; RaisePropertyChanged(() => SelectedDocumentShortList); OnDocumentFilterChange(); }
        }
        #endregion

        /// <summary>
        /// Rows bound to the grid. Each query replaces the collection, and the search, bookmark and
        /// vendor filters either replace it or refill it in place.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity> _purchaseDocumentData;
        public ObservableCollection<PurchaseDocPickerCustomEntity> PurchaseDocumentData
        {
            get { return _purchaseDocumentData; }
            set { _purchaseDocumentData = value; RaisePropertyChanged(() => PurchaseDocumentData); }
        }
        /// <summary>
        /// Snapshot of the last query result that the text search reads from. A search therefore
        /// starts from the full result, not from the rows currently shown.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity> _purchaseDocumentDataCopy;
        public ObservableCollection<PurchaseDocPickerCustomEntity> PurchaseDocumentDataCopy
        {
            get { return _purchaseDocumentDataCopy; }
            set { _purchaseDocumentDataCopy = value; RaisePropertyChanged(() => PurchaseDocumentDataCopy); }
        }
      
        /// <summary>
        /// Rows restored when bookmarks are toggled off. Each query resets it, it is saved just
        /// before a bookmark filter is applied, and the vendor filter updates it.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity> _purchaseDocumentDataFilterCopy;
        public ObservableCollection<PurchaseDocPickerCustomEntity> PurchaseDocumentDataFilterCopy
        {
            get { return _purchaseDocumentDataFilterCopy; }
            set { _purchaseDocumentDataFilterCopy = value; RaisePropertyChanged(() => PurchaseDocumentDataFilterCopy); }
        }
      
        /// <summary>
        /// Full result of the last query. It restores the grid when the search text is cleared and
        /// is the source rows for the vendor filter.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity> _allPurchaseDocumentDataResult;
        public ObservableCollection<PurchaseDocPickerCustomEntity> AllPurchaseDocumentDataResult
        {
            get { return _allPurchaseDocumentDataResult; }
            set { _allPurchaseDocumentDataResult = value; RaisePropertyChanged(() => AllPurchaseDocumentDataResult); }
        }            
            
        /// <summary>
        /// Setting the selection recalculates the OK button state and the returned numbers straight
        /// away.
        /// </summary>
        private PurchaseDocPickerCustomEntity _selectedPurchaseDocumentData;
        public PurchaseDocPickerCustomEntity SelectedPurchaseDocumentData
        {
            get { return _selectedPurchaseDocumentData; }
            set
            {
                _selectedPurchaseDocumentData = value;
                RaisePropertyChanged(() => SelectedPurchaseDocumentData);
                IsDocumentPickerOKEnable();
            }
        }

        /// <summary>
        /// Default date range that DefaultSettings computes: the session date minus one month
        /// through the current year end. ClearDocumentForm copies it into DocumentStartDate and
        /// DocumentEndDate.
        /// </summary>
        public DateTime DocumentPickerStartDate;
        public DateTime DocumentPickerEndDate;

        private bool _isDocumentDepartmentsVisible;
        public bool IsDocumentDepartmentsVisible
        {
            get { return _isDocumentDepartmentsVisible; }
            set { _isDocumentDepartmentsVisible = value; RaisePropertyChanged(() => IsDocumentDepartmentsVisible); }
        }
  
        /// <summary>
        /// Bound range dates. A null date is sent to the query as DateTime.MinValue, while
        /// OpenAdvanceSerachForm reads .Value, which throws on null and lands in that method's
        /// catch.
        /// </summary>
        private DateTime? _documentStartDate;
        public DateTime? DocumentStartDate
        {
            get { return _documentStartDate; }
            set { _documentStartDate = value; RaisePropertyChanged(() => DocumentStartDate); }
        }
         private DateTime? _documentEndDate;
        public DateTime? DocumentEndDate
        {
            get { return _documentEndDate; }
            set { _documentEndDate = value; RaisePropertyChanged(() => DocumentEndDate); }
        }

     
        private bool _lblShowQuotes;
        public bool LblShowQuotes
        {
            get { return _lblShowQuotes; }
            set { _lblShowQuotes = value; RaisePropertyChanged(() => LblShowQuotes); }
        }

        private bool _documentAdvanceSearch;
        public bool DocumentAdvanceSearch
        {
            get { return _documentAdvanceSearch; }
            set { _documentAdvanceSearch = value; RaisePropertyChanged(() => DocumentAdvanceSearch); }
        }
        
        private bool _isDocumentBookmarksSeparatorVisible;
        public bool IsDocumentBookmarksSeparatorVisible
        {
            get { return _isDocumentBookmarksSeparatorVisible; }
            set { _isDocumentBookmarksSeparatorVisible = value; RaisePropertyChanged(() => IsDocumentBookmarksSeparatorVisible); }
        }
    
        private bool _isDocumentBookmarkBtnVisible;
        public bool IsDocumentBookmarkBtnVisible
        {
            get { return _isDocumentBookmarkBtnVisible; }
            set { _isDocumentBookmarkBtnVisible = value; RaisePropertyChanged(() => IsDocumentBookmarkBtnVisible); }
        }

        private bool _isDocumentSortSeparatorVisible;
        public bool IsDocumentSortSeparatorVisible
        {
            get { return _isDocumentSortSeparatorVisible; }
            set { _isDocumentSortSeparatorVisible = value; RaisePropertyChanged(() => IsDocumentSortSeparatorVisible); }
        }
  
        private bool _isDocumentLocationVisible;
        public bool IsDocumentLocationVisible
        {
            get { return _isDocumentLocationVisible; }
            set { _isDocumentLocationVisible = value; RaisePropertyChanged(() => IsDocumentLocationVisible); }
        }
    
        private bool _isFilterLabelVisible;
        public bool IsFilterLabelVisible
        {
            get { return _isFilterLabelVisible; }
            set { _isFilterLabelVisible = value; RaisePropertyChanged(() => IsFilterLabelVisible); }
        }

        private bool _isDocumentDepartmentVisible;
        public bool IsDocumentDepartmentVisible
        {
            get { return _isDocumentDepartmentVisible; }
            set { _isDocumentDepartmentVisible = value; RaisePropertyChanged(() => IsDocumentDepartmentVisible); }
        }
  
        private bool _isDocumentDiscPercVisible;
        public bool IsDocumentDiscPercVisible
        {
            get { return _isDocumentDiscPercVisible; }
            set { _isDocumentDiscPercVisible = value; RaisePropertyChanged(() => IsDocumentDiscPercVisible); }
        }
        
        private bool _isDocumentSelectAll;
        public bool IsDocumentSelectAll
        {
            get { return _isDocumentSelectAll; }
            set { _isDocumentSelectAll = value; RaisePropertyChanged(() => IsDocumentSelectAll); }
        }

        /// <summary>
        /// Setting this narrows the grid to one vendor through FilterByVendorPicker. The value is
        /// also sent with each query, and RefreshDocuments clears it.
        /// </summary>
        private string _vendorNameLabel;
        public string VendorNameLabel
        {
            get { return _vendorNameLabel; }
            set { _vendorNameLabel = value; RaisePropertyChanged(() => VendorNameLabel); FilterByVendorPicker(); }
        }
      
        /// <summary>
        /// These three ID-column flags decide which document ID becomes RepairDocumentNumber.
        /// DocumentFormRefresh sets them from the document type after each query.
        /// </summary>
        private bool _isOrdPDocIDVisible;
        public bool IsOrdPDocIDVisible
        {
            get { return _isOrdPDocIDVisible; }
            set { _isOrdPDocIDVisible = value; RaisePropertyChanged(() => IsOrdPDocIDVisible); }
        }
    
        private bool _isInvPDocIDVisible;
        public bool IsInvPDocIDVisible
        {
            get { return _isInvPDocIDVisible; }
            set { _isInvPDocIDVisible = value; RaisePropertyChanged(() => IsInvPDocIDVisible); }
        }
  
        private bool _isOrdPGDocIDVisible;
        public bool IsOrdPGDocIDVisible
        {
            get { return _isOrdPGDocIDVisible; }
            set { _isOrdPGDocIDVisible = value; RaisePropertyChanged(() => IsOrdPGDocIDVisible); }
        }

        private bool _isDocumentPickerEnabled;
        public bool IsDocumentPickerEnabled
        {
            get { return _isDocumentPickerEnabled; }
            set { _isDocumentPickerEnabled = value; RaisePropertyChanged(() => IsDocumentPickerEnabled); }
        }
 
        private bool _isDocumentPickerVisible;
        public bool IsDocumentPickerVisible
        {
            get { return _isDocumentPickerVisible; }
            set { _isDocumentPickerVisible = value; RaisePropertyChanged(() => IsDocumentPickerVisible); }
        }
   
        /// <summary>
        /// Every change re-runs the text search against the last query snapshot.
        /// </summary>
        private string _documentSearchText;
        public string DocumentSearchText
        {
            get { return _documentSearchText; }
            set { _documentSearchText = value; RaisePropertyChanged(() => DocumentSearchText); DocumentSearchTextBoxFilter(); }
        }
     
        /// <summary>
        /// Document number handed back to the caller. It is taken from the first visible ID column,
        /// checked in the order OrdPDocID, InvPDocID, OrdPGDocID.
        /// </summary>
        private string _repairDocumentNumber;
        public string RepairDocumentNumber
        {
            get { return _repairDocumentNumber; }
            set { _repairDocumentNumber = value; RaisePropertyChanged(() => RepairDocumentNumber); }
        }
      
        private string _repairVendorNumber;
        public string RepairVendorNumber
        {
            get { return _repairVendorNumber; }
            set { _repairVendorNumber = value; RaisePropertyChanged(() => RepairVendorNumber); }
        }
     
        private bool _isVendInvNoVisible;
        public bool IsVendInvNoVisible
        {
            get { return _isVendInvNoVisible; }
            set { _isVendInvNoVisible = value; RaisePropertyChanged(() => IsVendInvNoVisible); }
        }
    
        /// <summary>
        /// Mode flags. AllowMultiple turns off the single-row OK handling and turns on select-all,
        /// IsFilter enables the location and department filters, and IsConverting turns off
        /// advanced search. While IsDocumentPickerLoading is true, OnDocumentFilterChange does
        /// nothing.
        /// </summary>
        public bool AllowMultiple;
        public bool IsConverting;
        public bool IsFilter;
        public bool IsCriteriaWorkflow;
        public bool IsBookmarks;
        public bool IsDocumentPickerLoading;

        /// <summary>
        /// Kind of document being picked. DefaultSettings sets it before loading.
        /// </summary>
        public AssetEnums.TypePOPIToFind TypePOPIToFindEnum;

        #region "View Models"
        /// <summary>
        /// Child view models are created just before the matching open event is raised, so the
        /// view's handler can bind the new form to them.
        /// </summary>
        public VendorPickViewModel VendorPickViewModelObj;
        public DocumentAdvanceSearchPickerViewModel DocumentAdvanceSearchPickerViewModelObj;
        
        #endregion

        private CommonAccessDB _commonAccessDB;

        #endregion
        #region "Events Declaration"
        /// <summary>
        /// Raised after DocumentAdvanceSearchPickerViewModelObj is built, so the view can open the
        /// advance search form.
        /// </summary>
        public delegate void DlgtOpenAdvanceSerachForm();
        public event DlgtOpenAdvanceSerachForm EventOpenAdvanceSerachForm;

        /// <summary>
        /// Raised after VendorPickViewModelObj is built, so the view can open the vendor picker.
        /// </summary>
        public delegate void DlgtOpenVendorPickerForm();
        public event DlgtOpenVendorPickerForm EventOpenVendorPickerForm;

        /// <summary>
        /// Raised by PickSelectedDocument with the OK or cancel result so the view can finish the
        /// pick.
        /// </summary>
        public delegate void DlgtPickDocumentForm(bool isOk);
        public event DlgtPickDocumentForm EventPickDocumentForm;
        #endregion
        #region "Commands"
        /// <summary>
        /// The bool argument of this command tells OK from cancel.
        /// </summary>
        public RelayCommand<bool> PickSelectedDocumentCommand { get; set; }
        public RelayCommand ToggleBookmarkCommand { get; set; }
        public RelayCommand RefreshDocumentsCommand { get; set; }
        public RelayCommand DocumentSearchTextCommand { get; set; }
        public RelayCommand OpenAdvanceSerachFormCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        #endregion
        /// <summary>
        /// The collections are created before DefaultSettings runs, so its Add and Clear calls have
        /// targets. DefaultSettings is async void, so the constructor returns before loading ends.
        /// </summary>
        public RepairDocumentPickerViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            DocumentLocations = new ObservableCollection<string>();
            DocumentDepartments = new ObservableCollection<string>();
            DocumentShowQuotesList = new ObservableCollection<string>();
            DocumentShortList = new ObservableCollection<string>();       
            // Assigning this runs IsDocumentPickerOKEnable at once, before the document type or
            // any ID column flags have been set.
            SelectedPurchaseDocumentData = new PurchaseDocPickerCustomEntity();

            #region "Document pick grid Search,Toggle ,Refresh and advance search button event commands"
            PickSelectedDocumentCommand = new RelayCommand<bool>(PickSelectedDocument);
            ToggleBookmarkCommand = new RelayCommand(ToggleBookmark);
            RefreshDocumentsCommand = new RelayCommand(RefreshDocuments);
            DocumentSearchTextCommand = new RelayCommand(DocumentSearchTextBoxFilter);
            OpenAdvanceSerachFormCommand = new RelayCommand(OpenAdvanceSerachForm);
            OpenVendorPickerCommand = new RelayCommand(OpenVendorPicker);
            #endregion
            DefaultSettings();
        }

   
        /// <summary>
        /// Used for default settings for DefaultSettings method.
        /// </summary>
        public async void DefaultSettings()
        {
           
            // Start-up runs fire-and-forget from the constructor, so any exception is shown in a
            // dialog here rather than passed back.
            try
            {
                 // Set first so the selection setters fired in ClearDocumentForm and
                 // PreDocumentPickerLoad return early instead of each starting a query.
                 IsDocumentPickerLoading = true;
                DocumentPickerStartDate = Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                DocumentPickerEndDate = Settings.mSysVariables.dteCurrentYearEnds;

                // Fixes the picker to repair approval documents. The per-type branches in loading,
                // refreshing and sorting all act on this value.
                TypePOPIToFindEnum = AssetEnums.TypePOPIToFind.RepairApprovalDoc;
                ClearDocumentForm();
                await PreDocumentPickerLoad();
                // PreDocumentPickerLoad has already cleared the flag and run the first refresh;
                // this resets it again after the await.
                IsDocumentPickerLoading = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

           
        }

        /// <summary>
        /// Clears the document form.
        /// </summary>
        public void ClearDocumentForm()
        {
            // Appends the six sort names without clearing the list first. IndexOf returns the
            // first match, so repeated calls still give indices 0 to 5 for the sort switch in
            // DocumentFormRefresh.
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.Name).ToString());
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.Vendor).ToString());
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.Date).ToString());
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.DocumentNo).ToString());
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.VendorDocumentNo).ToString());
            DocumentShortList.Add((AssetEnums.PurchaseDocumentShorts.Total).ToString());
            DocumentStartDate = DocumentPickerStartDate;
            DocumentEndDate = DocumentPickerEndDate;

            // The filter lists are emptied so PreDocumentPickerLoad refills them from scratch,
            // which puts the all-locations entry back at position 0.
            DocumentDepartments.Clear();
            DocumentShowQuotesList.Clear();
            DocumentLocations.Clear();

            IsDocumentPickerVisible = true;

            // Resets the selections to empty. The setters call OnDocumentFilterChange, which
            // returns early because loading is in progress.
            SelectedDocumentShowQuotesList = SelectedDocumentLocations =
            SelectedDocumentLocations = SelectedDocumentShortList = string.Empty;
        }

        /// <summary>
        /// Pre loads settings for Document picker in Start up.
        /// </summary>
        public async Task PreDocumentPickerLoad()
        {
           
            // An error from any lookup is shown in a dialog and skips the rest of the setup,
            // including the first refresh.
            try
            {
                // Pick Document Locations.
                DocumentLocations.Add("<<ALL Locations>>");
                // Locations are fetched for the current user, and only entries carrying a
                // non-empty user name are offered.
                ObservableCollection<InvLocEntity> ListInvLocation = new ObservableCollection<InvLocEntity>(await _commonAccessDB.GetInvoiceLocations(SystemVariables.UserName));
                foreach (InvLocEntity oInvLocEntity in ListInvLocation)
                {
                    if (!string.IsNullOrEmpty(oInvLocEntity.UserName))
                    {
                        DocumentLocations.Add(oInvLocEntity.LocName);
                    }
                }

                // Pick Document Departments.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    // Each department is listed as code plus description. For example, a code of
                    // 0012 with description Sales gives "0012 Sales".
                    ObservableCollection<DepartmentEntity> ListDepartment = new ObservableCollection<DepartmentEntity>(await _commonAccessDB.GetDepartments());
                    foreach (DepartmentEntity oDeptEntity in ListDepartment)
                    {
                        DocumentDepartments.Add(oDeptEntity.Dept + " " + oDeptEntity.Description);
                    }
                }
                else
                {
                    // With departments turned off, the department list stays empty.
                    IsDocumentDepartmentsVisible = false;
                }

                bool m;
                // With filtering on, the user's saved GRV location and department are preselected
                // when they appear in the lists. Saved values missing from the lists are ignored.
                if (IsFilter)
                {
                    if (DocumentLocations.Contains(Settings.mSysVariables.PL_UserSettings.GRVLoc))
                    {
                        SelectedDocumentLocations = Settings.mSysVariables.PL_UserSettings.GRVLoc;
                    }

                    if (DocumentDepartments.Contains(Settings.mSysVariables.PL_UserSettings.GRVDept))
                    {
                        SelectedDocumentDepartments = Settings.mSysVariables.PL_UserSettings.GRVDept;
                    }
                }
                else
                {
                    // Without filtering, the location, department and filter-label controls are
                    // hidden.
                    IsDocumentLocationVisible = IsDocumentDepartmentVisible = IsFilterLabelVisible = m = false;
                }

                LblShowQuotes = false;
                if (DocumentShowQuotesList != null)
                {
                    DocumentShowQuotesList.Clear();
                }
                // Advanced search is offered for final approval, repair approval and repair order
                // documents, and never while converting.
                DocumentAdvanceSearch = ((TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.FinalApprovalDoc) || (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairApprovalDoc) || (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairOrder)) && (!IsConverting);

                var typePOPIToFindEnum = TypePOPIToFindEnum;
                switch (typePOPIToFindEnum)
                {
                    // Repair orders hide bookmarks and offer two choices: all documents or
                    // invoiced documents only.
                    case AssetEnums.TypePOPIToFind.RepairOrder:
                        IsDocumentBookmarksSeparatorVisible = false;
                        IsDocumentBookmarkBtnVisible = false;
                        foreach (string text in new[]
                            {
                    CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.AllDocuments),
                    CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.InvoicedDocuments)
                })
                        {
                            DocumentShowQuotesList.Add(text);
                        }
                        // Outside conversion, the show-quotes label and the sort separator are
                        // hidden.
                        if (IsConverting != true)
                        {
                            LblShowQuotes = false;
                            IsDocumentSortSeparatorVisible = false;
                        }
                        if (DocumentShowQuotesList != null)
                        {
                            // The first option becomes the default. The query sends it as index 0
                            // and any other choice as index 1.
                            SelectedDocumentShowQuotesList = DocumentShowQuotesList.ElementAt(0);
                        }
                        break;
                    // Final approval documents offer orders still to be invoiced or the
                    // outstanding order balance, and show bookmarks.
                    case AssetEnums.TypePOPIToFind.FinalApprovalDoc:
                        IsDocumentBookmarksSeparatorVisible = true;
                        IsDocumentBookmarkBtnVisible = true;
                        foreach (string current in new[]
                        {
                        CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.OutstandingOrdersToBeInvoiced),
                        CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.OutstandingOrdersBalance)
                    })
                        {
                            DocumentShowQuotesList.Add(current);
                        }
                        if (IsConverting != true)
                        {
                            LblShowQuotes = false;
                            IsDocumentSortSeparatorVisible = false;
                        }
                        if (DocumentShowQuotesList != null)
                        {
                            SelectedDocumentShowQuotesList = DocumentShowQuotesList.ElementAt(0);
                        }
                        break;
                    // Raw material orders offer invoices still to be returned or the outstanding
                    // invoice balance, and show bookmarks.
                    case AssetEnums.TypePOPIToFind.RepairRawMaterialOrder:
                        IsDocumentBookmarksSeparatorVisible = true;
                        IsDocumentBookmarkBtnVisible = true;
                        foreach (string current in new[]
                        {
                        CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.OutstandingInvoicesToBeReturned),
                        CommonFunctions.GetDescription(AssetEnums.DocumentShowQuotes.OutstandingInvoicesBalance)
                    })
                        {
                            DocumentShowQuotesList.Add(current);
                        }
                        if (IsConverting != true)
                        {
                            LblShowQuotes = false;
                            IsDocumentSortSeparatorVisible = false;
                        }
                        if (DocumentShowQuotesList != null)
                        {
                            SelectedDocumentShowQuotesList = DocumentShowQuotesList.ElementAt(0);
                        }
                        break;
                    // The approval and picture-panel types only turn on bookmarks and add no
                    // show-quotes options, so that list stays empty for them.
                    case AssetEnums.TypePOPIToFind.RepairApprovalDoc:
                        IsDocumentBookmarksSeparatorVisible = true;
                        IsDocumentBookmarkBtnVisible = true;
                        break;
                    case AssetEnums.TypePOPIToFind.RepairApprovalPicPanel:
                        IsDocumentBookmarksSeparatorVisible = true;
                        IsDocumentBookmarkBtnVisible = true;
                        break;
                    case AssetEnums.TypePOPIToFind.FinalApprovalPicPanel:
                        IsDocumentBookmarksSeparatorVisible = true;
                        IsDocumentBookmarkBtnVisible = true;
                        break;

              
                }

                // In single-select mode the discount column and select-all are hidden.
                // DocumentFormRefresh later recomputes the discount column as AllowMultiple or
                // IsFilter.
                if (!(AllowMultiple))
                {
                    IsDocumentDiscPercVisible = false;
                }
                IsDocumentSelectAll = AllowMultiple;
                // When no saved location was chosen, the location defaults to the first entry, the
                // all-locations choice.
                if ((DocumentLocations != null) && (string.IsNullOrEmpty(SelectedDocumentLocations)))
                {
                    SelectedDocumentLocations = DocumentLocations.ElementAt(0);
                }
                if ((DocumentDepartments != null) && (string.IsNullOrEmpty(SelectedDocumentLocations)))
                {
                    SelectedDocumentLocations = DocumentDepartments.ElementAt(0);
                }
                if (DocumentShortList != null)
                {
                    // Index 3 is DocumentNo, so the grid starts sorted by document number in
                    // descending order.
                    SelectedDocumentShortList = DocumentShortList.ElementAt(3);
                }
                // Clearing the flag just before the explicit call makes this the only query during
                // start-up.
                IsDocumentPickerLoading = false;

                OnDocumentFilterChange();
   }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Perform occurs when document picker filter changes.
        /// </summary>
        public void OnDocumentFilterChange()
        {
            // Returns without querying while start-up is still assigning selections.
            if (IsDocumentPickerLoading)
            {
                return;
            }

            DocumentFormRefresh();
        }

        /// <summary>
        /// Load selected document with wheree condition.
        /// </summary>
        public async void DocumentFormRefresh()
        {

            // Builds one request from the current filters and queries by document type. It then
            // sorts the rows, sets the ID column flags, formats amounts, and in the finally block
            // takes the three snapshots. Because this method is async void, callers do not wait
            // for it.
            try
            {
                GetPurchaseDocumentSetEntity getPurchaseDocumentSetEntity = new GetPurchaseDocumentSetEntity();
                getPurchaseDocumentSetEntity.TypePOPIToFindEnumValue = (int)TypePOPIToFindEnum;
                getPurchaseDocumentSetEntity.IsCriteriaWorkflow = IsCriteriaWorkflow;
                // A missing date is sent as DateTime.MinValue.
                getPurchaseDocumentSetEntity.DocumentStartDate = DocumentStartDate ?? DateTime.MinValue;
                getPurchaseDocumentSetEntity.DocumentEndDate = DocumentEndDate ?? DateTime.MinValue;
                getPurchaseDocumentSetEntity.IsFilter = IsFilter;
                getPurchaseDocumentSetEntity.CreateReturn = 0;
                getPurchaseDocumentSetEntity.VendorNameLabel = VendorNameLabel;

                // These defaults (-1 indices, department 0, empty location) stay in the request
                // whenever the type's branch does not set a filter.
                getPurchaseDocumentSetEntity.QuotesSelectedIndex = -1;
                getPurchaseDocumentSetEntity.LocationSelectedIndex = -1;
                getPurchaseDocumentSetEntity.DepartmentSelectedIndex = -1;

                getPurchaseDocumentSetEntity.SqDept = 0;
                getPurchaseDocumentSetEntity.SqLocation = string.Empty;


                switch (TypePOPIToFindEnum)
                {
                    // With filtering on, index 1 marks a non-default choice and -1 means the first
                    // entry. The location and department values are only filled in when something
                    // other than the first list entry is selected.
                    case AssetEnums.TypePOPIToFind.FinalApprovalDoc:
                        if (IsFilter)
                        {
                            if (SelectedDocumentShowQuotesList != DocumentShowQuotesList.ElementAt(0))
                            {
                                getPurchaseDocumentSetEntity.QuotesSelectedIndex = 1;
                            }
                            if (SelectedDocumentLocations != DocumentLocations.ElementAt(0))
                            {
                                getPurchaseDocumentSetEntity.LocationSelectedIndex = 1;
                                getPurchaseDocumentSetEntity.SqLocation = SelectedDocumentLocations;
                            }
                            else
                            {
                                // Choosing the all-locations entry sends "%%" as the location.
                                getPurchaseDocumentSetEntity.SqLocation = "%%";
                            }
                            // ElementAt(0) throws when the department list is empty, for example
                            // with departments turned off. The catch below then hides the picker
                            // and shows the error.
                            if (SelectedDocumentDepartments != DocumentDepartments.ElementAt(0))
                            {
                                getPurchaseDocumentSetEntity.DepartmentSelectedIndex = 1;
                                // The first four characters must parse as a number: "0012 Sales"
                                // gives 12. A shorter or non-numeric prefix throws and is handled
                                // by the catch.
                                getPurchaseDocumentSetEntity.SqDept = Convert.ToInt32(SelectedDocumentDepartments.Substring(0, 4));
                            }
                        }
                        else
                        {
                            // Without filtering, the show-quotes choice is sent as 0 for the first
                            // option and 1 for the second.
                            if (SelectedDocumentShowQuotesList == DocumentShowQuotesList.ElementAt(0))
                            {
                                getPurchaseDocumentSetEntity.QuotesSelectedIndex = 0;
                            }
                            else
                            {
                                getPurchaseDocumentSetEntity.QuotesSelectedIndex = 1;
                            }
                        }

                        IEnumerable<PurchaseDocPickerCustomEntity> test1 = await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test1);
                        break;
                    case AssetEnums.TypePOPIToFind.RepairApprovalDoc:
                        // Return creation is requested only when the system setting equals 1;
                        // otherwise the default 0 is sent.
                        if (SystemVariables.PL_APCreateReturn == 1)
                        {
                            getPurchaseDocumentSetEntity.CreateReturn = 1;
                        }
                          IEnumerable<PurchaseDocPickerCustomEntity> test2 =await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test2);
                        break;
             
                    // The picture-panel types send the request with only the defaults, the dates
                    // and the vendor.
                    case AssetEnums.TypePOPIToFind.RepairApprovalPicPanel:
                        IEnumerable<PurchaseDocPickerCustomEntity> test3 = await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test3);
                        break;
                    // The first show-quotes option is sent as 0 and the other as 1.
                    case AssetEnums.TypePOPIToFind.RepairOrder:
                        if (SelectedDocumentShowQuotesList != DocumentShowQuotesList.ElementAt(0))
                        {
                            getPurchaseDocumentSetEntity.QuotesSelectedIndex = 1;
                        }
                        else
                        {
                            getPurchaseDocumentSetEntity.QuotesSelectedIndex = 0;
                        }
                        IEnumerable<PurchaseDocPickerCustomEntity> test4 = await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test4);
                        break;
                    case AssetEnums.TypePOPIToFind.FinalApprovalPicPanel:
                        IEnumerable<PurchaseDocPickerCustomEntity> test5 = await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test5);
                        break;
                    // Same show-quotes mapping as repair orders: 0 for the first option, 1
                    // otherwise.
                    case AssetEnums.TypePOPIToFind.RepairRawMaterialOrder:
                        if (SelectedDocumentShowQuotesList != DocumentShowQuotesList.ElementAt(0))
                        {
                            getPurchaseDocumentSetEntity.QuotesSelectedIndex = 1;
                        }
                        else
                        {
                            getPurchaseDocumentSetEntity.QuotesSelectedIndex = 0;
                        }
                        IEnumerable<PurchaseDocPickerCustomEntity> test6 = await _commonAccessDB.GetPurchaseDocuments(getPurchaseDocumentSetEntity);
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(test6);
                        break;

                }

                // Sorting The Resultant Dataset
               

                int index = DocumentShortList.IndexOf(SelectedDocumentShortList);
                // The position of the selected sort name picks the order. An index of -1, when no
                // entry matches, leaves the rows in query order.
                switch (index)
                {
                    case 0:
                        // Index 0 (Name) sorts by VendorName, A to Z.
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderBy(x => x.VendorName));
                        break;

                    case 1:
                        // Index 1 (Vendor) sorts by VendorDescription.
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderBy(x => x.VendorDescription));
                        break;

                    case 2:
                        // Index 2 (Date) puts the latest JournalDate first.
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderByDescending(x => x.JournalDate));
                        break;

                    case 3:
                        // Index 3 (DocumentNo) sorts descending by the ID column that belongs to
                        // the type: InvPDocID for repair approval, OrdPGDocID for raw material
                        // orders, OrdPDocID for the rest.
                        if (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairApprovalDoc)
                        {
                            PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderByDescending(x => x.InvPDocID));
                        }
                        else if (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairRawMaterialOrder)
                        {
                            PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderByDescending(x => x.OrdPGDocID));
                        }
                        else
                        {
                            PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderByDescending(x => x.OrdPDocID));
                        }
                        break;

                    case 4:
                        // Index 4 sorts by VendorName for every type except RepairApprovalDoc,
                        // which keeps the query order.
                        if (TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.RepairApprovalDoc)
                        {
                            PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderBy(x => x.VendorName));
                        }
                        break;

                    case 5:
                        // Index 5 (Total) puts the largest Total first.
                        PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.OrderByDescending(x => x.Total));
                        break;

                }

                // Each of these flags is assigned more than once, and the last two statements
                // decide the outcome. For RepairApprovalDoc and RepairApprovalPicPanel the
                // InvPDocID and vendor invoice columns show while OrdPDocID and OrdPGDocID hide;
                // every other type gets the reverse. Each intermediate assignment still raises a
                // property change.
                IsOrdPDocIDVisible = ((TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairRawMaterialOrder) || (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.FinalApprovalDoc));
                IsOrdPGDocIDVisible = IsInvPDocIDVisible = ((TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.RepairRawMaterialOrder) && (TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.FinalApprovalDoc));
                IsOrdPGDocIDVisible = ((TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairOrder) || (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.FinalApprovalPicPanel));
                IsInvPDocIDVisible = IsOrdPDocIDVisible = ((TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.RepairOrder) && (TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.FinalApprovalPicPanel));
                IsInvPDocIDVisible = IsVendInvNoVisible = ((TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairApprovalDoc) || (TypePOPIToFindEnum == AssetEnums.TypePOPIToFind.RepairApprovalPicPanel));
                IsOrdPGDocIDVisible = IsOrdPDocIDVisible = ((TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.RepairApprovalDoc) && (TypePOPIToFindEnum != AssetEnums.TypePOPIToFind.RepairApprovalPicPanel));

                // The discount column is shown in multi-select or filter mode.
                IsDocumentDiscPercVisible = (AllowMultiple || IsFilter);


                // Amount is a display string formatted in each row's own currency, from Total for
                // local rows or TotalF for foreign ones.
                if (PurchaseDocumentData.Count > 0)
                {
                    for (int i = 0; i < PurchaseDocumentData.Count; i++)
                    {
                        if (!PurchaseDocumentData[i].IsForeign)
                        {
                            PurchaseDocumentData[i].Amount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(PurchaseDocumentData[i].Total, PurchaseDocumentData[i].Currency);
                        }
                        else
                        {
                            PurchaseDocumentData[i].Amount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(PurchaseDocumentData[i].TotalF, PurchaseDocumentData[i].Currency);
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                // On failure the picker is hidden and the error shown; the finally block still
                // takes the snapshots.
                IsDocumentPickerVisible = false;
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Three separate copies, so the search's in-place Clear and Add on the grid list
                // leave the snapshots intact. Replacing them also discards bookmark and vendor
                // filter state from before this query.
                PurchaseDocumentDataCopy
                     = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData);
                AllPurchaseDocumentDataResult
                     = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData);
                PurchaseDocumentDataFilterCopy
                     = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData);

            }

        }
 

        /// <summary>
        /// Used to enable Document picker OK button.
        /// </summary>
        public void IsDocumentPickerOKEnable()
        {
            // With no selection, OK is disabled and both returned values are cleared.
            if (SelectedPurchaseDocumentData == null)
            {
                IsDocumentPickerEnabled = false;
                RepairDocumentNumber = RepairVendorNumber = string.Empty;
                return;
            }

            // In multi-select mode a selection neither sets the returned numbers nor changes the
            // OK state.
            if (!AllowMultiple)
            {
                // The ID column flags are checked in a fixed priority order, and the first true
                // one picks the returned number.
                if (IsOrdPDocIDVisible)
                {
                    RepairDocumentNumber = SelectedPurchaseDocumentData.OrdPDocID;
                }
                else if (IsInvPDocIDVisible)
                {
                    RepairDocumentNumber = SelectedPurchaseDocumentData.InvPDocID;
                }
                else if (IsOrdPGDocIDVisible)
                {
                    RepairDocumentNumber = SelectedPurchaseDocumentData.OrdPGDocID;
                }
                RepairVendorNumber = SelectedPurchaseDocumentData.VendorName;
                IsDocumentPickerEnabled = true;
            }
        }

        /// <summary>
        /// Toggles showing only the bookmarked documents.
        /// </summary>
        public void ToggleBookmark()
        {
            // Each call flips between showing only bookmarked rows and restoring the rows saved
            // before.
            IsBookmarks = !IsBookmarks;
            if (IsBookmarks)
            {
                // An empty grid is left as it is and nothing is saved, so a later toggle-off
                // restores whatever the last query or vendor filter left in
                // PurchaseDocumentDataFilterCopy.
                if (PurchaseDocumentData != null && PurchaseDocumentData.Count > 0)
                {
                    // Saves the current rows, including any search or vendor filter, then keeps
                    // only rows whose IsBookmark is true.
                    PurchaseDocumentDataFilterCopy = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData);
                    PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData.Where(x => x.IsBookmark == IsBookmarks));
                }
            }
            else
            {
                // Restores the rows saved at toggle-on, which drops any text search typed while
                // bookmarks were shown.
                PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentDataFilterCopy);
            }
        }

        /// <summary>
        /// Loads document on referesh document button click event.
        /// </summary>
        public void RefreshDocuments()
        {
            // The vendor is cleared first. Its setter calls FilterByVendorPicker, which does
            // nothing for an empty name, and the following query then runs without a vendor.
            VendorNameLabel = String.Empty;
            // A start date after the end date shows a warning, but the query still runs. The
            // comparison is false when either date is null.
            if (DocumentStartDate > DocumentEndDate)
            {
                MessageBox.Show(ExceptionMessage.MaxStartDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);

            }
            DocumentFormRefresh();
        }

        /// <summary>
        /// Perform searching based on search text box.
        /// </summary>
        public void  DocumentSearchTextBoxFilter()
        {
            // Passing an empty string makes DocumentDataSearch fall back to the bound
            // DocumentSearchText.
            DocumentDataSearch(string.Empty);
        }

        /// <summary>
        /// A non-empty argument takes priority over the bound text. A row matches on a
        /// case-insensitive substring test across vendor name, description, date, the document IDs,
        /// reference and vendor invoice number; for example, "abc" keeps a row whose VendorName is
        /// "ABC Ltd".
        /// </summary>
        public void  DocumentDataSearch(string searchText)
        {
            try
            {
                bool itemFound = false;
                // Only when both the argument and the bound text are empty is the grid reset to
                // the full query result.
                if (!(string.IsNullOrEmpty(DocumentSearchText) && string.IsNullOrEmpty(searchText)))
                {
                    string searchText1 = String.Empty;
                    if (!string.IsNullOrEmpty(searchText))
                    {
                        searchText1 = searchText;
                    }
                    else
                    {
                        searchText1 = DocumentSearchText;
                    }
                    // Reads from the last query snapshot and refills the grid list in place.
                    // Bookmark or vendor filtering applied earlier is therefore not carried into
                    // the results.
                    ObservableCollection<PurchaseDocPickerCustomEntity> all_current_items = PurchaseDocumentDataCopy;
                    PurchaseDocumentData.Clear();

                    foreach (PurchaseDocPickerCustomEntity s_locEntity in all_current_items)
                    {

                        if (string.IsNullOrEmpty(searchText1))
                        {
                            itemFound = true;
                        }

                        else
                        {
                            searchText1 = searchText1.ToLower();
                            // The date is matched on its default string form. ID fields that are
                            // null count as no match for that field.
                            if (s_locEntity.VendorName.ToLower().Contains(searchText1) ||
                                    s_locEntity.VendorDescription.ToLower().Contains(searchText1) ||
                                    s_locEntity.JournalDate.ToString().Contains(searchText1) ||
                                    (s_locEntity.OrdPDocID != null ? s_locEntity.OrdPDocID.ToLower().Contains(searchText1) : false) ||
                                (s_locEntity.OrdDocID != null ? s_locEntity.OrdDocID.ToLower().Contains(searchText1) : false) ||
                                    (s_locEntity.InvDocID != null ? s_locEntity.InvDocID.ToLower().Contains(searchText1) : false) ||
                                    (s_locEntity.InvPDocID != null ? s_locEntity.InvPDocID.ToLower().Contains(searchText1) : false) ||
                                    (s_locEntity.OrdPGDocID != null ? s_locEntity.OrdPGDocID.ToLower().Contains(searchText1) : false) ||
                                    (s_locEntity.Reference.ToLower().Contains(searchText1)) ||
                                    (s_locEntity.VendInvNo.ToLower().Contains(searchText1))
                                    )
                            {

                                itemFound = true;
                            }
                            else
                            {
                                itemFound = false;
                            }
                        }


                        if (itemFound)
                        {
                            PurchaseDocumentData.Add(s_locEntity);
                        }
                    }
                }
                else
                 {
                     // A fresh copy is assigned, so the grid never shares a collection with the
                     // stored full result.
                     PurchaseDocumentData = new ObservableCollection<PurchaseDocPickerCustomEntity>(AllPurchaseDocumentDataResult);
                }
            }
             catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Perform document pick document event methods.
        /// </summary>
        /// <param name="isOK"></param>
        public void PickSelectedDocument(bool isOK)
        {
            // On OK the returned number is recomputed with the same ID column priority as
            // IsDocumentPickerOKEnable. On cancel it is left untouched.
            if (isOK)
            {
                if (SelectedPurchaseDocumentData != null)
                {
                    if (IsOrdPDocIDVisible)
                    {
                        RepairDocumentNumber = SelectedPurchaseDocumentData.OrdPDocID;
                    }
                    else if (IsInvPDocIDVisible)
                    {
                        RepairDocumentNumber = SelectedPurchaseDocumentData.InvPDocID;
                    }
                    else if (IsOrdPGDocIDVisible)
                    {
                        RepairDocumentNumber = SelectedPurchaseDocumentData.OrdPGDocID;
                    }
                }
            }
            // The event is raised for both OK and cancel without a null check, so a handler must
            // be attached before this command runs.
            EventPickDocumentForm(isOK);
        }

        public void OpenVendorPicker()
        {
            try
            {
                // Each call builds a new vendor picker view model, passing false to its
                // constructor, before the view is asked to open it.
                VendorPickViewModelObj = new VendorPickViewModel(false);
                if (EventOpenVendorPickerForm != null)
                {
                    EventOpenVendorPickerForm();
                }

            }
             catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Called when open advance serach form button is clicked.
        /// Opens the Advance serach for with view model and advance serach object in pickviewmodel.
        /// </summary>
        public void OpenAdvanceSerachForm()
        {
            try
            {
                // Passes the current rows, search text, date range, sort index and document type.
                // DocumentStartDate.Value and DocumentEndDate.Value throw when a date is null, and
                // the catch shows that error.
                DocumentAdvanceSearchPickerViewModelObj = new DocumentAdvanceSearchPickerViewModel(PurchaseDocumentData,
                    DocumentSearchText, AssetEnums.ModuleType.Undefined, DocumentStartDate.Value, DocumentEndDate.Value,
                                                                DocumentShortList.IndexOf(SelectedDocumentShortList),TypePOPIToFindEnum, SalesDocPickerTypeToFind.SalesOrders);
                if (EventOpenAdvanceSerachForm != null)
                {
                    EventOpenAdvanceSerachForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
                        
        }

        /// <summary>
        /// Called when the vendor picker is used.
        /// filters the documents based on Vendor Name.
        /// </summary>
        public void  FilterByVendorPicker()
        {
            // An empty name does nothing. Otherwise, if the grid currently has rows, it keeps rows
            // from the full query result whose VendorName equals the name exactly, case included.
            // That result is also saved as the rows a bookmark toggle-off restores.
            if (!string.IsNullOrEmpty(VendorNameLabel))
            {
              
                if (PurchaseDocumentData != null && PurchaseDocumentData.Count > 0)
                {
                    PurchaseDocumentData =
                       new ObservableCollection<PurchaseDocPickerCustomEntity>(AllPurchaseDocumentDataResult.Where(x => x.VendorName == VendorNameLabel));
                    PurchaseDocumentDataFilterCopy = new ObservableCollection<PurchaseDocPickerCustomEntity>(PurchaseDocumentData);
                }
            }
        }
    }
}
