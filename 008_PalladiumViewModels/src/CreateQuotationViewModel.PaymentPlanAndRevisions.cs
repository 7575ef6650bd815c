/*
 * Part of the quotation view model that handles work after a workshop quote, job or invoice has
 * been filled in: an installment-sale payment plan, locking the form once recorded, document
 * revisions, line weights and delivery methods. LoadPaymentPlan checks the total, strips any
 * earlier finance-charge line, passes the current lines to the payment plan form and then appends
 * the new finance charge through WriteISFinChrgeEntry. LockDownAfterRecord switches off editing
 * according to the transaction type. GetRevisionDetails fills RevisionNumbers from
 * GetRevisionNumber and selects the last entry. Choosing an earlier entry then opens a separate
 * view of that revision. OpenItemWeight and ClearPartNumbers share _lstPartNumbers.
 */
using System;using System.IO;using System.Data;using System.Linq;using System.Text;using System.Transactions;using System.Xml;using System.Xml.Linq;using System.Diagnostics;using System.Threading.Tasks;using System.Windows.Forms;using System.Collections.Generic;using System.ComponentModel;using System.Runtime.CompilerServices;using System.Collections.ObjectModel;using Palladium.CustomControls;using Palladium.ViewModels.HelperClasses;using Palladium.ViewModels.AccountsReceivable;using Palladium.ViewModels.Workshop;using Palladium.DataAccess.Repository;using Palladium.DataAccess.Repository.AccountsReceivable;using Palladium.DataAccess.Repository.Workshop;using Palladium.Common.Enums;using Palladium.Common.Shared;using Palladium.Entities;using Palladium.Entities.AccountsReceivable;using Palladium.Common.Helpers;
using Palladium.BusinessService;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel:BaseViewModel
    {
        #region-- Common functions from Copy Process --

        /// <summary>
        /// Returns true when recording may go on and false when the user cancels or an error is
        /// shown. Every exit path empties _recordTag. The payment plan steps run only for an
        /// installment term.
        /// </summary>
        private async Task<bool> LoadPaymentPlan()
	    {
	        if (_isISTerm)
	        {
	            try
	            {
	                // A zero or negative total cannot be an installment sale. The payment choice
	                // is switched back to the OnAccount entry before the error is raised, and the
	                // catch below shows the error and stops recording.
	                if (Total == 0)
	                {
	                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
	                    throw new InvalidUserOperationException(
	                        ExceptionMessage
	                            .InstallmentSaleWithZeroTotal);
	                }

	                if (Total < 0)
	                {
	                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
	                    throw new InvalidUserOperationException(
	                        ExceptionMessage
	                            .InstallmentSaleWithNegativeTotal);
	                }
	            }

	            catch (Exception exception)
	            {
	                ErrorDialog.ShowDialog(exception, false);
	                _recordTag = string.Empty;
	                return false;
	            }

	            if (_transactionType == WSTransactionType.Invoice)
	            {
	                try
	                {
	                    // For invoices the stored first installment date is read for the existing
	                    // job. If this lookup fails, the error is ignored and _dueDate keeps its
	                    // earlier value.
	                    _dueDate = Convert.ToDateTime(await _salesDB.GetFirstInstallmentDate(_existingJobNumber));
	                }
	                catch
	                {
	                }
	            }

	            // The plan form is skipped when a document is being converted (a quote to a job,
	            // or a job to an invoice).
	            if (!IsPJBToIJB && !IsQuoteToPJB)
	            {
	                try
	                {
	                    // Any finance-charge line from an earlier run is removed first, so opening
	                    // the plan again does not leave two charge lines in the grid.
	                    await RemoveHPFinanceCharge();

	                    if (EventOpenPaymentPlanForm != null)
	                    {
	                        // This table of the current lines is filled and passed to the plan
	                        // view model.
	                        var dTentity = new DataTable();
	                        // The column names and types are what the plan view model receives in
	                        // LoadTheForm. The COGS column is filled from SellFromStock.
	                        dTentity.Columns.Add("Code", typeof(string));
	                        dTentity.Columns.Add("Description", typeof(string));
	                        dTentity.Columns.Add("Quantity", typeof(int));
	                        dTentity.Columns.Add("Unit", typeof(string));
	                        dTentity.Columns.Add("Price", typeof(decimal));
	                        dTentity.Columns.Add("Tax", typeof(decimal));
	                        dTentity.Columns.Add("Amount", typeof(decimal));
	                        dTentity.Columns.Add("Discount", typeof(decimal));
	                        dTentity.Columns.Add("COGS", typeof(decimal));

	                        foreach (var document in ProcessDocDTEntities)
	                        {
	                            DataRow dataRow = dTentity.NewRow();
	                            dataRow["Code"] = document.Number;
	                            dataRow["Description"] = document.Description;
	                            dataRow["Quantity"] = document.Qty;
	                            dataRow["Unit"] = document.Unit;
	                            dataRow["Price"] = document.Price;
	                            dataRow["Tax"] = document.Tax;
	                            dataRow["Amount"] = document.Amount;
	                            dataRow["Discount"] = document.Discount;
	                            dataRow["COGS"] = document.SellFromStock;

	                            dTentity.Rows.Add(dataRow);
	                        }

	                        _paymentPlanViewModel = new PaymentPlanViewModel();
	                        _paymentPlanViewModel.LoadTheForm(dTentity, _paymentPlanDepositViewModel, Total, false,
	                            "", decimal.Zero);
	                        // Term and category settings are passed after LoadTheForm. These calls
	                        // use the same _paymentPlanViewModel instance that is then shown by
	                        // EventOpenPaymentPlanForm.
	                        _paymentPlanViewModel.SetTermParameters(_termSingleEntity.ISMonths,
	                            _termSingleEntity.StatCalculated);
	                        _paymentPlanViewModel.SetCategoryParameters(_defDep, _defIns, _defFinCharge,
	                            _installSaleTaxCode);
	                        _paymentPlanViewModel.SetReportParameters(CustomerDetails, CustomerDetails, DocNumber,
	                            DocumentDate, Reference, CustomerName, VATNoText, SelectedSalesPerson);
	                        // A false result from the form cancels recording.
	                        if (!EventOpenPaymentPlanForm(_paymentPlanViewModel))
	                        {
	                            _recordTag = string.Empty;
	                            return false;
	                        }

	                        // Once the plan is accepted, the first installment date becomes the
	                        // due date, and the plan's finance charge is added as a new grid line
	                        // under the _finChargeService part.
	                        _dueDate = _paymentPlanViewModel.GetFirstInstallmentDate();
	                        WriteISFinChrgeEntry(_finChargeService, _paymentPlanViewModel.FinanceCharge(),
	                            mSysVariables.dteSessionDate);
	                        // Lists every tender with a nonzero amount, formatted in the
	                        // customer's currency, followed by a CHANGE line when change is due.
	                        var message = new StringBuilder();
	                        foreach (var item in _paymentPlanDepositViewModel.TenderTypeObjectList)
	                        {
	                            if (item.MethodAmount != 0)
	                            {
	                                message.Append(item.MethodName.Trim());
	                                message.Append(": ");
	                                message.Append(CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
	                                    item.MethodAmount, CustomerCurrencyCode));
	                                message.Append(Environment.NewLine);
	                            }
	                        }

	                        if (_paymentPlanDepositViewModel.ChangeAmount != 0)
	                        {
	                            message.Append("CHANGE: ");
	                            message.Append(
	                                CommonProperties.oCurrencyFormat.FormatNumberToCurrency(
	                                    _paymentPlanDepositViewModel.ChangeAmount, CustomerCurrencyCode));
	                            message.Append(Environment.NewLine);
	                        }
	                    }
	                }
	                catch (Exception exception)
	                {
	                    ErrorDialog.ShowDialog(exception, false);
	                    _recordTag = string.Empty;
	                    return false;
	                }
	                finally
	                {
	                    // The finally block clears the plan view model on every path, including
	                    // the early returns above.
	                    _paymentPlanViewModel = null;
	                }
	            }
	        }

	        // When required fields are not skipped and _isShowRecordWarning is set, a Yes/No
	        // prompt appears. Any answer other than Yes cancels recording.
	        if (!_isSkipRequiredFields && _isShowRecordWarning &&
	            MessageBox.Show(ExceptionMessage.ZeroSellingPriceWarning, SystemVariables.ApplicationProductName,
	                MessageBoxButtons.YesNo, MessageBoxIcon.Question) !=
	            DialogResult.Yes)
	        {
	            _recordTag = string.Empty;
	            return false;
	        }

	        _recordTag = "";
	        return true;
	    }
	    /// <summary>
	    /// Writes the installment financ chrge entry.
	    /// </summary>
	    /// <param name="partNumber">The part number.</param>
	    /// <param name="amount">The amount.</param>
	    /// <param name="dueDate">The due date.</param>
	    /// <returns></returns>
	    private int WriteISFinChrgeEntry(string partNumber, decimal amount,DateTime dueDate)
		{
			try
			{
				// ValidateGridAddNewIfNeeded runs first, and the last row left after that call
				// receives the charge. Its index is Count - 1; for example, with four rows num is
				// 3.
				ValidateGridAddNewIfNeeded(true, false, false);
				int num = ProcessDocDTEntities.Count() - 1;
				SalesEntity entity = ProcessDocDTEntities.LastOrDefault();
				entity.Number = partNumber;
				// Each field is set and then followed at once by GridAfterEdit for that column, so
				// the grid's per-column handling runs for the part number, then the price, then
				// the tax code, in that order.
				GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), num, false, false, false,false,
					false, false, false, false, true);
				entity.Price = amount;
				GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price), num, false, false, false,false,
					false, false, false, false, true);
				entity.TaxCode = _installSaleTaxCode;
				GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), num, false, false, false,false,
					false, false, false, false, true);
				// Returns the row index that was written. After an error dialog it returns 0.
				return num;
			}
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
                return 0;
			}

		}

		private async Task RemoveHPFinanceCharge()
		{
			try
			{
                if (await IsISTermSelected())
                {
                    // The grid collection is replaced with a new collection that omits every line
                    // whose Number equals _finChargeService. It runs only when IsISTermSelected
                    // reports an installment term.
                    ProcessDocDTEntities = new ObservableCollection<SalesEntity>(
                        ProcessDocDTEntities.Where(s => s.Number != _finChargeService));
                }
            }
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
			}
		}

		/// <summary>
		/// Called once a document is recorded. It turns off header and grid editing and stops total
		/// recalculation and job-template loading, leaving only the actions allowed after posting.
		/// </summary>
		public void LockDownAfterRecord()
		{
			try
			{
				IsPosted = true;
				IsEnabledAdjustButton = true;
				IsEnabledAdjust = false;
				IsEnabledJobTemplate = false;
				IsEnabledSameAsCustomer = false;
				IsEnabledCustomer = false;
				IsEnabledOwner = false;
				IsVATNoEnabled = false;
				IsEnabledSIPicker = false;
				IsEnabledRecordButton = false;
				IsTermsEnabled = false;
				IsDepartmentEnabled = false;
				IsExchangeSpinEditEnabled = false;
				IsExchangeBtnEnabled = false;
				IsDeliverMethodEnabled = false;
				IsSalesPersonEnabled = false;
				SetAllowEditing(false);
				IsDeliveryCostReadOnly = true;
				IsItemImportEnabled = false;

				EnableDisableBOCostBtn();

				_isDontCalcTotals = true;
				_isDontGetDataFromJobTemplate = true;
				IsStatusTypeEnabled = false;
				IsShipDescriptionReadOnly = false;
				IsDeliveryLocationEnabled = false;
				IsAllowEditingUsedQtyCol = false;
				EnableDisableBOCostBtn();
				IsCRMEnabled = true;
				// The remove button follows the current user's quote or job permission. Invoices
				// never allow removal, and jobs also turn on purchase-order creation.
				if (_transactionType == WSTransactionType.Quote)
				{
					IsEnabledRemoveBtn = CommonProperties.PL_oCurrentUser.WSQuoteRemove;
				}
				else if (_transactionType == WSTransactionType.Jobs)
				{
					IsEnabledRemoveBtn = CommonProperties.PL_oCurrentUser.WSProcessJobRemove;
                    IsCreatePOVisible = true;
                    IsCreatePOEnabled = true;
                }
				else if (_transactionType == WSTransactionType.Invoice)
				{
					IsEnabledRemoveBtn = false;
					if (_defaultOptions.IsESDEnabled)
					{
						IsAdjustVisible = false;
					}
				}
				// Payment fields are hidden for quotes and jobs. Invoices keep them visible but
				// disabled, and they still allow document info to change.
				if (_transactionType != WSTransactionType.Invoice)
				{
					IsPaymentVisible = false;
					IsAccNumberVisible = false;
					IsAccDescVisible = false;
					IsChangeVisible = false;
					IsChangeDocInfoEnabled = false;
				}
				else
				{
					IsPaymentEnabled = false;
					IsChangeEnabled = false;
					IsChangeDocInfoEnabled = true;
				}
				IsSplitPmtUsed = false;
				IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.WSChangeCenter;
				// Receipt details are loaded for the recorded document, and its number is kept in
				// _tempGuid.
				GetReceiptDetails(DocNumber);
				_tempGuid = DocNumber;
			}
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
			}
		}

		/// <summary>
		/// This method is async void, so its errors are shown here and not passed to a caller.
		/// GetRevisionNumber returns at least one entry when it succeeds, so the last entry can be
		/// selected; for example, with ["1","2","3"] the selection is "3".
		/// </summary>
		private async void GetRevisionDetails()
		{
			try
			{
				RevisionNumbers =await GetRevisionNumber();
				if (RevisionNumbers != null)
				{
					int index = RevisionNumbers.Count();
					SelectedRevisionNumber = RevisionNumbers[index - 1];
				}
			}
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
			}
		}

		private async Task<List<string>> GetRevisionNumber()
		{
			try
			{
				List<string> revisionNumbers = new List<string>();
				// Module carries the transaction type as an int for every repository call below.
				Module = (int)_transactionType;
				int num = 0;
				if (_transactionType == WSTransactionType.Invoice)
				{
					revisionNumbers =
						new List<string>(await _salesDB.GetInvoiceDocRevisionNumber(DocNumber, Module));
					
				}
				else
				{
					revisionNumbers =
						new List<string>(
							await _createQuotationDB.GetWorkshopDocRevisionNumber(DocNumber, Module));
				}

				// When no revision list is stored, a single entry is built. The number from
				// CheckRevisionNumberWorkshop is used when it is above zero; otherwise the value
				// from GetRevisionNumberWorkshop is used.
				if (revisionNumbers.Count == 0)
				{
					num = await _createQuotationDB.CheckRevisionNumberWorkshop(DocNumber, Module);
					if (num > 0)
					{
						revisionNumbers.Add(num.ToString());
					}
					else
					{
						revisionNumbers.Add(await _createQuotationDB.GetRevisionNumberWorkshop(DocNumber, Module));
					}
				}
				else
				{
					// After an adjustment, one more revision from the database is appended. The
					// flag is then reset, so later loads do not append it again.
					if (_isRevAdjust == true)
					{
						if (_transactionType == WSTransactionType.Invoice)
						{
							revisionNumbers.Add(await _salesDB.GetRevisionNumber(DocNumber, Module));
						}
						else
						{
							revisionNumbers.Add(
								await _createQuotationDB.GetRevisionNumberWorkshop(DocNumber, Module));
						}
						_isRevAdjust = false;
					}
				}
				return revisionNumbers;
			}
			catch (Exception exception)
			{
				throw exception;
			}
		}

		/// <summary>
		/// Runs when the revision selection changes. Only a revision other than the last (current)
		/// entry opens a separate view form; selecting the last entry does nothing.
		/// </summary>
		private async void SelectedRevisionNumberChanged()
		{
			try
			{
				if (!string.IsNullOrEmpty(SelectedRevisionNumber))
				{
					List<string> revisionNumbers = new List<string>();
					bool isAvailable = false;
					// With ["1","2","3"], selecting "2" gives index 1, which differs from 2, so
					// the view opens. A value missing from the list gives -1 and also counts as
					// not last, unless the list is empty.
					if (RevisionNumbers.Count - 1 != RevisionNumbers.IndexOf(SelectedRevisionNumber))
					{
						isAvailable = true;
					}
					if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.Invoice || _transactionType == WSTransactionType.Jobs)
					{
						switch (_transactionType)
						{
							case WSTransactionType.Quote:
								Module = (int)WSTransactionType.Quote;
								break;
							case WSTransactionType.Invoice:
								Module = (int)WSTransactionType.Invoice;
								break;
							case WSTransactionType.Jobs:
								Module = (int)WSTransactionType.Jobs;
								break;
						}
						revisionNumbers =
							new List<string>(await _createQuotationDB.GetWorkshopDocRevisionNumber(DocNumber, Module));
					}
					// The wait cursor is restored to the default in the finally block, even if the
					// code below throws.
					Cursor.Current = Cursors.WaitCursor;

					if (isAvailable)
					{
						// A selection that is not numeric throws here and is shown through the
						// error dialog.
						var revNumber = Convert.ToInt32(SelectedRevisionNumber);

                        if (EventOpenCreateQuotationViewForm != null)
                        {
                            CreateQuotationViewViewModel viewmodel;
                            WSTransactionType transactionType = new WSTransactionType();
                            // Quote, job and invoice are passed through unchanged. Any other type
                            // leaves transactionType at the enum's default value.
                            switch (_transactionType)
                            {
                                case WSTransactionType.Invoice:
                                    transactionType = WSTransactionType.Invoice;
                                    break;
                                case WSTransactionType.Jobs:
                                    transactionType = WSTransactionType.Jobs;
                                    break;
                                case WSTransactionType.Quote:
                                    transactionType = WSTransactionType.Quote;
                                    break;
                            }

                            viewmodel = new CreateQuotationViewViewModel(transactionType, false, DocNumber, revNumber);
                            EventOpenCreateQuotationViewForm(viewmodel);
                        }

                    }
                }
			}
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
			}
			finally
			{
				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Builds one weight row for each grid line that has a part number and passes the list to
		/// the weight form. Lines without a part number are skipped.
		/// </summary>
		private void OpenItemWeight()
		{
			try
			{
				if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count != 0)
				{
					_lstPartNumbers = new List<ItemWeightListEntity>();
					decimal qty;
					foreach (SalesEntity s in ProcessDocDTEntities.Where(s => !String.IsNullOrEmpty(s.Number)))
					{
                        // The quantity column depends on the document stage: Qty for quotes,
                        // JobQty for jobs and InvoicedQty for invoices. The absolute value keeps
                        // negative lines from giving negative weights.
                        if (_transactionType == WSTransactionType.Quote)
                        {
                            qty = Math.Abs(s.Qty);
                        }
                        else if (_transactionType == WSTransactionType.Jobs)
                        {
                            qty = Math.Abs(s.JobQty);
                        }
                        else if (_transactionType == WSTransactionType.Invoice)
                        {
                            qty = Math.Abs(s.InvoicedQty);
                        }
                        else
                        {
                            qty = Math.Abs(s.Qty);
                        }
                        // Weight is the unit weight times the quantity, rounded to three decimals.
                        // For example, 1.25 with a JobQty of -3 gives 3.75. The unit falls back to
                        // the sales unit when no weight unit is set.
                        _lstPartNumbers.Add(new ItemWeightListEntity
						{
							PartNumber = s.Number,
							PartDescription = s.Description,
							Weight = Math.Round((s.ItemWeight * qty), 3),
							Volumetric = Math.Round((s.VolumetricWeight * qty), 3),
							Unit = String.IsNullOrEmpty(s.UnitOfMeasureWeight) ? s.Unit : s.UnitOfMeasureWeight
						});
					}
					// If no line had a part number, the form is not opened.
					if (_lstPartNumbers.Count == 0)
					{
						return;
					}
					if (EventOpenItemWeightForm != null)
					{
						EventOpenItemWeightForm(_lstPartNumbers);
					}
				}
			}
			catch (Exception exception)
			{
				// After the dialog, the exception is rethrown, so the caller also sees the
				// failure.
				ErrorDialog.ShowDialog(exception, false);
				throw;
			}
		}

		/// <summary>
		/// Clears the part numbers containing weights.
		/// </summary>
		private void ClearPartNumbers()
		{
			// Weight and Volumetric are reset only when the list actually held entries.
			if (_lstPartNumbers != null && _lstPartNumbers.Count() > 0)
			{
				_lstPartNumbers.Clear();
				this.Weight = 0;
				this.Volumetric = 0;
			}
		}

		public async Task PopulateCustomerDeliveryMethods()
		{
			try
			{
			 // On failure the error is shown and DeliveryMethodList keeps its previous contents.
			 var result= await _createQuotationDB.GetCustomerDeliveryMethodsWorkshop();
			 DeliveryMethodList = new ObservableCollection<string>(result);
			}
			catch (Exception exception)
			{
				ErrorDialog.ShowDialog(exception, false);
			}
		}
        #endregion -- Common functions from Copy Process --
    }
}
