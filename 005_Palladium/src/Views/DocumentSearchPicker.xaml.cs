/*
 * A document search dialog bound to its view model. When the view model raises its pick event, the
 * accept flag becomes the dialog result and the window closes. The handler is attached in the
 * constructor and removed in OnClosing.
 */
using DevExpress.Xpf.Core;
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class DocumentSearchPicker : ViewBase
    {
        #region private variable 
        private DocumentSearchPickerViewModel _documentSearchPickerViewModel;
        #endregion

        #region constructor
        public DocumentSearchPicker(DocumentSearchPickerViewModel documentSearchPickerViewModel)
        {
            InitializeComponent();
            _documentSearchPickerViewModel = documentSearchPickerViewModel;
            this.DataContext = documentSearchPickerViewModel;
            _documentSearchPickerViewModel.EventPickDocument += new DocumentSearchPickerViewModel.dlgtPickDocument(_documentSearchPickerViewModel_EventPickDocument);
            
        }
        #endregion Constructor
        #region method

        /// <summary>
        /// isOk reaches the caller as the result of ShowDialog; the chosen document stays on the
        /// view model.
        /// </summary>
        private void _documentSearchPickerViewModel_EventPickDocument(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        #endregion method

        /// <summary>
        /// Detaches the pick handler before base closing runs.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _documentSearchPickerViewModel.EventPickDocument -= new DocumentSearchPickerViewModel.dlgtPickDocument(_documentSearchPickerViewModel_EventPickDocument);
            base.OnClosing(e);
        }
    }
}
