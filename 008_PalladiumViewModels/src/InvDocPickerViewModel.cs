/*
 * Loads a list of document rows for a date range and document type, lets the user filter and
 * reorder them, and reports whether a row was chosen. The constructor fills the sort and
 * job-selection lists. AcctPickerLoad then sets column visibility for the document type, copies
 * the dates in, and assigns the sort field, whose setter starts the first asynchronous load in
 * RefreshForm. Each load replaces both the shown rows and a full copy, and DoSearch filters that
 * copy into the shown rows whenever SearchText changes. Selecting a row fills PickedDocNumber and
 * marks picking valid, and CloseInvDocPicker raises the close event with the outcome.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Palladium.DataAccess.Repository;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class InvDocPickerViewModel : BaseViewModel
    {
       public delegate void DlgtCloseInvDocPickerForm(bool isOk);
       /// <summary>
       /// Raised by CloseInvDocPicker; the flag is true only when the user confirmed while a row
       /// was selected.
       /// </summary>
       public event DlgtCloseInvDocPickerForm EventCloseInvDocPickerForm;

        public delegate bool DlgtSearchFocus();
        public event DlgtSearchFocus EventSearchFocus;

        private InvDocPickerDB _invDocPickerDB;

        private DocTypeToFind _invToFind;
        private ObservableCollection<InvDocPickerEntity> _invDocData;
        /// <summary>
        /// Holds every row from the last load, so DoSearch can filter without a database call and
        /// clearing the search restores the full set. It stays null until the first load finishes.
        /// </summary>
        private ObservableCollection<InvDocPickerEntity> _invDocDataCopy;
        private InvDocPickerEntity _selectedInvDoc;
        private string _searchText;
        /// <summary>
        /// Dates given to the constructor; AcctPickerLoad copies them into StartDate and EndDate,
        /// which may then change and which each load reads.
        /// </summary>
        private DateTime _pickerStartDate;
        private DateTime _pickerEndDate;
        private string _pickedDocNumber;
        /// <summary>
        /// Passed to the data call; it is false while the job selection is on its first entry,
        /// "Open Jobs Only", and true otherwise.
        /// </summary>
        private bool _showAll;
        private bool _fromProductionSchedule;
        private DateTime _startDate;
        private DateTime _endDate;

        private List<string> _sortSelectionList;
        private string _selectedSortField;
        private bool _showSort = true;
        private bool _isSortEnabled = true;

        private List<string> _invSelectionList;
        private string _selectedInvSelectionField;
        private bool _showInvSelection;

        private bool _isJournalVisible = true;
        private bool _isAmountVisible = true;
        private bool _isItemVisible;
        private bool _isReqQtyVisible;
        private bool _isValidToPick;
        private bool _isOkButtonVisible = true;

        /// <summary>
        /// The order matters: commands and both lists must exist before AcctPickerLoad, because its
        /// sort-field assignment starts the first load.
        /// </summary>
        public InvDocPickerViewModel(DocTypeToFind toFind, DateTime startDate, DateTime endDate,
                                     bool showAll = true, bool fromProductionSchedule = false)
        {
            _invDocPickerDB = new InvDocPickerDB();
            _invToFind = toFind;
            _pickerStartDate = startDate;
            _pickerEndDate = endDate;
            _showAll = showAll;
            _fromProductionSchedule = fromProductionSchedule;

            RefreshCommand = new RelayCommand(RefreshClick);
            DocumentSearchClickCommand = new RelayCommand(DoSearch);
            PickSelectedCommand = new RelayCommand<bool>(CloseInvDocPicker);

            InitializeComponents();

            AcctPickerLoad();
        }

        #region "Properties"

        /// <summary>
        /// The shown rows are replaced as a whole on each load and each search, so change notice
        /// always comes from this setter.
        /// </summary>
        public ObservableCollection<InvDocPickerEntity> InvDocData
        {
            get { return _invDocData; }
            set
            {
                _invDocData = value;
                RaisePropertyChanged(() => InvDocData);
            }
        }

        public InvDocPickerEntity SelectedInvDoc
        {
            get { return _selectedInvDoc; }
            set
            {
                _selectedInvDoc = value;
                RaisePropertyChanged(() => SelectedInvDoc);

                // Clearing the selection marks picking invalid and blanks the picked number, so no
                // stale number remains.
                if (_selectedInvDoc == null)
                {
                    IsValidToPick = false;
                    PickedDocNumber = string.Empty;
                    return;
                }

                PickedDocNumber = _selectedInvDoc.DocumentNumber;
                IsValidToPick = true;

            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each change of the text filters the last loaded rows at once, with no database
                // call.
                DoSearch();
            }
        }

        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime EndDate
        {
            get { return _endDate; }
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        public string PickedDocNumber
        {
            get { return _pickedDocNumber; }
            set
            {
                _pickedDocNumber = value;
                RaisePropertyChanged(() => PickedDocNumber);
            }
        }

        public List<string> SortSelectionList
        {
            get { return _sortSelectionList; }
            set
            {
                _sortSelectionList = value;
                RaisePropertyChanged(() => SortSelectionList);
            }
        }

        public string SelectedSortField
        {
            get { return _selectedSortField; }
            set
            {
                _selectedSortField = value;
                RaisePropertyChanged(() => SelectedSortField);
                // Any change of sort field reloads from the database, since the field name is
                // handed to the data call rather than sorted here.
                RefreshForm();
            }
        }

        public bool ShowSort
        {
            get { return _showSort; }
            set
            {
                _showSort = value;
                RaisePropertyChanged(() => ShowSort);
            }
        }

        public bool IsSortEnabled
        {
            get { return _isSortEnabled; }
            set
            {
                _isSortEnabled = value;
                RaisePropertyChanged(() => IsSortEnabled);
            }
        }

        public List<string> InvSelectionList
        {
            get { return _invSelectionList; }
            set
            {
                _invSelectionList = value;
                RaisePropertyChanged(() => InvSelectionList);
            }
        }

        public string SelectedInvSelectionField
        {
            get { return _selectedInvSelectionField; }
            set
            {
                _selectedInvSelectionField = value;
                RaisePropertyChanged(() => SelectedInvSelectionField);
                // Only the first entry turns _showAll off, so "Open Jobs Only" gives false and
                // "All Jobs" gives true. InvSelectionList must already be filled, which the
                // constructor does.
                _showAll = _selectedInvSelectionField == InvSelectionList.ElementAt(0) ? false : true;
                RefreshForm();
            }
        }

        public bool ShowInvSelection
        {
            get { return _showInvSelection; }
            set
            {
                _showInvSelection = value;
                RaisePropertyChanged(() => ShowInvSelection);
            }
        }

        public bool IsJournalVisible
        {
            get { return _isJournalVisible; }
            set
            {
                _isJournalVisible = value;
                RaisePropertyChanged(() => IsJournalVisible);
            }
        }

        public bool IsAmountVisible
        {
            get { return _isAmountVisible; }
            set
            {
                _isAmountVisible = value;
                RaisePropertyChanged(() => IsAmountVisible);
            }
        }

        public bool IsItemVisible
        {
            get { return _isItemVisible; }
            set
            {
                _isItemVisible = value;
                RaisePropertyChanged(() => IsItemVisible);
            }
        }

        public bool IsReqQtyVisible
        {
            get { return _isReqQtyVisible; }
            set
            {
                _isReqQtyVisible = value;
                RaisePropertyChanged(() => IsReqQtyVisible);
            }
        }

        public bool IsOkButtonVisible
        {
            get { return _isOkButtonVisible; }
            set
            {
                _isOkButtonVisible = value;
                RaisePropertyChanged(() => IsOkButtonVisible);
            }
        }

        public bool IsValidToPick
        {
            get { return _isValidToPick; }
            set
            {
                _isValidToPick = value;
                RaisePropertyChanged(() => IsValidToPick);
            }
        }

        #endregion

        #region "Commands"

        public RelayCommand RefreshCommand { get; set; }

        public RelayCommand DocumentSearchClickCommand { get; set; }

        public RelayCommand<bool> PickSelectedCommand { get; set; }

        #endregion
        /// <summary>
        /// Entry order matters: the first sort entry is the default, and the first selection entry
        /// is the one that turns _showAll off.
        /// </summary>
        private void InitializeComponents()
        {

            SortSelectionList = new List<string>();
            SortSelectionList.Add("Document");
            SortSelectionList.Add("Date");
            SortSelectionList.Add("Journal");
            SortSelectionList.Add("Amount");

            InvSelectionList = new List<string>();
            InvSelectionList.Add("Open Jobs Only");
            InvSelectionList.Add("All Jobs");

        }

        private void AcctPickerLoad()
        {

            if (_invToFind == DocTypeToFind.Issue)
            {
                // Issue rows show item and required-quantity columns instead of amount and
                // journal, and sorting stays fixed on the first field.
                IsAmountVisible = false;
                IsJournalVisible = false;
                IsItemVisible = true;
                IsReqQtyVisible = true;
                // The sort field is set through its backing field here, so no load starts before
                // the dates are copied in below.
                _selectedSortField = SortSelectionList.ElementAt(0);
                RaisePropertyChanged(() => SelectedSortField);
                IsSortEnabled = false;
                ShowSort = false;
                ShowInvSelection = true;
                // Issue documents start on "Open Jobs Only", so this overrides the showAll value
                // passed to the constructor. The load runs once, after the dates are copied in.
                _selectedInvSelectionField = InvSelectionList.ElementAt(0);
                _showAll = false;
                RaisePropertyChanged(() => SelectedInvSelectionField);
            }
            else if(_invToFind == DocTypeToFind.JobCosting)
            {
                // JobCosting hides only the journal column; sorting and amounts remain available.
                IsJournalVisible = false;
            }
          
            StartDate = _pickerStartDate;
            EndDate = _pickerEndDate;

            // This setter call starts the first load, now with the dates in place. For Issue it
            // repeats the value already in the backing field, but it still runs RefreshForm.
            SelectedSortField = SortSelectionList.ElementAt(0);

            if(EventSearchFocus !=  null)
            {
                EventSearchFocus();
            }
        }

        /// <summary>
        /// Being async void, this cannot be awaited, so setters return before rows arrive. If loads
        /// overlap, whichever finishes last sets the shown rows.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                if (_invToFind == DocTypeToFind.JobCosting)
                {
                    IsJournalVisible = false;
                }

                // The document type goes in as its integer value, together with the current dates,
                // sort field, production-schedule flag and job selection.
                var data = await _invDocPickerDB.GetInvDocPickerData(StartDate, EndDate, (int)_invToFind,
                                                                    SelectedSortField, _fromProductionSchedule, _showAll);
                InvDocData = new ObservableCollection<InvDocPickerEntity>(data);
                // A separate collection is kept so that a filtered InvDocData never shrinks the
                // full set that later searches start from.
                _invDocDataCopy = new ObservableCollection<InvDocPickerEntity>(InvDocData);
                // Picking is reset before auto-selecting, so it stays invalid when the load
                // returns no rows; otherwise the first row is selected and validates it.
                IsValidToPick = false;
                if(InvDocData.Count > 0)
                {
                    SelectedInvDoc = InvDocData.ElementAt(0);
                }
                
            }
            catch (Exception ex)
            {
                // After a failed load the OK button stays hidden, since nothing here sets it
                // visible again; the rows shown before remain.
                IsOkButtonVisible = false;
                ErrorDialog.ShowDialog(ex, false);
            }


        }

        /// <summary>
        /// Called through PickSelectedCommand, whose bool parameter becomes isOk. Confirming with
        /// no selection is turned into a cancel, so listeners never receive true without a row to
        /// read.
        /// </summary>
        public void CloseInvDocPicker(bool isOk = false)
        {

            if(isOk && SelectedInvDoc == null)
            {
                isOk = false;
            }

            if(EventCloseInvDocPickerForm !=  null)
            {
                EventCloseInvDocPickerForm(isOk);
            }
        }

        #region "Implementation of FunctionS"
        private void RefreshClick()
        {

            // Reversed dates only raise a warning; the reload below still runs with them.
            if (StartDate > EndDate)
            {
                MessageBox.Show(
                    SystemVariables.RefreshGridMessageOnDate,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning);

            }

            RefreshForm();
        }

        private void DoSearch()
        {
            bool isData = false;
            string findTxt = string.Empty;

           
            findTxt = SearchText;
            // Before the first load finishes there is nothing to filter, so the shown rows are
            // left unchanged.
            if (_invDocDataCopy == null)
            {
                return;
            }
            ObservableCollection<InvDocPickerEntity> resultData = new ObservableCollection<InvDocPickerEntity>();

            try
            {
                
                foreach (InvDocPickerEntity ent in _invDocDataCopy)
                {

                    isData = false;
                    // Null or empty text matches every row, which restores the full loaded set.
                    if (string.IsNullOrEmpty(findTxt))
                    {
                        isData = true;
                    }
                    else
                    {
                        // Matching is a case-insensitive substring test on each field's text form.
                        // For example, "12" matches document "A-0012" and, for types other than
                        // Issue, also a journal ID of 120. The date is compared in its default
                        // string form, which follows the current culture. A null DocumentNumber
                        // throws, and the catch below ends the filtering and reports the error.
                        if (ent.DocumentNumber.ToLower().Contains(findTxt.ToLower()))
                        {
                            isData = true;
                        }
                        if (ent.InvDate.ToString().ToLower().Contains(findTxt.ToLower()))
                        {
                            isData = true;
                        }
                        // Journal and amount columns are hidden for Issue, so those fields are not
                        // searched for it.
                        if (_invToFind != DocTypeToFind.Issue)
                        {
                            if (ent.JournalID.ToString().ToLower().Contains(findTxt.ToLower()))
                            {
                                isData = true;
                            }
                            if (ent.Total.ToString().ToLower().Contains(findTxt.ToLower()))
                            {
                                isData = true;
                            }
                        }
                    }

                    if (isData)
                    {
                        resultData.Add(ent);
                    }
                        InvDocData = new ObservableCollection<InvDocPickerEntity>(resultData);
                    
                }


            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

            // The first matching row becomes the selection; when nothing matches, the previous
            // selection is left as it was.
            if(InvDocData.Count > 0)
            {
                SelectedInvDoc = InvDocData.ElementAt(0);
            }
        }

        #endregion

    }
}
