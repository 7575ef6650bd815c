/*
 * Holds the bindable state of the quotation screen: grid column visibility and edit permissions,
 * toolbar and menu switches, payment selection, labels, totals and delivery location. Each
 * property keeps its value in a backing field and raises a change notification so bound view
 * elements refresh. A few setters do more work. Choosing a payment sets the split-payment flag and
 * loads that method's details. The document-info and change-customer flags pass their values on to
 * dependent menu and separator flags. The sales copy count is kept at one or more, and choosing a
 * delivery location runs a change handler before notifying.
 */
namespace Palladium.ViewModels
{
    using System.Windows;
    using System.Windows.Forms;
    using DevExpress.Xpf.Grid;
    using GalaSoft.MvvmLight;
    using DevExpress.Xpf.Core;
    using GalaSoft.MvvmLight.Messaging;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using GalaSoft.MvvmLight.Command;
    using GalaSoft.MvvmLight.Threading;

    using Entities;
    using DataAccess.Repository;
    using Common.Shared;
    using BusinessService;
    using Entities.CommonEntity;

    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Private variables
        #endregion

        #region Properties
        /// <summary>
        /// Like most setters here, this one has no equality check, so every assignment raises a
        /// notification, even one that writes the value the field already holds. Bound grid cells
        /// read this flag to decide whether the location can be edited.
        /// </summary>
        public bool IsAllowEditingLocation
        {
            get { return _isAllowEditingLocation; }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }

        /// <summary>
        /// Grid edit permission for quantity. It is independent of IsQuantityButtonShow, so hiding
        /// the button does not lock the cell, and the reverse holds too.
        /// </summary>
        public bool IsAllowEditingQty
        {
            get { return _isAllowEditingQty; }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }

        /// <summary>
        /// Visibility of the quantity button only. Nothing in this setter changes any edit
        /// permission.
        /// </summary>
        public bool IsQuantityButtonShow
        {
            get { return _isQuantityButtonShow; }
            set
            {
                _isQuantityButtonShow = value;
                RaisePropertyChanged(() => IsQuantityButtonShow);
            }
        }

        /// <summary>
        /// Edit permission for the margin percentage cell. It is kept apart from
        /// IsMarginGridColShow, so a hidden column can still be marked editable.
        /// </summary>
        public bool IsAllowEditingMarginPercentage
        {
            get { return _isAllowEditingMarginPercentage; }
            set
            {
                _isAllowEditingMarginPercentage = value;
                RaisePropertyChanged(() => IsAllowEditingMarginPercentage);
            }
        }


        /// <summary>
        /// Shows or hides the margin column. It is not linked to IsMarginTotalVisible, so callers
        /// must set both flags to keep the column and the total consistent.
        /// </summary>
        public bool IsMarginGridColShow
        {
            get { return _isMarginGridColShow; }
            set
            {
                _isMarginGridColShow = value;
                RaisePropertyChanged(() => IsMarginGridColShow);
            }
        }

        /// <summary>
        /// Visibility of the margin total. It is set on its own and does not follow the column
        /// flag.
        /// </summary>
        public bool IsMarginTotalVisible
        {
            get { return _isMarginTotalVisible; }
            set
            {
                _isMarginTotalVisible = value;
                RaisePropertyChanged(() => IsMarginTotalVisible);
            }
        }

        /// <summary>
        /// Visibility of the tax code column. It is separate from IsVisibleGridColTax, so the code
        /// and the amount columns can be shown independently.
        /// </summary>
        public bool IsVisibleGridColTaxCode
        {
            get { return _isVisibleGridColTaxCode; }
            set
            {
                _isVisibleGridColTaxCode = value;
                RaisePropertyChanged(() => IsVisibleGridColTaxCode);
            }
        }

        public bool IsVisibleGridColTax
        {
            get { return _isVisibleGridColTax; }
            set
            {
                _isVisibleGridColTax = value;
                RaisePropertyChanged(() => IsVisibleGridColTax);
            }
        }

        /// <summary>
        /// Edit permission for the amount cell in the grid.
        /// </summary>
        public bool IsAllowEditingAmount
        {
            get { return _isAllowEditingAmount; }
            set
            {
                _isAllowEditingAmount = value;
                RaisePropertyChanged(() => IsAllowEditingAmount);
            }
        }

