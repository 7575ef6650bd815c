/*
 * Lets the user edit the header details of a posted sales document, import upsell items as new
 * lines, and open project allocation for the current document. DocumentInfo loads the current
 * header values into a DocumentReferenceChangeViewModel and shows it through
 * EventOpenDocumentRefChangeForm, showing it again until the reference passes the duplicate check.
 * It then saves through _salesDB and copies the accepted values back. GetOptionalFieldsValue
 * gathers typed optional-field values that are not yet in FieldDataList, for both DocumentInfo and
 * SaveOptionalFieldsAutoComplete. OpenInventoryUpsell appends the chosen upsells as grid rows
 * through ValidateGridAddNewIfNeeded and GridAfterEdit, and keeps _isUpsellItemLoad set while it
 * runs.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Text;

using Palladium.Common.Enums;
using Palladium.Common.Shared;

using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Grid;
using Palladium.DataAccess.Repository.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Represents the ViewModel for the Sales / Quote forms
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Methods

        /// <summary>
        /// Opens the document reference change form for a posted document and applies the changes made there.
        /// </summary>
        private async void DocumentInfo()
        {
            try
            {
                // Header details can only be changed this way once the document is posted; for
                // unposted documents the method returns without any message.
                if (IsPosted == false)
                {
                    return;
                }
                // Without a subscriber there is no way to show the form, so nothing is prepared or
                // saved.
                if (EventOpenDocumentRefChangeForm == null)
                {
                    return;
                }

                DocumentReferenceChangeViewModel refChange = new DocumentReferenceChangeViewModel(AutoCompleteModuleEnum.AutoCompleteModuleTypeSales);
                // The lists are loaded here, so they must exist before the Contains checks below
                // decide which current values can be preselected.
                await refChange.InitializeData();

                // Initialise the form with existing data
                if (refChange.SalesPersonList != null && SelectedSalesPerson != null && refChange.SalesPersonList.Contains(SelectedSalesPerson))
                {
                    refChange.SelectedSalesPerson = SelectedSalesPerson;
                }

                // Status and credit-note reason are preselected only when the form's list holds
                // the current value; otherwise the form opens with no selection for them.
                if (refChange.StatusList != null && SelectedStatusType != null &&
                    refChange.StatusList.Contains(SelectedStatusType))
                {
                    refChange.SelectedStatus = SelectedStatusType;
                }

                if (refChange.CNReasonList != null && SelectedCreditNote != null)
                {
                    if (refChange.CNReasonList.Contains(SelectedCreditNote))
                    {
                        refChange.SelectedCNReason = SelectedCreditNote;
                    }
                }

                if(SelectedSalesItem == null)
                {
                    refChange.SalesPersonTag = null;
                }
                else
                {
                    refChange.SalesPersonTag = refChange.SelectedSalesPerson;
                }

                // When both a list and a current person exist and a line is selected, the
                // selection is replaced by the tag.
                if (refChange.SalesPersonList != null && SelectedSalesPerson != null && SelectedSalesItem != null)
                {
                    refChange.SelectedSalesPerson = refChange.SalesPersonTag;
                }

                // Reference, info and notes are copied as they are, so the form opens showing the
                // document's current text.
                refChange.Reference = Reference;
                refChange.AdditionalInfo = AdditionalInfo;
                refChange.Notes = Notes;

                refChange.IsVendorInvoiceVisible = false;
                refChange.IsDateFieldEnable = true;
                refChange.IsPODRequired = IsPODRequired;

                // The credit-note reason shows for sale orders, estimates and documents whose
                // number starts with "CN" or "CR". The bookmark is shown in both branches, but
                // only the else branch preloads it. For example, an invoice numbered "IN100" takes
                // the else branch, hides the reason and carries over IsBookmarkChecked.
                if (_transactionType == ARSalesType.SaleOrder || DocNumber.StartsWith("CN") || _transactionType == ARSalesType.Estimate || DocNumber.StartsWith("CR"))
                {
                    refChange.IsCNReasonVisible = true;
                    refChange.IsBookmarkVisible = true;
                }
                else
                {
                    refChange.IsCNReasonVisible = false;
                    refChange.IsBookmarkVisible = true;
                    refChange.IsBookmark = IsBookmarkChecked;
                }


                // Initialise the optional fields
                refChange.FieldNameList = FieldNameList;
                // The form works on a copy, so this model's SelectedFieldDataList stays unchanged
                // if the form is cancelled. The copy must hold at least 14 entries or the indexed
                // writes below throw. Entries 12 and 13 are dates held as strings.
                refChange.SelectedFieldList = new List<string>(SelectedFieldDataList);
                refChange.SelectedFieldList[0] = OptionalField0;
                refChange.SelectedFieldList[1] = OptionalField1;
                refChange.SelectedFieldList[2] = OptionalField2;
                refChange.SelectedFieldList[3] = OptionalField3;
                refChange.SelectedFieldList[4] = OptionalField4;
                refChange.SelectedFieldList[5] = OptionalField5;
                refChange.SelectedFieldList[6] = OptionalField6;
                refChange.SelectedFieldList[7] = OptionalField7;
                refChange.SelectedFieldList[8] = OptionalField8;
                refChange.SelectedFieldList[9] = OptionalField9;
                refChange.SelectedFieldList[10] = OptionalField10;
                refChange.SelectedFieldList[11] = OptionalField11;
                refChange.SelectedFieldList[12] = Convert.ToString(OptionalField12);
                refChange.SelectedFieldList[13] = Convert.ToString(OptionalField13);

                refChange.AuthorizeTrackingList = _authorizeTrackingList;

                // The form is shown again after each failed reference check, so the user can
                // change the reference. The loop ends only when the check passes or is overridden,
                // or when the form is cancelled.
                while (true)
                {
                    if (!EventOpenDocumentRefChangeForm(refChange))
                    {
                        // A false result from the form ends the method, and nothing is saved or
                        // copied back.
                        return;
                    }

                    // The duplicate check is skipped when the reference is empty, when
                    // _referenceCheckEnforced is 0, or when the document is neither a quote nor a
                    // sale order.
                    if (string.IsNullOrEmpty(refChange.Reference) || _referenceCheckEnforced == 0 ||
                        (_transactionType != ARSalesType.Quote && _transactionType != ARSalesType.SaleOrder))
                    {
                        break;
                    }

                    try
                    {
                        // Looks up documents that use the same reference for this customer,
                        // passing DocNumber along with the reference and customer name.
                        IEnumerable<string> results = await _salesDB.GetDocumentsForReference(DocNumber, refChange.Reference,
                            CustName);
                        if (results != null && results.Count() > 0)
                        {
                            StringBuilder result = new StringBuilder();
                            foreach (string res in results)
                            {
                                // The current document is left out of the list. For example,
                                // results {"Q001","Q007"} with DocNumber "Q001" give "Q007 ",
                                // while results holding only "Q001" give an empty string and no
                                // prompt.
                                if (DocNumber != res)
                                {
                                    result.Append(res);
                                    result.Append(" ");
                                }
                            }

                            if (!string.IsNullOrEmpty(Convert.ToString(result)))
                            {
                                // Mode 1 is a warning: Yes keeps the duplicate reference and
                                // leaves the loop, and No reopens the form. Mode 2 is a hard stop
                                // that always reopens the form. Any other mode ends the loop at
                                // the break below.
                                if (_referenceCheckEnforced == 1)
                                {
                                    if (MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsWarning, result),
                                            SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) ==
                                        DialogResult.Yes)
                                    {
                                        break;
                                    }
                                    continue;
                                }
                                else if (_referenceCheckEnforced == 2)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsError, result),
                                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    continue;
                                }
                            }
                        }

                        break;

                    }
                    catch (Exception ex)
                    {
                        // A failed lookup shows the error and does not break, so the form is shown
                        // again rather than saving an unchecked reference.
                        ErrorDialog.ShowDialog(ex);
                    }
                }

                bool isApplySalesPersonToAllLines = false;
                // The question is asked only when sales persons are set per line, the chosen
                // person differs from the current one, and at least one line has a different
                // person. Otherwise the flag stays false.
                if(_isSPLineLevel && string.Compare(refChange.SelectedSalesPerson, SelectedSalesPerson ) != 0 && SalesEntities.Any(s=> s.SalesPerson != refChange.SelectedSalesPerson))
                {
                    DialogResult result = MessageBox.Show(SystemVariables.ApplySalesPersonToAllLinesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (result == DialogResult.Yes)
                    { 
                        isApplySalesPersonToAllLines = true;
                    }
                }

                // Builds the entity handed to the repository from the form's values. The delivery
                // method is sent only when it is visible and chosen. The POD flag is inverted
                // because the entity stores "no POD required". Indexes 12 and 13 go back through
                // Convert.ToDateTime, where a null string gives DateTime.MinValue.
                InvoiceDocEntity item = new InvoiceDocEntity
                {
                    Reference = refChange.Reference,
                    Notes = refChange.Notes,
                    SalesName = refChange.SelectedSalesPerson,
                    AddInfo = refChange.AdditionalInfo,
                    InvDocID = DocNumber,
                    StatusTypeCode = refChange.SelectedStatus != null ? refChange.SelectedStatus.StatusTypeCode : String.Empty,
                    CNReasonCode = refChange.SelectedCNReason,
                    Field1 = refChange.SelectedFieldList[0],
                    Field2 = refChange.SelectedFieldList[1],
                    Field3 = refChange.SelectedFieldList[2],
                    Field4 = refChange.SelectedFieldList[3],
                    Field5 = refChange.SelectedFieldList[4],
                    Field6 = refChange.SelectedFieldList[5],
                    Field7 = refChange.SelectedFieldList[6],
                    Field8 = refChange.SelectedFieldList[7],
                    Field9 = refChange.SelectedFieldList[8],
                    Field10 = refChange.SelectedFieldList[9],
                    Field11 = refChange.SelectedFieldList[10],
                    Field12 = refChange.SelectedFieldList[11],
                    Field13 = Convert.ToDateTime(refChange.SelectedFieldList[12]),
                    Field14 = Convert.ToDateTime(refChange.SelectedFieldList[13]),
                    Bookmark = refChange.IsBookmark,
                    DelMethodCode = IsDeliveryMethodVisible && SelectedDeliveryMethod != null ? SelectedDeliveryMethod : null,
                    SalesEntities = SalesEntities,
                    AuthorizeTrackingList = _authorizeTrackingList,
                    IsNoPODRequired = !refChange.IsPODRequired
                };

                // The last argument is true only for quotes and sale orders, and tells the
                // repository which kind of document it is updating.
                InvoiceDocEntity resultItem = await _salesDB.UpdateSalesPersonToLines(isApplySalesPersonToAllLines, item,
                    _transactionType == ARSalesType.Quote || _transactionType == ARSalesType.SaleOrder );

                // The line collection is replaced only when the repository returns an entity, so a
                // null result leaves the current lines in place.
                if (resultItem != null)
                    SalesEntities = resultItem.SalesEntities;

                // The accepted values are copied back only after the save completes. If the save
                // throws, the outer catch shows the error and this model keeps its old values.
                Reference = refChange.Reference;
                Notes = refChange.Notes;
                AdditionalInfo = refChange.AdditionalInfo;
                IsBookmarkChecked = refChange.IsBookmark;
                IsPODRequired = refChange.IsPODRequired;
                SelectedSalesPerson = refChange.SelectedSalesPerson;
                SelectedStatusType = refChange.SelectedStatus;
                SelectedCreditNote = refChange.SelectedCNReason;
                SelectedFieldDataList = new List<string>(refChange.SelectedFieldList);
                OptionalField0 = refChange.SelectedFieldList[0];
                OptionalField1 = refChange.SelectedFieldList[1];
                OptionalField2 = refChange.SelectedFieldList[2];
                OptionalField3 = refChange.SelectedFieldList[3];
                OptionalField4 = refChange.SelectedFieldList[4];
                OptionalField5 = refChange.SelectedFieldList[5];
                OptionalField6 = refChange.SelectedFieldList[6];
                OptionalField7 = refChange.SelectedFieldList[7];
                OptionalField8 = refChange.SelectedFieldList[8];
                OptionalField9 = refChange.SelectedFieldList[9];
                OptionalField10 = refChange.SelectedFieldList[10];
                OptionalField11 = refChange.SelectedFieldList[11];
                OptionalField12 = Convert.ToDateTime(refChange.SelectedFieldList[12]);
                OptionalField13 = Convert.ToDateTime(refChange.SelectedFieldList[13]);
                // Date fields 12 and 13 are kept in SelectedFieldDataList as the form's strings,
                // while OptionalField12 and OptionalField13 hold the converted DateTime values.
                SelectedFieldDataList[12] = refChange.SelectedFieldList[12];
                SelectedFieldDataList[13] = refChange.SelectedFieldList[13];

                // New values must be saved before the lists are reloaded, so that the reloaded
                // FieldDataList already contains anything just typed and the membership checks
                // below keep those values.
                await _salesDB.SaveOptionalFieldsAutoComplete(GetOptionalFieldsValue());
                await LoadOptionalFieldsAutoComplete();
                // Each text field is kept only when the reloaded list for that index contains it.
                // Otherwise both the optional field and its SelectedFieldDataList entry become
                // null, which also happens when the list for that index is null.
                SelectedFieldDataList[0] = OptionalField0 = FieldDataList[0] != null ? FieldDataList[0].Contains(refChange.SelectedFieldList[0]) ? refChange.SelectedFieldList[0] : null : null;
                SelectedFieldDataList[1] = OptionalField1 = FieldDataList[1] != null ? FieldDataList[1].Contains(refChange.SelectedFieldList[1]) ? refChange.SelectedFieldList[1] : null : null;
                SelectedFieldDataList[2] = OptionalField2 = FieldDataList[2] != null ? FieldDataList[2].Contains(refChange.SelectedFieldList[2]) ? refChange.SelectedFieldList[2] : null : null;
                SelectedFieldDataList[3] = OptionalField3 = FieldDataList[3] != null ? FieldDataList[3].Contains(refChange.SelectedFieldList[3]) ? refChange.SelectedFieldList[3] : null : null;
                SelectedFieldDataList[4] = OptionalField4 = FieldDataList[4] != null ? FieldDataList[4].Contains(refChange.SelectedFieldList[4]) ? refChange.SelectedFieldList[4] : null : null;
                SelectedFieldDataList[5] = OptionalField5 = FieldDataList[5] != null ? FieldDataList[5].Contains(refChange.SelectedFieldList[5]) ? refChange.SelectedFieldList[5] : null : null;
                SelectedFieldDataList[6] = OptionalField6 = FieldDataList[6] != null ? FieldDataList[6].Contains(refChange.SelectedFieldList[6]) ? refChange.SelectedFieldList[6] : null : null;
                SelectedFieldDataList[7] = OptionalField7 = FieldDataList[7] != null ? FieldDataList[7].Contains(refChange.SelectedFieldList[7]) ? refChange.SelectedFieldList[7] : null : null;
                SelectedFieldDataList[8] = OptionalField8 = FieldDataList[8] != null ? FieldDataList[8].Contains(refChange.SelectedFieldList[8]) ? refChange.SelectedFieldList[8] : null : null;
                SelectedFieldDataList[9] = OptionalField9 = FieldDataList[9] != null ? FieldDataList[9].Contains(refChange.SelectedFieldList[9]) ? refChange.SelectedFieldList[9] : null : null;
                SelectedFieldDataList[10] = OptionalField10 = FieldDataList[10] != null ? FieldDataList[10].Contains(refChange.SelectedFieldList[10]) ? refChange.SelectedFieldList[10] : null : null;
                SelectedFieldDataList[11] = OptionalField11 = FieldDataList[11] != null ? FieldDataList[11].Contains(refChange.SelectedFieldList[11]) ? refChange.SelectedFieldList[11] : null : null;
                // The two date entries are not checked against any list and always take the form's
                // values.
                SelectedFieldDataList[12] = refChange.SelectedFieldList[12];
                SelectedFieldDataList[13] = refChange.SelectedFieldList[13];
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Insert into AutoComplete table
        /// </summary>
        public async void SaveOptionalFieldsAutoComplete()
        {
            // Being async void, nothing can await this method or see its errors, so failures are
            // caught and shown here.
            try
            {         
                var resultData = GetOptionalFieldsValue();
                await _salesDB.SaveOptionalFieldsAutoComplete(resultData);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// used to get Optional fields value
        /// </summary>
        /// <returns> list of optional fields value </returns>
        private List<AutoCompleteEntity> GetOptionalFieldsValue()
        {
            // Only the twelve text fields, indexes 0 to 11, are considered, because the two date
            // fields have no autocomplete entries.
            var result = new List<AutoCompleteEntity>();
            string[] Fields = { OptionalField0, OptionalField1, OptionalField2, OptionalField3,
                                OptionalField4, OptionalField5, OptionalField6, OptionalField7, OptionalField8,
                                OptionalField9, OptionalField10, OptionalField11};

            for (byte i = 0; i < 12; i++)
            {
                // Empty values and values already in the field's list are skipped, so only new
                // entries are saved. FieldDataList[i] must be non-null whenever field i has a
                // value, or Contains throws.
                if (!string.IsNullOrEmpty(Fields[i]) && !FieldDataList[i].Contains(Fields[i]))
                {
                    // Field numbers are 1-based, so index 0 is stored as field 1 and index 11 as
                    // field 12, and every entry is tagged with the sales module.
                    result.Add(new AutoCompleteEntity
                    {
                        Field = Convert.ToByte(i + 1),
                        Value = Fields[i],
                        Module = (byte)AutoCompleteModuleEnum.AutoCompleteModuleTypeSales,
                    });

                }
            }

            return result;
        }        

        private async void OpenInventoryUpsell()
        {
            try
            {
                // Part numbers from lines that have one are joined with a trailing "~", so lines
                // "A1", "", "B2" give "A1~B2~". The repository uses this string with the customer
                // name to find upsells.
                var partItemNo = new StringBuilder();
                foreach (var s in SalesEntities)
                {
                    if(string.IsNullOrEmpty(s.Number))
                        continue;
                    partItemNo.Append(s.Number);
                    partItemNo.Append("~");
                }
                IEnumerable<InvUpsellEntity> data = await _salesDB.GetInventoryUpsellsData(partItemNo.ToString(), CustName);

                // This is the full list of possible upsells
                this.InventoryUpsellList = new ObservableCollection<InvUpsellEntity>(data);
                if (EventOpenInventoryUpsellForm != null)
                {
                    // A false result means the form was cancelled, so no rows are added. The
                    // finally block still clears _isUpsellItemLoad.
                    if (EventOpenInventoryUpsellForm() == false)
                    {
                        return;
                    }

                    // The flag stays set while the selected upsells are being added as rows, and
                    // the finally block clears it even on errors or early return.
                    _isUpsellItemLoad = true;
                    // Run through all the selected upsells and import them
                    foreach (InvUpsellEntity invUpsell in InventoryUpsellList.Where(i => i.IsSelected))
                    {
                        //Handle Add new row here
                        ValidateGridAddNewIfNeeded(false, false, false, false);

                        //Get last row
                        var lastSalesItem = SalesEntities.LastOrDefault();
                        // The last row is the one the call above ensured exists, and it is filled
                        // from the upsell together with its location, quantity and the document's
                        // tax code.
                        lastSalesItem.Number = invUpsell.PartItemNumber;
                        lastSalesItem.Location = await FetchInvLocation(invUpsell.PartItemNumber, false);
                        lastSalesItem.Description = invUpsell.UpsellDescription;
                        lastSalesItem.Qty = invUpsell.QtyToUse;
                        lastSalesItem.TaxCode = _taxCode;

                        // Calling this again adds the next blank row, so the filled row is no
                        // longer last, and its index is then found by reference.
                        ValidateGridAddNewIfNeeded(false, false, false, false);

                        //Get New last row
                        var actualRowId = SalesEntities.IndexOf(lastSalesItem);

                        // The number edit is processed first, then the quantity is applied again
                        // and processed as its own edit, in that order, as if the user had typed
                        // both into the grid.
                        GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(), actualRowId, false, false, false, false, false, false, false, false);

                        SalesEntities.ElementAt(actualRowId).Qty = invUpsell.QtyToUse;
                        GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), actualRowId, false, false, false, false, false, false, false, false);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs on every exit path, so later grid edits are never handled as upsell
                // imports.
                _isUpsellItemLoad = false;
            }
        }

        private void OpenProjectAllocation()
        {
            // Allocation is only opened for posted documents.
            if (!IsPosted)
            {
                return;
            }
            try
            {
                ProjectAllocationType refProjectAllcocationType;

                // Maps each sales type to its allocation type. Any other type throws, and the
                // catch below shows that error.
                switch (_transactionType)
                {
                    case ARSalesType.Estimate:
                        {
                            refProjectAllcocationType = ProjectAllocationType.Estimate;
                            break;
                        }

                    case ARSalesType.Invoice:
                        {
                            refProjectAllcocationType = ProjectAllocationType.Sales;
                            break;
                        }
                    case ARSalesType.Return:
                        {
                            refProjectAllcocationType = ProjectAllocationType.Return;
                            break;
                        }
                    case ARSalesType.CashReturn:
                        {
                            refProjectAllcocationType = ProjectAllocationType.CashReturn;
                            break;
                        }
                    case ARSalesType.Quote:
                        {
                            refProjectAllcocationType = ProjectAllocationType.Quote;
                            break;
                        }

                    case ARSalesType.SaleOrder:
                        {
                            refProjectAllcocationType = ProjectAllocationType.SaleOrder;
                            break;
                        }

                    default:
                        throw new Common.Helpers.ArgumentException(ExceptionMessage.UnknownAllocationDocType);
                }

                // The form is only opened when a handler is attached, but the document is reloaded
                // in either case.
                if (EventOpenProjectAllocationForm != null)
                    EventOpenProjectAllocationForm(refProjectAllcocationType);

                // The document is reloaded after the allocation form so that changes made there
                // appear. Invoices, returns, cash returns and estimates use LoadDocument, while
                // quotes and sale orders use LoadInv.
                switch (this._transactionType)
                {
                    case ARSalesType.Invoice:
                    case ARSalesType.Return:
                    case ARSalesType.CashReturn:
                    case ARSalesType.Estimate:                    
                        LoadDocument(DocNumber);
                        break;
                    case ARSalesType.Quote:
                    case ARSalesType.SaleOrder:
                        LoadInv(DocNumber);
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }        

        /// <summary>
        /// Returns plain text for a given formatted text value
        /// <param name="htmlText">The formatted text value</param>
        /// </summary>
        public string GetPlainTestFromReachEdit(string htmlText  )
        {
            try
            {
                // The conversion uses a RichTextEditControl: the formatted text is assigned and
                // its plain-string form is read back. Any exception on the way gives an empty
                // string.
                var rich = new RichTextEditControl();

                rich.RichEditText = htmlText;

                return rich.RichEditString;
            }
            catch (Exception )
            {
                return "";
            }


        }
        #endregion
    }
}
