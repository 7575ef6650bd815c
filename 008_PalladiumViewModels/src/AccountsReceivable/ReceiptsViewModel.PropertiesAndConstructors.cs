/*
 * Holds the bindable state and startup wiring for the receipts screen and its receipts picker:
 * flags that enable or show controls, the picker's account filter, date range and search text, the
 * picker grid rows and the chosen receipt. Each setter stores its value and raises change
 * notification, and a few also start work: changing the account refreshes the picker, changing the
 * search text refilters the rows, and choosing a receipt records its pay id and toggles the OK
 * button. Both constructors store their context first and then call Initialization, which creates
 * the repositories, binds the commands and starts loading. The events let the view open and close
 * dialogs. AccountList and AccountNumberList are parallel lists that must stay in the same order.
 */
using DevExpress.XtraRichEdit.Model;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using Palladium.Common;
using DevExpress.Xpf.PivotGrid;
using Palladium.CustomControls;
using Palladium.Model;
using System.Windows.Controls;
using DevExpress.Xpf.Grid;
using static Palladium.DataAccess.Repository.CustomerDB;
using Microsoft.VisualBasic;
using Palladium.Reports;
using Microsoft.Win32;
using System.Windows;
using DevExpress.Pdf.Native;

namespace Palladium.ViewModels.AccountsReceivable
{
	public partial class ReceiptsViewModel : BaseViewModel
	{
		public bool IsCustLookUPEnabled
		{
			get { return _isCustLookUPEnabled; }
			set
			{
				_isCustLookUPEnabled = value;
				RaisePropertyChanged(() => IsCustLookUPEnabled);
			}
		}
		public bool IsPayByEnable
		{
			get { return _isPayByEnable; }
			set
			{
				_isPayByEnable = value;
				RaisePropertyChanged(() => IsPayByEnable);
			}
		}

		public bool IsDocDateEnabled
		{
			get { return _isDocDateEnabled; }
			set
			{
				_isDocDateEnabled = value;
				RaisePropertyChanged(() => IsDocDateEnabled);
			}
		}

		public bool IsCommentReadOnly
		{
			get { return _isCommentReadOnly; }
			set
			{
				_isCommentReadOnly = value;
				RaisePropertyChanged(() => IsCommentReadOnly);
			}
		}

		public bool CustRecAmountVisible
		{
			get { return _custRecAmountVisible; }
			set
			{
				_custRecAmountVisible = value;
				RaisePropertyChanged(() => CustRecAmountVisible);
			}
		}

		public bool IsBankAmountFocusable
		{
			get { return _isBankAmountFocusable; }
			set
			{
				_isBankAmountFocusable = value;
				RaisePropertyChanged(() => IsBankAmountFocusable);
			}
		}

		public string PickedCustomer
		{
			get { return _pickedCustomer; }
			set
			{
				_pickedCustomer = value;
				RaisePropertyChanged(() => PickedCustomer);
			}
		}

		public DateTime PickerStartDate
		{
			get { return _pickerStartDate; }
			set
			{
				_pickerStartDate = value;
				RaisePropertyChanged(() => PickerStartDate);
			}
		}

		public DateTime PickerEndDate
		{
			get { return _pickerEndDate; }
			set
			{
				_pickerEndDate = value;
				RaisePropertyChanged(() => PickerEndDate);
			}
		}

		public ObservableCollection<string> AccountList
		{
			get { return _accountList; }
			set
			{
				_accountList = value;
				RaisePropertyChanged(() => AccountList);
			}
		}

		/// <summary>
		/// Display text of the account chosen in the picker; setting it also resolves the matching
		/// GL number and refreshes the picker rows.
		/// </summary>
		public string SelectedAccount
		{
			get { return _selectedAccount; }
			set
			{
				// Returning early on an unchanged value stops a repeated set, such as a binding
				// writing back the same text, from reloading the picker again.
				if (SelectedAccount == value) return;

				_selectedAccount = value;
				RaisePropertyChanged(() => SelectedAccount);
				if (!string.IsNullOrEmpty(SelectedAccount))
				{
					// Maps display text to GL number by position, so the value must be an entry of
					// AccountList; for example, the first entry "<< All Accounts >>" maps to
					// AccountNumberList[0], which holds the same text.
					SelectedAccountNumber = AccountNumberList.ElementAt(AccountList.IndexOf(SelectedAccount));
				}
				// While IsInitialLoad is true, gLNumber is left as it is, so LoadAccounts can
				// still match and reselect the previously stored account.
				if (!IsInitialLoad)
				{
					// The first entry is the "<< All Accounts >>" entry that LoadAccounts always
					// adds first, so choosing it clears gLNumber instead of storing that text as
					// an account number.
					if (AccountList != null && AccountList.Count > 0 && SelectedAccount == AccountList.ElementAt(0))
					{
						gLNumber = "";

					}

					else
					{
						gLNumber = SelectedAccountNumber;

					}
				}
				// Runs on every real change of account, including when LoadAccounts selects the
				// first entry.
				RefreshReceiptsPickerForm();
			}
		}

