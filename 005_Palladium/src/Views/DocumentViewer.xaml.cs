/*
 * Displays a document by binding a new DocumentViewerViewModel built from the given document
 * number.
 */
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class DocumentViewer : ViewBase
    {
        public DocumentViewer(string documentNumber)
        {
            InitializeComponent();
            this.DataContext = new DocumentViewerViewModel(documentNumber);
        }
    }
}
