/*
 * View-model for a document picker dialog that searches sales or purchase documents by free text
 * within a date range and returns the row the user picks. The constructor stores the caller's
 * document list, dates and document type, wires three commands, and starts an asynchronous load of
 * the twelve custom field captions for the module. RefreshAdvanceSearchData builds one request
 * entity from the chosen module, document type and filter flags, then replaces the bound result
 * collection with what the data layer returns. Selecting a row enables the select button, and the
 * pick command copies a value from that row into NumberField before raising
 * EventPickDocAdvanceForm to the owning form.
 */
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Most properties follow one pattern: store the value in a backing field, then raise a change
    /// notification so the bound dialog refreshes.
    /// </summary>
    public class DocumentAdvanceSearchPickerViewModel : BaseViewModel
    {
        #region Variable Declaration

        /// <summary>
        /// Chooses between the two search branches: only Sales takes the sales branch, and any
        /// other value takes the purchase branch, both in caption loading and in the search.
        /// </summary>
        public AssetEnums.ModuleType ModuleTypeAdvanceSearchParameter = AssetEnums.ModuleType.Sales;

        public string SearchStringAdvanceSearchParameter = string.Empty;

        /// <summary>
        /// Copied into every search request as the start of the date range; the constructor sets it
        /// from a nullable argument.
        /// </summary>
        public DateTime StartDateAdvanceSearchParameter;

        /// <summary>
        /// Copied into every search request as the end of the date range, in the same way as the
        /// start date.
        /// </summary>
        public DateTime EndDateAdvanceSearchParameter;

        /// <summary>
        /// Backing field for the grid's result rows; it is replaced by a new collection on each
        /// successful search and emptied in place on clear or failure.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity>
            _purchaseDocumentAdvanceSearchData;

        private PurchaseDocPickerCustomEntity
            _selectedPurchaseDocumentAdvanceSearchData;

        /// <summary>
        /// Receives the picked row's CustomerName when the user confirms with a selected row, and
        /// an empty string when nothing is selected; the owning form reads it after the event
        /// fires.
        /// </summary>
        public string NumberField = string.Empty;

        /// <summary>
        /// Sent to the data layer only for the SalesOffice sales type and the RQ purchase type;
        /// every other document type leaves it out of the request.
        /// </summary>
        public int SelectedIndexAdvanceSearchParameter;

        /// <summary>
        /// Picks the visible columns, the SalesType code and the name or number filter column when
        /// the module is Sales.
        /// </summary>
        public SalesDocPickerTypeToFind SalesDocumentAdvanceSearchParameter;

        /// <summary>
        /// Set to Invoice by ParametersSettings during construction, so the purchase branch
        /// searches invoices unless a caller overwrites this public field afterwards.
        /// </summary>
        public AssetEnums.PurchaseType PurchaseDocumentAdvanceSearchParameter;

        /// <summary>
        /// Drives the dialog's select button; IsAdvanceSearchSelectButtonEnabled sets it from the
        /// current selection, and each completed search turns it off.
        /// </summary>
        public bool IsAdvSearchSelectButtonEnabled
        {
            get { return _isAdvSearchSelectButtonEnabled; }
            set
            {
                _isAdvSearchSelectButtonEnabled = value;
                RaisePropertyChanged(() => IsAdvSearchSelectButtonEnabled);
            }
        }

        /// <summary>
        /// Data access object created in the constructor and used for both the caption lookup and
        /// the search query.
        /// </summary>
        public CommonAccessDB _commonAccessDB;

        /// <summary>
        /// Backing field for the copy of the caller's document list; its item count decides whether
        /// search results get formatted amounts.
        /// </summary>
        private ObservableCollection<PurchaseDocPickerCustomEntity> _purchaseDocumentData;

        /// <summary>
        /// Signature of the close notification; isOk carries the value the pick command received,
        /// so the handler can tell a confirm from a cancel.
        /// </summary>
        public delegate void DlgtPickDocAdvanceForm(bool isOk);

        /// <summary>
        /// Holds the order or invoice choice passed to the constructor, defaulting to Order.
        /// </summary>
        public AssetEnums.TypePOPIToFind TypePOPIToFindEnum;

        private string _fieldOneHeader;

        private string _fieldTwoHeader;

        private string _fieldThreeHeader;

        private string _fieldFourHeader;

        private string _fieldFiveHeader;

        private string _fieldSixHeader;

        private string _fieldSevenHeader;

        private string _fieldEightHeader;

        private string _fieldNineHeader;

        private string _fieldTenHeader;

        private string _fieldElevenHeader;

        private string _fieldTwelveHeader;

        private string _advanceSearchText;

        private bool _isAdvSearchSelectButtonEnabled;

        private bool _isOneChecked;

        private bool _isTwoChecked;

        private bool _isThreeChecked;

        private bool _isFourChecked;

        private bool _isFiveChecked;

        private bool _isSixChecked;

        private bool _isSevenChecked;

        private bool _isEightChecked;

        private bool _isNineChecked;

        private bool _isTenChecked;

        private bool _isElevenChecked;

        private bool _isTwelveChecked;

        private bool _isNoNameChecked;

        private bool _isDocNoChecked;

        private bool _isDocRefChecked;

        private bool _isVendorNameVisible;

        private bool _isSoldToVisible;

        private bool _isCustomerNameVisible;

        private bool _isCustomerDescriptionVisible;

        private bool _isShipToVisible;

        private bool _isVendorDescriptionVisible;

        private bool _isInvoiceDocIDVisible;

        private bool _isInvoicePDocIDVisible;

        private bool _isOrderDocIDVisible;

        private bool _isOrderPDocIDVisible;

        #endregion
    
        #region Public Property

        public ObservableCollection<PurchaseDocPickerCustomEntity> PurchaseDocumentAdvanceSearchData
        {
            get { return _purchaseDocumentAdvanceSearchData; }
            set
            {
                _purchaseDocumentAdvanceSearchData = value;
                RaisePropertyChanged(() => PurchaseDocumentAdvanceSearchData);
            }
        }

        /// <summary>
        /// Any new selection, including null, recomputes whether the select button is enabled, so
        /// the button follows the grid's current row.
        /// </summary>
        public PurchaseDocPickerCustomEntity SelectedPurchaseDocumentAdvanceSearchData
        {
            get { return _selectedPurchaseDocumentAdvanceSearchData; }
            set
            {
                _selectedPurchaseDocumentAdvanceSearchData = value;
                RaisePropertyChanged(() => SelectedPurchaseDocumentAdvanceSearchData);
                IsAdvanceSearchSelectButtonEnabled();
            }
        }

        public ObservableCollection<PurchaseDocPickerCustomEntity> PurchaseDocumentData
        {
            get { return _purchaseDocumentData; }
            set
            {
                _purchaseDocumentData = value;
                RaisePropertyChanged(() => PurchaseDocumentData);
            }
        }

        /// <summary>
        /// Each of the twelve header setters swaps a null or empty caption for a numbered
        /// placeholder; for example, a blank first caption in the option data shows as "Field1"
        /// instead of an empty column header.
        /// </summary>
        public string FieldOneHeader
        {
            get { return _fieldOneHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldOneHeader = value;
                }
                else
                {
                    _fieldOneHeader = "Field1";
                }
                
                RaisePropertyChanged(() => FieldOneHeader);
            }
        }

        public string FieldTwoHeader
        {
            get { return _fieldTwoHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldTwoHeader = value;
                }
                else
                {
                    _fieldTwoHeader = "Field2";
                }
                
                RaisePropertyChanged(() => FieldTwoHeader);
            }
        }

        public string FieldThreeHeader
        {
            get { return _fieldThreeHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldThreeHeader = value;
                }
                else
                {
                    _fieldThreeHeader = "Field3";
                }
                
                RaisePropertyChanged(() => FieldThreeHeader);
            }
        }

        public string FieldFourHeader
        {
            get { return _fieldFourHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldFourHeader = value;
                }
                else
                {
                    _fieldFourHeader = "Field4"; 
                }
                
                RaisePropertyChanged(() => FieldFourHeader);
            }
        }

        public string FieldFiveHeader
        {
            get { return _fieldFiveHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldFiveHeader = value;
                }
                else
                {
                    _fieldFiveHeader = "Field5";
                }
                
                RaisePropertyChanged(() => FieldFiveHeader);
            }
        }

        public string FieldSixHeader
        {
            get { return _fieldSixHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldSixHeader = value;
                }
                else
                {
                    _fieldSixHeader = "Field6";
                }
                
                RaisePropertyChanged(() => FieldSixHeader);
            }
        }

        public string FieldSevenHeader
        {
            get { return _fieldSevenHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldSevenHeader = value;
                }
                else
                {
                    _fieldSevenHeader = "Field7";
                }
                
                RaisePropertyChanged(() => FieldSevenHeader);
            }
        }

        public string FieldEightHeader
        {
            get { return _fieldEightHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldEightHeader = value;
                }
                else
                {
                    _fieldEightHeader = "Field8";
                }
                
                RaisePropertyChanged(() => FieldEightHeader);
            }
        }

        public string FieldNineHeader
        {
            get { return _fieldNineHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldNineHeader = value;
                }
                else
                {
                    _fieldNineHeader = "Field9";
                }
                
                RaisePropertyChanged(() => FieldNineHeader);
            }
        }

        public string FieldTenHeader
        {
            get { return _fieldTenHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldTenHeader = value;
                }
                else
                {
                    _fieldTenHeader = "Field10";
                }
                
                RaisePropertyChanged(() => FieldTenHeader);
            }
        }

        public string FieldElevenHeader
        {
            get { return _fieldElevenHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldElevenHeader = value;
                }
                else
                {
                    _fieldElevenHeader = "Field11";
                }
                
                RaisePropertyChanged(() => FieldElevenHeader);
            }
        }

        public string FieldTwelveHeader
        {
            get { return _fieldTwelveHeader; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    _fieldTwelveHeader = value;
                }
                else
                {
                    _fieldTwelveHeader = "Field12";
                }
                
                RaisePropertyChanged(() => FieldTwelveHeader);
            }
        }

        /// <summary>
        /// The text typed by the user; RefreshAdvanceSearchData refuses to run while it is null or
        /// empty and sends it as the request's SearchText.
        /// </summary>
        public string AdvanceSearchText
        {
            get { return _advanceSearchText; }
            set
            {
                _advanceSearchText = value;
                RaisePropertyChanged(() => AdvanceSearchText);
            }
        }

        /// <summary>
        /// The twelve IsNChecked flags plus the NoName, DocNo and DocRef flags choose the filter
        /// column; nothing here makes them exclusive, and the search tests them in a fixed order
        /// and uses the first one that is true.
        /// </summary>
        public bool IsOneChecked
        {
            get { return _isOneChecked; }
            set
            {
                _isOneChecked = value;
                RaisePropertyChanged(() => IsOneChecked);
            }
        }

        public bool IsTwoChecked
        {
            get { return _isTwoChecked; }
            set
            {
                _isTwoChecked = value;
                RaisePropertyChanged(() => IsTwoChecked);
            }
        }

        public bool IsThreeChecked
        {
            get { return _isThreeChecked; }
            set
            {
                _isThreeChecked = value;
                RaisePropertyChanged(() => IsThreeChecked);
            }
        }

        public bool IsFourChecked
        {
            get { return _isFourChecked; }
            set
            {
                _isFourChecked = value;
                RaisePropertyChanged(() => IsFourChecked);
            }
        }

        public bool IsFiveChecked
        {
            get { return _isFiveChecked; }
            set
            {
                _isFiveChecked = value;
                RaisePropertyChanged(() => IsFiveChecked);
            }
        }

        public bool IsSixChecked
        {
            get { return _isSixChecked; }
            set
            {
                _isSixChecked = value;
                RaisePropertyChanged(() => IsSixChecked);
            }
        }

        public bool IsSevenChecked
        {
            get { return _isSevenChecked; }
            set
            {
                _isSevenChecked = value;
                RaisePropertyChanged(() => IsSevenChecked);
            }
        }

        public bool IsEightChecked
        {
            get { return _isEightChecked; }
            set
            {
                _isEightChecked = value;
                RaisePropertyChanged(() => IsEightChecked);
            }
        }

        public bool IsNineChecked
        {
            get { return _isNineChecked; }
            set
            {
                _isNineChecked = value;
                RaisePropertyChanged(() => IsNineChecked);
            }
        }

        public bool IsTenChecked
        {
            get { return _isTenChecked; }
            set
            {
                _isTenChecked = value;
                RaisePropertyChanged(() => IsTenChecked);
            }
        }

        public bool IsElevenChecked
        {
            get { return _isElevenChecked; }
            set
            {
                _isElevenChecked = value;
                RaisePropertyChanged(() => IsElevenChecked);
            }
        }

        public bool IsTwelveChecked
        {
            get { return _isTwelveChecked; }
            set
            {
                _isTwelveChecked = value;
                RaisePropertyChanged(() => IsTwelveChecked);
            }
        }

        /// <summary>
        /// Set to true at the end of the constructor, so a new dialog filters on the customer,
        /// sold-to or vendor name column until another option is chosen.
        /// </summary>
        public bool IsNoNameChecked
        {
            get { return _isNoNameChecked; }
            set
            {
                _isNoNameChecked = value;
                RaisePropertyChanged(() => IsNoNameChecked);
            }
        }

        public bool IsDocNoChecked
        {
            get { return _isDocNoChecked; }
            set
            {
                _isDocNoChecked = value;
                RaisePropertyChanged(() => IsDocNoChecked);
            }
        }

        public bool IsDocRefChecked
        {
            get { return _isDocRefChecked; }
            set
            {
                _isDocRefChecked = value;
                RaisePropertyChanged(() => IsDocRefChecked);
            }
        }

        /// <summary>
        /// The ten IsXVisible flags control grid column visibility; every search clears all of them
        /// and then turns on the three columns that suit the document type.
        /// </summary>
        public bool IsVendorNameVisible
        {
            get { return _isVendorNameVisible; }
            set
            {
                _isVendorNameVisible = value;
                RaisePropertyChanged(() => IsVendorNameVisible);
            }
        }

        public bool IsSoldToVisible
        {
            get { return _isSoldToVisible; }
            set
            {
                _isSoldToVisible = value;
                RaisePropertyChanged(() => IsSoldToVisible);
            }
        }

        public bool IsCustomerNameVisible
        {
            get { return _isCustomerNameVisible; }
            set
            {
                _isCustomerNameVisible = value;
                RaisePropertyChanged(() => IsCustomerNameVisible);
            }
        }

        public bool IsCustomerDescriptionVisible
        {
            get { return _isCustomerDescriptionVisible; }
            set
            {
                _isCustomerDescriptionVisible = value;
                RaisePropertyChanged(() => IsCustomerDescriptionVisible);
            }
        }

        public bool IsShipToVisible
        {
            get { return _isShipToVisible; }
            set
            {
                _isShipToVisible = value;
                RaisePropertyChanged(() => IsShipToVisible);
            }
        }

        public bool IsVendorDescriptionVisible
        {
            get { return _isVendorDescriptionVisible; }
            set
            {
                _isVendorDescriptionVisible = value;
                RaisePropertyChanged(() => IsVendorDescriptionVisible);
            }
        }

        public bool IsInvoiceDocIDVisible
        {
            get { return _isInvoiceDocIDVisible; } 
            set
            {
                _isInvoiceDocIDVisible = value;
                RaisePropertyChanged(() => IsInvoiceDocIDVisible);
            }
        }

        public bool IsInvoicePDocIDVisible
        {
            get { return _isInvoicePDocIDVisible; } 
            set
            {
                _isInvoicePDocIDVisible = value;
                RaisePropertyChanged(() => IsInvoicePDocIDVisible);
            }
        }

        public bool IsOrderDocIDVisible
        {
            get { return _isOrderDocIDVisible; } 
            set
            {
                _isOrderDocIDVisible = value;
                RaisePropertyChanged(() => IsOrderDocIDVisible);
            }
        }

        public bool IsOrderPDocIDVisible
        {
            get { return _isOrderPDocIDVisible; } 
            set
            {
                _isOrderPDocIDVisible = value;
                RaisePropertyChanged(() => IsOrderPDocIDVisible);
            }
        }

        #endregion

        #region Command

        /// <summary>
        /// Runs a search through RefreshAdvanceSearchDataButtonClick.
        /// </summary>
        public RelayCommand RefreshAdvanceSearchDataCommand { get; set; }

        /// <summary>
        /// Empties both the search text and the result grid.
        /// </summary>
        public RelayCommand ClearAdvanceSearchTextCommand { get; set; }

        /// <summary>
        /// Receives a bool from the view and passes it to DocumentAdvanceSearchPickClick as isOk.
        /// </summary>
        public RelayCommand<bool> DocumentAdvanceSearchPickCommand { get; set; }

        #endregion

        #region Event
        /// <summary>
        /// Raised once by every pick command, whether the user confirmed or cancelled.
        /// </summary>
        public event DlgtPickDocAdvanceForm EventPickDocAdvanceForm;
        #endregion


        /// Constructor

        public DocumentAdvanceSearchPickerViewModel(
            ObservableCollection<PurchaseDocPickerCustomEntity> purchaseDocumentData,
            string documentSearchText, AssetEnums.ModuleType moduleTypeEnumType,
            DateTime? documentStartDate, DateTime? documentEndDate,
            int documentShortListSelected,
            AssetEnums.TypePOPIToFind typePOPIToFindEnumType = AssetEnums.TypePOPIToFind.Order,
            SalesDocPickerTypeToFind salesTypeEnum = SalesDocPickerTypeToFind.Invoice)
        {
            // Copies the caller's list into a new collection, so later adds or removes on either
            // collection do not reach the other, although the items are shared.
            PurchaseDocumentData =
                new ObservableCollection<PurchaseDocPickerCustomEntity>(purchaseDocumentData);
            SearchStringAdvanceSearchParameter = documentSearchText;
            // Both dates are cast from nullable values, so the constructor throws
            // InvalidOperationException when either argument is null; callers must pass two dates.
            StartDateAdvanceSearchParameter = (DateTime)documentStartDate;
            EndDateAdvanceSearchParameter = (DateTime)documentEndDate;
            SelectedIndexAdvanceSearchParameter = documentShortListSelected;
            TypePOPIToFindEnum = typePOPIToFindEnumType;
            ModuleTypeAdvanceSearchParameter = moduleTypeEnumType;
            SalesDocumentAdvanceSearchParameter = salesTypeEnum;
            _commonAccessDB = new CommonAccessDB();

            //This is to show datagrid header name
            PurchaseDocumentAdvanceSearchData = new ObservableCollection<PurchaseDocPickerCustomEntity>();
            // Because this setter re-runs the button check, starting with a non-null empty entity
            // leaves the select button enabled until the first search turns it off.
            SelectedPurchaseDocumentAdvanceSearchData = new PurchaseDocPickerCustomEntity();

            #region CommandOperation

            RefreshAdvanceSearchDataCommand = new RelayCommand(RefreshAdvanceSearchDataButtonClick);
            ClearAdvanceSearchTextCommand = new RelayCommand(ClearAdvanceSearchText);
            DocumentAdvanceSearchPickCommand =
                new RelayCommand<bool>(DocumentAdvanceSearchPickClick);

            #endregion
            // FieldNameSettings is async void, so it returns at its first await and the rest of
            // the constructor runs before the captions arrive.
            FieldNameSettings();
            ParametersSettings();
            // This runs last, after the command wiring and the start of the caption load, and
            // gives the default filter column.
            IsNoNameChecked = true;
        }

        /// <summary>
        /// Loads the option record for the module and copies its twelve Doc values into the header
        /// properties, where empty ones become FieldN placeholders. If the lookup fails, or returns
        /// null so that reading Doc1 throws, the error dialog appears and the headers keep their
        /// previous values. After that, if search text has been entered by the time the lookup
        /// finishes, a search runs at once.
        /// </summary>
        public async void FieldNameSettings()
        {
            try
            {
                OptionFieldsEntity entOption = null;
                // Only Sales loads the sales captions; every other module value loads the purchase
                // captions, in line with the branch rule used by the search.
                if (ModuleTypeAdvanceSearchParameter == AssetEnums.ModuleType.Sales)
                {
                    entOption = await _commonAccessDB.GetOptionFields((int)AssetEnums.ModuleType.Sales);
                }
                else
                {
                    entOption = await _commonAccessDB.GetOptionFields((int)AssetEnums.ModuleType.Purchase);    
                }

                FieldOneHeader = entOption.Doc1;
                FieldTwoHeader = entOption.Doc2;
                FieldThreeHeader = entOption.Doc3;
                FieldFourHeader = entOption.Doc4;
                FieldFiveHeader = entOption.Doc5;
                FieldSixHeader = entOption.Doc6;
                FieldSevenHeader = entOption.Doc7;
                FieldEightHeader = entOption.Doc8;
                FieldNineHeader = entOption.Doc9;
                FieldTenHeader = entOption.Doc10;
                FieldElevenHeader = entOption.Doc11;
                FieldTwelveHeader = entOption.Doc12;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

            // This test reads the backing field after the await, so it catches text the user typed
            // while the captions were loading; at construction time the field is still null.
            if (!string.IsNullOrEmpty(_advanceSearchText))
            {
                RefreshAdvanceSearchData();
            }
        }

        /// <summary>
        /// Resets the purchase document type to Invoice; the constructor calls it after storing its
        /// arguments, so no constructor argument sets the purchase type.
        /// </summary>
        public void ParametersSettings()
        {
            PurchaseDocumentAdvanceSearchParameter = AssetEnums.PurchaseType.Invoice;
        }

        /// <summary>
        /// The chained assignment sets each of the ten visibility properties to false one by one,
        /// and each setter raises its own change notification.
        /// </summary>
        public void MakeColumnsInVisible()
        {
            IsVendorNameVisible = IsSoldToVisible = IsCustomerNameVisible = IsCustomerDescriptionVisible = IsShipToVisible = IsVendorDescriptionVisible = IsOrderPDocIDVisible = IsOrderDocIDVisible = IsInvoicePDocIDVisible = IsInvoiceDocIDVisible = false;
        }

        /// <summary>
        /// Builds one search request and fills the results grid. The steps are: check the text, set
        /// the module and document type codes and show the matching columns, choose the filter
        /// column from the flags, add the date range, query, replace the collection, format
        /// amounts, and disable the select button. Any exception empties the grid and shows the
        /// error dialog. Being async void, callers cannot await it, and it handles its own
        /// failures.
        /// </summary>
        public async void RefreshAdvanceSearchData()
        {
            try
            {
                // A new request entity is built for each search, so nothing from an earlier search
                // is carried into the next one.
                GetAdvanceSearchFormDataSetEntity enAdvanceSearchParameter =
                    new GetAdvanceSearchFormDataSetEntity();

                //- Validate the Advanced Search Text
                if (string.IsNullOrEmpty(AdvanceSearchText))
                {
                    // An empty search text shows a warning and returns before any column, request
                    // or result changes, so the previous results stay on screen.
                    MessageBox.Show(ExceptionMessage.EnterCharacterToSearch, SystemVariables.ApplicationProductName,
                        MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    return;
                }
                
                enAdvanceSearchParameter.SearchText = AdvanceSearchText;

                //- Check the module Type
                if (ModuleTypeAdvanceSearchParameter == AssetEnums.ModuleType.Sales)
                {
                    // The module code is sent as the enum's integer value; the purchase branch
                    // sets no ModuleType on the request.
                    enAdvanceSearchParameter.ModuleType = (int) AssetEnums.ModuleType.Sales;

                    //- Check the Document Type
                    switch (SalesDocumentAdvanceSearchParameter)
                    {
                        // Each sales case first hides all ten columns and then shows three of
                        // them; Invoice shows customer name, customer description and the invoice
                        // document ID.
                        case SalesDocPickerTypeToFind.Invoice:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsCustomerNameVisible = true;
                            IsCustomerDescriptionVisible = true;
                            IsInvoiceDocIDVisible = true;

                            // The SalesType code sent is the integer value of the matching enum
                            // member, and it is set only inside the case that applies.
                            enAdvanceSearchParameter.SalesType = (int)SalesDocPickerTypeToFind.Invoice;
                            break;
                        case SalesDocPickerTypeToFind.Order:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsCustomerNameVisible = true;
                            IsCustomerDescriptionVisible = true;
                            IsOrderDocIDVisible = true;

                            enAdvanceSearchParameter.SalesType = (int)SalesDocPickerTypeToFind.Order;
                            break;
                        // Quote shows the same three columns as Order, including the order
                        // document ID column, and differs only in the SalesType code sent.
                        case SalesDocPickerTypeToFind.Quote:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsCustomerNameVisible = true;
                            IsCustomerDescriptionVisible = true;
                            IsOrderDocIDVisible = true;

                            enAdvanceSearchParameter.SalesType = (int)SalesDocPickerTypeToFind.Quote;
                            break;
                        // SalesOffice shows the sold-to, ship-to and order document ID columns and
                        // is the only sales type that also sends the short-list index.
                        case SalesDocPickerTypeToFind.SalesOffice:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form Header Table
                            IsSoldToVisible = true;
                            IsShipToVisible = true;
                            IsOrderDocIDVisible = true;

                            enAdvanceSearchParameter.SalesType = (int)SalesDocPickerTypeToFind.SalesOffice;
                            enAdvanceSearchParameter.SelectedIndexDocumentShort = SelectedIndexAdvanceSearchParameter;
                            break;
                    }
                }
                else
                {
                    // The purchase cases mirror the sales cases with vendor columns; Order and RQ
                    // both show the order document ID column, and only RQ sends the short-list
                    // index.
                    switch (PurchaseDocumentAdvanceSearchParameter)
                    {
                        case AssetEnums.PurchaseType.Invoice:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsVendorNameVisible = true;
                            IsVendorDescriptionVisible = true;
                            IsInvoicePDocIDVisible = true;

                            enAdvanceSearchParameter.PurchaseType = (int) AssetEnums.PurchaseType.Invoice;
                            break;
                        case AssetEnums.PurchaseType.Order:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsVendorNameVisible = true;
                            IsVendorDescriptionVisible = true;
                            IsOrderPDocIDVisible = true;

                            enAdvanceSearchParameter.PurchaseType = (int) AssetEnums.PurchaseType.Order;
                            break;
                        case AssetEnums.PurchaseType.RQ:
                            //- Hide unwanted columns of the POP Form Header Table
                            MakeColumnsInVisible();

                            //- Unhide required columns of the POP Form 
                            IsVendorNameVisible = true;
                            IsVendorDescriptionVisible = true;
                            IsOrderPDocIDVisible = true;

                            enAdvanceSearchParameter.PurchaseType = (int) AssetEnums.PurchaseType.RQ;
                            enAdvanceSearchParameter.SelectedIndexDocumentShort = SelectedIndexAdvanceSearchParameter;
                            break;
                    }
                }

                //- Check the Radiobutton for the filter field
                if (IsNoNameChecked)
                {
                    // With the name option chosen, Sales Invoice, Order and Quote filter on the
                    // customer name column and SalesOffice filters on sold-to; every purchase type
                    // uses the vendor name column.
                    if (ModuleTypeAdvanceSearchParameter == AssetEnums.ModuleType.Sales)
                    {
                        if (SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Invoice ||
                            SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Order ||
                            SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Quote)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strCustName";
                        }
                        else if (SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.SalesOffice)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strSoldTo";
                        }
                    }
                    else
                    {
                        if (PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.Invoice ||
                            PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.Order ||
                            PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.RQ)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strVendName";
                        }
                    }
                }
                else if (IsDocNoChecked)
                {
                    if (ModuleTypeAdvanceSearchParameter == AssetEnums.ModuleType.Sales)
                    {
                        // With the document number option chosen, the sales types that show the
                        // order ID column filter on it and Invoice filters on the invoice ID; for
                        // example, Sales plus Invoice plus IsDocNoChecked sends "strInvDocID".
                        if (SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.SalesOffice ||
                            SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Order ||
                            SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Quote)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strOrdDocID";
                        }
                        else if (SalesDocumentAdvanceSearchParameter == SalesDocPickerTypeToFind.Invoice)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strInvDocID";
                        }
                    }
                    else
                    {
                        if (PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.Invoice)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strInvPDocID";
                        }
                        else if (PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.Order || PurchaseDocumentAdvanceSearchParameter == AssetEnums.PurchaseType.RQ)
                        {
                            enAdvanceSearchParameter.CheckedFilterFieldName = "strOrdPDocID";
                        }
                    }
                }
                else if (IsDocRefChecked)
                {
                    // The reference, and Field1 to Field12 options below, map straight to a column
                    // name without regard to module or document type; if no flag is true,
                    // CheckedFilterFieldName keeps whatever the new entity holds.
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strReference";
                }
                else if (IsOneChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField1";
                }
                else if (IsTwoChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField2";
                }
                else if (IsThreeChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField3";
                }
                else if (IsFourChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField4";
                }
                else if (IsFiveChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField5";
                }
                else if (IsSixChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField6";
                }
                else if (IsSevenChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField7";
                }
                else if (IsEightChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField8";
                }
                else if (IsNineChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField9";
                }
                else if (IsTenChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField10";
                }
                else if (IsElevenChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField11";
                }
                else if (IsTwelveChecked)
                {
                    enAdvanceSearchParameter.CheckedFilterFieldName = "strField12";
                }

                //- Common Parameter
                enAdvanceSearchParameter.StartDate = StartDateAdvanceSearchParameter;
                // Both dates are sent on every search, whatever the document type or filter
                // choice.
                enAdvanceSearchParameter.EndDate = EndDateAdvanceSearchParameter;

                // The query runs asynchronously; the remaining steps continue on the caller's
                // context after it returns.
                IEnumerable<PurchaseDocPickerCustomEntity> purchaseDocPicker =
                    await _commonAccessDB.GetAdvanceSearchData(enAdvanceSearchParameter);

                // The results go into a new collection, so the grid gets a single property change
                // and any earlier selection belongs to the old list.
                PurchaseDocumentAdvanceSearchData =
                    new ObservableCollection<PurchaseDocPickerCustomEntity>(purchaseDocPicker);

                // These branches call OrderBy on the result collection for each document type,
                // keyed on the customer name, sold-to or vendor name column.
                if (ModuleTypeAdvanceSearchParameter == AssetEnums.ModuleType.Sales)
                {
                    switch (SalesDocumentAdvanceSearchParameter)
                    {
                        case SalesDocPickerTypeToFind.Invoice:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.CustomerName);
                            break;
                        case SalesDocPickerTypeToFind.Order:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.CustomerName);
                            break;
                        case SalesDocPickerTypeToFind.Quote :
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.CustomerName);
                            break;
                        case SalesDocPickerTypeToFind.SalesOffice:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.SoldTo);
                            break;
                    }
                }
                else
                {
                    switch (PurchaseDocumentAdvanceSearchParameter)
                    {
                        case AssetEnums.PurchaseType.Invoice:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.VendorName);
                            break;
                        case AssetEnums.PurchaseType.Order:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.VendorName);
                            break;
                        case AssetEnums.PurchaseType.RQ:
                            PurchaseDocumentAdvanceSearchData.OrderBy(x => x.VendorName);
                            break;
                    }
                }


                // Amounts are formatted only when the caller's original document list had at least
                // one item; for example, a picker opened with an empty list shows Amount as the
                // data layer returned it.
                if (PurchaseDocumentData.Count > 0)
                {
                    for (int index = 0; index < PurchaseDocumentAdvanceSearchData.Count; index++)
                    {

                        // Each row's Amount is rebuilt from its Total and Currency by the shared
                        // currency formatter, so the shown text follows that row's own currency.
                        PurchaseDocumentAdvanceSearchData[index].Amount = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(PurchaseDocumentAdvanceSearchData[index].Total, PurchaseDocumentAdvanceSearchData[index].Currency);
                    }
                }

                // A fresh result set starts with the select button off; it turns on again when the
                // grid sets a new selection.
                IsAdvSearchSelectButtonEnabled = false;
            }
            catch (Exception exception)
            {
                // On failure the grid is emptied in place, which keeps the bound collection
                // instance and drops any partial or stale rows before the error is shown.
                PurchaseDocumentAdvanceSearchData.Clear();
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Enables the button for any non-null selection, including the empty entity set in the
        /// constructor; it does not check whether that entity is one of the result rows.
        /// </summary>
        public void IsAdvanceSearchSelectButtonEnabled()
        {
            IsAdvSearchSelectButtonEnabled = SelectedPurchaseDocumentAdvanceSearchData !=  null ? true : false;
        }

        /// <summary>
        /// Command handler for the refresh button; it passes straight to RefreshAdvanceSearchData,
        /// which has its own try/catch.
        /// </summary>
        public void RefreshAdvanceSearchDataButtonClick()
        {
            try
            {
                // Because the called method is async void, only an exception thrown before its
                // first await would reach the catch below.
                RefreshAdvanceSearchData();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Clears the text and empties the current result collection in place; the selection is
        /// left as it was, so the select button state does not change here.
        /// </summary>
        public void ClearAdvanceSearchText()
        {
            AdvanceSearchText = string.Empty;
            PurchaseDocumentAdvanceSearchData.Clear();
        }

        /// <summary>
        /// Handles both the select and cancel buttons through the bool parameter. On confirm,
        /// NumberField gets the selected row's CustomerName, or an empty string when nothing is
        /// selected. On cancel, NumberField keeps its earlier value. The close event fires in both
        /// cases, after NumberField is updated.
        /// </summary>
        public void DocumentAdvanceSearchPickClick(bool isOk)
        {
            if (isOk)
            {
                if (SelectedPurchaseDocumentAdvanceSearchData != null)
                {
                    // CustomerName is read whatever the module, including purchase searches.
                    NumberField = SelectedPurchaseDocumentAdvanceSearchData.CustomerName;
                }
                else
                {
                    NumberField = string.Empty;
                }
            }

            // The null check avoids a NullReferenceException when no form has subscribed to the
            // event.
            if(EventPickDocAdvanceForm != null)
                EventPickDocAdvanceForm(isOk);
        }
    }
}
