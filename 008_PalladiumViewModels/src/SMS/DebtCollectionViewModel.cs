/*
 * Lists customers with overdue balances, lets the user pick rows and aging buckets, and turns each
 * picked row into an SMS record stored through SMSDebtCollectionsDB. The constructor and every
 * AsAtDateEdit assignment start two async loaders. One fills the customer grid; the other reads
 * aging limits from the first period row to build the four bucket headers. SendDebtSMS validates
 * the template and the selection, and sums the checked buckets per row into the <<Past Due>> tag.
 * It then saves all messages in one call and raises eventCloseDebtCollectionForm.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;


namespace Palladium.ViewModels.SMS
{

	public class DebtCollectionViewModel : BaseViewModel
	{
		#region FIELDS
		private ObservableCollection<SMSDebtCollectionDisplayEntity> _smsDebtCollectionsEntities;
		private SMSDebtCollectionsDB _smsDebtCollectionsdb;
		private ObservableCollection<CoOptEntity> _smsDebtCollectionsPeriods;
		private DateTime _asAtDateEdit;
		private string _messageToSend;
		/// <summary>
		/// Backing stores for the four bucket column headers; GetDebtCollectionPeriods fills them
		/// from the period limits.
		/// </summary>
		private string _period2Header { get; set; }
		private string _period3Header { get; set; }
		private string _period4Header { get; set; }
		private string _period5Header { get; set; }
		private bool _isSelectAll;
		private SMSDebtCollectionDisplayEntity _selectedCustomer;
		private bool _isCurrentChecked;
		private bool _isPeriod2Checked;
		private bool _isPeriod3Checked;
		private bool _isPeriod4Checked;
		private bool _isPeriod5Checked; 
		#endregion

		#region PROPERTIES
		public DateTime MinAsAtDateEdit { get; set; }
		public DateTime MaxAsAtDateEdit { get; set; }
		public string CustomerLabel { get; set; }

		public ObservableCollection<CoOptEntity> SMSDebtCollectionsPeriods
		{
			get { return _smsDebtCollectionsPeriods; }
			set
			{
				_smsDebtCollectionsPeriods = value;
				RaisePropertyChanged(() => SMSDebtCollectionsPeriods);
			}
		}
		public DateTime AsAtDateEdit
		{
			get { return _asAtDateEdit; }
			set
			{
				_asAtDateEdit = value;
				RaisePropertyChanged(() => AsAtDateEdit);
				// Every assignment, including the one in the constructor, restarts both loaders.
				// They run unawaited, so each list is replaced whenever its query finishes.
				GetAllDebtCollections();
				GetDebtCollectionPeriods();
			}
		}
		public string MessageToSend
		{
			get { return _messageToSend; }
			set
			{
				_messageToSend = value;
				RaisePropertyChanged(() => MessageToSend);
			}
		}
		public ObservableCollection<SMSDebtCollectionDisplayEntity> SMSDebtCollectionsEntities
		{
			get { return _smsDebtCollectionsEntities; }
			set
			{
				_smsDebtCollectionsEntities = value;
				RaisePropertyChanged(() => SMSDebtCollectionsEntities);
			}
		}
		public bool IsSelectAll
		{
			get { return _isSelectAll; }
			set
			{
				_isSelectAll = value;
				RaisePropertyChanged(() => IsSelectAll);
				// Pushes the header checkbox state onto every loaded row's IsRowSelected, which is
				// the flag SendDebtSMS reads when building messages.
				foreach (SMSDebtCollectionDisplayEntity loop in SMSDebtCollectionsEntities)
				{
					loop.IsRowSelected = value;
				}
			}
		}
		public SMSDebtCollectionDisplayEntity SelectedCustomer
		{
			get { return _selectedCustomer; }
			set
			{
				_selectedCustomer = value;
				RaisePropertyChanged(() => SelectedCustomer);
			}
		}
		public bool IsCurrentChecked
		{
			get { return _isCurrentChecked; }
			set
			{
				_isCurrentChecked = value;
				RaisePropertyChanged(() => IsCurrentChecked);
			}
		}
		public bool IsPeriod2Checked
		{
			get { return _isPeriod2Checked; }
			set
			{
				_isPeriod2Checked = value;
				RaisePropertyChanged(() => IsPeriod2Checked);
			}
		}
		public bool IsPeriod3Checked
		{
			get { return _isPeriod3Checked; }
			set
			{
				_isPeriod3Checked = value;
				RaisePropertyChanged(() => IsPeriod3Checked);
			}
		}
		public bool IsPeriod4Checked
		{
			get { return _isPeriod4Checked; }
			set
			{
				_isPeriod4Checked = value;
				RaisePropertyChanged(() => IsPeriod4Checked);
			}
		}
		public bool IsPeriod5Checked
		{
			get { return _isPeriod5Checked; }
			set
			{
				_isPeriod5Checked = value;
				RaisePropertyChanged(() => IsPeriod5Checked);
			}
		}
		#endregion

		#region COMMANDS
		public GalaSoft.MvvmLight.Command.RelayCommand InsertTagCommand { get; set; }
		public GalaSoft.MvvmLight.Command.RelayCommand SendDebtSMSCommand { get; set; }

		public delegate void dlgtCloseDebtCollectionForm();
		public event dlgtCloseDebtCollectionForm eventCloseDebtCollectionForm; 
		#endregion

		#region PROPERTIES
		public string Period2Header
		{
			get { return _period2Header; }
			set
			{
				_period2Header = value;
				RaisePropertyChanged(() => Period2Header);
			}
		}
		public string Period3Header
		{
			get { return _period3Header; }
			set
			{
				_period3Header = value;
				RaisePropertyChanged(() => Period3Header);
			}
		}
		public string Period4Header
		{
			get { return _period4Header; }
			set
			{
				_period4Header = value;
				RaisePropertyChanged(() => Period4Header);
			}
		}
		public string Period5Header
		{
			get { return _period5Header; }
			set
			{
				_period5Header = value;
				RaisePropertyChanged(() => Period5Header);
			}
		}
		#endregion

		public DebtCollectionViewModel()
		{
			_smsDebtCollectionsdb = new SMSDebtCollectionsDB();

			// These loaders are async void and return at their first await, so construction does
			// not wait for the data.
			GetAllDebtCollections();
			GetDebtCollectionPeriods();

			CustomerLabel = "Select " + SystemVariables.PL_NameCustomer + "s to Send to:";
			// The template carries the <<Past Due>> tag that SendDebtSMS replaces with each
			// customer's summed amount; InsertTagCommand appends the same tag.
			MessageToSend =
				"Your account is in arrears by <<Past Due>>, please make arrangements to settle immediately. Thank you.";
			
			//Default selections.
			IsPeriod2Checked = true;
			// IsCurrentChecked is left false, so by default only the Period2 to Period5 buckets
			// feed the amount.
			IsPeriod3Checked = true;
			IsPeriod4Checked = true;
			IsPeriod5Checked = true;
			// Setting the date here runs both loaders a second time through the AsAtDateEdit
			// setter; the min and max bounds come from session settings.
			AsAtDateEdit = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
			MinAsAtDateEdit = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted;
			MaxAsAtDateEdit = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;

			InsertTagCommand = new GalaSoft.MvvmLight.Command.RelayCommand(InsertTag);
			SendDebtSMSCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SendDebtSMS);
			
		}

		/// <summary>
		/// Replaces the whole collection rather than editing it, so the grid rebinds through the
		/// property change and earlier row selections are dropped. Errors are shown through
		/// ErrorDialog, because an async void method has no caller to catch them.
		/// </summary>
		private async void GetAllDebtCollections()
		{
			try
			{
				var collections = await _smsDebtCollectionsdb.GetAllDebtCollections();
				SMSDebtCollectionsEntities = new ObservableCollection<SMSDebtCollectionDisplayEntity>(collections);
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private async void GetDebtCollectionPeriods()
		{
			try
			{
				var collections = await _smsDebtCollectionsdb.GetDebtCollectionPeriods();
				SMSDebtCollectionsPeriods = new ObservableCollection<CoOptEntity>(collections);
				// Only the first period row is read, and each header starts one past the previous
				// limit. With RecPeriod1 30, RecPeriod2 60 and RecPeriod3 90, the headers read "1
				// - 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+ Over". An empty result makes
				// the index throw, and the catch shows that as an error.
				Period2Header = (@"1 - " + Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod1) + @" Over");
				Period3Header = (Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod1 + 1) + @" - " + Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod2) +
					@" Over");
				Period4Header = (Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod2 + 1) + @" - " + Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod3) +
					@" Over");
				Period5Header = (Convert.ToString(SMSDebtCollectionsPeriods[0].RecPeriod3 + 1) + @"+ Over");
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private void InsertTag()
		{
			// Appends instead of inserting at a caret position, so the tag always lands at the end
			// of the text.
			MessageToSend += "<<Past Due>>";
		}

		private async void SendDebtSMS()
		{
			try
			{
				var smsMessageEntities = new List<SMSMessagesEntity>();
				var blnCustomerChecked = false;

				// Rejects an empty template before any row is examined.
				if (MessageToSend == string.Empty)
				{
					System.Windows.MessageBox.Show(SystemVariables.SmsDebtMessageValidation, 
										SystemVariables.ApplicationProductName, 
										System.Windows.MessageBoxButton.OK, 
										System.Windows.MessageBoxImage.Warning);
					return;
				}

				for (int i = 0; i < SMSDebtCollectionsEntities.Count; i++)
				{
					if (SMSDebtCollectionsEntities[i].IsRowSelected)
					{
						if (SMSDebtCollectionsEntities[i].CellPhone != string.Empty)
							blnCustomerChecked = true;
						else
						{
							System.Windows.MessageBox.Show(@"Missing " + SystemVariables.PL_NameCustomer + @" cell phone number on line: " + (i + 1) + ".",
								SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK,
							System.Windows.MessageBoxImage.Warning);
							return;
						}
					}
				}

				// Still false here only when no row is selected, since a selected row without a
				// phone has already returned.
				if (!blnCustomerChecked)
				{
					System.Windows.MessageBox.Show(SystemVariables.SmsDebtCustomerSelectionValidation, SystemVariables.ApplicationProductName,
						System.Windows.MessageBoxButton.OK,
						System.Windows.MessageBoxImage.Warning);
					return;
				}

				decimal dblPastDue;
				// The second pass builds one message per selected row. With Current unchecked and
				// Period2 to Period5 checked, balances 0, 100, 50, 0 and 25 sum to 175. That sum
				// is formatted with CurrencyFormat and replaces every <<Past Due>> occurrence.
				for (int i = 0; i < SMSDebtCollectionsEntities.Count; i++)
				{
					if (SMSDebtCollectionsEntities[i].IsRowSelected)
					{
						dblPastDue = 0;

						if (IsCurrentChecked)
							dblPastDue = Convert.ToDecimal(SMSDebtCollectionsEntities[i].Current) + dblPastDue;
						if (IsPeriod2Checked)
							dblPastDue = Convert.ToDecimal(SMSDebtCollectionsEntities[i].Period2) + dblPastDue;
						if (IsPeriod3Checked)
							dblPastDue = Convert.ToDecimal(SMSDebtCollectionsEntities[i].Period3) + dblPastDue;
						if (IsPeriod4Checked)
							dblPastDue = Convert.ToDecimal(SMSDebtCollectionsEntities[i].Period4) + dblPastDue;
						if (IsPeriod5Checked)
							dblPastDue = Convert.ToDecimal(SMSDebtCollectionsEntities[i].Period5) + dblPastDue;

						var amount = dblPastDue.ToString(SystemVariables.CurrencyFormat);

						var messageText = MessageToSend.Replace(@"<<Past Due>>", amount);

						var objMessageEntity = new SMSMessagesEntity();

						objMessageEntity.CellNumber = SMSDebtCollectionsEntities[i].CellPhone;
						objMessageEntity.Message = messageText;
						objMessageEntity.SentBy = CommonProperties.PL_oCurrentUser.UserName;
						objMessageEntity.EnteredDate = DateTime.Now;
						// Each record is created unsent: SentDate null, ServerID empty and
						// IsProcessed false. This method only stores the records and does not
						// contact any gateway itself.
						objMessageEntity.SentDate = null;
						objMessageEntity.ServerID = string.Empty;
						objMessageEntity.IsProcessed = false;
						objMessageEntity.IsReply = false;
						smsMessageEntities.Add(objMessageEntity);
					}
				}

				if (smsMessageEntities != null)
				{
					// All messages are saved in one call, and the close event fires only after
					// that await completes. A failure goes to the catch instead, so the event is
					// not raised.
					await _smsDebtCollectionsdb.AddDebtMessages(smsMessageEntities);

					// send the event to close the form.
					if (eventCloseDebtCollectionForm != null)
						eventCloseDebtCollectionForm();
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

	}

}
