/*
 * Lists purchasing documents awaiting approval through its own PODocsAwaitingApprovalViewModel.
 * For the selected row, it opens the approval screen in a WinForms part of the application reached
 * by reflection. The open request is ignored unless a row is selected and its DocumentID is
 * non-empty. Inventory requisitions open the IR approval form; other types open the PR approval
 * form only when the event's flag is true, and otherwise nothing happens. A close event from the
 * view model closes the window, and OnClosing removes both handlers.
 */
using System;
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.Views.ControlPanel
{
    public partial class PODocsAwaitingApproval : ViewBase
    {
        #region Variable Declaration
        PODocsAwaitingApprovalViewModel _poDocsAwaitingApprovalViewModel;
        #endregion

        #region Constructors
        public PODocsAwaitingApproval()
        {
            InitializeComponent();
            _poDocsAwaitingApprovalViewModel = new PODocsAwaitingApprovalViewModel();
            DataContext = _poDocsAwaitingApprovalViewModel;

            _poDocsAwaitingApprovalViewModel.EventOpenApproveForm += PODocsAwaitingApprovalViewModel_EventOpenApproveForm;
            _poDocsAwaitingApprovalViewModel.EventCloseApproveForm += PODocsAwaitingApprovalViewModel_EventCloseApproveForm;
        }

        private void PODocsAwaitingApprovalViewModel_EventOpenApproveForm(bool aPPurchaseRequisitions)
        {
            if (_poDocsAwaitingApprovalViewModel.SelectedAwaitingApprovalEntity != null &&
                _poDocsAwaitingApprovalViewModel.SelectedAwaitingApprovalEntity.DocumentID.Length > 0)
            {
                // Creating Object of Winform Class using Reflection.
                Type PalladiumWinForm = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                // A null type means the WinForms class could not be resolved, and the request is
                // dropped silently.
                if (PalladiumWinForm != null)
                {
                    // Activator.CreateInstance needs a public parameterless constructor on the
                    // resolved type.
                    var openForm = Activator.CreateInstance(PalladiumWinForm);
                    // ToUpper makes the type match case-insensitive, so "Inventory Requisition"
                    // also takes this branch.
                    if (_poDocsAwaitingApprovalViewModel.SelectedAwaitingApprovalEntity.Type.ToUpper() == "INVENTORY REQUISITION")
                    {
                        // The null-conditional Invoke turns a missing method name into a silent
                        // no-op, not an exception; the document ID is passed as the only argument.
                        PalladiumWinForm.GetMethod("OpenAwaitingIRApprovalFormByDocNumber")
                        ?.Invoke(openForm,
                            new object[] { _poDocsAwaitingApprovalViewModel.SelectedAwaitingApprovalEntity.DocumentID });
                    }
                    else
                    {
                        if (aPPurchaseRequisitions)
                        {
                            PalladiumWinForm.GetMethod("OpenAwaitingPRApprovalFormByDocNumber")
                        ?.Invoke(openForm,
                            new object[] { _poDocsAwaitingApprovalViewModel.SelectedAwaitingApprovalEntity.DocumentID });
                        }
                    }
                 
                }
            }
        }

        private void PODocsAwaitingApprovalViewModel_EventCloseApproveForm()
        {
            Close();
        }

     

        #endregion

        #region Unsubscribers
        protected override void OnClosing(CancelEventArgs e)
        {
            _poDocsAwaitingApprovalViewModel.EventOpenApproveForm -= PODocsAwaitingApprovalViewModel_EventOpenApproveForm;
            _poDocsAwaitingApprovalViewModel.EventCloseApproveForm -= PODocsAwaitingApprovalViewModel_EventCloseApproveForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
