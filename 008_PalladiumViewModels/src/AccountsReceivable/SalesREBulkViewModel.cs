/*
 * The view model lists recurring sales entries, lets the user filter and tick them, and turns each
 * ticked entry into a filed invoice. The constructor starts an async load into a master list, and
 * every search rebuilds the bound list from that master copy. ProcessInvoice fetches one bulk data
 * set, then for each ticked entry clears the shared SalesViewModel, fills its header, lines,
 * dimensions and tax objects, recalculates grid and totals, and files the record. A failing entry
 * is reported and skipped, and EventCloseForm is raised once the loop ends.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using System.Runtime.Serialization;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesREBulkViewModel : BaseViewModel
    {
        #region Instances
        /// <summary>
        /// Created once in the constructor; supplies both the list of recurring entries and the
        /// bulk data used during processing.
        /// </summary>
        private SalesREBulkDB _salesREBulkDB;
        /// <summary>
        /// Unfiltered master copy, set only by GetAllSalesREBulk; each filter run starts from it,
        /// so narrowing the search never loses entries.
        /// </summary>
        private ObservableCollection<SalesREEntity> _salesREListAll;
        /// <summary>
        /// Backing field of SalesREList, the filtered list bound to the view; ProcessInvoice
        /// narrows it to ticked entries and removes each one once filed.
        /// </summary>
        private ObservableCollection<SalesREEntity> _salesREList;
        private SalesREEntity _selectedSalesRE;
        private string _searchText;
        /// <summary>
        /// Shared sales form; each recurring entry is loaded into it in turn, so its state is
        /// overwritten on every pass of the ProcessInvoice loop.
        /// </summary>
        private SalesViewModel _salesViewModel;
        #endregion

        #region Properties
        public RelayCommand CheckAllCommand { get; set; }
        public RelayCommand ProcessInvoiceCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand ToggleCheckedCommand { get; set; }
        #endregion

        #region Delegate
        public delegate void DlgtCloseForm();
        /// <summary>
        /// Raised by CloseForm after processing; IsFormExist reports whether any handler is
        /// attached.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        #endregion

        #region Observables
        public ObservableCollection<SalesREEntity> SalesREList
        {
            get { return _salesREList; }
            set
            {
                _salesREList = value;
                RaisePropertyChanged<ObservableCollection<SalesREEntity>>(() => SalesREList);
            }
        }

        public SalesREEntity SelectedSalesRE
        {
            get { return _selectedSalesRE; }
            set
            {
                _selectedSalesRE = value;
                RaisePropertyChanged<SalesREEntity>(() => SelectedSalesRE);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged<string>(() => SearchText);
                // Each change re-runs the filter against the master list; null or empty text
                // restores the full list.
                GetFilteredSalesRE(value);
            }
        }
        #endregion

        /// <summary>
        /// GetAllSalesREBulk is async void, so the master list may still be null when the
        /// constructor returns; GetFilteredSalesRE checks for that.
        /// </summary>
        public SalesREBulkViewModel(SalesViewModel salesViewModel)
        {
            _salesViewModel = salesViewModel;
            _salesREBulkDB = new SalesREBulkDB();
            CheckAllCommand = new RelayCommand(CheckAllItem);
            ProcessInvoiceCommand = new RelayCommand(ProcessInvoice);
            ToggleCheckedCommand = new RelayCommand(ToggleSelectedChecked);
            GetAllSalesREBulk();
        }

        public void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        public bool IsFormExist()
        {
            return EventCloseForm != null;
        }

        /// <summary>
        /// Exceptions from the database call are caught and shown here; callers cannot await
        /// completion.
        /// </summary>
        public async void GetAllSalesREBulk()
        {
            try
            {
                var salesREList = await _salesREBulkDB.GetAllSalesREBulkData();

                _salesREListAll = new ObservableCollection<SalesREEntity>(salesREList);
                // Called without an argument, so the full list is shown regardless of any text
                // already in SearchText, and the first row becomes selected.
                GetFilteredSalesRE();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only rows in the current filtered list are ticked; rows hidden by the search keep their
        /// state.
        /// </summary>
        private void CheckAllItem()
        {
            foreach (var item in SalesREList.Where(s => !s.IsSelected).ToList())
            {
                item.IsSelected = true;
            }
        }

        /// <summary>
        /// Shows the notice first, then works through the ticked entries one at a time using the
        /// shared sales form.
        /// </summary>
        private async void ProcessInvoice()
        {
            MessageBox.Show(SystemVariables.SalesREProcessInvMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            try
            {
                // Unticked entries drop out of the bound list, so the loop below covers only the
                // ticked ones.
                SalesREList = new ObservableCollection<SalesREEntity>(SalesREList.Where(s => s.IsSelected));

                // Set when deserializing a stored tax object fails with the cast error; it
                // triggers ReCalcuateTaxObject for that entry.
                bool hasCast = false;

                // One fetch serves all entries; lines, headers, accounts, images, dimensions,
                // inventory and exemption rows are filtered per entry in memory below.
                var salesREDTAll = await _salesREBulkDB.GetSalesREBulkProcessData();

                // Row IDs run 1, 2, 3 across all fetched lines of every entry rather than
                // restarting per entry; each goes to GetAllBinItems with the line's number and
                // location.
                int rowID = 0;
                foreach (SalesEntity sales in salesREDTAll.SalesREDTData)
                {
                    rowID += 1;
                    sales.RowId = rowID;

                    _salesViewModel.GetAllBinItems(sales.Number, sales.Location,rowID, string.Empty);
                }

                var salesREList = new List<SalesREEntity>(salesREDTAll.SalesREData);
                var accountData = new List<AccountEntity>(salesREDTAll.AccountData);
                var invImageData = new List<InventoryImagesEntity>(salesREDTAll.InvImageData);
                var dimData = new List<DimensionsEntity>(salesREDTAll.DimensionData);
                var invDataAll = new List<InventoryEntity>(salesREDTAll.InvData);
                var invExDataAll = new List<InvExEntity>(salesREDTAll.InvExData);
                var salesDataAll = new List<SalesEntity>(salesREDTAll.SalesREDTData);

                // Iterates a copy because SalesREList.Remove(item) below changes the live
                // collection, which would break enumeration of it.
                var salesREListTemp = new ObservableCollection<SalesREEntity>(_salesREList);
                foreach (SalesREEntity item in salesREListTemp)
                {
                    // Reset per entry so a cast failure in one entry does not force recalculation
                    // of the next.
                    hasCast = false;
                    // Clearing first keeps header fields and lines of the previous entry from
                    // carrying into this one.
                    _salesViewModel.ClearForm();
                    {
                        try
                        {
                            // Reset to false only at the end of a successful load; the catch path
                            // calls ClearForm instead.
                            _salesViewModel.IsLoadingInv = true;
                            _salesViewModel.RecurringName = item.RecurringName;

                            // If no header row matches, salesREData is null and the next line
                            // throws, which the inner catch turns into a skipped entry.
                            var salesREData = salesREList.Where(s => s.RecurringName == item.RecurringName).FirstOrDefault();
                            _salesViewModel.CustName = salesREData.CustomerName;
                            _salesViewModel.CustDesc = salesREData.SoldTo;
                            _salesViewModel.ShipDescription = salesREData.ShipTo;
                            _salesViewModel.Reference = salesREData.Reference;
                            _salesViewModel.SubTotal = salesREData.SubTotal ?? 0;
                            _salesViewModel.VAT = salesREData.VAT ?? 0;
                            _salesViewModel.Total = salesREData.Total ?? 0;
                            _salesViewModel.Notes = salesREData.Notes;

                            // Payment method and salesperson are kept only when they still appear
                            // in the form's lists; otherwise the field is set to null.
                            _salesViewModel.SelectedPayment = _salesViewModel.PaymentList != null && _salesViewModel.PaymentList.Any(p => p.Name == salesREData.PaidBy) ? salesREData.PaidBy : null;

                            _salesViewModel.SelectedSalesPerson = 
                                _salesViewModel.SalesPersonsList != null && _salesViewModel.SalesPersonsList.Contains(salesREData.SalesName) ? salesREData.SalesName : null;

                            _salesViewModel.AdditionalInfo = salesREData.AdditionalInfo;
                            _salesViewModel.DiscountPercent = salesREData.DiscountPerc ?? 0;
                            _salesViewModel.Discount = salesREData.DiscountAmount ?? 0;

                            // An empty account number leaves whatever AccountNumber the form holds
                            // after ClearForm.
                            if (!String.IsNullOrEmpty(salesREData.AccountNumber))
                            {
                                _salesViewModel.AccountNumber = salesREData.AccountNumber;
                            }
                            // For any payment other than on account, the GL account matching the
                            // converted account number supplies the description, or null when none
                            // matches.
                            if (_salesViewModel.SelectedPayment != _salesViewModel.OnAccount)
                            {
                                AccountEntity dkrAccountdata = accountData.Where(a => a.GLNumber == mSysFunctions.GetAccountNumber(
                                    _salesViewModel.AccountNumber)).FirstOrDefault();

                                _salesViewModel.AccountDescription = dkrAccountdata != null ? dkrAccountdata.Description : null;
                            }

                            // A line belongs to this entry when its REName equals the entry's
                            // RecurringName.
                            _salesViewModel.SalesEntities = new ObservableCollection<SalesEntity>(salesDataAll.Where(s => s.REName == item.RecurringName));

                            // index is incremented by GetLineMarginPercentage(index++) before the
                            // dimension lookup, so dimensions match 1-based line numbers: the
                            // first line reads margin at 0 and dimension rows with LineNo 1.
                            int index = 0;
                            _salesViewModel.DimensionsList = new List<LineDimensionProfileEntity>();
                            foreach (SalesEntity salesItem in _salesViewModel.SalesEntities)
                            {
                                // Once hasCast is set, later lines skip deserialization for this
                                // entry.
                                if (!hasCast && salesItem.TaxObject != null)
                                {
                                    try
                                    {
                                        // Round-trips the stored object through bytes. A
                                        // SerializationException shows the old-transaction message
                                        // and loading continues; an exception whose message equals
                                        // CastInt32ToStringError sets hasCast; other exceptions
                                        // end this attempt without a message.
                                        salesItem.TaxObject = modTxFunctions.TaxObjectDeserialize(salesItem.TaxObject.ObjectToByteArray());
                                    }
                                    catch (SerializationException)
                                    {
                                        MessageBox.Show(SystemVariables.SalesREOldTransactionMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    catch (Exception oldEx)
                                    {
                                        if (oldEx.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                        {
                                            hasCast = true;
                                        }
                                    }
                                }
                                salesItem.MarginPercentage = _salesViewModel.GetLineMarginPercentage(index++);
                                salesItem.ImageCount = invImageData.Where(i => i.PartNumber == salesItem.Number).Count();
                                _salesViewModel.IsViewImagesEnabled = salesItem.ImageCount > 0;

                                var dimList = dimData.Where(d => d.DocumentID == item.RecurringName && d.LineNo == index).ToList();
                                if (dimList != null && dimList.Count > 0)
                                {
                                    LineDimensionProfileEntity lineDimension = new LineDimensionProfileEntity();
                                    lineDimension.DocGUID = salesItem.DimensionGUID;
                                    lineDimension.ProfileItems.AddRange(dimList);
                                    _salesViewModel.DimensionsList.Add(lineDimension);
                                }
                            }

                            // Runs before the tax loop below, which reads TaxCodes and
                            // CustomerExemptions from the form.
                            _salesViewModel.RetrieveCustomerSettings(false, false);
                            _salesViewModel.SetVATNumber(false);

                            foreach (SalesEntity salesItem in _salesViewModel.SalesEntities)
                            {
                                // A line whose part number has no inventory record throws
                                // InventoryNotFoundException; the inner catch shows it and skips
                                // the whole entry.
                                var invRecord = invDataAll.Where(i => i.PartNumber == salesItem.Number).FirstOrDefault();

                                if (invRecord != null)
                                {
                                    salesItem.Type = invRecord.Type;
                                    salesItem.IsAllowChngPrice = invRecord.IsAllowPriceChg;
                                    salesItem.SellFromStock = invRecord.SellFromStock;
                                }
                                else
                                {
                                    throw new InventoryNotFoundException(string.Format(ExceptionMessage.ItemNotFoundError, salesItem.Number));
                                }

                                // When tax is set up, each line gets a new tax line built from the
                                // form's tax codes, the customer exemptions and the item's own
                                // exemption names.
                                if (!_salesViewModel.TaxCodes.TaxNotSetup)
                                {
                                    var invExDataList = invExDataAll.Where(i => i.PartNumber == salesItem.Number).ToList();

                                    //Create collections and object
                                    clTaxExemptions taxExemptions = new clTaxExemptions();
                                    foreach (var invEx in invExDataList)
                                    {
                                        taxExemptions.Add(invEx.TaxName);
                                    }

                                    clTaxLine taxObject = new clTaxLine(ref _salesViewModel.TaxCodes, ref _salesViewModel.CustomerExemptions, ref taxExemptions);
                                    taxObject.InputTaxCode = salesItem.TaxCode;
                                    taxObject.InputLineAmount = salesItem.Amount;

                                    salesItem.TaxObject = taxObject;

                                    // With exactly one tax detail and a nonzero stored tax, the
                                    // stored amount is entered into that detail before the total
                                    // is read back into Tax.
                                    if (taxObject.Count == 1 && salesItem.Tax != 0)
                                    {
                                        taxObject.get_DetailLine(0).EnterTaxAmount = salesItem.Tax;
                                    }
                                    salesItem.Tax = taxObject.ReturnTotalTax();
                                }
                                else
                                {
                                    //Ensure custom control refreshes correctly
                                    salesItem.TaxCode = string.Empty;
                                }
                            }

                            // Replays a quantity edit on rows 0 to recCnt-1 with every flag false,
                            // then enables editing, validates the grid and recomputes totals.
                            int recCnt = _salesViewModel.SalesEntities.Count;
                            for (int i = 0; i < recCnt; i++)
                            {
                                _salesViewModel.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, false, false, false, false, false, false, false, false);
                            }

                            _salesViewModel.IsAllowEditingGridCol = true;
                            _salesViewModel.ValidateGridAddNewIfNeeded(false, false, false, false);
                            _salesViewModel.CalcTotals(false);

                            _salesViewModel.IsLoadingInv = false;
                        }
                        catch (Exception ex)
                        {
                            // The entry is reported, the form cleared and the loop moves on; the
                            // entry stays in SalesREList, so it remains visible.
                            _salesViewModel.RecurringName = string.Empty;
                            ErrorDialog.ShowDialog(ex);
                            _salesViewModel.ClearForm();
                            continue;
                        }
                        if (hasCast)
                        {
                            ReCalcuateTaxObject(invExDataAll);
                        }
                        // Files the entry, then removes it from the visible list. If
                        // IsRecordEnabled is then false, the invoice is printed when PaidBy equals
                        // the print payment, otherwise emailed.
                        _salesViewModel.FileRecordClick();
                        SalesREList.Remove(item);
                        if (!_salesViewModel.IsRecordEnabled)
                        {
                            if (item.PaidBy == SystemVariables.PaymentPrint)
                            {
                                _salesViewModel.PrintData();
                            }
                            else
                            {
                                _salesViewModel.Email();          
                            }
                        }
                    }
                }
                // Reached after every ticked entry was attempted, whether or not each one
                // succeeded.
                CloseForm();
            }
            catch (Exception ex)
            {
                // Catches failures outside the per-entry catch, such as the bulk fetch, bin
                // lookups, filing, printing or emailing; these stop the remaining entries and skip
                // CloseForm.
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Rebuilds tax objects for the form's current lines, but only for lines whose tax code
        /// exists in TaxCodes; other lines keep their current TaxObject. Errors are shown, not
        /// rethrown, so filing still follows.
        /// </summary>
        private void ReCalcuateTaxObject(List<InvExEntity> invExDataAll)
        {
            try
            {
                foreach (var salesItem in _salesViewModel.SalesEntities)
                {
                    if (!_salesViewModel.TaxCodes.TaxNotSetup)
                    {
                        string taxCode = salesItem.TaxCode;
                        if (_salesViewModel.TaxCodes.CodeExists(taxCode))
                        {
                            var invExDataList = invExDataAll.Where(i => i.PartNumber == salesItem.Number).ToList();

                            //Create collections and object
                            var taxExemptions = new clTaxExemptions();
                            foreach (var invEx in invExDataList)
                            {
                                taxExemptions.Add(invEx.TaxName);
                            }

                            var taxObject = new clTaxLine(ref _salesViewModel.TaxCodes, ref _salesViewModel.CustomerExemptions, ref taxExemptions);
                            taxObject.InputTaxCode = taxCode;
                            taxObject.InputLineAmount = salesItem.Amount;

                            salesItem.TaxObject = taxObject;

                            // Same single-detail rule as in ProcessInvoice: a nonzero stored tax
                            // is entered before the total is read back.
                            if (taxObject.Count == 1 && salesItem.Tax != 0)
                            {
                                taxObject.get_DetailLine(0).EnterTaxAmount = salesItem.Tax;
                            }
                            salesItem.Tax = taxObject.ReturnTotalTax();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Always starts from the master copy; matching is a case-insensitive substring test on
        /// RecurringName or CustomerName, so "ab" matches "LAB-01". Does nothing while the master
        /// list is still null.
        /// </summary>
        private void GetFilteredSalesRE(string searchText = null)
        {
            if (_salesREListAll != null)
            {
                SalesREList = new ObservableCollection<SalesREEntity>(_salesREListAll);

                if (!string.IsNullOrEmpty(searchText))
                {
                    searchText = searchText.ToLower();

                    SalesREList = new ObservableCollection<SalesREEntity>(_salesREList
                        .Where(a => a.RecurringName.ToLower().Contains(searchText) ||
                                    a.CustomerName.ToLower().Contains(searchText)
                                    )
                        .ToList());
                }

                // On an empty result SelectedSalesRE keeps its previous value.
                if (SalesREList.Any())
                {
                    SelectedSalesRE = SalesREList.FirstOrDefault();
                }
            }
        }

        /// <summary>
        /// Flips IsSelected on the current row; with no row selected nothing changes.
        /// </summary>
        private void ToggleSelectedChecked()
        {
            if(SelectedSalesRE != null)
            {
                SelectedSalesRE.IsSelected = !SelectedSalesRE.IsSelected;
            }
        }
    }
}
