/*
 * Shows terms loaded from TermPickerDB in a grouped picker, lets the user jump to a term by typing
 * a prefix, and reports the confirmed choice to the host. The constructor starts LoadTermsList
 * without awaiting it, so the list arrives later. When it does, it replaces
 * TermsPickerDisplayEntities, which also refreshes the grouped TermsCollection view. Selecting a
 * term recomputes IsOKButtonEnabled. OkCommand raises eventCloseForm, while NewCommand raises
 * eventOpenNewForm and then reloads the list.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Data;

namespace Palladium.ViewModels.ControlPanel
{
    public class TermPickerViewModel : BaseViewModel
    {
        #region Private Properties
        private TermPickerDB _termPickerDB;
        private ObservableCollection<TermPickerEntity> _termsPickerDisplayEntities { get; set; }
        private TermPickerEntity _selectedTermEntity;
        private bool _isOKButtonEnabled { get; set; }
        private string _searchText;
        #endregion

        #region Public Properties
        public ICollectionView TermsCollection
        {
            get
            {
                // Null while there are no terms, including the time before the asynchronous load
                // finishes.
                if (TermsPickerDisplayEntities != null && TermsPickerDisplayEntities.Count > 0)
                {
                    // The default view is shared per collection instance, so its groupings are
                    // cleared before the Group one is added. This keeps repeated reads from
                    // stacking groupings.
                    CollectionView myView = (CollectionView)CollectionViewSource.GetDefaultView(TermsPickerDisplayEntities);
                    myView.GroupDescriptions.Clear();
                    myView.GroupDescriptions.Add(new PropertyGroupDescription("Group"));
                    return myView;
                }

                return null;
            }
        }
        public ObservableCollection<TermPickerEntity> TermsPickerDisplayEntities
        {
            get
            {
                return _termsPickerDisplayEntities;
            }
            set
            {
                _termsPickerDisplayEntities = value;
                RaisePropertyChanged(() => TermsPickerDisplayEntities);
                RaisePropertyChanged(() => TermsCollection);
            }
        }
        public TermPickerEntity SelectedTermEntity
        {
            get
            {
                return _selectedTermEntity;
            }
            set
            {
                // The OK button state is updated through selectedItemChanged before the new
                // selection is announced.
                _selectedTermEntity = value;
                selectedItemChanged();
                RaisePropertyChanged(() => SelectedTermEntity);
            }
        }
        public bool IsOKButtonEnabled
        {
            get
            {
                return _isOKButtonEnabled;
            }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }
        /// <summary>
        /// Setting the text only stores it; the search runs when SearchCommand executes.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
            }
        }
        public delegate void dlgtCloseForm(bool isOk);
        public event dlgtCloseForm eventCloseForm;

        public delegate void dlgtOpenNewForm();
        public event dlgtOpenNewForm eventOpenNewForm;

        public RelayCommand<bool> OkCommand { get; set; }
        public RelayCommand NewCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        #endregion
        public TermPickerViewModel()
        {
            try
            {
                _termPickerDB = new TermPickerDB();
                TermsPickerDisplayEntities = new ObservableCollection<TermPickerEntity>();
                // A placeholder selection goes through the setter, so the OK button state is
                // computed before any term is picked.
                SelectedTermEntity = new TermPickerEntity();
                OkCommand = new RelayCommand<bool>(CloseAddForm);
                NewCommand = new RelayCommand(NewButtonClick);
                SearchCommand = new RelayCommand(SearchClick);
                LoadTermsList();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        private void SearchClick()
        {
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        private void NewButtonClick()
        {
            try
            {
                // The list is reloaded only when a handler is attached, and only after that
                // handler returns.
                if (eventOpenNewForm != null)
                {
                    eventOpenNewForm();
                    this.LoadTermsList();
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// Because this is async void, callers cannot await it, and code right after a call still
        /// sees the old list. Load failures are shown in the error dialog instead of reaching the
        /// caller.
        /// </summary>
        private async void LoadTermsList()
        {
            try
            {
                var termsList = await _termPickerDB.GetAllTerms();
                TermsPickerDisplayEntities = new ObservableCollection<TermPickerEntity>(termsList);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        public void selectedItemChanged()
        {
            // OK is enabled only for a non-null selection whose Term is non-null.
            if (SelectedTermEntity != null && SelectedTermEntity.Term != null)
            {
                IsOKButtonEnabled = true;
            }
            else
            {
                IsOKButtonEnabled = false;
            }
        }

        public void CloseAddForm(bool isOk)
        {
            if (eventCloseForm != null)
            {
                eventCloseForm(isOk);
            }
        }
        /// <summary>
        /// Selects the first term, in list order, whose Term or AllowedIn starts with SearchText,
        /// ignoring case; text ab matches a term ABC-1. No match, or empty text, leaves the
        /// selection as it is. A null Term or AllowedIn on a checked row throws, and SearchClick
        /// shows that in the error dialog.
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (!string.IsNullOrEmpty(SearchText))
            {
                if (TermsPickerDisplayEntities.Where(a => a.Term.ToLower().StartsWith(SearchText.ToLower()) || a.Term.ToLower().StartsWith(SearchText.ToLower()) || a.AllowedIn.ToLower().StartsWith(SearchText.ToLower()) || a.AllowedIn.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                {
                    SelectedTermEntity = TermsPickerDisplayEntities.Where(a => a.Term.ToLower().StartsWith(SearchText.ToLower()) || a.AllowedIn.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();
                }
            }
        }
    }
}
