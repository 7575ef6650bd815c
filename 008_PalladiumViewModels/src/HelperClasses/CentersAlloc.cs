/*
 * Runs center allocation for one journal entry. AllocateCenters checks the transaction date
 * against the year limits in mSysVariables and rejects a zero entry. CheckForAllocatedTransaction
 * then chooses one of three paths: show the existing allocations, stop, or ask the menu screen how
 * to allocate. The class shows no UI itself; it hands view models to the subscribers of its two
 * events and reads the menu event's bool answer. When a template is chosen, it turns the menu's
 * per-center amounts into debit/credit rows and inserts them in one call. AllocateCenters sets
 * _isLastYear and every later step reads it, so that method must run first.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using ArgumentException = Palladium.Common.Helpers.ArgumentException;

namespace Palladium.ViewModels.HelperClasses
{
    public class CentersAlloc
    {
        public delegate void DlgtOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel);
        /// <summary>
        /// The bool lets the menu handler say whether allocation should go on. With several
        /// handlers attached, C# returns the last handler's result.
        /// </summary>
        public delegate bool DlgtOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel);

        public event DlgtOpenCentersAllocations EventOpenCentersAllocations;
        public event DlgtOpenCentersAllocMenu EventOpenCentersAllocMenu;

        private readonly CenterAllocationDB _centersAllocDB;
        private readonly long _journalEntry;
        private readonly DateTime _transactionDate;
        private readonly bool _isSuppressNothingToDoMessages;
        private readonly bool _isFullCenterAllocation;
        /// <summary>
        /// Not readonly because AllocateCenters sets it on each call. It selects the year passed to
        /// every database call and view model created afterwards.
        /// </summary>
        private bool _isLastYear;

        public CentersAlloc(long journalEntry, DateTime transactionDate, bool isSuppressNothingToDoMessages, bool isFullCenterAllocation)
        {
            _journalEntry = journalEntry;
            _transactionDate = transactionDate;
            _isSuppressNothingToDoMessages = isSuppressNothingToDoMessages;
            _isFullCenterAllocation = isFullCenterAllocation;

            _centersAllocDB = new CenterAllocationDB();
        }

        public async Task AllocateCenters()
        {
            try
            {
                // A date earlier than dteLYStarted throws. A date between dteLYStarted and
                // dteCurrentYearBegan sets _isLastYear. A later date clears it.
                if (_transactionDate < mSysVariables.dteLYStarted)
                    throw new CentersAllocationException(Common.Shared.ExceptionMessage.CenterAllocationDateRange);

                if (_transactionDate < mSysVariables.dteCurrentYearBegan)
                    _isLastYear = true;
                else
                    _isLastYear = false;

                // A zero entry means there is nothing to allocate: the method returns silently
                // when messages are suppressed and throws otherwise.
                if (_journalEntry == 0)
                {
                    if (_isSuppressNothingToDoMessages)
                        return;

                    throw new CentersAllocationException(Common.Shared.ExceptionMessage.CenterAllocationNoJournalEntry);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            try
            {
                await CheckForAllocatedTransaction();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private async Task CheckForAllocatedTransaction()
        {
            try
            {
                var isAlreadyAllocated = await _centersAllocDB.CheckForCenterAllocatedTransaction(_journalEntry, _isLastYear);
                // An entry that is already allocated skips the amount check and the menu and goes
                // straight to the allocations screen.
                if (isAlreadyAllocated)
                {
                    // LoadCentersAllocations is async void, so this return happens before that
                    // screen has finished loading.
                    LoadCentersAllocations();
                    return;
                }

                var allocatableAmount = await _centersAllocDB.CheckForCenterAllocationAmount(_journalEntry, _isLastYear);
                // Zero and negative amounts both count as nothing to allocate.
                if (allocatableAmount <= 0)
                {
                    if (_isSuppressNothingToDoMessages)
                        return;

                    throw new CentersAllocationException(Common.Shared.ExceptionMessage.CenterAllocatableAnmountNotExist);
                }

                var centersAllocMenuViewModel = new CentersAllocMenuViewModel(_isFullCenterAllocation, _isLastYear, _isSuppressNothingToDoMessages, _journalEntry);
                centersAllocMenuViewModel.TemplateList = new System.Collections.ObjectModel.ObservableCollection<string>(await _centersAllocDB.GetActiveCentersTemplates());

                // A false answer, including when no handler is attached, ends the allocation with
                // nothing written.
                if (OpenCentersAllocationMenu(centersAllocMenuViewModel) == false)
                    return;

                // Without a template, the user allocates by hand on the allocations screen instead
                // of rows being built here.
                if (centersAllocMenuViewModel.IsTemplateAllocation == false)
                {
                    LoadCentersAllocations();
                    return;
                }

                // This must run before the loop, which reads each center line's Amount.
                centersAllocMenuViewModel.centers.CalcAmountsInEachObject();

                // All rows are collected before the single insert, so an exception inside the loop
                // leaves nothing written for this entry.
                List<CenterEntEntity> centEntList = new List<CenterEntEntity>();

                foreach (var item in centersAllocMenuViewModel.centers.CenterLinesList)
                {
                    foreach (var item1 in item.CenterLineList)
                    {
                        var centEnt = new CenterEntEntity();

                        centEnt.CenterID = (item1.CenterID.Value);
                        centEnt.JourID = _journalEntry;
                        centEnt.LineNumber = item.JournalLineNo;
                        // Amount keeps its sign, while Debits and Credits below receive the
                        // absolute value.
                        centEnt.Amount = item1.Amount;

                        // Income and liability lines post a positive amount as a credit and a
                        // negative one as a debit; e.g. an Income line of -120 gives Debits = 120
                        // and Amount = -120. Expense and asset lines use the opposite sides. A
                        // zero amount, or any other account type, throws and aborts the whole
                        // batch.
                        if (item.AccountType == AccountTypeEnum.Income || item.AccountType == AccountTypeEnum.Liabilty)
                        {
                            if (item1.Amount > 0)
                                centEnt.Credits = item1.Amount;
                            else if (item1.Amount < 0)
                                centEnt.Debits = item1.Amount * (-1);
                            else
                                throw new ArgumentException(Common.Shared.ExceptionMessage.CenterAllocationAccountNotZero);
                        }
                        else if (item.AccountType == AccountTypeEnum.Expense || item.AccountType == AccountTypeEnum.Asset)
                        {
                            if (item1.Amount > 0)
                                centEnt.Debits = item1.Amount;
                            else if (item1.Amount < 0)
                                centEnt.Credits = item1.Amount * (-1);
                            else
                                throw new ArgumentException(Common.Shared.ExceptionMessage.CenterAllocationAccountNotZero);
                        }
                        else
                            throw new ArgumentException(Common.Shared.ExceptionMessage.CenterAllocationEquityAcctType);
						
                        // The user name and today's short date are joined and kept to their first
                        // 50 characters, e.g. a 55-character result is cut to 50.
                        centEnt.Comment = CommonProperties.PL_oCurrentUser.UserName + " - " + DateTime.Today.ToShortDateString();

                        if( centEnt.Comment.Length > 50 )
                        {
                            centEnt.Comment = centEnt.Comment.Substring( 0, 50 );
                        }

                        centEntList.Add(centEnt);
                    }
                }

                await _centersAllocDB.CentersEntInsert(centEntList, _isLastYear);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private async void LoadCentersAllocations()
        {
            // With messages suppressed, the screen opens only when
            // CheckAllocatedFull_LoadAllocation returns true; otherwise it always opens.
            CentersAllocationsViewModel centersAllocationsViewModel = new CentersAllocationsViewModel(_journalEntry, _isLastYear, _isFullCenterAllocation, _isSuppressNothingToDoMessages);

            if (_isSuppressNothingToDoMessages)
            {
                if (await centersAllocationsViewModel.CheckAllocatedFull_LoadAllocation())
                    OpenCentersAllocations(centersAllocationsViewModel);
            }
            else
                OpenCentersAllocations(centersAllocationsViewModel);
        }

        private async void OpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            // A form that fails LoadTheForm is closed through BeforeClose(false) instead of being
            // raised. A form that loads with no subscriber is simply not shown.
            if (await centersAllocationsViewModel.LoadTheForm())
            {
                if (EventOpenCentersAllocations != null)
                    EventOpenCentersAllocations(centersAllocationsViewModel);
            }
            else
                centersAllocationsViewModel.BeforeClose(false);
        }

        private bool OpenCentersAllocationMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            // A missing handler counts as a refusal, so CheckForAllocatedTransaction stops without
            // writing rows.
            if (EventOpenCentersAllocMenu != null)
                return EventOpenCentersAllocMenu(centersAllocMenuViewModel);

            return false;
        }
    }
}
