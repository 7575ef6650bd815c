/*
 * Handles the record, print and preview commands of the inventory repacking screen, along with
 * closing, journal, user-entered, row deletion and attached-file actions. Print and preview both
 * ask for confirmation, set _isRecordInProgress and _recordTag, and call FileRecord. FileRecord
 * runs DataValid and its own weight, cost, quantity, location and serial checks, removing blank or
 * zero rows from OriginalItems and RepackagedItems along the way. Once those checks pass,
 * FileRecordContinue sends the screen state to _invRepackingDB.FileRecordInvRepacking and copies
 * the returned state back. Every exit from this chain, on success or failure, ends in
 * ResetRecordState, which clears the wait cursor and both in-progress flags.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Threading;

using System.Windows.Forms;

using NorreLio.Palladium.Common.Settings;

using Palladium.Entities;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.Entities.Inventory;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;

namespace Palladium.ViewModels.Inventory
{
    public partial class InvRepackingViewModel : BaseViewModel
    {
        /// <summary>
        /// Raises EventOpenProjectAllocationForm with ProjectAllocationType.InvRepack, and opens
        /// nothing when no handler is attached. FileRecordContinue calls it only after a successful
        /// save, and only when _autoProjects is set.
        /// </summary>
        private void OpenProjectAllocation()
        {
            if (EventOpenProjectAllocationForm != null)
            {
                EventOpenProjectAllocationForm.Invoke(ProjectAllocationType.InvRepack);
            }
        }

        /// <summary>
        /// Undoes what a confirmed print or preview click sets up, so the next click can record
        /// again. Each failing step of the record chain calls it, and so does the finally block of
        /// FileRecordContinue, so it runs once the save has ended either way.
        /// </summary>
        private void ResetRecordState()
        {
            EventSetCursor?.Invoke(false);
            _isRecordInProgress = false;
            _recordTag = string.Empty;
        }

        private void FileCloseClick()
        {
            if (EventCloseForm != null)
                EventCloseForm.Invoke();
        }

        private void FilePrintClick()
        {
            // _isRecordInProgress together with the "Record" tag stops a second click from
            // recording again while a save is already running. Both flags are cleared when the
            // asynchronous save ends or when recording stops before the save starts.
            if (_isRecordInProgress || _recordTag == "Record")
                return;

            // When IsRecordEnabled is false the click does nothing and shows no message.
            if (IsRecordEnabled)
            {
                // The confirmation uses Button2 as its default, so pressing Enter answers No, and
                // the method returns without setting either flag.
                try
                {
                    //Confirmation for Print and Preview
                    if (MessageBox.Show(SystemVariables.TransactionRecordConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                    {
                        _isRecordInProgress = true;
                        _recordTag = "Record";

                        EventSetCursor?.Invoke(true);

                        // FileRecord returns as soon as the asynchronous save has started, not
                        // when it finishes. The flags stay set until the finally block of
                        // FileRecordContinue clears them.
                        FileRecord();
                    }
                    else
                        return;

                }
                catch (Exception)
                {
                    // This reset runs after an exception; otherwise the record path resets it.
                    ResetRecordState();
                }
            }


        }

        /// <summary>
        /// Takes the same steps as FilePrintClick, with the same confirmation text and the same
        /// call to FileRecord. Nothing here is specific to preview, so both clicks record the
        /// document.
        /// </summary>
        private void FilePreviewClick()
        {
            if (_isRecordInProgress || _recordTag == "Record")
                return;

            if (IsRecordEnabled)
            {
                try
                {
                    //Confirmation for Print and Preview
                    if (MessageBox.Show(SystemVariables.TransactionRecordConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                    {
                        _isRecordInProgress = true;
                        _recordTag = "Record";

                        EventSetCursor?.Invoke(true);

                        FileRecord();
                    }
                    else
                        return;
                }
                catch (Exception)
                {
                    ResetRecordState();
                }
            }


        }

        /// <summary>
        /// While IsRecordEnabled is true, the click only throws the
        /// ExceptionMessage.ViewJournalEntry message and catches it, so that ErrorDialog shows it.
        /// When it is false, nothing happens.
        /// </summary>
        private void JournalClick()
        {
            if (IsRecordEnabled)
            {
                try
                {
                    throw new InvalidUserOperationException(ExceptionMessage.ViewJournalEntry);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Being async void, callers cannot await this method, so both branches send their
        /// exceptions to ErrorDialog inside it. While IsRecordEnabled is true it only shows
        /// UserReadExceptionMessage; otherwise it looks up the entering user for DocNumber.
        /// </summary>
        private async void UserEnteredClick()
        {
            if (IsRecordEnabled)
            {
                try
                {
                    throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
            else
            {
                try
                {
                    var user = await _invRepackingDB.GetUserDataInvRepack(DocNumber);
                    // A null lookup result is turned into a NoDataFoundException, so
                    // UserNotFoundMessage goes through the same ErrorDialog path as a failed call.
                    if (user == null)
                        throw new Common.Helpers.NoDataFoundException(ExceptionMessage.UserNotFoundMessage);

                    // The user name and SystemDate go to EventOpenUserEnteredForm through
                    // OpenUserEntered.
                    OpenUserEntered(user.UserName, user.SystemDate);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }

        }

        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
                EventOpenUserEnteredForm.Invoke(user, entryDate);
        }

        #region delegates
        /// <summary>
        /// Signatures for the events the view handles. The delegates that return bool pass a result
        /// from the view's handler back to the caller.
        /// </summary>
        public delegate void DlgtFocusedOriginalItemGridCell(int row, string fieldName);
        public delegate void DlgtFocusedRepackItemGridCell(int row, string fieldName);
        public delegate bool DlgtGridLastRowFocus(bool isOriginal);

        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);

        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel);

        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        /// <summary>
        /// isWait true asks for the wait cursor and false clears it. The click handlers, DataValid
        /// and ResetRecordState all raise EventSetCursor with this signature.
        /// </summary>
        public delegate void DlgtSetCursor(bool isWait);


        #endregion

        /// <summary>
        /// This sets the wait cursor at the start but clears it only on failure. On success the
        /// cursor is reset when the record finishes. It returns false after
        /// showing the error, so callers only need to test the result.
        /// </summary>
        private bool DataValid()
        {EventSetCursor?.Invoke(true);
            // result stays false unless the try block runs to its end, so any check that throws
            // makes DataValid return false.
            var result = false;
            try
            {
                /*********************
                 * Validate Original *
                 *********************/
                for (int i = 0; i < OriginalItems.Count - 1; i++)
                {
                    // The bound Count - 1 leaves the last row out of both checks. A row with no
                    // Number and a zero Quantity is an error, and i + 1 puts a 1-based row number
                    // in the message. For example, with four rows and index 1 blank, the message
                    // names row 2.
                    if (string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number) && OriginalItems.ElementAt(i).Quantity == decimal.Zero)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackOriginalQuantityValidation, i + 1));

                    // A serial-type item with null UserData fails here, before any row has been
                    // removed.
                    if (OriginalItems.ElementAt(i).IsInventorySerialNumberType && OriginalItems.ElementAt(i).UserData == null)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackOriginalSerialValidation, i + 1));
                }

                /*********************
                 * Validate Repackage *
                 *********************/
                for (int i = 0; i < RepackagedItems.Count - 1; i++)
                {
                    // Applies the same two checks to RepackagedItems, again leaving out the last
                    // row.
                    if (string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number) && RepackagedItems.ElementAt(i).Quantity == decimal.Zero)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackRepackQuantityValidation, i + 1));

                    if (RepackagedItems.ElementAt(i).IsInventorySerialNumberType && RepackagedItems.ElementAt(i).UserData == null)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackRepackSerialValidation, i + 1));
                }

                /*********************
                 * Validate Original *
                 *********************/
                for (int i = OriginalItems.Count - 1; i >= 0; i--)
                {
                    // The loop walks backwards so that RemoveAt does not shift rows it has not
                    // visited yet. Unlike the checks above, it removes every row with an empty
                    // Number or a zero Quantity, including the last row. A numbered row with zero
                    // Quantity is dropped without a message: rows [A qty 2, B qty 0, blank] leave
                    // only A.
                    if (string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number))
                        OriginalItems.RemoveAt(i);
                    else if (OriginalItems.ElementAt(i).Quantity == decimal.Zero)
                        OriginalItems.RemoveAt(i);
                }
                // ValidateGridAddNewIfNeeded is called before the throw, while the emptied
                // collection is still empty.
                if (OriginalItems.Count == 0)
                {
                    ValidateGridAddNewIfNeeded();
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackNoValidItemsFound);
                }


                /*********************
                 * Validate Repackage *
                 *********************/
                for (int i = RepackagedItems.Count - 1; i >= 0; i--)
                {
                    if (string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number))
                        RepackagedItems.RemoveAt(i);
                    else if (RepackagedItems.ElementAt(i).Quantity == decimal.Zero)
                        RepackagedItems.RemoveAt(i);
                }
                // OriginalItems has already been pruned by the time this check fails, so a failure
                // here still leaves the original grid changed.
                if (RepackagedItems.Count == 0)
                {
                    ValidateGridAddNewIfNeeded();

                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackNoValidItemsFound);
                }





                result = true;
            }
            catch (Exception ex)
            {
                // Only the failure path clears the cursor. On success the cursor stays set while
                // the save runs.
                ErrorDialog.ShowDialog(ex);
                EventSetCursor?.Invoke(false);
            }

            return result;
        }

        private void AssignSerialLotType()
        {
        }

        /// <summary>
        /// Runs every pre-save check synchronously and then hands off to FileRecordContinue. Any
        /// failure shows its error, resets the record state and returns before the save starts.
        /// </summary>
        private void FileRecord()
        {
            if (!DataValid())
            {
                // DataValid has already shown its error and cleared the cursor; this reset clears
                // the flags that the click set.
                ResetRecordState();
                return;
            }

            // Weight and cost must match exactly between the two sides, and they are compared with
            // != before CalcWeight runs below. For example, an original weight of 10 against a
            // repackaged weight of 9.5 stops the record.
            try
            {
                /**************************
                 *  Validate On Original  *
                 **************************/
                if (OriginalWeight != RepackagedWeight)
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackOriginalWeightNotMatch);

                /**************************
                 *  Validate On Original Cost  *
                 **************************/
                if (OriginalCost != RepackagedCost)
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackOriginalCostNotMatch);
                /*****************
                 *  PART NUMBER  *
                 *****************/
                var isPNinRepackTable = false;
                // Each flag becomes true once its side has a row with a Number. A numbered row
                // with Quantity <= 0 throws first, so only positive quantities reach the >= test
                // that sets the flag.
                var isPNinOriginalTable = false;

                /*********************
                 * Validate Repackage *
                 *********************/
                for (int i = 0; i <= RepackagedItems.Count - 1; i++)
                {
                    // Every numbered repackaged row needs a positive Quantity, a Location and, for
                    // serial types, UserData. The first row that fails stops the loop, and its
                    // 1-based position goes into the message. Unlike DataValid, this loop also
                    // covers the last row.
                    if (!string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number) && RepackagedItems.ElementAt(i).Quantity <= decimal.Zero)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackRepackItemsQuantityValidation, i + 1));


                    if (!string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number) && RepackagedItems.ElementAt(i).Quantity >= decimal.Zero)
                        isPNinRepackTable = true;

                    if (!string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number) && string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Location))
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackRepackItemsLocationValidation, i + 1));


                    if (!string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number) && RepackagedItems.ElementAt(i).IsInventorySerialNumberType && RepackagedItems.ElementAt(i).UserData == null)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackRepackItemsSerialValidation, i + 1));
                }

                /*********************
                 * Validate Original *
                 *********************/
                for (int i = 0; i <= OriginalItems.Count - 1; i++)
                {
                    // Applies the same rules to OriginalItems, with the original-side messages.
                    if (!string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number) && OriginalItems.ElementAt(i).Quantity <= decimal.Zero)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackOriginalItemsQuantityValidation, i + 1));
                    if (!string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number) && OriginalItems.ElementAt(i).Quantity >= decimal.Zero)
                        isPNinOriginalTable = true;

                    if (!string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number) && string.IsNullOrEmpty(OriginalItems.ElementAt(i).Location))
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackOriginalItemsLocationValidation, i + 1));

                    if (!string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number) && OriginalItems.ElementAt(i).IsInventorySerialNumberType && OriginalItems.ElementAt(i).UserData == null)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvRepackOriginalItemsSerialValidation, i + 1));

                }

                // Both sides need at least one numbered row that passed the quantity check;
                // otherwise InvRepackSelectRepackItemWarning is shown.
                if (!isPNinOriginalTable || !isPNinRepackTable)
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackSelectRepackItemWarning);


                /*********************
                 * Validate Repackage *
                 *********************/
                for (int i = RepackagedItems.Count - 1; i >= 0; i--)
                {
                    // This second pass tests with <= zero, so it removes rows with negative
                    // quantities as well as zero ones, along with rows that have no Number.
                    if (string.IsNullOrEmpty(RepackagedItems.ElementAt(i).Number))
                        RepackagedItems.RemoveAt(i);
                    else if (RepackagedItems.ElementAt(i).Quantity <= decimal.Zero)
                        RepackagedItems.RemoveAt(i);
                }
                /*********************
                * Validate Original *
                *********************/
                for (int i = OriginalItems.Count - 1; i >= 0; i--)
                {
                    if (string.IsNullOrEmpty(OriginalItems.ElementAt(i).Number))
                        OriginalItems.RemoveAt(i);
                    else if (OriginalItems.ElementAt(i).Quantity <= decimal.Zero)
                        OriginalItems.RemoveAt(i);
                }
                // If either side is left empty, ValidateGridAddNewIfNeeded runs before the throw.
                if (RepackagedItems.Count == 0 || OriginalItems.Count == 0)
                {
                    ValidateGridAddNewIfNeeded();
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackNoValidItemsFound);
                }


                // The weights are compared a second time after CalcWeight has run on the pruned
                // rows, so the record stops if the recalculated totals differ, even when the
                // earlier comparison passed.
                CalcWeight();

                if (OriginalWeight != RepackagedWeight)
                    throw new InvalidUserOperationException(ExceptionMessage.InvRepackOriginalWeightNotMatch);
            }
            catch (Exception ex)
            {
                // Shows the error and clears the flags; the return skips FileRecordContinue, so no
                // save is attempted.
                ErrorDialog.ShowDialog(ex);
                ResetRecordState();
                return;
            }
            // FileRecordContinue is async void and is not awaited. Project allocation opens
            // from it only after the save has succeeded.
            FileRecordContinue();
        }
        /// <summary>
        /// Async void, and started without await from FileRecord. The screen state travels to the
        /// data layer in one InvRepackingHelperEntity and comes back in another, and every outcome
        /// ends in the finally block.
        /// </summary>
        private async void FileRecordContinue()
        {
            try
            {
                var helper = new InvRepackingHelperEntity();
                // This initial instance is replaced by the result of the awaited call.
                var helperReturn = new InvRepackingHelperEntity();

                // Along with the journal, batch and document numbering, the helper carries the
                // totals, the lists and selections, both item collections, system settings and the
                // current user's name.
                helper.JournalID = _journalID;
                helper.BatchOutItems = _batchOutItem;
                helper.NextDocNumber = _nextDocNumber;
                helper.Comment = _comment;
                helper.DocNumber = DocNumber;
                helper.TempGuid = _tempGuid;
                helper.OriginalWeight = OriginalWeight;
                helper.OriginalCost = OriginalCost;
                helper.RepackagedWeight = RepackagedWeight;
                helper.RepackagedCost = RepackagedCost;
                helper.ReasonsList = ReasonsList;
                helper.SelectedReason = SelectedReason;
                helper.DepartmentList = DepartmentList;
                helper.SelectedDepartment = SelectedDepartment;
                helper.OriginalItems = OriginalItems;
                helper.RepackagedItems = RepackagedItems;
                helper.DocumentDate = DocumentDate;
                helper.PL_DepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                helper.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
                helper.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                helper.PL_CurrentUser = CommonProperties.PL_oCurrentUser.UserName;

                // The returned values are copied back field by field before ExceptionData is
                // checked, so the view model takes on the returned state even when the save
                // reports an error.
                helperReturn = await _invRepackingDB.FileRecordInvRepacking(helper);

                _journalID = helperReturn.JournalID;
                _batchOutItem = helperReturn.BatchOutItems;
                _nextDocNumber = helperReturn.NextDocNumber;
                _comment = helperReturn.Comment;
                DocNumber = helperReturn.DocNumber;
                _tempGuid = helperReturn.TempGuid;
                OriginalWeight = helperReturn.OriginalWeight;
                OriginalCost = helperReturn.OriginalCost;
                RepackagedWeight = helperReturn.RepackagedWeight;
                RepackagedCost = helperReturn.RepackagedCost;
                ReasonsList = helperReturn.ReasonsList;
                SelectedReason = helperReturn.SelectedReason;
                DepartmentList = helperReturn.DepartmentList;
                SelectedDepartment = helperReturn.SelectedDepartment;
                OriginalItems = helperReturn.OriginalItems;
                RepackagedItems = helperReturn.RepackagedItems;
                DocumentDate = helperReturn.DocumentDate;

                // The save can report an error as ExceptionData on its result instead of throwing.
                // Rethrowing it sends both kinds of failure to the same catch.
                if (helperReturn.ExceptionData != null)
                    throw helperReturn.ExceptionData;

                // _nextDocNumber is incremented and the screen locked only when no error came
                // back.
                _nextDocNumber++;
                LockDownAfterRecord();

                if (_autoProjects)
                    OpenProjectAllocation();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ValidateGridAddNewIfNeeded();
            }
            finally
            {
                // Clears the cursor and flags whether the save succeeded, returned ExceptionData
                // or threw.
                ResetRecordState();
            }

        }
        /// <summary>
        /// Removes the selected original row, but only when editing is allowed and the grid has
        /// rows. With no selection nothing is removed, but the weights are still recalculated.
        /// </summary>
        private void DeleteRowToolStripMenuItemOI_Click()
        {
            if (!IsAllowEditingGridColOriginalItems)
                return;

            if (OriginalItems.Count < 1)
                return;

            if (SelectedOriginalItems != null)
                OriginalItems.Remove(SelectedOriginalItems);


            if (OriginalItems.Count == 0)
                ValidateGridAddNewIfNeeded();

            CalcWeight();

            // ElementAt(0) needs at least one row, which after the last row is deleted can come
            // only from ValidateGridAddNewIfNeeded. Selection then moves to the first row, not to
            // the neighbour of the deleted row.
            SelectedOriginalItems = OriginalItems.ElementAt(0);

        }
        /// <summary>
        /// Takes the same steps as the original-grid delete, using the repackaged collection, its
        /// selection and its edit flag.
        /// </summary>
        private void DeleteRowToolStripMenuItemRI_Click()
        {
            if (!IsAllowEditingGridColRepackagedItems)
                return;

            if (RepackagedItems.Count < 1)
                return;

            if (SelectedRepackagedItems != null)
                RepackagedItems.Remove(SelectedRepackagedItems);

            if (RepackagedItems.Count == 0)
                ValidateGridAddNewIfNeeded();

            CalcWeight();

            SelectedRepackagedItems = RepackagedItems.ElementAt(0);

        }
        /// <summary>
        /// Async void. It sets FileCount to the count returned for documentNumber, passing an empty
        /// second argument. On failure the error is shown and FileCount keeps its previous value.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Passes _tempGuid, the same value that FileRecordContinue sends to the save and reads
        /// back from its result.
        /// </summary>
        private void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
                EventOpenFileBrowserForm.Invoke(FileBrowserTransactionTypes.InvRepacking, _tempGuid);
        }
    }
}
