/*
 * Holds the bindable header state for the sales document screen. This includes balance, order,
 * quote and credit summaries, salesperson, delivery location, customer and revision selections,
 * the lists behind the drop-downs and grid columns, the optional fields, attachment labels, and
 * the POD, CRM, LPO and country-specific values. Almost every setter stores into its backing field
 * and raises PropertyChanged through a DevExpress expression, so the view updates whenever a
 * property is assigned. Several setters also do more: they enable buttons from cached numeric tag
 * fields, or call methods in other parts of the class. Those chained calls run on every
 * assignment, so the order in which loading code sets these properties matters.
 */
using DevExpress.Mvvm;
using DevExpress.Office.Utils;
using DevExpress.XtraRichEdit.Layout;
using DevExpress.XtraRichEdit.Model;
using GrapeCity.ActiveReports.Data;
using Microsoft.VisualBasic;
using Newtonsoft.Json;
using Palladium.BusinessService;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Reports;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Dynamic;
using System.IO;
using System.Net.Http;
using System.Net.Mime;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Threading;
using MsgBox = System.Windows.Forms.MessageBox;
using MsgBoxButtons = System.Windows.Forms.MessageBoxButtons;
using MsgBoxResult = System.Windows.Forms.DialogResult;
using Path = System.IO.Path;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {
		#region public
		/// <summary>
		/// The setter never parses the text. Button enablement comes from _accountBalanceTag, which
		/// must already hold the numeric balance before this text is assigned. For example, with
		/// the tag at 1250, setting "1,250.00" copies 1250 into _amountAccountBalance and enables
		/// the button. With the tag at 0, any non-empty text still leaves the button disabled.
		/// </summary>
		public string AccountBalanceText
		{
			get { return _accountBalanceText; }
			set
			{
				_accountBalanceText = value;
				RaisePropertyChanged(() => AccountBalanceText);
				// Empty or null text clears the tag as well as disabling the button, so a stale
				// balance cannot re-enable it on a later non-empty assignment.
				if (string.IsNullOrEmpty(_accountBalanceText))
				{
					_accountBalanceTag = 0;
					IsAccountBalEnabled = false;
				}
				else
				{
					// The cached amount is refreshed from the tag only here. Assigning the tag
					// after the text has no effect until the text is set again.
					_amountAccountBalance = _accountBalanceTag;
					IsAccountBalEnabled = (_amountAccountBalance != 0);
				}

			}
		}

		/// <summary>
		/// Follows the same tag-then-text pattern as AccountBalanceText, using _openTextOrdersTag.
		/// Empty text zeroes that tag and disables the open-orders button. Otherwise the button is
		/// enabled only when the tag is non-zero.
		/// </summary>
		public string OpenOrdersText
		{
			get { return _openOrdersText; }
			set
			{
                _openOrdersText = value;
                RaisePropertyChanged(() => OpenOrdersText);
                if (string.IsNullOrEmpty(_openOrdersText))
                    {
                    _openTextOrdersTag = 0;
                    IsOpenOrdersEnabled = false;
                }
                else
                {
                    // The amount comes from the tag set beforehand, not from the displayed string,
                    // so text such as "0 orders" with a tag of 3 still enables the button.
                    _amountOrdersText = _openTextOrdersTag;
                    IsOpenOrdersEnabled = (_amountOrdersText != 0);
                }

            }
		}

        /// <summary>
        /// Shows the open-quotes summary. Empty text disables the quotes button.
        /// </summary>
        public string OpenQuotesText
        {
            get { return _openQuotesText; }
            set
            {
                _openQuotesText = value;
                RaisePropertyChanged(() => OpenQuotesText);
                if (string.IsNullOrEmpty(_openQuotesText))
                {
                    _openTextOrdersTag = 0;
                    IsOpenQuotesEnabled = false;
                }
                else
                {
                    // Enablement comes from _openQuotesTag, which is copied into
                    // _amountTextQuotes. A tag of 0 leaves the button disabled even when text is
                    // shown.
                    _amountTextQuotes = _openQuotesTag;
                    IsOpenQuotesEnabled = (_amountTextQuotes != 0);
                }
            }
        }

		/// <summary>
		/// Both an empty string and the literal "N/A" disable the available-credit button. In that
		/// branch neither _creditAvailableTag nor _amountCreditAvailable is changed, so they keep
		/// whatever values they held before.
		/// </summary>
		public string CreditAvailableText
		{
			get { return _creditAvailableText; }
			set
			{
				_creditAvailableText = value;
				RaisePropertyChanged(() => CreditAvailableText);
				if (string.IsNullOrEmpty(_creditAvailableText) || _creditAvailableText == "N/A")
				{
					IsAvailableCreditBtnEnabled = false;
				}
				else
				{
					// As with the other summaries, the numeric credit must be placed in
					// _creditAvailableTag before this text is assigned. For example, a tag of 500
					// with text "500.00" enables the button.
					_amountCreditAvailable = _creditAvailableTag;
					IsAvailableCreditBtnEnabled = (_amountCreditAvailable != 0);
				}

			}
		}

		/// <summary>
		/// Held as a string so the view can bind it as a color value. CustName clears it to an
		/// empty string when the customer name is emptied.
		/// </summary>
		public string CreditAvailableColor
		{
			get { return _creditAvailableColor; }
			set
			{
				_creditAvailableColor = value;
				RaisePropertyChanged(() => CreditAvailableColor);
			}
		}

		public Palladium.Entities.StatusTypesEntity SelectedStatusType
		{
			get { return _selectedStatusType; }
			set
			{
				_selectedStatusType = value;
				RaisePropertyChanged(() => SelectedStatusType);
			}
		}

		/// <summary>
		/// The order here is deliberate in effect. SalesPersonChanged runs after the new value is
		/// stored and announced, but before _selectedSalesPersonTag is updated. During that call,
		/// SelectedSalesPerson is the new choice and the tag still holds the previous one.
		/// </summary>
		public string SelectedSalesPerson
		{
			get { return _selectedSalesPerson; }
			set
			{
				_selectedSalesPerson = value;
				RaisePropertyChanged(() => SelectedSalesPerson);
				SalesPersonChanged();
				_selectedSalesPersonTag = SelectedSalesPerson;
			}
		}

        /// <summary>
        /// Selected entry from CreditNoteReasonList; it only stores and notifies.
        /// </summary>
        public string SelectedCreditNote
        {
            get { return _selectedCreditNote; }
            set
            {
                _selectedCreditNote = value;
                RaisePropertyChanged(() => SelectedCreditNote);
            }
        }

        public string VATNoText
		{
			get { return _vatNoText; }
			set
			{
				_vatNoText = value;
				RaisePropertyChanged(() => VATNoText);
			}
		}

		/// <summary>
		/// DeliveryLocationSelectedChanged runs before PropertyChanged is raised. Whatever it
		/// updates is already set by the time the view reacts to the new location, and it also runs
		/// when null is assigned.
		/// </summary>
		public CustomerLocEntity DeliveryLocationSelected
		{
			get { return _deliveryLocationSelected; }
			set
			{
				_deliveryLocationSelected = value;
				DeliveryLocationSelectedChanged();
				RaisePropertyChanged(() => DeliveryLocationSelected);
			}
		}

		/// <summary>
		/// The location control is enabled only while a ship description is present. Setting null
		/// or "" disables it immediately after the change is announced.
		/// </summary>
		public string ShipDescription
		{
			get { return _shipDescription; }
			set
			{
				_shipDescription = value;
				RaisePropertyChanged(() => ShipDescription);
				IsLocationEnabled = !string.IsNullOrEmpty(ShipDescription);
			}
		}

		public string WarehouseInfo
		{
			get { return _warehouseInfo; }
			set
			{
				_warehouseInfo = value;
				RaisePropertyChanged(() => WarehouseInfo);
			}
		}

		public string Reference
		{
			get { return _reference; }
			set
			{
				_reference = value;
				RaisePropertyChanged(() => Reference);
			}
		}

		public string Notes
		{
			get { return _notes; }
			set
			{
				_notes = value;
				RaisePropertyChanged(() => Notes);
			}
		}

		public string AccountNumber
		{
			get { return _accountNumber; }
			set
			{
				_accountNumber = value;
				RaisePropertyChanged(() => AccountNumber);
			}
		}

		public string AccountDescription
		{
			get { return _accountDescription; }
			set
			{
				_accountDescription = value;
				RaisePropertyChanged(() => AccountDescription);
			}
		}

		public string AdditionalInfo
		{
			get { return _additionalInfo; }
			set
			{
				_additionalInfo = value;
				RaisePropertyChanged(() => AdditionalInfo);
			}
		}

		public string CustDesc
		{
			get { return _custDesc; }
			set
			{
				_custDesc = value;
				RaisePropertyChanged(() => CustDesc);
			}
		}

		/// <summary>
		/// There is no equality check, so every assignment, including the same name again, re-runs
		/// GetDocNumberdetailsCRMdetails with the new name and the current DocNumber. DocNumber
		/// should therefore be set before CustName when loading a document.
		/// </summary>
		public string CustName
		{
			get { return _custName; }
			set
			{
				_custName = value;
				RaisePropertyChanged(() => CustName);
				// An empty or null customer name also clears the credit colour, so no highlighting
				// remains from a previous customer.
				if (string.IsNullOrEmpty(value))
				{
					CreditAvailableColor = string.Empty;
				}
				GetDocNumberdetailsCRMdetails(CustName, DocNumber);
			}
		}

		/// <summary>
		/// A second name slot that only stores and notifies; unlike CustName, setting it triggers
		/// no lookup.
		/// </summary>
		public string CustNameTemp
		{
			get { return _custNameTemp; }
			set
			{
				_custNameTemp = value;
				RaisePropertyChanged(() => CustNameTemp);
			}
		}

		public string ChangeCustomerText
		{
			get { return _changeCustomer; }
			set
			{
				_changeCustomer = value;
				RaisePropertyChanged(() => ChangeCustomerText);
			}
		}

        /// <summary>
        /// Unlike the other setters in this file, this one ignores an assignment equal to the
        /// current value. Re-selecting the same revision therefore raises no notification and does
        /// not re-run SelectedRevisionNumberChanged.
        /// </summary>
        public string SelectedRevisionNumber
        {
            get { return _selectedRevisionNumber; }
            set
            {
                if (_selectedRevisionNumber == value) return;
                _selectedRevisionNumber = value;
                RaisePropertyChanged(() => SelectedRevisionNumber);
                SelectedRevisionNumberChanged();
            }
        }

        /// <summary>
        /// This is a plain List, so adding or removing items in place does not update a bound view.
        /// Only assigning a new list raises the change.
        /// </summary>
        public List<string> RevisionNumbers
        {
            get { return _revisionNumbers; }
            set
            {
                _revisionNumbers = value;
                RaisePropertyChanged(() => RevisionNumbers);
            }
        }

        /// <summary>
        /// Source list for SelectedStatusType. As with the other List properties, replace the whole
        /// list to refresh the view.
        /// </summary>
        public List<StatusTypesEntity> StatusTypeList
		{
			get { return _statusTypeList; }
			set
			{
				_statusTypeList = value;
				RaisePropertyChanged(() => StatusTypeList);
			}
		}

        public List<string> CreditNoteReasonList
        {
            get { return _creditNoteReasonList; }
            set
            {
                _creditNoteReasonList = value;
                RaisePropertyChanged(() => CreditNoteReasonList);
            }
        }

		/// <summary>
		/// Backed by _salesList; SelectedSalesPerson holds the chosen entry.
		/// </summary>
		public List<string> SalesPersonsList
		{
			get { return _salesList; }
			set
			{
				_salesList = value;
				RaisePropertyChanged(() => SalesPersonsList);
			}
		}

		public List<string> DepartmentList
		{
			get { return _departmentList; }
			set
			{
				_departmentList = value;
				RaisePropertyChanged(() => DepartmentList);
			}
		}

		public List<string> DeliveryMethodList
		{
			get { return _deliveryMethodList; }
			set
			{
				_deliveryMethodList = value;
				RaisePropertyChanged(() => DeliveryMethodList);
			}
		}

		public List<string> DocumentFormList
		{
			get { return _documentFormList; }
			set
			{
				_documentFormList = value;
				RaisePropertyChanged(() => DocumentFormList);
			}
		}

		/// <summary>
		/// Lists used as drop-down sources for grid columns. As plain Lists, they refresh the view
		/// only when replaced.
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
		
		public List<string> QuantityListGridCol
		{
			get { return _quantityListGridCol; }
			set
			{
				_quantityListGridCol = value;
				RaisePropertyChanged(() => QuantityListGridCol);
			}
		}

		

		/// <summary>
		/// ObservableCollection notifies the view of item adds and removes on its own. This setter
		/// is needed only when the whole collection is swapped. DeliveryLocationSelected is the
		/// chosen item.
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
		/// Names of fields exposed for selection. Item changes notify the view without going
		/// through this setter.
		/// </summary>
		public ObservableCollection<string> FieldNameList
		{
			get { return _fieldNameList; }
			set
			{
				_fieldNameList = value;
				RaisePropertyChanged(() => FieldNameList);
			}
		}

		/// <summary>
		/// Typed as IList, so whether in-place edits reach the view depends on the concrete
		/// collection assigned.
		/// </summary>
		public IList<string> SelectedFieldDataList
		{
			get { return _selectedFieldDataList; }
			set
			{
				_selectedFieldDataList = value;
				RaisePropertyChanged(() => SelectedFieldDataList);
			}
		}

		/// <summary>
		/// An array holding one observable collection per entry. Changes inside each collection
		/// notify the view, but replacing an array element does not. Assign a new array to refresh
		/// every binding.
		/// </summary>
		public ObservableCollection<string>[] FieldDataList
		{
			get { return _fieldDataList; }
			set
			{
				_fieldDataList = value;
				RaisePropertyChanged(() => FieldDataList);
			}
		}

		public ObservableCollection<string> TermsList
		{
			get { return _termsList; }
			set
			{
				_termsList = value;
				RaisePropertyChanged(() => TermsList);
			}
		}

		/// <summary>
		/// A single term record kept next to TermsList, which holds the term choices as strings.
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
		/// RowColChange runs after every assignment, including null and re-selecting the same line,
		/// so it must cope with no line being selected.
		/// </summary>
		public Palladium.Entities.SalesEntity SelectedSalesItem
		{
			get { return _selectedSalesItem; }
			set
			{
				_selectedSalesItem = value;
				RaisePropertyChanged(() => SelectedSalesItem);
				RowColChange();
			}
		}

		/// <summary>
		/// Price rows for the current context; only replacing the collection goes through this
		/// setter.
		/// </summary>
		public ObservableCollection<InvPriceEntity> PriceEntities
		{
			get { return _priceEntities; }
			set
			{
				_priceEntities = value;
				RaisePropertyChanged(() => PriceEntities);
			}
		}

		/// <summary>
		/// Line items of the document. SelectedSalesItem is expected to reference one of these
		/// entries, or null.
		/// </summary>
		public ObservableCollection<Palladium.Entities.SalesEntity> SalesEntities
		{
			get { return _salesEntities; }
			set
			{
				_salesEntities = value;
				RaisePropertyChanged(() => SalesEntities);
			}
		}

		public ObservableCollection<OptFieldsEntity> OptionalFieldsNames
		{
			get { return _optionalFieldNames; }
			set
			{
				_optionalFieldNames = value;
				RaisePropertyChanged(() => OptionalFieldsNames);
			}
		}

		/// <summary>
		/// Tender types available for payment; swapped wholesale through this setter.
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

		public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
		{
			get { return _serialNumbersEntities; }
			set
			{
				_serialNumbersEntities = value;
				RaisePropertyChanged(() => SerialNumbersEntities);
			}
		}

		/// <summary>
		/// Colours held as strings for binding, like CreditAvailableColor.
		/// </summary>
		public string DocNumberBackground
		{
			get { return _docNumberBackground; }
			set
			{
				_docNumberBackground = value;
				RaisePropertyChanged(() => DocNumberBackground);
			}
		}

		public string BuyoutCostBackColor
		{
			get { return _buyoutCostBackColor; }
			set
			{
				_buyoutCostBackColor = value;
				RaisePropertyChanged(() => BuyoutCostBackColor);
			}
		}

        /// <summary>
        /// Visibility flags for the tool strip, the menu strip and the delivery-method label. Each
        /// only stores and notifies.
        /// </summary>
        public bool IsVisibleToolStrip1
        {
            get { return _isVisibleToolStrip1; }
            set
            {
                _isVisibleToolStrip1 = value;
                RaisePropertyChanged(()=>IsVisibleToolStrip1);
            }
        }

        public bool IsVisibleMenuStrip1
        {
            get { return _isVisibleMenuStrip1; }
            set
            {
                _isVisibleMenuStrip1 = value;
                RaisePropertyChanged(() => IsVisibleMenuStrip1); 
            }
        }

        public string DocumentTypeForeColor
        {
            get { return _documentTypeForeColor; }
            set
            {
                _documentTypeForeColor = value; 
                RaisePropertyChanged(() => DocumentTypeForeColor);  
            }
        }

        public bool IsDeliveryMethodLabelVisible
        {
            get { return _isDeliveryMethodLabelVisible; }
            set
            {
               _isDeliveryMethodLabelVisible = value; 
               RaisePropertyChanged(() => IsDeliveryMethodLabelVisible);  
            }
        }

		#region OptionalFields

		/// <summary>
		/// Optional field slot 0 has both a value property and a separate Text property. Slots 1 to
		/// 14 have only a value property.
		/// </summary>
		public string OptionalField0
		{
			get { return _optionalField0; }
			set
			{
				_optionalField0 = value;
				RaisePropertyChanged(() => OptionalField0);
			}
		}

		/// <summary>
		/// Companion text for slot 0, stored and announced independently of OptionalField0.
		/// </summary>
		public string OptionalField0Text
		{
			get { return _optionalField0Text; }
			set
			{
				_optionalField0Text = value;
				RaisePropertyChanged(() => OptionalField0Text);
			}
		}

		public string OptionalField1
		{
			get { return _optionalField1; }
			set
			{
				_optionalField1 = value;
				RaisePropertyChanged(() => OptionalField1);
			}
		}

		public string OptionalField2
		{
			get { return _optionalField2; }
			set
			{
				_optionalField2 = value;
				RaisePropertyChanged(() => OptionalField2);
			}
		}

		public string OptionalField3
		{
			get { return _optionalField3; }
			set
			{
				_optionalField3 = value;
				RaisePropertyChanged(() => OptionalField3);
			}
		}

		public string OptionalField4
		{
			get { return _optionalField4; }
			set
			{
				_optionalField4 = value;
				RaisePropertyChanged(() => OptionalField4);
			}
		}

		public string OptionalField5
		{
			get { return _optionalField5; }
			set
			{
				_optionalField5 = value;
				RaisePropertyChanged(() => OptionalField5);
			}
		}

		public string OptionalField6
		{
			get { return _optionalField6; }
			set
			{
				_optionalField6 = value;
				RaisePropertyChanged(() => OptionalField6);
			}
		}

		public string OptionalField7
		{
			get { return _optionalField7; }
			set
			{
				_optionalField7 = value;
				RaisePropertyChanged(() => OptionalField7);
			}
		}

		public string OptionalField8
		{
			get { return _optionalField8; }
			set
			{
				_optionalField8 = value;
				RaisePropertyChanged(() => OptionalField8);
			}
		}

		public string OptionalField9
		{
			get { return _optionalField9; }
			set
			{
				_optionalField9 = value;
				RaisePropertyChanged(() => OptionalField9);
			}
		}

		public string OptionalField10
		{
			get { return _optionalField10; }
			set
			{
				_optionalField10 = value;
				RaisePropertyChanged(() => OptionalField10);
			}
		}

		public string OptionalField11
		{
			get { return _optionalField11; }
			set
			{
				_optionalField11 = value;
				RaisePropertyChanged(() => OptionalField11);
			}
		}

		/// <summary>
		/// Slots 12 and 13 are DateTime rather than string. Being value types, they default to
		/// DateTime.MinValue instead of null, so code that needs to treat them as unset must check
		/// for that value.
		/// </summary>
		public DateTime OptionalField12
		{
			get { return _optionalField12; }
			set
			{
				_optionalField12 = value;
				RaisePropertyChanged(() => OptionalField12);
			}
		}

		public DateTime OptionalField13
		{
			get { return _optionalField13; }
			set
			{
				_optionalField13 = value;
				RaisePropertyChanged(() => OptionalField13);
			}
		}

		/// <summary>
		/// Last optional field slot, back to a string value like slots 0 to 11.
		/// </summary>
		public string OptionalField14
		{
			get { return _optionalField14; }
			set
			{
				_optionalField14 = value;
				RaisePropertyChanged(() => OptionalField14);
			}
		}

        /// <summary>
        /// Label text for the document attachment control. AttachFileGlyph holds its icon as a
        /// string.
        /// </summary>
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }
        #endregion OptionalFields

        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(()=>AttachFileGlyph);
            }
        }

        /// <summary>
        /// Label and glyph for the POD attachment, kept apart from the document attachment pair
        /// above.
        /// </summary>
        public string PODAttachFileLabel
        {
            get { return _pODattachFileLabel; }
            set
            {
                _pODattachFileLabel = value;
                RaisePropertyChanged(() => PODAttachFileLabel);
            }
        }

        public string PODAttachFileGlyph
        {
            get { return _pODattachFileGlyph; }
            set
            {
                _pODattachFileGlyph = value;
                RaisePropertyChanged(() => PODAttachFileGlyph);
            }
        }

        /// <summary>
        /// Controls whether the bin column is shown in the line grid.
        /// </summary>
        public bool IsVisibleBinColumn
        {
            get
            {
                return _isVisibleBinColumn;
            }
            set
            {
                _isVisibleBinColumn = value;
                RaisePropertyChanged(() => IsVisibleBinColumn);
            }
        }

        /// <summary>
        /// Every assignment copies the flag into IsPODbtnEnabled. The POD button therefore follows
        /// this checkbox, and any value given to IsPODbtnEnabled elsewhere is overwritten the next
        /// time this property is set.
        /// </summary>
        public bool IsPODRequired
        {
            get { return _isPODRequired; }  
            set
            {
                _isPODRequired = value;
                RaisePropertyChanged(() => IsPODRequired);
                IsPODbtnEnabled = IsPODRequired;
            }
        }

        /// <summary>
        /// Visibility and enablement of the POD-required checkbox are separate from its checked
        /// value in IsPODRequired.
        /// </summary>
        public bool IsPODRequiredChkVisible
        {
            get { return _isPODRequiredChkVisible; }
            set
            {
                _isPODRequiredChkVisible = value;
                RaisePropertyChanged(() => IsPODRequiredChkVisible);
            }
        }
        public bool IsPODRequiredEnabled
        {
            get { return _isPODRequiredEnabled; }
            set
            {
                _isPODRequiredEnabled = value;
                RaisePropertyChanged(() => IsPODRequiredEnabled);
            }
        }

        /// <summary>
        /// An auto-property that raises no change notification. A bound view sees only the value
        /// present when the binding first reads it.
        /// </summary>
        public bool IsWorkshop { get; set; }

        /// <summary>
        /// The CRM label, enabled flag, count and visibility are independent properties. Each only
        /// stores and notifies, with no logic linking them here.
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
        /// Holds the EFD invoice record for the current document and announces replacement of the
        /// whole object only.
        /// </summary>
        public EFDInvoiceEntity EFDInvoiceData
        {
            get { return _efdInvoiceEntity; }
            set
            {
                _efdInvoiceEntity = value;
                RaisePropertyChanged(()=>  EFDInvoiceData);
            }
        }
        #region LPO
        /// <summary>
        /// Backed by the field lpo. IsLPONumberVisible controls whether the LPO entry is shown.
        /// </summary>
        public string LPO
        {
            get { return lpo; }
            set
            {
                lpo = value;
                RaisePropertyChanged(()=>LPO); 
            }
        }
        public bool IsLPONumberVisible
        {
            get { return _isLPONumberVisible; }
            set
            {
                _isLPONumberVisible = value;
                RaisePropertyChanged(() => IsLPONumberVisible);  
            }
        }
        #endregion LPO
        #region ZambiaCountry

        /// <summary>
        /// The property shares its type's name, which C# allows. Only assigning a new entity raises
        /// a change; edits to the entity's own members are not announced here.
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
        #endregion ZambiaCountry
		#endregion public
    }
}
