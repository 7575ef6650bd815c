/*
 * Backs a screen for maintaining depreciation methods. It loads the list through
 * DepreciationMethodDB, narrows it by search text and an inactive toggle, and drives an add/edit
 * form and a per-year percentage picker through events the view subscribes to. The form's fields
 * read and write one working entity that is kept for the life of the view model. Setting any of
 * the six method flags clears the numeric fields, recomputes which edit boxes are enabled and
 * re-checks whether OK can be pressed. Saving stamps the chosen flag onto that entity, fills even
 * per-year rows for Variable when none exist, writes through the repository, closes the form and
 * reloads the list.
 */
namespace Palladium.ViewModels.FixedAssets
{
    using GalaSoft.MvvmLight.Command;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.FixedAssets;
    using Palladium.Entities;
    using Palladium.Common.Helpers;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.Entities.CommonEntity;
    using Palladium.DataAccess.Repository.ControlPanel;

    public class DepreciationMethodViewModel : BaseViewModel
    {
        #region "Variables"
        /// <summary>
        /// Repository used for loading the list, reading per-year rows, saving and deleting.
        /// </summary>
        DepreciationMethodDB _depreciationMethodDB;
        /// <summary>
        /// Working entity behind the Code, Description and numeric form properties. It is created
        /// once and overwritten field by field in OpenAddForm rather than replaced, so it is also
        /// what SaveDepreciationMethod sends.
        /// </summary>
        DepreciationMethodEntity _depreciationMethodEntity;
        DepreciationMethodEntity _selectedItem;
        /// <summary>
        /// List shown on screen. FilteredData and FilterActiveRecords always rebuild it from
        /// _depreciationMethodsData, never from itself.
        /// </summary>
        ObservableCollection<DepreciationMethodEntity> _depreciationMethodEntities;
        /// <summary>
        /// Full list from the last load, kept so that filters can be reapplied without going back
        /// to the repository.
        /// </summary>
        ObservableCollection<DepreciationMethodEntity> _depreciationMethodsData;
        /// <summary>
        /// Per-year percentage rows. They are only loaded from the repository, and only generated
        /// on save, when the Variable method is chosen.
        /// </summary>
        ObservableCollection<DepreciationMethodYearEntity> _depreciationMethodYearData;
        /// <summary>
        /// The six method flags. OpenAddForm sets at most one of them true, and
        /// SaveDepreciationMethod takes the first true flag in this order.
        /// </summary>
        bool _straightLine;
        bool _equalAllowance;
        bool _reducingBalance;
        bool _immediateWriteOff;
        bool _variable;
        bool _depreciation;
        bool _isPercentageEditEnable;
        bool _isNoOfYearsEditEnable;
        bool _isInitPercentageEditEnable;
        bool _isYearsButtonEnable;
        bool _isOkEnable;
        bool _isCodeEnabled;
        string _searchText;
        /// <summary>
        /// When false, the displayed list keeps only entries whose Isactive is false. When true,
        /// every loaded entry is shown.
        /// </summary>
        bool _isInActive;
        CompanyOptionsDB _companyOptionsDB;
        /// <summary>
        /// Company options. Only the first element is read, in MakeValuesEditboxEnableDisable.
        /// </summary>
        ObservableCollection<CoOptEntity> _companyOptions;

        #endregion

        #region "Properties"

        public ObservableCollection<DepreciationMethodEntity> DepreciationMethodEntities
        {
            get
            {
                return _depreciationMethodEntities;
            }
            set
            {
                _depreciationMethodEntities = value;
                RaisePropertyChanged(() => DepreciationMethodEntities);
            }
        }

        public ObservableCollection<DepreciationMethodEntity> DepreciationMethodsData
        {
            get
            {
                return _depreciationMethodsData;
            }
            set
            {
                _depreciationMethodsData = value;
                RaisePropertyChanged(() => DepreciationMethodsData);
            }
        }

