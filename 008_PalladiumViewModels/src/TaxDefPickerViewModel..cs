/*
 * Lets a view pick one tax definition string from a list given to the constructor. The view binds
 * SelectedTax. PickTaxDefCommand copies it into PickedTax only when invoked with true. It then
 * raises EventCloseTaxDefPickerForm with the same flag, so a subscriber can close the form and
 * read PickedTax.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Microsoft.Practices.ServiceLocation;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.Common;

namespace Palladium.ViewModels
{
    public class TaxDefPickerViewModel : BaseViewModel
    {
        public delegate void DlgtCloseTaxDefPickerForm(bool isOk);
        public event DlgtCloseTaxDefPickerForm EventCloseTaxDefPickerForm;

        private ObservableCollection<string> _taxDefList { get; set; }
        public ObservableCollection<string> TaxDefList
        {
            get { return _taxDefList; }
            set
            {
                _taxDefList = value;               
                RaisePropertyChanged(() => TaxDefList);
            }
        }

        private string _selectedTax { get; set; }
        public string SelectedTax
        {
            get { return _selectedTax; }
            set
            {
                _selectedTax = value;                
                RaisePropertyChanged(() => SelectedTax);
                // IsValidSave has no state of its own and is computed from _selectedTax, so it
                // must be re-announced on every selection change.
                RaisePropertyChanged(() => IsValidSave);
            }
        }
        
        private Boolean _isValideSave { get; set; }
        public bool IsValidSave
        {
            get
            {
                    // Any non-null, non-empty selection is valid; a whitespace-only string still
                    // counts as valid.
                    return ((!String.IsNullOrEmpty(_selectedTax)));
            }
        }

        public string PickedTax;
        public RelayCommand<bool> PickTaxDefCommand { get; set; }
       
        public TaxDefPickerViewModel(List<string> pickerList)
        {
            PickTaxDefCommand = new RelayCommand<bool>(PickTaxDef);
         
            // The list is copied into a new ObservableCollection, so later changes to pickerList
            // are not seen; a null pickerList makes this constructor throw.
            TaxDefList = new ObservableCollection<string>(pickerList);
        }

        private void PickTaxDef(bool isOk)
        {
            // On cancel, PickedTax keeps whatever it held before, which is null until the first
            // OK.
            if (isOk) PickedTax = SelectedTax;

            // The null check skips raising the event when nothing has subscribed.
            if (EventCloseTaxDefPickerForm != null)
                EventCloseTaxDefPickerForm(isOk);
        }

    }
}
