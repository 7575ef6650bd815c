/*
 * Backs a dialog that chooses how a journal's amounts are spread across centers, and checks that
 * choice before the dialog may close. The constructor keeps the journal number and mode flags and
 * binds CloseFormCommand to CloseForm. On OK in template mode, CloseForm loads the journal's
 * center lines and the selected template's lines, copies each journal line into the public centers
 * object, then checks account security for the template's centers. Any failure shows an error and
 * closes with false; otherwise EventCloseForm gets the button's result unchanged. BeforeClose lets
 * the view refuse a cancel while a full allocation is required.
 */
#region

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using GalaSoft.MvvmLight.CommandWpf;

#endregion

namespace Palladium.ViewModels
{
    public class CentersAllocMenuViewModel : BaseViewModel
    {
        #region Fields

        /// <summary>
        /// Template mode is the starting mode, so IsValid stays false until a template is picked.
        /// </summary>
        private bool _isTemplateAllocation = true;
        private bool _isFullCenterAllocation = false;
        private bool _isUseLastYear = false;
        private long _journalEntry;
        private bool _isSuppressNothingToDoMessages;
        /// <summary>
        /// Rebuilt on each OK press in template mode and filled by CloseForm; it can hold a partly
        /// filled list if a later step throws.
        /// </summary>
        public Centers centers;

        private Palladium.DataAccess.Repository.CenterAllocationDB _centersAllocDB;
        private ObservableCollection<string> _templateList;
        private string _selectedTemplate;

        #endregion

        #region Events & Delegates

        public RelayCommand<bool> CloseFormCommand { get; set; }
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        #endregion

        #region Properties

        public bool IsTemplateAllocation
        {
            get => _isTemplateAllocation;
            set
            {
                _isTemplateAllocation = value;
                RaisePropertyChanged(() => IsTemplateAllocation);
                // IsValid is computed, so each input it reads must raise its change too, or
                // bindings on it go stale.
                RaisePropertyChanged(() => IsValid);
            }
        }
        public ObservableCollection<string> TemplateList
        {
            get => _templateList;
            set
            {
                _templateList = value;
                RaisePropertyChanged(() => TemplateList);
            }
        }
        public string SelectedTemplate
        {
            get => _selectedTemplate;
            set
            {
                _selectedTemplate = value;
                RaisePropertyChanged(() => SelectedTemplate);
                RaisePropertyChanged(() => IsValid);
            }
        }
        /// <summary>
        /// False only when template mode is on and no template is chosen; in any other state the
        /// dialog counts as valid.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (IsTemplateAllocation && _selectedTemplate == null)
                    return false;
                return true;
            }
        }
        #endregion

        #region Constructors

        public CentersAllocMenuViewModel(bool isFullCenterAllocation, bool isLastYear, bool isSuppressNothingToDoMessages, long journalEntry)
        {
            this._isFullCenterAllocation = isFullCenterAllocation;
            this._isUseLastYear = isLastYear;
            this._journalEntry = journalEntry;
            this._isSuppressNothingToDoMessages = isSuppressNothingToDoMessages;
            _centersAllocDB = new Palladium.DataAccess.Repository.CenterAllocationDB();
            this.CloseFormCommand = new RelayCommand<bool>(this.CloseForm);
        }

        #endregion

        #region Commands

        /// <summary>
        /// Being async void, the command returns to its caller at the first await, so every error
        /// inside the try is caught here. Cancel, or OK outside template mode, skips all checks and
        /// forwards isOk as is.
        /// </summary>
        private async void CloseForm(bool isOk)
        {
            if (this.IsTemplateAllocation && isOk)
            {
                try
                {
                    centers = new Centers();
                    this.centers.CenterLinesList = new List<CenterLines>();

                    var _centerLines = await this._centersAllocDB.GetCenterLinesForJournal(this._journalEntry, this._isUseLastYear);
                    var centerLines = new List<CenterLinesEntity>(_centerLines);

                    // With nothing to allocate, the suppress flag returns quietly without raising
                    // EventCloseForm; otherwise the throw lands in the catch below and the form
                    // closes with false.
                    if (centerLines.Count == 0)
                    {
                        if (this._isSuppressNothingToDoMessages)
                        {
                            return;
                        }

                        throw new Palladium.Common.Helpers.CentersAllocationException(Palladium.Common.Shared.ExceptionMessage.CenterAllocatableAnmountNotExist);

                    }
                    // Comma-joined center IDs with a trailing comma, e.g. template centers 3 and 7
                    // give "3,7,"; this string is what the security lookup receives.
                    string uidCenterIds = string.Empty;
                    var _lines = await this._centersAllocDB.GetCentersTemplatesDetails(this.SelectedTemplate);

                    List<CenterLineEntity> lines = new List<CenterLineEntity>(_lines); ;

                    if (lines.Count == 0)
                    {
                        throw new CentersAllocationException(ExceptionMessage.CenterAllocationTemplateNotFound);
                    }

                    foreach (CenterLineEntity line in lines)
                    {
                        uidCenterIds = uidCenterIds + line.CenterID.ToString() + ",";
                    }

                    foreach (CenterLinesEntity v in centerLines)
                    {
                        CenterLines cl                    = new CenterLines();
                        cl.JournalLineNo                  = v.JournalLineNo;
                        cl.AcctNumber                     = v.AcctNumber;
                        cl.AcctDescription                = v.AcctDescription;
                        cl.AccountType                    = (Palladium.Common.Enums.AccountTypeEnum)v.AccountType;
                        // The numeric account type picks which column gets the amount: 1 asset, 2
                        // liability, 4 revenue, 5 expense. Any other value, such as 3, throws and
                        // aborts the whole build.
                        switch (v.AccountType) 
                        {
                            case 5:
                                cl.Expense = v.Amount;
                                break;
                            case 4:
                                cl.Revenue = v.Amount;
                                break;
                            case 2:
                                cl.Liability = v.Amount;
                                break;
                            case 1:
                                cl.Asset = v.Amount;
                                break;
                            default:
                                throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.CenterAllocationWrongType);
                        }

                        this.centers.CenterLinesList.Add(cl);
                        cl.Add(lines);
                    }

                    var _dbLines = await this._centersAllocDB.GetLinesCheckSecurity(uidCenterIds);
                    var dbLines = new List<CenterLineEntity>(_dbLines);

                    // A template account fails if any security row with the same account number is
                    // disabled; one disabled row is enough even when others for that account are
                    // enabled.
                    foreach (CenterLineEntity line in lines)
                    {
                        if (dbLines.Where(x => x.AcctNumber == line.AcctNumber && !x.IsEnabled).Count() > 0)
                        {
                            throw new CentersAllocationException(ExceptionMessage.CenterRequiredAccountSecurity);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // In full allocation mode a second message follows the error, before the close
                    // event reports false.
                    ErrorDialog.ShowDialog(ex, false);
                    if (this._isFullCenterAllocation)
                    {
                        MessageBox.Show(ExceptionMessage.AdministratorFullAllocationRequired, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                    if (EventCloseForm != null)
                    {
                        EventCloseForm(false);
                    }
                    return;
                }
            }
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }

        /// <summary>
        /// Meant to be asked before the dialog closes: in full allocation mode a cancel (isOk
        /// false) shows a message and returns false to refuse the close; every other case allows
        /// it.
        /// </summary>
        public bool BeforeClose(bool isOk)
        {
            if (this._isFullCenterAllocation && !isOk)
            {
                MessageBox.Show(ExceptionMessage.SelectAllocationOptions, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return false;
            }
            return true;
        }
        #endregion
    }
}
