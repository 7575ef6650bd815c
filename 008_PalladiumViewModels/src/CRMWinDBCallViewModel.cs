/*
 * Gives sales-document screens their CRM links through CRMActivityDB, and each method creates its
 * own instance of it. It loads one activity as a DataTable limited to a customer, counts the CRM
 * links for a customer or a document, and builds a CRMActivityViewModel preset for the dashboard's
 * CRM tab. It also shows and records customer notes and moves links from an old document number to
 * a new one. No method in this class sets the two DataTable properties. Failures go to
 * ErrorDialog, and the method then returns 0 or a fresh view model.
 */
using Newtonsoft.Json;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.CRM;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    public class CRMWinDBCallViewModel : BaseViewModel
    {
     
        public CRMWinDBCallViewModel()
        {

        }

        /// <summary>The activity a screen loaded (LoadCRMActivity) and the copy it edits.</summary>
        public System.Data.DataTable dtLoadedActivity { get; set; }

        public System.Data.DataTable dtActivityInfo { get; set; }

        /// <summary>
        /// The CRM activity <paramref name="id"/> as a table of its fields, with no row when it
        /// belongs to another customer than <paramref name="customerCode"/>.
        /// </summary>
        public System.Data.DataTable LoadCRMActivity(long id, string customerCode)
        {
            // Waits synchronously on the query through .Result, using SystemVariables.UserName as
            // the user, so the caller's thread blocks until the rows arrive.
            var activities = new CRMActivityDB().GetActivityListByIDCRM(id, Palladium.Common.Shared.SystemVariables.UserName).Result;
            // The customer match ignores case, so "cu01" and "CU01" both pass. string.Equals
            // treats two nulls as equal, so a null customerCode keeps only activities whose
            // CustomerNumber is also null.
            return Palladium.Common.Helpers.CommonFunctions.ToDataTable(activities.Where(a => string.Equals(a.CustomerNumber, customerCode, StringComparison.OrdinalIgnoreCase)));
        }

        /// <summary>
        /// Returns how many CRM links exist for this customer and document number. A null result
        /// converts to 0, and any exception shows the error dialog and also yields 0, so callers
        /// cannot tell a failure from no links.
        /// </summary>
        public async Task<int> GetDocNumberdetailsCRMdetails(string customerName, string docnumber)
        {
            int CRMCount = 0;
            try
            {
                CRMCount = Convert.ToInt32(await new CRMActivityDB().GetCRMCustomerByDocDetails(customerName, docnumber));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return CRMCount;
        }

        /// <summary>
        /// Counts CRM links for the customer alone, with the same rules as the document overload:
        /// null converts to 0, and failures show a dialog and return 0.
        /// </summary>
        public async Task<int> GetCustomerCRMdetails(string customerName)
        {
            int CRMCount = 0;
            try
            {
                CRMCount = Convert.ToInt32(await new CRMActivityDB().GetCRMCustomerDetails(customerName));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return CRMCount;
        }

        /// <summary>
        /// The link count decides how narrow the dashboard filters are. Zero links widens them to
        /// "&lt;&lt;ALL&gt;&gt;"; otherwise they are pinned to this customer and document. Example:
        /// CRMCount 0 with a blank customer gives customer "&lt;&lt;ALL&gt;&gt;" and document
        /// "&lt;&lt;ALL&gt;&gt;". CRMCount 3, a blank customer and "INV100" give customer "-" and
        /// document "INV100".
        /// </summary>
        public CRMActivityViewModel GetCRMActivtiyViewModelForDashboard(string customerName, string docnumber, int CRMCount, ARSalesTypeCRM transactionType)
        {
            try
            {
                CRMActivityViewModel viewModel = new CRMActivityViewModel();

                // The dashboard opens filtered to Open tasks.
                viewModel.SelectedTaskStatus = Convert.ToString(ActionStatusEnums.Open);
                viewModel.SelectedTab = 2; // CRM tab
                viewModel.IsFromSalesDoc = true;
                // The enum is stored as its Description attribute text, not as its name.
                viewModel.SelectedTransactionType = EnumHelper.GetDescriptionAttribute(transactionType);

                viewModel.CustomerName = customerName;
                viewModel.TransactionNumber = docnumber;
                viewModel.LinkCount = CRMCount;
                if (CRMCount == 0)
                {
                    viewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? @"<<ALL>>" : customerName;
                }
                else
                {
                    viewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? @"-" : customerName;
                }
                viewModel.SelectedDocumentNumberDash = (CRMCount == 0) ? @"<<ALL>>" : docnumber;

                return viewModel;
            }
            catch (Exception ex)
            {
                // On any failure a new, unconfigured view model is returned, so callers never
                // receive null.
                ErrorDialog.ShowDialog(ex);
            }
            return new CRMActivityViewModel();
        }

        /// <summary>
        /// Because this is async void, the caller cannot await it and continues at the first await.
        /// Notes for the current user and customer are fetched. A log row is inserted for each
        /// note, tagged with transactionType as its module. One combined message box then shows all
        /// the notes, and afterwards each note is marked read.
        /// </summary>
        public async void GetCRMCustomerNote(string CustName, string transactionType)
        {
            try
            {
                CRMActivityDB activityDB = new CRMActivityDB();
                var actionEntities = await activityDB.GetCRMActionCustomerNote(HelperClasses.CommonProperties.PL_oCurrentUser.UserName, CustName);

                ObservableCollection<CRMActivityActionEntity> actionsList = new ObservableCollection<CRMActivityActionEntity>(actionEntities);

                if ((actionsList != null) && (actionsList.Count() > 0))
                {
                    // Example: notes "Call first" and "COD only" give "Customer Note:", a blank
                    // line, "•  Call first" and "•  COD only", one per line.
                    string Message = "Customer Note:" + Environment.NewLine + Environment.NewLine;

                    foreach (var item in actionsList)
                    {
                        Message = Message + "•  " + item.ActionDescription + Environment.NewLine;
                        CRMCustomerNoteEntitiy entitiy = new CRMCustomerNoteEntitiy();
                        entitiy.ActivityActionId = item.ActivityActionID;
                        entitiy.ActivityID = item.ActivityID;
                        entitiy.CustomerNote = item.ActionDescription;
                        entitiy.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                        entitiy.PoupModule = transactionType;
                        entitiy.CustomerName = CustName;
                        // These inserts finish before the message box appears.
                        await activityDB.InsertCRMActionCustomerNote(entitiy);
                    }

                    // This box is modal, so the read flags below are written only after the user
                    // presses OK.
                    System.Windows.Forms.MessageBox.Show(Message, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                    foreach (var item in actionsList)
                    {
                        CRMCustomerNoteEntitiy entitiy = new CRMCustomerNoteEntitiy();
                        entitiy.ActivityActionId = item.ActivityActionID;
                        entitiy.ActivityID = item.ActivityID;
                        entitiy.IsRead = true;
                        await activityDB.UpdateCRMActionCustomerNote(entitiy);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Moves this customer's CRM links of docType from oldDocNumber to newDocNumber as the
        /// current user. Because it is async void, callers cannot wait for it or see its errors,
        /// which go to ErrorDialog.
        /// </summary>
        public async void UpdateCRMDocumentDetails(string newDocNumber, string oldDocNumber, string docType, string custName)
        {

            try
            {
                CRMActivityDB crmDB = new CRMActivityDB();
                await crmDB.UpdateCRMDocumentDetails(newDocNumber, oldDocNumber, docType, custName, Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This overload has no document. It leaves TransactionNumber, SelectedTransactionType and
        /// SelectedDocumentNumberDash at CRMActivityViewModel's defaults. When CRMCount is left at
        /// its default of 0, a blank customer becomes "&lt;&lt;ALL&gt;&gt;".
        /// </summary>
        public CRMActivityViewModel GetCRMActivtiyViewModelForDashboard(string customerName, int CRMCount = 0)
        {
            try
            {
                CRMActivityViewModel viewModel = new CRMActivityViewModel();

                viewModel.SelectedTaskStatus = Convert.ToString(ActionStatusEnums.Open);
                viewModel.SelectedTab = 2; // CRM tab
                viewModel.IsFromSalesDoc = true;

                viewModel.CustomerName = customerName;
                viewModel.LinkCount = CRMCount;
                if (CRMCount == 0)
                {
                    viewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? @"<<ALL>>" : customerName;
                }
                else
                {
                    viewModel.SelectedCustomerDash = string.IsNullOrWhiteSpace(customerName) ? @"-" : customerName;
                }
                return viewModel;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return new CRMActivityViewModel();
        }
    }
}
