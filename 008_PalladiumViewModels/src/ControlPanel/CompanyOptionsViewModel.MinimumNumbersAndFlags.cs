/*
 * Holds the bindable settings for a company options screen: lists of option text, a run of long
 * minimum document numbers, bool enable, edit and visibility flags, a few int and string settings,
 * and a decimal divisor with a name. Each public property stores into its backing member and then
 * raises PropertyChanged through a lambda naming itself, so a bound view refreshes. No setter
 * validates, clamps or compares the new value with the old one, so every assignment notifies, even
 * when nothing changed. Only two getters alter what they return: POSEFlagTitle swaps null for a
 * fixed label and Denom swaps zero for one.
 */
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Threading;
using Palladium.Model;
using GalaSoft.MvvmLight;
using System.Windows.Forms;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        #region Variables & Properties

        /// <summary>
        /// Replacing the whole collection raises a notification for this property. Adding or
        /// removing items in the same instance is reported only through the collection's own
        /// CollectionChanged event, so a binding sees item edits without this setter running. Null
        /// is accepted and handed to the view as is.
        /// </summary>
        public ObservableCollection<string> AccountNumberFormatList
        {
            get { return _accountNumberFormatList; }
            set
            {
                _accountNumberFormatList = value;
                RaisePropertyChanged(() => AccountNumberFormatList);
            }
        }
        /// <summary>
        /// The backing member is itself a private auto-property, not a field. Writing it directly
        /// from elsewhere in the class changes the value without PropertyChanged, so the view keeps
        /// showing the old list until the public setter is used.
        /// </summary>
        ObservableCollection<string> _apDocOptFieldsList { get; set; }
        /// <summary>
        /// The AP, WA and AR lists are three parallel copies of one pattern. Their prefixes match
        /// the OptLineFieldEdit, OptLineFieldListEdit, AddFieldGB and DropDownField flags further
        /// down, but no setter here touches another property. Keeping each prefix's list and flags
        /// consistent is up to the code that assigns them.
        /// </summary>
        public ObservableCollection<string> APDocOptFieldsList
        {
            get { return _apDocOptFieldsList; }
            set
            {
                _apDocOptFieldsList = value;
                RaisePropertyChanged(() => APDocOptFieldsList);
            }
        }
        ObservableCollection<string> _waDocOptFieldsList { get; set; }
        public ObservableCollection<string> WADocOptFieldsList
        {
            get { return _waDocOptFieldsList; }
            set
            {
                _waDocOptFieldsList = value;
                RaisePropertyChanged(() => WADocOptFieldsList);
            }
        }
        ObservableCollection<string> _arDocOptFieldsList { get; set; }
        public ObservableCollection<string> ARDocOptFieldsList
        {
            get { return _arDocOptFieldsList; }
            set
            {
                _arDocOptFieldsList = value;
                RaisePropertyChanged(() => ARDocOptFieldsList);
            }
        }

        /// <summary>
        /// Every Minimum...Number value is a long with no range check. Zero, negative values and
        /// anything up to long.MaxValue are stored unchanged, and no setter compares one minimum
        /// against another.
        /// </summary>
        long _minimumInvNumber { get; set; }
        public long MinimumInvNumber
        {
            get { return _minimumInvNumber; }
            set
            {
                // The value is stored before the event is raised, so handlers that read
                // MinimumInvNumber during the notification see the new number. Swapping the two
                // lines would let listeners read the stale value.
                _minimumInvNumber = value;
                // The lambda takes the notified name from the property itself, so the compiler
                // checks it and a rename keeps the notification in step. A string literal would
                // get no such check.
                RaisePropertyChanged(() => MinimumInvNumber);
            }
        }
        /// <summary>
        /// Setting MinimumSONumber to the value it already holds still raises PropertyChanged,
        /// because there is no equality check. For example, assigning 1000 twice notifies twice.
        /// </summary>
        long _minimumSONumber { get; set; }
        public long MinimumSONumber
        {
            get { return _minimumSONumber; }
            set
            {
                _minimumSONumber = value;
                RaisePropertyChanged(() => MinimumSONumber);
            }
        }
        long _minimumLBNumber { get; set; }
        public long MinimumLBNumber
        {
            get { return _minimumLBNumber; }
            set
            {
                _minimumLBNumber = value;
                RaisePropertyChanged(() => MinimumLBNumber);
            }
        }
        long _minimumQuoteNumber { get; set; }
        public long MinimumQuoteNumber
        {
            get { return _minimumQuoteNumber; }
            set
            {
                _minimumQuoteNumber = value;
                RaisePropertyChanged(() => MinimumQuoteNumber);
            }
        }

        /// <summary>
        /// MinimumPINumber and MinimumPONumber are independent. Assigning one never moves the
        /// other, so any ordering between them is left to the code that sets them.
        /// </summary>
        long _minimumPINumber { get; set; }
        public long MinimumPINumber
        {
            get { return _minimumPINumber; }
            set
            {
                _minimumPINumber = value;
                RaisePropertyChanged(() => MinimumPINumber);
            }
        }
        long _minimumPONumber { get; set; }
        public long MinimumPONumber
        {
            get { return _minimumPONumber; }
            set
            {
                _minimumPONumber = value;
                RaisePropertyChanged(() => MinimumPONumber);
            }
        }
        long _minimumRCNumber { get; set; }
        public long MinimumRCNumber
        {
            get { return _minimumRCNumber; }
            set
            {
                _minimumRCNumber = value;
                RaisePropertyChanged(() => MinimumRCNumber);
            }
        }
        long _minimumDPNumber { get; set; }
        public long MinimumDPNumber
        {
            get { return _minimumDPNumber; }
            set
            {
                _minimumDPNumber = value;
                RaisePropertyChanged(() => MinimumDPNumber);
            }
        }
        long _minimumJENumber { get; set; }
        public long MinimumJENumber
        {
            get { return _minimumJENumber; }
            set
            {
                _minimumJENumber = value;
                RaisePropertyChanged(() => MinimumJENumber);
            }
        }

        /// <summary>
        /// A long member starts at zero, so this and every other minimum reads 0 until something
        /// assigns it.
        /// </summary>
        long _minimumCNNumber { get; set; }
        public long MinimumCNNumber
        {
            get { return _minimumCNNumber; }
            set
            {
                _minimumCNNumber = value;
                RaisePropertyChanged(() => MinimumCNNumber);
            }
        }
        long _minimumDNNumber { get; set; }
        public long MinimumDNNumber
        {
            get { return _minimumDNNumber; }
            set
            {
                _minimumDNNumber = value;
                RaisePropertyChanged(() => MinimumDNNumber);
            }
        }

        long _minimumRQNumber { get; set; }
        public long MinimumRQNumber
        {
            get { return _minimumRQNumber; }
            set
            {
                _minimumRQNumber = value;
                RaisePropertyChanged(() => MinimumRQNumber);
            }
        }
        /// <summary>
        /// A new minimum added to this run needs its own backing member and a public property with
        /// a matching lambda. Nothing here loops over these members, so a value added without
        /// notification would not reach the view.
        /// </summary>
        long _minimumQuSysNumber { get; set; }
        public long MinimumQuSysNumber
        {
            get { return _minimumQuSysNumber; }
            set
            {
                _minimumQuSysNumber = value;
                RaisePropertyChanged(() => MinimumQuSysNumber);
            }
        }
        long _minimumGVNumber { get; set; }
        public long MinimumGVNumber
        {
            get { return _minimumGVNumber; }
            set
            {
                _minimumGVNumber = value;
                RaisePropertyChanged(() => MinimumGVNumber);
            }
        }
        long _minimumTKNumber { get; set; }
        public long MinimumTKNumber
        {
            get { return _minimumTKNumber; }
            set
            {
                _minimumTKNumber = value;
                RaisePropertyChanged(() => MinimumTKNumber);
            }
        }
        long _minimumSHNumber { get; set; }
        public long MinimumSHNumber
        {
            get { return _minimumSHNumber; }
            set
            {
                _minimumSHNumber = value;
                RaisePropertyChanged(() => MinimumSHNumber);
            }
        }
        long _minimumMSNumber { get; set; }
        public long MinimumMSNumber
        {
            get { return _minimumMSNumber; }
            set
            {
                _minimumMSNumber = value;
                RaisePropertyChanged(() => MinimumMSNumber);
            }
        }
        long _minimumCRNumber { get; set; }
        public long MinimumCRNumber
        {
            get { return _minimumCRNumber; }
            set
            {
                _minimumCRNumber = value;
                RaisePropertyChanged(() => MinimumCRNumber);
            }
        }
        long _minimumRFQNumber { get; set; }
        public long MinimumRFQNumber
        {
            get { return _minimumRFQNumber; }
            set
            {
                _minimumRFQNumber = value;
                RaisePropertyChanged(() => MinimumRFQNumber);
            }
        }
        long _minimumPSNumber { get; set; }
        public long MinimumPSNumber
        {
            get { return _minimumPSNumber; }
            set
            {
                _minimumPSNumber = value;
                RaisePropertyChanged(() => MinimumPSNumber);
            }
        }
        long _minimumDANumber { get; set; }
        public long MinimumDANumber
        {
            get { return _minimumDANumber; }
            set
            {
                _minimumDANumber = value;
                RaisePropertyChanged(() => MinimumDANumber);
            }
        }
        long _minimumWONumber { get; set; }
        public long MinimumWONumber
        {
            get { return _minimumWONumber; }
            set
            {
                _minimumWONumber = value;
                RaisePropertyChanged(() => MinimumWONumber);
            }
        }
        long _minimumJBNumber { get; set; }
        public long MinimumJBNumber
        {
            get { return _minimumJBNumber; }
            set
            {
                _minimumJBNumber = value;
                RaisePropertyChanged(() => MinimumJBNumber);
            }
        }
        long _minimumWPNumber { get; set; }
        public long MinimumWPNumber
        {
            get { return _minimumWPNumber; }
            set
            {
                _minimumWPNumber = value;
                RaisePropertyChanged(() => MinimumWPNumber);
            }
        }
        /// <summary>
        /// Because the value is a long, a number above int.MaxValue, such as 3000000000, is stored
        /// exactly. An unchecked cast to int would not keep that number.
        /// </summary>
        long _minimumIWONumber { get; set; }
        public long MinimumIWONumber
        {
            get { return _minimumIWONumber; }
            set
            {
                _minimumIWONumber = value;
                RaisePropertyChanged(() => MinimumIWONumber);
            }
        }
        long _minimumPYNumber { get; set; }
        public long MinimumPYNumber
        {
            get { return _minimumPYNumber; }
            set
            {
                _minimumPYNumber = value;
                RaisePropertyChanged(() => MinimumPYNumber);
            }
        }
        long _minimumCBNumber { get; set; }
        public long MinimumCBNumber
        {
            get { return _minimumCBNumber; }
            set
            {
                _minimumCBNumber = value;
                RaisePropertyChanged(() => MinimumCBNumber);
            }
        }
        long _minimumPRONumber { get; set; }
        public long MinimumPRONumber
        {
            get { return _minimumPRONumber; }
            set
            {
                _minimumPRONumber = value;
                RaisePropertyChanged(() => MinimumPRONumber);
            }
        }
        long _minimumBMNumber { get; set; }
        public long MinimumBMNumber
        {
            get { return _minimumBMNumber; }
            set
            {
                _minimumBMNumber = value;
                RaisePropertyChanged(() => MinimumBMNumber);
            }
        }
        long _minimumBMINumber { get; set; }
        public long MinimumBMINumber
        {
            get { return _minimumBMINumber; }
            set
            {
                _minimumBMINumber = value;
                RaisePropertyChanged(() => MinimumBMINumber);
            }
        }
        long _minimumXMLATNumber { get; set; }
        public long MinimumXMLATNumber
        {
            get { return _minimumXMLATNumber; }
            set
            {
                _minimumXMLATNumber = value;
                RaisePropertyChanged(() => MinimumXMLATNumber);
            }
        }
        long _minimumXMLRXNumber { get; set; }
        public long MinimumXMLRXNumber
        {
            get { return _minimumXMLRXNumber; }
            set
            {
                _minimumXMLRXNumber = value;
                RaisePropertyChanged(() => MinimumXMLRXNumber);
            }
        }
        long _minimumXMLOXNumber { get; set; }
        public long MinimumXMLOXNumber
        {
            get { return _minimumXMLOXNumber; }
            set
            {
                _minimumXMLOXNumber = value;
                RaisePropertyChanged(() => MinimumXMLOXNumber);
            }
        }
        long _minimumSINumber { get; set; }
        public long MinimumSINumber
        {
            get { return _minimumSINumber; }
            set
            {
                _minimumSINumber = value;
                RaisePropertyChanged(() => MinimumSINumber);
            }
        }
        long _minimumWQNumber { get; set; }
        public long MinimumWQNumber
        {
            get { return _minimumWQNumber; }
            set
            {
                _minimumWQNumber = value;
                RaisePropertyChanged(() => MinimumWQNumber);
            }
        }
        long _minimumPJBNumber { get; set; }
        public long MinimumPJBNumber
        {
            get { return _minimumPJBNumber; }
            set
            {
                _minimumPJBNumber = value;
                RaisePropertyChanged(() => MinimumPJBNumber);
            }

        }
        long _minimumIJBNumber { get; set; }
        public long MinimumIJBNumber
        {
            get { return _minimumIJBNumber; }
            set
            {
                _minimumIJBNumber = value;
                RaisePropertyChanged(() => MinimumIJBNumber);
            }
        }
        long _minimumIRNumber { get; set; }
        public long MinimumIRNumber
        {
            get { return _minimumIRNumber; }
            set
            {
                _minimumIRNumber = value;
                RaisePropertyChanged(() => MinimumIRNumber);
            }
        }
        /// <summary>
        /// This is the last of the minimum numbers. The members after it are bool flags, ints,
        /// strings and a decimal, all using the same store-then-notify setter.
        /// </summary>
        long _minimumGLANumber { get; set; }
        public long MinimumGLANumber
        {
            get { return _minimumGLANumber; }
            set
            {
                _minimumGLANumber = value;
                RaisePropertyChanged(() => MinimumGLANumber);
            }
        }
        /// <summary>
        /// A bool member starts as false, so every flag below reads false until some code sets it
        /// true.
        /// </summary>
        bool _isNegativeInventoryPresent { get; set; }
        public bool IsNegativeInventoryPresent
        {
            get { return _isNegativeInventoryPresent; }
            set
            {
                _isNegativeInventoryPresent = value;
                RaisePropertyChanged(() => IsNegativeInventoryPresent);
            }
        }
        /// <summary>
        /// No flag setter changes any other flag. For example, turning IsPOSTabEnabled off does not
        /// clear IsNegativeInvRadioEnabled or IsNegativeInventoryPresent, so the caller must set
        /// related flags itself, in whatever order they are needed.
        /// </summary>
        bool _isERPSettingTextBoxEnabled { get; set; }
        public bool IsERPSettingTextBoxEnabled
        {
            get { return _isERPSettingTextBoxEnabled; }
            set
            {
                _isERPSettingTextBoxEnabled = value;
                RaisePropertyChanged(() => IsERPSettingTextBoxEnabled);
            }
        }
        bool _isPOSTabEnabled { get; set; }
        public bool IsPOSTabEnabled
        {
            get { return _isPOSTabEnabled; }
            set
            {
                _isPOSTabEnabled = value;
                RaisePropertyChanged(() => IsPOSTabEnabled);
            }
        }
        bool _isNegativeInvRadioEnabled { get; set; }
        public bool IsNegativeInvRadioEnabled
        {
            get { return _isNegativeInvRadioEnabled; }
            set
            {
                _isNegativeInvRadioEnabled = value;
                RaisePropertyChanged(() => IsNegativeInvRadioEnabled);
            }
        }
        /// <summary>
        /// The sales invoice and sales order flags each come with a Credit variant, but all four
        /// are stored independently. IsSalesInvoiceCreditEnabled can be true while
        /// IsSalesInvoiceEnabled is false, and the same holds for the order pair.
        /// </summary>
        bool _isSalesInvoiceEnabled { get; set; }
        public bool IsSalesInvoiceEnabled
        {
            get { return _isSalesInvoiceEnabled; }
            set
            {
                _isSalesInvoiceEnabled = value;
                RaisePropertyChanged(() => IsSalesInvoiceEnabled);
            }
        }
        bool _isSalesInvoiceCreditEnabled { get; set; }
        public bool IsSalesInvoiceCreditEnabled
        {
            get { return _isSalesInvoiceCreditEnabled; }
            set
            {
                _isSalesInvoiceCreditEnabled = value;
                RaisePropertyChanged(() => IsSalesInvoiceCreditEnabled);
            }
        }
        bool _isSalesOrderEnabled { get; set; }
        public bool IsSalesOrderEnabled
        {
            get { return _isSalesOrderEnabled; }
            set
            {
                _isSalesOrderEnabled = value;
                RaisePropertyChanged(() => IsSalesOrderEnabled);
            }
        }
        bool _isSalesOrderCreditEnabled { get; set; }
        public bool IsSalesOrderCreditEnabled
        {
            get { return _isSalesOrderCreditEnabled; }
            set
            {
                _isSalesOrderCreditEnabled = value;
                RaisePropertyChanged(() => IsSalesOrderCreditEnabled);
            }
        }
        /// <summary>
        /// The flag is stored on its own. Setting it does not change CodeConSeg2CharCountMaximun or
        /// any other value here.
        /// </summary>
        bool _isRecCodeConSeg1CharEnabled { get; set; }
        public bool IsRecCodeConSeg1CharEnabled
        {
            get { return _isRecCodeConSeg1CharEnabled; }
            set
            {
                _isRecCodeConSeg1CharEnabled = value;
                RaisePropertyChanged(() => IsRecCodeConSeg1CharEnabled);
            }
        }
        /// <summary>
        /// Each prefix has separate Edit and ListEdit bools. Nothing here forces a list-edit flag
        /// off when the matching edit flag is off, or the reverse.
        /// </summary>
        bool _isOptLineFieldEdit { get; set; }
        public bool IsOptLineFieldEdit
        {
            get { return _isOptLineFieldEdit; }
            set
            {
                _isOptLineFieldEdit = value;
                RaisePropertyChanged(() => IsOptLineFieldEdit);
            }
        }
        bool _isWAOptLineFieldEdit { get; set; }
        public bool IsWAOptLineFieldEdit
        {
            get { return _isWAOptLineFieldEdit; }
            set
            {
                _isWAOptLineFieldEdit = value;
                RaisePropertyChanged(() => IsWAOptLineFieldEdit);
            }
        }
        bool _isAROptLineFieldEdit { get; set; }
        public bool IsAROptLineFieldEdit
        {
            get { return _isAROptLineFieldEdit; }
            set
            {
                _isAROptLineFieldEdit = value;
                RaisePropertyChanged(() => IsAROptLineFieldEdit);
            }
        }
        bool _isOptLineFieldListEdit { get; set; }
        public bool IsOptLineFieldListEdit
        {
            get { return _isOptLineFieldListEdit; }
            set
            {
                _isOptLineFieldListEdit = value;
                RaisePropertyChanged(() => IsOptLineFieldListEdit);
            }
        }
        bool _isAROptLineFieldListEdit { get; set; }
        public bool IsAROptLineFieldListEdit
        {
            get { return _isAROptLineFieldListEdit; }
            set
            {
                _isAROptLineFieldListEdit = value;
                RaisePropertyChanged(() => IsAROptLineFieldListEdit);
            }
        }
        bool _isWAOptLineFieldListEdit { get; set; }
        public bool IsWAOptLineFieldListEdit
        {
            get { return _isWAOptLineFieldListEdit; }
            set
            {
                _isWAOptLineFieldListEdit = value;
                RaisePropertyChanged(() => IsWAOptLineFieldListEdit);
            }
        }
        /// <summary>
        /// IsOKButtonEnabled is stored, not computed from the other values. It changes only when
        /// code assigns it, so editing a minimum number or a list does not re-evaluate it.
        /// </summary>
        bool _isOKButtonEnabled { get; set; }
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }
        /// <summary>
        /// The maximum is a plain int with no lower bound. Zero or a negative value is stored as
        /// given, and any limit it places on text input depends on what binds to it.
        /// </summary>
        int _codeConSeg2CharCountMaximun { get; set; }
        public int CodeConSeg2CharCountMaximun
        {
            get { return _codeConSeg2CharCountMaximun; ; }
            set
            {
                _codeConSeg2CharCountMaximun = value;
                RaisePropertyChanged(() => CodeConSeg2CharCountMaximun);
            }
        }
        /// <summary>
        /// This is kept separate from CodeConSeg2CharCountMaximun, so setting one of the two
        /// maximums leaves the other unchanged.
        /// </summary>
        int _pCodeConSeg2CharCountMaximun { get; set; }
        public int PCodeConSeg2CharCountMaximun
        {
            get { return _pCodeConSeg2CharCountMaximun; ; }
            set
            {
                _pCodeConSeg2CharCountMaximun = value;
                RaisePropertyChanged(() => PCodeConSeg2CharCountMaximun);
            }
        }
        /// <summary>
        /// As a selected index, the value is stored without checking it against any item count. A
        /// negative value, or one past the end of the options, reaches the view unchanged.
        /// </summary>
        int _dcRoundingSelectedIndex { get; set; }
        public int DCRoundingSelectedIndex
        {
            get { return _dcRoundingSelectedIndex; }
            set
            {
                _dcRoundingSelectedIndex = value;
                RaisePropertyChanged(() => DCRoundingSelectedIndex);
            }
        }

        /// <summary>
        /// The method is held as a plain int rather than an enum. Any integer is accepted, and the
        /// meaning of each value is decided by the code that reads it.
        /// </summary>
        int _depreciationCalculationMethod { get; set; }
        public int DepreciationCalculationMethod
        {
            get { return _depreciationCalculationMethod; }
            set
            {
                _depreciationCalculationMethod = value;
                RaisePropertyChanged(() => DepreciationCalculationMethod);
            }
        }

        /// <summary>
        /// The date is kept as text, so no parsing or culture formatting happens here. Whatever
        /// string the caller builds is what the view shows, and null passes through.
        /// </summary>
        string _lastUpdatedDate { get; set; }
        public string LastUpdatedDate
        {
            get { return _lastUpdatedDate; }
            set
            {
                _lastUpdatedDate = value;
                RaisePropertyChanged(() => LastUpdatedDate);
            }
        }
        /// <summary>
        /// The getter and setter work on _vendorInvoice in the same store-then-notify order as the
        /// rest. A null or unchanged value is stored and still notifies.
        /// </summary>
        public string VendorInvoice
        {
            get { return _vendorInvoice; }
            set
            {
                _vendorInvoice = value;
                RaisePropertyChanged(() => VendorInvoice);
            }
        }
        string _posEFlagTitle { get; set; }
        public string POSEFlagTitle
        {
            // Only null is swapped for the fixed label, and the backing member stays null. After
            // setting null the property reads "(0 Characters)", while any non-null text, however
            // short, is returned as stored.
            get { return _posEFlagTitle ?? "(0 Characters)"; }
            set
            {
                // Setting null still raises PropertyChanged, and listeners then read the fallback
                // label rather than null.
                _posEFlagTitle = value;
                RaisePropertyChanged(() => POSEFlagTitle);
            }
        }
        decimal _denom { get; set; }
        public decimal Denom
        {
            // Zero is turned into 1 on read, so a caller dividing by Denom never divides by zero.
            // After Denom = 0 the getter returns 1, after Denom = 100 it returns 100, and 0.5
            // comes back as 0.5. Negative values are not replaced. Because the stored value stays
            // 0, the fallback applies on every read.
            get { return (_denom != 0) ? _denom : 1; }
            set
            {
                // The raw value is stored, including 0. The notification tells listeners to
                // re-read, and they then get the substituted 1 rather than what was assigned.
                _denom = value;
                RaisePropertyChanged(() => Denom);
            }
        }
        /// <summary>
        /// DenomName is independent of Denom. Changing the divisor does not update the name, so
        /// both must be set when they are meant to match.
        /// </summary>
        string _denomName { get; set; }
        public string DenomName
        {
            get { return _denomName; }
            set
            {
                _denomName = value;
                RaisePropertyChanged(() => DenomName);
            }
        }
        /// <summary>
        /// These flags are named for visibility but typed bool. A XAML Visibility binding would
        /// need a converter to turn true and false into shown and collapsed elements.
        /// </summary>
        bool _apAddFieldGBVisibility { get; set; }
        public bool APAddFieldGBVisibility
        {
            get { return _apAddFieldGBVisibility; }
            set
            {
                _apAddFieldGBVisibility = value;
                RaisePropertyChanged(() => APAddFieldGBVisibility);
            }
        }
        bool _waAddFieldGBVisibility { get; set; }
        public bool WAAddFieldGBVisibility
        {
            get { return _waAddFieldGBVisibility; }
            set
            {
                _waAddFieldGBVisibility = value;
                RaisePropertyChanged(() => WAAddFieldGBVisibility);
            }
        }
        bool _arAddFieldGBVisibility { get; set; }
        public bool ARAddFieldGBVisibility
        {
            get { return _arAddFieldGBVisibility; }
            set
            {
                _arAddFieldGBVisibility = value;
                RaisePropertyChanged(() => ARAddFieldGBVisibility);
            }
        }
        /// <summary>
        /// The dropdown-field flags and the add-field group box flags are separate values. Showing
        /// a dropdown for a prefix does not show its matching add field, or the reverse.
        /// </summary>
        bool _apDropDownFieldVisibility { get; set; }
        public bool APDropDownFieldVisibility
        {
            get { return _apDropDownFieldVisibility; }
            set
            {
                _apDropDownFieldVisibility = value;
                RaisePropertyChanged(() => APDropDownFieldVisibility);
            }
        }
        bool _waDropDownFieldVisibility { get; set; }
        public bool WADropDownFieldVisibility
        {
            get { return _waDropDownFieldVisibility; }
            set
            {
                _waDropDownFieldVisibility = value;
                RaisePropertyChanged(() => WADropDownFieldVisibility);
            }
        }
        bool _arDropDownFieldVisibility { get; set; }
        public bool ARDropDownFieldVisibility
        {
            get { return _arDropDownFieldVisibility; }
            set
            {
                _arDropDownFieldVisibility = value;
                RaisePropertyChanged(() => ARDropDownFieldVisibility);
            }
        }
        /// <summary>
        /// This flag starts false like the others. Setting it raises only its own notification and
        /// changes no other dropdown or group box flag.
        /// </summary>
        bool _apDropDownFieldAddVisibility { get; set; }
        public bool APDropDownFieldAddVisibility
        {
            get { return _apDropDownFieldAddVisibility; }
            set
            {
                _apDropDownFieldAddVisibility = value;
                RaisePropertyChanged(() => APDropDownFieldAddVisibility);
            }
        }
        bool _waDropDownFieldAddVisibility { get; set; }
        #endregion
    }
}
