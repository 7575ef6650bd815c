/*
 * Holds the bindable state of the form setup screen's printer and document settings: checkbox
 * flags, combo box positions, document names and form strings, selected document entities, list
 * collections and grid column widths. Each settable property stores its backing field and then
 * raises a change notification through the base class's RaisePropertyChanged, so bound controls
 * refresh. Each printer or job checkbox is tied one way to a paired combo index: turning the
 * checkbox on clears that combo's selection to -1, but picking a combo item never changes the
 * checkbox. The name lists, printer lists, type lists, PTBL rows and current form sets have
 * getters only, so their instances stay fixed for bindings and only their contents change.
 */
namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// Visibility flags for the invoice and receipt document edit panels. Each set raises its
        /// notification even when the value is unchanged, so a binding refreshes on every
        /// assignment.
        /// </summary>
        public bool IsInvDocEditPanelVisible { get { return _IsInvDocEditPanelVisible; } set { _IsInvDocEditPanelVisible = value; RaisePropertyChanged(() => IsInvDocEditPanelVisible); } }
        public bool IsReceiptDocEditPanelVisible { get { return _IsReceiptDocEditPanelVisible; } set { _IsReceiptDocEditPanelVisible = value; RaisePropertyChanged(() => IsReceiptDocEditPanelVisible); } }
        /// <summary>
        /// Checkbox flag paired with CboInvDocPrinterSelectedIndex. Setting it true while the combo
        /// has an item selected clears the combo to -1. Setting it false leaves the combo as it is,
        /// so unticking does not bring back an earlier printer choice.
        /// </summary>
        public bool IsChkInvDocPrinter
        {
            get { return _IsChkInvDocPrinter; }
            set
            {
                _IsChkInvDocPrinter = value;
                // The >= 0 test skips the reset when the combo already has no selection, which
                // avoids a second notification for that index. Example: with index 2, setting true
                // gives -1; with index -1, setting true changes nothing.
                if (value && CboInvDocPrinterSelectedIndex >= 0)
                {
                    // The combo is cleared through its property, not its field, so the combo's own
                    // notification fires first and the checkbox's notification follows below.
                    CboInvDocPrinterSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkInvDocPrinter);
            }
        }
        /// <summary>
        /// Applies the same rule as the invoice flag to the receipt printer combo.
        /// </summary>
        public bool IsChkReceiptDocPrinter
        {
            get { return _IsChkReceiptDocPrinter; }
            set
            {
                _IsChkReceiptDocPrinter = value;
                if (value && CboReceiptDocPrinterSelectedIndex >= 0)
                {
                    CboReceiptDocPrinterSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkReceiptDocPrinter);
            }
        }
        /// <summary>
        /// Applies the same rule to the label printer combo. The three printer flags are
        /// independent, so clearing one combo leaves the other two untouched.
        /// </summary>
        public bool IsChkLblDocPrinter
        {
            get { return _IsChkLblDocPrinter; }
            set
            {
                _IsChkLblDocPrinter = value;
                if (value && CboLblDocPrinterSelectedIndex >= 0)
                {
                    CboLblDocPrinterSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkLblDocPrinter);
            }
        }

        /// <summary>
        /// Position in the invoice printer combo, where -1 means no selection. Setting it never
        /// touches IsChkInvDocPrinter, so picking a printer while the checkbox is ticked leaves
        /// both in place.
        /// </summary>
        public int CboInvDocPrinterSelectedIndex
        {
            get { return _CboInvDocPrinterSelectedIndex; }
            set
            {
                _CboInvDocPrinterSelectedIndex = value;
                RaisePropertyChanged(() => CboInvDocPrinterSelectedIndex);
            }
        }

        public int CboReceiptDocPrinterSelectedIndex
        {
            get { return _CboReceiptDocPrinterSelectedIndex; }
            set
            {
                _CboReceiptDocPrinterSelectedIndex = value;
                RaisePropertyChanged(() => CboReceiptDocPrinterSelectedIndex);
            }
        }

        public int CboLblDocPrinterSelectedIndex
        {
            get { return _CboLblDocPrinterSelectedIndex; }
            set
            {
                _CboLblDocPrinterSelectedIndex = value;
                RaisePropertyChanged(() => CboLblDocPrinterSelectedIndex);
            }
        }

        /// <summary>
        /// The five IsChkWS flags that follow use the same pattern. Each one clears its own combo
        /// (invoice job, process job, quotation, WIP or serviceable item) to -1 when it is turned
        /// on.
        /// </summary>
        public bool IsChkWSIJB
        {
            get { return _IsChkWSIJB; }
            set
            {
                _IsChkWSIJB = value;
                if (value && CboInvoiceJobSelectedIndex >= 0)
                {
                    CboInvoiceJobSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkWSIJB);
            }
        }
        /// <summary>
        /// Index for the invoice job combo. -1 is the value written here when IsChkWSIJB is set
        /// true.
        /// </summary>
        public int CboInvoiceJobSelectedIndex
        {
            get { return _CboInvoiceJobSelectedIndex; }
            set
            {
                _CboInvoiceJobSelectedIndex = value;
                RaisePropertyChanged(() => CboInvoiceJobSelectedIndex);
            }
        }
        public bool IsChkWSPJB
        {
            get { return _IsChkWSPJB; }
            set
            {
                _IsChkWSPJB = value;
                if (value && CboProcessJobSelectedIndex >= 0)
                {
                    CboProcessJobSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkWSPJB);
            }
        }
        /// <summary>
        /// Index for the process job combo. IsChkWSPJB resets it to -1, and setting it does not
        /// change the flag back.
        /// </summary>
        public int CboProcessJobSelectedIndex
        {
            get { return _CboProcessJobSelectedIndex; }
            set
            {
                _CboProcessJobSelectedIndex = value;
                RaisePropertyChanged(() => CboProcessJobSelectedIndex);
            }
        }
        public bool IsChkWSQU
        {
            get { return _IsChkWSQU; }
            set
            {
                _IsChkWSQU = value;
                if (value && CboQuotationSelectedIndex >= 0)
                {
                    CboQuotationSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkWSQU);
            }
        }
        /// <summary>
        /// Index for the quotation combo. IsChkWSQU resets it to -1 and nothing else.
        /// </summary>
        public int CboQuotationSelectedIndex
        {
            get { return _CboQuotationSelectedIndex; }
            set
            {
                _CboQuotationSelectedIndex = value;
                RaisePropertyChanged(() => CboQuotationSelectedIndex);
            }
        }
        public bool IsChkWSWIP
        {
            get { return _IsChkWSWIP; }
            set
            {
                _IsChkWSWIP = value;
                if (value && CboWIPSelectedIndex >= 0)
                {
                    CboWIPSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkWSWIP);
            }
        }
        /// <summary>
        /// Index for the WIP combo. IsChkWSWIP clears it to -1 when turned on.
        /// </summary>
        public int CboWIPSelectedIndex
        {
            get { return _CboWIPSelectedIndex; }
            set
            {
                _CboWIPSelectedIndex = value;
                RaisePropertyChanged(() => CboWIPSelectedIndex);
            }
        }
        public bool IsChkWSSI
        {
            get { return _IsChkWSSI; }
            set
            {
                _IsChkWSSI = value;
                if (value && CboServiceableItemSelectedIndex >= 0)
                {
                    CboServiceableItemSelectedIndex = -1;
                }
                RaisePropertyChanged(() => IsChkWSSI);
            }
        }
        /// <summary>
        /// Index for the serviceable item combo. IsChkWSSI clears it to -1 when turned on.
        /// </summary>
        public int CboServiceableItemSelectedIndex
        {
            get { return _CboServiceableItemSelectedIndex; }
            set
            {
                _CboServiceableItemSelectedIndex = value;
                RaisePropertyChanged(() => CboServiceableItemSelectedIndex);
            }
        }
        /// <summary>
        /// Title strings bound by the view. They are stored without validation, so null or empty
        /// text is passed to the bindings as is.
        /// </summary>
        public string WindowTitle
        {
            get { return _WindowTitle; }
            set
            {
                _WindowTitle = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }
        public string VoucherLabelTitle
        {
            get { return _VoucherLabelTitle; }
            set
            {
                _VoucherLabelTitle = value;
                RaisePropertyChanged(() => VoucherLabelTitle);
            }
        }

        /// <summary>
        /// Each document kind (SO, invoice, receipt, label) has its own name property and its own
        /// form string. Setting one never changes another.
        /// </summary>
        public string SODocName
        {
            get { return _SODocName; }
            set
            {
                _SODocName = value;
                RaisePropertyChanged(() => SODocName);
            }
        }

        public string SODocForm
        {
            get { return _SODocForm; }
            set
            {
                _SODocForm = value;
                RaisePropertyChanged(() => SODocForm);
            }
        }

        public string InvDocName
        {
            get { return _InvDocName; }
            set
            {
                _InvDocName = value;
                RaisePropertyChanged(() => InvDocName);
            }
        }

        public string ReceiptDocName
        {
            get { return _ReceiptDocName; }
            set
            {
                _ReceiptDocName = value;
                RaisePropertyChanged(() => ReceiptDocName);
            }
        }

        /// <summary>
        /// A second invoice name string, separate from InvDocName. Nothing in these properties
        /// copies a value between the two, so each must be assigned explicitly.
        /// </summary>
        public string InvDocNameOldValue
        {
            get { return _InvDocNameOldValue; }
            set
            {
                _InvDocNameOldValue = value;
                RaisePropertyChanged(() => InvDocNameOldValue);
            }
        }

        /// <summary>
        /// Despite its Inv prefix, this is a separate string from InvDocNameOldValue. No code here
        /// links it to ReceiptDocName.
        /// </summary>
        public string InvReceiptNameOldValue
        {
            get { return _InvReceiptNameOldValue; }
            set
            {
                _InvReceiptNameOldValue = value;
                RaisePropertyChanged(() => InvReceiptNameOldValue);
            }
        }

        public string LblDocName
        {
            get { return _LblDocName; }
            set
            {
                _LblDocName = value;
                RaisePropertyChanged(() => LblDocName);
            }
        }
        /// <summary>
        /// Label counterpart of the other old-value strings. It is only stored and notified here,
        /// with no comparison against LblDocName.
        /// </summary>
        public string LblDocNameOldValue
        {
            get { return _LblDocNameOldValue; }
            set
            {
                _LblDocNameOldValue = value;
                RaisePropertyChanged(() => LblDocNameOldValue);
            }
        }

        public string SODocNameOldValue
        {
            get { return _SODocNameOldValue; }
            set
            {
                _SODocNameOldValue = value;
                RaisePropertyChanged(() => SODocNameOldValue);
            }
        }

        /// <summary>
        /// Form strings for invoice, receipt and label documents. Like the names, they accept any
        /// string, including null.
        /// </summary>
        public string InvDocForm
        {
            get { return _InvDocForm; }
            set
            {
                _InvDocForm = value;
                RaisePropertyChanged(() => InvDocForm);
            }
        }

        public string ReceiptDocForm
        {
            get { return _ReceiptDocForm; }
            set
            {
                _ReceiptDocForm = value;
                RaisePropertyChanged(() => ReceiptDocForm);
            }
        }

        public string LblDocForm
        {
            get { return _LblDocForm; }
            set
            {
                _LblDocForm = value;
                RaisePropertyChanged(() => LblDocForm);
            }
        }

        /// <summary>
        /// These lists have getters only, so the collection instances cannot be swapped through
        /// these properties. Bound controls see changes through the collections' own add, remove
        /// and reset notifications, and no property notification is raised for them.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<string> FormInvDocsNameList
        {
            get { return _FormInvDocsNameList; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> FormReceiptDocsNameList
        {
            get { return _FormReceiptDocsNameList; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> FormLblDocsNameList
        {
            get { return _FormLblDocsNameList; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> FormSODocsNameList
        {
            get { return _FormSODocsNameList; }
        }

        /// <summary>
        /// InstalledPrinters and PTBLPrinters are fixed references in the same way. The printer
        /// combo indexes are plain positions and are not updated when a list changes, so clearing
        /// or reordering a list can leave a stale index.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<string> InstalledPrinters
        {
            get { return _InstalledPrinters; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> PTBLPrinters
        {
            get { return _PTBLPrinters; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> InvoiceDocTypeList
        {
            get { return _InvoiceDocTypeList; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> ReceiptDocTypeList
        {
            get { return _ReceiptDocTypeList; }
        }
        public System.Collections.ObjectModel.ObservableCollection<string> SalesOrderDocTypeList
        {
            get { return _SalesOrderDocTypeList; }
        }
        /// <summary>
        /// The current form set objects are exposed read-only. Any change happens on their own
        /// members, and no notification for these three properties is raised here.
        /// </summary>
        public HelperClasses.FormsSets CurrentFormsSets
        {
            get { return _CurrentFormsSets; }
        }

        public HelperClasses.FormDocSets CurrentFormDocSets
        {
            get { return _CurrentFormDocSets; }
        }
        public HelperClasses.FormLabelDocSets CurrentLabelFormDocSets
        {
            get { return _CurrentLabelFormDocSets; }
        }
        /// <summary>
        /// Unlike the name lists, the entity lists have setters. Assigning a new collection
        /// replaces the instance and raises a notification so bound grids rebind to it.
        /// SelectedInvDoc is not cleared at that point, so it can still refer to an entity from the
        /// replaced list.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Entities.FormDocsEntity> InvDocList
        {
            get { return _InvDocList; }
            set
            {
                _InvDocList = value;
                RaisePropertyChanged(() => InvDocList);
            }
        }
        public System.Collections.ObjectModel.ObservableCollection<Entities.FormDocsEntity> ReceiptDocList
        {
            get { return _ReceiptDocList; }
            set
            {
                _ReceiptDocList = value;
                RaisePropertyChanged(() => ReceiptDocList);
            }
        }
        public System.Collections.ObjectModel.ObservableCollection<Entities.FormLabelDocsEntity> LblDocList
        {
            get { return _LblDocList; }
            set
            {
                _LblDocList = value;
                RaisePropertyChanged(() => LblDocList);
            }
        }

        /// <summary>
        /// Selected entity for each grid. It is stored as given, including null, with no check that
        /// it belongs to the current list.
        /// </summary>
        public Entities.FormDocsEntity SelectedInvDoc
        {
            get { return _SelectedInvDoc; }
            set
            {
                _SelectedInvDoc = value;
                RaisePropertyChanged(() => SelectedInvDoc);
            }
        }
        public Entities.FormDocsEntity SelectedReceiptDoc
        {
            get { return _SelectedReceiptDoc; }
            set
            {
                _SelectedReceiptDoc = value;
                RaisePropertyChanged(() => SelectedReceiptDoc);
            }
        }
        public Entities.FormLabelDocsEntity SelectedLblDoc
        {
            get { return _SelectedLblDoc; }
            set
            {
                _SelectedLblDoc = value;
                RaisePropertyChanged(() => SelectedLblDoc);
            }
        }

        /// <summary>
        /// The sales order list and its selection follow the same replace-and-notify rule as the
        /// invoice, receipt and label lists.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Entities.FormDocsEntity> SODocList
        {
            get { return _SODocList; }
            set
            {
                _SODocList = value;
                RaisePropertyChanged(() => SODocList);
            }
        }
        public Entities.FormDocsEntity SelectedSODoc
        {
            get { return _SelectedSODoc; }
            set
            {
                _SelectedSODoc = value;
                RaisePropertyChanged(() => SelectedSODoc);
            }
        }

        /// <summary>
        /// Row positions for the SO, invoice and receipt lists, kept apart from the Selected entity
        /// properties. No code here keeps an index and its entity in step, so setting one leaves
        /// the other unchanged.
        /// </summary>
        public int SoDOCSelectedIndex
        {
            get { return _SoDOCSelectedIndex; }
            set
            {
                _SoDOCSelectedIndex = value;
                RaisePropertyChanged(() => SoDOCSelectedIndex);
            }
        }
        public int InvDOCSelectedIndex
        {
            get { return _InvDOCSelectedIndex; }
            set
            {
                _InvDOCSelectedIndex = value;
                RaisePropertyChanged(() => InvDOCSelectedIndex);
            }
        }
        public int ReceiptDOCSelectedIndex
        {
            get { return _ReceiptDOCSelectedIndex; }
            set
            {
                _ReceiptDOCSelectedIndex = value;
                RaisePropertyChanged(() => ReceiptDOCSelectedIndex);
            }
        }

        /// <summary>
        /// Positions in the document name combos, separate from the row indexes above and from the
        /// entity selections. No checkbox resets these, so they change only when their setters are
        /// called.
        /// </summary>
        public int CboInvDocNameSelectedIndex
        {
            get { return _CboInvDocNameSelectedIndex; }
            set
            {
                _CboInvDocNameSelectedIndex = value;
                RaisePropertyChanged(() => CboInvDocNameSelectedIndex);
            }
        }

        public int CboReceiptDocNameSelectedIndex
        {
            get { return _CboReceiptDocNameSelectedIndex; }
            set
            {
                _CboReceiptDocNameSelectedIndex = value;
                RaisePropertyChanged(() => CboReceiptDocNameSelectedIndex);
            }
        }

        public int CboLblDocNameSelectedIndex
        {
            get { return _CboLblDocNameSelectedIndex; }
            set
            {
                _CboLblDocNameSelectedIndex = value;
                RaisePropertyChanged(() => CboLblDocNameSelectedIndex);
            }
        }

        public int CboSODocNameSelectedIndex
        {
            get { return _CboSODocNameSelectedIndex; }
            set
            {
                _CboSODocNameSelectedIndex = value;
                RaisePropertyChanged(() => CboSODocNameSelectedIndex);
            }
        }

        /// <summary>
        /// PTBL entity rows, read-only like the other fixed collections. Edits reach the view only
        /// through the collection's own notifications.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Entities.FormsPTBLEntity> FormPTBLData
        {
            get { return _FormPTBLData; }
        }

        /// <summary>
        /// Holds the selected DevExpress DXTabItem object itself rather than its position. Like the
        /// other setters, it stores null without a check.
        /// </summary>
        public DevExpress.Xpf.Core.DXTabItem SelectedTabPage
        {
            get { return _SelectedTabPage; }
            set
            {
                _SelectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        /// <summary>
        /// Widths for the name, type and form columns are plain integers, with a notification
        /// raised on every set. No range is enforced, so zero or negative values pass straight to
        /// the binding.
        /// </summary>
        public int NameColumnWidth { get { return _NameColumnWidth; } set { _NameColumnWidth = value; RaisePropertyChanged(() => NameColumnWidth); } }

        public int TypeColumnWidth { get { return _TypeColumnWidth; } set { _TypeColumnWidth = value; RaisePropertyChanged(() => TypeColumnWidth); } }

        public int FormColumnWidth { get { return _FormColumnWidth; } set { _FormColumnWidth = value; RaisePropertyChanged(() => FormColumnWidth); } }
    }
}