		/// <summary>
		/// Every change of the text reapplies the filter at once through Search, so typing narrows
		/// the picker rows as the user types.
		/// </summary>
		public string SearchText
		{
			get { return _searchText; }
			set
			{
				_searchText = value;
				RaisePropertyChanged(() => SearchText);
				Search("");
			}
		}

		public ObservableCollection<ReceiptsPickerEntity> ReceiptData
		{
			get { return _receiptData; }
			set
			{
				_receiptData = value;
				RaisePropertyChanged(() => ReceiptData);
			}
		}

		/// <summary>
		/// The receipt row chosen in the picker; its PayId is what PickReceipts hands back when the
		/// picker closes.
		/// </summary>
		public ReceiptsPickerEntity SelectedReceiptDoc
		{
			get { return _selectedReceiptDoc; }
			set
			{
				_selectedReceiptDoc = value;
				RaisePropertyChanged(() => SelectedReceiptDoc);
				// With no row chosen, the picked pay id goes back to 0 and OK is disabled, so the
				// picker cannot be confirmed empty.
				if (SelectedReceiptDoc == null)
				{
					pickedCustPayID = 0;
					IsOKBtnEnable = false;
				}
				else
				{
					pickedCustPayID = SelectedReceiptDoc.PayId;
					IsOKBtnEnable = true;
				}
			}
		}

		public ObservableCollection<string> AccountNumberList
		{
			get { return _accountNumberList; }
			set
			{
				_accountNumberList = value;
				RaisePropertyChanged(() => AccountNumberList);
			}
		}

		public string SelectedAccountNumber
		{
			get { return _selectedAccountNumber; }
			set
			{
				_selectedAccountNumber = value;
				RaisePropertyChanged(() => SelectedAccountNumber);
			}
		}

		public bool IsOKBtnEnable
		{
			get { return _isOKBtnEnable; }
			set
			{
				_isOKBtnEnable = value;
				RaisePropertyChanged(() => IsOKBtnEnable);
			}
		}

		public string MnuFileRecordText
		{
			get { return _mnuFileRecordText; }
			set
			{
				_mnuFileRecordText = value;
				RaisePropertyChanged(() => MnuFileRecordText);
			}
		}

		public string GbCustomerDetails
		{
			get { return _gbCustomerDetails; }
			set
			{
				_gbCustomerDetails = value;
				RaisePropertyChanged(() => GbCustomerDetails);
			}
		}

		public bool IsCustNameColumnVisible
		{
			get { return _isCustNameColumnVisible; }
			set
			{
				_isCustNameColumnVisible = value;
				RaisePropertyChanged(() => IsCustNameColumnVisible);
			}
		}

		public bool AllowEditAllColumn
		{
			get { return _allowEditAllColumn; }
			set
			{
				_allowEditAllColumn = value;
				RaisePropertyChanged(() => AllowEditAllColumn);
			}
		}

