/*
 * Backs a dialog for changing a document's reference, notes, status, sales person, credit-note
 * reason and auto-complete field values. The caller constructs it with a module and then awaits
 * InitializeData, which fills the lookup lists from CommonAccessDB and sorts auto-complete values
 * into twelve per-field lists. Setting SelectedSalesPerson to a value other than SalesPersonTag
 * starts an approval loop for users without the sales-person change right. That loop raises
 * EventOpenAuthorization, checks the approver's password and records each approved change in
 * AuthorizeTrackingList. CloseFormCommand passes the dialog result to EventCloseForm.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels
{
    public class DocumentReferenceChangeViewModel : BaseViewModel
    {
        /// <summary>
        /// Created in the constructor and used for every lookup and user query in this class.
        /// </summary>
        CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Chooses which auto-complete data is loaded, and whether credit-note reasons and sales
        /// names are loaded at all.
        /// </summary>
        AutoCompleteModuleEnum _module;
        string _reference;
        string _additionalInfo;
        string _notes;
        ObservableCollection<StatusTypesEntity> _statusList;
        StatusTypesEntity _selectedStatus;
        bool _isCNReasonVisible;
        ObservableCollection<string> _salesPersonList;
        string _selectedSalesPerson;
        ObservableCollection<string> _CNReasonList;
        string _selectedCNReason;
        bool _isBookmarkVisible;
        bool _isBookmark;
        string _vendorInvoiceNumber;
        bool _isVendorInvoiceVisible;
        bool _isDateFieldEnable;
        /// <summary>
        /// Last accepted sales person. Changes are compared against it, it is restored on cancel or
        /// error, and it is updated after approval. While it is null, any selection counts as a
        /// change.
        /// </summary>
        public string SalesPersonTag;
        /// <summary>
        /// Rebuilt for each new sales-person change, then reused across password retries within
        /// that change.
        /// </summary>
        AuthorizationViewModel _authorizationViewModel;

        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }

        public string VendorInvoiceNumber
        {
            get { return _vendorInvoiceNumber; }
            set
            {
                _vendorInvoiceNumber = value;
                RaisePropertyChanged(() => VendorInvoiceNumber);
            }
        }

        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public ObservableCollection<string> SalesPersonList
        {
            get
            {
                return _salesPersonList;
            }
            set
            {
                _salesPersonList = value;
                RaisePropertyChanged(() => SalesPersonList);
            }
        }

        public string SelectedSalesPerson
        {
            get
            {
                return _selectedSalesPerson;
            }
            set
            {
                // Skipping equal values keeps approval from re-running when the same person is set
                // again.
                if (_selectedSalesPerson == value)
                    return;

                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
                // Runs after the change notification, so the UI shows the new name while approval
                // is pending. As async void, the setter returns at the first await and the
                // approval finishes later.
                SelectedSalesPersonChanged();
            }
        }

        public ObservableCollection<string> CNReasonList
        {
            get
            {
                return _CNReasonList;
            }
            set
            {
                _CNReasonList = value;
                RaisePropertyChanged(() => CNReasonList);
            }
        }

        public string SelectedCNReason
        {
            get
            {
                return _selectedCNReason;
            }
            set
            {
                _selectedCNReason = value;
                RaisePropertyChanged(() => SelectedCNReason);
            }
        }

        public ObservableCollection<StatusTypesEntity> StatusList
        {
            get
            {
                return _statusList;
            }
            set
            {
                _statusList = value;
                RaisePropertyChanged(() => StatusList);
            }
        }

        public StatusTypesEntity SelectedStatus
        {
            get
            {
                return _selectedStatus;
            }
            set
            {
                _selectedStatus = value;
                RaisePropertyChanged(() => SelectedStatus);
            }
        }

        public bool IsDateFieldEnable
        {
            get { return _isDateFieldEnable; }
            set
            {
                _isDateFieldEnable = value;
                RaisePropertyChanged(() => IsDateFieldEnable);
            }
        }

        public bool IsVendorInvoiceVisible
        {
            get { return _isVendorInvoiceVisible; }
            set
            {
                _isVendorInvoiceVisible = value;
                RaisePropertyChanged(() => IsVendorInvoiceVisible);
            }
        }

        public bool IsCNReasonVisible
        {
            get { return _isCNReasonVisible; }
            set
            {
                _isCNReasonVisible = value;
                RaisePropertyChanged(() => IsCNReasonVisible);
            }
        }

        public bool IsBookmarkVisible
        {
            get { return _isBookmarkVisible; }
            set
            {
                _isBookmarkVisible = value;
                RaisePropertyChanged(() => IsBookmarkVisible);
            }
        }

        public bool IsBookmark
        {
            get { return _isBookmark; }
            set
            {
                _isBookmark = value;
                RaisePropertyChanged(() => IsBookmark);
            }
        }

        /// <summary>
        /// Starts true, so the POD option shows until a caller hides it.
        /// </summary>
        bool _isPODRequiredVisible = true;
        public bool IsPODRequiredVisible
        {
            get { return _isPODRequiredVisible; }
            set
            {
                _isPODRequiredVisible = value;
                RaisePropertyChanged(() => IsPODRequiredVisible);
            }
        }

        /// <summary>
        /// Starts true, so POD is required unless a caller clears it.
        /// </summary>
        bool _isPODRequired = true;
        public bool IsPODRequired
        {
            get { return _isPODRequired; }
            set
            {
                _isPODRequired = value;
                RaisePropertyChanged(() => IsPODRequired);
            }
        }

        /// <summary>
        /// Starts empty; nothing in this class fills it.
        /// </summary>
        ObservableCollection<string> _fieldNameList = new ObservableCollection<string>();
        public ObservableCollection<string> FieldNameList
        {
            get { return _fieldNameList; }
            set
            {
                _fieldNameList = value;
                RaisePropertyChanged(() => FieldNameList);
            }
        }

        /// <summary>
        /// Fixed-length array of 14 entries, each null until assigned; as an array it cannot grow
        /// or shrink.
        /// </summary>
        IList<string> _selectedFieldDataList = new string[14];
        public IList<string> SelectedFieldList
        {
            get { return _selectedFieldDataList; }
            set
            {
                _selectedFieldDataList = value;
                RaisePropertyChanged(() => SelectedFieldList);
            }
        }

        /// <summary>
        /// One slot per auto-complete field number 1 to 12. Slots stay null until InitializeData
        /// creates the lists.
        /// </summary>
        ObservableCollection<string>[] _fieldDataList = new ObservableCollection<string>[12];
        public ObservableCollection<string>[] FieldDataList
        {
            get { return _fieldDataList; }
            set
            {
                _fieldDataList = value;
                RaisePropertyChanged(() => FieldDataList);
            }
        }

        public RelayCommand<bool> CloseFormCommand { get; set; }
        public event DlgtCloseForm EventCloseForm;
        public delegate void DlgtCloseForm(bool isOk);

        public event DlgtOpenAuthorization EventOpenAuthorization;
        /// <summary>
        /// The handler shows the authorization dialog and returns true when the user confirms it; a
        /// false result reverts the sales person.
        /// </summary>
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);

        /// <summary>
        /// Gains one entry per approved sales-person change; this class never clears it.
        /// </summary>
        public List<AuthorizeTrackingEntity> AuthorizeTrackingList = new List<AuthorizeTrackingEntity>();

        public DocumentReferenceChangeViewModel(AutoCompleteModuleEnum module)
        {
            _module = module;
            this._commonAccessDB = new CommonAccessDB();

            this.CloseFormCommand = new RelayCommand<bool>(this.CloseForm);
        }

        /// <summary>
        /// Does nothing if no handler is attached.
        /// </summary>
        public void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(isOk);
            }
        }

        /// <summary>
        /// Must be awaited before the bound lists are used. Failures are shown in an error dialog
        /// rather than thrown, so lists assigned before the failure stay set.
        /// </summary>
        public async Task InitializeData()
        {
            try
            {
                // Statuses are loaded for every module.
                StatusList = new ObservableCollection<StatusTypesEntity>(
                      await _commonAccessDB.GetActiveStatusTypesDT());

                //  CNReasonList
                if (_module == AutoCompleteModuleEnum.SOCredits)
                {
                    // Only the SOCredits module loads credit-note reasons and sales names; for
                    // other modules both lists stay null.
                    CNReasonList = new ObservableCollection<string>(await _commonAccessDB.GetActiveCNReasons());

                    SalesPersonList =
                                new ObservableCollection<string>(await _commonAccessDB.GetActiveSalesNames());
                }

                ObservableCollection<AutoCompleteEntity> autoCompleteData = new ObservableCollection<AutoCompleteEntity>(
                          await _commonAccessDB.GetAutoCompleteData((byte)_module));

                // Every slot gets a list before distribution, so fields with no data still bind to
                // an empty list.
                for (int i = 0; i < 12; i++)
                {
                    FieldDataList[i] = new ObservableCollection<string>();
                }
                foreach (AutoCompleteEntity item in autoCompleteData)
                {
                    try
                    {
                        // Field numbers are 1-based, so an item with Field 3 goes into
                        // FieldDataList[2]. A Field of 0 or above 12 throws an index exception,
                        // which is swallowed, so that item is dropped.
                        FieldDataList[item.Field - 1].Add(item.Value);
                    }
                    catch { }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Guards a sales-person change. Users without approval rights must name an approver and
        /// enter that approver's password. The change is reverted on cancel or on any exception.
        /// </summary>
        public async void SelectedSalesPersonChanged()
        {
            try
            {
                //Reason for change:added condition CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval for permissions based on user.
                if (!CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval)
                {
                    // When the selection equals the tag, as happens while reverting, no prompt is
                    // shown.
                    if (SelectedSalesPerson != SalesPersonTag)
                    {
                        // Show Security to get approved for this thing
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Admin, false);
                        _authorizationViewModel.WindowTitle = SystemVariables.SalesPersonTitle +
                                                              _authorizationViewModel.WindowTitle;
                        // Only AR users who hold the sales-person change approval right can be
                        // picked as approvers.
                        _authorizationViewModel.UserList =
                            new ObservableCollection<UserEntity>(
                                (await _commonAccessDB.GetARUsers()).Where(
                                    a => a.ARSalesPersonChangeApproval));

                        bool itrFlag = true;
                        // Repeats the prompt until the password matches or the dialog is
                        // cancelled.
                        while (itrFlag)
                        {
                            itrFlag = false;
                            bool isOk = false;
                            // With no handler attached, isOk stays false and the change is
                            // reverted.
                            if (EventOpenAuthorization != null)
                            {
                                isOk = EventOpenAuthorization(_authorizationViewModel);
                            }

                            if (!isOk)
                            {
                                // Reverting goes through the setter, which re-enters this method.
                                // At that point the selection equals SalesPersonTag, so no second
                                // prompt appears.
                                SelectedSalesPerson = SalesPersonTag;
                                return;
                            }

                            // Checks the typed password against the stored password of the chosen
                            // approver.
                            if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                // Clears the wrong password so the reopened dialog starts with an
                                // empty entry.
                                _authorizationViewModel.Password = null;
                                itrFlag = true;

                            }
                        }

                        // The approved value becomes the new baseline, so later changes are
                        // compared against it.
                        SalesPersonTag = SelectedSalesPerson;

                        // Records who approved the change and who made it, for the caller to use
                        // later.
                        AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                        authorizeTrackingEntity.DocType = (byte)AdjustType.InvoiceCredits;
                        authorizeTrackingEntity.IsAdjust = true;
                        authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        authorizeTrackingEntity.ChangeType = 16;
                        // A reason code is copied only when the approver selected one.
                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                        AuthorizeTrackingList.Add(authorizeTrackingEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // Any failure, including a failed user query, puts the sales person back to the
                // last accepted value.
                SelectedSalesPerson = SalesPersonTag;
            }
        }

    }
}
