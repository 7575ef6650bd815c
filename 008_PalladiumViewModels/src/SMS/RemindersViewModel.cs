/*
 * Lists SMS reminders from SMSRemindersDB and drives an add/edit form through events the view
 * subscribes to. One working entity, sMSRemEntity, backs every form field; OpenAddForm either
 * copies the selected row into it or resets it, then raises eventOpenAddForm. The save and edit
 * commands hand that entity to the repository, raise eventCloseAddForm, and reload the whole list.
 * Every command catches its own exceptions and shows them with ErrorDialog, since async void
 * handlers would otherwise let them escape to the dispatcher.
 */
using System;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.SMS;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.SMS
{
    public class RemindersViewModel : BaseViewModel
    {
        /// <summary>
        /// Freq counts months, because its setter sets NextSend to today plus Freq months; 12 puts
        /// the first send one year from today.
        /// </summary>
        public const int predefinedFreq = 12;

        #region Define Events
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        public delegate void dlgtOpenCustomerPickerForm();
        public event dlgtOpenCustomerPickerForm eventOpenCustomerPickerForm;
        #endregion

        #region Define Commands
        public RelayCommand<bool> OpenAddFormReminders { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand SaveRemindersCommand { get; set; }
        public RelayCommand EditRemindersCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        #endregion

        #region Define Properties
        private SMSRemindersDB _smsRemindersdb;
        private SMSRemindersEntity _smsRemEntity;
        /// <summary>
        /// The form's working record. ID through Message read and write it directly, so it must be
        /// assigned before any of them is touched; the constructor does this before setting Freq.
        /// </summary>
        private SMSRemindersEntity sMSRemEntity
        {
            get { return _smsRemEntity; }
            set
            {
                _smsRemEntity = value;
                RaisePropertyChanged(() => sMSRemEntity);
            }
        }
        public Int64 ID
        {
            get { return sMSRemEntity.ID; }
            set { sMSRemEntity.ID = value; RaisePropertyChanged("ID"); }
        }
        public String CustDesc
        {
            get { return sMSRemEntity.CustDesc; }
            // CustName, CustDesc and Message also raise IsValidSave, so bindings on it re-check
            // whenever any of the three required fields changes.
            set { sMSRemEntity.CustDesc = value; RaisePropertyChanged("CustDesc"); RaisePropertyChanged(() => IsValidSave); }
        }
        public String CustName
        {
            get { return sMSRemEntity.CustName; }
            set { sMSRemEntity.CustName = value; RaisePropertyChanged("CustName"); RaisePropertyChanged(() => IsValidSave); }
        }
        public DateTime NextSend
        {
            get { return sMSRemEntity.NextSend; }
            set { sMSRemEntity.NextSend = value; RaisePropertyChanged("NextSend"); }
        }
        public Int32 Freq
        {
            get { return sMSRemEntity.Freq; }
            set
            {
                sMSRemEntity.Freq = value; RaisePropertyChanged("Freq");
                // Changing Freq overwrites NextSend, so any explicit NextSend must be set after
                // Freq or it is lost. For example, Freq = 3 yields today plus three months.
                NextSend = DateTime.Today.AddMonths(value);
            }
        }
        public String Message
        {
            get { return sMSRemEntity.Message; }
            set { sMSRemEntity.Message = value; RaisePropertyChanged("Message"); RaisePropertyChanged(() => IsValidSave); }
        }
        private ObservableCollection<SMSRemindersEntity> _sMSRemindersEntity { get; set; }
        public ObservableCollection<SMSRemindersEntity> SMSRemindersEntity
        {
            get { return _sMSRemindersEntity; }
            set
            {
                _sMSRemindersEntity = value;
                RaisePropertyChanged(() => SMSRemindersEntity);
            }
        }
        private SMSRemindersEntity _selectedSMSRemindersEntities { get; set; }
        public SMSRemindersEntity SelectedSMSRemindersEntity
        {
            get { return _selectedSMSRemindersEntities; }
            set
            {
                _selectedSMSRemindersEntities = value;
                RaisePropertyChanged(() => SelectedSMSRemindersEntity);
            }
        }
        /// <summary>
        /// True only when customer name, description and message each contain a non-whitespace
        /// character; frequency and date are not checked.
        /// </summary>
        public Boolean IsValidSave
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(CustName) && !string.IsNullOrWhiteSpace(CustDesc) && !string.IsNullOrWhiteSpace(Message))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }
        #endregion
        public RemindersViewModel()
        {
            _smsRemindersdb = new SMSRemindersDB();
            SMSRemindersEntity = new ObservableCollection<SMSRemindersEntity>();
            sMSRemEntity = new SMSRemindersEntity();
            SelectedSMSRemindersEntity = new SMSRemindersEntity();
            Freq = predefinedFreq;
            // Recomputes the same date the Freq setter just produced: today plus predefinedFreq
            // months.
            NextSend = DateTime.Today.AddMonths(Freq);
            DeleteCommand = new RelayCommand(DeleteReminders);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            SaveRemindersCommand = new RelayCommand(SaveReminders);
            EditRemindersCommand = new RelayCommand(EditReminders);
            OpenAddFormReminders = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            // Not awaited, so the constructor returns with an empty collection and the list fills
            // in once the load completes.
            GetAllReminders();
        }
        public async void GetAllReminders()
        {
            try
            {
                var collection = await _smsRemindersdb.GetAllReminders();
                // A new collection is assigned rather than the old one being refilled; the
                // setter's notification makes the view rebind to it.
                SMSRemindersEntity = new ObservableCollection<SMSRemindersEntity>(collection);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// In edit mode the form opens only when a selection with a nonzero ID exists; otherwise
        /// the call does nothing. Add mode always resets the fields and opens the form.
        /// </summary>
        private void OpenAddForm(bool isEditForm)
        {
            try
            {
                if (isEditForm)
                {
                    if (SelectedSMSRemindersEntity != null && SelectedSMSRemindersEntity.ID != 0)
                    {
                        ID = SelectedSMSRemindersEntity.ID;
                        CustName = SelectedSMSRemindersEntity.CustName;
                        CustDesc = SelectedSMSRemindersEntity.CustDesc;
                        Freq = SelectedSMSRemindersEntity.Freq;
                        // Assigned after Freq so the stored date replaces the one the Freq setter
                        // computed from today.
                        NextSend = SelectedSMSRemindersEntity.NextSend;
                        Message = SelectedSMSRemindersEntity.Message;
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                }
                else
                {
                    // ID 0 matches the check edit and delete use to reject unsaved selections, so
                    // a new record starts unsaved.
                    ID = 0;
                    CustName = string.Empty;
                    CustDesc = string.Empty;
                    Freq = predefinedFreq;
                    NextSend = DateTime.Today.AddMonths(Freq);
                    Message = string.Empty;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private async void DeleteReminders()
        {
            try
            {
                if (SelectedSMSRemindersEntity != null && SelectedSMSRemindersEntity.ID != 0)
                {
                    // Answering No leaves the record untouched; only Yes reaches the repository
                    // delete and the reload.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    await _smsRemindersdb.DeleteReminders(SelectedSMSRemindersEntity.ID);
                    // Not awaited; any failure while reloading is caught and shown inside
                    // GetAllReminders itself.
                    GetAllReminders();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void OpenCustomerPicker()
        {
            if(eventOpenCustomerPickerForm != null)
            {
                eventOpenCustomerPickerForm();
            }
        }
        private async void SaveReminders()
        {
            try
            {
                // The form closes and the list reloads only after the repository call succeeds; an
                // exception skips both, leaving the form open with its entered values.
                await _smsRemindersdb.AddReminders(sMSRemEntity);
                CloseAddForm();
                GetAllReminders();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private async void EditReminders()
        {
            try
            {
                // Same flow as saving, but the working entity's ID, copied from the selection in
                // OpenAddForm, identifies which record is updated.
                await _smsRemindersdb.EditReminders(sMSRemEntity);
                CloseAddForm();
                GetAllReminders();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Public so both CloseAddFormCommand paths and the save/edit handlers share it; with no
        /// subscriber nothing happens.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
    }
}