        public ObservableCollection<DepreciationMethodYearEntity> DepreciationMethodYearData
        {
            get
            {
                return _depreciationMethodYearData;
            }
            set
            {
                _depreciationMethodYearData = value;
                RaisePropertyChanged(() => DepreciationMethodYearData);
            }
        }

        public DepreciationMethodEntity SelectedItem
        {
            get
            {
                return _selectedItem;
            }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
            }
        }
        public string Code
        {
            // Both the getter and the setter trim, so the stored code carries no surrounding
            // spaces and MakeOkEnable's empty check sees the trimmed value.
            get { return _depreciationMethodEntity.Code.Trim(); }
            set
            {
                _depreciationMethodEntity.Code = value.Trim();
                RaisePropertyChanged(() => Code);
                MakeOkEnable();
            }
        }
        public string Description
        {
            get { return _depreciationMethodEntity.Description; }
            set
            {
                _depreciationMethodEntity.Description = value;
                RaisePropertyChanged(() => Description);
                MakeOkEnable();
            }
        }
        public int CalculationMethod
        {
            get { return _depreciationMethodEntity.CalculationMethod; }
            set
            {
                _depreciationMethodEntity.CalculationMethod = value;
                RaisePropertyChanged(() => CalculationMethod);
            }
        }
        public decimal Percentage
        {
            get { return _depreciationMethodEntity.Percentage; }
            set
            {
                _depreciationMethodEntity.Percentage = value;
                RaisePropertyChanged(() => _depreciationMethodEntity.Percentage);
                MakeOkEnable();
            }
        }
        public decimal Years
        {
            get { return _depreciationMethodEntity.Years; }
            set
            {
                // Nothing happens when the value is unchanged. When it changes,
                // PercentageCalculation makes Percentage follow Years for Straight Line and Equal
                // Allowance; for example, 5 years gives 20.
                if (_depreciationMethodEntity.Years != value)
                {
                    _depreciationMethodEntity.Years = value;
                    RaisePropertyChanged(() => Years);
                    MakeOkEnable();
                    PercentageCalculation();
                }
            }
        }
        public decimal InitialPercentage
        {
            get { return _depreciationMethodEntity.InitialPercentage; }
            set
            {
                _depreciationMethodEntity.InitialPercentage = value;
                RaisePropertyChanged(() => _depreciationMethodEntity.InitialPercentage);
                MakeOkEnable();
            }
        }
        public bool Isactive
        {
            get { return _depreciationMethodEntity.Isactive; }
            set
            {
                _depreciationMethodEntity.Isactive = value;
                RaisePropertyChanged(() => Isactive);
            }
        }

        /// <summary>
        /// Each method flag setter runs even when the flag is set to false. It zeroes Years,
        /// InitialPercentage and Percentage, then recomputes the edit-box enables and the OK state,
        /// in that order, so the checks see the cleared values.
        /// </summary>
        public bool StraightLine
        {
            get { return _straightLine; }
            set
            {
                _straightLine = value;
                RaisePropertyChanged(() => StraightLine);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();
            }
        }

        public bool EqualAllowance
        {
            get { return _equalAllowance; }
            set
            {
                _equalAllowance = value;
                RaisePropertyChanged(() => EqualAllowance);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();

            }
        }

        public bool ReducingBalance
        {
            get { return _reducingBalance; }
            set
            {
                _reducingBalance = value;
                RaisePropertyChanged(() => ReducingBalance);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();

            }
        }

        public bool ImmediateWriteOff
        {
            get { return _immediateWriteOff; }
            set
            {
                _immediateWriteOff = value;
                RaisePropertyChanged(() => ImmediateWriteOff);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();
            }
        }

