/*
 * Runs batch billing for one sales cycle. It lists the cycle's customer rows, then creates and
 * files one invoice for each row still marked Ready, using the cycle's item list as the invoice
 * lines. The constructor starts GetDelMethods without awaiting it; that method fills the delivery
 * choices and loads the rows. RunSalesCycle loads the items and builds, shows, fills and files a
 * SalesViewModel per Ready row. It then writes the document number back to the row, which lets
 * Continue resume with the remaining rows after an error. The notes set through InvoiceNotes go
 * onto every invoice of the run.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using GalaSoft.MvvmLight.Command;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesCycleRunViewModel : BaseViewModel
    {
        /// <summary>
        /// Caption of the run button. It starts as Run and becomes Continue after a row fails.
        /// </summary>
        public string Run
        {
            get { return _run; }
            set
            {
                _run = value;
                RaisePropertyChanged(() => Run);
            }
        }
        /// <summary>
        /// Cleared by UpdateLastRun once the run time is saved, which hides the run button after a
        /// completed run.
        /// </summary>
        public bool IsRunVisible
        {
            get { return _isRunVisible; }
            set
            {
                _isRunVisible = value;
                RaisePropertyChanged(() => IsRunVisible);
            }
        }
        /// <summary>
        /// When true, each invoice made in the run has its _isUseCreditLimit set to false before
        /// its lines are added.
        /// </summary>
        public bool IsChecked
        {
            get { return _isChecked; }
            set
            {
                _isChecked = value;
                RaisePropertyChanged(() => IsChecked);
            }
        }
        /// <summary>
        /// Caption of the close button, which changes from Cancel to Exit after a completed run.
        /// </summary>
        public string Cancel
        {
            get { return _cancel; }
            set
            {
                _cancel = value;
                RaisePropertyChanged(() => Cancel);
            }
        }
        public string CycName
        {
            get { return _cycName; }
            set
            {
                _cycName = value;
                RaisePropertyChanged(() => CycName);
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
        /// <summary>
        /// False while a run is in progress, and after the row load in GetDelMethods fails. Each
        /// return path of RunSalesCycle sets it back to true.
        /// </summary>
        public bool IsRunEnabled
        {
            get
            {
                return _isRunEnabled;
            }
            set
            {
                _isRunEnabled = value;
                RaisePropertyChanged(() => IsRunEnabled);
            }
        }

        /// <summary>
        /// Delivery choice for the whole run. The first entry means each customer's own method is
        /// used; the others force print, email, or neither flag.
        /// </summary>
        public ObservableCollection<string> DelMethod
        {
            get { return _delMethod; }
            set
            {
                _delMethod = value;
                RaisePropertyChanged(() => DelMethod);
            }
        }
        /// <summary>
        /// One row per customer of the cycle. Status holds Ready until that customer's invoice is
        /// filed, then the invoice's document number.
        /// </summary>
        public ObservableCollection<SalesCycleRunEntity> SalesCycleRunEntities
        {
            get { return _salesCycleRunEntity; }
            set
            {
                _salesCycleRunEntity = value;
                RaisePropertyChanged(() => SalesCycleRunEntities);
            }
        }
        /// <summary>
        /// Lines copied onto every invoice of the run. They are reloaded at the start of each run.
        /// </summary>
        public ObservableCollection<InventoryPickerSalesCyclesEntity> InvoiceItemsEntities
        {
            get { return _invoiceItems; }
            set
            {
                _invoiceItems = value;
                RaisePropertyChanged(() => InvoiceItemsEntities);
            }
        }
        public string SelectedDelMethod
        {
            get { return _selectedDelMethod; }
            set
            {
                _selectedDelMethod = value;
                RaisePropertyChanged(() => SelectedDelMethod);
            }
        }

        /// <summary>
        /// The handler receives two strings for a prompt and returns the entered text.
        /// </summary>
        public delegate string dlgtInvoiceNotes(string prompt, string title);
        public event dlgtInvoiceNotes eventInvoiceNotes;
        public delegate void dlgtCloseSalesCycleRun();
        public event dlgtCloseSalesCycleRun eventCloseSalesCycleRun;

        /// <summary>
        /// Raised with each new invoice model after it loads, before the run fills and files it.
        /// </summary>
        public delegate void DlgtOpenSalesForm(SalesViewModel salesViewModel);
        public event DlgtOpenSalesForm EventOpenSalesForm;
       
        private SalesCycleRunDB _salesCycleRunDB;
        private SalesDB _salesDB;
        string _run;
        bool _isRunVisible;
        bool _isChecked;
        string _cancel;
        string _cycName;
        string _reference;
        bool _isRunEnabled;
        string _selectedDelMethod;
        /// <summary>
        /// The row being processed, kept so the outer catch in RunSalesCycle can mark the row that
        /// failed.
        /// </summary>
        private SalesCycleRunEntity _currentEntity;
        ObservableCollection<string> _delMethod;
        private ObservableCollection<SalesCycleRunEntity> _salesCycleRunEntity;
        private ObservableCollection<InventoryPickerSalesCyclesEntity> _invoiceItems;

        public RelayCommand InvoiceNotesCommand { get; set; }

        public RelayCommand RunSalesCycleCommand { get; set; }
        public RelayCommand CloseSalesCycleRunFormCommand { get; set; }
        /// <summary>
        /// Notes written to every invoice of the run. They are capped at 500 characters when
        /// entered and again when copied onto an invoice.
        /// </summary>
        public String InvNotes = string.Empty;
       
        /// <summary>
        /// GetDelMethods is async void and is not awaited, so the rows may still be loading when
        /// the constructor returns.
        /// </summary>
        public SalesCycleRunViewModel(string cycleName, string reference)
        {
            _salesCycleRunDB = new SalesCycleRunDB();
            _salesDB = new SalesDB();
            IsRunEnabled = true;
            DelMethod = new ObservableCollection<string>();
            this.InvoiceNotesCommand = new RelayCommand(this.InvoiceNotes);
            this.RunSalesCycleCommand = new RelayCommand(this.RunSalesCycle);
            this.CloseSalesCycleRunFormCommand = new RelayCommand(this.CloseSalesCycleRunForm);
            this.CycName = cycleName;
            this.Reference = reference;
            this.Run = "Run";
            this.IsRunVisible = true;
            this.IsChecked = true;
            this.Cancel = "Cancel";
            this.GetDelMethods();
        }

        /// <summary>
        /// Converts each row's numeric DelMethod to text: 0 gives Print, 1 gives Email, and any
        /// other value gives Print &amp; Email. If loading fails, Run is disabled and the error is
        /// shown.
        /// </summary>
        private async void GetDelMethods()
        {
            this.DelMethod.Add(SystemVariables.SCRComboDeliveryMethod);
            DelMethod.Add(SystemVariables.SCRComboPrintBatches);
            DelMethod.Add(SystemVariables.SCRComboEmailBatches);
            DelMethod.Add(SystemVariables.SCRComboPrintEmailBoth);
            SelectedDelMethod = DelMethod.FirstOrDefault();
            try
            {
                IEnumerable<SalesCycleRunEntity> salesCycleRunRow = await _salesCycleRunDB.GetDelMethods(this.CycName);
                SalesCycleRunEntities = new ObservableCollection<SalesCycleRunEntity>(salesCycleRunRow);

                foreach (var runItem in SalesCycleRunEntities)
                {
                    switch (runItem.DelMethod)
                    {
                        case 0:
                            runItem.DelMethodOutput = "Print";
                            break;
                        case 1:
                            runItem.DelMethodOutput = "Email";
                            break;
                        default:
                            runItem.DelMethodOutput = "Print & Email";
                            break;
                    }

                    // Every row starts Ready with an empty amount, so the first run invoices all
                    // of them.
                    runItem.InvoiceAmount = "";
                    runItem.Status = "Ready";
                }
            }
            catch (Exception ex)
            {
                this.IsRunEnabled = false;
                ErrorDialog.ShowDialog(ex);      
            }
           
        }

        /// <summary>
        /// Does nothing when no handler is attached. An empty or null answer keeps the previous
        /// notes. A longer one is cut to its first 500 characters, so 620 characters of input keep
        /// 500.
        /// </summary>
        public void InvoiceNotes()
        {

            if (eventInvoiceNotes != null)
            {
                string promptDesc = eventInvoiceNotes(SystemVariables.SCRInvoiceNotesTitle, SystemVariables.SCRInvoiceNotesPrompt);

                if (!string.IsNullOrEmpty(promptDesc))
                {
                    this.InvNotes = promptDesc;
                }

                if (InvNotes.Length > 500)
                {
                    InvNotes = InvNotes.Substring(0, 500);
                }
            }
        }

        /// <summary>
        /// Invoices each Ready row in turn, awaiting every step. A failure at a row stops the loop
        /// there and leaves later rows Ready.
        /// </summary>
        public async void RunSalesCycle()
        {
            // Disabled first so that a second click cannot start an overlapping run while the
            // awaits are pending.
            IsRunEnabled = false;
            #region ValidationCode
            try
            {
                IEnumerable<InventoryPickerSalesCyclesEntity> invItems = await _salesCycleRunDB.GetInvoiceItems(CycName);
                InvoiceItemsEntities = new ObservableCollection<InventoryPickerSalesCyclesEntity>(invItems);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                IsRunEnabled = true;
                return;
            }
           
            // With no items an invoice would have no lines, so the run stops before any invoice is
            // created.
            if (InvoiceItemsEntities.Count == 0)
            {
                MessageBox.Show(SystemVariables.SCRItemNotFound, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                IsRunEnabled = true;
                return;
            }
            #endregion
            try
            {
                foreach (var runItem in this.SalesCycleRunEntities)
                {
                    _currentEntity = runItem;
                    // Rows already carrying a document number from an earlier pass are skipped;
                    // this is how Continue resumes.
                    if (runItem.Status == "Ready")
                    {
                        SalesViewModel salesViewModel = new SalesViewModel(ARSalesType.Sales, false, true, false, string.Empty, false);
                        await salesViewModel.Load();
                        EventOpenSalesForm(salesViewModel);
                        salesViewModel.SelectedPayment = PurchSalesPaidByEnum.Invoice.ToString();
                        // The row's CycName is used as the customer name. If CustName is empty
                        // after SetCustomer, the throw ends the run and marks this row.
                        salesViewModel.CustName = runItem.CycName;
                        await salesViewModel.SetCustomer(false, false, false);

                        if (string.IsNullOrEmpty(salesViewModel.CustName))
                        {
                            throw new InvalidUserOperationException(SystemVariables.SCRInvoiceSettingError);
                        }

                        if (IsChecked)
                        {
                            salesViewModel._isUseCreditLimit = false;
                        }

                        salesViewModel.Reference = Reference;
                        salesViewModel.SalesEntities = new ObservableCollection<SalesEntity>();
                        salesViewModel.IsSalesCycleBilling = true;
                        // Each item becomes a new line. Each field is set and then passed to
                        // GridAfterEdit with the line index, in the order Number, Description,
                        // Qty, Price. iIndex is the count before Add, so the first line gets 0.
                        foreach (InventoryPickerSalesCyclesEntity item in InvoiceItemsEntities)
                        {
                            SalesEntity entity = new SalesEntity();
                            int iIndex = salesViewModel.SalesEntities.Count();
                            salesViewModel.SalesEntities.Add(entity);
                            entity.Number = item.Number;
                            salesViewModel.GridAfterEdit("Number", iIndex);
                            salesViewModel.SalesEntities.ElementAt(iIndex).Description = item.Description;
                            salesViewModel.GridAfterEdit("Description", iIndex);
                            salesViewModel.SalesEntities.ElementAt(iIndex).Qty = item.Qty;
                            salesViewModel.GridAfterEdit("Qty", iIndex);
                            salesViewModel.SalesEntities.ElementAt(iIndex).Price = item.Price;
                            salesViewModel.GridAfterEdit("Price", iIndex);
                        }
                        salesViewModel.IsSalesCycleBilling = false;

                        bool contItemExist = false;
                        try
                        {
                            // Looks for any line whose part number is in the container list.
                            // CheckContainer runs only on a match. An error while reading the list
                            // counts as no match.
                            foreach (SalesEntity item in salesViewModel.SalesEntities)
                            {
                                List<string> containerItems = new List<string>(await _salesDB.GetPartNumberInvContainers());
                                if (containerItems != null && containerItems.Count > 0 && (containerItems.Where(s => s == item.Number)).Count() > 0)
                                {
                                    contItemExist = true;
                                    break;
                                }
                            }
                        }
                        catch (Exception)
                        {
                            contItemExist = false;
                        }

                        if (contItemExist)
                        {
                            await salesViewModel.CheckContainer(false, false);
                        }

                        // Additional info takes at most 30 characters of the cycle name, so a
                        // 42-character name keeps its first 30.
                        salesViewModel.AdditionalInfo = this.CycName.Length > 30 ? this.CycName.Substring(0, 30) : this.CycName;
                        salesViewModel.Notes = this.InvNotes.Length > 500 ? this.InvNotes.Substring(0, 500) : InvNotes;
                        // If the record button is still enabled after FileRecordClick, the invoice
                        // counts as not filed and the run stops at this row.
                        salesViewModel.FileRecordClick();

                        if (salesViewModel.IsRecordEnabled == true)
                        {
                            throw new InvalidUserOperationException(SystemVariables.SCRInvoiceNotRead);
                        }
                        else
                        {

                            try
                            {
                                // Marks success with image 1. The total shows grouped with two
                                // decimals and negatives in parentheses, so -1234.5 becomes
                                // (1,234.50). The document number replaces Ready, so a later pass
                                // skips this row.
                                runItem.ImageIndex = 1;
                                runItem.InvoiceAmount = string.Format("{0:#,##0.00;(#,##0.00);0.00}", salesViewModel.Total);
                                runItem.Status = salesViewModel.DocNumber;
                                // Per-customer choice sets true only for rows whose own method is
                                // Print. Print batches always sets true, and Email batches always
                                // sets false.
                                bool bDelMethod = true;
                                if (this.SelectedDelMethod == SystemVariables.SCRComboDeliveryMethod)
                                {
                                    if (runItem.DelMethodOutput == "Print")
                                    {
                                        bDelMethod = true;
                                    }
                                    else
                                    {
                                        bDelMethod = false;
                                    }
                                }
                                else if (this.SelectedDelMethod == SystemVariables.SCRComboPrintBatches)
                                {
                                    bDelMethod = true;
                                }
                                else if (this.SelectedDelMethod == SystemVariables.SCRComboEmailBatches)
                                {
                                    bDelMethod = false;
                                }
                                else
                                {
                                    // With the print-and-email choice, no delivery flag is
                                    // written, so the invoice stays in both batches; the run
                                    // goes on with the next customer.
                                    salesViewModel.CloseForm();
                                    continue;
                                }
                                
                                // A failure while writing the flag is ignored. The row keeps its
                                // document number and the run goes on to the next customer.
                                await _salesCycleRunDB.UpdateDeliveryMethod(salesViewModel.DocNumber, bDelMethod);
                            }
                            catch (Exception)
                            {

                            }
                            salesViewModel.CloseForm();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Shows image 2 and the error text in the amount column of the current row. The
                // button becomes Continue, so the next run starts at the first row still Ready.
                _currentEntity.ImageIndex = 2;
                _currentEntity.InvoiceAmount = ex.Message;
                Run = "Continue";
                IsRunEnabled = true;
                return;
            }

            // Reached only when every row was processed without an exception escaping.
            // UpdateLastRun is not awaited, so Run is re-enabled before the run time is saved.
            this.UpdateLastRun();
            IsRunEnabled = true;
        }

        /// <summary>
        /// After saving the run time it hides Run and relabels Cancel to Exit. It then assigns a
        /// new collection with the same rows, which raises the change notification so bound views
        /// read the rows again. On failure the error is shown and the buttons keep their state.
        /// </summary>
        private async void UpdateLastRun()
        {
            try
            {
                // The run time is saved only after the loop finishes without an exception. A run
                // stopped by an error does not update it.
                await _salesCycleRunDB.UpdateRunTime(CycName);
                IsRunVisible = false;
                Cancel = "Exit";
                SalesCycleRunEntities = new ObservableCollection<SalesCycleRunEntity>(SalesCycleRunEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Does nothing when no handler is attached.
        /// </summary>
        public void CloseSalesCycleRunForm()
        {
            if (eventCloseSalesCycleRun != null)
            {
                eventCloseSalesCycleRun();
            }
        }
    }
}
