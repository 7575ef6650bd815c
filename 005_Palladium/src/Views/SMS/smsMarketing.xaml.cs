/*
 * SMS marketing screen that creates its own SMSMarketingViewModel and binds to it, with spell
 * checking on the message box. Unlike the dialogs, it listens to no view model events; its only
 * handlers block the Enter key in the message box and hand the window to
 * CommonFunctions.SetToHome.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.ViewModels.SMS;
using System.Windows.Input;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSMarketing.xaml
    /// </summary>
    public partial class SMSMarketing : ViewBase
    {
        SMSMarketingViewModel _sMSMarketingViewModel;

        public SMSMarketing()
        {
            InitializeComponent();

            _sMSMarketingViewModel = new SMSMarketingViewModel();
            this.DataContext = _sMSMarketingViewModel;
            CommonFunctions.SetupSpellChecker(txtMessage);

        }
        private void txtMessage_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
                e.Handled = true;
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