        public bool Variable
        {
            get { return _variable; }
            set
            {
                _variable = value;
                RaisePropertyChanged(() => Variable);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();
            }
        }
        public bool Depreciation
        {
            get { return _depreciation; }
            set
            {
                _depreciation = value;
                RaisePropertyChanged(() => Depreciation);
                ClearEditValues();
                MakeValuesEditboxEnableDisable();
                MakeOkEnable();

            }
        }
        public bool IsPercentageEditEnable
        {
            get { return _isPercentageEditEnable; }
            set
            {
                _isPercentageEditEnable = value;
                RaisePropertyChanged(() => IsPercentageEditEnable);
            }
        }
        public bool IsNoOfYearsEditEnable
        {
            get { return _isNoOfYearsEditEnable; }
            set
            {
                _isNoOfYearsEditEnable = value;
                RaisePropertyChanged(() => IsNoOfYearsEditEnable);

            }
        }
        public bool IsInitPercentageEditEnable
        {
            get { return _isInitPercentageEditEnable; }
            set
            {
                _isInitPercentageEditEnable = value;
                RaisePropertyChanged(() => IsInitPercentageEditEnable);

            }
        }
        public bool IsYearsButtonEnable
        {
            get { return _isYearsButtonEnable; }
            set
            {
                _isYearsButtonEnable = value;
                RaisePropertyChanged(() => IsYearsButtonEnable);

            }
        }
        public bool IsOkEnable
        {
            get { return _isOkEnable; }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }
        public bool IsCodeEnabled
        {
            get { return _isCodeEnabled; }
            set
            {
                _isCodeEnabled = value;
                RaisePropertyChanged(() => IsCodeEnabled);
            }
        }
        /// <summary>
        /// Every change rebuilds the displayed list through FilteredData.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                FilteredData();
            }
        }
        public bool IsInActive
        {
            get { return _isInActive; }
            set
            {
                _isInActive = value;
                RaisePropertyChanged(() => IsInActive);
            }
        }

        #endregion
        #region "Commands"
        /// <summary>
        /// The bool argument selects the mode: true edits SelectedItem, false opens a blank form.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand OpenDepMethodYearPickerCommand { get; set; }
        public RelayCommand FilterActiveRecordsCommand { get; set; }

        #endregion

        #region "Events"
        /// <summary>
        /// The view opens and closes its windows in response to these events. Each event is raised
        /// only when it has a subscriber.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Built anew each time the year picker opens; the view reads it when
        /// eventOpenDepMethodYearPickerForm fires.
        /// </summary>
        public DepreciationMethodYearViewModel DepreciationMethodYearViewModelObj;
        public delegate void dlgtOpenDepMethodYearPickerForm();
        public event dlgtOpenDepMethodYearPickerForm eventOpenDepMethodYearPickerForm;

        #endregion
        #region "Constructor"
        /// <summary>
        /// GetCompanyOptions and GetDepreciationMethod are async void, so the constructor returns
        /// before either load has completed.
        /// </summary>
        public DepreciationMethodViewModel()
        {
            _companyOptionsDB = new CompanyOptionsDB();
            _depreciationMethodDB = new DepreciationMethodDB();
            // The working entity must exist before any form property is read, because those
            // properties dereference it.
            _depreciationMethodEntity = new DepreciationMethodEntity();
            DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>();
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SaveCommand = new RelayCommand(SaveDepreciationMethod);
            DeleteCommand = new RelayCommand(DeleteDepreciationMethod);
            OpenDepMethodYearPickerCommand = new RelayCommand(OpenDepMethodYearPickerClick);
            FilterActiveRecordsCommand = new RelayCommand(FilterActiveRecords);
            GetCompanyOptions();
            GetDepreciationMethod(true);
        }

        #endregion

        #region "Functions"

        /// <summary>
        /// In edit mode with no selection the method returns without raising eventOpenAddForm, so
        /// no form opens.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            // The code stays editable for new entries and is locked in edit mode, because the code
            // is the key used for the year lookup and for delete.
            IsCodeEnabled = true;
            if (isEditForm)
            {
                if (SelectedItem != null)
                {
                    IsCodeEnabled = false;
                    Code = SelectedItem.Code;
                    Description = SelectedItem.Description;
                    // The flags are assigned before the numeric fields because each flag setter
                    // zeroes Years, InitialPercentage and Percentage. Copying the numbers first
                    // would lose them.
                    StraightLine = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.StraightLine;
                    EqualAllowance = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.EqualAllowance;
                    ReducingBalance = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.ReducingBalance;
                    ImmediateWriteOff = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.ImmediateWriteOff;
                    Variable = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.Variable;
                    Depreciation = SelectedItem.CalculationMethod == (int)AssetEnums.DepreciationCalcMethodEnum.Depreciation;
                    CalculationMethod = SelectedItem.CalculationMethod;
                    Percentage = SelectedItem.Percentage;
                    Isactive = SelectedItem.Isactive;
                    // Years is copied after Percentage. For Straight Line and Equal Allowance with
                    // non-zero years, the Years setter therefore replaces the copied percentage
                    // with 100 / Years; for example, 4 years shows 25.
                    Years = SelectedItem.Years;
                    InitialPercentage = SelectedItem.InitialPercentage;
                    // Rows are reset for every edit and refilled only for Variable. A null result
                    // from the repository leaves the collection empty.
                    DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>();
                    if (Variable)
                    {
                        var result = _depreciationMethodDB.GetDepreciationMethodYears(SelectedItem.Code);
                        if (result != null)
                        {
                            DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>(result);
                        }
                    }

                    //Raise an event to open add form
                    if (eventOpenAddForm != null)
                        eventOpenAddForm(isEditForm);
                }
                else
                    return;
            }
            else
            {
                //Reset all values to default values
                Code = string.Empty;
                Description = string.Empty;
                // New entries start with no method, zero values and Isactive false.
                CalculationMethod = 0;
                Percentage = decimal.Zero;
                Isactive = false;
                Years = decimal.Zero;
                InitialPercentage = decimal.Zero;
                DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>();
                // The chained assignment sets each flag to false in turn. Each one re-runs the
                // clear, enable and OK checks, so OK ends disabled because no method is chosen.
                StraightLine = EqualAllowance = ReducingBalance = ImmediateWriteOff = Variable = Depreciation = false;

                //Raise an event to open add form
                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm);
            }
        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }

        /// <summary>
        /// Errors from the repository are shown in a dialog rather than thrown, since an async void
        /// method has no caller to catch them.
        /// </summary>
        public async void GetDepreciationMethod(bool isFirstTime = false)
        {
            try
            {
                var result = await _depreciationMethodDB.GetDepreciationMethod();
                DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(result);
                if (DepreciationMethodEntities.Count > 0)
                {
                    foreach (var item in DepreciationMethodEntities)
                    {
                        // The stored integer is cast to the calculation-method enum to get the
                        // display text for each row.
                        item.CalculationMethodDescription = CommonFunctions.GetDescription((AssetEnums.DepreciationCalcMethodEnum)item.CalculationMethod);
                    }
                }

                // The full list is copied before the inactive filter is applied, so later toggles
                // and searches can rebuild from it.
                DepreciationMethodsData = new ObservableCollection<DepreciationMethodEntity>(DepreciationMethodEntities);
                if (!IsInActive)
                    DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(DepreciationMethodsData.Where(x => x.Isactive == false).ToList());
                // The first displayed entry is selected after each load, or nothing when the list
                // is empty.
                SelectedItem = DepreciationMethodEntities.Count > 0 ? DepreciationMethodEntities.FirstOrDefault() : null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// If no flag is set, the entity keeps whatever CalculationMethod it already held.
        /// </summary>
        public async void SaveDepreciationMethod()
        {
            //Assign the appropriate method to the entity
            if (StraightLine)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.StraightLine;
            else if (EqualAllowance)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.EqualAllowance;
            else if (ReducingBalance)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.ReducingBalance;
            else if (ImmediateWriteOff)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.ImmediateWriteOff;
            else if (Variable)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.Variable;
            else if (Depreciation)
                _depreciationMethodEntity.CalculationMethod = (int)AssetEnums.DepreciationCalcMethodEnum.Depreciation;

            //Some default values when variable is selected
            if (Variable)
            {
                // Rows already present, whether loaded in OpenAddForm or set by the picker, are
                // saved as they are. Rows are generated only when the collection is empty and
                // Years is positive.
                if (DepreciationMethodYearData.Count == 0 && Years > decimal.Zero)
                {
                    // With no per-year rows, Variable gets an even split rounded to the 4 decimals
                    // the rows are stored with, and the last year takes the remainder. For example,
                    // 4 years gives 25 per year and 3 years gives 33.3333, 33.3333 and 33.3334.
                    decimal perct = Math.Round(new decimal(100) / Years, 4);
                    for (int i = 1; i <= Years; i++)
                    {
                        DepreciationMethodYearData.Add(new DepreciationMethodYearEntity { Code = Code, YearNumber = i, Percentage = (i == Years) ? 100 - perct * (Years - 1) : perct });
                    }
                }
            }

            try
            {
                // The year rows are passed for every method, not only Variable.
                await _depreciationMethodDB.SaveDepreciationMethod(_depreciationMethodEntity, DepreciationMethodYearData);
                // The form is closed and the list reloaded only after a successful save. On
                // failure the error dialog shows and the form stays open.
                CloseAddForm();
                GetDepreciationMethod();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Deletion needs a selection and a Yes answer to the confirmation. The record is deleted
        /// by its code.
        /// </summary>
        public async void DeleteDepreciationMethod()
        {
            try
            {
                if (SelectedItem != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;

                    await _depreciationMethodDB.DeleteDepreciationMethod(SelectedItem.Code);
                    // The entry is removed from both the full list and the displayed list here.
                    DepreciationMethodsData?.Remove(SelectedItem);
                    DepreciationMethodEntities.Remove(SelectedItem);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// All four enables are first cleared, then turned on by method. Straight Line, Equal
        /// Allowance and Variable get years and initial percentage, and Variable also gets the year
        /// picker. Reducing Balance gets percentage and initial percentage. Immediate Write Off and
        /// Depreciation get none.
        /// </summary>
        public void MakeValuesEditboxEnableDisable()
        {
            IsPercentageEditEnable = IsNoOfYearsEditEnable = IsInitPercentageEditEnable = IsYearsButtonEnable = false;
            if (StraightLine || EqualAllowance || Variable)
            {
                IsInitPercentageEditEnable = IsNoOfYearsEditEnable = true;
                if (Variable)
                    IsYearsButtonEnable = true;
            }
            else if (ReducingBalance)
            {
                // Reducing Balance is accepted only when the first company option's
                // DepreciationCalculationMethod is 1. Otherwise the flag is reset to false, and
                // that setter runs this method again, leaving every box disabled.
                if (_companyOptions[0].DepreciationCalculationMethod != 1)
                {
                    ReducingBalance = false;
                    return;
                }
                else
                    IsInitPercentageEditEnable = IsPercentageEditEnable = true;
            }
        }

        public async void GetCompanyOptions()
        {
            // _companyOptions is assigned only once this load completes.
            var result = await _companyOptionsDB.GetCompanyOptions();
            _companyOptions = new ObservableCollection<CoOptEntity>(result);
        }

        /// <summary>
        /// OK needs a code, a description and one chosen method, then a method-specific check.
        /// Immediate Write Off and Depreciation need nothing more; for example, Variable with Years
        /// 0 stays disabled.
        /// </summary>
        public void MakeOkEnable()
        {
            // Starting from false means any failed check leaves the button disabled.
            IsOkEnable = false;

            //Check Save Enabling
            if (!string.IsNullOrEmpty(Code) && !string.IsNullOrEmpty(Description))
                if (StraightLine || EqualAllowance || ReducingBalance || ImmediateWriteOff || Variable || Depreciation)
                {
                    IsOkEnable = true;
                    if (StraightLine)
                    {
                        // The percentage test counts only when IsPercentageEditEnable is true.
                        // MakeValuesEditboxEnableDisable and PercentageCalculation never set it
                        // for Straight Line, so Years > 0 decides.
                        if (IsPercentageEditEnable && Percentage <= decimal.Zero)
                            IsOkEnable = false;
                        if (IsNoOfYearsEditEnable && Years <= decimal.Zero)
                            IsOkEnable = false;
                    }

                    else if (EqualAllowance)
                    {
                        if (Years <= decimal.Zero)
                            IsOkEnable = false;
                    }

                    else if (ReducingBalance)
                    {
                        if (Percentage <= decimal.Zero)
                            IsOkEnable = false;
                    }

                    else if (Variable)
                    {
                        if (Years <= decimal.Zero)
                            IsOkEnable = false;
                    }
                }
        }

        public void OpenDepMethodYearPickerClick()
        {
            // The picker needs at least two years; for example, Years 1 shows the message and
            // opens nothing.
            if (Years < 2)
            {
                MessageBox.Show(string.Format("Unable to edit Year Percentages as the duration is only {0}", Years), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return;
            }
            DepreciationMethodYearViewModelObj = new DepreciationMethodYearViewModel(Code, Years);
            //Check data in depreciationmethodmodel
            if (DepreciationMethodYearData != null && DepreciationMethodYearData.Count == (int)Years)
            {
                DepreciationMethodYearViewModelObj.DepreciationMethodYearData = new ObservableCollection<DepreciationMethodYearEntity>(DepreciationMethodYearData);
                DepreciationMethodYearViewModelObj.MakeOkButtonEnableDisable();
            }
            else
                DepreciationMethodYearViewModelObj.GetYearData();

            if (eventOpenDepMethodYearPickerForm != null)
                eventOpenDepMethodYearPickerForm();

        }

        /// <summary>
        /// The chained assignment runs right to left: Percentage, then InitialPercentage, then
        /// Years. The Years setter acts only if Years was non-zero.
        /// </summary>
        public void ClearEditValues()
        {
            Years = InitialPercentage = Percentage = decimal.Zero;
        }

        /// <summary>
        /// Percentage is left unrounded; for example, 3 years gives 33.333…. When Years is zero,
        /// Percentage is left unchanged.
        /// </summary>
        public void PercentageCalculation()
        {
            if (StraightLine || EqualAllowance)
            {
                IsPercentageEditEnable = false;
                if (Years > decimal.Zero)
                    Percentage = new decimal(100) / Convert.ToDecimal(Years);
            }
        }

        public void FilteredData()
        {
            // A null, empty or whitespace-only search is treated as no search and falls through to
            // the unfiltered branch.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                if (DepreciationMethodsData != null && DepreciationMethodsData.Count > 0)
                {
                    IEnumerable<DepreciationMethodEntity> dataset;
                    if (!IsInActive)
                        dataset = DepreciationMethodsData.Where(x => x.Isactive == false);
                    else
                        dataset = DepreciationMethodsData;

                    // The match is a case-insensitive substring test on code or description,
                    // applied within the inactive-filtered set. For example, "sl" matches the code
                    // "SL5".
                    DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(dataset.Where(t => t.Code.ToLower().Contains(SearchText.ToLower())
                                                                                                 || t.Description.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else if (DepreciationMethodsData != null)
            {
                IEnumerable<DepreciationMethodEntity> dataset;
                if (!IsInActive)
                    dataset = DepreciationMethodsData.Where(x => x.Isactive == false);
                else
                    dataset = DepreciationMethodsData;

                DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(dataset);
            }
        }

        /// <summary>
        /// Clearing SearchText already rebuilds the list through FilteredData with the new toggle
        /// value. The rebuild below then produces the same set again.
        /// </summary>
        public void FilterActiveRecords()
        {
            IsInActive = !IsInActive;
            SearchText = string.Empty;
            if (DepreciationMethodsData == null) return;
            if (IsInActive)
            {
                DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(DepreciationMethodsData);
            }
            else
                DepreciationMethodEntities = new ObservableCollection<DepreciationMethodEntity>(DepreciationMethodsData.Where(x => x.Isactive == false));
        }

        #endregion
    }
}
