/*
 * Lists the purchasing documents awaiting the current user's approval and filters them by typed
 * text. BindIRPOData asks PODocsAwaitingApprovalDB for the documents using the user's name and
 * approval rights, keeps the full result in a private list and shows a copy of it in
 * AwaitingApprovalEntities. Every SearchText change rebuilds the shown collection from that full
 * list, so filters never compound. Opening and closing the approval form is left to the view
 * through two events.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;

namespace Palladium.ViewModels.ControlPanel
{
    public class PODocsAwaitingApprovalViewModel : BaseViewModel
    {
        #region Private Variables

        private PODocsAwaitingApprovalDB _poDocsAwaitingApprovalDB;
        private ObservableCollection<PODocsAwaitingApprovalEntity> _awaitingApprovalEntities;
        /// <summary>
        /// Unfiltered master copy of the last load; it stays null until BindIRPOData completes.
        /// </summary>
        private List<PODocsAwaitingApprovalEntity> _allAwaitingApprovalEntities { get; set; }
        private PODocsAwaitingApprovalEntity _selectedAwaitingApprovalEntity;
        private string _searchText;
        #endregion

        #region Public Properties

        public ObservableCollection<PODocsAwaitingApprovalEntity> AwaitingApprovalEntities
        {
            get { return _awaitingApprovalEntities; }
            set { _awaitingApprovalEntities = value; RaisePropertyChanged(() => AwaitingApprovalEntities); }
        }

        public PODocsAwaitingApprovalEntity SelectedAwaitingApprovalEntity
        {
            get { return _selectedAwaitingApprovalEntity; }
            set { _selectedAwaitingApprovalEntity = value; RaisePropertyChanged(() => SelectedAwaitingApprovalEntity); }
        }

        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value; RaisePropertyChanged(() => SearchText); FilterBySearchedText(); }
        }

        #endregion

        #region RelayCommands

        public RelayCommand OpenApproveFormCommand { get; set; }

        public RelayCommand CloseApproveFormCommand { get; set; }

        #endregion

        #region Delegates

        public delegate void DlgtOpenApproveForm(bool aPPurchaseRequisitions);
        public event DlgtOpenApproveForm EventOpenApproveForm;

        public delegate void DlgtCloseApproveForm();
        public event DlgtCloseApproveForm EventCloseApproveForm;

        #endregion

        #region Constructor

        /// <summary>
        /// BindIRPOData is async void, so the constructor returns before data arrives, and the
        /// shown collection stays empty until then.
        /// </summary>
        public PODocsAwaitingApprovalViewModel()
        {
            _poDocsAwaitingApprovalDB = new PODocsAwaitingApprovalDB();
            AwaitingApprovalEntities = new ObservableCollection<PODocsAwaitingApprovalEntity>();

            // Assign relay commands
            OpenApproveFormCommand = new RelayCommand(OpenApproveFormCommandClick);
            CloseApproveFormCommand = new RelayCommand(CloseApproveFormCommandClick);

            // Method
            BindIRPOData();
        }

        #endregion

        #region Methods

        public async void BindIRPOData()
        {
            // The user's name and the purchase-order and inventory-requisition approval flags are
            // passed so the repository can choose which documents apply.
            var datalist = await _poDocsAwaitingApprovalDB.GetAllDocsForApproval(CommonProperties.PL_oCurrentUser.UserName,
                CommonProperties.PL_oCurrentUser.ApprovePurchaseOrders,
                CommonProperties.PL_oCurrentUser.ApproveInventoryRequistions);
            _allAwaitingApprovalEntities = new List<PODocsAwaitingApprovalEntity>(datalist);
            AwaitingApprovalEntities = new ObservableCollection<PODocsAwaitingApprovalEntity>(_allAwaitingApprovalEntities);
        }

        public void OpenApproveFormCommandClick()
        {
            // Subscribers receive the current user's APPurchaseRequisitions flag; with no
            // subscriber the call does nothing.
            EventOpenApproveForm?.Invoke(CommonProperties.PL_oCurrentUser.APPurchaseRequisitions);
        }

        private void FilterBySearchedText()
        {
            try
            {
                // Starting from the master list each time means deleting characters widens the
                // results again. Before the first load the master list is null, so the collection
                // constructor throws and the error dialog is shown.
                AwaitingApprovalEntities = new ObservableCollection<PODocsAwaitingApprovalEntity>(_allAwaitingApprovalEntities);
                if (!string.IsNullOrEmpty(SearchText))
                {
                    var searchText = SearchText.ToLower();
                    if (AwaitingApprovalEntities != null)
                    {
                        // A document matches when any of Type, DocumentID, the string form of
                        // Date, UserName, Number, Name or DocumentTotal contains the lowercased
                        // text, with each string field null-checked first. Searching "po" would
                        // keep an entry whose Type is "PO".
                        AwaitingApprovalEntities =
                            new ObservableCollection<PODocsAwaitingApprovalEntity>(AwaitingApprovalEntities.Where(i =>
                                (i.Type != null && i.Type.ToLower().Contains(searchText)) ||
                                ((i.DocumentID != null && i.DocumentID.ToLower().Contains(searchText)) ||
                                (i.Date.ToString().ToLower().Contains(searchText)) ||
                                (i.UserName != null && i.UserName.ToLower().Contains(searchText)) ||
                                (i.Number != null && i.Number.ToLower().Contains(searchText)) ||
                                (i.Name != null && i.Name.ToLower().Contains(searchText))
                                || (i.DocumentTotal != null && i.DocumentTotal.ToLower().Contains(searchText)))));
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void CloseApproveFormCommandClick()
        {
            EventCloseApproveForm?.Invoke();
        }

        #endregion
    }
}
