/*
 * A customer contact dialog whose view model asks it to open child windows and to close. The
 * province request opens a modal Province window and returns true only when that window is
 * accepted. The job title request opens a modal JobTitles window that is given this contact view
 * model itself. The close request stores the accept flag as the dialog result and closes. A spell
 * checker is attached to the notes box unless the system spell-check mode is disabled.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Views.ControlPanel;


namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CustomerContact.xaml
    /// </summary>
    public partial class CustomerContact : ViewBase
    {

        #region private variable
        private CustomerContactViewModel _customerContactViewModel;
        private Province _province;
        private JobTitles _jobTitles; 
        #endregion private variable

        #region constructor
        public CustomerContact(CustomerContactViewModel customerContactViewModel)
        {
            InitializeComponent();
            _customerContactViewModel = customerContactViewModel;
            this.DataContext = _customerContactViewModel;
            _customerContactViewModel.EventOpenProvincePickerForm += new CustomerContactViewModel.DlgtOpenProvincePickerForm(_customerContactViewModel_EventOpenProvincePickerForm);
            _customerContactViewModel.EventOpenJobTitlePickerForm += new CustomerContactViewModel.DlgtOpenJobTitlePickerForm(_customerContactViewModel_EventOpenJobTitlePickerForm);
            _customerContactViewModel.EventCloseCustomerContactForm += new CustomerContactViewModel.DlgtCloseCustomerContactForm(_customerContactViewModel_EventCloseCustomerContactForm);
            // The spell checker is set up only when the current dictionary setting is anything
            // other than the disabled mode.
            if (mSysVariables.PL_CurrentSpellCheckDictionary != mEnums.PL_SpellCheckMode.PL_Disabled )
            CommonFunctions.SetupSpellChecker(txtNotes);
        }
        #endregion Constructor

        #region Methods
        /// <summary>
        /// Returns true only when the Province dialog reports true; a false or null result gives
        /// false, so the view model can tell whether the user accepted.
        /// </summary>
        private bool _customerContactViewModel_EventOpenProvincePickerForm()
        {
            _province = new Province();
            bool? result = _province.ShowDialog();


            if (result == true)
                return true;


            return false;
        }

        private void _customerContactViewModel_EventOpenJobTitlePickerForm()
        {
            // Passing the contact view model lets the job title window work on that view model
            // directly; its dialog result is not checked.
            _jobTitles = new JobTitles(_customerContactViewModel);
            _jobTitles.ShowDialog();           
        }

        // ********************************************************** Start: Methods ********************************************************** //

        // ---------------------------------- Start: Window Methods ---------------------------------- //
        private void _customerContactViewModel_EventCloseCustomerContactForm(bool isOk)
        {
            // Hands isOk back to the caller of ShowDialog before closing.
            this.DialogResult = isOk;
            this.Close();
        }
   
        #endregion /method
        #region OnClosing
        /// <summary>
        /// Removes the province and close handlers; base closing is not called here.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _customerContactViewModel.EventOpenProvincePickerForm -= new CustomerContactViewModel.DlgtOpenProvincePickerForm(_customerContactViewModel_EventOpenProvincePickerForm);
            _customerContactViewModel.EventCloseCustomerContactForm -= new CustomerContactViewModel.DlgtCloseCustomerContactForm(_customerContactViewModel_EventCloseCustomerContactForm);
        }
        #endregion OnClosing


      
    }
}
