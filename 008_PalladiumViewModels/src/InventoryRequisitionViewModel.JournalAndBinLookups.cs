/*
 * Opens the journal-entry report for an inventory requisition and loads the bins a part may use at
 * a location. The journal lookup shows a warning while the record button is enabled, returns
 * silently for non-IJ types, and otherwise builds report rows and raises the viewer event. Bin
 * loading refills the temporary list and appends its results, tagged with the grid row, to the
 * running bin list. Both actions show errors in a dialog instead of passing them to callers.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Reports;
using System;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel : BaseViewModel
    {
        private async void ViewJournalEntryClick()
        {
            try
            {
                if (IsEnabledRecordBtn)
                {
                    MessageBox.Show(ExceptionMessage.ViewJournalEntry, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }

                // Other transaction types return without any message.
                if (_transactionType != WSTransactionType.IJ)
                    return;
                var r = new SalesFormJEReportViewModel(await _inventoryRequisitionDB.GetJournalIdFromCodeInvReq(DocNumber), DocumentDate, DocNumber, false, false);
                // The report rows are assigned before the event is raised, so they are in place
                // when handlers run.
                _arJEReports = r.arJEReports;

                EventOpenActiveReportViewer?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            var invLocation = string.Empty;
            var location = string.Empty;
            try
            {
                // With isOverride the given name is used even when empty; otherwise
                // DefaultInvLocation.
                location = isOverride ? locationName : DefaultInvLocation;
                invLocation = await _salesDB.FetchInvLocation(partNumber, location);
            }
            catch (Exception) { }
            return Convert.ToString(invLocation);
        }

        public async void GetAllBinItems(string partNumber, string location, int rowId, string docId = "")
        {
            try
            {
                var entity = new InvExtBinEntity() { IsAllowed = true, PartNumber = partNumber, LocName = location, RowId = rowId, DocId = docId };
                var hasAllowedLocations =  _commonAccessDB.BinExt_Search(entity, string.Empty);

                this._listInvBinExtTemp = new List<InvExtBinEntity>(await hasAllowedLocations);

                // Throws only when rowId indexes an existing row, PL_BinAllow is on, that row's
                // IsDiscountTAX is false and the search returned no bins.
                if (ProcessDocListFromIJB != null && ProcessDocListFromIJB.Count > rowId && (Palladium.Common.Shared.SystemVariables.PL_BinAllow && !ProcessDocListFromIJB[rowId].IsDiscountTAX) && _listInvBinExtTemp.Count == 0)
                {
                    throw new InvalidUserOperationException(string.Format(SystemVariables.BinLocNotSetup, partNumber));
                }

                // _listInvBinExt is not cleared here, so bins from each call accumulate; the rowId
                // stamp ties every entry to its row.
                foreach (var item in _listInvBinExtTemp)
                {
                    item.RowId = rowId;
                    _listInvBinExt.Add(item);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
       
    }
}
