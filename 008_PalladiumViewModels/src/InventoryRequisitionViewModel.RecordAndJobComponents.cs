/*
 * Records, reopens and loads inventory requisition rows against a process job. Choosing a job
 * fills InventoryRequisitionEntities, either from the database or from ProcessDocListFromIJB when
 * an invoice job supplies the list. Each row gets a zero-based RowId plus bin and availability
 * lookups, and type-11 rows go through the BuyoutCost step. FileRecord validates the rows and sets
 * IssueQty on matching _listInvBinExtRowid entries. It then either keeps a helper for the invoice
 * job or posts through ProcessWIP, which locks the form. OpenFormClick reloads a recorded document
 * through LoadWIP, and several button handlers depend on EventGetIndexOfCell refreshing
 * SelectedRowIndex first.
 */
using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using Palladium.Common.Shared;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        #region RecordForm

        /// <summary>
        /// Returns true once validation passes and the rows are either stored for the invoice job
        /// or handed to ProcessWIP. Returns false when CheckBinQtyandRowIds fails or any exception
        /// is caught and shown. ProcessWIP is not awaited, so true only means posting has started,
        /// and ProcessWIP shows its own errors.
        /// </summary>
        private bool FileRecord()
        {
            try
            {
                // IsNullOrWhiteSpace also catches null and empty text. A blank job number throws
                // here and ends in the catch below, which shows the message and returns false.
                if (string.IsNullOrEmpty(SelectedProcessJobNumber) || string.IsNullOrWhiteSpace(SelectedProcessJobNumber))
                {
                    throw new InvalidUserOperationException(SystemVariables.JobNumberMandatory);
                }

                if (InventoryRequisitionEntities != null && InventoryRequisitionEntities.Count > 0)
                {
                    // This failure returns false without throwing, so no dialog comes from this
                    // method for it.
                    if (!CheckBinQtyandRowIds())
                    {
                        return false;
                    }


                    foreach (WorkshopWIPCompDTEntity workshopWIPCompDTEntity in InventoryRequisitionEntities)
                    {
                        // Only rows that post or return stock must have serial/lot and bin data.
                        // Rows with both quantities zero skip these checks but still reach the
                        // IssueQty update below.
                        if (workshopWIPCompDTEntity.PostQty > 0 || workshopWIPCompDTEntity.ReturnQty > 0)
                        {
                            // && binds tighter than ||, so the test is (serial type with no
                            // UserData) or SerialOrLot equal to "Unassigned". Rows loaded as
                            // serial type start as "Unassigned" and are rejected here until
                            // serials are assigned.
                            if (workshopWIPCompDTEntity.IsSerailType && workshopWIPCompDTEntity.UserData == null || workshopWIPCompDTEntity.SerialOrLot == "Unassigned")
                            {
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.AssignedSerialLotNumbersBlank,
                                    workshopWIPCompDTEntity.LineNo));
                            }

                            // With bin tracking on (PL_BinAllow), every row that moves stock needs
                            // a BinLocation. The error message names the row by LineNo.
                            if (SystemVariables.PL_BinAllow && (workshopWIPCompDTEntity.BinLocation == null || string.IsNullOrEmpty(workshopWIPCompDTEntity.BinLocation)))
                            {
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.NoBinAssign,
                                    workshopWIPCompDTEntity.LineNo));
                            }

                        }

                        // The comma test runs first and short-circuits, so Convert.ToInt64 only
                        // sees a single bin id. A BinId holding several ids never reaches the
                        // lookup. Entries are matched on PartNumber, BinId and RowId together.
                        if (IsAdjustWithoutChangeInQty && IsPJBToIJB && workshopWIPCompDTEntity.BinId.ToString().Contains(',') == false && _listInvBinExtRowid.Exists(x => x.PartNumber == workshopWIPCompDTEntity.PartNumber && x.BinId == Convert.ToInt64(workshopWIPCompDTEntity.BinId) && x.RowId == workshopWIPCompDTEntity.RowId) == true)
                        {
                            _listInvBinExtRowid.Find(x => x.PartNumber == workshopWIPCompDTEntity.PartNumber && x.BinId == Convert.ToInt64(workshopWIPCompDTEntity.BinId) && x.RowId == workshopWIPCompDTEntity.RowId).IssueQty = 0; // Issue qty is taking as 0 since we need only PostQty to Mark in GL
                        }

                        // On a match, IssueQty takes ReturnQty when it is positive and otherwise
                        // PostQty, even when that is zero. For example, PostQty 0 and ReturnQty 3
                        // give IssueQty 3; PostQty 5 and ReturnQty 0 give 5.
                        if (IsPJBToIJB && workshopWIPCompDTEntity.BinId.ToString().Contains(',') == false && _listInvBinExtRowid.Exists(x => x.PartNumber == workshopWIPCompDTEntity.PartNumber && x.BinId == Convert.ToInt64(workshopWIPCompDTEntity.BinId) && x.RowId == workshopWIPCompDTEntity.RowId) == true)
                        {
                            if (workshopWIPCompDTEntity.ReturnQty > 0)
                            {
                                _listInvBinExtRowid.Find(x => x.PartNumber == workshopWIPCompDTEntity.PartNumber && x.BinId == Convert.ToInt64(workshopWIPCompDTEntity.BinId) && x.RowId == workshopWIPCompDTEntity.RowId).IssueQty = workshopWIPCompDTEntity.ReturnQty;
                            }
                            else
                            {
                                _listInvBinExtRowid.Find(x => x.PartNumber == workshopWIPCompDTEntity.PartNumber && x.BinId == Convert.ToInt64(workshopWIPCompDTEntity.BinId) && x.RowId == workshopWIPCompDTEntity.RowId).IssueQty = workshopWIPCompDTEntity.PostQty;
                            }
                        }
                    }
                }

                // In invoice-job mode nothing is posted here; the helper holds the form state for
                // the invoice job to use. It keeps the same row collection and a new collection
                // over the current bin entries.
                if (IsFromInvoiceJob == true)
                {
                    RequisitionHelperEntityForInvoiceJob = new RequisitionHelperEntity();
                    RequisitionHelperEntityForInvoiceJob.InventoryRequisitionEntities = InventoryRequisitionEntities;
                    RequisitionHelperEntityForInvoiceJob.SelectedProcessJobNumber = SelectedProcessJobNumber;
                    RequisitionHelperEntityForInvoiceJob.DocNumber = DocNumber;
                    RequisitionHelperEntityForInvoiceJob.DocumentDate = DocumentDate;
                    RequisitionHelperEntityForInvoiceJob.ListInvBinExtRowid = new ObservableCollection<InvExtBinEntity>(_listInvBinExtRowid);
                }
                else
                {
                    ProcessWIP();
                }

                return true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return false;
            }
        }

        /// <summary>
        /// Builds a RequisitionHelperEntity from the form state and linked accounts, then sends it
        /// to _inventoryRequisitionDB.ProcessWIP. When that returns, the rows are replaced with the
        /// returned ones, the form is locked, and DocNumber and the returned JournalID are kept.
        /// The document date sent is the session date, not the DocumentDate property used in the
        /// invoice-job path.
        /// </summary>
        private async void ProcessWIP()
        {
            try
            {
                // The LinkedAccount is built for the session date. It supplies both the
                // current-earnings account for the GL helper and the work-in-progress account set
                // below.
                LinkedAccount la = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                
                GLEntryHelperEntity gl = new GLEntryHelperEntity();
                gl.LinkedAcctTrans_CurrentEarnings = la.CurrentEarnings;

                RequisitionHelperEntity requisitionHelper = new RequisitionHelperEntity()
                {
                    SelectedProcessJobNumber = SelectedProcessJobNumber,
                    TechnicianName = TechnicianName,
                    DocNumber = DocNumber,
                    OwnerCode = OwnerCode,
                    InventoryRequisitionEntities = InventoryRequisitionEntities,
                    PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                    CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                    PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock,
                    LinkedAccountWorkInProgress = la.WorkshopWorkInProgress,
                    DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate,
                    JournalID = _journalID,
                    GLHelper = gl
                };

                // The helper gets its own collection of the bin entries as they stand now, so
                // later changes to _listInvBinExtRowid do not alter its list.
                requisitionHelper.ListInvBinExtRowid = new ObservableCollection<InvExtBinEntity>(_listInvBinExtRowid);

                RequisitionHelperEntity requisitionHelperEntity = await
                _inventoryRequisitionDB.ProcessWIP(requisitionHelper);

                InventoryRequisitionEntities = requisitionHelperEntity.InventoryRequisitionEntities;

                // The lock and the JournalID update happen only after the database call returns.
                // If it throws, the form stays editable and _journalID keeps its previous value.
                LockDownAfterRecord();

                _tempGuid = DocNumber;
                _journalID = requisitionHelperEntity.JournalID;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Disables adding, deleting, recording, the job number and the issue date, and sets
        /// IsPosted. It runs both after posting and after loading a saved document.
        /// </summary>
        private void LockDownAfterRecord()
        {
            try
            {
                IsEnabledAddBtn = false;
                IsEnabledDeleteBtn = false;
                IsEnabledRecordBtn = false;
                IsJobNumberEnabled = false;
                IsEnabledIssueDate = false;
                IsPosted = true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region OpenForm

        /// <summary>
        /// A false result from ClearForm(false) cancels the open. The picker is raised for INR
        /// documents in the picker date range. A true return makes LoadWIP read whatever DocNumber
        /// holds after the picker closes.
        /// </summary>
        private async void OpenFormClick()
        {
            try
            {
                if (!await ClearForm(false))
                {
                    return;
                }

                var flag = false;
                if (EventOpenWorkshopDocPickerQuotation != null)
                {
                    flag = EventOpenWorkshopDocPickerQuotation(WSTransactionType.INR, PickerStartDate,
                          PickerEndDate);
                }

                if (flag)
                {
                    // LoadWIP is not awaited, so LockDownAfterOpen runs once LoadWIP reaches its
                    // first await, before the rows are filled.
                    LoadWIP(DocNumber);
                    LockDownAfterOpen();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region OpenJobPicker

        /// <summary>
        /// Unlike OpenFormClick, the ClearForm result is ignored here. The picker is raised for PJB
        /// jobs; if no handler is attached, the form is only cleared.
        /// </summary>
        private async void OpenJobPickerClick()
        {
            try
            {
                await ClearForm(true);

                if (EventOpenWorkshopDocPickerQuotation != null)
                {
                    var response = EventOpenWorkshopDocPickerQuotation(WSTransactionType.PJB, PickerStartDate,
                        PickerEndDate);
                    if (response)
                    {
                        // After a job is chosen, its components are loaded and rows can be added
                        // and deleted again.
                        LoadJobComponents();
                        IsEnabledAddBtn = true;
                        IsEnabledDeleteBtn = true;
                    }
                }
               
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region LoadJobComponents

        /// <summary>
        /// Has two sources. When ProcessDocListFromIJB is set, the form enters invoice-job mode and
        /// the rows are cleared, then rebuilt from that list. Otherwise the rows for
        /// SelectedProcessJobNumber are fetched from the database. After the clear the collection
        /// is empty, so the first branch below is skipped and the else-if handles the invoice-job
        /// list.
        /// </summary>
        public async void LoadJobComponents()
        {
            try
            {
                int buyoutItemCount = 0;
                int rowId = 0;

                if (ProcessDocListFromIJB != null)
                {
                    IsEnabledAddBtn = false;
                    IsEnabledDeleteBtn = false;
                    IsJobNumberEnabled = false; ;
                    IsFromInvoiceJob = true;

                    if (InventoryRequisitionEntities != null)
                    {
                        InventoryRequisitionEntities.Clear();
                    }
                }
                else
                {
                    var result =
                   await _inventoryRequisitionDB.GetSelectedProcessJobDataFORIR(SelectedProcessJobNumber, string.Empty);
                    InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(result);
                }

                // Rows from the database are numbered in list order. GetAllBinItems and
                // CheckQuantityAvailable take that rowId, so it must equal the row's position in
                // the collection.
                if (InventoryRequisitionEntities != null && InventoryRequisitionEntities.Count > 0)
                {
                    foreach (WorkshopWIPCompDTEntity workshopJobInvoicingParts in InventoryRequisitionEntities)
                    {
                        workshopJobInvoicingParts.TypeDesc =
                            CommonFunctions.GetItemTypeDiscription(Convert.ToByte(workshopJobInvoicingParts.ItemType));

                        // RowId is zero-based and follows position. Later lookups by ElementAt and
                        // the bin list key on it, and all rows start with no previous quantity
                        // (OldQty 0).
                        workshopJobInvoicingParts.RowId = rowId;
                        workshopJobInvoicingParts.OldLocation = workshopJobInvoicingParts.Location;
                        workshopJobInvoicingParts.OldQty = 0;

                        workshopJobInvoicingParts.CurrentQtyType = 1;

                        // Serial rows start as "Unassigned", which FileRecord rejects until serial
                        // data is attached.
                        if (workshopJobInvoicingParts.IsSerailType)
                        {
                            workshopJobInvoicingParts.SerialOrLot = "Unassigned";
                        }

                        if (workshopJobInvoicingParts.ItemType == 11)
                        {
                            buyoutItemCount++;
                        }

                        GetAllBinItems(workshopJobInvoicingParts.PartNumber, workshopJobInvoicingParts.Location,
                            rowId, "");

                        CheckQuantityAvailable(rowId);

                        rowId++;
                    }

                    // The buyout step runs only when at least one type-11 row exists.
                    if (buyoutItemCount > 0)
                    {
                        IsBuyoutCostEnabled = true;
                        BuyoutCost();
                    }
                }
                else if (ProcessDocListFromIJB != null && ProcessDocListFromIJB.Count > 0)
                {
                    // Sales entries with an empty Number are skipped without using a rowId, so
                    // RowId stays contiguous and LineNo is always RowId + 1.
                    foreach (SalesEntity salesEntity in ProcessDocListFromIJB)
                    {
                        if (!string.IsNullOrEmpty(salesEntity.Number))
                        {
                            // The gap between used and requisitioned quantity decides the
                            // direction. UsedQty 5 with QtyFromReqvisition 3 gives PostQty 2 and
                            // ReturnQty 0. UsedQty 2 with 6 gives PostQty 0 and ReturnQty 4. Only
                            // type 11 carries a BuyoutCost, while StandardCost always takes the
                            // cost.
                            InventoryRequisitionEntities.Add(new WorkshopWIPCompDTEntity
                            {
                                LineNo = rowId + 1,
                                PartNumber = salesEntity.Number,
                                Location = salesEntity.Location,
                                PartDesc = salesEntity.Description,
                                Unit = salesEntity.Unit,
                                ItemType = (int)salesEntity.Type,
                                TypeDesc = salesEntity.TypeDesc,
                                PostedQty = salesEntity.QtyFromReqvisition,
                                PostQty = (salesEntity.UsedQty - salesEntity.QtyFromReqvisition) > 0 ? (salesEntity.UsedQty - salesEntity.QtyFromReqvisition) : 0,
                                ReturnQty = (salesEntity.UsedQty - salesEntity.QtyFromReqvisition) < 0 ? (salesEntity.UsedQty - salesEntity.QtyFromReqvisition) * (-1) : 0,
                                BuyoutCost = salesEntity.Type == 11 ? salesEntity.Cost : 0,
                                StandardCost = salesEntity.Cost,
                                RowId = rowId,
                                OldLocation = salesEntity.Location,
                                OldQty = 0,
                                JobQty = salesEntity.JobQty,
                                Amount = salesEntity.Amount,
                                SerialOrLot= salesEntity.SerialOrLot,
                                IsSerailType=salesEntity.IsInventorySerial,
                                IsDeletedRowFromIJB=salesEntity.IsDeletedRow,
                                UserData=salesEntity.UserData
                            });

                            if (salesEntity.Type == 11)
                            {
                                buyoutItemCount++;
                            }

                            // A gap of zero or more counts as a post (type 1) and a negative gap
                            // as a return (type 2). ElementAt(rowId) finds the new row because the
                            // collection was cleared and rows are appended in order.
                            if (salesEntity.UsedQty - salesEntity.QtyFromReqvisition >= 0)
                            {
                                InventoryRequisitionEntities.ElementAt(rowId).CurrentQtyType = 1;
                            }
                            else
                            {
                                InventoryRequisitionEntities.ElementAt(rowId).CurrentQtyType = 2;
                            }

                            GetAllBinItems(salesEntity.Number, salesEntity.Location,
                                    rowId, "");

                            CheckQuantityAvailable(rowId);


                            rowId++;
                        }
                    }

                    if (buyoutItemCount > 0)
                    {
                        IsBuyoutCostEnabled = true;
                        BuyoutCost();
                    }
                }


            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// In adjust-without-change or invoice-job mode, no form is shown and the current buyout
        /// values are accepted. Otherwise the result is true only if a handler is attached and it
        /// returns true.
        /// </summary>
        private bool OpenBuyoutCost()
        {
            //if open frm Invoice Job
            if(IsAdjustWithoutChangeInQty || IsFromInvoiceJob)
            {
                return true;
            }

            return (EventOpenBuyoutCostForm != null && EventOpenBuyoutCostForm());
        }

        /// <summary>
        /// Rebuilds BuyoutCostList from the type-11 rows and, once accepted, writes quantities and
        /// costs back into those rows. Index is LineNo - 1, so the write-back through ElementAt
        /// assumes LineNo equals position + 1. An empty or null row list leaves the buyout list
        /// empty.
        /// </summary>
        private void BuyoutCost()
        {
            try
            {
                BuyoutCostList = new List<BuyoutCostEntity>();

                if (InventoryRequisitionEntities == null || InventoryRequisitionEntities.Count == 0)
                    return;


                IEnumerable<WorkshopWIPCompDTEntity> buyoutWorkshopWIPCompDTEntities = InventoryRequisitionEntities.Where(s => s.ItemType == 11);

                foreach (WorkshopWIPCompDTEntity wip in buyoutWorkshopWIPCompDTEntities)
                {

                    BuyoutCostEntity itemRecord = new BuyoutCostEntity();
                    itemRecord.Index = wip.LineNo - 1;
                    itemRecord.PartNumber = wip.PartNumber;
                    itemRecord.Description = wip.PartDesc;
                    itemRecord.Cost = wip.BuyoutCost;
                    itemRecord.IsReturnQty = wip.PostQty == 0 && wip.ReturnQty > 0 ? true : false;
                    // In invoice-job mode the quantity is ReturnQty when only a return is pending
                    // and PostQty otherwise. Outside it, JobQty is used unless it is zero and a
                    // return exists. Example: invoice job, PostQty 0, ReturnQty 2, cost 10 gives
                    // Quantity 2, ExtendedCost 20 and IsReturnQty true.
                    itemRecord.Quantity = IsFromInvoiceJob ? (wip.PostQty == 0 && wip.ReturnQty > 0) ? wip.ReturnQty : wip.PostQty : (wip.JobQty == 0 && wip.ReturnQty > 0) ? wip.ReturnQty : wip.JobQty;
                    itemRecord.ExtendedCost = IsFromInvoiceJob ? (wip.PostQty == 0 && wip.ReturnQty > 0) ? wip.ReturnQty * wip.BuyoutCost : wip.PostQty * wip.BuyoutCost : (wip.JobQty == 0 && wip.ReturnQty > 0) ? wip.ReturnQty * wip.BuyoutCost : wip.JobQty * wip.BuyoutCost;

                    BuyoutCostList.Add(itemRecord);
                }


                // Outside invoice-job mode the accepted quantity comes from JobQty, so writing it
                // back turns JobQty into the row's PostQty.
                if (OpenBuyoutCost())
                {
                    foreach (BuyoutCostEntity item in BuyoutCostList)
                    {
                        // The Where query is lazy and runs again on each pass. The row is found by
                        // LineNo, which matches the Index mapping set above.
                        WorkshopWIPCompDTEntity record = buyoutWorkshopWIPCompDTEntities.Where(b => b.LineNo == item.Index + 1).FirstOrDefault();
                        record.PartDesc = item.Description;
                        record.PostQty = item.IsReturnQty ? 0 : item.Quantity;
                        record.ReturnQty = item.IsReturnQty ? item.Quantity : 0;
                        record.StandardCost = item.Cost;
                        record.BuyoutCost = item.Cost;
                        InventoryRequisitionEntities.ElementAt(item.Index).PostQty = record.PostQty;
                        InventoryRequisitionEntities.ElementAt(item.Index).ReturnQty = record.ReturnQty;

                        // GridAfterEdit is told which column changed, so the row is recalculated
                        // as if the user had edited ReturnQty or PostQty.
                        if (item.IsReturnQty)
                        {
                            GridAfterEdit("ReturnQty", item.Index, false);
                        }
                        else
                        {
                            GridAfterEdit("PostQty", item.Index, false);

                        }
                    }
                }


            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
        #endregion

        #region LoadWIP -- For UnZip

        /// <summary>
        /// _isLoadComponent is true for the whole load and is reset in finally. The header and
        /// detail rows for docNumber fill the document fields and rebuild the grid. Bins are then
        /// prepared for adjustment and serial data is attached to serial rows. Any failure shows
        /// the error and clears the form.
        /// </summary>
        private async void LoadWIP(string docNumber)
        {
            try
            {
                _isLoadComponent = true;
                var workshopWIPEntity = await _inventoryRequisitionDB.LoadWSWIP(docNumber);
                ObservableCollection<WorkshopWIPCompDTEntity> _workshopWorkInProgressEntities
                    = new ObservableCollection<WorkshopWIPCompDTEntity>(
                        await _inventoryRequisitionDB.GetWSWorkInProgressData(docNumber));


                if (workshopWIPEntity != null)
                {
                    DocNumber = workshopWIPEntity.WIPDocID;
                    _tempGuid = workshopWIPEntity.WIPDocID;
                    SelectedProcessJobNumber = workshopWIPEntity.JBDocID;
                    OwnerCode = workshopWIPEntity.OwnerCode;
                    DocumentDate = workshopWIPEntity.JournalDate;
                    _journalID = workshopWIPEntity.JourID;

                    if (InventoryRequisitionEntities != null)
                    {
                        InventoryRequisitionEntities.Clear();
                    }

                    if (_workshopWorkInProgressEntities != null && _workshopWorkInProgressEntities.Count > 0)
                    {
                        // The _rowId field restarts at zero and is post-incremented, so reloaded
                        // rows get RowId 0, 1, 2 in load order. LineNo keeps its stored value.
                        _rowId = 0;
                        foreach (WorkshopWIPCompDTEntity workshopWIPCompDTEntity in _workshopWorkInProgressEntities)
                        {
                            InventoryRequisitionEntities.Add(new WorkshopWIPCompDTEntity
                            {
                                RowId = _rowId++,
                                LineNo = workshopWIPCompDTEntity.LineNo,
                                PartNumber = workshopWIPCompDTEntity.PartNumber,
                                PartDesc = workshopWIPCompDTEntity.PartDesc,
                                ItemType = workshopWIPCompDTEntity.ItemType,
                                TypeDesc =
                                    CommonFunctions.GetItemTypeDiscription(Convert.ToByte(workshopWIPCompDTEntity.ItemType)),
                                Location = workshopWIPCompDTEntity.Location,
                                OldLocation = workshopWIPCompDTEntity.Location,
                                Unit = workshopWIPCompDTEntity.Unit,
                                JobQty = workshopWIPCompDTEntity.JobQty,
                                PostedQty = workshopWIPCompDTEntity.PostedQty,
                                PostQty = workshopWIPCompDTEntity.PostQty,
                                ReturnQty = workshopWIPCompDTEntity.ReturnQty,
                                PostedAmount = workshopWIPCompDTEntity.PostedAmount,
                                PostAmount = workshopWIPCompDTEntity.PostAmount,
                                IsNewAddedRecord = false,
                                IsSerailType = workshopWIPCompDTEntity.IsSerailType && workshopWIPCompDTEntity.IsMethod ? workshopWIPCompDTEntity.IsSerailType : false,
                                LastReceivedCost = workshopWIPCompDTEntity.LastReceivedCost,
                                OldQty = workshopWIPCompDTEntity.PostQty > 0 ? workshopWIPCompDTEntity.PostQty : workshopWIPCompDTEntity.ReturnQty,
                                BinLocation = workshopWIPCompDTEntity.BinCode,
                                BinCode = workshopWIPCompDTEntity.BinCode.Contains(",") ? "<Multiple>" : workshopWIPCompDTEntity.BinCode,
                                BinId = workshopWIPCompDTEntity.BinId
                            
                            });
                        }
                    }

                    // Runs after the rows are rebuilt, since the bin preparation works on the
                    // reloaded collection.
                    PrepareBinForAdjust();

                    if (InventoryRequisitionEntities != null && InventoryRequisitionEntities.Count > 0)
                    {
                        var workshopWIPCompInvSerial = new ObservableCollection<ManWIPCompInvSerialEntity>(await
                        _inventoryRequisitionDB.GetWSWIPCompInvSerial(DocNumber));

                        foreach (WorkshopWIPCompDTEntity workshopWIPCompDTEntity in InventoryRequisitionEntities)
                        {
                            if (workshopWIPCompDTEntity.IsSerailType)
                            {
                                // Serial records are matched to rows by LineNo, and FirstOrDefault
                                // keeps at most one per row. A null BinId becomes 0 and the expiry
                                // date is cleared when none exists.
                                ManWIPCompInvSerialEntity serial = workshopWIPCompInvSerial.Where(x => x.LineNo == workshopWIPCompDTEntity.LineNo).FirstOrDefault();

                                List<SerialNumberEntity> serialDetails = new List<SerialNumberEntity>();

                                if (serial != null)
                                {

                                    serialDetails.Add(new SerialNumberEntity
                                    {
                                        LineNumber = workshopWIPCompDTEntity.LineNo,
                                        SerialNumber = serial.SerialNumber,
                                        Quantity = serial.Qty,
                                        Unit = serial.Unit,
                                        IsExpiryDateExists = serial.IsExpiryDate,
                                        ExpiryDate = serial.IsExpiryDate == false ? null : serial.ExpiryDate,
                                        InvSerialType = serial.InvSerialType,
                                        SerialLotType = serial.SerialLotType,
                                        BinId = serial.BinId != null ? serial.BinId : 0,
                                    });
                                }

                                // serialDetails is never null, so this only checks whether a match
                                // was found. Unmatched serial rows are marked "Unassigned".
                                if (serialDetails != null && serialDetails.Count > 0)
                                {
                                    workshopWIPCompDTEntity.UserData = serialDetails;
                                    workshopWIPCompDTEntity.SerialOrLot = "Assigned";
                                }
                                else
                                {
                                    if (workshopWIPCompDTEntity.IsSerailType) workshopWIPCompDTEntity.SerialOrLot = "Unassigned";
                                }
                            }
                        }
                    }

                }
                // The form is locked even when no header was found for the document.
                LockDownAfterRecord();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                ClearForm(true);
            }
            finally
            {
                _isLoadComponent = false;
            }
        }

        #endregion

        #region Button_Click

        /// <summary>
        /// EventGetIndexOfCell refreshes SelectedRowIndex before the row is read. Rows that are not
        /// serial type, have no part number, or have both quantities zero are ignored. Focus then
        /// moves to the SerialOrLot cell of the last row, not the selected one.
        /// </summary>
        private void SerialLotButtonClick()
        {
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                if (!InventoryRequisitionEntities.ElementAt(SelectedRowIndex).IsSerailType)
                {
                    return;
                }

                if (string.IsNullOrEmpty(InventoryRequisitionEntities.ElementAt(SelectedRowIndex).PartNumber))
                {
                    return;
                }

                if (InventoryRequisitionEntities.ElementAt(SelectedRowIndex).PostQty == 0 && InventoryRequisitionEntities.ElementAt(SelectedRowIndex).ReturnQty == 0)
                {
                    return;
                }

                RefreshSerialNumbers(SelectedRowIndex);

                FocusedGridCell(InventoryRequisitionEntities.Count - 1, "SerialOrLot");



            }
            catch (Exception exception)
            {

                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// The bin picker opens only for rows of ItemType 1. The type comes from
        /// SelectedInventoryRequisitionEntity, while the picker is given SelectedRowIndex.
        /// </summary>
        private void BinCodeButtonClick()
        {
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                if (SelectedInventoryRequisitionEntity.ItemType == 1)
                {
                    OpenBinPicker(SelectedRowIndex);
                }
            }
            catch (Exception exception)
            {

                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Validates part and location for the selected row once it has a part number. Unlike the
        /// other handlers, exceptions here are rethrown to the caller instead of shown in a dialog.
        /// </summary>
        private void LocationButtonClick()
        {
            try
            {
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                if (SelectedInventoryRequisitionEntity.PartNumber != null)
                {
                    ValidatePartNumberLocation(SelectedRowIndex);
                }

            }
            catch (Exception exception)
            {
                throw exception;
            }

        }

        #endregion

    }

}
