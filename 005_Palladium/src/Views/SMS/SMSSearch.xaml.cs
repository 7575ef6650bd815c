/*
 * Search dialog that binds to the caller's MessagesViewModel. The parameterless constructor leaves
 * DataContext unset, and neither constructor subscribes to view model events, so no code here
 * closes the window on the view model's behalf.
 */
using DevExpress.Xpf.Editors;
using Palladium.ViewModels.SMS;
using System.Windows;

 namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSSearch.xaml
    /// </summary>
    public partial class SMSSearch : ViewBase
    {
        public SMSSearch()
        {
            InitializeComponent();

            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
        }

        public SMSSearch(MessagesViewModel MessagesViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            this.DataContext = MessagesViewModel;
        }
    }
}
