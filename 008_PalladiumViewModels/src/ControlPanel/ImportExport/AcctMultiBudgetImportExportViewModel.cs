/*
 * Loads account budget rows into a grid, checks them, and writes them back as one transaction.
 * Rows come either from the database (BindAccountBudgets) or from an Excel sheet (LoadFile). The
 * sheet's headers are checked, empty and rejected rows are dropped, and each remaining row becomes
 * an entity. GLValidationCheck then sets each row's LoadSuccess text by comparing it with the GL
 * segment format and the account list. ImportFile sends the rows to the database one by one and
 * rolls back everything if any row's result reports an error. The view subscribes to the events
 * here to show progress and set grid columns; _isLoading stops loads and imports from overlapping.
 */
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Threading;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.ControlPanel.ImportExport;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows.Forms;

namespace Palladium.ViewModels.ControlPanel.ImportExport
{
	/// <summary>
	/// AcctMultiBudgetImportExportViewModel
	/// </summary>
	public class AcctMultiBudgetImportExportViewModel : BaseViewModel
	{
		/// <summary>
		/// Member Decl.
		/// </summary>
		private bool _isLoading;

        /// <summary>
        /// Set when BindAccountBudgets is called while a load is already running, so that call's
        /// finally block does not clear the status text that the running load still owns.
        /// </summary>
        private bool _isReturn;

		private bool _isVisibleAccountBudgetsEntities;

		private AccountBudgetsImportExportDB _accountBudgetsImportExportDb;
		private AccountImportExportDB _accountImportExportDB;
		/// <summary>
		/// Rows parsed by the most recent LoadFile call; a new list is made on every load, so rows
		/// from an earlier file never carry over.
		/// </summary>
		private List<AcctMultiBudgetImportExportEntity> _lstExcelData = new List<AcctMultiBudgetImportExportEntity>();

		/// <summary>
		/// Rows shown in the grid and the only source for validation, deletion and import; every
		/// load replaces the whole collection instead of changing it item by item.
		/// </summary>
		private ObservableCollection<AcctMultiBudgetImportExportEntity>
			_accountBudgetsEntitiesTemp;

		private AcctMultiBudgetImportExportEntity
			_selectedAccountBudget = new AcctMultiBudgetImportExportEntity();

		/// <summary>
		/// Headers a sheet must have, in this order: three fixed names, the twelve month names
		/// worked out in the constructor, and Status.
		/// </summary>
		private string[] _arrayFields;

		/// <summary>
		/// Column names matched by position with _arrayFields; LoadFile renames a sheet column that
		/// uses one of these names to the matching display header, so either naming passes the
		/// header check.
		/// </summary>
		private string[] _arrayFieldsOld;

		/// <summary>
		/// Month name of each budget period, filled in by the constructor.
		/// </summary>
		private string _strPeriod1 = string.Empty;
		private string _strPeriod2 = string.Empty;
		private string _strPeriod3 = string.Empty;
		private string _strPeriod4 = string.Empty;
		private string _strPeriod5 = string.Empty;
		private string _strPeriod6 = string.Empty;
		private string _strPeriod7 = string.Empty;
		private string _strPeriod8 = string.Empty;
		private string _strPeriod9 = string.Empty;
		private string _strPeriod10 = string.Empty;
		private string _strPeriod11 = string.Empty;
		private string _strPeriod12 = string.Empty;

		/// <summary>
		/// Command Decl.
		/// </summary>

		public RelayCommand GetAccountBudgetsCommand { get; set; }

		public RelayCommand LoadFileCommand { get; set; }

		public RelayCommand ImportFileCommand { get; set; }

		public RelayCommand DeleteCommand { get; set; }

		public RelayCommand CellValueChangedCommand { get; set; }

		/// <summary>
		/// Replacing the collection raises a change notification so the grid rebinds; the rows'
		/// LoadSuccess text is set directly on the entities by GLValidationCheck.
		/// </summary>
		public ObservableCollection<AcctMultiBudgetImportExportEntity>
			AccountBudgetsEntitiesTemp
		{
			get { return _accountBudgetsEntitiesTemp; }
			set
			{
				_accountBudgetsEntitiesTemp = value;
				RaisePropertyChanged(() => AccountBudgetsEntitiesTemp);
			}
		}