		public bool IsReceiptAmtReadOnly
		{
			get { return _isReceiptAmtReadOnly; }
			set
			{
				_isReceiptAmtReadOnly = value;
				RaisePropertyChanged(() => IsReceiptAmtReadOnly);
			}
		}
		public int ReceiptAmtIncreBy
		{
			get { return _receiptAmtIncreBy; }
			set
			{
				_receiptAmtIncreBy = value;
				RaisePropertyChanged(() => ReceiptAmtIncreBy);
			}
		}
		public int DepositIncreBy
		{
			get { return _depositIncreBy; }
			set
			{
				_depositIncreBy = value;
				RaisePropertyChanged(() => DepositIncreBy);
			}
		}
		public int BankAmountIncreBy
		{
			get { return _bankAmountIncreBy; }
			set
			{
				_bankAmountIncreBy = value;
				RaisePropertyChanged(() => BankAmountIncreBy);
			}
		}
		public decimal Total
		{
			get { return _total; }
			set
			{
				_total = value;
				RaisePropertyChanged(() => Total);
			}
		}
		public ObservableCollection<string> CustomerDataList
		{
			get { return _customerDataList; }
			set
			{
				_customerDataList = value;
				RaisePropertyChanged(() => CustomerDataList);
			}
		}
		public bool IsReceiptPickerOkBtnVisible
		{
			get { return _isReceiptPickerOkBtnVisible; }
			set
			{
				_isReceiptPickerOkBtnVisible = value;
				RaisePropertyChanged(() => IsReceiptPickerOkBtnVisible);
			}
		}
		/// <summary>
		/// Changing the visibility of the bank amount also reruns CalcCustExchange, so the customer
		/// exchange value is worked out again for the new layout.
		/// </summary>
		public bool IsBankAmountVisible
		{
			get { return _isBankAmountVisible; }
			set
			{
				_isBankAmountVisible = value;
				RaisePropertyChanged(() => IsBankAmountVisible);
				CalcCustExchange();
			}
		}
		public bool IsToolStrip1Enabled
		{
			get { return _isToolStrip1Enabled; }
			set
			{
				_isToolStrip1Enabled = value;
				// Enabling or disabling the tool strip sets the menu strip, both panels and the
				// receipt grid to the same value, so one assignment locks or unlocks the whole
				// form.
				IsMenuStrip1Enabled = IsPanel1Enabled = IsReceiptGridEnabled = IsPanel2Enabled = _isToolStrip1Enabled;
				RaisePropertyChanged(() => IsToolStrip1Enabled);
			}
		}
		public bool IsPanel1Enabled
		{
			get { return _isPanel1Enabled; }
			set
			{
				_isPanel1Enabled = value;
				RaisePropertyChanged(() => IsPanel1Enabled);
			}
		}
		public bool IsReceiptGridEnabled
		{
			get { return _isReceiptGridEnabled; }
			set
			{
				_isReceiptGridEnabled = value;
				RaisePropertyChanged(() => IsReceiptGridEnabled);
			}
		}
		public bool IsPanel2Enabled
		{
			get { return _isPanel2Enabled; }
			set
			{
				_isPanel2Enabled = value;
				RaisePropertyChanged(() => IsPanel2Enabled);
			}
		}
		public bool IsAllowEditDiscTaken
		{
			get { return _isAllowEditDiscTaken; }
			set
			{
				_isAllowEditDiscTaken = value;
				RaisePropertyChanged(() => IsAllowEditDiscTaken);
			}
		}
		public bool IsAllowEditReceiptAmount
		{
			get { return _isAllowEditReceiptAmount; }
			set
			{
				_isAllowEditReceiptAmount = value;
				RaisePropertyChanged(() => IsAllowEditReceiptAmount);
			}
		}
		public ObservableCollection<DocumentEntity> SearchedFiles
		{
			get { return _searchedFiles; }
			set
			{
				_searchedFiles = value;
				RaisePropertyChanged(() => SearchedFiles);
			}
		}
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

		/// <summary>
		/// Null until Initialization assigns them, so the view must bind after a constructor has
		/// finished.
		/// </summary>
		public RelayCommand NewAddFormCommand { get; set; }
		public RelayCommand PickCustomerCommand { get; set; }
		public RelayCommand OpenFormCommand { get; set; }
		public RelayCommand OpenCustomerPickerCommand { get; set; }
		public RelayCommand OpenFileBrowserCommand { get; set; }
		public RelayCommand<bool> PickSelectedCommand { get; set; }
		public RelayCommand DocumentSearchClickCommand { get; set; }
		public RelayCommand RefreshCommand { get; set; }
		public RelayCommand ReverseCommand { get; set; }
		public RelayCommand EnquiriesCommand { get; set; }
		public RelayCommand AutoMatchCommand { get; set; }
		public RelayCommand MatchAllCommand { get; set; }
		public RelayCommand CustExchangeCommand { get; set; }
		public RelayCommand FindCommand { get; set; }
		public RelayCommand BankExchangeCommand { get; set; }
		public RelayCommand SearchDocumentCommand { get; set; }
		public RelayCommand ProccessCreditRequestCommand { get; set; }
		public RelayCommand UserEnteredCommand { get; set; }
		public RelayCommand PrintCommand { get; set; }
		public RelayCommand PreviewCommand { get; set; }
		public RelayCommand EmailCommand { get; set; }
		public RelayCommand FormSetupCommand { get; set; }
		public RelayCommand FileRecordCommand { get; set; }
		public RelayCommand ChangeWTCommand { get; set; }
		public RelayCommand CloseFormCommand { get; set; }
		public RelayCommand JournalCommand { get; set; }
		public RelayCommand OpenCRMCommand { get; set; }

