/*
 * Holds the label, control name, control type, current value, maximum length, combo items and
 * selected index describing one mandatory input field.
 */
using System.Windows.Controls;
using GalaSoft.MvvmLight;
using Palladium.Common.Enums;
using System.Collections.Generic;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Used to Store the Mandatory Field Values...
    /// </summary>
    public class MandatoryFieldsDetail : BaseViewModel
    {
        public string LabelText { get; set; }
        public string ControlName { get; set; }
        public ControlType ControlType { get; set; }
        public string ControlValue { get; set; }
        public int ControlMaxLenght { get; set; }

        private List<string> _controlComboBoxItems;
        /// <summary>
        /// Only this property raises a change notification; the auto-properties do not, so later
        /// changes to them are not pushed to bound views.
        /// </summary>
        public List<string> ControlComboBoxItems
        {
            get
            {
                return _controlComboBoxItems;
            }
            set
            {
                _controlComboBoxItems = value;
                RaisePropertyChanged(() => ControlComboBoxItems);
            }
        }

        public int SelectedIndex { get; set; }
    }
}
