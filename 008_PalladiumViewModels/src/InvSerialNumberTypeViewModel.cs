/*
 * Backs a screen that lists inventory serial-number and lot types and edits one type in a form,
 * exposing every field as a notifying property for data binding. RefreshForm loads rows for the
 * chosen serial/lot kind into InvSerialNumberTypeData and keeps a snapshot in
 * InvSerialNumberTypeDataCopy. FilterActiveRecordClick and DoSearch rebuild the visible list from
 * that snapshot using the shared IsInactive flag. NewInvSerialNumberType prepares the form through
 * SerialLotChange, LoadComboboxes and, when editing, FillDataInEditMode, then raises
 * EventOpenInvSerialNumberTypeForm. Most setters call a change handler and then Validation, which
 * recomputes IsOkEnable from the whole form, including up to five chained barcode segments that
 * follow a barcode flag.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Inventory;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View model for the serial/lot type list and its edit form. Setters cascade: assigning a
    /// property often runs a handler that assigns further properties, which run their own handlers,
    /// so the order in which fields are set matters, as FillDataInEditMode shows. Several handlers
    /// catch the exceptions they raise for user mistakes and show them through ErrorDialog instead
    /// of passing them to the caller.
    /// </summary>
    public class InvSerialNumberTypeViewModel : BaseViewModel
    {
        #region Event

        /// <summary>
        /// Signature of the request to show the entry form; the argument is true when an existing
        /// record is being edited and false for a new one.
        /// </summary>
        public delegate void DlgtOpenInvSerialNumberTypeForm(bool isEdit);

        /// <summary>
        /// Raised at the end of NewInvSerialNumberType, after the form fields have been prepared;
        /// nothing is raised when no handler is attached.
        /// </summary>
        public event DlgtOpenInvSerialNumberTypeForm EventOpenInvSerialNumberTypeForm;

        #endregion

        #region Data

        /// <summary>
        /// List filter flag read by FilterActiveRecordClick and DoSearch: false shows only rows
        /// whose Inactive is false, true shows every row. It is a plain field, so changing it
        /// raises no PropertyChanged and does not refilter the list by itself; FillDataInEditMode
        /// also overwrites it with the edited record's Inactive value.
        /// </summary>
        public bool IsInactive;

        private ObservableCollection<InvSerialNumberTypeEntity> _invSerialNumberTypeData;
        /// <summary>
        /// Rows currently shown in the list. RefreshForm, FilterActiveRecordClick and DoSearch
        /// replace it with a new collection rather than editing it in place, so bindings learn of
        /// each rebuild through the property notification.
        /// </summary>
        public ObservableCollection<InvSerialNumberTypeEntity> InvSerialNumberTypeData
        {
            get { return _invSerialNumberTypeData; }
            set
            {
                _invSerialNumberTypeData = value;
                RaisePropertyChanged(() => InvSerialNumberTypeData);
            }
        }

        private ObservableCollection<InvSerialNumberTypeEntity> _invSerialNumberTypeDataCopy;
        /// <summary>
        /// Unfiltered snapshot of the last non-empty load made by RefreshForm. Filtering and
        /// clearing the search rebuild InvSerialNumberTypeData from it without querying the
        /// database again, and it holds the same entity objects as the loaded list.
        /// </summary>
        public ObservableCollection<InvSerialNumberTypeEntity> InvSerialNumberTypeDataCopy
        {
            get { return _invSerialNumberTypeDataCopy; }
            set
            {
                _invSerialNumberTypeDataCopy = value;
                RaisePropertyChanged(() => InvSerialNumberTypeDataCopy);
            }
        }

        private InvSerialNumberTypeEntity _singleInvSerialNumberTypeEntity;
        /// <summary>
        /// Full record fetched by FillDataInEditMode for the row being edited; the form fields are
        /// copied out of it.
        /// </summary>
        public InvSerialNumberTypeEntity SingleInvSerialNumberTypeEntity
        {
            get { return _singleInvSerialNumberTypeEntity; }
            set
            {
                _singleInvSerialNumberTypeEntity = value;
                RaisePropertyChanged(() => SingleInvSerialNumberTypeEntity);
            }
        }

        private InvSerialNumberTypeEntity _selectedInvSerialNumberTypeData;
        /// <summary>
        /// Row selected in the list. Edit mode in NewInvSerialNumberType needs it non-null, and
        /// DoSearch moves it to the first matching row, or to null when nothing matches.
        /// </summary>
        public InvSerialNumberTypeEntity SelectedInvSerialNumberTypeData
        {
            get { return _selectedInvSerialNumberTypeData; }
            set
            {
                _selectedInvSerialNumberTypeData = value;
                RaisePropertyChanged(() => SelectedInvSerialNumberTypeData);
            }
        }

        /// <summary>
        /// Backing fields for the serial/lot kind picker and the barcode segment pickers; the text
        /// list holds the description of each InventorySerialLotType value in the same order as the
        /// value list.
        /// </summary>
        private ObservableCollection<InventorySerialLotType> _invSerialLotType;
        private ObservableCollection<string> _invSerialLotTypeText;
        private ObservableCollection<string> _bCSelection;

        /// <summary>
        /// Selected segment type for each of the five barcode slots: one of the strings in
        /// BCSelection, an empty string once the slot has been cleared, or null before first use.
        /// </summary>
        private string _selectedBCSelection1;
        private string _selectedBCSelection2;
        private string _selectedBCSelection3;
        private string _selectedBCSelection4;
        private string _selectedBCSelection5;

        private InventorySerialLotType _selectedInvSerialLotType;
        private string _selectedInvSerialLotTypeText;
        private ObservableCollection<string> _dimensionProfiles;
        private string _selectedDimensionProfiles;
        private ObservableCollection<string> _formats;
        private string _selectedFormats;
        
        /// <summary>
        /// Texts bound to the kind picker; the text chosen there drives SelectedInvSerialLotType
        /// through SelectedInvSerialLotTypeText.
        /// </summary>
        public ObservableCollection<string> InvSerialLotTypeText
        {
            get { return _invSerialLotTypeText; }
            set
            {
                _invSerialLotTypeText = value;
                RaisePropertyChanged(() => InvSerialLotTypeText);
            }
        }

        public ObservableCollection<InventorySerialLotType> InvSerialLotType
        {
            get { return _invSerialLotType; }
            set
            {
                _invSerialLotType = value;

                // Each description is appended, not replaced, so assigning this property a second
                // time adds the texts again.
                foreach (var item in _invSerialLotType)
                {
                    InvSerialLotTypeText.Add(item.GetDescriptionAttribute());
                }

                // Picks the first description as the default only when nothing is selected yet.
                // Through SelectedInvSerialLotTypeText this also sets SelectedInvSerialLotType and
                // so triggers RefreshForm; with the list built in LoadInitialData, the default is
                // the SerialNumber description.
                if (InvSerialLotType.Count > 0 && string.IsNullOrEmpty(SelectedInvSerialLotTypeText))
                {
                    SelectedInvSerialLotTypeText = InvSerialLotTypeText.FirstOrDefault();
                }
                RaisePropertyChanged(() => InvSerialLotType);
            }
        }

        public string SelectedInvSerialLotTypeText
        {
            get { return _selectedInvSerialLotTypeText; }
            set
            {
                // Maps the chosen text back to its enum value by comparing descriptions. The
                // lookup runs only when the text changes; if several values share a description
                // the last one wins, and if none matches, SelectedInvSerialLotType keeps its old
                // value while the new text is still stored below.
                if (SelectedInvSerialLotTypeText != value)
                {
                    var getKey = from enumKey in InvSerialLotType
                                 where value == enumKey.GetDescriptionAttribute()
                                 select enumKey;

                    foreach (var item in getKey)
                    {
                        SelectedInvSerialLotType = item;
                    }
                }

                _selectedInvSerialLotTypeText = value;
                RaisePropertyChanged(() => SelectedInvSerialLotTypeText);
            }
        }

        public InventorySerialLotType SelectedInvSerialLotType
        {
            get { return _selectedInvSerialLotType; }
            set
            {
                _selectedInvSerialLotType = value;
                RaisePropertyChanged(() => SelectedInvSerialLotType);
                // Reloads the list on every assignment, even when the same value is assigned
                // again, so the first LoadInitialData call starts two loads: one through the
                // default text and one through its explicit assignment.
                RefreshForm();
            }
        }

        private string _searchText = string.Empty;
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;                
                RaisePropertyChanged(() => SearchText);
                // Every assignment runs DoSearch at once, so the selection follows the text as it
                // changes, and an empty text restores the visible list from the snapshot.
                DoSearch();
            }
        }


        /// <summary>
        /// Segment types offered in each barcode slot picker. SerialLotChange rebuilds it: five
        /// entries in lot mode with "Expiry Date" at index 0 and "Unit" at index 4, four entries in
        /// serial mode starting with "Item Number". Several handlers pick entries by index, so the
        /// order carries meaning.
        /// </summary>
        public ObservableCollection<string> BCSelection
        {
            get { return _bCSelection; }
            set
            {
                _bCSelection = value;
                RaisePropertyChanged(() => BCSelection);
            }
        }

        public string SelectedBCSelection1
        {
            get { return _selectedBCSelection1; }
            set
            {
                _selectedBCSelection1 = value;
                RaisePropertyChanged(() => SelectedBCSelection1);
                // After storing the value, BCSelection1Change vets it and may clear it again by
                // reassigning this property, which runs the check once more.
                BCSelection1Change();
            }
        }

        public string SelectedBCSelection2
        {
            get { return _selectedBCSelection2; }
            set
            {
                _selectedBCSelection2 = value;
                RaisePropertyChanged(() => SelectedBCSelection2);
                // Vetted by BCSelection2Change in the same way as slot 1.
                BCSelection2Change();
            }
        }

        public string SelectedBCSelection3
        {
            get { return _selectedBCSelection3; }
            set
            {
                _selectedBCSelection3 = value;
                RaisePropertyChanged(() => SelectedBCSelection3);
                // Vetted by BCSelection3Change in the same way as slot 1.
                BCSelection3Change();
            }
        }

        public string SelectedBCSelection4
        {
            get { return _selectedBCSelection4; }
            set
            {
                _selectedBCSelection4 = value;
                RaisePropertyChanged(() => SelectedBCSelection4);
                // Vetted by BCSelection4Change in the same way as slot 1.
                BCSelection4Change();
            }
        }

        public string SelectedBCSelection5
        {
            get { return _selectedBCSelection5; }
            set
            {
                _selectedBCSelection5 = value;
                RaisePropertyChanged(() => SelectedBCSelection5);
                // Vetted by BCSelection5Change in the same way as slot 1.
                BCSelection5Change();
            }
        }



        /// <summary>
        /// Profile picker entries; LoadComboboxes puts "&lt;&lt; None &gt;&gt;" at index 0 ahead of
        /// the profiles read from the database, and several places reset the selection to that
        /// first entry.
        /// </summary>
        public ObservableCollection<string> DimensionProfiles
        {
            get { return _dimensionProfiles; }
            set
            {
                _dimensionProfiles = value;
                RaisePropertyChanged(() => DimensionProfiles);
            }
        }

        public string SelectedDimensionProfiles
        {
            get { return _selectedDimensionProfiles; }
            set
            {
                _selectedDimensionProfiles = value;
                RaisePropertyChanged(() => SelectedDimensionProfiles);
            }
        }


        /// <summary>
        /// Fixed list of four character formats built by LoadComboboxes; FillDataInEditMode reads
        /// an entry by the stored Format value plus one.
        /// </summary>
        public ObservableCollection<string> Formats
        {
            get { return _formats; }
            set
            {
                _formats = value;
                RaisePropertyChanged(() => Formats);
            }
        }

        public string SelectedFormats
        {
            get { return _selectedFormats; }
            set
            {
                _selectedFormats = value;
                RaisePropertyChanged(() => SelectedFormats);
            }
        }
        #endregion

        #region Parameter

        private string _type = string.Empty;
        public string Type
        {
            get { return _type; }
            set
            {
                _type = value;
                RaisePropertyChanged(() => Type);
                // Type and Description both gate IsOkEnable: Validation keeps OK disabled while
                // either is null or empty.
                Validation();
            }
        }

        private string _description = string.Empty;
        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
                Validation();
            }
        }

        private bool _isSerialNumberChecked = true;
        /// <summary>
        /// Serial mode is on by default and lot mode off. SerialLotChange reads the pair and the
        /// lot branch wins when both are true; neither setter clears the other flag.
        /// </summary>
        public bool IsSerialNumberChecked
        {
            get { return _isSerialNumberChecked; }
            set
            {
                _isSerialNumberChecked = value;
                RaisePropertyChanged(() => IsSerialNumberChecked);
                SerialLotChange();
            }
        }

        private bool _isLotControlChecked;
        public bool IsLotControlChecked
        {
            get { return _isLotControlChecked; }
            set
            {
                _isLotControlChecked = value;
                RaisePropertyChanged(() => IsLotControlChecked);
                SerialLotChange();
            }
        }


        private bool _isPrintYesChecked;
        /// <summary>
        /// Print choice held as a yes/no pair with No as the default; Validation only requires at
        /// least one of the two to be true.
        /// </summary>
        public bool IsPrintYesChecked
        {
            get { return _isPrintYesChecked; }
            set
            {
                _isPrintYesChecked = value;
                RaisePropertyChanged(() => IsPrintYesChecked);
                Validation();
            }
        }

        private bool _isPrintNoChecked = true;
        public bool IsPrintNoChecked
        {
            get { return _isPrintNoChecked; }
            set
            {
                _isPrintNoChecked = value;
                RaisePropertyChanged(() => IsPrintNoChecked);
                Validation();
            }
        }

        private bool _isTimeOfReceivingChecked = true;
        /// <summary>
        /// Time of receiving is the default method. Lot mode forces it on and disables the
        /// time-of-sale choice through IsTimeOfSaleEnable; FillDataInEditMode loads the pair from
        /// IsMethod, where true means receiving.
        /// </summary>
        public bool IsTimeOfReceivingChecked
        {
            get { return _isTimeOfReceivingChecked; }
            set
            {
                _isTimeOfReceivingChecked = value;
                RaisePropertyChanged(() => IsTimeOfReceivingChecked);
                Validation();
            }
        }

        private bool _isTimeOfSaleChecked;
        public bool IsTimeOfSaleChecked
        {
            get { return _isTimeOfSaleChecked; }
            set
            {
                _isTimeOfSaleChecked = value;
                RaisePropertyChanged(() => IsTimeOfSaleChecked);
                Validation();
            }
        }

        private bool _isTimeOfSaleEnable = true;
        public bool IsTimeOfSaleEnable
        {
            get { return _isTimeOfSaleEnable; }
            set
            {
                _isTimeOfSaleEnable = value;
                RaisePropertyChanged(() => IsTimeOfSaleEnable);
                Validation();
            }
        }


        /// <summary>
        /// Minimum and maximum lengths both start at 1; Validation disables OK when the minimum
        /// exceeds the maximum, for example 5 and 3. FillDataInEditMode loads them from the
        /// record's Min and Max.
        /// </summary>
        private decimal _minimumChars = 1;

        public decimal MinimumChars
        {
            get { return _minimumChars; }
            set
            {
                _minimumChars = value;
                RaisePropertyChanged(() => MinimumChars);
                Validation();
            }
        }


        private decimal _maximumChars = 1;

        public decimal MaximumChars
        {
            get { return _maximumChars; }
            set
            {
                _maximumChars = value;
                RaisePropertyChanged(() => MaximumChars);
                Validation();
            }
        }

        private bool _isTrackYesChecked;
        /// <summary>
        /// Expiry tracking held as a yes/no pair. Only the Yes setter runs TrackYesNoChange; the No
        /// setter just stores the value, so switching tracking off with its side effects means
        /// setting IsTrackYesChecked to false.
        /// </summary>
        public bool IsTrackYesChecked
        {
            get { return _isTrackYesChecked; }
            set
            {
                _isTrackYesChecked = value;
                RaisePropertyChanged(() => IsTrackYesChecked);
                TrackYesNoChange();
            }
        }

        private bool _isTrackNoChecked = true;
        public bool IsTrackNoChecked
        {
            get { return _isTrackNoChecked; }
            set
            {
                _isTrackNoChecked = value;
                RaisePropertyChanged(() => IsTrackNoChecked);
            }
        }

        private bool _isDPSingleSNChecked;
        /// <summary>
        /// Cleared by SerialLotChange in lot mode and loaded from DPSingleSN when editing.
        /// </summary>
        public bool IsDPSingleSNChecked
        {
            get { return _isDPSingleSNChecked; }
            set
            {
                _isDPSingleSNChecked = value;
                RaisePropertyChanged(() => IsDPSingleSNChecked);
            }
        }

        /// <summary>
        /// Expiry-date authorisation for each document kind is a triple of Allow, Notify and Block
        /// flags with Allow true by default. FillDataInEditMode maps a stored code 0, 1 or 2 to
        /// Allow, Notify or Block and sets only that flag true, leaving the triple as it was for
        /// any other code; TrackYesNoChange sets every Allow back to true when tracking is turned
        /// off. This triple is loaded from ExpiryDateAuthGRV.
        /// </summary>
        private bool _gRVAllow = true;
        public bool GRVAllow
        {
            get { return _gRVAllow; }
            set
            {
                _gRVAllow = value;
                RaisePropertyChanged(() => GRVAllow);
            }
        }

        private bool _gRVNotify;
        public bool GRVNotify
        {
            get { return _gRVNotify; }
            set
            {
                _gRVNotify = value;
                RaisePropertyChanged(() => GRVNotify);
            }
        }

        private bool _gRVBlock;
        public bool GRVBlock
        {
            get { return _gRVBlock; }
            set
            {
                _gRVBlock = value;
                RaisePropertyChanged(() => GRVBlock);
            }
        }

        /// <summary>
        /// Loaded from ExpiryDateAuthPI.
        /// </summary>
        private bool _pIAllow = true;
        public bool PIAllow
        {
            get { return _pIAllow; }
            set
            {
                _pIAllow = value;
                RaisePropertyChanged(() => PIAllow);
            }
        }

        private bool _pINotify;
        public bool PINotify
        {
            get { return _pINotify; }
            set
            {
                _pINotify = value;
                RaisePropertyChanged(() => PINotify);
            }
        }

        private bool _pIBlock;
        public bool PIBlock
        {
            get { return _pIBlock; }
            set
            {
                _pIBlock = value;
                RaisePropertyChanged(() => PIBlock);
            }
        }

        /// <summary>
        /// The R triple is loaded from ExpiryDateAuthDN.
        /// </summary>
        private bool _rAllow = true;
        public bool RAllow
        {
            get { return _rAllow; }
            set
            {
                _rAllow = value;
                RaisePropertyChanged(() => RAllow);
            }
        }

        private bool _rNotify;
        public bool RNotify
        {
            get { return _rNotify; }
            set
            {
                _rNotify = value;
                RaisePropertyChanged(() => RNotify);
            }
        }

        private bool _rBlock;
        public bool RBlock
        {
            get { return _rBlock; }
            set
            {
                _rBlock = value;
                RaisePropertyChanged(() => RBlock);
            }
        }

        /// <summary>
        /// The DA triple is loaded from ExpiryDateAuthDA.
        /// </summary>
        private bool _dAAllow = true;
        public bool DAAllow
        {
            get { return _dAAllow; }
            set
            {
                _dAAllow = value;
                RaisePropertyChanged(() => DAAllow);
            }
        }

        private bool _dANotify;
        public bool DANotify
        {
            get { return _dANotify; }
            set
            {
                _dANotify = value;
                RaisePropertyChanged(() => DANotify);
            }
        }

        private bool _dABlock;
        public bool DABlock
        {
            get { return _dABlock; }
            set
            {
                _dABlock = value;
                RaisePropertyChanged(() => DABlock);
            }
        }

        /// <summary>
        /// Loaded from ExpiryDateAuthSI.
        /// </summary>
        private bool _sIAllow = true;
        public bool SIAllow
        {
            get { return _sIAllow; }
            set
            {
                _sIAllow = value;
                RaisePropertyChanged(() => SIAllow);
            }
        }

        private bool _sINotify;
        public bool SINotify
        {
            get { return _sINotify; }
            set
            {
                _sINotify = value;
                RaisePropertyChanged(() => SINotify);
            }
        }

        private bool _sIBlock;
        public bool SIBlock
        {
            get { return _sIBlock; }
            set
            {
                _sIBlock = value;
                RaisePropertyChanged(() => SIBlock);
            }
        }

        /// <summary>
        /// Loaded from ExpiryDateAuthCN.
        /// </summary>
        private bool _cNAllow = true;
        public bool CNAllow
        {
            get { return _cNAllow; }
            set
            {
                _cNAllow = value;
                RaisePropertyChanged(() => CNAllow);
            }
        }

        private bool _cNNotify;
        public bool CNNotify
        {
            get { return _cNNotify; }
            set
            {
                _cNNotify = value;
                RaisePropertyChanged(() => CNNotify);
            }
        }

        private bool _cNBlock;
        public bool CNBlock
        {
            get { return _cNBlock; }
            set
            {
                _cNBlock = value;
                RaisePropertyChanged(() => CNBlock);
            }
        }

        /// <summary>
        /// The IA triple is loaded from ExpiryDateAuthAD.
        /// </summary>
        private bool _iAAllow = true;
        public bool IAAllow
        {
            get { return _iAAllow; }
            set
            {
                _iAAllow = value;
                RaisePropertyChanged(() => IAAllow);
            }
        }

        private bool _iANotify;
        public bool IANotify
        {
            get { return _iANotify; }
            set
            {
                _iANotify = value;
                RaisePropertyChanged(() => IANotify);
            }
        }

        private bool _iABlock;
        public bool IABlock
        {
            get { return _iABlock; }
            set
            {
                _iABlock = value;
                RaisePropertyChanged(() => IABlock);
            }
        }

        /// <summary>
        /// The IAS triple is loaded from ExpiryDateAuthAS.
        /// </summary>
        private bool _iASAllow = true;
        public bool IASAllow
        {
            get { return _iASAllow; }
            set
            {
                _iASAllow = value;
                RaisePropertyChanged(() => IASAllow);
            }
        }

        private bool _iASNotify;
        public bool IASNotify
        {
            get { return _iASNotify; }
            set
            {
                _iASNotify = value;
                RaisePropertyChanged(() => IASNotify);
            }
        }

        private bool _iASBlock;
        public bool IASBlock
        {
            get { return _iASBlock; }
            set
            {
                _iASBlock = value;
                RaisePropertyChanged(() => IASBlock);
            }
        }

        /// <summary>
        /// The IT triple is loaded from ExpiryDateAuthTR.
        /// </summary>
        private bool _iTAllow = true;
        public bool ITAllow
        {
            get { return _iTAllow; }
            set
            {
                _iTAllow = value;
                RaisePropertyChanged(() => ITAllow);
            }
        }

        private bool _iTNotify;
        public bool ITNotify
        {
            get { return _iTNotify; }
            set
            {
                _iTNotify = value;
                RaisePropertyChanged(() => ITNotify);
            }
        }

        private bool _iTBlock;
        public bool ITBlock
        {
            get { return _iTBlock; }
            set
            {
                _iTBlock = value;
                RaisePropertyChanged(() => ITBlock);
            }
        }

        private bool _isExpiryDateAuthEnable;
        /// <summary>
        /// Enables the authorisation triples; TrackYesNoChange turns it on with tracking and off
        /// without it.
        /// </summary>
        public bool IsExpiryDateAuthEnable
        {
            get { return _isExpiryDateAuthEnable; }
            set
            {
                _isExpiryDateAuthEnable = value;
                RaisePropertyChanged(() => IsExpiryDateAuthEnable);
            }
        }


        private bool _isBCEnableChecked;
        public bool IsBCEnableChecked
        {
            get { return _isBCEnableChecked; }
            set
            {
                _isBCEnableChecked = value;
                // The breakdown panel state is stored before the notification so both change
                // together; BCEnableCheckChange then clears the flag and every slot when the box
                // is unticked.
                IsPnlBCBreakdownEnable = value;
                RaisePropertyChanged(() => IsBCEnableChecked);                
                BCEnableCheckChange();
            }
        }

        private string _bCFlag = string.Empty;
        public string BCFlag
        {
            get { return _bCFlag; }
            set
            {
                _bCFlag = value;
                RaisePropertyChanged(() => BCFlag);
                // BCFlagChange runs on every assignment: it refreshes BCFlagChars and wipes the
                // slots when the flag is blank after trimming.
                BCFlagChange();
            }
        }

        /// <summary>
        /// Length label for the flag; the initial text matches an empty flag.
        /// </summary>
        private string _bCFlagChars = "(0 Characters)";
        public string BCFlagChars
        {
            get { return _bCFlagChars; }
            set
            {
                _bCFlagChars = value;
                RaisePropertyChanged(() => BCFlagChars);
            }
        }

        private bool _isEnable1Readonly;
        public bool IsEnable1Readonly
        {
            get { return _isEnable1Readonly; }
            set
            {
                _isEnable1Readonly = value;
                RaisePropertyChanged(() => IsEnable1Readonly);
            }
        }

        private bool _isEnable2Readonly;
        public bool IsEnable2Readonly
        {
            get { return _isEnable2Readonly; }
            set
            {
                _isEnable2Readonly = value;
                RaisePropertyChanged(() => IsEnable2Readonly);
            }
        }

        private bool _isEnable3Readonly;
        public bool IsEnable3Readonly
        {
            get { return _isEnable3Readonly; }
            set
            {
                _isEnable3Readonly = value;
                RaisePropertyChanged(() => IsEnable3Readonly);
            }
        }

        private bool _isEnable4Readonly;
        public bool IsEnable4Readonly
        {
            get { return _isEnable4Readonly; }
            set
            {
                _isEnable4Readonly = value;
                RaisePropertyChanged(() => IsEnable4Readonly);
            }
        }

        private bool _isEnable5Readonly;
        public bool IsEnable5Readonly
        {
            get { return _isEnable5Readonly; }
            set
            {
                _isEnable5Readonly = value;
                RaisePropertyChanged(() => IsEnable5Readonly);
            }
        }

        /// <summary>
        /// Whether each slot checkbox can be used. All start enabled, and the handlers for slots 1
        /// to 4 set the next slot's flag to true whether they ticked or unticked their own slot.
        /// </summary>
        private bool _isEnable1Enable = true;
        public bool IsEnable1Enable
        {
            get { return _isEnable1Enable; }
            set
            {
                _isEnable1Enable = value;
                RaisePropertyChanged(() => IsEnable1Enable);
            }
        }

        private bool _isEnable2Enable = true;
        public bool IsEnable2Enable
        {
            get { return _isEnable2Enable; }
            set
            {
                _isEnable2Enable = value;
                RaisePropertyChanged(() => IsEnable2Enable);
            }
        }

        private bool _isEnable3Enable = true;
        public bool IsEnable3Enable
        {
            get { return _isEnable3Enable; }
            set
            {
                _isEnable3Enable = value;
                RaisePropertyChanged(() => IsEnable3Enable);
            }
        }

        private bool _isEnable4Enable = true;
        public bool IsEnable4Enable
        {
            get { return _isEnable4Enable; }
            set
            {
                _isEnable4Enable = value;
                RaisePropertyChanged(() => IsEnable4Enable);
            }
        }

        private bool _isEnable5Enable = true;
        public bool IsEnable5Enable
        {
            get { return _isEnable5Enable; }
            set
            {
                _isEnable5Enable = value;
                RaisePropertyChanged(() => IsEnable5Enable);
            }
        }

        /// <summary>
        /// Whether the inputs of each slot are active; a slot handler turns its own panel on when
        /// the slot is ticked and off when it is unticked.
        /// </summary>
        private bool _isPanel1Enable;
        public bool IsPanel1Enable
        {
            get { return _isPanel1Enable; }
            set
            {
                _isPanel1Enable = value;
                RaisePropertyChanged(() => IsPanel1Enable);
            }
        }

        private bool _isPanel2Enable;
        public bool IsPanel2Enable
        {
            get { return _isPanel2Enable; }
            set
            {
                _isPanel2Enable = value;
                RaisePropertyChanged(() => IsPanel2Enable);
            }
        }

        private bool _isPanel3Enable;
        public bool IsPanel3Enable
        {
            get { return _isPanel3Enable; }
            set
            {
                _isPanel3Enable = value;
                RaisePropertyChanged(() => IsPanel3Enable);
            }
        }

        private bool _isPanel4Enable;
        public bool IsPanel4Enable
        {
            get { return _isPanel4Enable; }
            set
            {
                _isPanel4Enable = value;
                RaisePropertyChanged(() => IsPanel4Enable);
            }
        }

        private bool _isPanel5Enable;
        public bool IsPanel5Enable
        {
            get { return _isPanel5Enable; }
            set
            {
                _isPanel5Enable = value;
                RaisePropertyChanged(() => IsPanel5Enable);
            }
        }

        private bool _isInactiveChecked;
        /// <summary>
        /// Runs Validation on change; it is a separate flag from the list filter field IsInactive.
        /// </summary>
        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
                Validation();
            }
        }

        private bool _isOkEnable;
        /// <summary>
        /// Result of Validation, true only after every rule there has passed.
        /// </summary>
        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        private bool _isGBExpiryDateEnable;
        /// <summary>
        /// The expiry-date group is off by default and enabled only in lot mode by SerialLotChange;
        /// the dimension group behaves the other way round.
        /// </summary>
        public bool IsGBExpiryDateEnable
        {
            get { return _isGBExpiryDateEnable; }
            set
            {
                _isGBExpiryDateEnable = value;
                RaisePropertyChanged(() => IsGBExpiryDateEnable);
            }
        }

        private bool _isGBDimensionEnable = true;
        public bool IsGBDimensionEnable
        {
            get { return _isGBDimensionEnable; }
            set
            {
                _isGBDimensionEnable = value;
                RaisePropertyChanged(() => IsGBDimensionEnable);
            }
        }

        private bool _isEnable1Checked;
        public bool IsEnable1Checked
        {
            get { return _isEnable1Checked; }
            set
            {
                _isEnable1Checked = value;
                RaisePropertyChanged(() => IsEnable1Checked);
                // Ticking or unticking slot 1 runs IsEnable1CheckChange, which may revert the tick
                // at once; the other four slots follow the same pattern with their own handlers.
                IsEnable1CheckChange();
            }
        }

        private bool _isEnable2Checked;
        public bool IsEnable2Checked
        {
            get { return _isEnable2Checked; }
            set
            {
                _isEnable2Checked = value;
                RaisePropertyChanged(() => IsEnable2Checked);
                IsEnable2CheckChange();
            }
        }

        private bool _isEnable3Checked;
        public bool IsEnable3Checked
        {
            get { return _isEnable3Checked; }
            set
            {
                _isEnable3Checked = value;
                RaisePropertyChanged(() => IsEnable3Checked);
                IsEnable3CheckChange();
            }
        }

        private bool _isEnable4Checked;
        public bool IsEnable4Checked
        {
            get { return _isEnable4Checked; }
            set
            {
                _isEnable4Checked = value;
                RaisePropertyChanged(() => IsEnable4Checked);
                IsEnable4CheckChange();
            }
        }

        private bool _isEnable5Checked;
        public bool IsEnable5Checked
        {
            get { return _isEnable5Checked; }
            set
            {
                _isEnable5Checked = value;
                RaisePropertyChanged(() => IsEnable5Checked);
                IsEnable5CheckChange();
            }
        }

        private bool _isPnlBCBreakdownEnable;
        /// <summary>
        /// Breakdown panel enablement, mirrored from IsBCEnableChecked by both its setter and
        /// BCEnableCheckChange.
        /// </summary>
        public bool IsPnlBCBreakdownEnable
        {
            get { return _isPnlBCBreakdownEnable; }
            set
            {
                _isPnlBCBreakdownEnable = value;
                RaisePropertyChanged(() => IsPnlBCBreakdownEnable);
            }
        }

        private decimal _bCStartPos1;
        /// <summary>
        /// Start and end positions of each barcode segment. Slot handlers seed them: slot 1 starts
        /// at the flag length, each later slot starts one past the previous slot's end, and the end
        /// equals the start until it is changed. Validation requires end not below start and each
        /// start to lie after the previous slot's end.
        /// </summary>
        public decimal BCStartPos1
        {
            get { return _bCStartPos1; }
            set
            {
                _bCStartPos1 = value;
                RaisePropertyChanged(() => BCStartPos1);
                Validation();
            }
        }

        private decimal _bCStartPos2;
        public decimal BCStartPos2
        {
            get { return _bCStartPos2; }
            set
            {
                _bCStartPos2 = value;
                RaisePropertyChanged(() => BCStartPos2);
                Validation();
            }
        }

        private decimal _bCStartPos3;
        public decimal BCStartPos3
        {
            get { return _bCStartPos3; }
            set
            {
                _bCStartPos3 = value;
                RaisePropertyChanged(() => BCStartPos3);
                Validation();
            }
        }

        private decimal _bCStartPos4;
        public decimal BCStartPos4
        {
            get { return _bCStartPos4; }
            set
            {
                _bCStartPos4 = value;
                RaisePropertyChanged(() => BCStartPos4);
                Validation();
            }
        }

        private decimal _bCStartPos5;
        public decimal BCStartPos5
        {
            get { return _bCStartPos5; }
            set
            {
                _bCStartPos5 = value;
                RaisePropertyChanged(() => BCStartPos5);
                Validation();
            }
        }

        private decimal _bCEndPos1;
        public decimal BCEndPos1
        {
            get { return _bCEndPos1; }
            set
            {
                _bCEndPos1 = value;
                RaisePropertyChanged(() => BCEndPos1);
                Validation();
            }
        }

        private decimal _bCEndPos2;
        public decimal BCEndPos2
        {
            get { return _bCEndPos2; }
            set
            {
                _bCEndPos2 = value;
                RaisePropertyChanged(() => BCEndPos2);
                Validation();
            }
        }

        private decimal _bCEndPos3;
        public decimal BCEndPos3
        {
            get { return _bCEndPos3; }
            set
            {
                _bCEndPos3 = value;
                RaisePropertyChanged(() => BCEndPos3);
                Validation();
            }
        }

        private decimal _bCEndPos4;
        public decimal BCEndPos4
        {
            get { return _bCEndPos4; }
            set
            {
                _bCEndPos4 = value;
                RaisePropertyChanged(() => BCEndPos4);
                Validation();
            }
        }

        private decimal _bCEndPos5;
        public decimal BCEndPos5
        {
            get { return _bCEndPos5; }
            set
            {
                _bCEndPos5 = value;
                RaisePropertyChanged(() => BCEndPos5);
                Validation();
            }
        }

        private bool _isGBTypeEnable = true;
        /// <summary>
        /// Group boxes for type, method, serial type and attribute; FillDataInEditMode disables all
        /// four when the edited record has a PartNumberCount above zero.
        /// </summary>
        public bool IsGBTypeEnable
        {
            get { return _isGBTypeEnable; }
            set
            {
                _isGBTypeEnable = value;
                RaisePropertyChanged(() => IsGBTypeEnable);
            }
        }

        private bool _isGBMethodEnable = true;
        public bool IsGBMethodEnable
        {
            get { return _isGBMethodEnable; }
            set
            {
                _isGBMethodEnable = value;
                RaisePropertyChanged(() => IsGBMethodEnable);
            }
        }

        private bool _isGBSerialTypeEnable = true;
        public bool IsGBSerialTypeEnable
        {
            get { return _isGBSerialTypeEnable; }
            set
            {
                _isGBSerialTypeEnable = value;
                RaisePropertyChanged(() => IsGBSerialTypeEnable);
            }
        }

        private bool _isGBAttributeEnable = true;
        public bool IsGBAttributeEnable
        {
            get { return _isGBAttributeEnable; }
            set
            {
                _isGBAttributeEnable = value;
                RaisePropertyChanged(() => IsGBAttributeEnable);
            }
        }
        #endregion

        #region Data Access

        /// <summary>
        /// Repository objects created once per view model: the list comes from _commonAccessDB, the
        /// single record and the dimension profiles from _invSerialNumberTypeDB.
        /// </summary>
        private readonly CommonAccessDB _commonAccessDB;
        private readonly InvSerialNumberTypeDB _invSerialNumberTypeDB;

        #endregion

        #region Constructor

        public InvSerialNumberTypeViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _invSerialNumberTypeDB = new InvSerialNumberTypeDB();

            // FilterActiveRecordCommand and NewInvSerialNumberTypeCommand take a bool from the
            // binding, meaning a first-load reapply without toggling or edit mode respectively.
            FilterActiveRecordCommand = new RelayCommand<bool>(FilterActiveRecordClick);
            SearchCommand = new RelayCommand(SearchClick);
            NewInvSerialNumberTypeCommand = new RelayCommand<bool>(NewInvSerialNumberType);
            BCFlag_ValidatedCommand = new RelayCommand(BCFlag_Validated);

            // Must exist before LoadInitialData runs, because the InvSerialLotType setter appends
            // to it and would otherwise hit a null collection.
            InvSerialLotTypeText = new ObservableCollection<string>();

            // Starts the first load; RefreshForm is async void, so the constructor may return
            // before the rows arrive.
            LoadInitialData();
        }
        #endregion

        #region Function(s)

        /// <summary>
        /// Loads the serial/lot type selections.
        /// </summary>
        public void LoadInitialData()
        {
            // The order SerialNumber, Lot, All fixes the order of the picker texts and, through
            // the setter, makes SerialNumber the default selection.
            InvSerialLotType = new ObservableCollection<InventorySerialLotType>(new List<InventorySerialLotType>() { InventorySerialLotType.SerialNumber, InventorySerialLotType.Lot, InventorySerialLotType.All});
            SelectedInvSerialLotType = InventorySerialLotType.SerialNumber;
        }

        /// <summary>
        /// Loads rows for the selected kind, passing its enum value as a byte, and labels each row.
        /// It is async void, so callers cannot await it; a failure is shown through ErrorDialog and
        /// the visible list is emptied.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                IEnumerable<InvSerialNumberTypeEntity> list = await _commonAccessDB.GetInvSerialNumbers((byte)SelectedInvSerialLotType);
                InvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(list);
                if (InvSerialNumberTypeData != null && InvSerialNumberTypeData.Count > 0)
                {
                    foreach (var item in InvSerialNumberTypeData)
                    {
                        // Type 1 is labelled "LOT" and every other value, including 0, "SERIAL";
                        // DoSearch matches against this label.
                        if (item.Type == 1)
                        {
                            item.DisplayType = "LOT";
                        }
                        else
                        {
                            item.DisplayType = "SERIAL";
                        }
                    }
                    // The snapshot is refreshed only when rows came back; an empty result shows an
                    // empty list but keeps the previous snapshot, which a later filter toggle or
                    // cleared search would show again.
                    InvSerialNumberTypeDataCopy = new ObservableCollection<InvSerialNumberTypeEntity>(InvSerialNumberTypeData);
                    // Passing true reapplies the current IsInactive filter without toggling it.
                    FilterActiveRecordClick(true);
                }
            }
            catch (Exception ex)
            {
                // Clears the list in place; when the query itself failed, this is still the list
                // from the previous load.
                if (InvSerialNumberTypeData != null && InvSerialNumberTypeData.Count > 0)
                {
                    InvSerialNumberTypeData.Clear();
                }
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handles the Click event of the SearchClick control.
        /// </summary>
        public void SearchClick()
        {
            DoSearch();
        }

        /// <summary>
        /// Moves the selection to the first matching row rather than filtering the list. A
        /// non-empty argument takes priority over SearchText. A row matches when its DisplayType,
        /// InvSerialType or Description, lowercased, contains the search text, so "lot" matches a
        /// row labelled "LOT". With both texts empty the visible list is rebuilt from the snapshot
        /// instead, the same way FilterActiveRecordClick does it.
        /// </summary>
        public void DoSearch(string searchText = "")
        {
            if (!string.IsNullOrEmpty(SearchText) || !string.IsNullOrEmpty(searchText))
            {
                string search = string.Empty;

                if(!string.IsNullOrEmpty(searchText))
                {
                    search = searchText;
                }
                else {
                    search = SearchText;
                }

                if (InvSerialNumberTypeData != null && InvSerialNumberTypeData.Count > 0 && !string.IsNullOrEmpty(search))
                {
                    // With inactive rows shown every row is searched; otherwise rows with Inactive
                    // true are skipped, matching what the list displays.
                    if (IsInactive)
                    {
                        // FirstOrDefault yields null when nothing matches, which clears the
                        // selection.
                        SelectedInvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(from t in InvSerialNumberTypeData
                                                                                                              where t.DisplayType.ToLower().Contains(search)
                                                                                                              || t.InvSerialType.ToLower().Contains(search)
                                                                                                              || t.Description.ToLower().Contains(search)
                                                                                                              select t).FirstOrDefault();
                    }
                    else
                    {
                        SelectedInvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(from t in InvSerialNumberTypeData.Where(x => x.Inactive == IsInactive)
                                                                                                              where t.DisplayType.ToLower().Contains(search)
                                                                                                              || t.InvSerialType.ToLower().Contains(search)
                                                                                                              || t.Description.ToLower().Contains(search)
                                                                                                              select t).FirstOrDefault();
                    }
                }
            }
            else
            {
                // Empty search: restore the visible list, active rows only unless IsInactive is
                // set; nothing changes while the snapshot is null or empty.
                if (!IsInactive)
                {
                    if (InvSerialNumberTypeDataCopy != null && InvSerialNumberTypeDataCopy.Count > 0)
                    {
                        InvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(InvSerialNumberTypeDataCopy.Where(x => x.Inactive == IsInactive));
                    }
                }
                else
                {
                    if (InvSerialNumberTypeDataCopy != null && InvSerialNumberTypeDataCopy.Count > 0)
                    {
                        InvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(InvSerialNumberTypeDataCopy);
                    }
                }
            }
        }

        /// <summary>
        /// Functions to handle the active/inactive records.
        /// </summary>
        public void FilterActiveRecordClick(bool IsFirst = false)
        {
            //Toggle filter flag
            if (!IsFirst)
            {
                // Each call without true flips the view: from active-only, one click shows every
                // row and a second click returns to active rows.
                IsInactive = !IsInactive;
            }
            
            // Active-only keeps snapshot rows whose Inactive is false, while the full view copies
            // the whole snapshot; with no snapshot rows the visible list is left as it is.
            if (!IsInactive)
            {
                if (InvSerialNumberTypeDataCopy != null && InvSerialNumberTypeDataCopy.Count > 0)
                {
                    InvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(InvSerialNumberTypeDataCopy.Where(x => x.Inactive == IsInactive));
                }
            }
            else
            {
                if (InvSerialNumberTypeDataCopy != null && InvSerialNumberTypeDataCopy.Count > 0)
                {
                    InvSerialNumberTypeData = new ObservableCollection<InvSerialNumberTypeEntity>(InvSerialNumberTypeDataCopy);
                }
            }
        }

        /// <summary>
        /// Prepares and opens the entry form. Editing without a selected row does nothing at all,
        /// not even raising the event.
        /// </summary>
        public void NewInvSerialNumberType(bool isEdit)
        {
            if (isEdit)
            {
                if (SelectedInvSerialNumberTypeData == null)
                {
                    return;
                }
            }

            ClearForm();
            // Rebuilds BCSelection for the current mode before any slot handler or
            // FillDataInEditMode reads entries from it by index.
            SerialLotChange();
            // LoadComboboxes and FillDataInEditMode are async void and can return to this method
            // at their first await, so the event below may be raised before their database results
            // arrive and the fields fill in afterwards.
            LoadComboboxes();

            if (isEdit)
            {
                FillDataInEditMode();
            }

            if (EventOpenInvSerialNumberTypeForm != null)
            {
                EventOpenInvSerialNumberTypeForm(isEdit);
            }
        }

        /// <summary>
        /// Rebuilds the profile and format pickers. The profile list is assigned holding only
        /// "&lt;&lt; None &gt;&gt;" before the await, the database profiles are then appended to
        /// that same collection, and the selection ends on "&lt;&lt; None &gt;&gt;" at index 0.
        /// </summary>
        public async void LoadComboboxes()
        {
            DimensionProfiles = new ObservableCollection<string>();
            DimensionProfiles.Add("<< None >>");

            // An empty result leaves "<< None >>" as the only profile entry.
            ObservableCollection<string> dimProfileList = new ObservableCollection<string>(await _invSerialNumberTypeDB.GetDimensionProfiles());
            if (dimProfileList != null && dimProfileList.Count > 0)
            {
                foreach (var item in dimProfileList)
                {
                    DimensionProfiles.Add(item);
                }
            }
            SelectedDimensionProfiles = new ObservableCollection<string>(DimensionProfiles).FirstOrDefault();

            // Formats are built after the await, so they appear only once the profile query
            // completes; the default selection is "All Characters".
            Formats = new ObservableCollection<string>();
            Formats.Add("All Characters");
            Formats.Add("Alpha");
            Formats.Add("Alpha-Numeric");
            Formats.Add("Numeric");
            SelectedFormats = Formats != null && Formats.Count > 0 ? new ObservableCollection<string>(Formats).FirstOrDefault() : string.Empty;
        }

        /// <summary>
        /// Copies the record for the selected row into the form properties. Each assignment runs
        /// that property's setter and handlers, so the order below matters; any exception,
        /// including one from the query, is shown through ErrorDialog and leaves the form filled
        /// only up to that point.
        /// </summary>
        public async void FillDataInEditMode()
        {
            try
            {
                // The record is looked up by the InvSerialType of the row selected in the list.
                SingleInvSerialNumberTypeEntity = await _invSerialNumberTypeDB.GetSingleInvSerialNumberType(SelectedInvSerialNumberTypeData.InvSerialType);

                // A null record leaves every field as it was.
                if(SingleInvSerialNumberTypeEntity != null)
                {
                    Type = SingleInvSerialNumberTypeEntity.InvSerialType;
                    Description = SingleInvSerialNumberTypeEntity.Description;

                    // IsMethod true means time of receiving, false time of sale.
                    IsTimeOfReceivingChecked = SingleInvSerialNumberTypeEntity.IsMethod;
                    IsTimeOfSaleChecked = !SingleInvSerialNumberTypeEntity.IsMethod;
                    MinimumChars = (decimal)SingleInvSerialNumberTypeEntity.Min;
                    MaximumChars = (decimal)SingleInvSerialNumberTypeEntity.Max;
                    // The list index is the stored Format plus one: Format -1 selects "All
                    // Characters", 0 selects "Alpha" and 2 selects "Numeric", while 3 or more
                    // makes ElementAt throw, which the catch reports. While Formats is still null
                    // the selection becomes empty.
                    SelectedFormats = Formats != null && Formats.Count > 0 ? new ObservableCollection<string>(Formats).ElementAt((int)SingleInvSerialNumberTypeEntity.Format+1) : string.Empty;
                    IsPrintYesChecked = SingleInvSerialNumberTypeEntity.IsPrintInv;
                    IsPrintNoChecked = !SingleInvSerialNumberTypeEntity.IsPrintInv;

                    // Writes the shared list filter field, so the next filter or cleared search
                    // starts from the edited record's inactive state.
                    IsInactive = SingleInvSerialNumberTypeEntity.Inactive;

                    // Type 1 selects lot mode and anything else serial mode; each setter runs
                    // SerialLotChange, rebuilding BCSelection for the slot handlers further down.
                    // Only the matching flag is set true here and the other is not cleared.
                    if (SingleInvSerialNumberTypeEntity.Type == 1)
                    {
                        IsLotControlChecked = true;
                    }
                    else {
                        IsSerialNumberChecked = true;
                    }

                    // Setting Yes first runs TrackYesNoChange with the record's value; switching
                    // tracking off can be refused with a dialog when a slot already holds
                    // BCSelection entry 0.
                    IsTrackYesChecked = SingleInvSerialNumberTypeEntity.IsTrackExpiryDate;
                    IsTrackNoChecked = !SingleInvSerialNumberTypeEntity.IsTrackExpiryDate;

                    // Code 0, 1 or 2 picks Allow, Notify or Block; the same scheme repeats for
                    // each document kind below.
                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthGRV == 0)
                    {
                        GRVAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthGRV == 1)
                    {
                        GRVNotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthGRV == 2)
                    {
                        GRVBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthPI == 0)
                    {
                        PIAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthPI == 1)
                    {
                        PINotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthPI == 2)
                    {
                        PIBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDN == 0)
                    {
                        RAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDN == 1)
                    {
                        RNotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDN == 2)
                    {
                        RBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthSI == 0)
                    {
                        SIAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthSI == 1)
                    {
                        SINotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthSI == 2)
                    {
                        SIBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthCN == 0)
                    {
                        CNAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthCN == 1)
                    {
                        CNNotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthCN == 2)
                    {
                        CNBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAD == 0)
                    {
                        IAAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAD == 1)
                    {
                        IANotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAD == 2)
                    {
                        IABlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAS == 0)
                    {
                        IASAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAS == 1)
                    {
                        IASNotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthAS == 2)
                    {
                        IASBlock = true;
                    }

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthTR == 0)
                    {
                        ITAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthTR == 1)
                    {
                        ITNotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthTR == 2)
                    {
                        ITBlock = true;
                    }

                    // The enable box and flag are set before the slot checks because
                    // IsEnable1CheckChange reverts the tick when BCFlag is empty, and each later
                    // slot reverts when the previous slot's end position is 0.
                    IsBCEnableChecked = SingleInvSerialNumberTypeEntity.IsBCBreakdown;
                    BCFlag = SingleInvSerialNumberTypeEntity.BCFlag;

                    // Ticking a slot makes its handler seed the type and positions; the stored
                    // values assigned right after replace those seeded values.
                    IsEnable1Checked = SingleInvSerialNumberTypeEntity.IsBC1Enabled;
                    SelectedBCSelection1 = SingleInvSerialNumberTypeEntity.BC1Type;
                    BCStartPos1 = SingleInvSerialNumberTypeEntity.BC1StartPos;
                    BCEndPos1 = SingleInvSerialNumberTypeEntity.BC1StartPos;

                    IsEnable2Checked = SingleInvSerialNumberTypeEntity.IsBC2Enabled;
                    SelectedBCSelection2 = SingleInvSerialNumberTypeEntity.BC2Type;
                    BCStartPos2 = SingleInvSerialNumberTypeEntity.BC2StartPos;
                    BCEndPos2 = SingleInvSerialNumberTypeEntity.BC2StartPos;

                    IsEnable3Checked = SingleInvSerialNumberTypeEntity.IsBC3Enabled;
                    SelectedBCSelection3 = SingleInvSerialNumberTypeEntity.BC3Type;
                    BCStartPos3 = SingleInvSerialNumberTypeEntity.BC3StartPos;
                    BCEndPos3 = SingleInvSerialNumberTypeEntity.BC3StartPos;

                    IsEnable4Checked = SingleInvSerialNumberTypeEntity.IsBC4Enabled;
                    SelectedBCSelection4 = SingleInvSerialNumberTypeEntity.BC4Type;
                    BCStartPos4 = SingleInvSerialNumberTypeEntity.BC4StartPos;
                    BCEndPos4 = SingleInvSerialNumberTypeEntity.BC4StartPos;

                    IsEnable5Checked = SingleInvSerialNumberTypeEntity.IsBC5Enabled;
                    SelectedBCSelection5 = SingleInvSerialNumberTypeEntity.BC5Type;
                    BCStartPos5 = SingleInvSerialNumberTypeEntity.BC5StartPos;
                    BCEndPos5 = SingleInvSerialNumberTypeEntity.BC5StartPos;

                    if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDA == 0)
                    {
                        DAAllow = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDA == 1)
                    {
                        DANotify = true;
                    }
                    else if (SingleInvSerialNumberTypeEntity.ExpiryDateAuthDA == 2)
                    {
                        DABlock = true;
                    }

                    // Without a stored dimension profile the picker returns to its first entry,
                    // which is "<< None >>" once LoadComboboxes has filled the list.
                    if (!SingleInvSerialNumberTypeEntity.IsDimensionExist)
                    {
                        SelectedDimensionProfiles = DimensionProfiles != null && DimensionProfiles.Count > 0 ? new ObservableCollection<string>(DimensionProfiles).ElementAt(0) : string.Empty;
                    }
                    else
                    {
                        SelectedDimensionProfiles = SingleInvSerialNumberTypeEntity.DimProCode;
                    }

                    IsDPSingleSNChecked = SingleInvSerialNumberTypeEntity.DPSingleSN;

                    // A record that reports a PartNumberCount above zero locks the type, method,
                    // serial type and attribute groups.
                    if (SingleInvSerialNumberTypeEntity.PartNumberCount > 0)
                    {
                        IsGBSerialTypeEnable = false;
                        IsGBAttributeEnable = false;
                        IsGBMethodEnable = false;
                        IsGBTypeEnable = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Applies the serial/lot mode to dependent fields and rebuilds BCSelection. Lot mode is
        /// tested first, so it wins when both flags are true; with neither set, only Validation
        /// runs.
        /// </summary>
        public void SerialLotChange()
        {
            if (IsLotControlChecked)
            {
                // Lot mode: receiving time is forced on and time of sale made unavailable, the
                // expiry group enabled and the dimension group disabled, and the single-serial
                // option cleared.
                IsTimeOfReceivingChecked = true;
                IsTimeOfSaleEnable = false;

                IsGBExpiryDateEnable = true;
                IsGBDimensionEnable = false;
                
                IsDPSingleSNChecked = false;

                // The old list is emptied before a new one replaces it, so a binding still holding
                // the old instance shows no stale entries.
                if (BCSelection != null && BCSelection.Count > 0)
                {
                    BCSelection.Clear();
                }

                // Index order matters here: 0 is "Expiry Date", which slot 1 takes by default
                // while tracking is on, and 4 is "Unit", which TrackYesNoChange unticks when
                // tracking is turned off.
                BCSelection = new ObservableCollection<string>();
                BCSelection.Add("Expiry Date");
                BCSelection.Add("Item Number");
                BCSelection.Add("Lot Number");
                BCSelection.Add("Quantity");
                BCSelection.Add("Unit");

                // Resets the profile picker to its first entry, "<< None >>" when LoadComboboxes
                // has filled it.
                if (DimensionProfiles != null && DimensionProfiles.Count > 0)
                {
                    SelectedDimensionProfiles = new ObservableCollection<string>(DimensionProfiles).FirstOrDefault();
                }
            }
            else
            {
                if (IsSerialNumberChecked)
                {
                    // Serial mode: time of sale becomes available and tracking is set to No
                    // through the No flag only, so TrackYesNoChange does not run; the expiry group
                    // is disabled and the dimension group enabled.
                    IsTimeOfSaleEnable = true;
                    IsTrackNoChecked = true;

                    IsGBExpiryDateEnable = false;

                    IsGBDimensionEnable = true;

                    if (BCSelection != null && BCSelection.Count > 0)
                    {
                        BCSelection.Clear();
                    }

                    // Four entries at indexes 0 to 3 with "Item Number" first, so index-based
                    // defaults in the slot handlers pick different types than in lot mode.
                    BCSelection = new ObservableCollection<string>();
                    BCSelection.Add("Item Number");
                    BCSelection.Add("Serial Number");
                    BCSelection.Add("Quantity");
                    BCSelection.Add("Unit");
                    
                }
            }

            Validation();
        }

        /// <summary>
        /// Applies the expiry tracking choice. Turning tracking on enables the authorisation
        /// triples. Turning it off is refused while any slot holds BCSelection entry 0: the Yes
        /// flag is set back and the message shown, with Validation skipped. Otherwise the triples
        /// are disabled and every kind is reset to Allow.
        /// </summary>
        public void TrackYesNoChange()
        {
            try
            {
                if (IsTrackYesChecked)
                {
                    IsExpiryDateAuthEnable = true;
                }
                else
                {
                    if (!IsTrackYesChecked)
                    {
                        if (BCSelection != null && BCSelection.Count > 0)
                        {
                            // Entry 0 is "Expiry Date" in lot mode and "Item Number" in serial
                            // mode.
                            if (SelectedBCSelection1 == BCSelection.ElementAt(0) ||
                                SelectedBCSelection2 == BCSelection.ElementAt(0) ||
                                SelectedBCSelection3 == BCSelection.ElementAt(0) ||
                                SelectedBCSelection4 == BCSelection.ElementAt(0) ||
                                SelectedBCSelection5 == BCSelection.ElementAt(0))
                            {
                                // Restoring Yes before throwing keeps the checkbox in step with
                                // the refusal; the nested TrackYesNoChange call takes the Yes
                                // branch and enables the triples again.
                                IsTrackYesChecked = true;
                                throw new InvalidUserOperationException(ExceptionMessage.ExpiryDatesCannotBeDeactivated);
                            }
                        }
                    }

                    IsExpiryDateAuthEnable = false;

                    GRVAllow = PIAllow = DAAllow = RAllow = SIAllow = CNAllow = IAAllow = IASAllow = ITAllow = true;

                    if (IsBCEnableChecked)
                    {
                        if (BCSelection != null && BCSelection.Count > 0)
                        {
                            // Lot mode only, where index 4 exists and is "Unit": the first slot
                            // holding it is unticked, which through the slot handlers also clears
                            // every later slot. The else-if chain stops at the first match.
                            if (IsLotControlChecked) {
                                if (SelectedBCSelection1 == BCSelection.ElementAt(4))
                                {
                                    IsEnable1Checked = false;
                                }
                                else if (SelectedBCSelection2 == BCSelection.ElementAt(4))
                                {
                                    IsEnable2Checked = false;
                                }
                                else if (SelectedBCSelection3 == BCSelection.ElementAt(4))
                                {
                                    IsEnable3Checked = false;
                                }
                                else if (SelectedBCSelection4 == BCSelection.ElementAt(4))
                                {
                                    IsEnable4Checked = false;
                                }
                                else if (SelectedBCSelection5 == BCSelection.ElementAt(4))
                                {
                                    IsEnable5Checked = false;
                                }
                            }

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // Returning here skips Validation after an error.
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Mirrors the enable box onto the breakdown panel; unticking also wipes the flag and all
        /// five slots before Validation runs.
        /// </summary>
        public void BCEnableCheckChange()
        {
            if (IsBCEnableChecked)
            {
                IsPnlBCBreakdownEnable = true;
            }
            else
            {
                IsPnlBCBreakdownEnable = false;
                ClearBarcodeBreakdown();
            }

            Validation();

        }

        /// <summary>
        /// Empties the flag and unticks every slot. The flag is assigned only when non-empty
        /// because setting it runs BCFlagChange, which calls this method again for a blank flag;
        /// the check ends that second call without another assignment.
        /// </summary>
        public void ClearBarcodeBreakdown()
        {
            if (!string.IsNullOrEmpty(BCFlag))
            {
                BCFlag = string.Empty;
            }
            // Chained assignments run right to left, so slot 5 is unticked first and slot 1 last;
            // each untick clears that slot's panel, type and positions.
            IsEnable1Checked = IsEnable2Checked = IsEnable3Checked = IsEnable4Checked = IsEnable5Checked = false;
        }

        public void IsEnable1CheckChange()
        {
            // Slot 1 can be ticked only when a flag exists; otherwise the tick is reverted, which
            // reruns this method in its untick branch. The start position is the flag length, for
            // example 3 for flag "ABC", and the end starts equal to it. With tracking on, the type
            // defaults to BCSelection entry 0. Unticking clears the slot and unticks slot 2, which
            // cascades down the chain.
            if (IsEnable1Checked)
            {
                if (string.IsNullOrEmpty(BCFlag))
                {
                    IsEnable1Checked = false;
                    return;
                }

                IsPanel1Enable = true;

                if (IsTrackYesChecked)
                {
                    SelectedBCSelection1 = BCSelection != null && BCSelection.Count > 0 ? BCSelection.ElementAt(0) : string.Empty;
                }

                BCStartPos1 = !string.IsNullOrEmpty(BCFlag) ? BCFlag.Length : 0;
                BCEndPos1 = BCStartPos1;
            }
            else
            {
                IsPanel1Enable = false;
                SelectedBCSelection1 = string.Empty;
                BCStartPos1 = 0;
                BCEndPos1 = 0;
                IsEnable2Checked = false;
            }

            // Slot 2 becomes available in both branches.
            IsEnable2Enable = true;
            Validation();
        }

        public void IsEnable2CheckChange()
        {
            // Slot 2 needs slot 1 to have a non-zero end position. Its type defaults to
            // BCSelection entry 1 and it starts right after slot 1, so slot 1 ending at 5 gives
            // slot 2 a start and end of 6. Unticking cascades to slot 3.
            if (IsEnable2Checked)
            {
                if (BCEndPos1 == 0)
                {
                    IsEnable2Checked = false;
                    return;
                }

                IsPanel2Enable = true;
                SelectedBCSelection2 = BCSelection != null && BCSelection.Count > 0 ? BCSelection.ElementAt(1) : string.Empty;
                BCStartPos2 = BCEndPos1 + 1;
                BCEndPos2 = BCStartPos2;
            }
            else
            {
                IsPanel2Enable = false;
                SelectedBCSelection2 = string.Empty;
                BCStartPos2 = 0;
                BCEndPos2 = 0;
                IsEnable3Checked = false;

            }

            IsEnable3Enable = true;
            Validation();
        }

        public void IsEnable3CheckChange()
        {
            // Slot 3 needs slot 2's end, defaults to BCSelection entry 2 and starts one past slot
            // 2's end; unticking cascades to slot 4.
            if (IsEnable3Checked)
            {
                if (BCEndPos2 == 0)
                {
                    IsEnable3Checked = false;
                    return;
                }

                IsPanel3Enable = true;
                SelectedBCSelection3 = BCSelection != null && BCSelection.Count > 0 ? BCSelection.ElementAt(2) : string.Empty;
                BCStartPos3 = BCEndPos2 + 1;
                BCEndPos3 = BCStartPos3;
            }
            else
            {
                IsPanel3Enable = false;
                SelectedBCSelection3 = string.Empty;
                BCStartPos3 = 0;
                BCEndPos3 = 0;
                IsEnable4Checked = false;

            }

            IsEnable4Enable = true;
            Validation();
        }

        public void IsEnable4CheckChange()
        {
            // Slot 4 follows the same chain with BCSelection entry 3, and unticking cascades to
            // slot 5.
            if (IsEnable4Checked)
            {
                if (BCEndPos3 == 0)
                {
                    IsEnable4Checked = false;
                    return;
                }

                IsPanel4Enable = true;
                SelectedBCSelection4 = BCSelection != null && BCSelection.Count > 0 ? BCSelection.ElementAt(3) : string.Empty;
                BCStartPos4 = BCEndPos3 + 1;
                BCEndPos4 = BCStartPos4;
            }
            else
            {
                IsPanel4Enable = false;
                SelectedBCSelection4 = string.Empty;
                BCStartPos4 = 0;
                BCEndPos4 = 0;
                IsEnable5Checked = false;

            }

            IsEnable5Enable = true;
            Validation();
        }

        public void IsEnable5CheckChange()
        {
            // Last slot: defaults to BCSelection entry 4, "Unit" in the lot list, and has no
            // further slot to cascade to.
            if (IsEnable5Checked)
            {
                if (BCEndPos4 == 0)
                {
                    IsEnable5Checked = false;
                    return;
                }

                IsPanel5Enable = true;
                SelectedBCSelection5 = BCSelection != null && BCSelection.Count > 0 ? BCSelection.ElementAt(4) : string.Empty;
                BCStartPos5 = BCEndPos4 + 1;
                BCEndPos5 = BCStartPos5;
            }
            else
            {
                IsPanel5Enable = false;
                SelectedBCSelection5 = string.Empty;
                BCStartPos5 = 0;
                BCEndPos5 = 0;

            }

            Validation();
        }

        /// <summary>
        /// A flag that is blank after trimming wipes the slots. The label uses the untrimmed
        /// length, so "AB " shows "(3 Characters)" until BCFlag_Validated trims it.
        /// </summary>
        public void BCFlagChange()
        {
            if (BCFlag.Trim().Length == 0)
            {
                ClearBarcodeBreakdown();
            }

            BCFlagChars = "(" + BCFlag.Length + " Characters)";
            Validation();
        }

        /// <summary>
        /// Trims the flag when the input is validated; the assignment reruns BCFlagChange, so "AB "
        /// becomes "AB" and the label "(2 Characters)".
        /// </summary>
        public void BCFlag_Validated()
        {
            BCFlag = !string.IsNullOrEmpty(BCFlag) ? BCFlag.Trim() : BCFlag;
            Validation();
        }

        /// <summary>
        /// Vets slot 1's type. A null value or an unticked slot is ignored without Validation.
        /// "Expiry Date" is refused while tracking is off: the slot is cleared and the message
        /// shown. A type already used by another slot clears this one; IndexOf returns -1 for an
        /// empty or unlisted value, so such values also count as equal. Clearing goes through the
        /// property setter, so this method runs again for the new value.
        /// </summary>
        public void BCSelection1Change()
        {
            try
            {
                if (SelectedBCSelection1 == null)
                {
                    return;
                }
                if (!IsEnable1Checked)
                {
                    return;
                }
                if (SelectedBCSelection1 == "Expiry Date")
                {
                    if (!IsTrackYesChecked)
                    {
                        SelectedBCSelection1 = string.Empty;
                        throw new InvalidUserOperationException(ExceptionMessage.ExpiryDateCannotBeSelected);
                    }
                }

                if (BCSelection != null && BCSelection.Count > 0)
                {
                    if (BCSelection.IndexOf(SelectedBCSelection1) == BCSelection.IndexOf(SelectedBCSelection2))
                    {
                        SelectedBCSelection1 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection1) == BCSelection.IndexOf(SelectedBCSelection3))
                    {
                        SelectedBCSelection1 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection1) == BCSelection.IndexOf(SelectedBCSelection4))
                    {
                        SelectedBCSelection1 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection1) == BCSelection.IndexOf(SelectedBCSelection5))
                    {
                        SelectedBCSelection1 = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Same checks as slot 1, comparing slot 2 against the other four slots.
        /// </summary>
        public void BCSelection2Change()
        {
            try
            {
                if (SelectedBCSelection2 == null)
                {
                    return;
                }
                if (!IsEnable2Checked)
                {
                    return;
                }
                if (SelectedBCSelection2 == "Expiry Date")
                {
                    if (!IsTrackYesChecked)
                    {
                        SelectedBCSelection2 = string.Empty;
                        throw new InvalidUserOperationException(ExceptionMessage.ExpiryDateCannotBeSelected);
                    }
                }
                if (BCSelection != null && BCSelection.Count > 0)
                {
                    if (BCSelection.IndexOf(SelectedBCSelection2) == BCSelection.IndexOf(SelectedBCSelection1))
                    {
                        SelectedBCSelection2 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection2) == BCSelection.IndexOf(SelectedBCSelection3))
                    {
                        SelectedBCSelection2 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection2) == BCSelection.IndexOf(SelectedBCSelection4))
                    {
                        SelectedBCSelection2 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection2) == BCSelection.IndexOf(SelectedBCSelection5))
                    {
                        SelectedBCSelection2 = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Same checks as slot 1, comparing slot 3 against the other four slots.
        /// </summary>
        public void BCSelection3Change()
        {
            try
            {
                if (SelectedBCSelection3 == null)
                {
                    return;
                }
                if (!IsEnable3Checked)
                {
                    return;
                }
                if (SelectedBCSelection3 == "Expiry Date")
                {
                    if (!IsTrackYesChecked)
                    {
                        SelectedBCSelection3 = string.Empty;
                        throw new InvalidUserOperationException(ExceptionMessage.ExpiryDateCannotBeSelected);
                    }
                }
                if (BCSelection != null && BCSelection.Count > 0)
                {
                    if (BCSelection.IndexOf(SelectedBCSelection3) == BCSelection.IndexOf(SelectedBCSelection1))
                    {
                        SelectedBCSelection3 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection3) == BCSelection.IndexOf(SelectedBCSelection2))
                    {
                        SelectedBCSelection3 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection3) == BCSelection.IndexOf(SelectedBCSelection4))
                    {
                        SelectedBCSelection3 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection3) == BCSelection.IndexOf(SelectedBCSelection5))
                    {
                        SelectedBCSelection3 = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Same checks as slot 1, comparing slot 4 against the other four slots.
        /// </summary>
        public void BCSelection4Change()
        {
            try
            {
                if (SelectedBCSelection4 == null)
                {
                    return;
                }
                if (!IsEnable4Checked)
                {
                    return;
                }
                if (SelectedBCSelection4 == "Expiry Date")
                {
                    if (!IsTrackYesChecked)
                    {
                        SelectedBCSelection4 = string.Empty;
                        throw new InvalidUserOperationException(ExceptionMessage.ExpiryDateCannotBeSelected);
                    }
                }
                if (BCSelection != null && BCSelection.Count > 0)
                {
                    if (BCSelection.IndexOf(SelectedBCSelection4) == BCSelection.IndexOf(SelectedBCSelection1))
                    {
                        SelectedBCSelection4 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection4) == BCSelection.IndexOf(SelectedBCSelection2))
                    {
                        SelectedBCSelection4 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection4) == BCSelection.IndexOf(SelectedBCSelection3))
                    {
                        SelectedBCSelection4 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection4) == BCSelection.IndexOf(SelectedBCSelection5))
                    {
                        SelectedBCSelection4 = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Same checks as slot 1, comparing slot 5 against the other four slots.
        /// </summary>
        public void BCSelection5Change()
        {
            try
            {
                if (SelectedBCSelection5 == null)
                {
                    return;
                }
                if (!IsEnable5Checked)
                {
                    return;
                }
                if (SelectedBCSelection5 == "Expiry Date")
                {
                    if (!IsTrackYesChecked)
                    {
                        SelectedBCSelection5 = string.Empty;
                        throw new InvalidUserOperationException(ExceptionMessage.ExpiryDateCannotBeSelected);
                    }
                }
                if (BCSelection != null && BCSelection.Count > 0)
                {
                    if (BCSelection.IndexOf(SelectedBCSelection5) == BCSelection.IndexOf(SelectedBCSelection1))
                    {
                        SelectedBCSelection5 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection5) == BCSelection.IndexOf(SelectedBCSelection2))
                    {
                        SelectedBCSelection5 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection5) == BCSelection.IndexOf(SelectedBCSelection3))
                    {
                        SelectedBCSelection5 = string.Empty;
                    }

                    if (BCSelection.IndexOf(SelectedBCSelection5) == BCSelection.IndexOf(SelectedBCSelection4))
                    {
                        SelectedBCSelection5 = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            Validation();
        }

        /// <summary>
        /// Recomputes IsOkEnable. Rules are checked in order and the first failing one disables OK
        /// and returns: type and description present, a serial or lot mode chosen, a tracking
        /// choice, a method choice, minimum not above maximum, a format chosen and a print choice.
        /// With barcode breakdown on, the flag and slot 1 are also required and segments must not
        /// overlap.
        /// </summary>
        public void Validation()
        {
            try
            {
                if (string.IsNullOrEmpty(Type))
                {
                    IsOkEnable = false;
                    return;
                }
                if (string.IsNullOrEmpty(Description))
                {
                    IsOkEnable = false;
                    return;
                }

                if (!IsSerialNumberChecked && !IsLotControlChecked)
                {
                    IsOkEnable = false;
                    return;
                }

                if (!IsTrackYesChecked && !IsTrackNoChecked)
                {
                    IsOkEnable = false;
                    return;
                }
                if (!IsTimeOfReceivingChecked && !IsTimeOfSaleChecked)
                {
                    IsOkEnable = false;
                    return;
                }

                if (!IsTimeOfReceivingChecked && !IsTimeOfSaleChecked)
                {
                    IsOkEnable = false;
                    return;
                }

                if (MinimumChars > MaximumChars)
                {
                    IsOkEnable = false;
                    return;
                }

                if (string.IsNullOrEmpty(SelectedFormats))
                {
                    IsOkEnable = false;
                    return;
                }

                if (!IsPrintYesChecked && !IsPrintNoChecked)
                {
                    IsOkEnable = false;
                    return;
                }

                // The barcode length total starts at the flag length and adds end minus start plus
                // one for each ticked slot; flag "AB" (2), slot 1 from 2 to 5 (4) and slot 2 from
                // 6 to 9 (4) give 10.
                if (IsBCEnableChecked)
                {
                    int totalChars = 0;

                    totalChars = !string.IsNullOrEmpty(BCFlag) ? BCFlag.Length : totalChars;

                    if (string.IsNullOrEmpty(BCFlag) && BCFlag.Length == 0)
                    {
                        IsOkEnable = false;
                        return;
                    }

                    // Slot 1 is mandatory once breakdown is on; the later slots are optional.
                    if (!IsEnable1Checked)
                    {
                        IsOkEnable = false;
                        return;
                    }

                    if (IsEnable1Checked)
                    {
                        if (SelectedBCSelection1 == null)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        // A ticked slot 1 is seeded at the flag length, so an end of 0 means it
                        // was never given a position.
                        if (BCEndPos1 == 0)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        if (BCEndPos1 < BCStartPos1)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        totalChars += Convert.ToInt32(BCEndPos1 - BCStartPos1) + 1;
                    }

                    if (IsEnable2Checked)
                    {
                        if (SelectedBCSelection2 == null)
                        {
                            IsOkEnable = false;
                            return;
                        }
                        if (BCEndPos2 < BCStartPos2)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        // Each later slot must start after the previous slot's end, so two
                        // segments never share a position.
                        if (BCStartPos2 <= BCEndPos1)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        totalChars += Convert.ToInt32(BCEndPos2 - BCStartPos2) + 1;
                    }

                    if (IsEnable3Checked)
                    {
                        if (SelectedBCSelection3 == null)
                        {
                            IsOkEnable = false;
                            return;
                        }
                        if (BCEndPos3 < BCStartPos3)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        if (BCStartPos3 <= BCEndPos2)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        totalChars += Convert.ToInt32(BCEndPos3 - BCStartPos3) + 1;
                    }

                    if (IsEnable4Checked)
                    {
                        if (SelectedBCSelection4 == null)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        if (BCEndPos4 < BCStartPos4)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        if (BCStartPos4 <= BCEndPos3)
                        {
                            IsOkEnable = false;
                            return;
                        }

                        totalChars += Convert.ToInt32(BCEndPos4 - BCStartPos4) + 1;
                    }

                    if (IsEnable5Checked)
                    {
                        if (SelectedBCSelection5 == null)
                        {
                            IsOkEnable = false;
                            return;
                        }
                        if (BCEndPos5 < BCStartPos5)
                        {
                            IsOkEnable = false;
                            return;
                        }
                        if (BCStartPos5 <= BCEndPos4)
                        {
                            IsOkEnable = false;
                            return;
                        }
                        totalChars += Convert.ToInt32(BCEndPos5 - BCStartPos5) + 1;
                    }

                    // A total above 50 characters disables OK and shows the limit message through
                    // the catch below; this repeats on every call while the total stays above 50.
                    if (totalChars > 50)
                    {
                        IsOkEnable = false;
                        throw new InvalidUserOperationException(ExceptionMessage.ExceedMaximumLimit);
                        
                    }
                }

                // Reached only when every applicable rule has passed.
                IsOkEnable = true;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void ClearForm()
        {

        }
        #endregion

        #region Relay command

        /// <summary>
        /// Passes its bool to FilterActiveRecordClick, where true reapplies the filter without
        /// toggling it.
        /// </summary>
        public RelayCommand<bool> FilterActiveRecordCommand { get; set; }

        public RelayCommand SearchCommand { get; set; }

        /// <summary>
        /// Passes its bool to NewInvSerialNumberType, where true opens the form in edit mode for
        /// the selected row.
        /// </summary>
        public RelayCommand<bool> NewInvSerialNumberTypeCommand { get; set; }

        /// <summary>
        /// Runs BCFlag_Validated, which trims the flag and refreshes its character label.
        /// </summary>
        public RelayCommand BCFlag_ValidatedCommand { get; set; }

        #endregion
    }
}
