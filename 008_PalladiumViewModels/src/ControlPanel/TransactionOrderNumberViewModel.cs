/*
 * A view model for setting whether tax codes need a transaction order number and how that number
 * is checked. The constructor starts an asynchronous load of tax codes and keeps only those
 * without a reference label. Most editable properties read and write straight through to
 * TaxCodeEntity, and each setter raises IsValidTaxCode so bound controls see the new validity. To
 * edit, a caller assigns TaxCodeEntity and IsEdit, then calls LoadTheEditForm. SaveCommand writes
 * TaxCodeEntity to the store and then raises EventCloseForm.
 */
using System;
using System.Linq;
using Palladium.CustomControls;
using System.Windows;
using Palladium.Common.Helpers;
using System.ComponentModel;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.ControlPanel
{
    public class TransactionOrderNumberViewModel:BaseViewModel
    {
        private bool _isValidSave = false;
        /// <summary>
        /// The one store instance that both LoadTheForm reads from and Save writes through.
        /// </summary>
        private ZambiaEFDRegisterConfigDB _efdRegisterConfigDB = null;
        private string _requiresOrderNumberText;
        private string _validateCharactersText;
        private string _setLengthText;
        private string _validateCharacters;
        private TaxCodeEntity _taxCodeEntity;
        private string _selectedTaxCodesCombo;
        private ObservableCollection<string> _allTaxCodes;
        private bool _isEdit;
        private bool _isTaxCodeEdit;
        private ObservableCollection<TaxCodeEntity> _AllTaxCodeEntities;
        private TaxCodeEntity _selectedTaxCodeEntity;

        #region Properties
        public bool IsEdit
        {
            get
            {
                return _isEdit;
            }
            set
            {

                _isEdit = value;
                RaisePropertyChanged(() => this.IsEdit);
            }
        }
        /// <summary>
        /// The getter ignores the stored field and derives its value: it is true only when not
        /// editing and an order number is required. The IsRequiresOrderNumber setter raises this
        /// property's change.
        /// </summary>
        public bool IsTaxCodeEdit
        {
            get
            {
                return (!IsEdit && IsRequiresOrderNumber) ? true : false;
            }
            set
            {
                _isTaxCodeEdit = value;
                RaisePropertyChanged(() => this.IsTaxCodeEdit);
            }
        }

        /// <summary>
        /// Replacing the entity also raises SelectedTaxCodeEntity. It does not raise the
        /// pass-through properties below, which is why LoadTheEditForm reassigns each of them.
        /// </summary>
        public TaxCodeEntity TaxCodeEntity
        {
            get
            {
                return _taxCodeEntity;
            }
            set
            {

                _taxCodeEntity = value;
                RaisePropertyChanged(() => this.TaxCodeEntity);
                RaisePropertyChanged(() => this.SelectedTaxCodeEntity);
            }
        }
        public ObservableCollection<TaxCodeEntity> AllTaxCodeEntities
        {
            get
            {
                return _AllTaxCodeEntities;
            }
            set
            {
                _AllTaxCodeEntities = value;
                RaisePropertyChanged(() => this.AllTaxCodeEntities);
            }
        }

        public TaxCodeEntity SelectedTaxCodeEntity
        {
            get
            {
                return _selectedTaxCodeEntity;
            }
            set
            {
                _selectedTaxCodeEntity = value;
                RaisePropertyChanged(() => this.SelectedTaxCodeEntity);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }

        /// <summary>
        /// This and the following pass-through properties dereference TaxCodeEntity, so they rely
        /// on the constructor having assigned one before any binding reads them.
        /// </summary>
        public string ReferenceLabel
        {
            get
            {
                return TaxCodeEntity.ReferenceLabel;
            }
            set
            {
                TaxCodeEntity.ReferenceLabel = value;
                RaisePropertyChanged(() => this.ReferenceLabel);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        public int MinLength
        {
            get
            {
                return TaxCodeEntity.MinLength;
            }
            set
            {
                TaxCodeEntity.MinLength = value;
                RaisePropertyChanged(() => this.MinLength);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        public int MaxLength
        {
            get
            {
                return TaxCodeEntity.MaxLength;
            }
            set
            {
                TaxCodeEntity.MaxLength = value;
                RaisePropertyChanged(() => this.MaxLength);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        public bool IsRequiresOrderNumber
        {
            get
            {
                return TaxCodeEntity.IsRequiresOrderNumber;

            }
            set
            {
                TaxCodeEntity.IsRequiresOrderNumber = value;
                RaisePropertyChanged(() => this.IsRequiresOrderNumber);
                RaisePropertyChanged(() => this.IsValidTaxCode);
                RaisePropertyChanged(() => this.IsTaxCodeEdit);
            }
        }
        public bool IsValidateCharacters
        {
            get
            {
                return TaxCodeEntity.IsValidateCharacters;

            }
            set
            {
                TaxCodeEntity.IsValidateCharacters = value;
                RaisePropertyChanged(() => this.IsValidateCharacters);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        public bool IsSetLength
        {
            get
            {
                return TaxCodeEntity.IsSetLength;

            }
            set
            {
                TaxCodeEntity.IsSetLength = value;
                RaisePropertyChanged(() => this.IsSetLength);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        /// <summary>
        /// Holds the 0–2 code matching the CharactersValidationEnum descriptions. This setter does
        /// not raise IsValidTaxCode, because validity does not depend on the code.
        /// </summary>
        public int ValidationCharacterType
        {
            get
            {
                return TaxCodeEntity.ValidationCharacterType;
            }
            set
            {
                TaxCodeEntity.ValidationCharacterType = value;
                RaisePropertyChanged(() => this.ValidationCharacterType);
            }
        }
        /// <summary>
        /// Validity is worked out in stages. An empty list is invalid. A selected entity with an
        /// empty TaxCode is invalid, while a null selection passes this step. When an order number
        /// is required, the label must not be blank. With IsSetLength also on, both lengths must be
        /// positive and MaxLength at least MinLength. For example, Min 5 and Max 3 is invalid, Min
        /// 3 and Max 3 is valid. When no order number is required, the label and lengths are not
        /// checked.
        /// </summary>
        public bool IsValidTaxCode
        {
            get
            {
                bool isValid = false;
                if (AllTaxCodeEntities.Count > 0)
                {
                    if (SelectedTaxCodeEntity != null && string.IsNullOrEmpty(SelectedTaxCodeEntity.TaxCode))
                        isValid = false;
                    else
                        isValid = true;

                    if (isValid && IsRequiresOrderNumber)
                    {
                        if (string.IsNullOrWhiteSpace(ReferenceLabel))
                            isValid = false;
                        else // Reference Label provided
                        {
                            if (IsSetLength)
                            {
                                if (MaxLength <= 0 || MinLength <= 0 || MaxLength < MinLength)
                                    isValid = false;
                                else
                                    isValid = true;


                            }
                            else
                                isValid = true;
                        }
                    }
                }
                else
                {
                    isValid = false;
                }
                return isValid;
            }
        }

        public string RequiresOrderNumberText
        {
            get
            {
                return _requiresOrderNumberText;
            }
            set
            {
                _requiresOrderNumberText = value;
                RaisePropertyChanged(() => this.RequiresOrderNumberText);
            }
        }
        public string ValidateCharactersText
        {
            get
            {
                return _validateCharactersText;
            }
            set
            {
                _validateCharactersText = value;
                RaisePropertyChanged(() => this.ValidateCharactersText);
            }
        }
        public string SetLengthText
        {
            get
            {
                return _setLengthText;
            }
            set
            {
                _setLengthText = value;
                RaisePropertyChanged(() => this.SetLengthText);
            }
        }

        /// <summary>
        /// Besides storing the chosen description, the setter converts it into
        /// ValidationCharacterType.
        /// </summary>
        public string ValidateCharacters
        {
            get
            {
                return _validateCharacters;
            }
            set
            {
                _validateCharacters = value;
                RaisePropertyChanged(() => this.ValidateCharacters);
                GetValidationCharacterType();
            }
        }
        public string SelectedTaxCodesCombo
        {
            get
            {
                return _selectedTaxCodesCombo;
            }
            set
            {
                _selectedTaxCodesCombo = value;
                RaisePropertyChanged(() => this.SelectedTaxCodesCombo);
                RaisePropertyChanged(() => this.IsValidTaxCode);
            }
        }
        public ObservableCollection<string> AllTaxCodes
        {
            get
            {
                return _allTaxCodes;
            }
            set
            {
                _allTaxCodes = value;
                RaisePropertyChanged(() => this.AllTaxCodes);
            }
        }
        #endregion


        #region Command Methods
        /// <summary>
        /// Created without a can-execute check, so the command stays enabled whatever
        /// IsValidTaxCode reports.
        /// </summary>
        public RelayCommand SaveCommand { get; set; }
        #endregion


        #region Constructor
        public TransactionOrderNumberViewModel()
            : base()
        {
            _efdRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
            // The entity must exist before LoadTheForm runs and before any binding reads the
            // pass-through properties.
            TaxCodeEntity = new TaxCodeEntity();
            // Because LoadTheForm is async void, the constructor returns before the awaited fetch
            // finishes. The list arrives later through AllTaxCodeEntities' change notification.
            LoadTheForm();
            SaveCommand = new RelayCommand(Save);
        }
        #endregion
        #region Methods
        async void LoadTheForm()
        {
            try
            {
                ValidateCharactersText = "Validate Characters";
                RequiresOrderNumberText = "Requires Order Number";
                SetLengthText = "Set Length";
                // The repository result is wrapped in a new collection so that it can be filtered
                // below.
                ObservableCollection<TaxCodeEntity> allRecords = new  ObservableCollection<TaxCodeEntity>(await _efdRegisterConfigDB.GetAllTaxCodes());
                // Only tax codes with no reference label yet are offered for selection. Codes that
                // already have order-number settings are left out.
                AllTaxCodeEntities = new ObservableCollection<TaxCodeEntity>(allRecords.Where(x => string.IsNullOrEmpty(x.ReferenceLabel)).ToList());
                foreach (TaxCodeEntity item in AllTaxCodeEntities)
                {
                    // Builds the combo text as code, a spaced hyphen and the description, for
                    // example "A - Standard".
                    item.DisplayName = item.TaxCode + " - " + item.Description;
                }
            }
            catch (Exception exp)
            {
                // Errors from the fetch are shown in a dialog instead of being rethrown. In that
                // case the list is left as it was before the load.
                ErrorDialog.ShowDialog(exp, false);
            }

        }
        /// <summary>
        /// The caller assigns TaxCodeEntity first. Each property is then assigned its own value
        /// through its setter, so the change notifications reach the bound controls.
        /// </summary>
        public void LoadTheEditForm()
        {
            if (TaxCodeEntity != null)
            {
                ReferenceLabel = TaxCodeEntity.ReferenceLabel;
                MinLength = TaxCodeEntity.MinLength;
                MaxLength = TaxCodeEntity.MaxLength;
                
                IsRequiresOrderNumber = TaxCodeEntity.IsRequiresOrderNumber;
                IsValidateCharacters = TaxCodeEntity.IsValidateCharacters;
                IsSetLength = TaxCodeEntity.IsSetLength;
                ValidationCharacterType = TaxCodeEntity.ValidationCharacterType;
                TaxCodeEntity.DisplayName = TaxCodeEntity.TaxCode + " - " + TaxCodeEntity.Description;
                // The entity being edited normally has a reference label, so LoadTheForm filtered
                // it out. It is appended here so it can appear in the selection list.
                AllTaxCodeEntities.Add(TaxCodeEntity);
                // Converts the stored code back to its description for the combo. Setting
                // ValidateCharacters maps it straight back to the same code through
                // GetValidationCharacterType. Codes outside 0–2 leave the description unchanged.
                switch (ValidationCharacterType)
                {
                    case 0:
                        ValidateCharacters = CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumeric);
                        break;
                    case 1:
                        ValidateCharacters = CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumericWithHypen);
                        break;
                    case 2:
                        ValidateCharacters = CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumericWithHypenForwardSlash);
                        break;
                    default:
                        break;
                }
            }
        }

   

        /// <summary>
        /// The chosen description is compared with each enum description in turn. If none match,
        /// the previous ValidationCharacterType is kept. The three checks are independent, so when
        /// two descriptions were equal the later assignment would win.
        /// </summary>
        private void GetValidationCharacterType()
        {
            try
            {
                if (ValidateCharacters == CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumeric))
                    ValidationCharacterType = 0;
                if (ValidateCharacters == CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumericWithHypen))
                    ValidationCharacterType = 1;
                if (ValidateCharacters == CommonFunctions.GetDescription(CharactersValidationEnum.AlphaNumericWithHypenForwardSlash))
                    ValidationCharacterType = 2;
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp, false);
            }
        }

      
        async void Save()
        {
            try
            {
                // Nothing is saved without a selection. The message box appears and the form stays
                // open.
                if (SelectedTaxCodeEntity == null)
                {
                    MessageBox.Show("No Tax Code Selected !");
                    return;
                }
                // A new entry takes its code from the combo selection. An edit keeps the code
                // already on TaxCodeEntity.
                if (!IsEdit)
                {
                    TaxCodeEntity.TaxCode = SelectedTaxCodeEntity.TaxCode;
                }

                // The whole TaxCodeEntity is persisted, including the settings entered through the
                // pass-through properties.
                await _efdRegisterConfigDB.UpdateTransactionOrderNumberData(TaxCodeEntity);
               
                // The form closes only after the update completes without throwing. An exception
                // skips this step and is shown by the catch below.
                if (EventCloseForm != null)
                    EventCloseForm();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp, false);
            }

        }
        #endregion

        #region Delegate Method Implementation
        public delegate void DlgtOpenTransactionOrderNumberForm();
        public event DlgtOpenTransactionOrderNumberForm EventOpenTransactionOrderNumberForm;
        public delegate void dlgtCloseForm();
        /// <summary>
        /// A public delegate field rather than an event, so any holder can replace or invoke it.
        /// Save invokes it only when it has been assigned.
        /// </summary>
        public dlgtCloseForm EventCloseForm;
        #endregion
    }
}
