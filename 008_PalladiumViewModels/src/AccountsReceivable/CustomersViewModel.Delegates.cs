/*
 * Declares the delegate types nested in the CustomersViewModel partial class, giving the callback
 * signatures for opening and closing forms, pickers and viewers and for removing or adding tabs.
 * Nineteen of the twenty return void. Fifteen take no parameters. The others pass a flag, a view
 * model, a customer number or picker criteria.
 */
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.LayoutControl;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Microsoft.Office.Interop.Excel;
using Microsoft.Office.Interop.Outlook;
using Microsoft.Office.Interop.Word;
using Microsoft.Win32;
using Newtonsoft.Json;
using OpenPop.Mime;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System.Data.SqlClient;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Runtime.CompilerServices;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        public delegate void DlgtOpenCustomerRenumberForm();

        /// <summary>
        /// The closing callback gets a bool result, unlike the parameterless open callback above
        /// it.
        /// </summary>
        public delegate void DlgtCloseCustomerRenumberForm(bool isOk);

        /// <summary>
        /// Hands the current CustomersViewModel instance to whatever opens the add/edit form.
        /// </summary>
        public delegate void DlgtOpenAddEditCustomerForm(CustomersViewModel customersViewModel);

        public delegate void DlgtCloseCustomerAddEditForm();

        public delegate void DlgtOpenAdvanceCustomerSearchPicker();

        public delegate void DlgtOpenCustomerContactForm();

        public delegate void DlgtRemoveLinkedCustomerTab();

        public delegate void DlgtAddLinkedCustomer();

        public delegate void DlgtRemoveHistoryAndTrendsTab();

        public delegate void DlgtRemoveHistoryTab();

        public delegate void DlgtOpenGoogleMapForm();

        public delegate void dlgtOpenProvinceForm();

        public delegate void DlgtOpenTaxDefPickerForWTExemptForm();

        public delegate void DlgtOpenTaxDefPickerForExemptForm();

        /// <summary>
        /// This is the only delegate with a return value, a bool. It takes the inventory type to
        /// find and a customer-filter flag.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm(
            Palladium.Common.Enums.InventoryTypeFind invType,
            bool isCustomerFilter);

        public delegate void DlgtOpenShippingLocationForm();

        public delegate void DlgtOpenCategoryForm();

        public delegate void DlgtOpenProfitCenterForm();

        /// <summary>
        /// Carries the customer number as a string.
        /// </summary>
        public delegate void DlgtOpenCustItemImportExportForm(string CustomerNumber);

        public delegate void DlgtOpenImageViewer(CommonImageViewerViewModel commonImageViewerViewModel);
    }
}