		/// <summary>
		/// Most flags start true, so controls begin enabled or visible until the loading code turns
		/// them off.
		/// </summary>
		private bool _isReceiptAmtReadOnly = true;
		private int _bankAmountIncreBy = 1;
		private bool _isReceiptPickerOkBtnVisible = true;
		private bool _isBankAmountVisible = true;
		private bool _isToolStrip1Enabled = true;
		private bool _isPanel1Enabled = true;
		private bool _isReceiptGridEnabled = true;
		private bool _isPanel2Enabled = true;
		private bool _isAllowEditDiscTaken = true;
		private bool _isAllowEditReceiptAmount = true;
		/// <summary>
		/// Document Date to display
		/// </summary>
		private DateTime _documentDate = new DateTime(2017, 2, 28);
		/// <summary>
		/// Total Text to display
		/// </summary>
		private string _totalText = "Total:";
		/// <summary>
		/// Selected tender type 
		/// </summary>
		private string _selectedTenderType = string.Empty;
		private string _selectedTaxCodeHidden = string.Empty;
		private string _pOSDrawerSessionID = string.Empty;
		/// <summary>
		/// Separate from gLNumber below; only gLNumber is read and written by SelectedAccount and
		/// LoadAccounts.
		/// </summary>
		private string _gLNumber = string.Empty;
		string BankCurrencyCode = string.Empty;
		private decimal _custExchange = 1;
		private decimal _custExchangeLocal = 1;
		private decimal _bankExchangeValue = 1;
		private bool _isProccessCreditRequestEnabled = true;
		private bool _isReverseVisible = true;
		private bool _isReverseEnabled = true;
		private bool _isRecordEnabled = true;
		private bool _isBankAmountEnable = true;
		private bool _isDocSearchEnableBtn = true;
		private bool _isDocSearchEnable = true;
		private bool _isFileFormsSetupEnabled = true;
		private bool _isEnquiriesEnabled = true;
		private bool _isChangeWTEnable = true;
		private bool _isWHTaxColVisible = true;
		private bool _isMenuStrip1Visible = true;
		private bool _isMenuStrip1Enabled = true;
		private bool _isNewEnabled = true;
		private bool _isOpenEnabled = true;
		private bool _custLookUPVisible = true;
		private bool _isCustExchangeEnable = true;
		private bool _isDepositReadOnly = true;
		private bool _isBankExchangeEnable = true;
		private bool _custUnmatchedVisible = true;
		private bool _custRecAmountVisible = true;
		private bool _isAutoMatchVisible = true;
		private bool _isMatchAllVisible = true;
		private bool _isFindEnabled = true;
		private bool _isCustLookUPEnabled = true;
		private bool _isPayByEnable = true;
		private bool _isDocDateEnabled = true;

		/// <summary>
		/// GL number used to restore the picker's account selection; it is set to an empty string
		/// when all accounts are chosen.
		/// </summary>
		private string gLNumber = string.Empty;
		private string _mnuFileRecordText = "#Rec# Document";
		private string _gbCustomerDetails = "Customer Detail";
		private bool _isCustNameColumnVisible = true;
		private bool _allowEditAllColumn = true;

		private string _custDesc = string.Empty;
		/// <summary>
		/// Starts as "0" and is replaced by the bank number when the point-of-sale constructor is
		/// used.
		/// </summary>
		private string _bankAcct = "0";
		private string _bankDesc = string.Empty;

		private int SortOrder = 1;

