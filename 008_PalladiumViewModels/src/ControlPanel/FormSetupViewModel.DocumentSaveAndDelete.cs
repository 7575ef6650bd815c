/*
 * Handles the save, delete, cancel and edit steps for the invoice, receipt, label and sale-order
 * document lists that the form setup view model binds to. The save methods validate the edit panel
 * fields and reject a name already used for the same type (or, for labels, used at all). In edit
 * mode they remove the row being edited, then append a new entity whose default flag is set only
 * when no remaining row of its kind is default. The delete methods refuse to remove a default row
 * while others of its type remain and, in global mode, while customers still reference the
 * document; they then ask the user to confirm. IsGlobalSetsLoaded decides where a name comes from:
 * typed text in global mode, a combo selection otherwise.
 */
using DevExpress.Mvvm;
using System;
using System.Collections.Generic;
using System.Linq;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Microsoft.VisualBasic;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        #region [ Public Methods ]

        /// <summary>
        /// Commits the invoice edit panel into InvDocList. In edit mode the old row is found,
        /// removed and replaced by a freshly built entity that is appended, so an edited row moves
        /// to the end of the list.
        /// </summary>
        public void SaveInvoiceDoc()
        {
            try
            {
                // In global mode the name is free text and must be non-empty. Otherwise it must be
                // picked from FormInvDocsNameList, and a selected index of -1 means nothing was
                // chosen.
                if (IsGlobalSetsLoaded)
                {
                    if (InvDocName == null || InvDocName.Length == 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }
                else
                {
                    if (CboInvDocNameSelectedIndex < 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }

                if (InvDocForm == null || InvDocForm.Length == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidForm);
                }

                // A type must always be chosen, because duplicate detection and default handling
                // below are both scoped to the type description.
                if (InvDOCSelectedIndex < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocType);
                }

                // A printer choice is required only outside global mode and only when the
                // default-printer check box is cleared, so global sets can be saved without one.
                if (!IsGlobalSetsLoaded && !IsChkInvDocPrinter && CboInvDocPrinterSelectedIndex < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocPrinter);
                }

                string vDocType = string.Empty;
                // The type description is read by position from InvoiceDocTypeList, so the type
                // combo must list its items in the same order as that list.
                if (InvDOCSelectedIndex >= 0) vDocType = InvoiceDocTypeList[InvDOCSelectedIndex];

                string vDocName = string.Empty;
                // vDocName stays empty in global mode, and the comparisons below use InvDocName
                // instead; the same ternary picks the active name everywhere.
                if (!IsGlobalSetsLoaded && CboInvDocNameSelectedIndex >= 0) vDocName = FormInvDocsNameList[CboInvDocNameSelectedIndex];

                //check for duplicate
                int vIndex = -1;
                // Scans every row for the same name and type, compared with CompareMethod.Text,
                // which ignores case. A match is tolerated only when it is the row being edited;
                // its index is kept so it can be replaced.
                for (int i = 0; i < InvDocList.Count; i++)
                {
                    if (Strings.StrComp(IsGlobalSetsLoaded ? InvDocName : vDocName, InvDocList[i].Name, CompareMethod.Text) == 0
                        & Strings.StrComp(vDocType, InvDocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        // Example: adding "Main" when "MAIN" of the same type exists throws,
                        // because the text comparison treats them as equal. Editing "Main" and
                        // saving it as "main" passes, because the new name matches
                        // InvDocNameOldValue ignoring case.
                        if (!_IsInvDocEditMode || (_IsInvDocEditMode && Strings.StrComp(IsGlobalSetsLoaded ? InvDocName : vDocName, InvDocNameOldValue, CompareMethod.Text) != 0))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocNameExist);
                        }

                        vIndex = i;
                    }
                    else if (_IsInvDocEditMode && Strings.StrComp(InvDocNameOldValue, InvDocList[i].Name, CompareMethod.Text) == 0
                                && Strings.StrComp(vDocType, InvDocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        // The name was changed during the edit, so the original row is located by
                        // its old name and the same type. It can then be replaced instead of left
                        // behind next to the renamed copy.
                        vIndex = i;
                    }
                }

                // Removal happens before the default scan. If the edited row was its type's
                // default, it no longer counts, and the replacement takes over default status.
                if (_IsInvDocEditMode && vIndex >= 0)
                {
                    InvDocList.RemoveAt(vIndex);
                }

                // The new row becomes default only if no remaining row of the same type is
                // default, so the first document saved for each type becomes default
                // automatically.
                bool vHasDefault = false;
                foreach (FormDocsEntity vEntity in InvDocList)
                {
                    if (Strings.StrComp(vEntity.TypeDescription, vDocType, CompareMethod.Text) == 0 && vEntity.DocDefault)
                    {
                        vHasDefault = true;
                        break;
                    }
                }

                FormDocsEntity vFormInvEntity = new FormDocsEntity();

                if (IsGlobalSetsLoaded)
                {
                    vFormInvEntity.Name = InvDocName;
                }
                else
                {
                    vFormInvEntity.Name = vDocName;
                }

                vFormInvEntity.TypeDescription = vDocType;
                vFormInvEntity.DocDefault = !vHasDefault;
                vFormInvEntity.Form = InvDocForm;
                vFormInvEntity.GlobalDoc = IsGlobalSetsLoaded;

                // Printer is assigned only when the printer column is visible; otherwise it keeps
                // FormDocsEntity's initial value. "DEFAULT" records use of the default printer,
                // and otherwise FindPrinterName maps the combo index to a name.
                if (IsDocPrinterVisible)
                {
                    if (IsChkInvDocPrinter)
                    {
                        vFormInvEntity.Printer = "DEFAULT";
                    }
                    else
                    {
                        vFormInvEntity.Printer = FindPrinterName(CboInvDocPrinterSelectedIndex);
                    }
                }

                // All validation throws occur before the list is modified, so a rejected save
                // leaves InvDocList and the still-open panel unchanged. ClearInvoiceDoc runs only
                // after a successful add.
                InvDocList.Add(vFormInvEntity);
                RaisePropertyChanged(() => InvDocList);
                ClearInvoiceDoc();
            }
            catch (Exception ex)
            {
                // Every exception, including the validation errors thrown above, is shown to the
                // user here and is not passed back to the caller.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same flow as SaveInvoiceDoc, applied to ReceiptDocList. It uses the receipt panel
        /// fields, ReceiptDocTypeList for the type, and InvReceiptNameOldValue as the name the row
        /// had before editing.
        /// </summary>
        public void SaveReceiptDoc()
        {
            try
            {
                if (IsGlobalSetsLoaded)
                {
                    if (ReceiptDocName == null || ReceiptDocName.Length == 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }
                else
                {
                    if (CboReceiptDocNameSelectedIndex < 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }

                if (ReceiptDocForm == null || ReceiptDocForm.Length == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidForm);
                }

                if (ReceiptDOCSelectedIndex < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocType);
                }

                // As for invoices, the printer is checked only outside global mode and only when
                // the default-printer box is cleared.
                if (!IsGlobalSetsLoaded && !IsChkReceiptDocPrinter && CboReceiptDocPrinterSelectedIndex < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocPrinter);
                }

                string vDocType = string.Empty;
                // The type string comes by position from ReceiptDocTypeList, so the receipt type
                // combo must stay in that list's order.
                if (ReceiptDOCSelectedIndex >= 0) vDocType = ReceiptDocTypeList[ReceiptDOCSelectedIndex];

                string vDocName = string.Empty;
                if (!IsGlobalSetsLoaded && CboReceiptDocNameSelectedIndex >= 0)
                    vDocName = FormReceiptDocsNameList[CboReceiptDocNameSelectedIndex];

                //check for duplicate
                int vIndex = -1;
                // A row counts as a duplicate only when both the name and the type description
                // match, ignoring case. The same name under a different receipt type is allowed.
                for (int i = 0; i < ReceiptDocList.Count; i++)
                {
                    if (Strings.StrComp(IsGlobalSetsLoaded ? ReceiptDocName : vDocName, ReceiptDocList[i].Name, CompareMethod.Text) == 0
                        & Strings.StrComp(vDocType, ReceiptDocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        // A match passes only in edit mode when the entered name equals
                        // InvReceiptNameOldValue ignoring case. Any other match throws before
                        // ReceiptDocList is changed.
                        if (!_IsReceiptDocEditMode ||
                            (_IsReceiptDocEditMode && Strings.StrComp(IsGlobalSetsLoaded ? ReceiptDocName : vDocName, InvReceiptNameOldValue, CompareMethod.Text) != 0))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocNameExist);
                        }

                        vIndex = i;
                    }
                    else if (_IsReceiptDocEditMode && Strings.StrComp(InvReceiptNameOldValue, ReceiptDocList[i].Name, CompareMethod.Text) == 0
                                && Strings.StrComp(vDocType, ReceiptDocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        // Renamed edit: the original row is found by its old name and type so it
                        // is replaced instead of kept alongside the new one.
                        vIndex = i;
                    }
                }

                // vIndex holds the last row that matched, either by the new name or by the old
                // name, and only that row is removed.
                if (_IsReceiptDocEditMode && vIndex >= 0)
                {
                    ReceiptDocList.RemoveAt(vIndex);
                }

                // The default is decided after removal, so replacing a type's default receipt row
                // hands the default flag to the replacement.
                bool vHasDefault = false;
                foreach (FormDocsEntity vEntity in ReceiptDocList)
                {
                    if (Strings.StrComp(vEntity.TypeDescription, vDocType, CompareMethod.Text) == 0 && vEntity.DocDefault)
                    {
                        vHasDefault = true;
                        break;
                    }
                }

                FormDocsEntity vFormInvEntity = new FormDocsEntity();

                if (IsGlobalSetsLoaded)
                {
                    vFormInvEntity.Name = ReceiptDocName;
                }
                else
                {
                    vFormInvEntity.Name = vDocName;
                }

                vFormInvEntity.TypeDescription = vDocType;
                vFormInvEntity.DocDefault = !vHasDefault;
                vFormInvEntity.Form = ReceiptDocForm;
                vFormInvEntity.GlobalDoc = IsGlobalSetsLoaded;

                if (IsDocPrinterVisible)
                {
                    if (IsChkReceiptDocPrinter)
                    {
                        vFormInvEntity.Printer = "DEFAULT";
                    }
                    else
                    {
                        vFormInvEntity.Printer = FindPrinterName(CboReceiptDocPrinterSelectedIndex);
                    }
                }

                // The new entity always goes to the end of ReceiptDocList, and the change
                // notification is raised before the panel is cleared.
                ReceiptDocList.Add(vFormInvEntity);
                RaisePropertyChanged(() => ReceiptDocList);
                ClearReceiptDoc();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes SelectedInvDoc after two checks and a Yes/No confirmation; it does nothing when
        /// no row is selected. The awaited repository call resumes inside the try, so failures from
        /// it still reach ErrorDialog.
        /// </summary>
        public async void DeleteInvoiceDoc()
        {
            try
            {
                if (SelectedInvDoc != null)
                {
                    // See how many of this type exist
                    int vTypeCount = 0;
                    // The count includes the selected row itself. Example: two rows of one type
                    // with the selected one default gives 2, which blocks deletion; a lone default
                    // row gives 1, may be deleted, and leaves that type empty.
                    foreach (FormDocsEntity vFormInvDocs in InvDocList)
                    {
                        if (Strings.StrComp(SelectedInvDoc.TypeDescription, vFormInvDocs.TypeDescription, CompareMethod.Text) == 0)
                        {
                            vTypeCount++;
                        }
                    }

                    // This forces the user to make another row of the type default first, so the
                    // type is not left with rows but no default.
                    if (SelectedInvDoc.DocDefault && vTypeCount > 1)
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.FormSetupInvalidDeleteInvoiceDoc, SelectedInvDoc.TypeDescription));
                    }

                    // In global mode the document may be assigned to customers. The repository is
                    // asked by document name, and any returned entries are joined one per line
                    // into the error text, which blocks deletion.
                    if (IsGlobalSetsLoaded)
                    {
                        List<string> vInvDocList = new List<string>(await _FormsSetdb.GetCustomerInvDocList(SelectedInvDoc.Name));
                        if (vInvDocList != null && vInvDocList.Count > 0)
                        {
                            string vCustomers = string.Empty;

                            foreach (string vCustDesc in vInvDocList)
                            {
                                vCustomers = vCustomers + vCustDesc + "\r\n";
                            }

                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.FormSetupInvalidDeleteInvoiceDocForGlobalSet, SystemVariables.PL_NameCustomer, vCustomers));
                        }
                    }

                    // Only a Yes answer deletes; No leaves both the list and the selection as they
                    // were.
                    if (System.Windows.MessageBox.Show(SystemVariables.FormSetupDocDeleteConfirmation, SystemVariables.ApplicationProductName,
                        System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Warning) == System.Windows.MessageBoxResult.Yes)
                    {
                        InvDocList.Remove(SelectedInvDoc);
                        // After removal the first remaining row becomes selected. If the list is
                        // now empty, SelectedInvDoc is not reassigned.
                        if (InvDocList != null && InvDocList.Count > 0)
                        {
                            SelectedInvDoc = InvDocList.FirstOrDefault();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Mirror of DeleteInvoiceDoc over ReceiptDocList and SelectedReceiptDoc. The default
        /// check, the global-mode customer check and the confirmation run in the same order.
        /// </summary>
        public async void DeleteReceiptDoc()
        {
            try
            {
                if (SelectedReceiptDoc != null)
                {
                    // See how many of this type exist
                    int vTypeCount = 0;
                    foreach (FormDocsEntity vFormInvDocs in ReceiptDocList)
                    {
                        if (Strings.StrComp(SelectedReceiptDoc.TypeDescription, vFormInvDocs.TypeDescription, CompareMethod.Text) == 0)
                        {
                            vTypeCount++;
                        }
                    }

                    if (SelectedReceiptDoc.DocDefault && vTypeCount > 1)
                    {
                        throw new InvalidUserOperationException(String.Format(ExceptionMessage.FormSetupInvalidDeleteInvoiceDoc, SelectedReceiptDoc.TypeDescription));
                    }

                    if (IsGlobalSetsLoaded)
                    {
                        // Customer usage is looked up with the same repository call as for
                        // invoices, keyed by the selected receipt's name. Any result blocks
                        // deletion with the receipt-specific message.
                        List<string> vInvDocList = new List<string>(await _FormsSetdb.GetCustomerInvDocList(SelectedReceiptDoc.Name));
                        if (vInvDocList != null && vInvDocList.Count > 0)
                        {
                            string vCustomers = string.Empty;

                            foreach (string vCustDesc in vInvDocList)
                            {
                                vCustomers = vCustomers + vCustDesc + "\r\n";
                            }

                            throw new InvalidUserOperationException(String.Format(ExceptionMessage.FormSetupInvalidDeleteReceiptDocForGlobalSet,
                                SystemVariables.PL_NameCustomer, vCustomers));
                        }
                    }

                    if (System.Windows.MessageBox.Show(SystemVariables.FormSetupDocDeleteConfirmation, SystemVariables.ApplicationProductName,
                        System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Warning) == System.Windows.MessageBoxResult.Yes)
                    {
                        ReceiptDocList.Remove(SelectedReceiptDoc);
                        if (ReceiptDocList != null && ReceiptDocList.Count > 0)
                        {
                            // As with invoices, an emptied list leaves SelectedReceiptDoc
                            // unchanged.
                            SelectedReceiptDoc = ReceiptDocList.FirstOrDefault();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Cancel Invoice Edit
        /// </summary>
        public void CancelInvoiceDoc()
        {
            // Only the panel is reset; InvDocList is untouched, so anything typed since the last
            // save is discarded.
            ClearInvoiceDoc();
        }

        /// <summary>
        /// Receipt counterpart of CancelInvoiceDoc: it clears the receipt panel and leaves
        /// ReceiptDocList as it is.
        /// </summary>
        public void CancelReceiptDoc()
        {
            ClearReceiptDoc();
        }

        /// <summary>
        /// Outside global mode this picks the invoice type index from the current doc set whose
        /// name matches the chosen combo entry. In global mode vName stays empty, so only a set
        /// with an empty name could match.
        /// </summary>
        public void InvoiceDocNameChange()
        {
            try
            {
                string vName = string.Empty;
                if (!IsGlobalSetsLoaded)
                {
                    if (CboInvDocNameSelectedIndex >= 0) vName = FormInvDocsNameList[CboInvDocNameSelectedIndex];
                }

                // Takes the first doc set whose name matches, ignoring case, and whose Type is at
                // or after DEFAULTINVOICE in the enum's order. SALEORDERHEADER selects type index
                // 1 and any other qualifying type selects 0; with no match, InvDOCSelectedIndex is
                // left unchanged.
                for (int vIndex = 0; vIndex <= _CurrentFormDocSets.Count - 1; vIndex += 1)
                {
                    if ((Strings.StrComp(vName, _CurrentFormDocSets[vIndex].Name, CompareMethod.Text) == 0)
                        && _CurrentFormDocSets[vIndex].Type >= PL_INV_SO_DocType.DEFAULTINVOICE)
                    {
                        if (_CurrentFormDocSets[vIndex].Type == PL_INV_SO_DocType.SALEORDERHEADER)
                        {
                            InvDOCSelectedIndex = 1;
                        }
                        else
                        {
                            InvDOCSelectedIndex = 0;
                        }

                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Receipt counterpart of InvoiceDocNameChange. The name comes from FormReceiptDocsNameList
        /// only outside global mode, so in global mode vName is empty.
        /// </summary>
        public void ReceiptDocNameChange()
        {
            try
            {
                string vName = string.Empty;
                if (!IsGlobalSetsLoaded)
                {
                    if (CboReceiptDocNameSelectedIndex >= 0)
                        vName = FormReceiptDocsNameList[CboReceiptDocNameSelectedIndex];
                }

                // The first doc set with a matching name and a Type at or after DEFAULTRECEIPT
                // decides the type: MONEYEXCHANGE gives index 1 and anything else gives 0. Without
                // a match, ReceiptDOCSelectedIndex keeps its value.
                for (int vIndex = 0; vIndex <= _CurrentFormDocSets.Count - 1; vIndex += 1)
                {
                    if ((Strings.StrComp(vName, _CurrentFormDocSets[vIndex].Name, CompareMethod.Text) == 0)
                        && _CurrentFormDocSets[vIndex].Type >= PL_INV_SO_DocType.DEFAULTRECEIPT)
                    {
                        if (_CurrentFormDocSets[vIndex].Type == PL_INV_SO_DocType.MONEYEXCHANGE)
                        {
                            ReceiptDOCSelectedIndex = 1;
                        }
                        else
                        {
                            ReceiptDOCSelectedIndex = 0;
                        }

                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handles a toggle of the selected invoice row's default flag. Unchecking is undone by
        /// setting it back to true, so the default can only move by checking another row; checking
        /// clears the first other default row of the same type.
        /// </summary>
        public void InvoiceDocDefaultEntityChanged(bool pNewValue)
        {
            if (!pNewValue)
            {
                SelectedInvDoc.DocDefault = true;
                return;
            }

            foreach (FormDocsEntity vEntity in InvDocList)
            {
                // Type descriptions are compared with ==, which is case-sensitive, unlike the
                // text-mode StrComp used when saving. Only the first other default found is
                // cleared before returning.
                if (vEntity.DocDefault && vEntity.TypeDescription == SelectedInvDoc.TypeDescription && SelectedInvDoc != vEntity)
                {
                    vEntity.DocDefault = false;
                    return;
                }
            }
        }

        /// <summary>
        /// Same toggle rule for ReceiptDocList relative to SelectedReceiptDoc: an uncheck is
        /// reverted, and a check clears the first other default of the same type.
        /// </summary>
        public void ReceiptDocDefaultEntityChanged(bool pNewValue)
        {
            if (!pNewValue)
            {
                SelectedReceiptDoc.DocDefault = true;
                return;
            }

            foreach (FormDocsEntity vEntity in ReceiptDocList)
            {
                if (vEntity.DocDefault && vEntity.TypeDescription == SelectedReceiptDoc.TypeDescription && SelectedReceiptDoc != vEntity)
                {
                    vEntity.DocDefault = false;
                    return;
                }
            }
        }

        /// <summary>
        /// Nullable sale-order variant that also raises change notifications. It returns true only
        /// when an uncheck was reverted; null does nothing and returns false, and checking returns
        /// false whether or not another default was cleared.
        /// </summary>
        public bool SaleOrderDocDefaultEntityChanged(bool? pNewValue)
        {
            if (pNewValue == null)
                return false;

            if (pNewValue == false)
            {
                SelectedSODoc.DocDefault = true;
                // Both the selection and the list are re-announced so bound views show the forced
                // true value instead of the unchecked state.
                RaisePropertyChanged(() => SelectedSODoc);
                RaisePropertyChanged(() => SODocList);
                return true;
            }

            foreach (FormDocsEntity vEntity in SODocList)
            {
                // Scoped by type description with a case-sensitive ==, as in the invoice and
                // receipt handlers; the loop stops after clearing one other default.
                if (vEntity.DocDefault && vEntity.TypeDescription == SelectedSODoc.TypeDescription && SelectedSODoc != vEntity)
                {
                    vEntity.DocDefault = false;
                    RaisePropertyChanged(() => SelectedSODoc);
                    RaisePropertyChanged(() => SODocList);
                    return false;
                }
            }

            return false;
        }

        /// <summary> New Label added </summary>
        public void AddLabelDoc()
        {
            // With edit mode off and the old name empty, SaveLabelDoc treats any name match in
            // LblDocList as a duplicate.
            _IsLblDocEditMode = false;
            LblDocNameOldValue = string.Empty;
            // Set permissions
            IsOkayButtonEnable = false;
            IsLblDocEditPanelVisible = true;
            IsPnlLblDocVisible = true;
            // The default-printer box starts checked, so a save made without choosing a printer
            // stores "DEFAULT" when the label printer column is visible.
            IsChkLblDocPrinter = true;

            if (!IsGlobalSetsLoaded)
            {
                // Outside global mode the first available name is preselected. An empty name list
                // leaves the index at -1, which SaveLabelDoc rejects as a missing name.
                if (FormLblDocsNameList != null && FormLblDocsNameList.Count > 0)
                {
                    CboLblDocNameSelectedIndex = 0;
                }
                else
                {
                    CboLblDocNameSelectedIndex = -1;
                }

                eventFocusControl(FocusControlType.LableDocName);
            }
            else
            {
                eventFocusControl(FocusControlType.InvoiceDocForm);
            }
        }

        /// <summary>
        /// Loads SelectedLblDoc into the label panel and turns on edit mode; nothing happens when
        /// no row is selected.
        /// </summary>
        public void EditLabelDoc()
        {
            if (SelectedLblDoc != null)
            {
                _IsLblDocEditMode = true;
                IsOkayButtonEnable = false;
                IsLblDocEditPanelVisible = true;
                IsPnlLblDocVisible = true;
                IsChkLblDocPrinter = true;

                if (IsGlobalSetsLoaded)
                {
                    LblDocName = SelectedLblDoc.Name;
                }
                else
                {
                    if (FormLblDocsNameList != null && FormLblDocsNameList.Count > 0)
                    {
                        // IndexOf returns -1 when the stored name is no longer in
                        // FormLblDocsNameList. That leaves the combo empty, and SaveLabelDoc
                        // refuses the save until a name is picked.
                        CboLblDocNameSelectedIndex = FormLblDocsNameList.IndexOf(SelectedLblDoc.Name);
                    }
                    else
                    {
                        CboLblDocNameSelectedIndex = -1;
                    }
                }

                // SaveLabelDoc uses LblDocNameOldValue to find and replace this row, so it is
                // taken from the selected row rather than from the panel.
                LblDocNameOldValue = SelectedLblDoc.Name;
                LblDocForm = SelectedLblDoc.Form;

                if (IsLblDocPrinterVisible)
                {
                    // A return of -1 from FindPrinterIndex is shown as the default-printer box
                    // checked. Any found index unchecks the box so the combo choice applies on
                    // save.
                    CboLblDocPrinterSelectedIndex = FindPrinterIndex(SelectedLblDoc.Printer);

                    if (CboLblDocPrinterSelectedIndex == -1)
                    { IsChkLblDocPrinter = true; }
                    else { IsChkLblDocPrinter = false; }
                }

                if (!IsGlobalSetsLoaded)
                {
                    eventFocusControl(FocusControlType.LableDocName);
                }
                else
                {
                    eventFocusControl(FocusControlType.InvoiceDocForm);
                }
            }
        }

        /// <summary>
        /// Label version of the save flow. Labels have no type, so duplicates are checked by name
        /// alone and a single default is shared across the whole of LblDocList.
        /// </summary>
        public void SaveLabelDoc()
        {
            try
            {
                if (IsGlobalSetsLoaded)
                {
                    if (LblDocName == null || LblDocName.Length == 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }
                else
                {
                    if (CboLblDocNameSelectedIndex < 0)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                    }
                }

                if (LblDocForm == null || LblDocForm.Length == 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidForm);
                }

                // Labels need no type selection, but the printer rule matches the other lists:
                // required only outside global mode with the default box cleared.
                if (!IsGlobalSetsLoaded && !IsChkLblDocPrinter && CboLblDocPrinterSelectedIndex < 0)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocPrinter);
                }

                string vDocName = string.Empty;
                if (!IsGlobalSetsLoaded && CboLblDocNameSelectedIndex >= 0) vDocName = FormLblDocsNameList[CboLblDocNameSelectedIndex];

                //check for duplicate
                int vIndex = -1;
                // A name match is allowed only when editing and the entered name equals
                // LblDocNameOldValue ignoring case. A changed name instead finds the original row
                // through the else branch.
                for (int i = 0; i < LblDocList.Count; i++)
                {
                    if (Strings.StrComp(IsGlobalSetsLoaded ? LblDocName : vDocName, LblDocList[i].Name, CompareMethod.Text) == 0)
                    {
                        if (!_IsLblDocEditMode || (_IsLblDocEditMode && Strings.StrComp(IsGlobalSetsLoaded ? LblDocName : vDocName, LblDocNameOldValue, CompareMethod.Text) != 0))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocNameExist);
                        }

                        vIndex = i;
                    }
                    else if (_IsLblDocEditMode && Strings.StrComp(LblDocNameOldValue, LblDocList[i].Name, CompareMethod.Text) == 0)
                    {
                        vIndex = i;
                    }
                }

                // Removing the edited row before the default scan lets its replacement keep the
                // default when it was the default label.
                if (_IsLblDocEditMode && vIndex >= 0)
                {
                    LblDocList.RemoveAt(vIndex);
                }

                // The default check spans all labels, so only the first label saved becomes
                // default. Later labels stay non-default unless the default row was the one just
                // removed.
                bool vHasDefault = false;
                foreach (FormLabelDocsEntity vEntity in LblDocList)
                {
                    if (vEntity.DocDefault)
                    {
                        vHasDefault = true;
                        break;
                    }
                }

                FormLabelDocsEntity vFormInvEntity = new FormLabelDocsEntity();

                if (IsGlobalSetsLoaded)
                {
                    vFormInvEntity.Name = LblDocName;
                }
                else
                {
                    vFormInvEntity.Name = vDocName;
                }

                vFormInvEntity.DocDefault = !vHasDefault;
                vFormInvEntity.Form = LblDocForm;
                vFormInvEntity.GlobalDoc = IsGlobalSetsLoaded;

                // Printer visibility for labels follows IsLblDocPrinterVisible rather than the
                // flag used by the invoice and receipt panels.
                if (IsLblDocPrinterVisible)
                {
                    if (IsChkLblDocPrinter)
                    {
                        vFormInvEntity.Printer = "DEFAULT";
                    }
                    else
                    {
                        vFormInvEntity.Printer = FindPrinterName(CboLblDocPrinterSelectedIndex);
                    }
                }

                LblDocList.Add(vFormInvEntity);
                RaisePropertyChanged(() => LblDocList);
                ClearLabelDoc();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Cancel Label Edit
        /// </summary>
        public void CancelLabelDoc()
        {
            ClearLabelDoc();
        }

        public void LabelDocNameChange()
        {
            try
            {
                string vName = string.Empty;
                if (IsGlobalSetsLoaded)
                {
                    if (CboLblDocNameSelectedIndex >= 0) vName = FormLblDocsNameList[CboLblDocNameSelectedIndex];
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same toggle rule as the invoice handler but with no type filter. Unchecking the selected
        /// label is reverted, and checking it clears the first other default label anywhere in
        /// LblDocList.
        /// </summary>
        public void LabelDocDefaultEntityChanged(bool pNewValue)
        {
            if (!pNewValue)
            {
                SelectedLblDoc.DocDefault = true;
                return;
            }

            foreach (FormLabelDocsEntity vEntity in LblDocList)
            {
                if (vEntity.DocDefault && SelectedLblDoc != vEntity)
                {
                    vEntity.DocDefault = false;
                    return;
                }
            }

        }

        /// <summary>
        /// Opens the sale-order panel for a new row, with the same reset of edit flag, old name,
        /// printer box and name preselection as AddLabelDoc.
        /// </summary>
        public void AddSaleOrderDoc()
        {
            _IsSODocEditMode = false;
            SODocNameOldValue = string.Empty;
            // Set permissions
            IsOkayButtonEnable = false;
            IsSODocEditPanelVisible = true;
            IsPnlSoDocVisible = true;
            IsChkSODocPrinter = true;

            if (!IsGlobalSetsLoaded)
            {
                if (FormSODocsNameList != null && FormSODocsNameList.Count > 0)
                {
                    CboSODocNameSelectedIndex = 0;
                }
                else
                {
                    CboSODocNameSelectedIndex = -1;
                }

                eventFocusControl(FocusControlType.SODocName);
            }
            else
            {
                eventFocusControl(FocusControlType.SODocForm);
            }

            // The first sale-order type is preselected regardless of mode, after the focus event
            // has been raised.
            SoDOCSelectedIndex = 0;
        }

        /// <summary>
        /// Loads SelectedSODoc into the sale-order panel in edit mode; nothing happens when no row
        /// is selected.
        /// </summary>
        public void EditSaleOrderDoc()
        {
            if (SelectedSODoc != null)
            {
                _IsSODocEditMode = true;
                IsOkayButtonEnable = false;
                IsSODocEditPanelVisible = true;
                IsPnlSoDocVisible = true;
                IsChkSODocPrinter = true;

                if (IsGlobalSetsLoaded)
                {
                    SODocName = SelectedSODoc.Name;
                }
                else
                {
                    if (FormSODocsNameList != null && FormSODocsNameList.Count > 0)
                    {
                        CboSODocNameSelectedIndex = FormSODocsNameList.IndexOf(SelectedSODoc.Name);
                    }
                    else
                    {
                        CboSODocNameSelectedIndex = -1;
                    }
                }

                // SODocNameOldValue records the row's name before editing, so a later save can
                // tell a rename from a new entry.
                SODocNameOldValue = SelectedSODoc.Name;

                if (_SalesOrderDocTypeList != null && _SalesOrderDocTypeList.Count > 0)
                {
                    // The type is found by its description in _SalesOrderDocTypeList. An unknown
                    // description, or an empty list, gives -1.
                    SoDOCSelectedIndex = _SalesOrderDocTypeList.IndexOf(SelectedSODoc.TypeDescription);
                }
                else
                {
                    SoDOCSelectedIndex = -1;
                }

                // Disabling the type combo keeps the row's type fixed while it is edited, so only
                // the name, form and printer can change here.
                IsCboSODocTypeEnable = false;

                SODocForm = SelectedSODoc.Form;

                // The printer is restored under IsDocPrinterVisible, the same flag the invoice and
                // receipt saves use. A -1 from FindPrinterIndex is shown as the default-printer
                // box checked.
                if (IsDocPrinterVisible)
                {
                    CboSODocPrinterSelectedIndex = FindPrinterIndex(SelectedSODoc.Printer);

                    if (CboSODocPrinterSelectedIndex == -1)
                    { IsChkSODocPrinter = true; }
                    else { IsChkSODocPrinter = false; }
                }

                if (!IsGlobalSetsLoaded)
                {
                    eventFocusControl(FocusControlType.SODocName);
                }
                else
                {
                    eventFocusControl(FocusControlType.SODocForm);
                }
            }
        }

        #endregion
    }
}
