/*
 * Holds the editable reference, additional info, notes, status, sales person and technician for a
 * workshop document, together with the lookup lists that feed those choices. The constructor only
 * creates the data-access objects and the close command, so InitializeData must be awaited to fill
 * the three lists. Closing goes through CloseForm. It first raises
 * EventGetJobInstructionDataFromRichEditControl so the view can handle its rich-edit content, then
 * raises EventCloseForm with the caller's result.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using System;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    public class WorkshopDocRefChgViewModel : BaseViewModel
    {
        private CommonAccessDB _commonAccessDB;
        #region Bind Properties
        private string _reference;
        public string Reference
        {
            get { return _reference; }
            set { _reference = value; RaisePropertyChanged(() => Reference); }
        }

        private string _additionalInfo;
        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set { _additionalInfo = value; RaisePropertyChanged(() => AdditionalInfo); }
        }

        private string _notes;
        public string Notes
        {
            get { return _notes; }
            set { _notes = value; RaisePropertyChanged(() => Notes); }
        }

        private ObservableCollection<string> _statusList;
        public ObservableCollection<string> StatusList
        {
            get { return _statusList; }
            set { _statusList = value; RaisePropertyChanged(() => StatusList); }
        }

        private string _selectedStatus;
        public string SelectedStatus
        {
            get { return _selectedStatus; }
            set { _selectedStatus = value; RaisePropertyChanged(() => SelectedStatus); }
        }

        private ObservableCollection<string> _salesPersonList;
        public ObservableCollection<string> SalesPersonList
        {
            get { return _salesPersonList; }
            set { _salesPersonList = value; RaisePropertyChanged(() => SalesPersonList); }
        }
        /// <summary>
        /// Public field rather than a property, so bindings are never notified when it changes.
        /// </summary>
        public string SalesPersonTag;

        private string _selectedSalesPerson;
        public string SelectedSalesPerson
        {
            get
            { return _selectedSalesPerson; }
            set
            {
                // Assigning the same value again is ignored and raises no PropertyChanged; the
                // other setters here raise it on every assignment.
                if (_selectedSalesPerson == value)
                { return; }
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
            }
        }

        private ObservableCollection<string> _technicianList;
        public ObservableCollection<string> TechnicianList
        {
            get { return _technicianList; }
            set { _technicianList = value; RaisePropertyChanged(() => TechnicianList); }
        }

        private string _selectedTechnician;
        public string SelectedTechnician
        {
            get { return _selectedTechnician; }
            set { _selectedTechnician = value; RaisePropertyChanged(() => SelectedTechnician); }
        }

        #endregion

        CreateQuotationDB _createQuotationDB;
        SalesDB _salesDB;
        #region Constructos
        public WorkshopDocRefChgViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _createQuotationDB = new CreateQuotationDB();
            _salesDB = new SalesDB();
           
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        #endregion

        #region InitializeData
        /// <summary>
        /// Loads status types, technicians and sales persons one after another. If one load throws,
        /// the error is shown, the lists not yet loaded stay unset and the earlier ones keep their
        /// new values.
        /// </summary>
        public async Task InitializeData()
        {
            try
            {
                var statusTypes = await _commonAccessDB.GetActiveStatusTypes();
                StatusList = new ObservableCollection<string>(statusTypes);
                
                var technicians = await _createQuotationDB.GetTechnicians();
                TechnicianList = new ObservableCollection<string>(technicians);

                var salesPersons = await _salesDB.GetSalesPersons(); ;
                SalesPersonList = new ObservableCollection<string>(salesPersons);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Commands

        /// <summary>
        /// Bound command whose bool argument is passed through unchanged to EventCloseForm.
        /// </summary>
        public RelayCommand<bool> CloseFormCommand { get; set; }
        /// <summary>
        /// The rich-edit event is raised with false before EventCloseForm, so its handler runs
        /// while the form is still open. Either event is skipped when no handler is attached.
        /// Unlike NotesForDocumentInfo, this method does not catch exceptions.
        /// </summary>
        public void CloseForm(bool isOk)
        {
            if (EventGetJobInstructionDataFromRichEditControl != null)
            {
                EventGetJobInstructionDataFromRichEditControl(false);
            }
            if (EventCloseForm != null)
            {
                
                EventCloseForm(isOk);
            }
        }

        #endregion

        #region Delegates and Events
        public delegate void DlgtCloseForm(bool isOk);

        public event DlgtCloseForm EventCloseForm;

        public delegate void DlgtGetJobInstructionDataFromRichEditControl(bool isSet);

        public event DlgtGetJobInstructionDataFromRichEditControl EventGetJobInstructionDataFromRichEditControl;

        /// <summary>
        /// Forwards isSet to the view's rich-edit handler and shows any exception in the error
        /// dialog instead of passing it to the caller.
        /// </summary>
        public void NotesForDocumentInfo(bool isSet)
        {
            try
            {
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(isSet);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

    }
}
