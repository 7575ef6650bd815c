/*
 * Code-behind for the company bulletins screen. It binds a new CompanyBulletinsViewModel as the
 * data context and handles two of its events to open windows. One event opens an add/edit bulletin
 * window that shares this view model. The other copies the selected notification into a new view
 * model shown as a modal dialog. Both subscriptions are removed on closing.
 */
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.ViewModels.Home;
using System;
using System.ComponentModel;
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for CompanyBulletins.xaml
    /// </summary>
    public partial class CompanyBulletins : ViewBase
    {
        /// <summary>
        /// Created once per screen and handed to the add/edit window, so edits there act on the
        /// state this screen binds to.
        /// </summary>
        private CompanyBulletinsViewModel _companyBulletinsViewModel;

        public CompanyBulletins()
        {
            InitializeComponent();

            _companyBulletinsViewModel = new CompanyBulletinsViewModel();
            this.DataContext = _companyBulletinsViewModel;
            // Windows are opened here in the view when the view model raises these events.
            _companyBulletinsViewModel.eventOpenAddFormBulletins += new CompanyBulletinsViewModel.dlgtOpenAddForm(_companyBulletinsViewModel_eventOpenAddFormBulletins);
            _companyBulletinsViewModel.eventOpenAddFormBulletinsNotification += new CompanyBulletinsViewModel.
                dlgtOpenAddBulletinNotificationForm(_companyBulletinsViewModel_eventOpenAddFormBulletinsNotification);
        }

        void _companyBulletinsViewModel_eventOpenAddFormBulletinsNotification()
        {
            try
            {
                CompanyBulletinNotificationViewModel selectedBulletinNotification = new CompanyBulletinNotificationViewModel();
                selectedBulletinNotification.BulletinId = _companyBulletinsViewModel.SelectedBulletinsNotificationEntity.BulletinId;
                selectedBulletinNotification.CreatedBy = _companyBulletinsViewModel.SelectedBulletinsNotificationEntity.OwnerName;
                // A blank or whitespace CRM group is shown as "-"; the other fields are copied
                // unchanged. If no notification is selected, these reads throw, and the catch
                // below reports the error.
                selectedBulletinNotification.CRMGroup = string.IsNullOrWhiteSpace(_companyBulletinsViewModel.SelectedBulletinsNotificationEntity.CRMGroup) ? "-" : _companyBulletinsViewModel.SelectedBulletinsNotificationEntity.CRMGroup;
                selectedBulletinNotification.BulletinNote = _companyBulletinsViewModel.SelectedBulletinsNotificationEntity.BulletinNote;
                selectedBulletinNotification.BulletinDate = _companyBulletinsViewModel.SelectedBulletinsNotificationEntity.BulletinDate;
                // Both flags are the inverse of IsRead: a read notification gets both false, and
                // an unread one gets both true.
                if (_companyBulletinsViewModel.SelectedBulletinsNotificationEntity.IsRead)
                {
                    selectedBulletinNotification.IsReadEnabled = false;
                    selectedBulletinNotification.IsUnReadEnabled = false;
                }
                else
                {
                    selectedBulletinNotification.IsReadEnabled = true;
                    selectedBulletinNotification.IsUnReadEnabled = true;
                }

                CompanyBulletinNotification addEdit = new CompanyBulletinNotification(selectedBulletinNotification);
                // ShowDialog blocks until the dialog closes, unlike the non-modal Show used for
                // the add/edit window.
                addEdit.ShowDialog();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate over the same method and target compares equal to the one added in
            // the constructor, so this removes it. The view model then no longer calls back into
            // this closed view.
            _companyBulletinsViewModel.eventOpenAddFormBulletins -= new CompanyBulletinsViewModel.dlgtOpenAddForm(_companyBulletinsViewModel_eventOpenAddFormBulletins);
            _companyBulletinsViewModel.eventOpenAddFormBulletinsNotification -= new CompanyBulletinsViewModel.
                dlgtOpenAddBulletinNotificationForm(_companyBulletinsViewModel_eventOpenAddFormBulletinsNotification);
            base.OnClosing(e);
        }

        /// <summary>
        /// isEdit comes from the view model's event and is passed unchanged to the add/edit window.
        /// </summary>
        void _companyBulletinsViewModel_eventOpenAddFormBulletins(bool isEdit)
        {
            CompanyBulletinsAddEdit addEdit = new CompanyBulletinsAddEdit(_companyBulletinsViewModel, isEdit);
            addEdit.Show();
        }

        private void SaveButton_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {

        }

        private void DeleteButton_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {

        }

        private void BarButtonItem_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            Palladium.Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
