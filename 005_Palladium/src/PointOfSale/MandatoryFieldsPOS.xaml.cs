/*
 * Collects values for a list of mandatory fields before a point-of-sale step goes on. The
 * constructor builds a grid with one row per MandatoryFieldsDetail, a label beside a text, date or
 * combo editor chosen by ControlType, and starts a counter of unfilled fields at the list's count.
 * Each editor's change handler finds its detail by ControlName and moves the counter up or down as
 * the field becomes empty or filled. It then writes the entered value back into that detail and
 * calls GoodToGo, which enables OK only when the counter is zero or below. The detail objects are
 * the caller's own, so entered values stay on them after the dialog closes with DialogResult true
 * for OK and false for Cancel.
 */
using DevExpress.Xpf.Editors;
using Palladium.ViewModels;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.CustomControls.Keyboard;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class MandatoryFieldsPOS : Views.ViewBase
    {
        public string MandatoryMessage = "This is mandatory field.";

        private List<MandatoryFieldsDetail> _mandatoryFieldsDetailList;
        /// <summary>
        /// Number of fields still unfilled; it starts at the list count whatever values the details
        /// already hold.
        /// </summary>
        private int _outstandingMandatoryFields;

        public MandatoryFieldsPOS(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            InitializeComponent();
            // Disable the OK Button until all mandatory fields are valid
            btnOk.IsEnabled = false;
            // Every detail is counted, including one whose ControlType gets no editor below.
            _outstandingMandatoryFields = mandatoryFieldsDetailList.Count;
            CreateMandatoryFieldsControls(mandatoryFieldsDetailList);
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        private void CreateMandatoryFieldsControls(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            // Kept so the change handlers can map an editor back to its detail by name.
            _mandatoryFieldsDetailList = mandatoryFieldsDetailList;
            //Create grid child Programatically
            System.Windows.Controls.Grid newGrid = new System.Windows.Controls.Grid();
            // The auto-width first column holds the labels; the star-sized second column gives the
            // editors the remaining width.
            ColumnDefinition column1 = new ColumnDefinition
            {
                Width = GridLength.Auto
            };
            ColumnDefinition column2 = new ColumnDefinition
            {
                Width = new GridLength(1, GridUnitType.Star)
            };

            newGrid.ColumnDefinitions.Add(column1);
            newGrid.ColumnDefinitions.Add(column2);

            for (int i = 0; i < mandatoryFieldsDetailList.Count; i++)
            {
                // One row per field: a Label and the Control e.g. TextBox or DateBox or ComboBox
                newGrid.RowDefinitions.Add(new RowDefinition());
                System.Windows.Controls.Label ctrlLabel = new System.Windows.Controls.Label();
                // Label names come from the row index; for example, the third row's label is
                // "LabelField2".
                ctrlLabel.Name = "LabelField" + i;
                ctrlLabel.Content = mandatoryFieldsDetailList[i].LabelText + ":";
                ctrlLabel.SetValue(System.Windows.Controls.Grid.ColumnProperty, 0);
                ctrlLabel.SetValue(System.Windows.Controls.Grid.RowProperty, i);
                ctrlLabel.Margin = new Thickness(5, 3, 0, 3);
                newGrid.Children.Add(ctrlLabel);

                // Create a TextBox
                if (mandatoryFieldsDetailList[i].ControlType == ControlType.Text)
                {
                    TextEdit ctrlOptFieldTextBox = new TextEdit();
                    // The detail's ControlName becomes the editor's name, which the handlers match
                    // on; WPF's RegisterName throws if the same name is registered twice.
                    ctrlOptFieldTextBox.Name = mandatoryFieldsDetailList[i].ControlName;
                    // Text entries are capped at 50 characters, while combo boxes take their cap
                    // from the detail.
                    ctrlOptFieldTextBox.MaxLength = 50;
                    ctrlOptFieldTextBox.EditValueChanged += OptFieldTextBox_EditValueChanged;
                    ctrlOptFieldTextBox.SetValue(System.Windows.Controls.Grid.ColumnProperty, 1);
                    ctrlOptFieldTextBox.SetValue(System.Windows.Controls.Grid.RowProperty, i);
                    ctrlOptFieldTextBox.Margin = new Thickness(5, 3, 0, 3);
                   
                    //Gets the OptLabel
                    RegisterName("LabelField" + i, ctrlLabel);
                    RegisterName(mandatoryFieldsDetailList[i].ControlName, ctrlOptFieldTextBox);
                    newGrid.Children.Add(ctrlOptFieldTextBox);
                   
                }
                else if (mandatoryFieldsDetailList[i].ControlType == ControlType.DatePicker)
                {
                    DateEdit ctrlOptDatePicker = new DateEdit();
                    ctrlOptDatePicker.Name = mandatoryFieldsDetailList[i].ControlName;
                    ctrlOptDatePicker.SetValue(System.Windows.Controls.Grid.ColumnProperty, 1);
                    ctrlOptDatePicker.SetValue(System.Windows.Controls.Grid.RowProperty, i);
                    // The minimum date stands for "no date"; it is set before the change handler
                    // is attached, so this first value does not move the counter.
                    ctrlOptDatePicker.EditValue = SystemVariables.PL_MinDate;
                    ctrlOptDatePicker.Margin = new Thickness(5, 3, 0, 3);
                    ctrlOptDatePicker.Mask = "D";
                    ctrlOptDatePicker.MaskUseAsDisplayFormat = true;
                   
                    // A missing stored value becomes the minimum-date string, so the detail holds
                    // a value from setup on.
                    if (mandatoryFieldsDetailList[i].ControlValue == null)
                    {
                        mandatoryFieldsDetailList[i].ControlValue = ctrlOptDatePicker.EditValue.ToString();
                    }

                    // A stored value equal to the session date is also reset to the minimum-date
                    // string; Convert.ToDateTime throws here if the stored text is not a date.
                    if (mandatoryFieldsDetailList[i].ControlValue != null &&
                        Convert.ToDateTime(mandatoryFieldsDetailList[i].ControlValue) == NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
                    {
                        mandatoryFieldsDetailList[i].ControlValue = ctrlOptDatePicker.EditValue.ToString();
                    }

                    ctrlOptDatePicker.EditValueChanged += OptFieldsDatePicker_EditValueChanged;
                    //Gets the OptLabel
                    RegisterName("LabelField" + i, ctrlLabel);
                    RegisterName(mandatoryFieldsDetailList[i].ControlName, ctrlOptDatePicker);
                    newGrid.Children.Add(ctrlOptDatePicker);
                }
                else if (mandatoryFieldsDetailList[i].ControlType == ControlType.ComboBox)
                {
                    ComboBoxEdit ctrlOptCombobox = new ComboBoxEdit();
                    ctrlOptCombobox.Name = mandatoryFieldsDetailList[i].ControlName;
                    ctrlOptCombobox.MaxLength = mandatoryFieldsDetailList[i].ControlMaxLenght;
                    // Typed text is allowed and Strong autocomplete completes it from the items;
                    // the change handler then checks the text against the item list.
                    ctrlOptCombobox.IsTextEditable = true;
                    ctrlOptCombobox.MaskAutoComplete = AutoCompleteType.Strong;
                    ctrlOptCombobox.ItemsSource = mandatoryFieldsDetailList[i].ControlComboBoxItems;
                    ctrlOptCombobox.EditValueChanged += OptFieldsComboBox_EditValueChanged;
                    ctrlOptCombobox.SetValue(System.Windows.Controls.Grid.ColumnProperty, 1);
                    ctrlOptCombobox.SetValue(System.Windows.Controls.Grid.RowProperty, i);
                    ctrlOptCombobox.Margin = new Thickness(5, 3, 0, 3);
                    // The focus handlers only drive the on-screen keyboard on touchscreen
                    // terminals.
                    ctrlOptCombobox.GotFocus += OptFieldsComboBox_GotFocus;
                    ctrlOptCombobox.LostFocus += OptFieldsComboBox_LostFocus;

                    //Gets the OptLabel
                    RegisterName("LabelField" + i, ctrlLabel);
                    RegisterName(mandatoryFieldsDetailList[i].ControlName, ctrlOptCombobox);
                    newGrid.Children.Add(ctrlOptCombobox);
                }
            }
            MainGrid.Children.Add(newGrid);
        }

        private void OptFieldsComboBox_LostFocus(object sender, RoutedEventArgs e)
        {

            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                // Hiding the keyboard leaves the width set on focus as it is.
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void OptFieldsComboBox_GotFocus(object sender, RoutedEventArgs e)
        {

            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
                // Widens the dialog to 700 while the keyboard shows.
                Width = 700;
            }
        }

        /// <summary>
        /// Finds the detail by editor name; if none matches, a blank detail is used and nothing is
        /// stored. Typing into an empty field subtracts one, later edits leave the counter alone,
        /// and clearing the text adds one. For example, with one field the counter goes from 1 to 0
        /// on "A", stays 0 on "AB" and returns to 1 when the text is deleted.
        /// </summary>
        private void OptFieldTextBox_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                TextEdit ctl = (TextEdit)sender;
                MandatoryFieldsDetail mandatoryFieldDetail = new MandatoryFieldsDetail();
                int index = -1;

                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == ctl.Name)
                    {
                        mandatoryFieldDetail = _mandatoryFieldsDetailList[i];
                        index = i;
                        break;
                    }
                }

                if (ctl.Text.Length > 0)
                {
                    if (mandatoryFieldDetail.ControlValue == null || mandatoryFieldDetail.ControlValue == string.Empty)
                    {
                        _outstandingMandatoryFields--;
                    }
                }

                if (ctl.Text.Length == 0)
                {
                    _outstandingMandatoryFields++;
                }

               // Storing the text here is what lets the next edit see the field as already filled.
               if (index > -1)
                {
                    _mandatoryFieldsDetailList[index].ControlValue = ctl.Text;
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A date counts as filled when it differs from PL_MinDate and as unfilled when it
        /// equals it or is cleared. The new value is then stored in the detail list.
        /// </summary>
        private void OptFieldsDatePicker_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                DateEdit ctl = (DateEdit)sender;
                DateTime minDate = Convert.ToDateTime(SystemVariables.PL_MinDate);
                // Because old and new values are compared, changing from one real date to another
                // leaves the counter alone; only a move between the minimum date (or no value) and
                // a real date changes it.
                bool wasFilled = e.OldValue != null && Convert.ToDateTime(e.OldValue) != minDate;
                bool isFilled = ctl.EditValue != null && Convert.ToDateTime(ctl.EditValue) != minDate;
                if (isFilled && !wasFilled)
                {
                    _outstandingMandatoryFields--;
                }
                else if (!isFilled && wasFilled)
                {
                    _outstandingMandatoryFields++;
                }

                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == ctl.Name)
                    {
                        // A cleared picker is stored as the minimum-date string, the same empty
                        // marker used at setup.
                        _mandatoryFieldsDetailList[i].ControlValue = (ctl.EditValue ?? SystemVariables.PL_MinDate).ToString();
                        break;
                    }
                }
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OptFieldsComboBox_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                ComboBoxEdit ctl = (ComboBoxEdit)sender;
                MandatoryFieldsDetail mandatoryFieldDetail = new MandatoryFieldsDetail();
                int index = -1;

                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == ctl.Name)
                    {
                        mandatoryFieldDetail = _mandatoryFieldsDetailList[i];
                        index = i;
                        break;
                    }
                }

                // The match ignores case and trims the typed text but not the items, so " visa "
                // matches an item "Visa" but not an item "Visa ".
                bool found = false;
                // Check validity of combobox
                foreach (string item in mandatoryFieldDetail.ControlComboBoxItems)
                {
                    if (ctl.Text.Trim().ToLower() == item.ToLower())
                    {
                        found = true;
                        break;
                    }
                }

                if (found)
                {
                    // The counter is decremented only when the stored value is empty, and it is never
                    // taken below zero here. Clearing the selection adds one back.
                    if (ctl.SelectedIndex > -1 && string.IsNullOrEmpty(mandatoryFieldDetail.ControlValue))
                    {
                        _outstandingMandatoryFields = _outstandingMandatoryFields > 0 ? _outstandingMandatoryFields - 1 : _outstandingMandatoryFields;
                    }
                    else if (ctl.SelectedIndex < 0)
                    {
                        _outstandingMandatoryFields++;
                    }

                    if (index > -1)
                    {
                        _mandatoryFieldsDetailList[index].ControlValue = ctl.Text;
                        // The index is stored with the text so the detail records which item was
                        // chosen.
                        _mandatoryFieldsDetailList[index].SelectedIndex = ctl.SelectedIndex;
                    }
                }
                else
                {
                    // Text that matches no item is still accepted and counted the same way as a
                    // plain text field, with SelectedIndex stored as -1.
                    if (ctl.Text.Length > 0)
                    {
                        if (mandatoryFieldDetail.ControlValue == null || mandatoryFieldDetail.ControlValue == string.Empty)
                        {
                            _outstandingMandatoryFields--;
                        }
                    }

                    if (ctl.Text.Length == 0)
                    {
                        _outstandingMandatoryFields++;
                    }

                    if (index > -1)
                    {
                        _mandatoryFieldsDetailList[index].ControlValue = ctl.Text;
                        _mandatoryFieldsDetailList[index].SelectedIndex = -1;
                    }
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void GoodToGo()
        {
            // Zero or below both enable OK, so a counter that has gone negative still counts as
            // complete.
            btnOk.IsEnabled = _outstandingMandatoryFields <= 0;
        }

        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult makes ShowDialog return true here and false on Cancel.
            DialogResult = true;
            Close();
        }

        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Only passes on to the base window; nothing is cleared on close, so the detail list
            // keeps what was entered.
            base.OnClosing(e);
        }
    }
}
