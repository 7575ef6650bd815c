/*
 * Holds the bindable state behind the company options screen: show/hide, open/closed and enable
 * flags for the AP, WA, AR and project add-field panels, the selected tab, the project option-line
 * field collections and selections, numbered enable switches, and captions built from configurable
 * terms in SystemVariables. Each settable property stores its value in a private member and then
 * raises PropertyChanged through RaisePropertyChanged. Only SelectedProjOptLineFieldEntity does
 * more, calling ShowOptionProjDropDownList once it has notified. The captions are get-only and
 * rebuild their text on each read. No setter updates another, so callers keep Open/Closed pairs
 * and tab flags consistent themselves.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using Palladium.BusinessService;
using Palladium.Entities;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight;
using DevExpress.Xpf.Editors;
using Palladium.Common.Shared;


namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {


         #region Define Properties
        /// <summary>
        /// The WA property reads and writes its own _waDropDownFieldAddVisibility member, so its
        /// state is kept apart from the AP and AR variants.
        /// </summary>
        public bool WADropDownFieldAddVisibility
        {
            // The getter only returns the stored flag. Reading it never raises a notification or
            // changes other state.
            get
            {
                return _waDropDownFieldAddVisibility;
            }
            set
            {
                _waDropDownFieldAddVisibility = value;
                // No setter in this class compares the old and new value, so every assignment
                // raises PropertyChanged, even when the value is unchanged. Code that reacts to
                // these notifications must tolerate repeats.
                RaisePropertyChanged(() => WADropDownFieldAddVisibility);
            }
        }
        /// <summary>
        /// Backing members in this class are private auto-properties rather than plain fields. They
        /// behave the same for storage but cannot be passed by ref.
        /// </summary>
        private bool _arDropDownFieldAddVisibility { get; set; }
        /// <summary>
        /// This is a plain bool, not a WPF Visibility value. A binding to a control's Visibility
        /// therefore needs a converter or trigger to turn true and false into shown and hidden.
        /// </summary>
        public bool ARDropDownFieldAddVisibility
        {
            get
            {
                return _arDropDownFieldAddVisibility;
            }
            set
            {
                _arDropDownFieldAddVisibility = value;
                // The lambda names the property as an expression rather than a string literal.
                // Renaming the property with a refactoring tool therefore renames the notification
                // too.
                RaisePropertyChanged(() => ARDropDownFieldAddVisibility);
            }
        }



        /// <summary>
        /// The DropDownListGrid flags are a second set, separate from the DropDownField flags.
        /// Setting APDropDownListGridAddVisibility leaves every DropDownFieldAdd flag as it was.
        /// </summary>
        private bool _apDropDownListGridAddVisibility { get; set; }
        public bool APDropDownListGridAddVisibility
        {
            get
            {
                return _apDropDownListGridAddVisibility;
            }
            set
            {
                _apDropDownListGridAddVisibility = value;
                RaisePropertyChanged(() => APDropDownListGridAddVisibility);
            }
        }




        /// <summary>
        /// This is the WA flag of the grid set. Like the AP and AR ones, it starts false because
        /// its backing auto-property is a bool that nothing here initialises.
        /// </summary>
        private bool _waDropDownListGridAddVisibility { get; set; }
        public bool WADropDownListGridAddVisibility
        {
            get
            {
                return _waDropDownListGridAddVisibility;
            }
            set
            {
                _waDropDownListGridAddVisibility = value;
                RaisePropertyChanged(() => WADropDownListGridAddVisibility);
            }
        }
        /// <summary>
        /// This is the AR flag of the grid set, stored on its own. Setting it true shows nothing on
        /// the WA or AP side.
        /// </summary>
        private bool _arDropDownListGridAddVisibility { get; set; }
        public bool ARDropDownListGridAddVisibility
        {
            get
            {
                return _arDropDownListGridAddVisibility;
            }
            set
            {
                _arDropDownListGridAddVisibility = value;
                RaisePropertyChanged(() => ARDropDownListGridAddVisibility);
            }
        }



        /// <summary>
        /// The Open and Closed flags for each panel are separate values. Setting one never changes
        /// its partner, so the caller must set both to keep a panel in a consistent state.
        /// </summary>
        private bool _isAPAddFieldOpen { get; set; }
        /// <summary>
        /// Both this flag and IsAPAddFieldClosed start false. Until a caller sets them, both read
        /// false at once, which is neither the open state nor the closed state.
        /// </summary>
        public bool IsAPAddFieldOpen
        {
            get
            {
                return _isAPAddFieldOpen;
            }
            set
            {
                _isAPAddFieldOpen = value;

                // The notification is raised after the value is stored, so a handler that reads
                // IsAPAddFieldOpen already sees the new value.
                RaisePropertyChanged(() => IsAPAddFieldOpen);
            }
        }

        private bool _isARAddFieldOpen { get; set; }
        /// <summary>
        /// This is the AR version of the Open flag. It changes only its own member and announces
        /// only its own name, so IsARAddFieldClosed keeps its earlier value.
        /// </summary>
        public bool IsARAddFieldOpen
        {
            get
            {
                return _isARAddFieldOpen;
            }
            set
            {
                _isARAddFieldOpen = value;

                RaisePropertyChanged(() => IsARAddFieldOpen);
            }
        }





        /// <summary>
        /// This flag is independent of IsAPAddFieldOpen. Both can be true or both false unless the
        /// caller sets them together.
        /// </summary>
        private bool _isAPAddFieldClosed { get; set; }
        public bool IsAPAddFieldClosed
        {
            get
            {
                return _isAPAddFieldClosed;
            }
            set
            {
                _isAPAddFieldClosed = value;

                RaisePropertyChanged(() => IsAPAddFieldClosed);
            }
        }
        private bool _isWAAddFieldClosed { get; set; }
        /// <summary>
        /// This Closed flag is declared before its Open partner, but order has no effect. For
        /// example, setting IsWAAddFieldOpen = true leaves IsWAAddFieldClosed unchanged, and it is
        /// still false at start.
        /// </summary>
        public bool IsWAAddFieldClosed
        {
            get
            {
                return _isWAAddFieldClosed;
            }
            set
            {
                _isWAAddFieldClosed = value;

                RaisePropertyChanged(() => IsWAAddFieldClosed);
            }
        }

        private bool _isWAAddFieldOpen { get; set; }
        public bool IsWAAddFieldOpen
        {
            get
            {
                return _isWAAddFieldOpen;
            }
            set
            {
                _isWAAddFieldOpen = value;

                RaisePropertyChanged(() => IsWAAddFieldOpen);
            }
        }
        private bool _isARAddFieldClosed { get; set; }
        /// <summary>
        /// This is the AR Closed flag. Opening the AR panel through IsARAddFieldOpen does not clear
        /// this flag.
        /// </summary>
        public bool IsARAddFieldClosed
        {
            get
            {
                return _isARAddFieldClosed;
            }
            set
            {
                _isARAddFieldClosed = value;

                RaisePropertyChanged(() => IsARAddFieldClosed);
            }
        }




        /// <summary>
        /// The drop-down Open and Closed flags follow the same pattern as the field flags. The AP,
        /// WA and AR variants each keep their own state.
        /// </summary>
        private bool _isAPAddDropDownFieldOpen { get; set; }
        public bool IsAPAddDropDownFieldOpen
        {
            get
            {
                return _isAPAddDropDownFieldOpen;
            }
            set
            {
                _isAPAddDropDownFieldOpen = value;

                RaisePropertyChanged(() => IsAPAddDropDownFieldOpen);
            }
        }

        private bool _isWAAddDropDownFieldOpen { get; set; }
        /// <summary>
        /// This is the WA drop-down Open flag. It is separate from IsWAAddFieldOpen, so the field
        /// panel and the drop-down panel of the same section can show different states.
        /// </summary>
        public bool IsWAAddDropDownFieldOpen
        {
            get
            {
                return _isWAAddDropDownFieldOpen;
            }
            set
            {
                _isWAAddDropDownFieldOpen = value;

                RaisePropertyChanged(() => IsWAAddDropDownFieldOpen);
            }
        }
        private bool _isARAddDropDownFieldOpen { get; set; }
        /// <summary>
        /// This is the AR drop-down Open flag. Its Closed partner is IsARAddDropDownFieldClosed,
        /// and the caller sets the two together.
        /// </summary>
        public bool IsARAddDropDownFieldOpen
        {
            get
            {
                return _isARAddDropDownFieldOpen;
            }
            set
            {
                _isARAddDropDownFieldOpen = value;

                RaisePropertyChanged(() => IsARAddDropDownFieldOpen);
            }
        }




        private bool _isAPAddDropDownFieldClosed { get; set; }
        /// <summary>
        /// This is the AP drop-down Closed flag. Like the other Closed flags it starts false, so a
        /// fresh instance reports the AP drop-down as neither open nor closed.
        /// </summary>
        public bool IsAPAddDropDownFieldClosed
        {
            get
            {
                return _isAPAddDropDownFieldClosed;
            }
            set
            {
                _isAPAddDropDownFieldClosed = value;

                RaisePropertyChanged(() => IsAPAddDropDownFieldClosed);
            }
        }
        private bool _isWAAddDropDownFieldClosed { get; set; }
        /// <summary>
        /// This is the WA drop-down Closed flag, stored apart from the WA field Closed flag above.
        /// </summary>
        public bool IsWAAddDropDownFieldClosed
        {
            get
            {
                return _isWAAddDropDownFieldClosed;
            }
            set
            {
                _isWAAddDropDownFieldClosed = value;

                RaisePropertyChanged(() => IsWAAddDropDownFieldClosed);
            }
        }

        private bool _isARAddDropDownFieldClosed { get; set; }
        /// <summary>
        /// This is the AR drop-down Closed flag. It closes out the Open/Closed pattern that is
        /// repeated for the AP, WA and AR sections.
        /// </summary>
        public bool IsARAddDropDownFieldClosed
        {
            get
            {
                return _isARAddDropDownFieldClosed;
            }
            set
            {
                _isARAddDropDownFieldClosed = value;

                RaisePropertyChanged(() => IsARAddDropDownFieldClosed);
            }
        }
        private bool _isEnabledAllowBin { get; set; }
        /// <summary>
        /// This enable flag is a plain stored value with no link to any panel or tab flag. Whatever
        /// code turns it on must also turn it off.
        /// </summary>
        public bool IsEnabledAllowBin
        {
            get { return _isEnabledAllowBin; }
            set
            {
                _isEnabledAllowBin = value;
                RaisePropertyChanged(() => IsEnabledAllowBin);
            }
        }



        private bool _isManufacturingTabSelected { get; set; }
        /// <summary>
        /// The three tab flags are independent. Setting IsManufacturingTabSelected to true does not
        /// clear IsReceivableAndWSTabSelected or IsEmailTabSelected, and it does not change
        /// SelectedTabPage.
        /// </summary>
        public bool IsManufacturingTabSelected
        {
            get
            {
                return _isManufacturingTabSelected;
            }
            set
            {
                _isManufacturingTabSelected = value;

                RaisePropertyChanged(() => IsManufacturingTabSelected);
            }
        }

        private bool _isReceivableAndWSTabSelected { get; set; }
        /// <summary>
        /// If more than one tab flag should be true at once, the caller must clear the others
        /// itself. No setter here does it.
        /// </summary>
        public bool IsReceivableAndWSTabSelected
        {
            get
            {
                return _isReceivableAndWSTabSelected;
            }
            set
            {
                _isReceivableAndWSTabSelected = value;

                RaisePropertyChanged(() => IsReceivableAndWSTabSelected);
            }
        }
        private bool _isEmailTabSelected { get; set; }
        /// <summary>
        /// This flag is separate from SelectedTabPage. Changing the selected DXTabItem does not
        /// update it, and setting it does not select a tab.
        /// </summary>
        public bool IsEmailTabSelected
        {
            get
            {
                return _isEmailTabSelected;
            }
            set
            {
                _isEmailTabSelected = value;

                RaisePropertyChanged(() => IsEmailTabSelected);
            }
        }
        /// <summary>
        /// The view's selected DXTabItem is held directly in the view model. Assigning null clears
        /// the selection and still raises the notification.
        /// </summary>
        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                // Assigning the tab item that is already selected still raises PropertyChanged,
                // because the setter does not compare values.
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }

        }

        /// <summary>
        /// The Proj members mirror the AP, WA and AR panel state for project documents, and they
        /// are grouped here as one block of backing members.
        /// </summary>
        private OptLineFieldListEntity _projSelectedOptLineFieldListEntity { get; set; }
        /// <summary>
        /// These members start null. A read of ProjOptLineFieldListEntity before any assignment
        /// returns null.
        /// </summary>
        private OptLineFieldListEntity _projOptLineFieldListEntity { get; set; }
        /// <summary>
        /// This list holds plain strings, unlike the entity collections below, so bound controls
        /// show the text itself.
        /// </summary>
        private ObservableCollection<string> _projDocOptFieldsList { get; set; }
        private bool _isEnableProjDocOptField { get; set; }
        private bool _isProjAddFieldClosed { get; set; }
        private bool _isProjAddFieldOpen { get; set; }
        private bool _isProjOptLineFieldEdit { get; set; }
        private bool _projAddFieldGBVisibility { get; set; }
        private OptLineFieldEntity _projOptLineFieldEntity { get; set; }
        private bool _projDropDownFieldVisibility { get; set; }
        private bool _isProjAddDropDownFieldClosed { get; set; }
        private bool _isProjAddDropDownFieldOpen { get; set; }
        private bool _projDropDownFieldAddVisibility { get; set; }
        private bool _isProjOptLineFieldListEdit { get; set; }
        /// <summary>
        /// Both collection members start null. The setter stores a reference to the collection
        /// passed in, so items later added to that same instance show up in bindings through its
        /// own events.
        /// </summary>
        private ObservableCollection<OptLineFieldEntity> _projOptLineFieldEntities { get; set; }
        private OptLineFieldEntity _selectedProjOptLineFieldEntity { get; set; }
        /// <summary>
        /// This duplicate list is a separate member with its own setter. Filling
        /// ProjOptFieldListEntities leaves this one null or unchanged.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _duplicateProjOptFieldListEntities { get; set; }
        private ObservableCollection<OptLineFieldListEntity> _projOptFieldListEntities { get; set; }


        /// <summary>
        /// This is not the same flag as IsProjOptLineFieldEdit. The list-entry edit flag and the
        /// field edit flag are stored apart and can differ.
        /// </summary>
        public bool IsProjOptLineFieldListEdit
        {
            get
            {
                return _isProjOptLineFieldListEdit;
            }
            set
            {
                _isProjOptLineFieldListEdit = value;
                RaisePropertyChanged(() => IsProjOptLineFieldListEdit);
            }
        }
        /// <summary>
        /// Replacing the whole collection raises ProjOptFieldListEntities. Adding or removing items
        /// instead relies on the ObservableCollection's own change events.
        /// </summary>
        public ObservableCollection<OptLineFieldListEntity> ProjOptFieldListEntities
        {
            // Until a collection is assigned, this getter returns null, so code that adds items
            // must first make sure one has been set.
            get { return _projOptFieldListEntities; }
            set
            {
                _projOptFieldListEntities = value;
                RaisePropertyChanged(() => ProjOptFieldListEntities);
            }
        }

        private bool _projDropDownListGridAddVisibility { get; set; }
        /// <summary>
        /// This is the project grid add flag. It matches the AP, WA and AR grid flags and is stored
        /// apart from ProjDropDownFieldAddVisibility.
        /// </summary>
        public bool ProjDropDownListGridAddVisibility
        {
            get
            {
                return _projDropDownListGridAddVisibility;
            }
            set
            {
                _projDropDownListGridAddVisibility = value;
                RaisePropertyChanged(() => ProjDropDownListGridAddVisibility);
            }
        }

        /// <summary>
        /// This collection is a separate instance from ProjOptFieldListEntities. Assigning one
        /// never updates the other.
        /// </summary>
        public ObservableCollection<OptLineFieldListEntity> DuplicateProjOptFieldListEntities
        {
            get { return _duplicateProjOptFieldListEntities; }
            set
            {
                _duplicateProjOptFieldListEntities = value;
                RaisePropertyChanged(() => DuplicateProjOptFieldListEntities);
            }
        }
        /// <summary>
        /// Setting this property has a side effect beyond notification, unlike the other setters in
        /// this class.
        /// </summary>
        public OptLineFieldEntity SelectedProjOptLineFieldEntity
        {
            get
            {
                return _selectedProjOptLineFieldEntity;
            }
            set
            {
                // Null is accepted and stored. The refresh below still runs when the selection is
                // cleared, so ShowOptionProjDropDownList is called in that case as well.
                _selectedProjOptLineFieldEntity = value;
                RaisePropertyChanged(() => SelectedProjOptLineFieldEntity);
                // The drop-down list refresh runs after the change notification, so bindings
                // already see the new selection when ShowOptionProjDropDownList executes. There is
                // no equality check, so assigning the same entity again re-runs the refresh.
                ShowOptionProjDropDownList();

            }
        }
        /// <summary>
        /// Replacing this collection does not reset SelectedProjOptLineFieldEntity and does not run
        /// the drop-down refresh. The old selection stays until something assigns a new one.
        /// </summary>
        public ObservableCollection<OptLineFieldEntity> ProjOptLineFieldEntities
        {
            get { return _projOptLineFieldEntities; }
            set
            {
                _projOptLineFieldEntities = value;
                RaisePropertyChanged(() => ProjOptLineFieldEntities);
            }
        }

        /// <summary>
        /// This is the project Closed flag for the add-field panel. It starts false, like
        /// IsProjAddFieldOpen.
        /// </summary>
        public bool IsProjAddFieldClosed
        {
            get
            {
                return _isProjAddFieldClosed;
            }
            set
            {
                _isProjAddFieldClosed = value;

                RaisePropertyChanged(() => IsProjAddFieldClosed);
            }
        }


        /// <summary>
        /// Setting this to true leaves IsProjAddFieldClosed unchanged. Both flags must be assigned
        /// to move the project panel between states.
        /// </summary>
        public bool IsProjAddFieldOpen
        {
            get
            {
                return _isProjAddFieldOpen;
            }
            set
            {
                _isProjAddFieldOpen = value;

                RaisePropertyChanged(() => IsProjAddFieldOpen);
            }
        }

        /// <summary>
        /// This is the group-box show flag for the project add-field area. It is independent of the
        /// Open and Closed flags above, so the panel can be hidden while IsProjAddFieldOpen is
        /// true.
        /// </summary>
        public bool ProjAddFieldGBVisibility
        {
            get
            {
                return _projAddFieldGBVisibility;
            }
            set
            {
                _projAddFieldGBVisibility = value;
                RaisePropertyChanged(() => ProjAddFieldGBVisibility);
            }
        }

        /// <summary>
        /// This is the field-level edit flag. IsProjOptLineFieldListEdit covers list entries and is
        /// not changed by this setter.
        /// </summary>
        public bool IsProjOptLineFieldEdit
        {
            get
            {
                return _isProjOptLineFieldEdit;
            }
            set
            {
                _isProjOptLineFieldEdit = value;
                RaisePropertyChanged(() => IsProjOptLineFieldEdit);
            }
        }


        /// <summary>
        /// This entity is separate from SelectedProjOptLineFieldEntity. Setting it runs no
        /// drop-down refresh, and it may point to a different object than the selection.
        /// </summary>
        public OptLineFieldEntity ProjOptLineFieldEntity
        {
            get
            {
                return _projOptLineFieldEntity;
            }
            set
            {
                _projOptLineFieldEntity = value;
                RaisePropertyChanged(() => ProjOptLineFieldEntity);
            }
        }

        /// <summary>
        /// This is the project drop-down field show flag. It is separate from
        /// ProjDropDownFieldAddVisibility, which controls the add part on its own.
        /// </summary>
        public bool ProjDropDownFieldVisibility
        {
            get
            {
                return _projDropDownFieldVisibility;
            }
            set
            {
                _projDropDownFieldVisibility = value;
                RaisePropertyChanged(() => ProjDropDownFieldVisibility);
            }
        }

        /// <summary>
        /// This is the project drop-down Closed flag. It pairs with IsProjAddDropDownFieldOpen in
        /// the same manual way as the AP, WA and AR pairs.
        /// </summary>
        public bool IsProjAddDropDownFieldClosed
        {
            get
            {
                return _isProjAddDropDownFieldClosed;
            }
            set
            {
                _isProjAddDropDownFieldClosed = value;

                RaisePropertyChanged(() => IsProjAddDropDownFieldClosed);
            }
        }


        /// <summary>
        /// Setting this to true does not clear IsProjAddDropDownFieldClosed. The caller assigns
        /// both.
        /// </summary>
        public bool IsProjAddDropDownFieldOpen
        {
            get
            {
                return _isProjAddDropDownFieldOpen;
            }
            set
            {
                _isProjAddDropDownFieldOpen = value;

                RaisePropertyChanged(() => IsProjAddDropDownFieldOpen);
            }
        }

        /// <summary>
        /// This is the add flag for the project drop-down, and it starts false like every bool
        /// member in this class.
        /// </summary>
        public bool ProjDropDownFieldAddVisibility
        {
            get
            {
                return _projDropDownFieldAddVisibility;
            }
            set
            {
                _projDropDownFieldAddVisibility = value;
                RaisePropertyChanged(() => ProjDropDownFieldAddVisibility);
            }
        }

        /// <summary>
        /// This selection and ProjOptLineFieldListEntity are two separate members. Selecting a list
        /// entry here does not copy it into ProjOptLineFieldListEntity.
        /// </summary>
        public OptLineFieldListEntity ProjSelectedOptLineFieldListEntity
        {
            get { return _projSelectedOptLineFieldListEntity; }
            set
            {
                _projSelectedOptLineFieldListEntity = value;
                RaisePropertyChanged(() => ProjSelectedOptLineFieldListEntity);
            }
        }
        /// <summary>
        /// A null list is stored and announced as is. Bound controls then show no entries.
        /// </summary>
        public ObservableCollection<string> ProjDocOptFieldsList
        {
            get { return _projDocOptFieldsList; }
            set
            {
                _projDocOptFieldsList = value;
                RaisePropertyChanged(() => ProjDocOptFieldsList);
            }
        }

        /// <summary>
        /// This is the enable flag for the project document option field. It does not depend on
        /// whether ProjDocOptFieldsList holds any items.
        /// </summary>
        public bool IsEnableProjDocOptField
        {
            get
            {
                return _isEnableProjDocOptField;
            }
            set
            {
                _isEnableProjDocOptField = value;
                RaisePropertyChanged(() => IsEnableProjDocOptField);
            }
        }

        /// <summary>
        /// This entity is stored and announced on its own. It has no tie to
        /// ProjOptFieldListEntities, so it need not be an item of that collection.
        /// </summary>
        public OptLineFieldListEntity ProjOptLineFieldListEntity
        {
            get { return _projOptLineFieldListEntity; }
            set
            {
                _projOptLineFieldListEntity = value;
                RaisePropertyChanged(() => ProjOptLineFieldListEntity);
            }
        }
        private string _customerVatTitle { get; set; }
        #endregion

        /// <summary>
        /// Each caption below is rebuilt from SystemVariables on every read and has no setter. None
        /// of them raises PropertyChanged, so a bound caption shows the new term only when the
        /// binding reads it again. With PL_NameCustomer = "Client", this returns "Client VAT No.
        /// Per Document".
        /// </summary>
        public string CustomerVatTitle
            {
                get
                {
                    // C# string concatenation treats a null term as empty. If PL_NameCustomer is
                    // null, the caption becomes " VAT No. Per Document", with a leading space.
                    return SystemVariables.PL_NameCustomer + " VAT No. Per Document";
                }
            }
        public string CustomerCodeTitle
        {
            get
            {
                // With PL_NameCustomer = "Debtor", this gives "Debtor Account Number Coding
                // Convention". There is no space before the + here, but the literal starts with
                // one, so the words still separate.
                return SystemVariables.PL_NameCustomer+ " Account Number Coding Convention";
            }
        }
        /// <summary>
        /// This caption uses the vendor term as it is. For example, "Supplier" gives "Supplier
        /// Account Number Coding Convention", with the same wording as CustomerCodeTitle.
        /// </summary>
        public string VendorCodeTitle
        {
            get
            {
                return SystemVariables.PL_NameVendors + " Account Number Coding Convention";
            }
        }
        /// <summary>
        /// The term sits in the middle of the sentence. For example, "Client" gives "Display Client
        /// Item Code and Description on Sales Documents".
        /// </summary>
        public string DisplayCustItemContent
        {
            get
            {
                return "Display " + SystemVariables.PL_NameCustomer + " Item Code and Description on Sales Documents";
            }
        }
        public string DisplayIsCustAttchEmailPasswordContent
        {
            get
            {
                // The caption starts with a space before "Note:", so any text placed before it in
                // the view needs no separator of its own.
                return  " Note: The " + SystemVariables.PL_NameCustomer + " Number will be Required to Open the Document";
            }
        }
        public string DisplayIsVendAttchEmailPasswordContent
        {
            get
            {
                // This uses PL_NameVendors, not the customer term. The purchase side gets the
                // supplier wording, for example "Supplier" gives " Note: The Supplier Number will
                // be Required to Open the Document".
                return " Note: The " + SystemVariables.PL_NameVendors + " Number will be Required to Open the Document";
            }
        }

        public string DSAutoPrintInvTitle
        {
            get
            {
                // PL_NameRecord is appended with no trailing punctuation. If the term is "Save",
                // this reads "Auto Print Deposit Slip on Save".
                return "Auto Print Deposit Slip on " + SystemVariables.PL_NameRecord;
            }
        }
        /// <summary>
        /// This caption shares PL_NameRecord with the deposit-slip, clear-document and GRV
        /// captions, so changing that term rewords all four on their next read.
        /// </summary>
        public string ARAutoPrintInvTitle
        {
            get
            {
                return "Auto Print Invoices on " + SystemVariables.PL_NameRecord;
            }
        }   
        /// <summary>
        /// With PL_NameRecord = "Post", this gives "Clear Document on Post".
        /// </summary>
        public string ARClearDocsTitle
        {
            get
            {
                return "Clear Document on " + SystemVariables.PL_NameRecord;
            }
        }
        public string AirTimeTitle
        {
            get
            {
                // With PL_NameVoucher = "Airtime", this gives "Enable Airtime Integration".
                return "Enable " + SystemVariables.PL_NameVoucher +" Integration";
            }
        }
        public string AirAllowCheckBoxTitle
        {
            get
            {
                // The plural is made by appending "s" to the voucher term. "Voucher" gives
                // "Vouchers", but a term that takes an irregular plural will read oddly.
                return "Allow Crediting of Documents with " + SystemVariables.PL_NameVoucher + "s";
            }
        }
        /// <summary>
        /// This is the goods-received caption built from the same record term. For example, "Save"
        /// gives "Auto Print GRV on Save".
        /// </summary>
        public string WHAutoPrintCheckBoxTitle
        {
            get
            {
                return "Auto Print GRV on " + SystemVariables.PL_NameRecord;
            }
        }
        public string AllowChkCheckBoxTitle
        {
            get
            {
                // This is the bare cheque term with "Allow " in front, for example "Allow Cheque".
                return "Allow " + SystemVariables.PL_NameCheque;
            }
        }
        /// <summary>
        /// The customer term starts the caption. For example, "Debtor" gives "Debtor Processing".
        /// </summary>
        public string CustProcTitle
        {
            get
            {
                return SystemVariables.PL_NameCustomer + " Processing";
            }
        }
        public string CustAccCheckBoxTitle
        {
            get
            {
                // The possessive is made by appending "'s". "Customer" gives "Customer's Account".
                return SystemVariables.PL_NameCustomer + "'s Account";

            }
        }
        /// <summary>
        /// This is the purchase-side match of DisplayCustItemContent, using PL_NameVendors. For
        /// example, "Supplier" gives "Display Supplier Item Code and Description on Purchase
        /// Documents".
        /// </summary>
        public string DisplayVendorCheckBoxTitle
        {
            get
            {
                return "Display " + SystemVariables.PL_NameVendors +" Item Code and Description on Purchase Documents";
            }
        }
        public string AirTextBlockTitle
        {
            get
            {
                // This follows the same "s" pluralisation as AirAllowCheckBoxTitle, so the two
                // captions stay worded alike.
                return "This will allow you to create credit notes if the document has " + SystemVariables.PL_NameVoucher + "s assigned";
            }
        }

        #region GL
        /// <summary>
        /// The numbered GL, Pay, Rec and Inv flags are independent enable switches, one per option
        /// slot. No setter here changes another slot.
        /// </summary>
        private bool _isGL1Enabled { get; set; }
        /// <summary>
        /// This is slot 1 of the GL switches. Like the others it starts false, so every numbered
        /// option begins disabled until something sets it.
        /// </summary>
        public bool IsGL1Enabled
        {
            get
            {
                return _isGL1Enabled;
            }
            set
            {
                _isGL1Enabled = value;
                RaisePropertyChanged(() => IsGL1Enabled);
            }
        }
        private bool _isGL2Enabled { get; set; }
        /// <summary>
        /// Slot 2 changes only its own member. Enabling IsGL1Enabled does not enable this slot, and
        /// no slot depends on another.
        /// </summary>
        public bool IsGL2Enabled
        {
            get
            {
                return _isGL2Enabled;
            }
            set
            {
                _isGL2Enabled = value;
                RaisePropertyChanged(() => IsGL2Enabled);
            }
        }
        private bool _isGL3Enabled { get; set; }
        public bool IsGL3Enabled
        {
            get
            {
                return _isGL3Enabled;
            }
            set
            {
                _isGL3Enabled = value;
                RaisePropertyChanged(() => IsGL3Enabled);
            }
        }

        private bool _isGL4Enabled { get; set; }
        public bool IsGL4Enabled
        {
            get
            {
                return _isGL4Enabled;
            }
            set
            {
                _isGL4Enabled = value;
                RaisePropertyChanged(() => IsGL4Enabled);
            }
        }
        private bool _isGL5Enabled { get; set; }
        public bool IsGL5Enabled
        {
            get
            {
                return _isGL5Enabled;
            }
            set
            {
                _isGL5Enabled = value;
                RaisePropertyChanged(() => IsGL5Enabled);
            }
        }
        private bool _isGL6Enabled { get; set; }
        public bool IsGL6Enabled
        {
            get
            {
                return _isGL6Enabled;
            }
            set
            {
                _isGL6Enabled = value;
                RaisePropertyChanged(() => IsGL6Enabled);
            }
        }
        /// <summary>
        /// The Pay group repeats the six-slot pattern of the GL group. Each slot is stored and
        /// announced on its own.
        /// </summary>
        private bool _isPay1Enabled { get; set; }
        public bool IsPay1Enabled
        {
            get
            {
                return _isPay1Enabled;
            }
            set
            {
                _isPay1Enabled = value;
                RaisePropertyChanged(() => IsPay1Enabled);
            }
        }
        /// <summary>
        /// Pay slot 2 is stored and announced apart from Pay slot 1 and from the GL slot with the
        /// same number.
        /// </summary>
        private bool _isPay2Enabled { get; set; }
        public bool IsPay2Enabled
        {
            get
            {
                return _isPay2Enabled;
            }
            set
            {
                _isPay2Enabled = value;
                RaisePropertyChanged(() => IsPay2Enabled);
            }
        }
        private bool _isPay3Enabled { get; set; }
        public bool IsPay3Enabled
        {
            get
            {
                return _isPay3Enabled;
            }
            set
            {
                _isPay3Enabled = value;
                RaisePropertyChanged(() => IsPay3Enabled);
            }
        }
        private bool _isPay4Enabled { get; set; }
        public bool IsPay4Enabled
        {
            get
            {
                return _isPay4Enabled;
            }
            set
            {
                _isPay4Enabled = value;
                RaisePropertyChanged(() => IsPay4Enabled);
            }
        }
        private bool _isPay5Enabled { get; set; }
        public bool IsPay5Enabled
        {
            get
            {
                return _isPay5Enabled;
            }
            set
            {
                _isPay5Enabled = value;
                RaisePropertyChanged(() => IsPay5Enabled);
            }
        }
        private bool _isPay6Enabled { get; set; }
        public bool IsPay6Enabled
        {
            get
            {
                return _isPay6Enabled;
            }
            set
            {
                _isPay6Enabled = value;
                RaisePropertyChanged(() => IsPay6Enabled);
            }
        }
        /// <summary>
        /// The Rec group is the third six-slot set. Enabling IsRec1Enabled leaves IsPay1Enabled and
        /// IsGL1Enabled as they were.
        /// </summary>
        private bool _isRec1Enabled { get; set; }
        public bool IsRec1Enabled
        {
            get
            {
                return _isRec1Enabled;
            }
            set
            {
                _isRec1Enabled = value;
                RaisePropertyChanged(() => IsRec1Enabled);
            }
        }
        private bool _isRec2Enabled { get; set; }
        public bool IsRec2Enabled
        {
            get
            {
                return _isRec2Enabled;
            }
            set
            {
                _isRec2Enabled = value;
                RaisePropertyChanged(() => IsRec2Enabled);
            }
        }
        private bool _isRec3Enabled { get; set; }
        public bool IsRec3Enabled
        {
            get
            {
                return _isRec3Enabled;
            }
            set
            {
                _isRec3Enabled = value;
                RaisePropertyChanged(() => IsRec3Enabled);
            }
        }
        private bool _isRec4Enabled { get; set; }
        public bool IsRec4Enabled
        {
            get
            {
                return _isRec4Enabled;
            }
            set
            {
                _isRec4Enabled = value;
                RaisePropertyChanged(() => IsRec4Enabled);
            }
        }
        private bool _isRec5Enabled { get; set; }
        public bool IsRec5Enabled
        {
            get
            {
                return _isRec5Enabled;
            }
            set
            {
                _isRec5Enabled = value;
                RaisePropertyChanged(() => IsRec5Enabled);
            }
        }
        private bool _isRec6Enabled { get; set; }
        /// <summary>
        /// Rec slot 6 is the last of its group. Its notification names only IsRec6Enabled.
        /// </summary>
        public bool IsRec6Enabled
        {
            get
            {
                return _isRec6Enabled;
            }
            set
            {
                _isRec6Enabled = value;
                RaisePropertyChanged(() => IsRec6Enabled);
            }
        }
        private bool _isInv1Enabled { get; set; }
        /// <summary>
        /// The Inv group follows the same one-switch-per-slot pattern, starting from slot 1.
        /// </summary>
        public bool IsInv1Enabled
        {
            get
            {
                return _isInv1Enabled;
            }
            set
            {
                _isInv1Enabled = value;
                RaisePropertyChanged(() => IsInv1Enabled);
            }
        }
        private bool _isInv2Enabled { get; set; }
        /// <summary>
        /// Inv slot 2 is stored apart from Inv slot 1. Setting one does not change the other.
        /// </summary>
        public bool IsInv2Enabled
        {
            get
            {
                return _isInv2Enabled;
            }
            set
            {
                _isInv2Enabled = value;
                RaisePropertyChanged(() => IsInv2Enabled);
            }
        }
        private bool _isInv3Enabled { get; set; }

        #endregion

    }
}
