/*
 * Backs an editor for a list of tax lines, tracking the current row through the public
 * SelectedRowIndex field. Assigning SelectedTaxLine recomputes IsAllowEdit from the row at
 * SelectedRowIndex, not from the assigned value, so the index must be set first. AfterEdit forces
 * that row's tax amount to take the sign of LineAmount. CloseFormCommand forwards the OK/cancel
 * flag to EventCloseForm.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Microsoft.Practices.ServiceLocation;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Enums;

namespace Palladium.ViewModels
{
    public class TaxLinePickerViewModel : BaseViewModel
    {
        /// <summary>
        /// Default title, shown until TaxLinePickerTitle is assigned.
        /// </summary>
        private string _taxLinePickerTitle = "Edit Tax Line...";
        private Boolean _isAllowEdit { get; set; }
        public Boolean IsAllowEdit
        {
            get { return _isAllowEdit; }
            set
            {
                _isAllowEdit = value;
                RaisePropertyChanged(() => IsAllowEdit);
            }
        }

        /// <summary>
        /// Signed amount of the line being taxed; AfterEdit matches the tax sign to it, and zero
        /// leaves the tax untouched.
        /// </summary>
        public decimal LineAmount;
        public RelayCommand AfterEditCommand { get; set; }
        public RelayCommand<bool> CloseFormCommand { get; set; }

        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// Raised by TaxLineSelectedRow with no arguments, so a handler can only respond through
        /// this view model's public members.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        private TaxLineEntity _selectedTaxLine { get; set; }
        private ObservableCollection<TaxLineEntity> _taxLineList { get; set; }
        
        public ObservableCollection<TaxLineEntity> TaxLineList
        {
            get { return _taxLineList; }
            set
            {
                _taxLineList = value;
                RaisePropertyChanged(() => TaxLineList);
            }
        }
        
        public String TaxLinePickerTitle
        {
            get { return _taxLinePickerTitle; }
            set
            {
                _taxLinePickerTitle = value;
                RaisePropertyChanged(() => TaxLinePickerTitle);
            }
        }

        public TaxLineEntity SelectedTaxLine
        {
            get { return _selectedTaxLine; }
            set
            {
                _selectedTaxLine = value;
                RaisePropertyChanged(() => SelectedTaxLine);
                // IsAllowEdit is set first and each check can only clear it; a line counts as
                // editable only if its status is exactly "Taxable" and it is neither item- nor
                // source-exempt.
                IsAllowEdit = true;
                // Reads the row at SelectedRowIndex, so ElementAt throws if the index is outside
                // TaxLineList. String.Compare here is case-sensitive, so a status of "taxable"
                // also blocks editing.
                if (String.Compare(TaxLineList.ElementAt(SelectedRowIndex).Status, "Taxable") != 0)
                    IsAllowEdit = false;
                // Convert.ToBoolean on the enum member converts its underlying value: zero gives
                // false and any other value gives true. Each exempt flag must equal that bool.
                if (TaxLineList.ElementAt(SelectedRowIndex).IsItemExempt != Convert.ToBoolean(TaxStatusEnum.Taxable))
                    IsAllowEdit = false;
                if (TaxLineList.ElementAt(SelectedRowIndex).IsSourceExempt != Convert.ToBoolean(TaxStatusEnum.Taxable))
                    IsAllowEdit = false;
            }
        }

        public string FieldName;
        /// <summary>
        /// Shared index into TaxLineList for SelectedTaxLine and AfterEdit; it defaults to 0, the
        /// first row.
        /// </summary>
        public int SelectedRowIndex;

        public TaxLinePickerViewModel()
        {
            TaxLineSelectedRow();
            
            AfterEditCommand = new RelayCommand(AfterEdit);
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        /// <summary>
        /// Public, so the view can request the current cell index after subscribing; it does
        /// nothing while no handler is attached.
        /// </summary>
        public void TaxLineSelectedRow()
        {
            if (EventGetIndexOfCell != null)
                EventGetIndexOfCell();
        }

        /// <summary>
        /// Passes the flag through unchanged; this view model itself neither commits nor reverts
        /// edits.
        /// </summary>
        private void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
                EventCloseForm(isOk);
        }

        /// <summary>
        /// Example: LineAmount 100 with tax -7.5 becomes 7.5, and LineAmount -100 with tax 7.5
        /// becomes -7.5. Matching signs, or a zero on either side, leave the amount unchanged.
        /// </summary>
        public void AfterEdit()
        {
            decimal taxAmount = TaxLineList.ElementAt(SelectedRowIndex).TaxAmount;

            if (LineAmount > 0 && taxAmount < 0)
            {
                TaxLineList.ElementAt(SelectedRowIndex).TaxAmount = taxAmount * -1;
            }
            else if (LineAmount < 0 && taxAmount > 0)
            {
                TaxLineList.ElementAt(SelectedRowIndex).TaxAmount = taxAmount * -1;
            }
        }
    }
}
