/*
 * Keeps an editable list of item descriptions with a blank row at the end for typing new entries.
 * Rows can be deleted one at a time or merged in from an Excel sheet. The import matches
 * descriptions case-insensitively, updates or appends rows, stamps each imported row with
 * LabelName and reports the counts. Save and Close write nothing themselves. They only set IsOk
 * and raise EventCloseForm, leaving DescriptionsEntities for whoever handles the close.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
namespace Palladium.ViewModels.ControlPanel
{
    public class ItemDescriptionBuilderDescriptionsViewModel : BaseViewModel
    {
        #region Private properties
        private InvItemDescriptionDB invItemDescriptionDB;
        #endregion

        #region Private Collection

        private ObservableCollection<InvItemDescriptionEntity> _descriptionsEntities;
        #endregion
        #region Private Entities
        private InvItemDescriptionEntity _selectedDescriptionsEntity;
        #endregion

        #region Public Collection
        /// <summary>
        /// Assigned only in the constructor. Import and delete change this same collection in
        /// place.
        /// </summary>
        public ObservableCollection<InvItemDescriptionEntity> DescriptionsEntities
        {
            get
            {
                return _descriptionsEntities;
            }

            set
            {
                _descriptionsEntities = value;
                RaisePropertyChanged(() => DescriptionsEntities);
            }
        }
        #endregion
        #region Public Entities
        public InvItemDescriptionEntity SelectedDescriptionsEntity
        {
            get
            {
                return _selectedDescriptionsEntity;
            }

            set
            {
                _selectedDescriptionsEntity = value;
                RaisePropertyChanged(() => SelectedDescriptionsEntity);
            }
        }
        #endregion

        #region Private Variables
        private string _labelName; 
        private string _oldLabelName;
        private string _searchText;
        #endregion

        #region Public Variables
        public string LabelName
        {
            get
            {
                return _labelName;
            }

            set
            {
                _labelName = value;
                RaisePropertyChanged(() => LabelName);
            }
        }

        public string OldLabelName
        {
            get
            {
                return _oldLabelName;
            }

            set
            {
                _oldLabelName = value;
                RaisePropertyChanged(() => OldLabelName);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
            }
        }

        /// <summary>
        /// Set to true by Save and false by Close, before EventCloseForm is raised, so a close
        /// handler already sees the outcome.
        /// </summary>
        public bool IsOk;
        #endregion

        #region Commands
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        #endregion

        #region C'tor
        public ItemDescriptionBuilderDescriptionsViewModel()
        {
            try
            {
                invItemDescriptionDB = new InvItemDescriptionDB();
                DescriptionsEntities = new ObservableCollection<InvItemDescriptionEntity>();
                SelectedDescriptionsEntity = new InvItemDescriptionEntity();
                #region RelayCommands
                DeleteCommand = new RelayCommand(DeleteClick);
                ImportFileCommand = new RelayCommand(ImportFileClick);
                SaveCommand = new RelayCommand(SaveClick);
                CloseCommand = new RelayCommand(CloseClick);
                #endregion
                LabelName = "";
                OldLabelName = "";
                // Starts the list with one blank row to type into.
                BlankRowForFieldTypeDetails();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #region Events Handler

        /// <summary>
        /// Raised only by ImportFileClick. The open event fires before the rows are processed. The
        /// update event receives an empty string after the import, on both the success and the
        /// failure path.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        public event DlgtCloseForm EventCloseForm;
        #endregion
        #region Delegates

        public delegate void DlgtCloseForm();
        public delegate void DlgtOpenProgressStatus();
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        #endregion

        #region Add Blank Row
        public void BlankRowForFieldTypeDetails()
        {
            try
            {
                // Appends an empty row when the list is empty or its last row has text. When the
                // last row is already blank nothing is added, so repeated calls never stack blank
                // rows. Example: ["Red"] becomes ["Red", ""], and a second call leaves it
                // unchanged.
                if (DescriptionsEntities.Count <= 0)
                {
                    if (DescriptionsEntities != null)
                    {
                        DescriptionsEntities.Add(new InvItemDescriptionEntity
                        {
                            Description = string.Empty,
                            DescriptionOLD = string.Empty
                        });
                    }
                }
                else
                {
                    if (CheckIsHasData(DescriptionsEntities.Last()))
                    {
                        DescriptionsEntities.Add(new InvItemDescriptionEntity
                        {
                            Description = string.Empty,
                            DescriptionOLD = string.Empty
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public bool CheckIsHasData(InvItemDescriptionEntity invItemDescriptionEntity)
        {
            try
            {
                // True only for a non-null entity whose Description has a non-whitespace
                // character, so "  " counts as empty.
                if (invItemDescriptionEntity == null)
                {
                    return false;
                }
                if (!string.IsNullOrWhiteSpace(invItemDescriptionEntity.Description))
                {
                    return true;
                }
                else
                { return false; }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        #endregion

        #region Commands Methods
        private void CloseClick()
        {
            try
            {
                IsOk = false;
                EventCloseForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void SaveClick()
        {
            try
            {
                IsOk = true;
                EventCloseForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Holds the rows from the most recent read of the sheet.
        /// </summary>
        private List<InvItemDescriptionEntity> _lstExcelData = new List<InvItemDescriptionEntity>();
        private void ImportFileClick()
        {
            try
            {

                int UpdateCount = 0;
                int AddedCount = 0;
                ObservableCollection<InvItemDescriptionEntity> invItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>();

                DataTable dtDataTable = CommonFunctions.GetDataTableFromExcel();
                EvenOpenProgressStatus.Invoke();
                // When no table comes back, invItemDescriptionEntities stays empty. The import
                // then only strips and restores blank rows and reports zero counts.
                if (dtDataTable != null)
                {
                    // Every column must be headed exactly "List Item Descriptions", compared
                    // case-sensitively. Otherwise the import stops with an ImportArgumentException
                    // naming the first offending column.
                    foreach (DataColumn _col in dtDataTable.Columns)
                    {
                        if (string.Compare("List Item Descriptions", _col.ToString()) != 0)
                        {
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _col.ToString()));
                        }
                    }
                    // The header is renamed to Description, the entity property that the rows are
                    // converted into.
                    if (dtDataTable.Columns.Count > 0 && string.Compare("List Item Descriptions", dtDataTable.Columns[0].Caption) == 0)
                    {
                        dtDataTable.Columns[0].Caption = "Description";
                        dtDataTable.Columns[0].ColumnName = "Description";
                    }

                    _lstExcelData = CommonFunctions.ConvertTo<InvItemDescriptionEntity>(dtDataTable, false, false);

                    invItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>(_lstExcelData);
                }
                // Blank rows are removed first, walking from the end so that a removal cannot
                // shift indexes not yet visited. Afterwards every remaining Description is
                // non-whitespace, so the ToLower comparison below never meets a null.
                for (int index = DescriptionsEntities.Count - 1; 0 <= index; index--)
                {
                    if (string.IsNullOrWhiteSpace(DescriptionsEntities[index].Description))

                    {
                        DescriptionsEntities.Remove(DescriptionsEntities[index]);
                    }
                }
                // A case-insensitive match replaces the existing text with the imported spelling
                // and counts as an update. Otherwise the row is appended and counted as added.
                // Rows appended earlier in the same import take part in matching. Example: with
                // existing "Red", importing "RED", "Blue", "blue" gives "RED" (update), then
                // "Blue" (add), then "blue" overwriting it (update), reported as Updated: 2 Added:
                // 1.
                foreach (var item in invItemDescriptionEntities.Where(x => !string.IsNullOrWhiteSpace(x.Description)).ToList())
                {
                    // Pumps pending window messages on each row so the window can repaint during a
                    // long import.
                    System.Windows.Forms.Application.DoEvents();
                    if (item != null && !string.IsNullOrWhiteSpace(item.Description))
                    {
                        bool isUpdate = false;
                        item.LabelValue = LabelName;
                        for (int index = DescriptionsEntities.Count - 1; 0 <= index; index--)
                        {
                            if (item.Description.ToLower() == DescriptionsEntities[index].Description.ToLower())
                            {

                                DescriptionsEntities[index].Description = item.Description;

                                isUpdate = true;
                                UpdateCount++;
                                break;
                            }
                        }
                        if (isUpdate == false)
                        {
                            DescriptionsEntities.Add(item);
                            AddedCount++;
                        }
                    }
                }
                // Restores the trailing blank row that was stripped before merging.
                BlankRowForFieldTypeDetails();
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                System.Windows.Forms.MessageBox.Show("Updated: " + UpdateCount.ToString() + " Added: " + AddedCount.ToString(), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        private async void DeleteClick()
        {
            try
            {
                // Deletion needs a selected row with text and a Yes to the confirmation, so the
                // trailing blank row cannot be deleted.
                if (DescriptionsEntities != null && SelectedDescriptionsEntity != null && !string.IsNullOrWhiteSpace(SelectedDescriptionsEntity.Description) && System.Windows.MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    // When only one row remains, nothing is removed, so the list is never emptied
                    // here.
                    if (DescriptionsEntities.Count > 1)
                    {
                        DescriptionsEntities.Remove(SelectedDescriptionsEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
