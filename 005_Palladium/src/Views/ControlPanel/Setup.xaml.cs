/*
 * Hosts the company setup window: builds a view model, wires its events to dialogs and to closing,
 * and keeps the view model's logo bytes in step with an image navigator control limited to one
 * image. At start the navigator is filled from the view model's Logo; after that, each
 * display-logo event from the navigator updates Logo and the display flags, and the view model can
 * pull the current image through its get-logo event.
 */
using System.ComponentModel;
using System.Linq;
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for Setup.xaml
    /// </summary>
    public partial class Setup : ViewBase
    {
        #region Variable Declaration

        public SetupViewModel setupViewModel;

        #endregion

        #region Constructor

        public Setup(bool isExclusiveMode = false)
        {
            InitializeComponent();

            // Allowing only one image keeps the navigator's list at zero or one entry, which is
            // why the first entry is always taken as the logo.
            imgnavigator.IsMultipleImageAllow = false;
            imgnavigator.IsShowDefaultImageCBox = false;
            this.setupViewModel = new SetupViewModel(isExclusiveMode);
            this.DataContext = this.setupViewModel;
            setupViewModel.eventCloseForm += new SetupViewModel.dlgtCloseForm(SetupViewModel_eventCloseForm);
            setupViewModel.eventOpenAddForm += new SetupViewModel.dlgtOpenAddForm(SetupViewModel_eventOpenAddForm);
            setupViewModel.eventOpenProvinceForm += new SetupViewModel.dlgtOpenProvinceForm(SetupViewModel_eventOpenProvinceForm);
            setupViewModel.eventGetLogoImages += new SetupViewModel.dlgtGetLogoImages(SetupViewModel_eventGetLogoImages);

            imgnavigator.eventDisplayLogo += new CustomControls.CustomImageViewer.DisplayLogo(LogoDisplay);
            // A stored logo is wrapped in an image entity, marked not default, and loaded as the
            // navigator's only image; without a logo SetImages still runs on the navigator's
            // current list and logo display is turned off.
            if (setupViewModel.Logo != null)
            {
                Palladium.Entities.ImageDataEntity objImageData = new Palladium.Entities.ImageDataEntity();
                objImageData.ImageByte = setupViewModel.Logo;
                objImageData.IsDefaultImage = false;

                imgnavigator.MultipleImageValue.Clear();
                imgnavigator.MultipleImageValue.Add(objImageData);
                imgnavigator.SetImages();

                setupViewModel.IsLogoDisplay = true;
            }
            else
            {
                imgnavigator.SetImages();
                setupViewModel.IsLogoDisplay = false;
            }

            this.Loaded += new RoutedEventHandler(WindowLoaded);
        }

        /// <summary>
        /// With an image present, the first one becomes Logo; with none, logo display is switched
        /// off together with every per-document logo flag, so no document type keeps its logo
        /// option on once the image is gone.
        /// </summary>
        public void LogoDisplay()
        {
            if (imgnavigator.MultipleImageValue.Count > 0)
            {
                setupViewModel.Logo = imgnavigator.MultipleImageValue.FirstOrDefault().ImageByte;
                setupViewModel.IsLogoDisplay = true;
            }
            else
            {
                setupViewModel.IsLogoDisplay = false;
                setupViewModel.IsLogoAPOrders = false;
                setupViewModel.IsLogoAPQuotes = false;
                setupViewModel.IsLogoAPBulkRFQs = false;
                setupViewModel.IsLogoAPPayments = false;
                setupViewModel.IsLogoAPPaymentApprovals = false;
                setupViewModel.IsLogoARInvoices = false;
                setupViewModel.IsLogoAROrders = false;
                setupViewModel.IsLogoARQuotes = false;
                setupViewModel.IsLogoARFreehandQuotes = false;
                setupViewModel.IsLogoARReceipts = false;
                setupViewModel.IsLogoARCollectionLetters = false;
                setupViewModel.IsLogoARCustomerStatements = false;
                setupViewModel.IsLogoARSalesStatements = false;
                setupViewModel.IsLogoExcelOrderForm = false;
                setupViewModel.IsLogoAPInvoices = false;
                setupViewModel.IsLogoAPReceiving = false;
                setupViewModel.IsLogoARDeliveryAdvices = false;
                setupViewModel.IsLogoContractBilling = false;
            }
        }

        /// <summary>
        /// Copies the navigator's first image into Logo, or sets Logo to null when the navigator is
        /// empty; unlike LogoDisplay it leaves all display flags unchanged.
        /// </summary>
        private void SetupViewModel_eventGetLogoImages()
        {
            if (imgnavigator.MultipleImageValue.Count > 0)
            {
                setupViewModel.Logo = imgnavigator.MultipleImageValue.FirstOrDefault().ImageByte;
            }
            else
            {
                setupViewModel.Logo = null;
            }
        }

        private void SetupViewModel_eventOpenAddForm(bool isEdit)
        {
            new CompanyLocation(setupViewModel, isEdit) { Owner = this }.ShowDialog();
        }

        private void SetupViewModel_eventOpenProvinceForm()
        {
            new Province() { Owner = this }.ShowDialog();
            // Set once the modal dialog returns, whether or not anything was changed in it.
            setupViewModel.IsProvinceChanged = true;
        }

        private void SetupViewModel_eventCloseForm()
        {
            this.Close();
        }

        /// <summary>
        /// Execute When window is colosed
        /// </summary>
        /// <param name="e">CancelEventArgs</param>
        protected override void OnClosing(CancelEventArgs e)
        {
            this.setupViewModel.eventOpenAddForm -= new SetupViewModel.dlgtOpenAddForm(SetupViewModel_eventOpenAddForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
