/*
 * Backs a tax-code picker. It loads sales tax codes into TaxCodeItemEntities as TaxCodeEntity rows
 * and tracks the chosen row in SelectedItemTaxCode. IsValidSave stays true only while that row has
 * a non-empty code. The taxCode constructor preselects the first row whose code equals the given
 * string. PickTaxCodeCommand passes its bool straight to eventCloseTaxCodePickerForm, so
 * subscribers decide how to handle it.
 */
#region Using Directives

using System;
using System.Collections.ObjectModel;
using Palladium.CustomControls;
using Palladium.Entities;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Tax;

#endregion

namespace Palladium.ViewModels
{
    public class TaxCodePickerViewModel : BaseViewModel
    {
        /// <summary>
        /// Backing value for SelectedItemTaxCode; write it only through the property so that
        /// IsValidSave stays in step with the selection.
        /// </summary>
        private TaxCodeEntity _selectedItemTaxCode { get; set; }
        private bool _isValideSave;

        public bool IsValidSave
        {
            get => _isValideSave;
            set
            {
                _isValideSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public TaxCodeEntity SelectedItemTaxCode
        {
            get => _selectedItemTaxCode;
            set
            {
                _selectedItemTaxCode = value;
                RaisePropertyChanged(() => SelectedItemTaxCode);

                // A null selection or a blank code makes saving invalid, for example the empty
                // TaxCodeEntity set by the constructors; a row with a code such as "S1" makes it
                // valid.
                if (string.IsNullOrEmpty(value?.TaxCode))
                {
                    IsValidSave = false;
                    return;
                }

                IsValidSave = true;
            }
        }

        private string _taxCode;
        public string TaxCode
        {
            get => _taxCode;
            set
            {
                _taxCode = value;
                RaisePropertyChanged(() => TaxCode);
            }
        }

        private string _description;
        public string Description
        {
            get => _description;
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
            }
        }

        private ObservableCollection<TaxCodeEntity> _taxCodeItemEntities;
        public ObservableCollection<TaxCodeEntity> TaxCodeItemEntities
        {
            get => _taxCodeItemEntities;
            set
            {
                _taxCodeItemEntities = value;
                RaisePropertyChanged(() => TaxCodeItemEntities);
            }
        }

        public RelayCommand TaxCodeSelectionChangedCommand { get; set; }
        public RelayCommand<bool> PickTaxCodeCommand { get; set; }

        #region Constructors
        public TaxCodePickerViewModel()
        {
            IsValidSave = false;
            // Starts with an empty entity rather than null, which the setter turns into
            // IsValidSave = false until a real row is chosen.
            SelectedItemTaxCode = new TaxCodeEntity();
            TaxCodeItemEntities = new ObservableCollection<TaxCodeEntity>();
            PickTaxCodeCommand = new RelayCommand<bool>(PickTaxCode);
            TaxCodeSelectionChangedCommand = new RelayCommand(TaxCodeSelectionChanged);
            GetTaxCodeList();
        }

        /// <summary>
        /// Preselects a row by exact, case-sensitive code match. The first match wins, and with no
        /// match the blank entity stays selected, so saving remains invalid.
        /// </summary>
        public TaxCodePickerViewModel(string taxCode)
        {
            IsValidSave = false;
            SelectedItemTaxCode = new TaxCodeEntity();
            TaxCodeItemEntities = new ObservableCollection<TaxCodeEntity>();
            PickTaxCodeCommand = new RelayCommand<bool>(PickTaxCode);
            TaxCodeSelectionChangedCommand = new RelayCommand(TaxCodeSelectionChanged);
            GetTaxCodeList();
            // The rows are already present here because GetTaxCodeList contains no await, so it
            // runs to completion before returning to the constructor.
            foreach (var item in TaxCodeItemEntities)
            {
                if (item.TaxCode == taxCode)
                {
                    SelectedItemTaxCode = item;
                    break;
                }
            }
        }
        #endregion

        /// <summary>
        /// Appends one TaxCodeEntity per sales tax code, copying only the code and description, and
        /// does not clear the collection first. Any exception is shown through ErrorDialog, and the
        /// rows added before it stay in the list.
        /// </summary>
        private async void GetTaxCodeList()
        {
            try
            {
                GetConnection();
                var taxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);

                foreach (clTaxCode item in taxCodes)
                {
                    TaxCodeItemEntities.Add(new TaxCodeEntity
                    {
                        TaxCode = item.Code,
                        Description = item.Description
                    });
                }
                  
           }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex,false);
            }
        }

        #region Form Action

        public delegate void dlgtCloseTaxCodePickerForm(bool isOk);
        public event dlgtCloseTaxCodePickerForm eventCloseTaxCodePickerForm;

        /// <summary>
        /// Runs through PickTaxCodeCommand and hands isOk unchanged to subscribers; it does nothing
        /// when no handler is attached.
        /// </summary>
        public void PickTaxCode(bool isOk)
        {
            eventCloseTaxCodePickerForm?.Invoke(isOk);
        }
        #endregion

        private void TaxCodeSelectionChanged()
        {

        }
    }
}