        /// <summary>
        /// The setter stores whatever total the caller assigns and does no summing itself, so the
        /// value is only as current as the last assignment.
        /// </summary>
        public decimal MatrixSubTotal
        {
            get { return _matrixSubTotal; }
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }

        /// <summary>
        /// Caption shown beside the document number. The view displays exactly the text assigned,
        /// with no formatting added here.
        /// </summary>
        public string DocNumberLabel
        {
            get { return _docNumberLabel; }
            set
            {
                _docNumberLabel = value;
                RaisePropertyChanged(() => DocNumberLabel);
            }
        }

        /// <summary>
        /// Convert has separate enabled and visible flags (see IsConvertVisible), and neither
        /// setter changes the other.
        /// </summary>
        public bool IsConvertEnabled
        {
            get { return _isConvertEnabled; }
            set
            {
                _isConvertEnabled = value;
                RaisePropertyChanged(() => IsConvertEnabled);
            }
        }

        public bool IsPreviewEnabled
        {
            get { return _isPreviewEnabled; }
            set
            {
                _isPreviewEnabled = value;
                RaisePropertyChanged(() => IsPreviewEnabled);
            }
        }

        /// <summary>
        /// Visibility half of the Convert pair. Assigning it leaves IsConvertEnabled unchanged.
        /// </summary>
        public bool IsConvertVisible
        {
            get { return _isConvertVisible; }
            set
            {
                _isConvertVisible = value;
                RaisePropertyChanged(() => IsConvertVisible);
            }
        }

        /// <summary>
        /// Issue-work button state, with IsVisibleIssueWorkBtn as its separate visibility flag.
        /// </summary>
        public bool IsEnabledIssueWork
        {
            get { return _isEnabledIssueWork; }
            set
            {
                _isEnabledIssueWork = value;
                RaisePropertyChanged(() => IsEnabledIssueWork);
            }
        }

        public bool IsVisibleIssueWorkBtn
        {
            get { return _isVisibleIssueWorkBtn; }
            set
            {
                _isVisibleIssueWorkBtn = value;
                RaisePropertyChanged(() => IsVisibleIssueWorkBtn);
            }
        }

        /// <summary>
        /// The job, used and invoiced quantity columns each have their own flag; none of these
        /// setters touches the others.
        /// </summary>
        public bool IsVisibleJobQtyCol
        {
            get { return _isVisibleJobQtyCol; }
            set
            {
                _isVisibleJobQtyCol = value;
                RaisePropertyChanged(() => IsVisibleJobQtyCol);
            }
        }

        /// <summary>
        /// Edit permission for the used quantity cell. It is independent of IsVisibleUsedQtyCol.
        /// </summary>
        public bool IsAllowEditingUsedQtyCol
        {
            get { return _isAllowEditingUsedQtyCol; }
            set
            {
                _isAllowEditingUsedQtyCol = value;
                RaisePropertyChanged(() => IsAllowEditingUsedQtyCol);
            }
        }

        public bool IsVisibleInvoicedQtyCol
        {
            get { return _isVisibleInvoicedQtyCol; }
            set
            {
                _isVisibleInvoicedQtyCol = value;
                RaisePropertyChanged(() => IsVisibleInvoicedQtyCol);
            }
        }

        public bool IsVisibleUsedQtyCol
        {
            get { return _isVisibleUsedQtyCol; }
            set
            {
                _isVisibleUsedQtyCol = value;
                RaisePropertyChanged(() => IsVisibleUsedQtyCol);
            }
        }

        public bool IsVisibleTechnician
        {
            get { return _isVisibleTechnician; }
            set
            {
                _isVisibleTechnician = value;
                RaisePropertyChanged(() => IsVisibleTechnician);
            }
        }

        public bool IsVisibleSalesPerson
        {
            get { return _isVisibleSalesPerson; }
            set
            {
                _isVisibleSalesPerson = value;
                RaisePropertyChanged(() => IsVisibleSalesPerson);
            }
        }

