/*
 * Selects customers for a marketing SMS using the chosen filter flags and sends one text to every
 * checked number through a bulk SMS gateway. The constructor starts async loads of price lists and
 * optional field names. The field-name load sets SelectedField to 0, which in turn loads that
 * field's values. GetCustomer validates the filter and replaces CustomerEntities with the query
 * result, while Credits counts the checked rows and is re-announced wherever selection can change.
 * SendMessage checks the message and selection, reads and decrypts the gateway credentials,
 * refuses when SMS is disabled, and reports success or a gateway error.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.SMS
{
	public class SMSMarketingViewModel : BaseViewModel
	{
		#region FIELDS

		private DateTime _startDate;
		private DateTime _endDate;
		private SMSMarketingDB _smsMarketingdb;
		private CommonAccessDB _commonAccessDB;
		private List<string> _priceList;
		private string _selectedPriceList;
		private List<string> _fieldNameList;
		private int _selectedField;
		private List<string> _fieldDataList;
		private string _selectedFieldData;
		private string _message;
		private ObservableCollection<CustomerMarketingEntity> _customerEntities;
		private CustomerMarketingEntity _selectedCustomer;
		private bool _isAllCustomer;
		private bool _isPricelist;
		private bool _isPurchased;
		private bool _isNotPurchased;
		private bool _isOptionalField;

		#endregion

		#region PROPERTIES
		public DateTime StartDate
		{
			get { return _startDate; }
			set
			{
				_startDate = value;
				RaisePropertyChanged(() => StartDate);
			}
		}
		public DateTime EndDate
		{
			get { return _endDate; }
			set
			{
				_endDate = value;
				RaisePropertyChanged(() => EndDate);
			}
		}
		public List<string> PriceLists
		{
			get { return _priceList; }
			set
			{
				_priceList = value;
				RaisePropertyChanged(() => PriceLists);
			}
		}
		public string SelectedPriceList
		{
			get { return _selectedPriceList; }
			set
			{
				_selectedPriceList = value;
				RaisePropertyChanged(() => SelectedPriceList);
			}
		}
		public List<string> FieldNameList
		{
			get { return _fieldNameList; }
			set
			{
				_fieldNameList = value;
				RaisePropertyChanged(() => FieldNameList);
			}
		}
		public int SelectedField
		{
			get { return _selectedField; }
			set
			{
				_selectedField = value;
				RaisePropertyChanged(() => SelectedField);
				// Every change reloads the value list for that field and clears SelectedFieldData,
				// so a value picked for the previous field is not sent with the new index.
				GetFieldDataList();
			}
		}
		public List<string> FieldDataList
		{
			get { return _fieldDataList; }
			set
			{
				_fieldDataList = value;
				RaisePropertyChanged(() => FieldDataList);
			}
		}
		public string SelectedFieldData
		{
			get { return _selectedFieldData; }
			set
			{
				_selectedFieldData = value;
				RaisePropertyChanged(() => SelectedFieldData);
			}
		}
		public string Message
		{
			get { return _message; }
			set
			{
				_message = value;
				RaisePropertyChanged(() => Message);
			}
		}
		public ObservableCollection<CustomerMarketingEntity> CustomerEntities
		{
			get { return _customerEntities; }
			set
			{
				_customerEntities = value;
				RaisePropertyChanged(() => CustomerEntities);
				// Credits is derived from this collection, so its notification is raised
				// alongside.
				RaisePropertyChanged(() => Credits);
			}
		}
		public CustomerMarketingEntity SelectedCustomer
		{
			get { return _selectedCustomer; }
			set
			{
				_selectedCustomer = value;
				RaisePropertyChanged(() => SelectedCustomer);
			}
		}
		private bool _isSelectAll;
		public bool IsSelectAll
		{
			get { return _isSelectAll; }
			set
			{
				_isSelectAll = value;
				RaisePropertyChanged(() => IsSelectAll);
				// Marks every loaded customer; Credits is raised afterwards because the count is
				// computed from these flags.
				foreach (CustomerMarketingEntity loop in CustomerEntities)
				{
					loop.IsSelected = value;
				}
				RaisePropertyChanged(() => Credits);
			}
		}
		/// <summary>
		/// Counts checked customers on every read, one per recipient. A null list gives 0, which
		/// SendMessage treats as nothing selected.
		/// </summary>
		public int Credits
		{
			get
			{
				if (_customerEntities != null)
					return _customerEntities.Where(c => c.IsSelected).Count();
				return 0;
			}
		}
		public bool IsAllCustomer
		{
			get { return _isAllCustomer; }
			set
			{
				_isAllCustomer = value;
				RaisePropertyChanged(() => IsAllCustomer);
			}
		}
		public bool IsPricelist
		{
			get { return _isPricelist; }
			set
			{
				_isPricelist = value;
				RaisePropertyChanged(() => IsPricelist);
			}
		}
		public bool IsPurchased
		{
			get { return _isPurchased; }
			set
			{
				_isPurchased = value;
				RaisePropertyChanged(() => IsPurchased);
				RaisePropertyChanged(() => IsEnableDates);
			}
		}
		public bool IsNotPurchased
		{
			get { return _isNotPurchased; }
			set
			{
				_isNotPurchased = value;
				RaisePropertyChanged(() => IsNotPurchased);
				RaisePropertyChanged(() => IsEnableDates);
			}
		}
		public bool IsOptionalField
		{
			get { return _isOptionalField; }
			set
			{
				_isOptionalField = value;
				RaisePropertyChanged(() => IsOptionalField);
			}
		}
		public bool IsEnableDates
		{
			// The date pickers are enabled while either purchase filter is on; both of those
			// setters raise this property so the view re-reads it.
			get { return IsPurchased || IsNotPurchased; }
		}

		#endregion

		#region COMMANDS
		public GalaSoft.MvvmLight.CommandWpf.RelayCommand GetCustomerCommand { get; set; }
		public GalaSoft.MvvmLight.CommandWpf.RelayCommand SendMessageCommand { get; set; }
		public GalaSoft.MvvmLight.CommandWpf.RelayCommand OnCheckClickCommand { get; set; }
		#endregion

		public SMSMarketingViewModel()
		{
			_smsMarketingdb = new SMSMarketingDB();
			_commonAccessDB = new CommonAccessDB();

			GetCustomerCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(GetCustomer);
			SendMessageCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(SendMessage);
			OnCheckClickCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(OnCheckClick);

			// Default selections
			IsAllCustomer = true;
			// Defaults the purchase window to the six months ending on the session date.
			StartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-6);
			EndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;

			// Both loaders are async void and return at their first await, so the lists arrive
			// after construction has finished.
			this.GetPriceList();
			this.GetFieldNameList();
		}

		private async void GetPriceList()
		{
			try
			{
				var lstPriceList = await _smsMarketingdb.GetPriceLists();
				PriceLists = new List<string>(lstPriceList);
				// Find returns null when the default price list name is absent, which leaves
				// nothing selected.
				if (PriceLists.Count > 0)
					SelectedPriceList = PriceLists.Find(p => p == SystemVariables.PricelistDefault);
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private async void GetFieldNameList()
		{
			try
			{
				var lstFields = await _smsMarketingdb.GetRecOptionFields();
				FieldNameList = new List<string>(lstFields);
				// The setter runs even if the value is already 0, so this always triggers
				// GetFieldDataList for the first field.
				SelectedField = 0;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private async void GetFieldDataList()
		{
			try
			{
				// Indices 0 to 5 are accepted. A larger index throws, the catch shows the error,
				// and FieldDataList keeps its previous contents.
				if (SelectedField > 5) // There are only 6 fields in DB.
					throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.UnknownFieldNumber);
				var lstFieldData = await _smsMarketingdb.GetFieldData(SelectedField);
				FieldDataList = new List<string>(lstFieldData);
				SelectedFieldData = "";
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		

		private async void GetCustomer()
		{
			try
			{
				// The grid is emptied before validation, so a rejected search leaves no stale
				// results on screen.
				if (CustomerEntities != null)
					CustomerEntities.Clear();

				// The date-order check applies only with a purchase filter. The optional-field
				// value check sits in the else branch, so it runs only when neither purchase
				// filter is set.
				if (IsPurchased || IsNotPurchased)
				{
					if (StartDate > EndDate)
					{
						System.Windows.MessageBox.Show(SystemVariables.SMSMarketingDateValidation, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
						return;
					}
				}
				else if (IsOptionalField && string.IsNullOrEmpty(SelectedFieldData))
				{
					System.Windows.MessageBox.Show(SystemVariables.SMSOptFieldsValidation, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
					return;
				}
					
				// All flags and filter values are passed together in one call, whichever filter is
				// active.
				var lstCustomers = await _smsMarketingdb.GetCustomers(IsAllCustomer, IsPricelist, IsPurchased, IsNotPurchased,
					IsOptionalField, SystemVariables.PL_HomeCurrencyCode, SelectedPriceList, StartDate, EndDate, SelectedField, SelectedFieldData);

				CustomerEntities = new ObservableCollection<CustomerMarketingEntity>(lstCustomers);
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private async void SendMessage()
		{
			try
			{
				if (string.IsNullOrEmpty(Message))
				{
					System.Windows.MessageBox.Show(SystemVariables.SMSMessageValidation, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
					return;
				}
				if (Credits == 0)
				{
					System.Windows.MessageBox.Show(SystemVariables.SMSCustomerValidation, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
					return;
				}

				// Missing control data is reported as SMS not being set up.
				var objControl = await _commonAccessDB.GetSMSControlData();
				if (objControl == null)
					throw new InvalidUserOperationException(ExceptionMessage.SMSNotSetupMessage);
				try
				{
					// If decryption throws, the exception is discarded and the password is used
					// exactly as read.
					objControl.SMSPwd = EncryptionHelper.DecryptString(objControl.SMSPwd, SystemVariables.PL_EncryptKeyOwnership);
				}
				catch
				{
				}
				if (objControl.DisableSMS)
					throw new InvalidUserOperationException(ExceptionMessage.SMSDisabled);

				var blnResult = false;
					var sCellNumber = "";
					// Selected numbers are joined with commas, trimmed and split back into an
					// array. Two selected numbers A and B become "A,B" and then a two-element
					// array.
					foreach (var loop in CustomerEntities.Where(c => c.IsSelected))
					{
						sCellNumber += loop.CellNumber.ToString() + ",";
					}
					sCellNumber = sCellNumber.TrimEnd(',');
					try
					{
						var obj = new SMSGateway();
						// When SMSAPIRunning returns false, no send is attempted; blnResult stays
						// false, and the failure exception further down is thrown.
						if (obj.SMSAPIRunning())
							blnResult = obj.InfobipBulkSMS(objControl.SMSUser, objControl.SMSPwd, objControl.Sender, Message,
								sCellNumber.Split(','));
					}
					catch (Exception ex)
					{
						// Gateway errors whose text contains InfobipBulkError are reported as an
						// invalid cell number; any other error is rethrown with its own message.
						// Both reach the outer catch and are shown through ErrorDialog.
						if (ex.Message.Contains(SystemVariables.InfobipBulkError))
							throw new SMSGatewayException(ExceptionMessage.SMSGatewayInvalidCellNumber);
					throw new SMSGatewayException(ex.Message);
				}

				if (blnResult)
					System.Windows.MessageBox.Show(SystemVariables.MessageSentSuccessMessage, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
				else
					throw new SMSGatewayException("Base URL / API Key failure.");
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private void OnCheckClick()
		{
			// Credits is computed, so after a single row is toggled this command makes the view
			// re-read the count.
			RaisePropertyChanged(() => Credits);
		}

	}
}
