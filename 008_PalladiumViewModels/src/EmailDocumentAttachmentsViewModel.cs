namespace Palladium.ViewModels
{
    using System.Collections.ObjectModel;
    using System.Windows.Forms;

    using GalaSoft.MvvmLight.CommandWpf;

    /// <summary>
    /// class EmailDocumentAttachmentsViewModel.
    /// </summary>
    public class EmailDocumentAttachmentsViewModel : BaseViewModel
    {
        /// <summary>
        /// close form delegate
        /// </summary>
        /// <param name="isOk">isOk</param>
        public delegate void DlgtCloseForm(bool isOk);

        #region Private Members

        /// <summary>
        /// _attachments
        /// </summary>
        private ObservableCollection<ListViewItem> _attachments;

        /// <summary>
        /// _selectedAttachment
        /// </summary>
        private ListViewItem _selectedAttachment;

        /// <summary>
        /// _selectedAttachments
        /// </summary>
        private ObservableCollection<ListViewItem> _selectedAttachments;

        #endregion Private Members

        #region Public Properties

        /// <summary>
        /// Gets or sets the property Attachments.
        /// </summary>
        public ObservableCollection<ListViewItem> Attachments
        {
            get
            {
                return this._attachments;
            }

            set
            {
                this._attachments = value;
                this.RaisePropertyChanged(() => this.Attachments);
            }
        }

        /// <summary>
        /// Gets or sets the property _selectedAttachments.
        /// </summary>
        public ObservableCollection<ListViewItem> SelectedAttachments
        {
            get
            {
                return this._selectedAttachments;
            }

            set
            {
                this._selectedAttachments = value;
                this.RaisePropertyChanged(() => this.SelectedAttachments);
            }
        }

        /// <summary>
        /// Gets or sets the property _selectedAttachment.
        /// </summary>
        public ListViewItem SelectedAttachment
        {
            get
            {
                return this._selectedAttachment;
            }

            set
            {
                this._selectedAttachment = value;
                this.RaisePropertyChanged(() => this.SelectedAttachment);
            }
        }

        #endregion Public Properties

        #region Command Declarations

        /// <summary>
        /// CloseFormCommand
        /// </summary>
        public RelayCommand<bool> CloseFormCommand { get; set; }

        #endregion Command Declarations

        #region Event Declarations

        /// <summary>
        /// close form event handler
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        #endregion Event Declarations

        #region Constructor

        /// <summary>
        /// Initializes a new instance of EmailDocumentAttachmentsViewModel
        /// </summary>
        public EmailDocumentAttachmentsViewModel()
        {
            // This command type comes from the CommandWpf namespace, unlike the other view models
            // here, which use GalaSoft.MvvmLight.Command.
            this.CloseFormCommand = new RelayCommand<bool>(this.CloseForm);
        }
        #endregion Constructor

        #region Events

        /// <summary>
        /// CloseForm
        /// </summary>
        /// <param name="isOk">isOk</param>
        private void CloseForm(bool isOk)
        {
            // The form only closes if the view has subscribed to the event; if nothing is
            // subscribed, the command does nothing. isOk is passed on so the view can tell a
            // confirmed close from a cancel.
            if (this.EventCloseForm != null)
            {
                this.EventCloseForm(isOk);
            }
        }

        #endregion Events
    }
}
