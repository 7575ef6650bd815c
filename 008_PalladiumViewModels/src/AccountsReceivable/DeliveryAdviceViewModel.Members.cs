/*
 * Reopens a posted delivery advice for adjustment and supports that path. AdjustDocumentClick
 * checks whether the document may be adjusted and, where needed, gets an approver. It then unlocks
 * editing, rebuilds every line's tax through ReCalcuateTaxObject, and recalculates totals and
 * bins. CheckForOptionalFields builds the optional-field captions and the list of still-empty
 * captioned fields from the optional-field setup rows, writing into SelectedFieldDataList and
 * _mandatoryFields.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    // Members the other parts of the delivery advice screen call; the
    // sales screen holds the same jobs for its documents.
    public partial class DeliveryAdviceViewModel
    {
        /// <summary>
        /// Reopens a recorded delivery advice for adjustment. An IS-term sale cannot be adjusted; a
        /// user without ARDAAdjustmentApproval needs an approving user, whose approval is queued for
        /// tracking with the save. The journal first posted is kept so the save can reverse it.
        /// </summary>
        public async void AdjustDocumentClick()
        {
            // A document that is not posted cannot be adjusted, so the click does nothing.
            if (!Posted)
                return;

            if (IsISTerm)
            {
                MessageBox.Show(SystemVariables.SaleNotadjusted, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            try
            {
                // Any exception from here on reaches the catch below, which shows the error and
                // clears the form.
                await RetrieveCustomerSettings();

                if (!CommonProperties.PL_oCurrentUser.ARDAAdjustmentApproval)
                {
                    AuthorizationViewModelObj = new AuthorizationViewModel(AuthorizationType.SaleInvoiceApprove, false);
                    AuthorizationViewModelObj.WindowTitle = "Adjustment " + AuthorizationViewModelObj.WindowTitle;
                    // Only AR users who themselves hold ARDAAdjustmentApproval are offered as
                    // approvers.
                    AuthorizationViewModelObj.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(o => o.ARDAAdjustmentApproval));
                    // If authorization does not succeed, the document stays posted and unchanged.
                    if (!Authorization())
                        return;

                    AuthorizeTrackingEntity authEntity = new AuthorizeTrackingEntity();
                    authEntity.DocType = 1;
                    authEntity.SystemDate = DateTime.Today;
                    authEntity.IsAdjust = true;
                    authEntity.AuthUserName = AuthorizationViewModelObj.SelectedUser.UserName;
                    authEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authEntity.ChangeType = 2;
                    // The reason code is set only when a reason was picked; otherwise the entity
                    // keeps its default.
                    if (!string.IsNullOrEmpty(AuthorizationViewModelObj.SelectedAuthorizationReason))
                        authEntity.ReasonCode = AuthorizationViewModelObj.SelectedAuthorizationReason;
                    _authorizeTrackingList.Add(authEntity);
                }

                // A document dated before the earliest allowed date is refused through the catch
                // below.
                if (DocDate < mSysVariables.dteEarliestAllowed)
                    throw new InvalidUserOperationException(ExceptionMessage.ShipmentAdjustExceptionMessage);

                // These limits bound the dates the user may pick while adjusting.
                MinDocDate = mSysVariables.dteEarliestAllowed;
                MaxDocDate = mSysVariables.dteMaximumAllowed;
                SetAllowEditing(true);
                IsAdjustEnable = false;
                IsRecordEnable = true;
                IsRemoveEnable = false;
                IsFileRemovedEnable = false;
                IsNotesReadOnly = false;
                // The adjustment journal starts at the document's own date, and the posted
                // journal's ID is looked up by document number.
                AdjJournalDate = DocDate;
                AdjJournalID = await _deliveryAdviceDB.GetJournalId(DocNumber);
                // Serial-number changes made during this adjustment collect in a fresh list.
                _serialNumbersAdjustEntities = new List<SerialNumberAdjustEntity>();
                ReCalcuateTaxObject();

                // The flags flip before totals and bins are recalculated, so those steps see an
                // adjusting, unposted document.
                Posted = false;
                Adjusting = true;
                CalcTotals(false);
                PrepareBinForAdjust();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                await ClearForm(true);
            }
        }

        /// <summary>
        /// Builds each line's tax object afresh from the tax codes, the customer's exemptions and the
        /// item's own exemptions, and takes the line's tax from it.
        /// </summary>
        public async void ReCalcuateTaxObject()
        {
            try
            {
                // The loop runs over a copy made by ToList, so changes to the line collection
                // during the awaits cannot break the enumeration.
                foreach (OrderDocDADTEntity line in OrderDocDADTData.ToList())
                {
                    // Skipped lines keep their existing TaxObject and tax amount.
                    if (TaxCodes.TaxNotSetup || string.IsNullOrEmpty(line.PartNumber))
                        continue;

                    clTaxExemptions itemExemptions = new clTaxExemptions();
                    // The item's exemptions are the account names returned for its part number.
                    foreach (string accountName in await _commonAccessDB.GetTaxInvName(line.PartNumber))
                        itemExemptions.Add(accountName);

                    clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                    taxLine.InputTaxCode = line.TaxCode;
                    // The taxable amount is the line total as displayed.
                    taxLine.InputLineAmount = line.DisplayLineTot;
                    line.TaxObject = taxLine;
                    // An invalid line still gets the new TaxObject but keeps its previous tax
                    // amount.
                    if (!taxLine.LineNotValid)
                        line.DisplayLineTaxAmt = taxLine.ReturnTotalTax();
                }
            }
            catch (Exception e)
            {
                // An error ends the loop, so lines already handled keep their new tax and the rest
                // keep their old tax.
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Lists the optional field captions (the field's own number where none is set up) and marks
        /// each captioned field still empty for the mandatory-fields form, with a message in
        /// SelectedFieldDataList where the field is flagged mandatory. The two date fields count as
        /// empty while they hold the session date.
        /// </summary>
        private void CheckForOptionalFields()
        {
            // The caption list is reset on every call, so it stays empty when there are no setup
            // rows.
            FieldNameList = new ObservableCollection<string>();
            if (OptionalFieldsNames == null || OptionalFieldsNames.Count == 0)
                return;

            // This list is replaced only when setup rows exist; with none, the previous list
            // remains.
            _mandatoryFields = new List<MandatoryFieldsDetail>();
            foreach (OptFieldsEntity row in OptionalFieldsNames)
            {
                // The three arrays line up by position: index i describes the screen field
                // Field(i+1).
                string[] captions = { row.RecDoc1, row.RecDoc2, row.RecDoc3, row.RecDoc4, row.RecDoc5, row.RecDoc6, row.RecDoc7,
                    row.RecDoc8, row.RecDoc9, row.RecDoc10, row.RecDoc11, row.RecDoc12, row.RecDoc13, row.RecDoc14 };
                bool[] mandatory = { row.IsRecDoc1, row.IsRecDoc2, row.IsRecDoc3, row.IsRecDoc4, row.IsRecDoc5, row.IsRecDoc6, row.IsRecDoc7,
                    row.IsRecDoc8, row.IsRecDoc9, row.IsRecDoc10, row.IsRecDoc11, row.IsRecDoc12, row.IsRecDoc13, row.IsRecDoc14 };
                // The first field counts as empty only when both its value and its text are empty;
                // the last two are dates.
                bool[] empty = { string.IsNullOrEmpty(OptionalField0) && string.IsNullOrEmpty(OptionalField0Text),
                    string.IsNullOrEmpty(OptionalField1), string.IsNullOrEmpty(OptionalField2), string.IsNullOrEmpty(OptionalField3),
                    string.IsNullOrEmpty(OptionalField4), string.IsNullOrEmpty(OptionalField5), string.IsNullOrEmpty(OptionalField6),
                    string.IsNullOrEmpty(OptionalField7), string.IsNullOrEmpty(OptionalField8), string.IsNullOrEmpty(OptionalField9),
                    string.IsNullOrEmpty(OptionalField10), string.IsNullOrEmpty(OptionalField11),
                    OptionalField12 == mSysVariables.dteSessionDate, OptionalField13 == mSysVariables.dteSessionDate };

                for (int i = 0; i < captions.Length; i++)
                {
                    // For example, index 2 with no caption is listed as "Field3".
                    FieldNameList.Add(string.IsNullOrEmpty(captions[i]) ? "Field" + (i + 1) : captions[i]);
                    // Each slot's message is cleared first and is set again only for a captioned
                    // field that is empty and mandatory; with several rows, the last row decides.
                    SelectedFieldDataList[i] = null;
                    // Fields without a caption, or already filled, need no entry.
                    if (string.IsNullOrEmpty(captions[i]) || !empty[i])
                        continue;

                    // The label is the caption, and the control name follows the same Field(i+1)
                    // pattern.
                    _mandatoryFields.Add(new MandatoryFieldsDetail
                    {
                        LabelText = captions[i],
                        ControlName = "Field" + (i + 1),
                        ControlType = i >= 12 ? ControlType.DatePicker : ControlType.TextBox
                    });
                    // An empty field that is not mandatory still gets an entry but no message.
                    if (mandatory[i])
                        SelectedFieldDataList[i] = "This is mandatory field.";
                }
            }
        }
    }
}
