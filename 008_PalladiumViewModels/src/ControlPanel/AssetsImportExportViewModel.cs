/*
 * Loads the asset list from the database into the grid, or reads an Excel sheet, checks its
 * headers against a fixed ordered list, converts the rows to AssetsEntity and shows them, then
 * imports the grid rows one by one inside a single transaction. BindAssets and ImportFile share
 * the _isLoading flag, so while one of them runs, the other returns at once; LoadFile does not
 * check the flag. Progress goes to the view through two events: EvenOpenProgressStatus opens the
 * status display, and EventUpdateProgressStatus sends status text, with an empty string sent when
 * the display should close. RemoveItem lets the user drop a row from the grid before importing.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Common.Helpers;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Import/Export of Assets Class
    /// </summary>
    public class AssetsImportExportViewModel : BaseViewModel
    {

        #region Delegates
        /// <summary>
        /// Signature of the event raised once before progress updates begin.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Signature of the status text event; the methods pass an empty string at the points where
        /// they close the progress display.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        #endregion

        #region Variables
        /// <summary>
        /// the following is the concrete import/export asset access repository
        /// </summary>
        private AssetsImportExportDB _assetsImpExpDb;
        /// <summary>
        /// Used only by ImportFile, to look up an asset type when a row has all five depreciation
        /// codes blank.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        private AssetsEntity _assetsEntity = new AssetsEntity();
        private AssetsEntity _selectedAssets = new AssetsEntity();
        /// <summary>
        /// Rows converted from the last loaded sheet; the grid gets a copy in a new
        /// ObservableCollection, so removing grid rows leaves this list as it was, and the import
        /// reads the grid, not this list.
        /// </summary>
        private List<AssetsEntity> _lstExcelData = new List<AssetsEntity>();
        /// <summary>
        /// Backs IsVisibleAssetsEntities; BindAssets and LoadFile set it to true, and nothing here
        /// sets it back to false.
        /// </summary>
        private bool _isVisibleAssetsEntities;
        private ObservableCollection<AssetsEntity> _assetsEntities = new ObservableCollection<AssetsEntity>();

        /// <summary>
        /// Expected headers in column order, with the legacy names in the next array at the same
        /// positions; both hold 58 entries, and LoadFile reads entry i against sheet column i, so
        /// the two arrays must stay parallel and equal in length.
        /// </summary>
        private string[] _arrayFields = new string[] { "Asset Code", "Asset Description", "Asset TypeCode", "Center ID", "Proj Number", "Quantity",
            "Depreciate From", "Serial Number", "Tag Number", "Disposal Date", "Disposal Code", "Disposal Amount", "Vend Number", "Purchase Date",
            "Finance Method", "Rate", "Period", "Account Number", "Capex Order", "Purchase Price", "Residual Value", "Insured Value", "Salvage Value", "Replacement Value",
            "Depreciable Value", "LastDeprecation Date", "Remaining Value", "Field1", "Field2", "Field3", "Field4", "Field5", "Field6",
            "Field7", "Field8", "Field9", "Field10", "Field11", "Field12", "Notes", "IsInactive", "IsSubAsset", "JourID",
            "Revaluation Value", "IsRevaluationValueActive", "ProfitOrLossOnSale", "OpeningAccumulatedDepreciation1", "OpeningAccumulatedDepreciation2", "OpeningAccumulatedDepreciation3",
            "OpeningAccumulatedDepreciation4", "OpeningAccumulatedDepreciation5", "BarCode", "VendorInvoiceNumber", "DepreciationCode1", "DepreciationCode2", "DepreciationCode3",
            "DepreciationCode4", "DepreciationCode5"
        };

        // Old names
        private string[] _arrayFieldsOld = new string[] { "strAssetCode", "strAssetDesc", "strAssetTypeCode", "uidCenterID", "strProjNumber", "decQuantity",
            "dteDepreciateFrom", "strSerialNumber", "strTagNumber", "dteDisposalDate", "strDisposalCode", "decDisposalAmount",
            "strVendNumber", "dtePurchaseDate", "strFinanceMethod", "decIntRate", "intPeriod", "strAccNumber", "strCapexOrder",
            "decPurchasePrice", "decResidualValue", "decInsuredValue", "decSalvageValue", "decReplacementValue",
            "decDepreciableValue", "dteLastDeprecationDate", "decRemainingValue", "strField1", "strField2", "strField3", "strField4",
            "strField5", "strField6", "strField7", "strField8", "strField9", "strField10", "strField11", "strField12", "strNotes",
            "bitInactive", "bitIsSubAsset", "lngJourID", "decRevaluationValue", "bitIsRevaluationValueActive", "decProfitOrLossOnSale", "decOpeningAccumulatedDepreciation1",
            "decOpeningAccumulatedDepreciation2",
            "decOpeningAccumulatedDepreciation3", "decOpeningAccumulatedDepreciation4", "decOpeningAccumulatedDepreciation5",
            "strBarCode", "strVendorInvoiceNumber", "strDepreciationCode1", "strDepreciationCode2", "strDepreciationCode3", "strDepreciationCode4", "strDepreciationCode5"
        };
        #endregion

        #region Properties

        /// <summary>
        /// command to get assets
        /// </summary>
        public RelayCommand GetAssetsCommand { get; set; }

        /// <summary>
        /// command to load a file
        /// </summary>
        public RelayCommand LoadFileCommand { get; set; }

        /// <summary>
        /// command to import the file
        /// </summary>
        public RelayCommand ImportFileCommand { get; set; }

        /// <summary>
        /// Bound to RemoveItem, which takes the selected row out of the grid.
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }


        /// <summary>
        /// Raised with status text during loading and importing; BindAssets raises it from a worker
        /// thread, not through the dispatcher.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Invoked without a null check in both BindAssets and ImportFile, so a handler must be
        /// attached before those commands run.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Grid source: replaced as a whole by BindAssets and LoadFile, changed in place by
        /// RemoveItem, and by ImportFile when it fills in depreciation codes.
        /// </summary>
        public ObservableCollection<AssetsEntity> AssetsEntities
        {
            get { return _assetsEntities; }
            set
            {
                _assetsEntities = value;
                RaisePropertyChanged(() => AssetsEntities);
            }
        }

        /// <summary>
        /// Row chosen in the grid; RemoveItem deletes this item from AssetsEntities.
        /// </summary>
        public AssetsEntity SelectedAssetsEntity
        {
            get { return _selectedAssets; }
            set
            {
                _selectedAssets = value;
                RaisePropertyChanged(() => SelectedAssetsEntity);
            }
        }

        public bool IsVisibleAssetsEntities
        {
            get { return _isVisibleAssetsEntities; }
            set
            {
                _isVisibleAssetsEntities = value;
                RaisePropertyChanged(() => IsVisibleAssetsEntities);
            }
        }

        #endregion

        #region Constructors

        /// <summary>
        /// Creates both repositories and wires each command to its method; no data is loaded until
        /// GetAssetsCommand runs.
        /// </summary>
        public AssetsImportExportViewModel()
        {
            _assetsImpExpDb = new AssetsImportExportDB();
            _commonAccessDB = new CommonAccessDB();
            GetAssetsCommand = new RelayCommand(BindAssets);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Busy flag shared by BindAssets and ImportFile; only the call that set it clears it, in
        /// its finally block.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set when BindAssets is turned away because a load is already running, so the rejected
        /// call does not close the status display that the running call still uses.
        /// </summary>
        private bool _isReturn;

        /// <summary>
        /// get a list of available assets
        /// </summary>
        private async void BindAssets()
        {
            // Records whether this call took the busy flag, so a call that was turned away does
            // not release the flag held by another call.
            var ownsLoad = false;
            try
            {
                // A second BindAssets call while one is running sets _isReturn and leaves; its
                // finally then sends no empty status.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                IsVisibleAssetsEntities = true;

                // The fetch and the progress loop run on a pool thread; the await resumes on the
                // calling context before the finally runs.
                await Task.Run(async () =>
                {
                    var list = new ObservableCollection<AssetsEntity>(await _assetsImpExpDb.GetAssettList());

                    // Inside Task.Run the check normally fails, so the open event is marshalled to
                    // the UI thread with a synchronous Invoke.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)delegate
                        {
                            EvenOpenProgressStatus();
                        });
                    }

                    // Reports positions 0 to Count-1 after the rows have already arrived; with 3
                    // rows, it sends (0, 3), (1, 3), (2, 3) to the status format, with a short
                    // sleep before each, so the loop's length grows with the row count.
                    for (var i = 0; i < list.Count; i++)
                    {
                        Thread.Sleep(1);
                        // Raised directly on the worker thread, so a handler that touches UI
                        // elements must marshal itself.
                        if (EventUpdateProgressStatus != null)
                        {
                            // update status and display temporarily
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, list.Count()));
                        }
                    }

                    // The grid source is replaced only after the progress loop has finished.
                    AssetsEntities =list;
                });

                // Clears the flag left by any rejected call, so this call's finally closes the
                // status display.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                // A failed fetch leaves the previous AssetsEntities unchanged.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Only the call that took the flag releases it.
                if (ownsLoad)
                    _isLoading = false;
                // A call that returned early sends no closing message, because the running call is
                // still showing progress.
                if(!_isReturn)
                    EventUpdateProgressStatus?.Invoke("");
            }
        }

        /// <summary>
        /// this method will get the excel file and display the assets in a grid on the UI
        /// </summary>
        public void LoadFile()
        {
            // Runs on the calling thread and ignores _isLoading, so it can replace the grid while
            // another command is working.
            try
            {
                // get the data table from excel
                var dataTable = CommonFunctions.GetDataTableFromExcel();

                // When no table is returned, the grid and the stored rows stay as they were.
                if (dataTable != null)
                {
                    // check to make sure the excel document has the correct format
                    var iCount = 0;
                    // Walks the sheet's columns by position; each header is first renamed from its
                    // legacy name when one exists, and is then checked against the expected name.
                    foreach (DataColumn dColumn in dataTable.Columns)
                    {
                        try
                        {
                            // The DataColumnCollection indexer returns null for a missing name, so
                            // a sheet that already uses the new headers throws here, and the empty
                            // catch lets that sheet through unchanged.
                            dataTable.Columns[_arrayFieldsOld[iCount]].ColumnName = _arrayFields[iCount];
                        }catch(Exception)
                        { }

                        // Case-sensitive comparison, so a header written as "asset code" fails
                        // against "Asset Code".
                        if(string.Compare(_arrayFields[iCount], dColumn.ToString()) != 0)
                        {
                            // The vendor column is reported with the configured vendor label
                            // instead of its internal header.
                            switch (_arrayFields[iCount])
                            {
                                case "Vend Number":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Name"));
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[iCount]));
                            }
                        }
                        iCount++;
                        // Stops after the 58 known columns; any extra columns to the right are not
                        // checked, and the loop never reads past the end of the arrays.
                        if (iCount == 58)
                            break;
                    }

                    // Converts the renamed table into entities; the grid is rebuilt from a copy of
                    // the result and shown.
                    _lstExcelData = dataTable.ConvertTo<AssetsEntity>(false, false);
                    AssetsEntities = new ObservableCollection<AssetsEntity>(_lstExcelData);
                    IsVisibleAssetsEntities = true;
                }
            }
            catch (Exception ex)
            {
                // A header mismatch throws ImportArgumentException at the first bad column, so no
                // rows are converted and the grid stays as before.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// this method will import the asstes in the grid on the UI into the database
        /// </summary>
        private async void ImportFile()
        {
            // Same ownership pattern as BindAssets: only a call that took _isLoading clears it.
            var ownsLoad = false;
            try
            {
                // Returns with no message and without touching _isReturn while a load or another
                // import is running.
                if (_isLoading)
                    return;

                _isLoading = true;
                ownsLoad = true;

                // 1-based count of rows sent to the database; it feeds the status text and is
                // appended to an error reply.
                int itemIndex = 0;
                var insertCount = 0;
                var updateCount = 0;
                var result = string.Empty;

                // check to make sure there are assets to import
                if (AssetsEntities.Count > 0)
                {
                    // Answering anything but Yes returns here before any validation; the finally
                    // still releases the flag.
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) !=
                        DialogResult.Yes)
                    {
                        return;
                    }

                    // Holds the most recent repository reply; after the loop, that last reply
                    // alone decides whether to commit and which error to show.
                    var importResult = string.Empty;

                    // Validation pass over every row before any database call; the first row that
                    // fails throws to the catch below, so nothing is written.
                    foreach (AssetsEntity item in AssetsEntities)
                    {
                        // Each null check below throws with the type that failed to convert, such
                        // as "Date" for a missing DepreciateFrom.
                        if (item.DepreciateFrom == null)
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.ConversionMessage, "Date"));
                        }

                        if (item.DisposalAmount == null || item.RevaluationValue == null || item.ProfitOrLossOnSale == null 
                            || item.OpeningAccumulatedDepreciation1 == null
                            || item.OpeningAccumulatedDepreciation2 == null || item.OpeningAccumulatedDepreciation3 == null
                            || item.OpeningAccumulatedDepreciation4 == null || item.OpeningAccumulatedDepreciation5 == null)
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.ConversionMessage, "Decimal"));
                        }

                        if (item.IsRevaluationValueActive == null)
                        {
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.ConversionMessage, "Boolean"));
                        }

                        // if depreciation codes 1 to 5 are empty then fill them from the asset type
                        if (item.AssetCode.Length > 0 && string.IsNullOrWhiteSpace(item.DepreciationCode1) && string.IsNullOrWhiteSpace(item.DepreciationCode2)
                            && string.IsNullOrWhiteSpace(item.DepreciationCode3) && string.IsNullOrWhiteSpace(item.DepreciationCode4)
                            && string.IsNullOrWhiteSpace(item.DepreciationCode5))
                        {
                            // Reached only when the asset code is not empty and all five
                            // depreciation codes are blank; it looks up active asset types by the
                            // row's type code and copies the codes from the first match, and when
                            // there is no match the codes stay blank.
                            AssetTypeEntity objEntity = new AssetTypeEntity();
                            objEntity.Inactive = false;
                            objEntity.Code = item.AssetTypeCode;
                            // Awaited on the calling context, one query for each row that needs
                            // its codes filled.
                            var fetchAssetTypeResult = new ObservableCollection<AssetTypeEntity>(await _commonAccessDB.GetAssetTypes(objEntity));

                            if (fetchAssetTypeResult.Count > 0)
                            {
                                item.DepreciationCode1 = fetchAssetTypeResult[0].DepreciationCode1;
                                item.DepreciationCode2 = fetchAssetTypeResult[0].DepreciationCode2;
                                item.DepreciationCode3 = fetchAssetTypeResult[0].DepreciationCode3;
                                item.DepreciationCode4 = fetchAssetTypeResult[0].DepreciationCode4;
                                item.DepreciationCode5 = fetchAssetTypeResult[0].DepreciationCode5;
                            }
                        }
                    }

                    // Opens the progress display on the calling thread before the worker starts
                    // sending updates.
                    EvenOpenProgressStatus();

                    await Task.Run(async () =>
                    {
                        // Default scope. All rows commit together, or none do, if the loop breaks
                        // on an error or an exception escapes. Async flow is enabled, so the
                        // ambient transaction follows the continuations after each await.
                        using (var scope = new TransactionScope(TransactionScopeAsyncFlowOption.Enabled))
                        {
                            // Rows are sent in grid order, one awaited call at a time, all inside
                            // the same transaction.
                            foreach (AssetsEntity item in AssetsEntities)
                            {
                                itemIndex++;
                                // The reply is a string; the branches below read it by its "Error"
                                // text and by what follows the first colon.
                                importResult = await _assetsImpExpDb.ImportAssets(item);                                
                                if (EventUpdateProgressStatus != null)
                                {
                                    // update status and display temporarily
                                    EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, AssetsEntities.Count()));
                                }

                                // Case-sensitive check; the row number is appended to the reply
                                // and the loop stops, so for row 3, "Error 547: text" becomes
                                // "Error 547: text3".
                                if (importResult.Contains("Error"))
                                {
                                    importResult += itemIndex.ToString();
                                    break;
                                }

                                // 1 = inserted and 0 = updated
                                if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                {
                                    // Counts a reply such as "x: 1", where the text two characters
                                    // after the first colon is "1".
                                    insertCount += 1;
                                }
                                else
                                {
                                    // Any other value after the colon is counted as an update.
                                    updateCount += 1;
                                }

                                result = "Success: " + updateCount + ", " + insertCount;
                            }

                            // The scope completes only when the last reply holds no "Error";
                            // otherwise disposing it rolls back every row sent so far.
                            if(!importResult.Contains("Error"))
                                scope.Complete();
                        }

                        // Strips surrounding quote characters, so "\"Error 547: text3\"" becomes
                        // Error 547: text3 before it is parsed.
                        importResult = importResult.TrimStart('"');
                        importResult = importResult.TrimEnd('"');
                        // Case-insensitive here, unlike the check inside the loop.
                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                // close progress status message
                                EventUpdateProgressStatus("");
                            }

                            // The number lies between the first space and the first colon; for
                            // "Error 547: text3" that is Substring(6, 3) = "547", and a value that
                            // is not a number makes Convert.ToInt16 throw to the outer catch.
                            var iErrorNumber = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            // Skips the colon and the space after it, so "Error 547: text3" gives
                            // "text3", with the appended row number included.
                            var errorMsg = importResult.Substring(importResult.IndexOf(':') + 2);

                            // 547 and 8152 have their own message formats. Any other error number
                            // shows its message as is, and the count summary below still appears.
                            if (iErrorNumber == 547)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportAssetsError547, errorMsg), SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                            else if (iErrorNumber == 8152)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, errorMsg), SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                            else
                            {
                                System.Windows.Forms.MessageBox.Show(errorMsg, SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                        }
                    });

                    // Closes the progress display after the worker returns, on both the success
                    // path and the error path.
                    if (EventUpdateProgressStatus != null)
                    {
                        // close progress status message
                        EventUpdateProgressStatus("");
                    }

                    // Shown after an error as well, with counts covering only the rows that
                    // replied before the loop stopped.
                    System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                // Closes any open progress display before the error dialog, for validation
                // failures and for parse or database exceptions.
                if (EventUpdateProgressStatus != null)
                {
                    // close progress status message
                    EventUpdateProgressStatus("");
                }

                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Cleared by the call that set it, including on cancel and error, so the commands can run again.
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes only from the grid collection; rows already stored in the database are not
        /// affected.
        /// </summary>
        private void RemoveItem()
        {
            // Remove on a collection that lacks the item changes nothing.
            if (SelectedAssetsEntity != null)
            {
                AssetsEntities.Remove(SelectedAssetsEntity);
            }
        }

        #endregion
    }
}
