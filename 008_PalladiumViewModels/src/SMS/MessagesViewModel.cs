/*
 * Drives an SMS message screen: it loads stored messages from SMSMessagesDB, filters them into one
 * of three lists by their IsProcessed and IsReply flags, and feeds one shared working entity to an
 * add/edit form whose save either edits or adds a row. Choosing a list type through
 * SelectedSMSMessagesType reloads the data, and delete, clear, save and send/receive each call
 * that same reload afterwards. Cell numbers can be filled in from a database lookup filtered by
 * user, customer and vendor flags, or from mobile numbers in the Outlook contacts folder. Opening
 * and closing of the form and pickers, cursor changes and enabling of the message are signalled
 * only through events, so nothing happens on the view side unless a handler is attached.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Microsoft.Office.Interop.Outlook;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using Exception = System.Exception;
using System.Linq;
using System.Windows;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;

namespace Palladium.ViewModels.SMS
{
    /// <summary>
    /// Keeps one SMSMessagesEntity instance as the form's working copy across add, edit and retry,
    /// while SelectedSMSMessagesEntity points at the row chosen in the list. These are separate
    /// objects, and LoadEditForm copies values from the selected row into the working copy.
    /// </summary>
    public class MessagesViewModel : BaseViewModel
    {
        #region fields
        private ObservableCollection<SMSMessagesEntity> _smsMessagesEntities;
        private ObservableCollection<SMSSearchNumberEntity> _smsSearchNumberEntityEntities;
        private SMSMessagesEntity _selectedSMSMessages;
        private SMSMessagesEntity _smsMessagesEntity;
        private SMSMessagesDB _smsMessagesdb;
        private ObservableCollection<string> _smsMessagesTypeList;
        private SMSNumberLookupEntity _selectedSMSNumberEntity;
        private ObservableCollection<SMSNumberLookupEntity> _smsNumberLookupEntities;
        private bool _isUser;
        private bool _isCustomer;
        private bool _isVendor;
        private SMSOutlookEntity _selectedSMSOutlookEntity;
        private ObservableCollection<SMSOutlookEntity> _smsOutlookEntities;
        private string _selectedSMSMessagesType;
        /// <summary>
        /// Backs IsWaitingToSend, despite its different name.
        /// </summary>
        private bool _showAgainReply;
        /// <summary>
        /// Chooses the save path: true makes SaveSMSMessage call EditSMSMessage with the copied Id,
        /// and false makes it stamp new-message fields and call AddSMSMessage.
        /// </summary>
        private bool _isEdit;
        private string _btnCancleLabel;
        private string _btnSendAgainLabel;
        /// <summary>
        /// One-shot flag set by RetryMessage and consumed by LoadAddForm: while it is true,
        /// LoadAddForm clears it and returns before resetting the number and text.
        /// </summary>
        private bool _isSendActive;
        #endregion

        #region properties
        /// <summary>
        /// Replaced with a new collection on every reload rather than changed in place.
        /// </summary>
        public ObservableCollection<SMSMessagesEntity> SMSMessagesEntities
        {
            get { return _smsMessagesEntities; }
            set
            {
                _smsMessagesEntities = value;
                RaisePropertyChanged(() => SMSMessagesEntities);
            }
        }
        public ObservableCollection<SMSSearchNumberEntity> SMSSearchNumberEntityEntities
        {
            get { return _smsSearchNumberEntityEntities; }
            set
            {
                _smsSearchNumberEntityEntities = value;
                RaisePropertyChanged(() => SMSSearchNumberEntityEntities);
            }
        }
        /// <summary>
        /// The row chosen in the list; edit, delete and number search all act on it.
        /// </summary>
        public SMSMessagesEntity SelectedSMSMessagesEntity
        {
            get { return _selectedSMSMessages; }
            set
            {
                _selectedSMSMessages = value;
                RaisePropertyChanged(() => SelectedSMSMessagesEntity);
            }
        }
        /// <summary>
        /// The working copy behind CellNumber and Message; the constructor creates one instance,
        /// which is then reused for every add and edit.
        /// </summary>
        public SMSMessagesEntity SMSMessagesEntity
        {
            get { return _smsMessagesEntity; }
            set
            {
                _smsMessagesEntity = value;
                RaisePropertyChanged(() => SMSMessagesEntity);
            }
        }
        /// <summary>
        /// Passes straight through to the working entity, so the form edits SMSMessagesEntity in
        /// place; each change also re-raises IsValid so that bindings to it re-evaluate.
        /// </summary>
        public string CellNumber {
            get { return SMSMessagesEntity.CellNumber; }
            set
            {
                SMSMessagesEntity.CellNumber = value;
                RaisePropertyChanged(() => CellNumber);
                RaisePropertyChanged(() => IsValid);

            } }
        public string Message {
            get { return SMSMessagesEntity.Message; }
            set
            {
                SMSMessagesEntity.Message = value;
                RaisePropertyChanged(() => Message);
                RaisePropertyChanged(() => IsValid);
            } }

        /// <summary>
        /// True only when both the number and the message contain a non-whitespace character; for
        /// example, a number of "  " with any text gives false, because IsNullOrWhiteSpace treats
        /// it as blank.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(CellNumber) && CellNumber.Length > 0 && !string.IsNullOrWhiteSpace(Message))
                {
                    return true;
                }
                return false;
            }
        }
        /// <summary>
        /// Setting this also raises EventEnableMessage with the opposite value: true sends
        /// EnableMessage(false), and false sends EnableMessage(true). Both the list-type reload and
        /// the two form loaders set it.
        /// </summary>
        public bool IsWaitingToSend
        {
            get { return _showAgainReply; }
            set
            {
                _showAgainReply = value;
                RaisePropertyChanged(() => IsWaitingToSend);
                EnableMessage(!value);
            }
        }
        public string BtnCancleLabel
        {
            get { return _btnCancleLabel; }
            set
            {
                _btnCancleLabel = value;
                RaisePropertyChanged(() => BtnCancleLabel);
            }
        }
        public string BtnSendAgainLabel
        {
            get { return _btnSendAgainLabel; }
            set
            {
                _btnSendAgainLabel = value;
                RaisePropertyChanged(() => BtnSendAgainLabel);
            }
        }
        public ObservableCollection<string> SMSMessagesTypeList
        {
            get { return _smsMessagesTypeList; }
            set
            {
                _smsMessagesTypeList = value;
                RaisePropertyChanged(() => SMSMessagesTypeList);
            }
        }
        /// <summary>
        /// Every assignment, even of the same value, starts a fresh load and filter of the message
        /// list through ChangeSelectedSMSMessage, which runs on without being awaited.
        /// </summary>
        public string SelectedSMSMessagesType
        {
            get { return _selectedSMSMessagesType; }
            set
            {
                _selectedSMSMessagesType = value;
                RaisePropertyChanged(() => SelectedSMSMessagesType);
                ChangeSelectedSMSMessage();
            }
        }
        public ObservableCollection<SMSNumberLookupEntity> SMSNumberLookupEntities
        {
            get { return _smsNumberLookupEntities; }
            set
            {
                _smsNumberLookupEntities = value;
                RaisePropertyChanged(() => SMSNumberLookupEntities);
            }
        }
        public SMSNumberLookupEntity SelectedSMSNumberEntity
        {
            get { return _selectedSMSNumberEntity; }
            set
            {
                _selectedSMSNumberEntity = value;
                RaisePropertyChanged(() => SelectedSMSNumberEntity);
                RaisePropertyChanged(() => IsValidToPick);
            }
        }
        /// <summary>
        /// Each of the three filter flags reloads the lookup list when it changes, passing all
        /// three current values, so toggling two flags in a row starts two independent loads.
        /// </summary>
        public bool IsUser
        {
            get { return _isUser; }
            set
            {
                _isUser = value;
                RaisePropertyChanged(() => IsUser);
                GetSMSNumberLookupData();
            }
        }
        public bool IsCustomer
        {
            get { return _isCustomer; }
            set
            {
                _isCustomer = value;
                RaisePropertyChanged(() => IsCustomer);
                GetSMSNumberLookupData();
            }
        }
        public bool IsVendor
        {
            get { return _isVendor; }
            set
            {
                _isVendor = value;
                RaisePropertyChanged(() => IsVendor);
                GetSMSNumberLookupData();
            }
        }
        /// <summary>
        /// Allows picking only when a lookup row is selected; the setter of SelectedSMSNumberEntity
        /// re-raises it.
        /// </summary>
        public bool IsValidToPick
        {
            get { return SelectedSMSNumberEntity != null; }
        }
        
        public ObservableCollection<SMSOutlookEntity> SMSOutlookEntities
        {
            get { return _smsOutlookEntities; }
            set
            {
                _smsOutlookEntities = value;
                RaisePropertyChanged(() => SMSOutlookEntities);
            }
        }
        public SMSOutlookEntity SelectedSMSOutlookEntity
        {
            get { return _selectedSMSOutlookEntity; }
            set
            {
                _selectedSMSOutlookEntity = value;
                RaisePropertyChanged(() => SelectedSMSOutlookEntity);
                RaisePropertyChanged(() => IsValidOutlookMessage);
            }
        }
        /// <summary>
        /// Allows picking only while an Outlook contact is selected; SelectedSMSOutlookEntity's
        /// setter re-raises it.
        /// </summary>
        public bool IsValidOutlookMessage
        {
            get { return SelectedSMSOutlookEntity != null; }
        }
        #endregion

        #region Commands
        public RelayCommand OpenAddFormCommand { get; set; }
        public RelayCommand OpenEditFormCommand { get; set; }
        public RelayCommand CloseMessageFormCommand { get; set; }
        public RelayCommand OpenSMSSearchCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand ClearCommand { get; set; }
        public RelayCommand SaveMessageCommand { get; set; }
        public RelayCommand RetryMessageCommand { get; set; }
        public RelayCommand SendReceiveCommand { get; set; }
        public RelayCommand OpenSMSNuberLookupCommand { get; set; }
        public RelayCommand CloseSMSNuberLookupCommand { get; set; }
        public RelayCommand PickSMSNuberCommand { get; set; }
        public RelayCommand OpenSMSOutlookCommand { get; set; }
        public RelayCommand CloseSMSOutlookCommand { get; set; }
        public RelayCommand PickOutlookMessageCommand { get; set; }
        #endregion
        /// <summary>
        /// _smsMessagesdb must be created before GetSMSMessagesTypesList runs, because selecting
        /// the default Outbox type there immediately starts a database load through
        /// ChangeSelectedSMSMessage.
        /// </summary>
        public MessagesViewModel()
        {
            _smsMessagesdb = new SMSMessagesDB();
            _smsMessagesEntity = new SMSMessagesEntity();
            OpenAddFormCommand = new RelayCommand(OpenAddForm);
            OpenEditFormCommand = new RelayCommand(OpenEditForm);
            CloseMessageFormCommand = new RelayCommand(CloseMessageForm);
            OpenSMSNuberLookupCommand = new RelayCommand(OpenSMSNumberLookup);
            PickSMSNuberCommand = new RelayCommand(PickSMSNumber);
            CloseSMSNuberLookupCommand = new RelayCommand(CloseSMSNumberLookup);
            OpenSMSOutlookCommand = new RelayCommand(OpenSMSOutlook);
            PickOutlookMessageCommand = new RelayCommand(PickOutlookContact);
            CloseSMSOutlookCommand = new RelayCommand(CloseSMSOutlook);
            DeleteCommand = new RelayCommand(DeleteSMSMessage);
            ClearCommand = new RelayCommand(ClearSMSMessage);
            OpenSMSSearchCommand = new RelayCommand(OpenSMSNumberSearch);
            SendReceiveCommand = new RelayCommand(SendReceiveMessage);
            SaveMessageCommand = new RelayCommand(SaveSMSMessage);
            RetryMessageCommand = new RelayCommand(RetryMessage);
            GetSMSMessagesTypesList();

        }
        #region Delegats
        /// <summary>
        /// The view side is driven only through these events. Each one is invoked with ?. or after
        /// a null check, so a call with no subscriber does nothing.
        /// </summary>
        public delegate void DlgtCloseMessageForm();
        public event DlgtCloseMessageForm EventCloseMessageForm;

        public delegate void DlgtCloseSMSNumberLookup();
        public event DlgtCloseSMSNumberLookup EventCloseSMSNumberLookup;

        public delegate void DlgtCloseSMSOutlook();
        public event DlgtCloseSMSOutlook EventCloseSMSOutlook;

        public delegate void DlgtEnableMessage(bool isEnable);
        public event DlgtEnableMessage EventEnableMessage;

        public delegate void DlgtOpenMessageForm();
        public event DlgtOpenMessageForm EventOpenMessageForm;

        public delegate void DlgtOpenSMSNumberLookup();
        public event DlgtOpenSMSNumberLookup EventOpenSMSNumberLookup;

        public delegate void DlgtOpenSMSOutlook();
        public event DlgtOpenSMSOutlook EventOpenSMSOutlook;

        public delegate void DlgtOpenSMSSearch();
        public event DlgtOpenSMSSearch EventOpenSMSSearch;

        public delegate void DlgtSetCursor(bool isWait);
        public event DlgtSetCursor EventSetCursor;
        #endregion



        #region Message

        /// <summary>
        /// Resets the working entity for a new message and then raises EventOpenMessageForm; any
        /// exception is shown in ErrorDialog instead of propagating.
        /// </summary>
        public void OpenAddForm()
        {
            try
            {
                LoadAddForm();
                EventOpenMessageForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void OpenEditForm()
        {
            try
            {
                // With no row selected, the edit form is silently not opened.
                if (SelectedSMSMessagesEntity == null)
                {
                    return;
                }
                LoadEditForm();
                EventOpenMessageForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void CloseMessageForm()
        {
            try
            {
                EventCloseMessageForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }      

        /// <summary>
        /// Being async void, this hands control back to the caller at the first await, and errors
        /// are reported only through ErrorDialog.
        /// </summary>
        public async void OpenSMSNumberSearch()
        {
            try
            {           
            if (SelectedSMSMessagesEntity == null)
            {
                MessageBox.Show(SystemVariables.SelectSMSForSearch, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }
            // Searches by the selected message's cell number and passes along the two names held
            // in SystemVariables.
            var result =await _smsMessagesdb.SearchSMSNumber(SelectedSMSMessagesEntity.CellNumber, SystemVariables.PL_NameVendors,SystemVariables.PL_NameCustomer);
            SMSSearchNumberEntityEntities = new ObservableCollection<SMSSearchNumberEntity>(result);
                // With zero matches, an information box is shown and the search view is not
                // opened.
                if (SMSSearchNumberEntityEntities.Count==0)
                {
                    MessageBox.Show(SystemVariables.NoMatchFoundMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                    return;
                }
                EventOpenSMSSearch?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void OpenSMSNumberLookup()
        {

            // Does nothing unless a handler is attached. Setting IsUser to true makes its setter
            // start a lookup load, filtered by the current flags, before the lookup is opened.
            if (EventOpenSMSNumberLookup != null)
            {
                IsUser = true;
                GetSMSNumberLookupData(); EventOpenSMSNumberLookup.Invoke();
            }
        }        

        public void CloseSMSNumberLookup()
        {

            if (EventCloseSMSNumberLookup != null)
            { EventCloseSMSNumberLookup.Invoke(); }
        }

        public void OpenSMSOutlook()
        {
            if (EventOpenSMSOutlook != null)
            {
                try
                {
                    // The wait cursor is switched off after the try/catch, so it is reset whether
                    // reading Outlook succeeds or fails. A failure shows OutlookConnectionError
                    // formatted with the exception text, and the picker is not opened.
                    EventSetCursor?.Invoke(true);
                    GetOutlookMessage();
                    EventOpenSMSOutlook(); }
                catch (Exception ex)
                {
                    MessageBox.Show(string.Format(ExceptionMessage.OutlookConnectionError, ex.Message), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Error);
                }
                EventSetCursor?.Invoke(false);
            }
        }

        private void CloseSMSOutlook()
        {
            if (EventCloseSMSOutlook != null)
            { EventCloseSMSOutlook.Invoke(); }
        }

        //Called from CTOR
        private void GetSMSMessagesTypesList()
        {
            // Fills the type list from the descriptions of SMSMessagesType. The selected value is
            // compared against these description strings throughout the class, so the list and
            // those comparisons must stay in step.
            SMSMessagesTypeList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<SMSMessagesType>());
            // Selecting Outbox here goes through the property setter and so starts the first
            // message load.
            SelectedSMSMessagesType = SMSMessagesType.Outbox.GetDescription();
        }

        public void EnableMessage(bool isEnable)
        {
            EventEnableMessage?.Invoke(isEnable);
        }

        /// <summary>
        /// Marks the form as an add, so SaveSMSMessage takes the add path, and puts it in
        /// waiting-to-send mode with a Cancel label.
        /// </summary>
        private void LoadAddForm()
        {
            _isEdit = false;
            IsWaitingToSend = true;
            BtnCancleLabel = "Cancel";
            // After RetryMessage, the number and text already in the working entity are kept, and
            // a later save stores them as a new row. Otherwise the number is prefilled with the
            // PL_SMSTelCode setting and the text is emptied.
            if (_isSendActive)
            {
                _isSendActive = false;
                return;
            }
            _isSendActive = false;
            CellNumber = SystemVariables.PL_SMSTelCode;
            Message = string.Empty;
        }

        /// <summary>
        /// Copies Id, number and text from the selected row into the working entity; the copied Id
        /// travels with the entity to EditSMSMessage on save.
        /// </summary>
        private void LoadEditForm()
        {
            _isEdit = true;
            SMSMessagesEntity.Id = SelectedSMSMessagesEntity.Id;
            CellNumber = SelectedSMSMessagesEntity.CellNumber;
            Message = SelectedSMSMessagesEntity.Message;
            // Labels depend on the list type. Outbox stays in waiting mode with a Cancel button,
            // while the two reply lists leave waiting mode, show Done, and relabel the second
            // button as Send Again or Send Reply. Any other type sets no labels.
            if (SelectedSMSMessagesType == SMSMessagesType.Outbox.GetDescription())
            {
                IsWaitingToSend = true;
                BtnCancleLabel = "Cancel";
                return;
            }
            if (SelectedSMSMessagesType == SMSMessagesType.CustomerReplay.GetDescription())
            {
                IsWaitingToSend = false;
                BtnSendAgainLabel = "Send Again";
                BtnCancleLabel = "Done";
                return;
            }
            if (SelectedSMSMessagesType == SMSMessagesType.SelderexReplay.GetDescription())
            {
                IsWaitingToSend = false;
                BtnSendAgainLabel = "Send Reply";
                BtnCancleLabel = "Done";
                return;
            }
        }
        #endregion
        #region SaveMessages

        /// <summary>
        /// Loads all messages and keeps one type: Outbox has IsProcessed and IsReply both false,
        /// SelderexReplay has IsReply true, and CustomerReplay has IsProcessed true and IsReply
        /// false. Each list is sorted by number, and newest first within a number.
        /// </summary>
        private async void ChangeSelectedSMSMessage()
        {
            try
            {
                // Fetches every message each time and filters in memory, so each type switch
                // re-reads the database.
                var result = await _smsMessagesdb.GetSMSMessages();
                SMSMessagesEntities = new ObservableCollection<SMSMessagesEntity>(result);
                if (SMSMessagesEntities != null)
                {
                    if (SelectedSMSMessagesType == SMSMessagesType.Outbox.GetDescription())
                    {
                        IsWaitingToSend = true;
                        SMSMessagesEntities = new ObservableCollection<SMSMessagesEntity>(SMSMessagesEntities.Where(a => a.IsProcessed == false && a.IsReply == false).OrderBy(a => a.CellNumber).ThenByDescending(a => a.EnteredDate).ToList());
                    }
                    else if (SelectedSMSMessagesType == SMSMessagesType.SelderexReplay.GetDescription())
                    {
                        IsWaitingToSend = false;
                        SMSMessagesEntities = new ObservableCollection<SMSMessagesEntity>(SMSMessagesEntities.Where(a => a.IsReply == true).OrderBy(a => a.CellNumber).ThenByDescending(a => a.EnteredDate).ToList());
                    }
                    else if (SelectedSMSMessagesType == SMSMessagesType.CustomerReplay.GetDescription())
                    {
                        IsWaitingToSend = false;
                        SMSMessagesEntities = new ObservableCollection<SMSMessagesEntity>(SMSMessagesEntities.Where(a => a.IsProcessed == true && a.IsReply == false).OrderBy(a => a.CellNumber).ThenByDescending(a => a.EnteredDate).ToList());
                    }
                    if (SMSMessagesEntities != null)
                    {
                        // Selects the first row of the filtered list, or null when it is empty.
                        // With null selected, OpenEditForm does nothing and OpenSMSNumberSearch
                        // shows a warning.
                        SelectedSMSMessagesEntity = SMSMessagesEntities.FirstOrDefault();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        private async void DeleteSMSMessage()
        {
            try
            {
                if (SelectedSMSMessagesEntity != null)
                {
                    // Only an explicit No cancels. After deletion, the reload reselects the first
                    // row of the current type.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    await _smsMessagesdb.DeleteSMSMessage(SelectedSMSMessagesEntity.Id);
                    ChangeSelectedSMSMessage();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void ClearSMSMessage()
        {
            try
            {
                // Clears the messages after a yes/no confirmation; no selection is needed.
                if (MessageBox.Show(SystemVariables.Clearfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }
                await _smsMessagesdb.ClearSMSMessages();
                ChangeSelectedSMSMessage();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SaveSMSMessage()
        {
            try
            {

                // The current user's name is stamped on both edits and adds.
                SMSMessagesEntity.SentBy = CommonProperties.PL_oCurrentUser.UserName;
                if (_isEdit)
                {
                    await _smsMessagesdb.EditSMSMessage(SMSMessagesEntity);
                }
                else
                {
                    // New messages get today's date without a time, no sent date, an empty
                    // ServerID and both flags false. That matches the Outbox filter (IsProcessed
                    // and IsReply false), so a newly saved message appears in Outbox.
                    SMSMessagesEntity.EnteredDate = DateTime.Now.Date;
                    SMSMessagesEntity.SentDate = null;
                    SMSMessagesEntity.ServerID = "";
                    SMSMessagesEntity.IsProcessed = false;
                    SMSMessagesEntity.IsReply = false;
                    await _smsMessagesdb.AddSMSMessage(SMSMessagesEntity);
                }
                // The form closes first, and the reload then runs on without being awaited, so
                // this method returns before the list is refreshed.
                CloseMessageForm();
                ChangeSelectedSMSMessage();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void RetryMessage()
        {
            // Marks the next LoadAddForm as a retry so that it keeps the form's current number.
            _isSendActive = true;
            // For the SelderexReplay list the cell number is kept but the text is emptied so a
            // fresh reply is written; for other types the old text is kept and sent again.
            if (SelectedSMSMessagesType == SMSMessagesType.SelderexReplay.GetDescription())
            {
                Message = "";
            }
            // Switches the form to add mode without raising EventOpenMessageForm; saving then adds
            // a new row rather than editing the old one.
            LoadAddForm();
        }

        private async void GetSMSNumberLookupData()
        {
            try
            {
                // Passes the three flags straight through, and the result replaces the whole
                // lookup list.
                var result = await _smsMessagesdb.GetSMSNumberLookupData(IsUser, IsVendor, IsCustomer);
                SMSNumberLookupEntities = new ObservableCollection<SMSNumberLookupEntity>(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void PickSMSNumber()
        {
            if (SelectedSMSNumberEntity != null)
            {
                // The chosen number is written to the form exactly as stored, unlike the Outlook
                // pick.
                CellNumber = SelectedSMSNumberEntity.CellNumber;
                CloseSMSNumberLookup();
            }
        }
        private void GetOutlookMessage()
        {
            try
            {

                // Opens Outlook through COM, takes the default Contacts folder of the MAPI
                // namespace, and keeps only contacts with a non-empty mobile number, storing their
                // name, company and that number.
                Microsoft.Office.Interop.Outlook.Application outlookObj = new Microsoft.Office.Interop.Outlook.Application();
                NameSpace nameSpaceObj = outlookObj.GetNamespace("MAPI");

                Microsoft.Office.Interop.Outlook.Items items = nameSpaceObj.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
                                                                           .Items;

                SMSOutlookEntities = new ObservableCollection<SMSOutlookEntity>();

                foreach (ContactItem contactItem in items)
                {
                    if (!string.IsNullOrEmpty(contactItem.MobileTelephoneNumber))
                    {
                        SMSOutlookEntity entity = new SMSOutlookEntity()
                        {
                            Name = contactItem.FullName,
                            Company = contactItem.CompanyName,
                            CellNumber = contactItem.MobileTelephoneNumber
                        };
                        SMSOutlookEntities.Add(entity);
                    }
                }
                // Clears the selection so the pick command stays disabled until a contact is
                // chosen.
                SelectedSMSOutlookEntity = null;
            }
            catch (Exception ex)
            {
                // Errors are passed up to OpenSMSOutlook, which reports them as an Outlook
                // connection error.
                throw ex;
            }
        }

        private void PickOutlookContact()
        {
            if (SelectedSMSOutlookEntity != null)
            {
                // The Outlook number goes through StripCharsFromNumber before it is written to the
                // form.
                CellNumber = SelectedSMSOutlookEntity.CellNumber.StripCharsFromNumber();
                CloseSMSOutlook();
            }
        }

        private async void SendReceiveMessage()
        {
            try
            {
                // A new gateway is created for each send/receive, and its SendAndReceive is
                // awaited before the list is reloaded.
                SMSGateway gateway = new SMSGateway();
                await gateway.SendAndReceive();
                ChangeSelectedSMSMessage();

                // When mSysVariables.PL_VPNModeOn is set, a second reload of the list is started.
                if (mSysVariables.PL_VPNModeOn) { ChangeSelectedSMSMessage(); }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