		/// <summary>
		/// Row removed by DeleteCommand; the grid binds the selection here.
		/// </summary>
		public AcctMultiBudgetImportExportEntity SelectedAccountBudgetEntity
		{
			get { return _selectedAccountBudget; }
			set
			{
				_selectedAccountBudget = value;
				RaisePropertyChanged(() => SelectedAccountBudgetEntity);
			}
		}

		public bool IsVisibleAccountBudgetsEntities
		{
			get { return _isVisibleAccountBudgetsEntities; }
			set
			{
				_isVisibleAccountBudgetsEntities = value;
				RaisePropertyChanged(() => IsVisibleAccountBudgetsEntities);
			}
		}

		/// <summary>
		/// Backing value for ShowStatus; it starts false.
		/// </summary>
		private bool _isVisible { get; set; }

		/// <summary>
		/// GLValidationCheck sets this to true, and ImportFile then sends only rows whose
		/// LoadSuccess equals the success message; while it is false every row is sent.
		/// </summary>
		public bool ShowStatus
		{
			get { return _isVisible; }
			set
			{
				_isVisible = value;
				RaisePropertyChanged(() => ShowStatus);
			}
		}

		/// <summary>
		/// Period1 to Period12 hold month names in the current culture, starting from the month the
		/// current year began, so they also act as the sheet headers for the twelve amount columns.
		/// </summary>
		public string Period1
		{
			get { return _strPeriod1; }
			set
			{
				_strPeriod1 = value;
				RaisePropertyChanged(() => Period1);
			}
		}

		public string Period2
		{
			get { return _strPeriod2; }
			set
			{
				_strPeriod2 = value;
				RaisePropertyChanged(() => Period2);
			}
		}

		public string Period3
		{
			get { return _strPeriod3; }
			set
			{
				_strPeriod3 = value;
				RaisePropertyChanged(() => Period3);
			}
		}

		public string Period4
		{
			get { return _strPeriod4; }
			set
			{
				_strPeriod4 = value;
				RaisePropertyChanged(() => Period4);
			}
		}

		public string Period5
		{
			get { return _strPeriod5; }
			set
			{
				_strPeriod5 = value;
				RaisePropertyChanged(() => Period5);
			}
		}

		public string Period6
		{
			get { return _strPeriod6; }
			set
			{
				_strPeriod6 = value;
				RaisePropertyChanged(() => Period6);
			}
		}

		public string Period7
		{
			get { return _strPeriod7; }
			set
			{
				_strPeriod7 = value;
				RaisePropertyChanged(() => Period7);
			}
		}

		public string Period8
		{
			get { return _strPeriod8; }
			set
			{
				_strPeriod8 = value;
				RaisePropertyChanged(() => Period8);
			}
		}

		public string Period9
		{
			get { return _strPeriod9; }
			set
			{
				_strPeriod9 = value;
				RaisePropertyChanged(() => Period9);
			}
		}

		public string Period10
		{
			get { return _strPeriod10; }
			set
			{
				_strPeriod10 = value;
				RaisePropertyChanged(() => Period10);
			}
		}

		public string Period11
		{
			get { return _strPeriod11; }
			set
			{
				_strPeriod11 = value;
				RaisePropertyChanged(() => Period11);
			}
		}

		public string Period12
		{
			get { return _strPeriod12; }
			set
			{
				_strPeriod12 = value;
				RaisePropertyChanged(() => Period12);
			}
		}

		/// <summary>
		/// EvenOpentProgressStatus Delegate
		/// </summary>
		public delegate void DlgtOpenProgressStatus();

		/// <summary>
		/// Raised without a null check in BindAccountBudgets and ImportFile, so the view has to
		/// subscribe before either command runs.
		/// </summary>
		public event DlgtOpenProgressStatus EvenOpentProgressStatus;

		/// <summary>
		/// EventUpdateProgressStatus Delegate
		/// </summary>
		public delegate void DlgtOpenProgressStatusUpdate(string s);

		/// <summary>
		/// Receives progress text while rows are counted or imported; an empty string clears the
		/// display. Every raise checks for a subscriber first.
		/// </summary>
		public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

		/// <summary>
		/// EvenSetGridColsForBudget Delegate
		/// </summary>
		public delegate void DlgtSetGridColsForBudget();

		/// <summary>
		/// Raised without a null check at the start of BindAccountBudgets so the view can set up
		/// the budget columns.
		/// </summary>
		public event DlgtSetGridColsForBudget EvenSetGridColsForBudget;