		/// <summary>
		/// The point-of-sale constructor stores its custNumber argument here.
		/// </summary>
		private string CustomerName = string.Empty;
		/// <summary>
		/// Stores the workshop flag before Initialization, because loading runs inside
		/// Initialization and may read it.
		/// </summary>
		public ReceiptsViewModel(bool isCallFromWorkshop)
		{
			_isCallFromWorkshop = isCallFromWorkshop;
			Initialization();
		}
		/// <summary>
		/// Used from point of sale: marks _fromPOS and stores the customer, bank and drawer session
		/// before Initialization, because ReceiptsLoad runs inside it and needs these values.
		/// </summary>
		public ReceiptsViewModel(string custNumber, string custDesc, string bankNumber, string bankDescription, string pOSDrawerSessionID)
		{
			_fromPOS = true;
			CustomerName = custNumber;
			_custDesc = custDesc;
			_bankAcct = bankNumber;
			_bankDesc = bankDescription;
			_pOSDrawerSessionID = pOSDrawerSessionID;
			Initialization();
		}
		/// <summary>
		/// The order matters: repositories come first because commands and loading use them, and
		/// AccountNumberList and ReceiptData are created before ReceiptsLoad so later code can
		/// clear and fill them.
		/// </summary>
		public void Initialization()
		{
			_customerDB = new CustomerDB();
			_commonAccessDB = new CommonAccessDB();
			_contractBillingDB = new ContractBillingDB();
			_receiptsDB = new ReceiptsDB();
			_browserARDB = new BrowserARDB();
			_freehandQuotesDB = new FreehandQuotesDB();

			NewAddFormCommand = new RelayCommand(NewAddForm);
			PickCustomerCommand = new RelayCommand(CustLookUPClick);
			OpenFormCommand = new RelayCommand(OpenReceiptsForm);
			OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPickerForm);
			OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
			PickSelectedCommand = new RelayCommand<bool>(PickReceipts);
			DocumentSearchClickCommand = new RelayCommand(DocumentSearchClick);
			RefreshCommand = new RelayCommand(RefreshData);
			EnquiriesCommand = new RelayCommand(EnquiriesClick);
			AutoMatchCommand = new RelayCommand(AutoMatchClick);
			MatchAllCommand = new RelayCommand(MatchAllClick);
			CustExchangeCommand = new RelayCommand(CustExchangeClick);
			FindCommand = new RelayCommand(FindAccountClick);
			BankExchangeCommand = new RelayCommand(BankExchangeClick);
			SearchDocumentCommand = new RelayCommand(SearchDocumentClick);
			ReverseCommand = new RelayCommand(ReverseClick);
			UserEnteredCommand = new RelayCommand(UserEnteredClick);
			ProccessCreditRequestCommand = new RelayCommand(ProccessCreditRequest);
			PrintCommand = new RelayCommand(PrintData);
			PreviewCommand = new RelayCommand(PreviewData);
			EmailCommand = new RelayCommand(Email);
			FormSetupCommand = new RelayCommand(OpenFormsSetup);
			FileRecordCommand = new RelayCommand(FileRecordClick);
			ChangeWTCommand = new RelayCommand(ChangeWTClick);
			CloseFormCommand = new RelayCommand(CloseFormClick);
			JournalCommand = new RelayCommand(ViewJournalEntryClick);
			OpenCRMCommand = new RelayCommand(OpenCRMClick);
			GetConnection();
			// LoadAccounts clears and appends to this list without creating it, so it must exist
			// here.
			AccountNumberList = new ObservableCollection<string>();
			ReceiptData = new ObservableCollection<ReceiptsPickerEntity>();
			FileCount = 0;
			ReceiptsLoad();
		}

		/// <summary>
		/// Raised by this view model with a null check, so a view that does not subscribe simply
		/// gets no dialog.
		/// </summary>
		public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
		public event DlgtOpenReceiptsPickerForm EventOpenReceiptsPickerForm;
		public event DlgtOpenCustPickerForm EventOpenCustPickerForm;
		public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
		public event DlgtCloseReceiptPickerForm EventCloseReceiptPickerForm;
		public event DlgtOpenReversalForm EventOpenReversalForm;
		public event DlgtOpenBrowserAR EventOpenBrowserARForm;
		public event DlgtOpenAccountPicker EventAccountPicker;
		public event DlgtGetIndexOfCell EventGetIndexOfCell;
		public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
		public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;
		public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;
		public event DlgtOpenCreditRequestForm EventOpenCreditRequestForm;
		public event DlgtOpenTaxLinePickerForm EventOpenTaxLinePickerForm;
		public event DlgtCloseReceiptForm EventCloseReceiptForm;
		public event DlgtPrintReport EventPrintReport;
		public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
		public event DlgtOpenAttachementForm EventOpenAttachementForm;
		public event DlgtOpenActiveReportViewerJournal EventOpenActiveReportViewerJournal;
		public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;

