/*
 * Backs a document search picker. SearchDocumentClick sends the lower-cased search text to
 * GetDocumentList and replaces DocumentSearchData with the results. ClearData empties both the
 * text and the list. PickDocument raises EventPickDocument with the passed flag only when a row
 * with a document number is selected. Empty input and missing selections produce warning message
 * boxes, and search failures are shown in ErrorDialog.
 */
namespace Palladium.ViewModels
{
    using System;
    using System.Collections.ObjectModel;
    using System.Windows.Forms;

    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;

    using GalaSoft.MvvmLight.Command;

    /// <summary>
    /// DocumentSearchPickerViewModel
    /// </summary>
    public class DocumentSearchPickerViewModel : BaseViewModel
    {
        #region Private Members

        /// <summary>
        /// _documentSearchData
        /// </summary>
        private ObservableCollection<CustomerEntity> _documentSearchData;

        /// <summary>
        /// _selectedDocumentSearchData
        /// </summary>
        private CustomerEntity _selectedDocumentSearchData;

        /// <summary>
        /// _searchText
        /// </summary>
        private string _searchText;
        #endregion Private Members

        /// <summary>
        /// document pick EventHandler
        /// </summary>
        /// <param name="isOk">isOk</param>
        public delegate void dlgtPickDocument(bool isOk);

        #region Public Properties

        /// <summary>
        /// _commonAccessDB
        /// </summary>
        public CommonAccessDB _commonAccessDB;

        /// <summary>
        /// Gets or sets the property _searchText.
        /// </summary>
        public string SearchText
        {
            get
            {
                return this._searchText;
            }

            set
            {
                this._searchText = value;
                this.RaisePropertyChanged(() => this.SearchText);
            }
        }

        /// <summary>
        /// Gets or sets the property _documentSearchData.
        /// </summary>
        public ObservableCollection<CustomerEntity> DocumentSearchData
        {
            get
            {
                return this._documentSearchData;
            }

            set
            {
                this._documentSearchData = value;
                this.RaisePropertyChanged(() => this.DocumentSearchData);
            }
        }

        /// <summary>
        /// Gets or sets the property _selectedDocumentSearchData.
        /// </summary>
        public CustomerEntity SelectedDocumentSearchData
        {
            get
            {
                return this._selectedDocumentSearchData;
            }

            set
            {
                this._selectedDocumentSearchData = value;
                this.RaisePropertyChanged(() => this.SelectedDocumentSearchData);
            }
        }


        #endregion Public Properties

        #region Command Declarations

        /// <summary>
        /// DocumentSearchClickCommand
        /// </summary>
        public RelayCommand DocumentSearchClickCommand { get; set; }

        /// <summary>
        /// ClearClickCommand
        /// </summary>
        public RelayCommand ClearClickCommand { get; set; }

        /// <summary>
        /// PickDocumentCommand
        /// </summary>
        public RelayCommand<bool> PickDocumentCommand { get; set; }
        #endregion Command Declarations

        #region Event Declarations

        /// <summary>
        /// pick document EventHandler
        /// </summary>
        public event dlgtPickDocument EventPickDocument;

        #endregion Event Declarations

        #region Constructor

        /// <summary>
        /// Initializes a new instance of DocumentSearchPickerViewModel
        /// </summary>
        public DocumentSearchPickerViewModel()
        {
            // SearchDocumentClick uses this for every search, so it is created before any command
            // can run.
            _commonAccessDB = new CommonAccessDB();
            this.PickDocumentCommand = new RelayCommand<bool>(this.PickDocument);
            this.DocumentSearchClickCommand = new RelayCommand(this.SearchDocumentClick);
            this.ClearClickCommand = new RelayCommand(this.ClearData);
        }
        #endregion Constructor

        #region Events
        /// <summary>
        /// 1. Check whether a document is selected
        /// 2. If selected, raise event PickDocument event
        ///    to close this form
        /// </summary>
        /// <param name="isOk">isOk</param>
        private void PickDocument(bool isOk)
        {
            // A selected row whose DocumentNo is null counts as no selection, so such a row cannot
            // be picked; otherwise the isOk flag is passed unchanged to the event.
            if (this.SelectedDocumentSearchData == null || this.SelectedDocumentSearchData.DocumentNo == null)
            {
                MessageBox.Show(
                    SystemVariables.SelectOneItem,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning);
            }
            else
            {
                // With no handler attached, a valid pick does nothing.
                if (this.EventPickDocument != null)
                {
                    this.EventPickDocument(isOk);
                }
            }
        }

        /// <summary>
        /// Get document list based on search text.
        /// </summary>
        private async void SearchDocumentClick()
        {
            try
            {
                // Null or empty search text never reaches the database and produces a warning
                // instead.
                if (!string.IsNullOrEmpty(this.SearchText))
                {

                    // The text is lower-cased with the current culture before the query, e.g.
                    // "ABC12" is sent as "abc12".
                    var list = await _commonAccessDB.GetDocumentList(this.SearchText.ToLower());
                    // Each search replaces the whole collection rather than adding to it.
                    this.DocumentSearchData = new ObservableCollection<CustomerEntity>(list);
                }
                else
                {
                    MessageBox.Show(
                    SystemVariables.CustomerSearchEmptyMessage,
                    SystemVariables.ApplicationProductName,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// To Clear the search text and document list
        /// </summary>
        private void ClearData()
        {
            this.SearchText = string.Empty;
            // The list is set to null, not emptied, so code that reads DocumentSearchData after a
            // clear must handle null.
            this.DocumentSearchData = null;
        }

        #endregion Events
    }
}
