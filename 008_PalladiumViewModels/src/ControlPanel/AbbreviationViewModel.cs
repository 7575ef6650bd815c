/*
 * Backs an abbreviation maintenance screen: it loads abbreviation records from AbbreviationDB into
 * a bindable list, lets the user add, edit, delete and search them, and switches between listing
 * all records or only active ones. A single AbbreviationEntity serves as the edit buffer behind
 * the ID, Abbreviation, FullForm and Inactive properties. OpenAddForm fills or clears that buffer
 * and raises an event so the view can show the form, then SaveAbbreviation or EditAbbreviation
 * sends it to the repository. After each successful change the list is reloaded through
 * GetAbbreviations, which applies the inactive filter. Search never narrows the list; it only
 * moves SelectedAbbreviation to the first match.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.ControlPanel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using System.Windows.Forms;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.ControlPanel
{
    public class AbbreviationViewModel : BaseViewModel
    {
        #region Private Variables

        /// <summary>
        /// Edit buffer for the add/edit form; the forwarding properties read and write it, so it
        /// must be set before any of them is used, which the constructor does.
        /// </summary>
        AbbreviationEntity _abbreviationEntity;
        private AbbreviationEntity _selectedAbbreviation;
        public bool _IsInactiveShow;
        private AbbreviationDB _abbreviationDB;
        #endregion

        #region Public Properties
        private ObservableCollection<AbbreviationEntity> _abbreviationEntities { get; set; }
        public ObservableCollection<AbbreviationEntity> AbbreviationEntities
        {
            get { return _abbreviationEntities; }
            set { _abbreviationEntities = value; RaisePropertyChanged("AbbreviationEntities"); }
        }

        AbbreviationEntity AbbreviationEntity
        {
            get { return _abbreviationEntity; }
            set { _abbreviationEntity = value; RaisePropertyChanged("AbbreviationEntity"); }
        }

        public AbbreviationEntity SelectedAbbreviation
        {
            get { return _selectedAbbreviation; }
            set { _selectedAbbreviation = value; RaisePropertyChanged("SelectedAbbreviation"); }
        }

        /// <summary>
        /// This property and the next three forward to the edit buffer, not to
        /// SelectedAbbreviation, so values typed in the form are held apart from the selected list
        /// item.
        /// </summary>
        public int ID
        {
            get { return AbbreviationEntity.ID; }
            set { AbbreviationEntity.ID = value; RaisePropertyChanged("ID"); }
        }

        public string Abbreviation
        {
            get { return AbbreviationEntity.Abbreviation; }
            set { AbbreviationEntity.Abbreviation = value; RaisePropertyChanged("Abbreviation"); }
        }

        public string FullForm
        {
            get { return AbbreviationEntity.FullForm; }
            set { AbbreviationEntity.FullForm = value; RaisePropertyChanged("FullForm"); }
        }

        public bool Inactive
        {
            get { return AbbreviationEntity.Inactive; }
            set { AbbreviationEntity.Inactive = value; RaisePropertyChanged("Inactive"); }
        }

        public bool IsValidSave
        {
            get
            {
                // Abbreviation needs at least one non-whitespace character, while FullForm only
                // has to be non-empty: Abbreviation "ABC" with FullForm " " gives true, but
                // Abbreviation " " gives false.
                return (!string.IsNullOrWhiteSpace(Abbreviation) && !string.IsNullOrEmpty(FullForm));
            }
        }

        public bool IsInactiveShow
        {
            get
            {
                return this._IsInactiveShow;
            }

            set
            {
                this._IsInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }

        private string _SearchText { get; set; }
        public string SearchText
        {
            get { return _SearchText; }
            // The selection search runs before the SearchText change notification is raised, so
            // each change to the text can move SelectedAbbreviation.
            set { _SearchText = value; SetSearchRowSelected(); RaisePropertyChanged("SearchText"); }
        }
        #endregion

        /// <summary>
        /// Each lookup raises a change notification for IsValidSave so anything bound to it
        /// re-evaluates as fields are edited; every column yields an empty string.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                {
                    return string.Empty;

                }
            } 
        }

        #region RelayCommands
        public RelayCommand ReadAllCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public event dlgtOpenAddForm eventOpenAddForm;
        public RelayCommand CloseAddFormCommand { get; set; }
        public event dlgtCloseAddForm eventCloseAddForm;
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SelectionChangedCommand { get; set; }

        #endregion

        #region Delegates

        public delegate void dlgtOpenAddForm(bool isEdit);
        public delegate void dlgtCloseAddForm();

        #endregion

        #region Constructor
        /// <summary>
        /// The repository and edit buffer are created first because the commands and forwarding
        /// properties rely on them. GetAbbreviations is async void, so the constructor returns
        /// before the list is filled.
        /// </summary>
        public AbbreviationViewModel()
        {
            _abbreviationDB = new AbbreviationDB();

            //Init
            AbbreviationEntities = new ObservableCollection<AbbreviationEntity>();
            AbbreviationEntity = new AbbreviationEntity();

            //Commands
            ReadAllCommand = new RelayCommand(GetAbbreviations);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            DeleteCommand = new RelayCommand(DeleteRecord);
            FilterCommand = new RelayCommand(FilterRecord);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            SaveCommand = new RelayCommand(SaveAbbreviation);
            EditCommand = new RelayCommand(EditAbbreviation);

            //Methods
            IsInactiveShow = false;
            GetAbbreviations();
        }
        #endregion

        #region Methods
        /// <summary>
        /// Gets a list of abbreviation
        /// </summary>
        public async void GetAbbreviations()
        {
            // Each call fetches the full list again, so the result reflects the repository and the
            // IsInactiveShow value current when the data arrives.
            var datalist = await _abbreviationDB.GetAbbreviationList();
            AbbreviationEntities = new ObservableCollection<AbbreviationEntity>(datalist);
            if (!IsInactiveShow)
            {
                // With inactive records hidden, the collection is replaced a second time by a copy
                // holding only entities whose Inactive is false; each assignment raises an
                // AbbreviationEntities change.
                AbbreviationEntities = new ObservableCollection<AbbreviationEntity>(AbbreviationEntities.Where(A => !A.Inactive));
            }
        }

        /// <summary>
        /// Save Abbreviation
        /// </summary>
        private async void SaveAbbreviation()
        {
            try
            {
                // The form closes and the list reloads only if the add call completes without
                // throwing; otherwise the error dialog is shown and the form stays open.
                var r = await _abbreviationDB.AddAbbreviation(AbbreviationEntity);
                CloseAddForm();
                GetAbbreviations();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edit Abbreviation
        /// </summary>
        private async void EditAbbreviation()
        {
            try
            {
                // DateAdded is not among the fields OpenAddForm copies, so it is taken from the
                // selected entity here before the buffer is sent.
                AbbreviationEntity.DateAdded = SelectedAbbreviation.DateAdded;
                var line = await _abbreviationDB.EditAbbreviation(AbbreviationEntity);
                // The reply is trimmed and lowercased, so " Done " counts as success; any other
                // text keeps the form open and shows the SystemVariables.SCItemExists warning. A
                // null reply would throw in ToLower and reach the error dialog.
                if (line.ToLower().Trim() != "done")
                {
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                else
                {
                    CloseAddForm();
                    GetAbbreviations();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// Open add/ edit form
        /// </summary>
        /// <param name="isEditForm"></param>
        public void OpenAddForm(bool isEditForm)
        {
            // Edit mode copies the selected entity's values field by field into the buffer; with
            // no selection the buffer keeps whatever it last held. Add mode resets it to ID 0,
            // empty strings and active.
            if (isEditForm)
            {
                if (SelectedAbbreviation != null)
                {
                    ID = SelectedAbbreviation.ID;
                    Abbreviation = SelectedAbbreviation.Abbreviation;
                    FullForm = SelectedAbbreviation.FullForm;
                    Inactive = SelectedAbbreviation.Inactive;
                }
            }
            else
            {
                ID = 0;
                Abbreviation = string.Empty;
                FullForm = string.Empty;
                Inactive = false;
            }

            // The open event fires in add mode, or in edit mode only when something is selected,
            // so an edit request without a selection shows nothing; with no subscriber nothing
            // happens either.
            if (!isEditForm ||
                (isEditForm && SelectedAbbreviation != null))
            {
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm.Invoke(isEditForm);
                }
            }
        }

        /// <summary>
        /// Close Add Form
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm.Invoke();
            }
        }

        /// <summary>
        /// Delete Abbreviation
        /// </summary>
        private async void DeleteRecord()
        {
            try
            {
                // Deletion is keyed on the Abbreviation text, not the ID, and the list is reloaded
                // even when nothing was selected.
                if (SelectedAbbreviation != null)
                {
                    await _abbreviationDB.DeleteAbbreviation(SelectedAbbreviation.Abbreviation);
                }
                GetAbbreviations();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Filter Record
        /// </summary>
        public void FilterRecord()
        {
            // Each call switches between showing all records and active ones only, then reloads so
            // the new mode takes effect.
            IsInactiveShow = !IsInactiveShow;
            GetAbbreviations();
        }

        /// <summary>
        /// Search the text
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (!string.IsNullOrEmpty(SearchText))
            {
                // Matching is a case-insensitive substring test on Abbreviation or FullForm over
                // the currently shown list, so hidden inactive records are never found; searching
                // "ab" would select an entity whose Abbreviation is "ABC". Both fields must be
                // non-null on every listed entity, or ToLower throws.
                var searchRecordByText = AbbreviationEntities.Where(a => a.Abbreviation.ToLower().Contains(SearchText.ToLower()) || a.FullForm.ToLower().Contains(SearchText.ToLower()));
                // With no match, or with empty text, SelectedAbbreviation keeps its previous
                // value.
                if (searchRecordByText != null && searchRecordByText.Count() > 0)
                {
                    SelectedAbbreviation = searchRecordByText.FirstOrDefault();
                }
            }
        }
        #endregion
    }
}