        /// <summary>
        /// Bound window caption. Null or empty text is stored without any check.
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

        /// <summary>
        /// The tool payment flags are kept apart from IsPaymentVisible and IsPaymentEnabled;
        /// neither pair updates the other.
        /// </summary>
        public bool IsToolPaymentVisible
        {
            get { return _isToolPaymentVisible; }
            set
            {
                _isToolPaymentVisible = value;
                RaisePropertyChanged(() => IsToolPaymentVisible);
            }
        }

        public bool IsToolPaymentEnabled
        {
            get { return _isToolPaymentEnabled; }
            set
            {
                _isToolPaymentEnabled = value;
                RaisePropertyChanged(() => IsToolPaymentEnabled);
            }
        }

        /// <summary>
        /// Assigning a payment first stores and announces it. A non-null value then recomputes the
        /// split flag and loads the method's details, in that order.
        /// </summary>
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set
            {
                _selectedPayment = value;
                RaisePropertyChanged(() => SelectedPayment);

                // Clearing the selection stops here, so IsSplitPaymentEnabled and any details
                // loaded before keep their previous values.
                if (SelectedPayment == null)
                {
                    return;
                }

                // Plain string equality, so it is case-sensitive. For example, if
                // SystemVariables.SplitPayment were "Split", then "split" would leave the flag
                // false.
                IsSplitPaymentEnabled = SelectedPayment == SystemVariables.SplitPayment ? true : false;

                // This runs after the split flag is set, so the flag is already current when
                // GetPaymentMethodDetails runs. It runs on every non-null assignment, including a
                // repeat of the same value.
                GetPaymentMethodDetails();
            }
        }

        /// <summary>
        /// Foreign flag, currency and exchange value are plain stores. The SelectedPayment setter
        /// itself does not assign them.
        /// </summary>
        public bool SelectedPaymentIsForeign
        {
            get { return _selectedPaymentIsForeign; }
            set
            {
                _selectedPaymentIsForeign = value;
                RaisePropertyChanged(() => SelectedPaymentIsForeign);
            }
        }

        public string SelectedPaymentCurrency
        {
            get { return _selectedPaymentCurrency; }
            set
            {
                _selectedPaymentCurrency = value;
                RaisePropertyChanged(() => SelectedPaymentCurrency);
            }
        }

        /// <summary>
        /// No validation is done here, so zero or negative rates are stored as given.
        /// </summary>
        public decimal SelectedPaymentExchangeValue
        {
            get { return _selectedPaymentExchangeValue; }
            set
            {
                _selectedPaymentExchangeValue = value;
                RaisePropertyChanged(() => SelectedPaymentExchangeValue);
            }
        }

        public bool IsPaymentVisible
        {
            get { return _isPaymentVisible; }
            set
            {
                _isPaymentVisible = value;
                RaisePropertyChanged(() => IsPaymentVisible);
            }
        }

        public bool IsPaymentEnabled
        {
            get { return _isPaymentEnabled; }
            set
            {
                _isPaymentEnabled = value;
                RaisePropertyChanged(() => IsPaymentEnabled);
            }
        }

        /// <summary>
        /// Assigning a new collection raises this notification. Adding or removing items in the
        /// same collection is reported by ObservableCollection through its own change events.
        /// </summary>
        public ObservableCollection<TenderTypesEntity> PaymentList
        {
            get { return _paymentList; }
            set
            {
                _paymentList = value;
                RaisePropertyChanged(() => PaymentList);
            }
        }

        /// <summary>
        /// Also written by the SelectedPayment setter, which overwrites any direct assignment the
        /// next time a non-null payment is chosen.
        /// </summary>
        public bool IsSplitPaymentEnabled
        {
            get { return _isSplitPaymentEnabled; }
            set
            {
                _isSplitPaymentEnabled = value;
                RaisePropertyChanged(() => IsSplitPaymentEnabled);
            }
        }

        /// <summary>
        /// Account number text, shown or hidden through IsAccNumberVisible.
        /// </summary>
        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                _accountNumber = value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }

        public bool IsAccNumberVisible
        {
            get { return _isAccNumberVisible; }
            set
            {
                _isAccNumberVisible = value;
                RaisePropertyChanged(() => IsAccNumberVisible);
            }
        }

        /// <summary>
        /// Guarded setter that cascades the new visibility to three dependent flags, and does so
        /// only when the value really changes.
        /// </summary>
        public bool IsChangeDocInfoVisible
        {
            get { return _isChangeDocInfoVisible; }
            set
            {
                // Repeating the current value returns before anything runs, so neither a
                // notification nor the cascade happens.
                if (_isChangeDocInfoVisible == value)
                    return;

                _isChangeDocInfoVisible = value;
                RaisePropertyChanged(() => IsChangeDocInfoVisible);
                // The reference-notes menu item always follows this visibility.
                IsEditChangeReferenceNotesVisible = IsChangeDocInfoVisible;
                // Both separators copy the current IsChangeDocInfoEnabled value, not this flag. A
                // later change to IsChangeDocInfoEnabled alone does not update them; they are
                // refreshed only when this visibility changes.
                IsChangeDocToolStripSeparatorVisible = IsChangeDocInfoEnabled;
                IsEditMenuSeparatorVisible = IsChangeDocInfoEnabled;
            }
        }

        /// <summary>
        /// Account description text, paired with IsAccDescVisible.
        /// </summary>
        public string AccountDescription
        {
            get { return _accountDescription; }
            set
            {
                _accountDescription = value;
                RaisePropertyChanged(() => AccountDescription);
            }
        }

        public bool IsAccDescVisible
        {
            get { return _isAccDescVisible; }
            set
            {
                _isAccDescVisible = value;
                RaisePropertyChanged(() => IsAccDescVisible);
            }
        }

        /// <summary>
        /// Change has separate visible and enabled flags, and neither setter drives the other.
        /// </summary>
        public bool IsChangeVisible
        {
            get { return _isChangeVisible; }
            set
            {
                _isChangeVisible = value;
                RaisePropertyChanged(() => IsChangeVisible);
            }
        }

        public bool IsChangeEnabled
        {
            get { return _isChangeEnabled; }
            set
            {
                _isChangeEnabled = value;
                RaisePropertyChanged(() => IsChangeEnabled);
            }
        }

        /// <summary>
        /// Guarded like its visibility counterpart. It passes changes to the reference-notes
        /// enabled flag only.
        /// </summary>
        public bool IsChangeDocInfoEnabled
        {
            get { return _isChangeDocInfoEnabled; }
            set
            {
                // An unchanged value returns early, so IsEditChangeReferenceNotesEnabled keeps any
                // value written to it directly.
                if (_isChangeDocInfoEnabled == value)
                    return;

                _isChangeDocInfoEnabled = value;
                RaisePropertyChanged(() => IsChangeDocInfoEnabled);
                // The menu item's enabled state follows this flag. A later direct write to that
                // item can still override it until this flag changes again.
                IsEditChangeReferenceNotesEnabled = IsChangeDocInfoEnabled;
            }
        }

        /// <summary>
        /// Set by the IsChangeDocInfoEnabled setter, and also writable on its own.
        /// </summary>
        public bool IsEditChangeReferenceNotesEnabled
        {
            get { return _isEditChangeReferenceNotesEnabled; }
            set
            {
                _isEditChangeReferenceNotesEnabled = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesEnabled);
            }
        }

        /// <summary>
        /// Guarded setter. When the value changes, the File/Edit change-customer command is enabled
        /// to match the visibility.
        /// </summary>
        public bool IsChangeCustomerVisible
        {
            get { return _isChangeCustomerVisible; }
            set
            {
                if (_isChangeCustomerVisible == value)
                    return;

                _isChangeCustomerVisible = value;
                RaisePropertyChanged(() => IsChangeCustomerVisible);

                // Visible means enabled here. Hiding the option also disables it, for example
                // false sets IsFileEditChangeCustEnabled to false.
                IsFileEditChangeCustEnabled = IsChangeCustomerVisible;
            }
        }

        /// <summary>
        /// Driven by IsChangeDocInfoVisible whenever that flag changes.
        /// </summary>
        public bool IsEditChangeReferenceNotesVisible
        {
            get { return _isEditChangeReferenceNotesVisible; }
            set
            {
                _isEditChangeReferenceNotesVisible = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesVisible);
            }
        }

        /// <summary>
        /// Both separator flags are written by the IsChangeDocInfoVisible setter from the
        /// document-info enabled state.
        /// </summary>
        public bool IsChangeDocToolStripSeparatorVisible
        {
            get { return _isChangeDocToolStripSeparatorVisible; }
            set
            {
                _isChangeDocToolStripSeparatorVisible = value;
                RaisePropertyChanged(() => IsChangeDocToolStripSeparatorVisible);
            }
        }

        public bool IsEditMenuSeparatorVisible
        {
            get { return _isEditMenuSeparatorVisible; }
            set
            {
                _isEditMenuSeparatorVisible = value;
                RaisePropertyChanged(() => IsEditMenuSeparatorVisible);
            }
        }

        /// <summary>
        /// Written by the IsChangeCustomerVisible setter and also writable directly.
        /// </summary>
        public bool IsFileEditChangeCustEnabled
        {
            get { return _isFileEditChangeCustEnabled; }
            set
            {
                _isFileEditChangeCustEnabled = value;
                RaisePropertyChanged(() => IsFileEditChangeCustEnabled);
            }
        }

        /// <summary>
        /// Only replacing the entity is announced. Changes made to members of the held TermEntity
        /// do not pass through this setter.
        /// </summary>
        public TermEntity TermSingleEntity
        {
            get { return _termSingleEntity; }
            set
            {
                _termSingleEntity = value;
                RaisePropertyChanged(() => TermSingleEntity);
            }
        }

        /// <summary>
        /// Holds the DevExpress tab item itself, so the view model is tied to that control type.
        /// Assigning a tab lets the view switch pages through the binding.
        /// </summary>
        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        /// <summary>
        /// Enabled state of the remove button, set wholesale by callers.
        /// </summary>
        public bool IsEnabledRemoveBtn
        {
            get { return _isEnabledRemoveBtn; }
            set
            {
                _isEnabledRemoveBtn = value;
                RaisePropertyChanged(() => IsEnabledRemoveBtn);
            }
        }

        /// <summary>
        /// Visibility of the journal section.
        /// </summary>
        public bool IsJournalVisible
        {
            get { return _isJournalVisible; }
            set
            {
                _isJournalVisible = value;
                RaisePropertyChanged(() => IsJournalVisible);
            }
        }

        /// <summary>
        /// A List&lt;string&gt; raises no item events, so a caller must assign a new list for the
        /// view to see changed entries.
        /// </summary>
        public List<string> StatusTypeList
        {
            get { return _statusTypeList; }
            set
            {
                _statusTypeList = value;
                RaisePropertyChanged(() => StatusTypeList);
            }
        }

        /// <summary>
        /// The selected value is not checked against StatusTypeList, so any string, including null,
        /// is stored as given.
        /// </summary>
        public string SelectedStatusType
        {
            get { return _selectedStatusType; }
            set
            {
                _selectedStatusType = value;
                RaisePropertyChanged(() => SelectedStatusType);
            }
        }

        /// <summary>
        /// Whether the status type selector accepts input.
        /// </summary>
        public bool IsStatusTypeEnabled
        {
            get { return _isStatusTypeEnabled; }
            set
            {
                _isStatusTypeEnabled = value;
                RaisePropertyChanged(() => IsStatusTypeEnabled);
            }
        }

        /// <summary>
        /// Column caption text, switched by callers between job and actual quantity wording.
        /// </summary>
        public string LabelOfJobOrActualQty
        {
            get { return _labelOfJobOrActualQty; }
            set
            {
                _labelOfJobOrActualQty = value;
                RaisePropertyChanged(() => LabelOfJobOrActualQty);
            }
        }

        /// <summary>
        /// Edit permission for the serial or lot cell.
        /// </summary>
        public bool IsAllowEditingSerialOrLot
        {
            get { return _isAllowEditingSerialOrLot; }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }

        /// <summary>
        /// Tooltip text for the used quantity column.
        /// </summary>
        public string UsedQtyTooltipText
        {
            get { return _usedQtyTooltipText; }
            set
            {
                _usedQtyTooltipText = value;
                RaisePropertyChanged(() => UsedQtyTooltipText);
            }
        }

        /// <summary>
        /// The colour is held as a string, so whatever the view binds it to must accept or convert
        /// that text.
        /// </summary>
        public string DocumentTypeForeColor
        {
            get { return _documentTypeForeColor; }
            set
            {
                _documentTypeForeColor = value;
                RaisePropertyChanged(() => DocumentTypeForeColor);
            }
        }

        /// <summary>
        /// Visibility of the per-row sales person column.
        /// </summary>
        public bool IsVisibleGridColSalesPerson
        {
            get { return _isVisibleGridColSalesPerson; }
            set
            {
                _isVisibleGridColSalesPerson = value;
                RaisePropertyChanged(() => IsVisibleGridColSalesPerson);
            }
        }

        /// <summary>
        /// Item source for that column. As with StatusTypeList, it must be replaced rather than
        /// changed in place for the grid to refresh.
        /// </summary>
        public List<string> SalesPersonListGridCol
        {
            get { return _salesPersonListGridCol; }
            set
            {
                _salesPersonListGridCol = value;
                RaisePropertyChanged(() => SalesPersonListGridCol);
            }
        }

        /// <summary>
        /// New, Open and View Price have independent enabled flags.
        /// </summary>
        public bool IsNewEnabled
        {
            get { return _isNewEnabled; }
            set
            {
                _isNewEnabled = value;
                RaisePropertyChanged(() => IsNewEnabled);
            }
        }

        public bool IsOpenEnabled
        {
            get { return _isOpenEnabled; }
            set
            {
                _isOpenEnabled = value;
                RaisePropertyChanged(() => IsOpenEnabled);
            }
        }

        public bool IsViewPriceEnabled
        {
            get { return _isViewPriceEnabled; }
            set
            {
                _isViewPriceEnabled = value;
                RaisePropertyChanged(() => IsViewPriceEnabled);
            }
        }

        /// <summary>
        /// Guarded, so repeated refreshes of navigation state raise no extra notifications when the
        /// value is unchanged.
        /// </summary>
        public bool IsPreviousNumberEnabled
        {
            get { return _isPreviousNumberEnabled; }
            set
            {
                if (_isPreviousNumberEnabled == value)
                    return;

                _isPreviousNumberEnabled = value;
                RaisePropertyChanged(() => IsPreviousNumberEnabled);
            }
        }

        /// <summary>
        /// Same guard as the previous-number flag; the two are set independently.
        /// </summary>
        public bool IsNextNumberEnabled
        {
            get { return _isNextNumberEnabled; }
            set
            {
                if (_isNextNumberEnabled == value)
                    return;

                _isNextNumberEnabled = value;
                RaisePropertyChanged(() => IsNextNumberEnabled);
            }
        }

        public bool IsAttachFileEnabled
        {
            get { return _isAttachFileEnabled; }
            set
            {
                _isAttachFileEnabled = value;
                RaisePropertyChanged(() => IsAttachFileEnabled);
            }
        }

        /// <summary>
        /// The notification fires after clamping, so the view reads back the corrected value. For
        /// example, a bound field that writes 0 or -3 shows 1, while 2 is kept as is.
        /// </summary>
        public int NoOfSalesCopy
        {
            get { return _noOfSalesCopy; }
            set
            {
                // If invalid value, default value is 1
                if (value <= 0)
                {
                    value = 1;
                }

                _noOfSalesCopy = value;
                RaisePropertyChanged(() => NoOfSalesCopy);
            }
        }

        public bool IsVisibleBinColumn
        {
            get { return _isVisibleBinColumn; }
            set
            {
                _isVisibleBinColumn = value;
                RaisePropertyChanged(() => IsVisibleBinColumn);
            }
        }

        /// <summary>
        /// CRM label, count, enabled and visible flags are all independent stores, and setting
        /// CRMCount does not rewrite CRMLabel.
        /// </summary>
        public string CRMLabel
        {
            get { return _cRMLabel; }
            set
            {
                _cRMLabel = value;
                RaisePropertyChanged(() => CRMLabel);
            }
        }

        public bool IsCRMEnabled
        {
            get { return _isCRMEnabled; }
            set
            {
                _isCRMEnabled = value;
                RaisePropertyChanged(() => IsCRMEnabled);
            }
        }

        public int CRMCount
        {
            get { return _cRMCount; }
            set
            {
                _cRMCount = value;
                RaisePropertyChanged(() => CRMCount);
            }
        }

        public bool IsCRMVisible
        {
            get { return _isCRMVisible; }
            set
            {
                _isCRMVisible = value;
                RaisePropertyChanged(() => IsCRMVisible);
            }
        }

        /// <summary>
        /// The property name differs from its backing field name. The notification uses the
        /// property name, which is the one bindings see.
        /// </summary>
        public EFDInvoiceEntity EFDInvoiceData
        {
            get { return _efdInvoiceEntity; }
            set
            {
                _efdInvoiceEntity = value;
                RaisePropertyChanged(() => EFDInvoiceData);
            }
        }

        /// <summary>
        /// LPO text is stored and announced without validation.
        /// </summary>
        public string LPO
        {
            get { return lpo; }
            set
            {
                lpo = value;
                RaisePropertyChanged(() => LPO);
            }
        }

        /// <summary>
        /// Country-specific helper entity held for the current transaction. Replacing it notifies,
        /// but changes to its members do not.
        /// </summary>
        public ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity
        {
            get { return _zambiaCountryTransactionHelperEntity; }
            set
            {
                _zambiaCountryTransactionHelperEntity = value;
                RaisePropertyChanged(() => ZambiaCountryTransactionHelperEntity);
            }
        }

        /// <summary>
        /// Kenyan counterpart of the Zambian helper, set and announced the same way.
        /// </summary>
        public KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity
        {
            get { return _kenyaCountryTransactionHelperEntity; }
            set
            {
                _kenyaCountryTransactionHelperEntity = value;
                RaisePropertyChanged(() => KenyaCountryTransactionHelperEntity);
            }
        }

        /// <summary>
        /// Visibility of the adjust option.
        /// </summary>
        public bool IsAdjustVisible
        {
            get { return _isAdjustVisible; }
            set
            {
                _isAdjustVisible = value;
                RaisePropertyChanged(() => IsAdjustVisible);
            }
        }

        /// <summary>
        /// Choices for the delivery location selector. Replacing the list does not clear or check
        /// DeliveryLocationSelected.
        /// </summary>
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get { return _deliveryLocationList; }
            set
            {
                _deliveryLocationList = value;
                RaisePropertyChanged(() => DeliveryLocationList);
            }
        }

        /// <summary>
        /// Unlike the other setters, this one runs a handler between storing the value and
        /// notifying. Null is passed through to the handler without any guard.
        /// </summary>
        public CustomerLocEntity DeliveryLocationSelected
        {
            get { return _deliveryLocationSelected; }
            set
            {
                _deliveryLocationSelected = value;

                // Runs before the notification, so the handler already sees the new selection, and
                // any properties it sets are announced before this one.
                DeliveryLocationSelectedChanged();

                RaisePropertyChanged(() => DeliveryLocationSelected);
            }
        }

        /// <summary>
        /// Shipping description text. Whether it can be typed into is controlled by
        /// IsShipDescriptionReadOnly.
        /// </summary>
        public string ShipDescription
        {
            get { return _shipDescription; }
            set
            {
                _shipDescription = value;
                RaisePropertyChanged(() => ShipDescription);
            }
        }

        /// <summary>
        /// Read-only state of the ship description field, kept apart from
        /// IsDeliveryLocationEnabled.
        /// </summary>
        public bool IsShipDescriptionReadOnly
        {
            get { return _isShipDescriptionReadOnly; }
            set
            {
                _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }


        /// <summary>
        /// Enabled state of the delivery location selector. Disabling it leaves the current
        /// selection unchanged.
        /// </summary>
        public bool IsDeliveryLocationEnabled
        {
            get { return _isDeliveryLocationEnabled; }
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);
            }
        }
        #endregion
    }
}
