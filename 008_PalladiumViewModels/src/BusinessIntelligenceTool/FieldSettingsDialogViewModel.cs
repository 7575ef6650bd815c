/*
 * Backs a dialog that edits one DevExpress PivotGridField: its summary type, its summary display
 * type and its numeric cell format. The constructor keeps the field and fills the choice lists
 * through LoadStaticValue, using the type name in the field's Tag or, without one, its current
 * summary type. It then preselects the field's current values. While the dialog is open, changing
 * the decimal places or the type rebuilds a sample of 12345 in the chosen format. OK writes the
 * selections back onto the same field object and raises EventSetDialogResult with true, while
 * Cancel raises it with false and leaves the field untouched.
 */
using DevExpress.Xpf.PivotGrid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.CustomControls;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace Palladium.ViewModels.BusinessIntelligenceTool
{
    /// <summary>
    /// DialogModel for FieldSettings Dialog
    /// </summary>
    public class FieldSettingsDialogViewModel : BaseViewModel
    {
        public delegate void dlgtSetDialogResult(Boolean result);
        /// <summary>
        /// Raised with true after OKClick has written every setting back, and with false by
        /// CancelClick; when no handler is attached, neither click raises anything.
        /// </summary>
        public event dlgtSetDialogResult EventSetDialogResult;
        #region Filed & Changed
        /// <summary>
        /// Holds either every FieldSummaryType name, by replacing the list, or just "Count", added
        /// to the empty list made in the constructor.
        /// </summary>
        List<string> _summaryTypeList;
        List<string> _summaryDisplayTypeList;
        List<string> _numberCategoryList;
        List<string> _typeItemList;
        /// <summary>
        /// The field under edit; OKClick assigns SummaryType, SummaryDisplayType and CellFormat on
        /// this same object, so nothing is applied until OK succeeds.
        /// </summary>
        PivotGridField _sysPivotGridField;
        Boolean _dialogResultField;
        String _sourceFieldName;
        String _displayFieldName;
        String _summaryTypeListSelectedValue;
        String _summaryDisplayTypeListSelectedValue;
        String _numberCategoryListSelectedValue;
        string _sampleDataFormatGeneral;
        string _sampleDataFormatNumber;
        string _decimalPlaceText;
        string _typeSelectedItem;
        /// <summary>
        /// Starts Hidden in LoadStaticValue and becomes Visible only in the numeric branches;
        /// OKClick rewrites CellFormat only while it is Visible.
        /// </summary>
        Visibility _numberTabVisibility;
        Visibility _displayTypeTabVisibility;

        /// <summary>
        /// The backing List&lt;string&gt; raises no change events, so items added with Add are seen
        /// only by a binding that reads the list afterwards; replacing the whole list raises
        /// SummaryTypeList.
        /// </summary>
        public List<string> SummaryTypeList
        {
            get
            {
                return _summaryTypeList;
            }
            set
            {
                _summaryTypeList = value;
                base.RaisePropertyChanged("SummaryTypeList");
            }
        }

        public List<string> SummaryDisplayTypeList
        {
            get
            {
                return _summaryDisplayTypeList;
            }
            set
            {
                _summaryDisplayTypeList = value;
                base.RaisePropertyChanged("SummaryDisplayTypeList");
            }
        }

        public List<string> NumberCategoryList
        {
            get
            {
                return _numberCategoryList;
            }
            set
            {
                _numberCategoryList = value;
                base.RaisePropertyChanged("NumberCategoryList");
            }
        }

        public List<string> TypeItemList
        {
            get
            {
                return _typeItemList;
            }
            set
            {
                _typeItemList = value;
                base.RaisePropertyChanged("TypeItemList");
            }
        }

        public PivotGridField SysPivotGridField
        {
            get
            {
                return _sysPivotGridField;
            }
            set
            {
                _sysPivotGridField = value;
                base.RaisePropertyChanged("SysPivotGridField");
            }
        }

        public Boolean DialogResultField
        {
            get
            {
                return _dialogResultField;
            }
            set
            {
                _dialogResultField = value;
                base.RaisePropertyChanged("DialogResultField");
            }
        }

        public string SourceFieldName
        {
            get
            {
                return _sourceFieldName;
            }
            set
            {
                _sourceFieldName = value;
                RaisePropertyChanged("SourceFieldName");
            }
        }

        public string DisplayFieldName
        {
            get
            {
                return _displayFieldName;
            }
            set
            {
                _displayFieldName = value;
                RaisePropertyChanged("DisplayFieldName");
            }
        }

        /// <summary>
        /// Must hold a FieldSummaryType name by the time OK is clicked, since OKClick parses it
        /// with Enum.Parse; the constructor seeds it from the field's SummaryType.
        /// </summary>
        public String SummaryTypeListSelectedValue
        {
            get
            {
                return _summaryTypeListSelectedValue;
            }
            set
            {
                _summaryTypeListSelectedValue = value;
                RaisePropertyChanged("SummaryTypeListSelectedValue");
            }
        }

        public String SummaryDisplayTypeListSelectedValue
        {
            get
            {
                return _summaryDisplayTypeListSelectedValue;
            }
            set
            {
                _summaryDisplayTypeListSelectedValue = value;
                RaisePropertyChanged("SummaryDisplayTypeListSelectedValue");
            }
        }

        public String NumberCategoryListSelectedValue
        {
            get
            {
                return _numberCategoryListSelectedValue;
            }
            set
            {
                _numberCategoryListSelectedValue = value;
                RaisePropertyChanged("NumberCategoryListSelectedValue");
            }
        }

        /// <summary>
        /// Set once in the constructor as 12345 formatted with the field's existing CellFormat; for
        /// example "c0" gives "$12,345" in an en-US culture.
        /// </summary>
        public string SampleDataFormatGeneral
        {
            get
            {
                return _sampleDataFormatGeneral;
            }

            set
            {
                _sampleDataFormatGeneral = value;
                RaisePropertyChanged("SampleDataFormatGeneral");
            }
        }

        /// <summary>
        /// Live preview that DecimalPlacesTextChanged recomputes from TypeSelectedItem and
        /// DecimalPlaceText; LoadStaticValue first derives it from the existing CellFormat.
        /// </summary>
        public string SampleDataFormatNumber
        {
            get
            {
                return _sampleDataFormatNumber;
            }

            set
            {
                _sampleDataFormatNumber = value;
                RaisePropertyChanged("SampleDataFormatNumber");
            }
        }

        /// <summary>
        /// Text appended to the format letter as its precision; for example "3" with Number forms
        /// "n3", and 12345 then shows as "12,345.000" in en-US.
        /// </summary>
        public string DecimalPlaceText
        {
            get
            {
                return _decimalPlaceText;
            }

            set
            {
                _decimalPlaceText = value;
                RaisePropertyChanged("DecimalPlaceText");
            }
        }

        /// <summary>
        /// Expected to be one of the TypeItemList strings, which DecimalPlacesTextChanged and
        /// OKClick map to "c", "n" or "p"; any other text falls back to "n".
        /// </summary>
        public string TypeSelectedItem
        {
            get
            {
                return _typeSelectedItem;
            }

            set
            {
                _typeSelectedItem = value;
                RaisePropertyChanged("TypeSelectedItem");
            }
        }

        public Visibility NumberTabVisibility
        {
            get
            {
                return _numberTabVisibility;
            }

            set
            {
                _numberTabVisibility = value;
                RaisePropertyChanged("NumberTabVisibility");
            }
        }

        public Visibility DisplayTypeTabVisibility
        {
            get
            {
                return _displayTypeTabVisibility;
            }

            set
            {
                _displayTypeTabVisibility = value;
                RaisePropertyChanged("DisplayTypeTabVisibility");
            }
        }

        #endregion
        #region Method
        #region ClickCommand
        /// <summary>
        /// Applies the selections to SysPivotGridField and reports true through
        /// EventSetDialogResult.
        /// </summary>
        public RelayCommand OKClickCommand { get; set; }

        public RelayCommand CancelClickCommand { get; set; }

        /// <summary>
        /// Rebuilds SampleDataFormatNumber each time it runs, so the preview follows the
        /// decimal-place text.
        /// </summary>
        public RelayCommand DecimalPlacesTextChangedCommand { get; set; }

        /// <summary>
        /// Rebuilds the preview when the format type changes, keeping the same decimal count.
        /// </summary>
        public RelayCommand TypeSelectedValueChangedCommand { get; set; }
        #endregion
        #region Functions

        /// <summary>
        /// 建構式
        /// </summary>
        /// <param name="pivotGridFieldSetting"></param>
        public FieldSettingsDialogViewModel(PivotGridField pivotGridFieldSetting)
        {
            // Must be assigned first, because LoadStaticValue and the lines below all read it; a
            // null argument is caught inside LoadStaticValue but then throws out of the
            // constructor where SummaryType is read.
            SysPivotGridField = pivotGridFieldSetting;
            // The lists start empty because the DateTime, String and Count branches of
            // LoadStaticValue Add to them rather than replacing them.
            SummaryTypeList = new List<string>();
            SummaryDisplayTypeList = new List<string>();
            NumberCategoryList = new List<string>();
            // These exact strings are the ones the switches in DecimalPlacesTextChanged and
            // OKClick match on.
            TypeItemList = new List<string>() { "Number", "Currency", "Percentage" };

            OKClickCommand = new RelayCommand(OKClick);
            CancelClickCommand = new RelayCommand(CancelClick);
            DecimalPlacesTextChangedCommand = new RelayCommand(DecimalPlacesTextChanged);
            TypeSelectedValueChangedCommand = new RelayCommand(TypeSelectedValueChanged);
            // Default type, which LoadStaticValue overrides only when CellFormat contains "c", "n"
            // or "p".
            TypeSelectedItem = "Number";
            LoadStaticValue();
            // Selections are set after the lists are filled; ToString yields the enum member name,
            // which matches the names from Enum.GetNames.
            SummaryTypeListSelectedValue = SysPivotGridField.SummaryType.ToString();
            SummaryDisplayTypeListSelectedValue = SysPivotGridField.SummaryDisplayType.ToString();
            // A null or empty CellFormat formats with the general specifier and gives "12345".
            SampleDataFormatGeneral = 12345.ToString(SysPivotGridField.CellFormat);
            // "General" is the first entry LoadStaticValue adds, so this selection is in the list
            // on every path through it.
            NumberCategoryListSelectedValue = "General";
        }

        /// <summary>
        /// Reuses DecimalPlacesTextChanged, so switching to Percentage with "2" shows "1,234,500.00
        /// %" in en-US.
        /// </summary>
        private void TypeSelectedValueChanged()
        {
            try
            {
                DecimalPlacesTextChanged();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// 讀取靜態資料
        /// </summary>
        private void LoadStaticValue()
        {
            try
            {
                SourceFieldName = SysPivotGridField.Name;
                DisplayFieldName = SysPivotGridField.DisplayText;

                // Added before any branch, so every field type offers "General".
                NumberCategoryList.Add("General");
                // Stays hidden unless a branch below finds the field numeric.
                NumberTabVisibility = Visibility.Hidden;
                // Tag is read as an object[] whose first element is a type-name string; a Tag of
                // any other type, or an empty array, throws here or below, and the catch leaves
                // only "General" in the lists.
                var tag = (object[])SysPivotGridField.Tag;
                if (tag != null)
                {
                    if (tag[0] != null)
                    {
                        // Matches the exact type-name text. Int32, Double, Decimal and
                        // "System.Float" count as numeric; DateTime and String are not; any other
                        // name falls to the default case.
                        switch ((String)tag[0])
                        {
                            case "System.Float":
                            case "System.Double":
                            case "System.Decimal":
                            case "System.Int32":
                                {
                                    // Numeric fields get the Number category, a visible number
                                    // tab, a sample and decimal count taken from CellFormat, and
                                    // every summary option.
                                    NumberCategoryList.Add("Number");
                                    NumberTabVisibility = Visibility.Visible;
                                    SampleDataFormatNumber = 12345.ToString(SysPivotGridField.CellFormat);
                                    // The decimal count is the number of digits after the last
                                    // culture decimal separator. Example: a CellFormat of "n2"
                                    // gives "12,345.00" in an en-US culture, and "p2" gives
                                    // "1,234,500.00 %", so DecimalPlaceText becomes "2". With no
                                    // separator, as for "n0" giving "12,345", the count is "0".
                                    if (SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator) == -1)
                                        DecimalPlaceText = "0";
                                    else
                                        DecimalPlaceText = (SampleDataFormatNumber.Substring(SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))).Skip(1).TakeWhile(c => Char.IsDigit(c)).Count() + "";
                                    // Replaces the list rather than adding, so every
                                    // FieldSummaryType and FieldSummaryDisplayType name is
                                    // offered.
                                    SummaryTypeList = Enum.GetNames(typeof(FieldSummaryType)).ToList();
                                    SummaryDisplayTypeList = Enum.GetNames(typeof(FieldSummaryDisplayType)).ToList();
                                }
                                break;
                            case "System.DateTime":
                                {
                                    // DateTime fields get Date and Time categories, and Count with
                                    // Default display is the only summary choice.
                                    NumberCategoryList.Add("Date");
                                    NumberCategoryList.Add("Time");
                                    SummaryTypeList.Add("Count");
                                    SummaryDisplayTypeList.Add("Default");
                                }
                                break;
                            case "System.String":
                                {
                                    // String fields get a Text category, and Count with Default
                                    // display is the only summary choice.
                                    NumberCategoryList.Add("Text");
                                    SummaryTypeList.Add("Count");
                                    SummaryDisplayTypeList.Add("Default");
                                }
                                break;
                            default:
                                {
                                    // An unrecognised type name offers every summary option, but
                                    // the number tab stays hidden, so OKClick leaves CellFormat
                                    // alone.
                                    SummaryTypeList = Enum.GetNames(typeof(FieldSummaryType)).ToList();
                                    SummaryDisplayTypeList = Enum.GetNames(typeof(FieldSummaryDisplayType)).ToList();
                                }
                                break;
                        }
                    }
                    else
                    {
                        // With no type name, the field's current summary type decides: Count is
                        // treated as non-numeric, and the statistical types as numeric.
                        switch (SysPivotGridField.SummaryType)
                        {
                            case FieldSummaryType.Count:
                                {
                                    SummaryTypeList.Add("Count");
                                    SummaryDisplayTypeList.Add("Default");
                                }
                                break;
                            case FieldSummaryType.Sum:
                            case FieldSummaryType.Min:
                            case FieldSummaryType.Max:
                            case FieldSummaryType.Average:
                            case FieldSummaryType.StdDev:
                            case FieldSummaryType.StdDevp:
                            case FieldSummaryType.Var:
                            case FieldSummaryType.Varp:
                            case FieldSummaryType.Custom:
                                {
                                    NumberCategoryList.Add("Number");
                                    NumberTabVisibility = Visibility.Visible;
                                    // Same sample and decimal-count derivation as the typed
                                    // numeric branch.
                                    SampleDataFormatNumber = 12345.ToString(SysPivotGridField.CellFormat);
                                    if (SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator) == -1)
                                        DecimalPlaceText = "0";
                                    else
                                        DecimalPlaceText = (SampleDataFormatNumber.Substring(SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))).Skip(1).TakeWhile(c => Char.IsDigit(c)).Count() + "";
                                    SummaryTypeList = Enum.GetNames(typeof(FieldSummaryType)).ToList();
                                    SummaryDisplayTypeList = Enum.GetNames(typeof(FieldSummaryDisplayType)).ToList();
                                }
                                break;
                            // Any other summary type adds nothing, leaving both summary lists
                            // empty.
                            default:
                                break;
                        }
                    }
                }
                else
                {
                    // A field with no Tag at all is treated as numeric, with the full option
                    // lists.
                    NumberCategoryList.Add("Number");
                    NumberTabVisibility = Visibility.Visible;
                    // Same sample and decimal-count derivation as the typed numeric branch.
                    SampleDataFormatNumber = 12345.ToString(SysPivotGridField.CellFormat);
                    if (SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator) == -1)
                        DecimalPlaceText = "0";
                    else
                        DecimalPlaceText = (SampleDataFormatNumber.Substring(SampleDataFormatNumber.LastIndexOf(System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))).Skip(1).TakeWhile(c => Char.IsDigit(c)).Count() + "";
                    SummaryTypeList = Enum.GetNames(typeof(FieldSummaryType)).ToList();
                    SummaryDisplayTypeList = Enum.GetNames(typeof(FieldSummaryDisplayType)).ToList();
                }
                // Infers the type from letters in CellFormat; the checks run in order and the last
                // match wins, so "c2" gives Currency, "p2" gives Percentage, and a format
                // containing both "n" and "p" ends as Percentage.
                if (!String.IsNullOrWhiteSpace(SysPivotGridField.CellFormat))
                {
                    if (SysPivotGridField.CellFormat.ToLower().Contains("c"))
                    {
                        TypeSelectedItem = "Currency";
                    }
                    if (SysPivotGridField.CellFormat.ToLower().Contains("n"))
                    {
                        TypeSelectedItem = "Number";
                    }
                    if (SysPivotGridField.CellFormat.ToLower().Contains("p"))
                    {
                        TypeSelectedItem = "Percentage";
                    }
                }
            }
            catch (Exception ex)
            {
                // The error is shown and the lists stay as far as they were filled; the
                // constructor then carries on with its remaining assignments.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// 範本數字文字框值改變
        /// </summary>
        private void DecimalPlacesTextChanged()
        {
            try
            {
                String str = "n";
                // Maps the type to a .NET standard numeric format letter: c for currency, n for
                // number, p for percentage.
                switch (TypeSelectedItem)
                {
                    case "Currency":
                        str = "c";
                        break;
                    case "Number":
                        str = "n";
                        break;
                    case "Percentage":
                        str = "p";
                        break;
                    default:
                        str = "n";
                        break;
                }

                // An empty text uses precision 0, so Currency gives "$12,345" in en-US; a null
                // text is not empty and concatenates as nothing, leaving the bare letter and the
                // culture's default decimal count.
                if (DecimalPlaceText != String.Empty)
                    SampleDataFormatNumber = 12345.ToString(str + DecimalPlaceText);
                else
                    SampleDataFormatNumber = 12345.ToString(str + "0");

            }
            catch (Exception ex)
            {
                // A format string the runtime rejects is reported here, and the previous sample
                // stays on screen.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// 取消
        /// </summary>
        private void CancelClick()
        {
            try
            {
                // Reports a cancel without touching SysPivotGridField.
                if (EventSetDialogResult != null)
                    EventSetDialogResult(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// 確定
        /// </summary>
        private void OKClick()
        {
            try
            {
                // Enum.Parse throws on a null or unknown name; the catch then shows the error and
                // skips EventSetDialogResult. If only the display-type parse fails, SummaryType
                // has already been changed.
                SysPivotGridField.SummaryType = (FieldSummaryType)Enum.Parse(typeof(FieldSummaryType), SummaryTypeListSelectedValue);
                SysPivotGridField.SummaryDisplayType = (FieldSummaryDisplayType)Enum.Parse(typeof(FieldSummaryDisplayType), SummaryDisplayTypeListSelectedValue);
                // Only fields whose number tab is shown get a new CellFormat; others keep their
                // existing format.
                if (NumberTabVisibility == Visibility.Visible)
                {
                    String str = "n";
                    switch (TypeSelectedItem)
                    {
                        case "Currency":
                            str = "c";
                            break;
                        case "Number":
                            str = "n";
                            break;
                        case "Percentage":
                            str = "p";
                            break;
                        default:
                            str = "n";
                            break;
                    }
                    // Both groups store the same format, for example Number with "2" stores "n2";
                    // summary types not listed keep their CellFormat, and an empty
                    // DecimalPlaceText stores the bare letter, such as "n".
                    switch ((FieldSummaryType)Enum.Parse(typeof(FieldSummaryType), SummaryTypeListSelectedValue))
                    {
                        case FieldSummaryType.Sum:
                        case FieldSummaryType.Count:
                        case FieldSummaryType.Min:
                        case FieldSummaryType.Max:
                        case FieldSummaryType.Custom:
                            SysPivotGridField.CellFormat = str + DecimalPlaceText;
                            break;
                        case FieldSummaryType.Average:
                        case FieldSummaryType.StdDev:
                        case FieldSummaryType.StdDevp:
                        case FieldSummaryType.Var:
                        case FieldSummaryType.Varp:
                            SysPivotGridField.CellFormat = str + DecimalPlaceText;
                            break;
                    }
                }
                // Reached only after every assignment above succeeded.
                if (EventSetDialogResult != null)
                    EventSetDialogResult(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #endregion
    }
}