		/// <summary>
		/// EvenGetGridColsForBudget Delegate
		/// </summary>
		public delegate List<Tuple<string, int>> DlgtGetGridColsForBudget();

		/// <summary>
		/// Raised by ImportFile before the import starts; the list of columns that comes back is
		/// not used.
		/// </summary>
		public event DlgtGetGridColsForBudget EvenGetGridColsForBudget;

		/// <summary>
		/// EvenResetGridColsForBudget Delegate
		/// </summary>
		public delegate void DlgtResetGridColsForBudget();

		/// <summary>
		/// Declared here but never raised in this class.
		/// </summary>
		public event DlgtResetGridColsForBudget EvenResetGridColsForBudget;

		/// <summary>
		/// Constructor
		/// </summary>
		public AcctMultiBudgetImportExportViewModel()
		{
			_accountBudgetsImportExportDb =
				new AccountBudgetsImportExportDB();
			_accountImportExportDB = new AccountImportExportDB();

			GetAccountBudgetsCommand =
				new RelayCommand(BindAccountBudgets);
			LoadFileCommand = new RelayCommand(LoadFile);
			ImportFileCommand = new RelayCommand(ImportFile);
			DeleteCommand = new RelayCommand(RemoveItem);
			CellValueChangedCommand = new RelayCommand(CellValueChanged);

			// Each period is the year start plus an offset of 0 to 11 months. If the year began in
			// April, Period1 is April, Period9 is December and Period12 is March of the next
			// calendar year.
			Period1 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.Month);
			Period2 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(1).Month);
			Period3 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(2).Month);
			Period4 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(3).Month);
			Period5 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(4).Month);
			Period6 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(5).Month);
			Period7 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(6).Month);
			Period8 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(7).Month);
			Period9 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(8).Month);
			Period10 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(9).Month);
			Period11 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(10).Month);
			Period12 = DateTimeFormatInfo.CurrentInfo.
				GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(11).Month);

			// Built after the periods are set, so the month headers match the culture and year
			// start at the time the view model is created.
			_arrayFields = new[]
			{
				"Budget Name", "Budget Description", "GL Number", Period1, Period2, Period3, Period4, Period5, Period6, Period7, Period8, Period9, Period10, Period11, Period12, "Status"
			};

			_arrayFieldsOld = new[]
			{
				"BudgetName", "BudgetDesc", "GLNumber", "Period1", "Period2", "Period3", "Period4", "Period5", "Period6", "Period7", "Period8", "Period9", "Period10", "Period11", "Period12", "Status"
			};
		}

		/// <summary>
		/// Function to fill the budget grid
		/// </summary>
		private async void BindAccountBudgets()
		{
			try
			{
				// A second call while loading sets _isReturn and returns at once; the finally
				// block below then leaves the running load's status text alone.
				if (_isLoading)
				{
					_isReturn = true;
					return;
				}

				_isLoading = true;
				IsVisibleAccountBudgetsEntities = true;
				ShowStatus = true;

				// Settin values for Budget Grid
				EvenSetGridColsForBudget();

				// The fetching and counting run on a worker thread so the UI stays responsive; the
				// awaited lambda also covers the validation at its end.
				await Task.Run(async () =>
				{
					//Get Account Entities
					var accountBudgetsImportExportEntities =
						await _accountBudgetsImportExportDb.GetAccountBudgets();

					// Kept separate so the grid can be set to this list once the progress loop
					// below has run over the second fetch.
					var TempList =
						new ObservableCollection<AcctMultiBudgetImportExportEntity>(
							accountBudgetsImportExportEntities);

					// The progress-open event is handled on the UI thread, either directly or
					// through Dispatcher.Invoke.
					if (System.Windows.Application.Current.Dispatcher.CheckAccess())
					{
						EvenOpentProgressStatus();
					}
					else
					{
						System.Windows.Application.Current.Dispatcher.Invoke(
							System.Windows.Threading.DispatcherPriority.Normal,
							new Action(() =>
							{
								EvenOpentProgressStatus();
							})
						);
					}

					//Get Account Entities
					var tempEntities =
						await _accountBudgetsImportExportDb.GetAccountBudgets();

					AccountBudgetsEntitiesTemp =
						new ObservableCollection<AcctMultiBudgetImportExportEntity>(
							tempEntities);

					// This loop only reports progress: for 3 rows it sends the status text with
					// 1/3, 2/3 and 3/3, sleeping 1 ms between each so the updates can be seen.
					for (var aibCnt = 0; aibCnt < AccountBudgetsEntitiesTemp.Count; aibCnt++)
					{
						System.Threading.Thread.Sleep(1);
						if (EventUpdateProgressStatus != null)
						{
							EventUpdateProgressStatus(string.Format(
								SystemVariables.GetStatusStaticForAccounts,
								aibCnt + 1,
								AccountBudgetsEntitiesTemp.Count()));
						}
					}

					// The grid ends up showing the first fetch, and the validation below checks
					// that collection.
					AccountBudgetsEntitiesTemp = TempList;

					await GLValidationCheck();
				});

                // Both flags are reset only when the load succeeds; the catch block resets
                // _isLoading but leaves _isReturn as it is.
                _isReturn = false;
                _isLoading = false;
            }
			catch (Exception ex)
			{
				_isLoading = false;
				ErrorDialog.ShowDialog(ex, false);
			}
			finally
			{
				// Clears the progress text unless this call was turned away by the re-entry guard.
				if (!_isReturn)
				{
					if (EventUpdateProgressStatus != null)
					{
						EventUpdateProgressStatus("");
					}
				}
			}
		}

		/// <summary>
		/// Function to upload the excel
		/// </summary>
		public async void LoadFile()
		{
			try
			{
				// Showing the budget grid
				IsVisibleAccountBudgetsEntities = true;

				// dt is null when no sheet is read, and then nothing below runs.
				var dt = CommonFunctions.GetDataTableFromExcel();

				_lstExcelData = new List<AcctMultiBudgetImportExportEntity>();

				if (dt != null)
				{
					// i is the expected header position; column dc must have the header
					// _arrayFields[i].
					var i = 0;
					foreach (DataColumn dc in dt.Columns)
					{
						// Replacing DB Column name by excel Column name
						try
						{
							// The empty catch means a sheet without the old-style name simply
							// keeps its own header, which the comparison below then checks.
							dt.Columns[_arrayFieldsOld[i]].ColumnName = _arrayFields[i];
						}
						catch (Exception)
						{
						}

						// A header that differs at position i stops the whole load. A missing "GL
						// Number" is reported as "Account Number", and any other header under its
						// own name.
						if (string.Compare(_arrayFields[i], dc.ToString()) != 0)
						{
							switch (_arrayFields[i])
							{
								case "GL Number":
									throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Account Number"));
								default:
									throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[i]));
							}
						}
						// Only the first 16 columns are checked; any columns after Status are
						// ignored.
						if (++i == _arrayFields.Length)
						{
							break;
						}
					}

					//Removing the empty rows from dt
					dt =
						dt.Rows.Cast<DataRow>()
							.Where(
								row =>
									!row.ItemArray.All(
										field => field is DBNull || string.IsNullOrWhiteSpace(field as string)))
							.CopyToDataTable();

					// Rows to drop without a message: any of the first 15 cells contains "=", or
					// any of cells 2 to 14 (GL number and the twelve amounts) contains an ASCII
					// letter. For example, a GL number of 1000-AB drops the row, while 1000-01 is
					// kept.
					var companyList = dt.AsEnumerable()
						.Where(row => Convert.ToString(row[0]).Contains("=") ||
									  Convert.ToString(row[1]).Contains("=") ||
									  Convert.ToString(row[2]).Contains("=") ||
									  Convert.ToString(row[3]).Contains("=") ||
									  Convert.ToString(row[4]).Contains("=") ||
									  Convert.ToString(row[5]).Contains("=") ||
									  Convert.ToString(row[6]).Contains("=") ||
									  Convert.ToString(row[7]).Contains("=") ||
									  Convert.ToString(row[8]).Contains("=") ||
									  Convert.ToString(row[9]).Contains("=") ||
									  Convert.ToString(row[10]).Contains("=") ||
									  Convert.ToString(row[11]).Contains("=") ||
									  Convert.ToString(row[12]).Contains("=") ||
									  Convert.ToString(row[13]).Contains("=") ||
									  Convert.ToString(row[14]).Contains("=") ||
									  Regex.Matches(Convert.ToString(row[2]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[3]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[4]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[5]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[6]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[7]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[8]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[9]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[10]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[11]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[12]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[13]), @"[a-zA-Z]").Count > 0 ||
									  Regex.Matches(Convert.ToString(row[14]), @"[a-zA-Z]").Count > 0)
						.ToList();

					// CopyToDataTable throws when no rows are left, here or after the empty-row
					// filter, and the catch shows that as an error dialog.
					dt = dt.AsEnumerable().Except(companyList).CopyToDataTable();

					for (var row = 0; row <= dt.Rows.Count - 1; row++)
					{
						var obj =
							new AcctMultiBudgetImportExportEntity();

						// Columns are read by position: 0 name, 1 description, 2 GL number, 3 to
						// 14 the twelve amounts. A DBNull cell turns into an empty string, so a
						// blank amount becomes 0 instead of reaching Convert.ToDecimal.
						obj.BudgetName = Convert.ToString(dt.Rows[row].ItemArray[0]);

						obj.BudgetDesc = Convert.ToString(dt.Rows[row].ItemArray[1]);

						obj.GLNumber = Convert.ToString(dt.Rows[row].ItemArray[2]);
						///Careful: The value comes in the order of the sequence in the header.
						///It doesn't come in the order of the dynamic dictionary.

						obj.Period1 =
							dt.Rows[row].ItemArray[3] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[3].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[3])
									: 0;

						obj.Period2 =
							dt.Rows[row].ItemArray[4] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[4].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[4])
									: 0;

						obj.Period3 =
							dt.Rows[row].ItemArray[5] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[5].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[5])
									: 0;

						obj.Period4 =
							dt.Rows[row].ItemArray[6] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[6].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[6])
									: 0;

						obj.Period5 =
							dt.Rows[row].ItemArray[7] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[7].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[7])
									: 0;

						obj.Period6 =
							dt.Rows[row].ItemArray[8] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[8].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[8])
									: 0;

						obj.Period7 =
							dt.Rows[row].ItemArray[9] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[9].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[9])
									: 0;

						obj.Period8 =
							dt.Rows[row].ItemArray[10] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[10].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[10])
									: 0;

						obj.Period9 =
							dt.Rows[row].ItemArray[11] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[11].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[11])
									: 0;

						obj.Period10 =
							dt.Rows[row].ItemArray[12] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[12].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[12])
									: 0;

						obj.Period11 =
							dt.Rows[row].ItemArray[13] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[13].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[13])
									: 0;

						obj.Period12 =
							dt.Rows[row].ItemArray[14] != null &&
							!string.IsNullOrWhiteSpace(dt.Rows[row].ItemArray[14].ToString())
									? Convert.ToDecimal(dt.Rows[row].ItemArray[14])
									: 0;

						_lstExcelData.Add(obj);
					}
					// The parsed rows replace whatever the grid showed before, including rows from
					// the database.
					AccountBudgetsEntitiesTemp =
						new ObservableCollection<AcctMultiBudgetImportExportEntity>(
							_lstExcelData);
					IsVisibleAccountBudgetsEntities = true;

					// Not awaited: LoadFile returns while the check is still running, and the
					// status column fills in once it finishes.
					GLValidationCheck();
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		/// <summary>
		/// Finction to import data in the grid to DB
		/// </summary>
		private async void ImportFile()
		{
			try
			{
				// Does nothing if a load or another import is already running; every early return
				// below resets the flag.
				if (_isLoading)
				{
					return;
				}
				_isLoading = true;

				var importRslt = 0;

				if (AccountBudgetsEntitiesTemp.Count == 0)
				{
					_isLoading = false;
					return;
				}

				// Any answer other than Yes cancels the import before anything is written.
				if (MessageBox.Show(
						SystemVariables.ImportConfirmationMessage,
						SystemVariables.ApplicationProductName,
						MessageBoxButtons.YesNo,
						MessageBoxIcon.Question)
					!= DialogResult.Yes)
				{
					_isLoading = false;
					return;
				}

				EvenOpentProgressStatus();

				//Getting budget grid columns
				EvenGetGridColsForBudget();

				var importResult = String.Empty;

				var itemIndex = 0;
				var insertCount = 0;
				var updateCount = 0;
				var i = 0;

				// The loop runs on a worker thread. The scope has a 15-minute timeout, and async
				// flow is enabled so the awaited database calls enlist in the same transaction.
				await Task.Run(async () =>
				{
					using (var scope =
						new TransactionScope(
							TransactionScopeOption.Required,
							new TimeSpan(0, 15, 0),
							TransactionScopeAsyncFlowOption.Enabled))
					{
						// The list is copied once, so rows changed or removed in the grid during
						// the import do not affect it.
						var itemsToImport = ShowStatus ?
							AccountBudgetsEntitiesTemp.Where(a => a.LoadSuccess == SystemVariables.SuccessMessage) :
							AccountBudgetsEntitiesTemp;

						var AcctMultiBudgetImportExportEntiesToImport =
							new ObservableCollection<AcctMultiBudgetImportExportEntity>(itemsToImport);

						foreach (var acctBudgetImportExportEntity in AcctMultiBudgetImportExportEntiesToImport)
						{
							itemIndex++;

							importResult =
								await _accountBudgetsImportExportDb.ImportAccountBudget(
									acctBudgetImportExportEntity);

							if (EventUpdateProgressStatus != null)
							{
								EventUpdateProgressStatus(
									string.Format(
										SystemVariables.ImportStatus,
										itemIndex,
										AcctMultiBudgetImportExportEntiesToImport.Count));
							}

							i++;

							// The first error stops the loop. The 1-based row counter is added to
							// the end of the message so the failing row can be identified.
							if (importResult.ToLower().Contains("error"))
							{
								importResult = importResult + i;
								break;
							}

							// A result such as "Success: 1" counts as an insert. Any other text
							// after the colon and the space that follows it counts as an update.
							// Results with neither "error" nor "success" are not counted.
							if (importResult.ToLower().Contains("success"))
							{
								if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
								{
									insertCount++;
								}
								else
								{
									updateCount++;
								}
							}
						}

						// The loop breaks on an error, so the last result is the error text and
						// the transaction is disposed without completing, which rolls back every
						// row. With nothing to import the result stays empty and the scope
						// completes.
						if (!importResult.ToLower().Contains("error"))
						{
							scope.Complete();
						}
					}
				});

				// Cleared before any message box, so a new load or import can begin while the user
				// reads the result.
				_isLoading = false;

				if (importResult.ToLower().Contains("error"))
				{
					importResult = importResult.TrimStart('"');
					importResult = importResult.TrimEnd('"');
					if (EventUpdateProgressStatus != null)
					{
						EventUpdateProgressStatus("");
					}

					// The error number is the text between the first space and the first colon.
					// For "Error 2627: ..." that is 2627. A value that is not a number throws here
					// and lands in the catch.
					var errNo = Convert.ToInt16(
						importResult.Substring(
							importResult.ToLower().IndexOf(' ') + 1,
							importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
					// Only 2627 and 8152 get a specific message. Any other error number shows the
					// error text returned by the import.
					if (errNo == 2627)
					{
						// importRslt is still 0 here, so the message is formatted with 0.
						MessageBox.Show(
							String.Format(SystemVariables.ImportAccountError2627, importRslt),
							SystemVariables.ApplicationProductName,
							MessageBoxButtons.OK,
							MessageBoxIcon.Warning);
					}
					else if (errNo == 8152)
					{
						MessageBox.Show(
							String.Format(SystemVariables.ImportError8152, importRslt),
							SystemVariables.ApplicationProductName,
							MessageBoxButtons.OK,
							MessageBoxIcon.Warning);
					}
					else
					{
						MessageBox.Show(
							importResult,
							SystemVariables.ApplicationProductName,
							MessageBoxButtons.OK,
							MessageBoxIcon.Warning);
					}
					return;
				}

				if (EventUpdateProgressStatus != null)
				{
					EventUpdateProgressStatus("");
				}

				// Shows the number of updates and then inserts, in the order the format string
				// receives them.
				MessageBox.Show(
							String.Format(SystemVariables.ImportAccountCount, updateCount, insertCount),
							SystemVariables.ApplicationProductName,
							MessageBoxButtons.OK,
							MessageBoxIcon.Information);
			}
			catch (Exception ex)
			{
				_isLoading = false;
				if (EventUpdateProgressStatus != null)
				{
					EventUpdateProgressStatus("");
				}
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		/// <summary>
		/// function for the Grid cell changed event
		/// </summary>
		public async void CellValueChanged()
		{
			// Runs the full check on every row, not just the edited cell's row.
			await GLValidationCheck();
		}

		/// <summary>
		/// function to validate the data in the grid
		/// </summary>
		private async Task GLValidationCheck()
		{
			try
			{
				// Both lists are read again on each call, so checks use the current segment setup
				// and accounts.
				var segmentFormat = await _accountImportExportDB.GetGLSegmentSetupList();
				var accountEntites = new ObservableCollection<AccountEntity>(await _accountImportExportDB.GetAllAccountsList());
				var allAccountEntites = accountEntites;

				// The number of segments in the format and the length of each segment are what the
				// segment checks compare against.
				var arrGLSegmentFormat = segmentFormat.Split('-');
				for (var aibCnt = 0; aibCnt < AccountBudgetsEntitiesTemp.Count; aibCnt++)
				{
					var arrGlNumber = AccountBudgetsEntitiesTemp.ElementAt(aibCnt).GLNumber.Split('-');
					var isValid = false;
					var statusMsg = string.Empty;
					int glNumberOutPut;
					// The checks run in order and only the first failure is recorded. They are:
					// first segment not a number or negative, no account with exactly this GL
					// number, empty budget name, empty description, wrong number of segments, and
					// a segment of the wrong length.
					if (!int.TryParse(arrGlNumber[0], out glNumberOutPut))
					{
						isValid = true;
						statusMsg = SystemVariables.AccountNumberNotValid;
					}
					else if (string.IsNullOrEmpty(AccountBudgetsEntitiesTemp.ElementAt(aibCnt).GLNumber) ||
								Convert.ToInt32(arrGlNumber[0]) < 0)
					{
						isValid = true;
						statusMsg = SystemVariables.AccountNumberNotValid;
					}
					else if (!allAccountEntites.Any(
							x => x.GLNumber == AccountBudgetsEntitiesTemp.ElementAt(aibCnt).GLNumber))
					{
						isValid = true;
						statusMsg = string.Format(
							SystemVariables.AccountNotFoundMessage,
								AccountBudgetsEntitiesTemp.ElementAt(aibCnt).GLNumber);
					}
					else if (string.IsNullOrEmpty(AccountBudgetsEntitiesTemp.ElementAt(aibCnt).BudgetName))
					{
						isValid = true;
						statusMsg = string.Format("Budget Name is not valid.");
					}
					else if (string.IsNullOrEmpty(AccountBudgetsEntitiesTemp.ElementAt(aibCnt).BudgetDesc))
					{
						isValid = true;
						statusMsg = string.Format("Budget Description is not valid.");
					}
					else
					{
						// Each check has already found the account; a row only passes if it also
						// has the same number of dash-separated parts as the format.
						if (arrGLSegmentFormat.Length != arrGlNumber.Length)
						{
							isValid = true;
							statusMsg = SystemVariables.SegmentNoNotMatchMessage;
						}
						else
						{
							// Compares parts by position. For a format with part lengths 4 and 3,
							// the GL number 1000-01 fails on its second part (length 2).
							for (var i = 0; i < arrGlNumber.Length; i++)
							{
								if (arrGLSegmentFormat[i].Length != arrGlNumber[i].Length)
								{
									isValid = true;
									statusMsg = SystemVariables.SegmentLenNotMatchMessage;
									break;
								}
							}
						}
					}
					// isValid is set to true when a check fails, so this gives the success message
					// when every check passed and "Failed - " plus the reason otherwise.
					statusMsg = !isValid ? SystemVariables.SuccessMessage : "Failed - " + statusMsg;
					AccountBudgetsEntitiesTemp.ElementAt(aibCnt).LoadSuccess = statusMsg;
				}
				// Setting this makes ImportFile send only rows that passed.
				ShowStatus = true;
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex, false);
			}
		}

		private void RemoveItem()
		{
			// Does nothing when no row is selected; a removed row is neither validated nor
			// imported after that.
			if (SelectedAccountBudgetEntity != null)
			{
				AccountBudgetsEntitiesTemp.Remove(SelectedAccountBudgetEntity);
			}
		}

		public List<Tuple<string, int>> GetMonthsOfFinancialYearFromDatabase()
		{
			// Pairs each comma-separated name with its 1-based position, so "A,B,C" becomes (A,1),
			// (B,2), (C,3). The call is synchronous, unlike the other database reads here.
			var months = _accountImportExportDB.GetFinancialMonths().Split(',');
			var monthsWithNumbers = new List<Tuple<string, int>>();
			for (var i = 0; i < months.Length; i++)
			{
				monthsWithNumbers.Add(new Tuple<string, int>(months.ElementAt(i), (i + 1)));
			}
			return monthsWithNumbers;
		}
	}
}
