/*
 * Edits the in-memory list of sales order document entries on the form setup screen.
 * SaveSalesOrderDoc checks the entry inputs, rejects a duplicate name and type pair, replaces the
 * edited entry in edit mode and appends the new one. DeleteSalesOrderDoc and DeleteLabelDoc remove
 * the selected entry after a confirmation. The name comes from the typed SODocName when global
 * sets are loaded and from the FormSODocsNameList combo otherwise, and every check follows that
 * split. Entries of one type share a default flag: a new entry becomes default only when its type
 * has none, SalesOrderDocDefaultEntityChanged moves the flag, and deleting a default that has
 * siblings is refused. Failures are shown through ErrorDialog rather than thrown to the caller.
 */
using DevExpress.Xpf.Core.Native;
using GalaSoft.MvvmLight.Command;
using Microsoft.VisualBasic;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        public delegate void dlgtCloseWindow(bool bDialogResult);
        public delegate void dlFocusControlBox(FocusControlType pControlType);

        public void SaveSalesOrderDoc()
        {
            try
            {
                // Global sets take a typed name. Otherwise the name must be picked from the combo,
                // so an index below zero means nothing is chosen.
                if (IsGlobalSetsLoaded)
                {
                    if (SODocName == null || SODocName.Length == 0)
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                }
                else
                {
                    if (CboSODocNameSelectedIndex < 0)
                        throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocName);
                }

                if (SODocForm == null || SODocForm.Length == 0)
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidForm);

                if (SoDOCSelectedIndex < 0)
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocType);

                // A printer is required only outside global sets and only when the default-printer
                // box is unchecked. Global entries skip the printer check entirely.
                if (IsGlobalSetsLoaded == false && IsChkSODocPrinter == false && CboSODocPrinterSelectedIndex < 0)
                    throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocPrinter);

                string pDocType = string.Empty;
                if (SoDOCSelectedIndex >= 0)
                    pDocType = SalesOrderDocTypeList[SoDOCSelectedIndex];

                string pSODocName = string.Empty;
                if (IsGlobalSetsLoaded == false && CboSODocNameSelectedIndex >= 0)
                    pSODocName = FormSODocsNameList[CboSODocNameSelectedIndex];

                int PreviousIndex = -1;
                for (int i = 0; i < SODocList.Count; i++)
                {
                    // This is a case-insensitive match on both name and type, since StrComp
                    // returns 0 when equal. A match counts as a duplicate unless the entry is
                    // being edited with its name unchanged. In that case the match is the entry
                    // itself, and its index is kept for replacement.
                    if (Strings.StrComp((IsGlobalSetsLoaded ? SODocName : pSODocName), SODocList[i].Name, CompareMethod.Text) == 0 && Strings.StrComp(pDocType, SODocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        if (_IsSODocEditMode == false || (_IsSODocEditMode && Strings.StrComp((IsGlobalSetsLoaded ? SODocName : pSODocName), SODocNameOldValue, CompareMethod.Text) != 0))
                            throw new InvalidUserOperationException(ExceptionMessage.FormSetupInvalidDocNameExist);
                        else PreviousIndex = i;
                    }
                    else if (_IsSODocEditMode && Strings.StrComp(SODocNameOldValue, SODocList[i].Name, CompareMethod.Text) == 0 && Strings.StrComp(pDocType, SODocList[i].TypeDescription, CompareMethod.Text) == 0)
                    {
                        PreviousIndex = i;
                    }
                }

                // The edited entry is removed and a fresh one is appended below. An edit therefore
                // moves the entry to the end of the list, and the default check that follows
                // ignores the old copy.
                if (_IsSODocEditMode && PreviousIndex >= 0)
                    SODocList.RemoveAt(PreviousIndex);

                // The new entry becomes the default only when no other entry of its type is the
                // default. Example: the first Invoice entry gets DocDefault true and a second one
                // gets false. Editing the only default Invoice entry removes it first, so it comes
                // back as the default.
                bool pDocDefault = false;
                foreach (FormDocsEntity _FEntity in SODocList)
                {
                    if (Strings.StrComp(_FEntity.TypeDescription, pDocType, CompareMethod.Text) == 0 && _FEntity.DocDefault == true)
                    {
                        pDocDefault = true;
                        break;
                    }
                }

                FormDocsEntity _FormDocsEntity = new FormDocsEntity();
                if (IsGlobalSetsLoaded)
                    _FormDocsEntity.Name = SODocName;
                else _FormDocsEntity.Name = pSODocName;

                _FormDocsEntity.TypeDescription = pDocType;
                _FormDocsEntity.DocDefault = !pDocDefault;
                _FormDocsEntity.Form = SODocForm;
                _FormDocsEntity.GlobalDoc = IsGlobalSetsLoaded;
                // Printer is filled in only when the printer controls are shown. "DEFAULT" records
                // the checkbox choice; otherwise the name is looked up from the combo index.
                if (IsDocPrinterVisible)
                {
                    if (IsChkSODocPrinter)
                        _FormDocsEntity.Printer = "DEFAULT";
                    else
                        _FormDocsEntity.Printer = FindPrinterName(CboSODocPrinterSelectedIndex);
                }
                SODocList.Add(_FormDocsEntity);
                // Notifies bindings of SODocList. ClearSODocs then resets the input, which is the
                // same step CancelSalesOrderDoc takes.
                RaisePropertyChanged(() => SODocList);
                ClearSODocs();
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        public async void DeleteSalesOrderDoc()
        {
            try
            {
                if (SelectedSODoc != null)
                {
                    // Counts the entries that share the selected entry's type, the selected one
                    // included, so a count above one means siblings exist.
                    int SalesOrderDocCount = 0;
                    foreach (FormDocsEntity _FEntity in SODocList)
                    {
                        if (Strings.StrComp(SelectedSODoc.TypeDescription, _FEntity.TypeDescription, CompareMethod.Text) == 0)
                            SalesOrderDocCount = SalesOrderDocCount + 1;
                    }

                    // A default entry with siblings cannot be deleted, because that would leave
                    // the type without a default; the default must be moved first. A lone entry
                    // can be deleted even when it is the default.
                    if (SelectedSODoc.DocDefault == true && SalesOrderDocCount > 1)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.FormSetupInvalidDeleteSODoc, SelectedSODoc.TypeDescription));

                    // Global entries may be used by customers. The repository is asked for the
                    // customers using this name, and if any exist they are listed one per line in
                    // the error and the delete stops.
                    if (IsGlobalSetsLoaded)
                    { 
                        var _CustomerList = new List<string>(await _FormsSetdb.GetCustomerSODocList(SelectedSODoc.Name));
                        if (_CustomerList != null && _CustomerList.Count > 0)
                        {
                            string pCustomerList = string.Empty;
                            foreach (string _Customer in _CustomerList)
                            {
                                pCustomerList = pCustomerList + _Customer + "\r\n";
                            }
                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.FormSetupInalidDeleteSODocForGlobalSet, SystemVariables.PL_NameCustomer, pCustomerList));
                        }
                    } 

                    // The entry is removed only after confirmation. The selection then moves to
                    // the first remaining entry, or stays as it is when the list is empty.
                    if (MessageBox.Show(SystemVariables.FormSetupDocDeleteConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
                    {
                        SODocList.Remove(SelectedSODoc);
                        if (SODocList != null && SODocList.Count > 0)
                            SelectedSODoc = SODocList.FirstOrDefault();
                    }
                }
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        public void CancelSalesOrderDoc()
        {
            ClearSODocs();
        }

        public void SalesOrderDocNameChange()
        {
            try
            {
                // Outside global sets the name comes from the combo; in global mode it stays an
                // empty string.
                string pSODocName = string.Empty;
                if (IsGlobalSetsLoaded == false && CboSODocNameSelectedIndex >= 0)
                    pSODocName = FormSODocsNameList[CboSODocNameSelectedIndex];

                // Finds the first doc set whose name matches case-insensitively and whose Type
                // casts to below 5. It maps that type to an InvDOCSelectedIndex of 0 to 3 and
                // stops. A type not handled in the switch leaves the index unchanged but still
                // ends the search.
                for (int i = 0; i <= _CurrentFormDocSets.Count - 1; i++)
                {
                    if (Strings.StrComp(pSODocName, _CurrentFormDocSets[i].Name, CompareMethod.Text) == 0 && (int)_CurrentFormDocSets[i].Type < 5)
                    {
                        switch (_CurrentFormDocSets[i].Type)
                        {
                            case PL_INV_SO_DocType.INVOICE:
                                InvDOCSelectedIndex = 0;
                                break;
                            case PL_INV_SO_DocType.CREDIT:
                                InvDOCSelectedIndex = 1;
                                break;
                            case PL_INV_SO_DocType.DISPATCHNOTE:
                                InvDOCSelectedIndex = 2;
                                break;
                            case PL_INV_SO_DocType.DISPATCHNOTE_WITHBACKORDER:
                                InvDOCSelectedIndex = 3;
                                break;
                        }
                        break;
                    }
                }
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        public async void DeleteLabelDoc()
        {
            try
            {
                // Nothing happens without a selected label entry. The same confirm-then-reselect
                // steps as the sales order delete follow.
                if (SelectedLblDoc != null)
                    if (MessageBox.Show(SystemVariables.FormSetupDocDeleteConfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
                    {
                        LblDocList.Remove(SelectedLblDoc);
                        if (LblDocList != null && LblDocList.Count > 0)
                            SelectedLblDoc = LblDocList.FirstOrDefault();
                    }
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        public void SalesOrderDocDefaultEntityChanged(bool pNewValue)
        {
            // Unchecking is undone, so an entry's default can only be cleared by making another
            // entry of its type the default. Checking clears the first other entry of the same
            // type that was the default, which keeps one default per type. The type comparison
            // here is ordinal, unlike the case-insensitive StrComp used elsewhere.
            if (pNewValue == false)
                SelectedSODoc.DocDefault = true;
            else
            {
                foreach (FormDocsEntity _FEntity in SODocList)
                {
                    if (_FEntity.DocDefault == true && _FEntity.TypeDescription == SelectedSODoc.TypeDescription && SelectedSODoc != _FEntity)
                    {
                        _FEntity.DocDefault = false;
                        break;
                    }
                }
            }
        }
    }
}