		/// <summary>
		/// Bound to the picker's OK and Cancel buttons; isOk is passed on to the close handler
		/// unchanged.
		/// </summary>
		private void PickReceipts(bool isOk)
		{
			try
			{
				// Copies the picked pay id before the close event is raised, so the code that
				// handles the close already sees the chosen receipt.
				_payIDLoaded = pickedCustPayID;
				if (EventCloseReceiptPickerForm != null)
				{
					EventCloseReceiptPickerForm(isOk);
				}
			}
			catch (Exception ex)
			{
				// Errors are shown in a dialog and not rethrown, so the command never faults the
				// UI.
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		/// <summary>
		/// Rebuilds the two parallel account lists: the "&lt;&lt; All Accounts &gt;&gt;" entry
		/// first, then one "number - description" line per GL account with the bare number at the
		/// same index. Being async void, it must catch its own errors; a failure after the await is
		/// handled by the catch block below.
		/// </summary>
		private async void LoadAccounts()
		{
			try
			{
				// A non-empty list is swapped for a new instance, and the setter then notifies the
				// view of the new collection.
				if (AccountList != null && AccountList.Count > 0)
				{
					AccountList = new ObservableCollection<string>();
				}
				AccountList.Clear();
				AccountNumberList.Clear();
				AccountList.Add("<< All Accounts >>");
				AccountNumberList.Add("<< All Accounts >>");
				// Selecting the first entry before the fetch shows all accounts while loading; the
				// setter skips the refresh if that text was already selected.
				SelectedAccount = AccountList[0];
				ObservableCollection<AccountEntity> glAccount = new ObservableCollection<AccountEntity>(await _receiptsDB.GetAccountListForReceiptsPicker());
				if (glAccount != null && glAccount.Count > 0)
				{
					foreach (var data in glAccount)
					{
						// The entry goes into both lists before any selection below, so the
						// setter's IndexOf finds it at the same position in AccountNumberList.
						AccountList.Add(string.Format("{0} - {1}", data.GLNumber, data.Description));
						AccountNumberList.Add(data.GLNumber);
						// Reselects the stored account; for example, gLNumber "1000" with
						// description "Bank" selects "1000 - Bank".
						if (gLNumber == data.GLNumber)
						{
							SelectedAccount = string.Format("{0} - {1}", data.GLNumber, data.Description);
							SelectedAccountNumber = data.GLNumber;
						}
					}
				}
			}
			catch (Exception ex)
			{

				// On failure the picker's OK button is hidden, so a half-loaded account list
				// cannot be confirmed.
				IsReceiptPickerOkBtnVisible = false;
				ErrorDialog.ShowDialog(ex, false);
			}
		}
		/// <summary>
		/// Reapplies the current SearchText to the full set of picker rows.
		/// </summary>
		private void DocumentSearchClick()
		{
			Search("");
		}
		/// <summary>
		/// Filters the picker rows by the SearchText property, not by the argument: a row is kept
		/// when its journal date, customer name, customer description, source, journal or display
		/// amount contains the text, ignoring case.
		/// </summary>
		private void Search(string searchText = "")
		{
			try
			{
				// Starts from a new collection built from ReceiptDataCopy, so filtering never
				// changes the master set and clearing the text brings every row back.
				ObservableCollection<ReceiptsPickerEntity> allReceipt = new ObservableCollection<ReceiptsPickerEntity>(ReceiptDataCopy);

				if (allReceipt != null && allReceipt.Count > 0 && !string.IsNullOrEmpty(SearchText))
				{

					// Matching lowercases both sides; for example, SearchText "ABC" keeps a row
					// whose CustomerName is "abc ltd". ReceiptData is always replaced with a new
					// collection, so the grid is notified through the setter.
					ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(allReceipt.Where(x => (x.JournalDate.ToString().ToLower().Contains(SearchText.ToLower()) || x.CustomerName.ToLower().Contains(SearchText.ToLower())
					|| x.CustomerDesc.ToLower().Contains(SearchText.ToLower()) || x.Source.ToLower().Contains(SearchText.ToLower())
					|| x.Journal.ToString().ToLower().Contains(SearchText.ToLower()) || x.DisplayAmountCurrency.ToLower().Contains(SearchText.ToLower()))).ToList());
				}
				else
					ReceiptData = new ObservableCollection<ReceiptsPickerEntity>(allReceipt);


			}
			catch (Exception ex)
			{

				// Errors while filtering are shown in a dialog, and the current ReceiptData stays
				// as it was.
				ErrorDialog.ShowDialog(ex, false);
			}
		}
	}

}
