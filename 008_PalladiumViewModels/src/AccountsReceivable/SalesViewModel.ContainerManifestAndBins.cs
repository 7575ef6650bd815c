/*
 * Supplies container-manifest report data and loads the bin locations a part may use on one sales
 * row. GetAllBinItems replaces that row's entries in the shared _listInvBinExt with fresh search
 * results. It narrows the search to the current user unless they are the default user, and raises
 * a user-facing error when bins are required but none are found. Because it is async void, callers
 * get control back before the search finishes, and its errors are shown in a dialog rather than
 * passed back.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using DevExpress.Mvvm;
using GrapeCity.ActiveReports;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Grid;
namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// This class contains properties that a View can data bind to.
    /// <para>
    /// See http://www.galasoft.ch/mvvm/getstarted
    /// </para>
    /// </summary>

    #region Serial Pallet Mapping Methods And Events.
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Container Manifest

        private void Report_LocateDataSource(object sender, LocateDataSourceEventArgs args)
        {
            // Handler for the report's LocateDataSource event; it passes an empty string as the
            // container filter.
            args.Data = _printContainerManifestDB.GetContainerData(string.Empty);
        }

        #endregion

        #region Bin Extension
        /// <summary>
        /// To fetch available bin location of a part from Inventory_Bin_Extension
        /// </summary>
        /// <param name="partNumber"></param>
        /// <param name="location"></param>
        /// <param name="rowId"></param>
        /// <param name="docId"></param>
        public async void GetAllBinItems(string partNumber, string location, int rowId, string docId = "")
        {
            try
            {

                var binItems = new List<InvExtBinEntity>();
                var IsCheck = false;
                InvExtBinEntity invBinExt = new InvExtBinEntity()
                {
                    IsAllowed = true,
                    PartNumber = partNumber,
                    LocName = location,
                    RowId = rowId,
                    DocId = docId
                };
                // Drops this row's earlier bins first so that reloading a row does not duplicate
                // them. An empty docId matches entries whose DocId is null or whitespace;
                // otherwise only the exact DocId matches.
                if (_listInvBinExt != null)
                    _listInvBinExt.RemoveAll(x => x.RowId == rowId && (docId == "" ? string.IsNullOrWhiteSpace(x.DocId) : x.DocId == docId));
                    // This user check runs whether or not the list is null, because only the
                    // RemoveAll is guarded.
                    if (!CommonProperties.PL_oCurrentUser.IsDefaultUser)
                    {
                        IsCheck = true;
                        invBinExt.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    }
                var result = await _commonAccessDB.BinExt_Search(invBinExt);
                _listInvBinExtTemp = new List<InvExtBinEntity>(result);
                // An empty result stops the load only when PL_BinAllow is on; otherwise zero bins
                // simply adds nothing.
                if (SystemVariables.PL_BinAllow && _listInvBinExtTemp.Count == 0)
                {
                    if (IsCheck)
                    {
                        // Repeats the search without the user filter to tell "bins exist but this
                        // user may not use them" (the first bin code is reported) from "the part
                        // has no bins at all".
                        invBinExt.UserName = null;
                        binItems = new List<InvExtBinEntity>(await _commonAccessDB.BinExt_Search(invBinExt));
                        if (binItems.Count() > 0)
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.WHBinSecurityEnforced, binItems.FirstOrDefault().BinCode));
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.BinPartNotSetup, partNumber));
                    }
                    else
                        throw new InvalidUserOperationException(string.Format(SystemVariables.BinLocNotSetup, partNumber));
                }
                foreach (var i in _listInvBinExtTemp)
                {
                    // Stamps this row's id so the RemoveAll above finds these entries on the next
                    // call.
                    i.RowId = rowId;
                    _listInvBinExt.Add(i);
                }
            }
            catch (Exception ex)
            {
                // Catches both the validation exceptions thrown above and any failure of the
                // search itself.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
    #endregion
}
