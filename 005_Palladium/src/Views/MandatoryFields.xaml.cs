/*
 * Builds a dialog at run time with one labelled editor per MandatoryFieldsDetail: a text box, date
 * picker or combo box, chosen by ControlType. OK is enabled only once every field counts as
 * filled. The constructor disables OK and sets _outstandingMandatoryFields to the list size. Each
 * editor's EditValueChanged handler finds its detail by ControlName, moves that count up or down,
 * writes the editor's value back into the detail, and calls GoodToGo. The list passed in is kept
 * by reference, so after ShowDialog the caller reads the entered values from the same detail
 * objects.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;
using DevExpress.Xpf.Editors;
using Palladium.ViewModels;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using ErrorDialog = Palladium.CustomControls.ErrorDialog;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for MandatoryFields.xaml
    /// </summary>
    public partial class MandatoryFields : ViewBase
    {
        /// <summary>
        /// The same list instance the constructor receives; the handlers update its items'
        /// ControlValue and SelectedIndex in place.
        /// </summary>
        List<MandatoryFieldsDetail> _mandatoryFieldsDetailList;
        /// <summary>
        /// Number of fields still unfilled; OK is enabled when this reaches zero or less.
        /// </summary>
        int _outstandingMandatoryFields;
        /// <summary>
        /// Names of date fields currently counted as filled, so each date field moves the count once.
        /// </summary>
        HashSet<string> _filledDateFields = new HashSet<string>();
        public string MandatoryMessage = "This is mandatory field.";

        public MandatoryFields(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            btnOk.IsEnabled = false;
            _outstandingMandatoryFields = mandatoryFieldsDetailList.Count;
            CreateMandatoryFieldsControls(mandatoryFieldsDetailList);
        }

        private void CreateMandatoryFieldsControls(List<MandatoryFieldsDetail> mandatoryFieldsDetailList)
        {
            _mandatoryFieldsDetailList = mandatoryFieldsDetailList;
            // create grid
            Grid grid = new Grid();

            // Create Columns
            ColumnDefinition gridCol0 = new ColumnDefinition();
            // Column 0 sizes to the widest label, and column 1 takes the remaining width for the
            // editors.
            gridCol0.Width = GridLength.Auto;
            ColumnDefinition gridCol1 = new ColumnDefinition();
            gridCol1.Width = new GridLength(1, GridUnitType.Star);
            grid.ColumnDefinitions.Add(gridCol0);
            grid.ColumnDefinitions.Add(gridCol1);

            // Row i holds the label and editor for detail i, so list order is screen order.
            for (int i = 0; i < mandatoryFieldsDetailList.Count; i++)
            {
                // Add RowDefinitions 
                grid.RowDefinitions.Add(new RowDefinition());


                Label lblOptField = new Label();
                // The label name reuses the row index, e.g. LabelField0, LabelField1. It is
                // registered with the editor in the window's name scope below.
                lblOptField.Name = "LabelField" + i;
                lblOptField.Content = mandatoryFieldsDetailList[i].LabelText + " :";
                lblOptField.SetValue(Grid.ColumnProperty, 0);
                lblOptField.SetValue(Grid.RowProperty, i);
                lblOptField.Margin = new Thickness(5, 3, 0, 3);
                grid.Children.Add(lblOptField);

                if (mandatoryFieldsDetailList[i].ControlType == ControlType.Textbox)
                {
                    TextEdit optFieldTextBox = new TextEdit();
                    // ControlName is both the element name and the key the handlers use to find
                    // this detail. It must therefore be unique and a valid element name, since
                    // Name and RegisterName reject others.
                    optFieldTextBox.Name = mandatoryFieldsDetailList[i].ControlName;
                    // Text input is capped at 50 characters whatever the detail says.
                    optFieldTextBox.MaxLength = 50;
                    optFieldTextBox.EditValueChanged += OptFieldTextBox_EditValueChanged;
                    optFieldTextBox.SetValue(Grid.ColumnProperty, 1);
                    optFieldTextBox.SetValue(Grid.RowProperty, i);
                    optFieldTextBox.Margin = new Thickness(5, 3, 0, 3);
                    this.RegisterName("LabelField" + i.ToString(), lblOptField);
                    this.RegisterName(mandatoryFieldsDetailList[i].ControlName, optFieldTextBox);
                    grid.Children.Add(optFieldTextBox);
                }
                else if (mandatoryFieldsDetailList[i].ControlType == ControlType.DatePicker)
                {
                    DateEdit optFieldsDatePicker = new DateEdit();
                    optFieldsDatePicker.Name = mandatoryFieldsDetailList[i].ControlName;
                    optFieldsDatePicker.SetValue(Grid.ColumnProperty, 1);
                    optFieldsDatePicker.SetValue(Grid.RowProperty, i);
                    // Starts the picker on PL_MinDate instead of null, so the date handler can
                    // treat the minimum date as unfilled.
                    optFieldsDatePicker.EditValue = SystemVariables.PL_MinDate; //It prevents setting date to null when entering minimum date.
                    optFieldsDatePicker.Margin = new Thickness(5, 3, 0, 3);
                    // Mask "D" with MaskUseAsDisplayFormat shows the date in the long date
                    // pattern.
                    optFieldsDatePicker.Mask = "D";
                    optFieldsDatePicker.MaskUseAsDisplayFormat = true;
                    if (mandatoryFieldsDetailList[i].ControlValue == null)
                    {
                        // Since min date shown in screen
                        mandatoryFieldsDetailList[i].ControlValue = optFieldsDatePicker.EditValue.ToString();
                    }
                    // A value equal to the session date is also replaced by the minimum date text,
                    // since the picker starts on the minimum date whatever the detail held. That
                    // text comes from EditValue.ToString, so its format follows the current
                    // culture.
                    if (mandatoryFieldsDetailList[i].ControlValue != null &&
                        Convert.ToDateTime(mandatoryFieldsDetailList[i].ControlValue) == mSysVariables.dteSessionDate)
                    {
                        // Since session date shown in screen
                        mandatoryFieldsDetailList[i].ControlValue = optFieldsDatePicker.EditValue.ToString();
                    }
                    // Subscribing only after EditValue is set keeps the initial minimum date from
                    // running the handler, so this field starts out counted as unfilled.
                    optFieldsDatePicker.EditValueChanged += OptFieldsDatePicker_EditValueChanged;

                    this.RegisterName("LabelField" + i.ToString(), lblOptField);
                    this.RegisterName(mandatoryFieldsDetailList[i].ControlName, optFieldsDatePicker);
                    grid.Children.Add(optFieldsDatePicker);
                }
                else if (mandatoryFieldsDetailList[i].ControlType == ControlType.ComboBox)
                {
                    ComboBoxEdit optFieldsComboBox = new ComboBoxEdit();
                    optFieldsComboBox.Name = mandatoryFieldsDetailList[i].ControlName;
                    // The combo's length limit comes from the detail, not the fixed 50 used for
                    // text boxes.
                    optFieldsComboBox.MaxLength = mandatoryFieldsDetailList[i].ControlMaxLenght;
                    // The text is editable, so the handler must cope with both picked items and
                    // typed text.
                    optFieldsComboBox.IsTextEditable = true;
                    optFieldsComboBox.MaskAutoComplete = AutoCompleteType.Strong;
                    optFieldsComboBox.ItemsSource = mandatoryFieldsDetailList[i].ControlComboBoxItems;
                    optFieldsComboBox.EditValueChanged += OptFieldsComboBox_EditValueChanged;
                    optFieldsComboBox.SetValue(Grid.ColumnProperty, 1);
                    optFieldsComboBox.SetValue(Grid.RowProperty, i);
                    optFieldsComboBox.Margin = new Thickness(5, 3, 0, 3);
                    this.RegisterName("LabelField" + i.ToString(), lblOptField);
                    this.RegisterName(mandatoryFieldsDetailList[i].ControlName, optFieldsComboBox);
                    grid.Children.Add(optFieldsComboBox);
                }
            }
            MainGrid.Children.Add(grid);
        }

        /// <summary>
        /// Worked example, starting with a null stored value and a count of 1. Typing "a" makes the
        /// count 0 and stores "a". Typing "ab" leaves it at 0, because a value is already stored.
        /// Erasing everything makes it 1 and stores an empty string.
        /// </summary>
        private void OptFieldTextBox_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                TextEdit optFieldTextBox = (TextEdit)sender;

                MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();
                int index = -1;

                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == optFieldTextBox.Name)
                    {
                        mandatoryFieldsDetail = _mandatoryFieldsDetailList[i];
                        index = i;
                        break;
                    }
                }
                //If there was no text in optFieldTextBox earlier and the user types or pastes text
                if (optFieldTextBox.Text.Length > 0)
                {
                    // The stored value is checked before it is overwritten below, so only a change
                    // from empty to non-empty decrements.
                    if (mandatoryFieldsDetail.ControlValue == null || mandatoryFieldsDetail.ControlValue == string.Empty)
                        _outstandingMandatoryFields--;
                }
                //When the user erases all the text in optFieldTextBox
                else if (optFieldTextBox.Text.Length == 0)
                {
                    // Every edit that leaves the box empty increments, whatever was stored before.
                    _outstandingMandatoryFields++;
                }

                // index stays -1 when no detail has this editor's name, and the value is then not
                // stored.
                if (index > -1)
                {
                    _mandatoryFieldsDetailList[index].ControlValue = optFieldTextBox.Text;
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                // Any exception in the handler is shown in the error dialog instead of escaping
                // the event.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Unlike the text and combo handlers, this one tracks filled state in _filledDateFields
        /// rather than in the stored ControlValue, so switching between two real dates leaves the
        /// count alone. Example: picking a date from the minimum date adds the name and decrements;
        /// picking another date changes nothing; clearing the picker or going back to the minimum
        /// date removes the name and increments.
        /// </summary>
        private void OptFieldsDatePicker_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                DateEdit optFieldsDatePicker = (DateEdit)sender;

                // A cleared editor or the displayed minimum date counts as unfilled.
                DateTime dtMinDate = Convert.ToDateTime(SystemVariables.PL_MinDate);
                bool isFilled = optFieldsDatePicker.EditValue != null && Convert.ToDateTime(optFieldsDatePicker.EditValue) != dtMinDate;
                bool wasFilled = _filledDateFields.Contains(optFieldsDatePicker.Name);

                // The count moves only when the field changes between unfilled and filled.
                if (isFilled && !wasFilled)
                {
                    _outstandingMandatoryFields--;
                    _filledDateFields.Add(optFieldsDatePicker.Name);
                }
                else if (!isFilled && wasFilled)
                {
                    _outstandingMandatoryFields++;
                    _filledDateFields.Remove(optFieldsDatePicker.Name);
                }

                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == optFieldsDatePicker.Name)
                    {
                        // A cleared picker stores null in ControlValue; otherwise the date's
                        // ToString text is stored.
                        _mandatoryFieldsDetailList[i].ControlValue = optFieldsDatePicker.EditValue != null ? optFieldsDatePicker.EditValue.ToString() : null;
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

        /// <summary>
        /// Example with items Red and Blue and a count of 1. Picking Blue (SelectedIndex 1, nothing
        /// stored) makes the count 0 and stores "Blue" with index 1. Typing "green" into an empty
        /// field instead decrements through the free-text branch and stores index -1.
        /// </summary>
        private void OptFieldsComboBox_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            try
            {
                ComboBoxEdit optFieldsComboBox = (ComboBoxEdit)sender;

                MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();

                int index = -1;
                for (int i = 0; i < _mandatoryFieldsDetailList.Count; i++)
                {
                    if (_mandatoryFieldsDetailList[i].ControlName == optFieldsComboBox.Name)
                    {
                        mandatoryFieldsDetail = _mandatoryFieldsDetailList[i];
                        index = i;
                        break;
                    }
                }

                bool validComboBoxValue = false;      // check if text in box is valid

                // Comparison uses the lowercased, trimmed text against the lowercased items.
                foreach (string cbItem in mandatoryFieldsDetail.ControlComboBoxItems)
                {
                    // Matching ignores case and surrounding spaces in the typed text, so " blue "
                    // matches Blue; the item text itself is not trimmed.
                    if (optFieldsComboBox.Text.Trim().ToLower() == cbItem.ToLower())
                    {
                        validComboBoxValue = true;
                        break;
                    }
                }

                if (validComboBoxValue)
                {
                    // Decrements only when no value was stored before and never drops below
                    // zero; the stored value is overwritten just below.
                    if (optFieldsComboBox.SelectedIndex > -1 && string.IsNullOrEmpty(mandatoryFieldsDetail.ControlValue))
                    {
                        _outstandingMandatoryFields = _outstandingMandatoryFields > 0 ? _outstandingMandatoryFields - 1 : _outstandingMandatoryFields;
                    }
                    else if (optFieldsComboBox.SelectedIndex < 0)
                    {
                        // Valid text with no selected index, such as typed text that matches an
                        // item, increments instead.
                        _outstandingMandatoryFields++;
                    }

                    if (index > -1)
                    {
                        // Stores the editor's text as shown, not the trimmed or lowercased form
                        // used for matching.
                        _mandatoryFieldsDetailList[index].ControlValue = optFieldsComboBox.Text;
                        _mandatoryFieldsDetailList[index].SelectedIndex = optFieldsComboBox.SelectedIndex;
                    }
                }
                else
                {
                    // Free text that matches no item follows the same typed-or-pasted and cleared
                    // rules as a text box, and clears the stored selection.
                    if (optFieldsComboBox.Text.Length > 0)
                    {
                        if (mandatoryFieldsDetail.ControlValue == null || mandatoryFieldsDetail.ControlValue == string.Empty)
                        {
                            _outstandingMandatoryFields--;
                        }
                    }
                    //When the user erases all the text in optFieldsComboBox
                    else if (optFieldsComboBox.Text.Length == 0)
                    {
                        _outstandingMandatoryFields++;
                    }

                    if (index > -1)
                    {
                        _mandatoryFieldsDetailList[index].ControlValue = optFieldsComboBox.Text;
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
        /// <summary>
        /// OK is enabled at zero or below, so a count pushed below zero still enables it.
        /// </summary>
        private void GoodToGo()
        {
            btnOk.IsEnabled = _outstandingMandatoryFields > 0 ? false : true;
        }

        /// <summary>
        /// The values are already in the detail list, so OK only sets DialogResult and closes.
        /// </summary>
        private void OKButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }

        /// <summary>
        /// Cancel does not undo values the handlers have already written into the detail list.
        /// </summary>
        private void CancelButton_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
        }
    }
}
