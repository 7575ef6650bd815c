/*
 * Backs the upsell selection dialog. The view or its caller supplies InventoryUpsellList.
 * SelectAll flips IsSelected on every row that has a part number. CloseForm passes the user's OK
 * or cancel choice to the handler the view attached to EventInventoryUpsellClose. SelectAllText
 * doubles as the toggle state, so setting it from outside also changes what the next click does.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View model for the upsell selection dialog. One button toggles between selecting and
    /// clearing all items, and its caption shows which action is next.
    /// </summary>
    public class InventoryUpsellViewModel : BaseViewModel
    {
        #region Commands
        public RelayCommand SelectAllCommand { get; set; }

        public RelayCommand<bool> CloseFormCommand { get; set; }
        #endregion

        #region Delegates
        public delegate void DlgtInventoryUpsellClose(bool isOk);
        #endregion

        #region Events
        public event DlgtInventoryUpsellClose EventInventoryUpsellClose;
        #endregion

        #region Variables
        /// <summary>
        /// Starts at the shared SelectAll text, so the first click selects rows.
        /// </summary>
        private string _selectAllText = Palladium.Common.Shared.SystemVariables.SelectAll;

        private bool _isCheckAll;

        private bool _isOkEnable;

        private ObservableCollection<InvUpsellEntity> _inventoryUpsellList;

        #endregion

        #region Properties

        public string SelectAllText
        {
            get
            {
                return _selectAllText;
            }

            set
            {
                _selectAllText = value;
                RaisePropertyChanged(() => SelectAllText);
            }
        }

        public bool IsOkEnable
        {
            get
            {
                return _isOkEnable;
            }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        public ObservableCollection<InvUpsellEntity> InventoryUpsellList
        {
            get
            {
                return _inventoryUpsellList;
            }
            set
            {
                _inventoryUpsellList = value;
                RaisePropertyChanged(() => InventoryUpsellList);
            }
        }
        #endregion
        /// <summary>
        /// No list is loaded here, so InventoryUpsellList stays null until something assigns it.
        /// SelectAll returns early while it is null.
        /// </summary>
        public InventoryUpsellViewModel()
        {
            SelectAllCommand = new RelayCommand(SelectAll);
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        #region Actions
        private void CloseForm(bool isOk)
        {
            // With no handler attached, closing does nothing, and the OK or cancel choice is
            // dropped.
            if (EventInventoryUpsellClose != null)
            {
                EventInventoryUpsellClose.Invoke(isOk);
            }
        }
        /// <summary>
        /// The caption text is the toggle state: the shared SelectAll text means select next, any
        /// other text means clear next. Rows with an empty part number are never changed. An empty
        /// or null list does nothing, and the caption stays as it is.
        /// </summary>
        private void SelectAll()
        {
            try
            {
                if (InventoryUpsellList == null || InventoryUpsellList.Count == 0)
                {
                    return;
                }
                // This is a plain string comparison, so any caption other than the SelectAll text,
                // including null, takes the clear branch.
                if (SelectAllText == Palladium.Common.Shared.SystemVariables.SelectAll)
                {
                    // For rows with part numbers "A", "" and "B", only A and B are set; the blank
                    // row keeps whatever IsSelected it had.
                    foreach (InvUpsellEntity item in InventoryUpsellList.Where(i => !string.IsNullOrEmpty(i.PartNumber)))
                    {
                        item.IsSelected = true;
                    }
                    // The caption changes only after the loop ends. If a row throws partway
                    // through, earlier rows stay changed, the caption keeps its old text and the
                    // error dialog is shown.
                    SelectAllText = Palladium.Common.Shared.SystemVariables.RemoveAll;
                }
                else
                {
                    foreach (InvUpsellEntity item in InventoryUpsellList.Where(i => !string.IsNullOrEmpty(i.PartNumber)))
                    {
                        item.IsSelected = false;
                    }
                    SelectAllText = Palladium.Common.Shared.SystemVariables.SelectAll;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
