/*
 * Drives the inventory dimensions list and its add or edit form. At construction it loads all
 * dimensions, and OpenAddForm either copies the first selected dimension into a private working
 * entity or resets that entity for a new record. The form properties read and write through the
 * working entity, and several of them call GoodToGo to recompute IsValidSave. Saving first
 * requires at least one visible line with a positive default value. It then updates the rounding
 * data and builds a fresh entity, which it inserts or updates depending on IsInVDimensionEditMode,
 * and on success it closes the form and reloads the list. Opening and closing forms happens only
 * through events that the view subscribes to.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Windows;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.Inventory
{
    /// <summary>
    /// Defines member fields, properties and functions that correlates with Inventory Dimensions form
    /// </summary>
    public class InvDimensionViewModel : BaseViewModel
    {
        #region EventHandlers

        /// <summary>
        /// Button Commands to open, save, delete and close Inventory Dimensions
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand CloseAddEditInvDimensionFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region  Declaration

        private ObservableCollection<InvDimensionEntity> _invDimensionEntities;
        /// <summary>
        /// Holds the rows picked in the list: edit uses the first of them, and delete removes all
        /// of them.
        /// </summary>
        private ObservableCollection<InvDimensionEntity> _selectedInvDimensionEntities;
        private InvDimensionEntity _InvDimensionEntity;
        private InvDimensionEntity _selectedInvDimension;
        private InvDimensionDB _invDimensiondb;
        private ObservableCollection<InvDimensionLineEntity> _invLineDimensionEntities;
        private bool _isValidSave;
        #endregion

        #region  Constructor

        public InvDimensionViewModel()
        {
            _invDimensiondb = new InvDimensionDB();
            InvDimensionEntities = new ObservableCollection<InvDimensionEntity>();
            SelectedInvDimensionEntities = new ObservableCollection<InvDimensionEntity>();
            SelectedInvDimensionEntities.CollectionChanged += SelectedInvDimensionEntities_CollectionChanged;
            invDimensionEntity = new InvDimensionEntity();
            InvLineDimensionEntities = new ObservableCollection<InvDimensionLineEntity>();
            RefreshForm();
            IsValidSave = false;
            //Initialize CommandHandlers
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SaveCommand = new RelayCommand(SaveInvDimensions);
            DeleteCommand = new RelayCommand(DeleteInvDimensions);
            CloseAddEditInvDimensionFormCommand = new RelayCommand(CloseAddEditInvDimensionForm);
        }

        private void SelectedInvDimensionEntities_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
        }

        #endregion

        #region  Properties

        public ObservableCollection<InvDimensionEntity> InvDimensionEntities
        {
            get { return _invDimensionEntities; }
            set
            {
                _invDimensionEntities = value;
                RaisePropertyChanged(() => InvDimensionEntities);
            }
        }

        public ObservableCollection<InvDimensionEntity> SelectedInvDimensionEntities
        {
            get
            {
                return _selectedInvDimensionEntities;
            }
            set
            {
                _selectedInvDimensionEntities = value;
                RaisePropertyChanged(() => SelectedInvDimensionEntities);
            }
        }

        /// <summary>
        /// Working copy behind DimProCode, Description, IsAutoInvoke, RoundingDecimals and
        /// IsInactive; the constructor creates it and nothing in the class replaces it, so opening
        /// the form again overwrites the same instance.
        /// </summary>
        private InvDimensionEntity invDimensionEntity
        {
            get { return _InvDimensionEntity; }
            set
            {
                _InvDimensionEntity = value;
                RaisePropertyChanged(() => invDimensionEntity);
            }
        }

        public InvDimensionEntity SelectedInvDimension
        {
            get { return _selectedInvDimension; }
            set
            {
                _selectedInvDimension = value;
                RaisePropertyChanged(() => SelectedInvDimension);
            }
        }

        public string DimProCode
        {
            get { return invDimensionEntity.DimProCode; }
            set
            {
                invDimensionEntity.DimProCode = value;
                RaisePropertyChanged("DimProCode");
                GoodToGo();
            }
        }
        /// <summary>
        /// Set only when the edit form opens, to the code the record had then, so an update
        /// receives it next to a DimProCode the user may have changed.
        /// </summary>
        public string oldDimProCode;
        public string Description
        {
            get { return invDimensionEntity.Description; }
            set
            {
                invDimensionEntity.Description = value;
                RaisePropertyChanged("Description");
                GoodToGo();
            }
        }

        public bool IsAutoInvoke
        {
            get { return invDimensionEntity.IsAutoInvoke; }
            set
            {
                invDimensionEntity.IsAutoInvoke = value;
                RaisePropertyChanged("IsAutoInvoke");
            }
        }

        public int RoundingDecimals
        {
            get { return invDimensionEntity.RoundingDecimals; }
            set
            {
                invDimensionEntity.RoundingDecimals = value;
                RaisePropertyChanged("RoundingDecimals");
                GoodToGo();
            }
        }

        public bool IsInactive
        {
            get { return invDimensionEntity.IsInactive; }
            set
            {
                invDimensionEntity.IsInactive = value;
                RaisePropertyChanged("IsInactive");
            }
        }

        public ObservableCollection<InvDimensionLineEntity> InvLineDimensionEntities
        {
            get { return _invLineDimensionEntities; }
            set
            {
                _invLineDimensionEntities = value;
                RaisePropertyChanged(() => InvLineDimensionEntities);
            }
        }

        /// <summary>
        /// A plain field with no change notification, set by OpenAddForm and read only when saving.
        /// </summary>
        public bool IsInVDimensionEditMode = false;

        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        #endregion

        #region  Functions

        public event dlgtOpenAddForm eventOpenAddForm;

        public event dlgtCloseAddForm eventCloseAddForm;

        public delegate void dlgtOpenAddForm(bool isEdit);

        public delegate void dlgtCloseAddForm();

        public event DlgtCloseInvDimensionAddEditForm EventCloseInvDimensionAddEditForm;

        public delegate void DlgtCloseInvDimensionAddEditForm();

        /// <summary>
        /// Gets a list of Inventory Dimensions
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                // Replaces the whole collection, so the list selection bound to the old items has
                // to be rebuilt by the view.
                var list = await _invDimensiondb.GetInvDimensionsList();
                InvDimensionEntities = new ObservableCollection<InvDimensionEntity>(list);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void DeleteInvDimensions()
        {
            try
            {
                if (SelectedInvDimensionEntities == null || SelectedInvDimensionEntities.Count == 0)
                {
                    return;
                }
                else if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }

                // Deletes run one at a time from the last selected row to the first, and the Count
                // check skips an index if the selection has shrunk while an awaited delete was
                // running.
                for (int i = SelectedInvDimensionEntities.Count - 1; i >= 0; i--)
                {
                    if (SelectedInvDimensionEntities.Count > i)
                        await _invDimensiondb.DeleteInvDimension(SelectedInvDimensionEntities[i].DimProCode);
                }

                // Not awaited: the reload starts and shows its own errors.
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        private async void SaveInvDimensions()
        {
            bool result = true;
            try
            {
                int visibleValues = 0, countValues = 0;
                // Only lines with a positive DefaultValue count; for example, lines with values 5
                // (visible) and 0 (visible) give visibleValues 1, while 5 (hidden) and 0 (visible)
                // give 0 and the save is refused.
                for (int i = 0; i < InvLineDimensionEntities.Count; i++)
                {
                    if (InvLineDimensionEntities.ElementAt(i).DefaultValue > 0)
                    {
                        countValues += 1;
                        if (InvLineDimensionEntities.ElementAt(i).IsVisible == true)
                            visibleValues += 1;
                    }
                }
                if (visibleValues == 0)
                {
                    // Thrown into the catch below, which shows the message and sets result to
                    // false, so the form stays open and nothing is written.
                    throw new InvalidUserOperationException("At Least One Line Must Be Set As Visible.");
                }
                // Not awaited: it returns at its first await, so it runs ahead of the insert or
                // update below, and any error it hits goes to its own dialog, not to this method's
                // catch.
                UpdateINVTable(DimProCode, RoundingDecimals);
                // A new entity is built instead of passing the working copy, and it carries the
                // old code along for updates.
                var dimensionsEntity = new InvDimensionEntity()
                {
                    DimProCode = DimProCode,
                    Description = Description,
                    IsAutoInvoke = IsAutoInvoke,
                    RoundingDecimals = RoundingDecimals,
                    IsInactive = IsInactive,
                    OldDimProCode = oldDimProCode
                };

                if (IsInVDimensionEditMode)
                    await _invDimensiondb.UpdateInvDimensionData(dimensionsEntity, InvLineDimensionEntities);
                else
                    await _invDimensiondb.InsertInvDimensionData(dimensionsEntity, InvLineDimensionEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                result = false;
            }

            // Closing and reloading happen only after a save that threw nothing.
            if (result)
            {
                CloseAddForm();
                RefreshForm();
            }
        }

        public void OpenAddForm(bool isEditForm)
        {
            // In edit mode with nothing selected, the mode is set but no event is raised, so no
            // form opens.
            if (isEditForm)
            {
                IsInVDimensionEditMode = true;
                if (SelectedInvDimensionEntities.Count() > 0)
                {
                    // Each setter call here also runs GoodToGo against whichever line collection
                    // is loaded at that moment.
                    DimProCode = SelectedInvDimensionEntities[0].DimProCode;
                    Description = SelectedInvDimensionEntities[0].Description;
                    IsAutoInvoke = SelectedInvDimensionEntities[0].IsAutoInvoke;
                    RoundingDecimals = SelectedInvDimensionEntities[0].RoundingDecimals;
                    IsInactive = SelectedInvDimensionEntities[0].IsInactive;

                    oldDimProCode = SelectedInvDimensionEntities[0].DimProCode;
                    // Not awaited, so the form may open before the lines arrive; they show up
                    // later when InvLineDimensionEntities is replaced.
                    GetDimensionLines(SelectedInvDimensionEntities[0].DimProCode);
                    if (eventOpenAddForm != null)
                        eventOpenAddForm(isEditForm);
                }
            }
            else
            {
                IsInVDimensionEditMode = false;
                // Resets only the header values; the line collection is left as it is.
                DimProCode = string.Empty;
                Description = string.Empty;
                IsAutoInvoke = false;
                RoundingDecimals = 0;
                IsInactive = false;
                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm);
            }
        }

        /// <summary>
        /// Raises eventCloseAddForm, which is also what a successful save uses;
        /// CloseAddEditInvDimensionForm raises a separate event.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }

        public void CloseAddEditInvDimensionForm()
        {
            if (EventCloseInvDimensionAddEditForm != null)
                EventCloseInvDimensionAddEditForm();
        }

        //this is a bind blank row for a newlines entry
        public void BindBlankRowForLineDimension()
        {
            try
            {
                // Starts a new record's grid with one empty line, replacing any lines loaded
                // before.
                InvLineDimensionEntities = new ObservableCollection<InvDimensionLineEntity>();
                InvLineDimensionEntities.Add(new InvDimensionLineEntity());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        //enables the functionality of the save button based on the state of the form.
        public void GoodToGo()
        {
            try
            {
                // IsValidSave is recomputed only when DimProCode, Description or RoundingDecimals
                // is set, so editing grid lines alone does not change it in this class.
                if (string.IsNullOrEmpty(DimProCode))
                {
                    IsValidSave = false;
                }
                else if (string.IsNullOrEmpty(Description))
                {
                    IsValidSave = false;
                }
                else if (InvLineDimensionEntities == null)
                {
                    IsValidSave = false;
                }
                else if (InvLineDimensionEntities != null && InvLineDimensionEntities.Count() > 0)
                {
                    int count = 0;
                    for (int i = 0; i < InvLineDimensionEntities.Count; i++)
                    {

                        // A line counts when it has a description and a positive default value;
                        // for example, code "A", description "B" and one line "x" with value 2
                        // give count 1, so IsValidSave becomes true.
                        if (!string.IsNullOrEmpty(InvLineDimensionEntities.ElementAt(i).LineDesc)
                            && InvLineDimensionEntities.ElementAt(i).DefaultValue != 0
                            && InvLineDimensionEntities.ElementAt(i).DefaultValue > 0)
                            count++;
                    }
                    if (count == 0)
                    {
                        IsValidSave = false;
                    }
                    else
                    {
                        IsValidSave = true;
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void ValidateGridAddNewIfNeeded()
        {
            //Check if at least one row is still blank
            for (int i = 0; i < InvLineDimensionEntities.Count; i++)
            {
                // Any line still missing its description or holding a value of 0 or less stops
                // here, so a new line is added only once every existing line is filled in.
                if (string.IsNullOrEmpty(InvLineDimensionEntities.ElementAt(i).LineDesc)
                    || InvLineDimensionEntities.ElementAt(i).DefaultValue <= 0)
                    return;
            }

            //if the code reaches this part then its safe to add new row
            InvLineDimensionEntities.Insert(InvLineDimensionEntities.Count, new InvDimensionLineEntity());

            //sets the values of the newly added row to defaults
            int currentRow = InvLineDimensionEntities.Count - 1;
            // The new line starts with value 0 and hidden, so it counts neither for saving nor for
            // the visible-line check until the user fills it in.
            InvLineDimensionEntities[currentRow].DefaultValue = 0;
            InvLineDimensionEntities[currentRow].IsVisible = false;
        }


        private async void GetDimensionLines(string dimProCode)
        {
            try
            {
                var list = await _invDimensiondb.GetInvDimensionProLinesList(dimProCode);
                // Replaces the collection and leaves IsValidSave as it was, since GoodToGo is not
                // called here.
                InvLineDimensionEntities = new ObservableCollection<InvDimensionLineEntity>(list);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void UpdateINVTable(string dimProCode, int roundingDecimals)
        {
            try
            {
                // Sends the dimension code and rounding decimals on their own, separate from the
                // insert or update that follows.
                await _invDimensiondb.UpdateINVTableData(dimProCode, roundingDecimals);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion  
    }
}
