/*
 * Holds shipment partial rows, the selected row and an item text for a label-quantity dialog.
 * Nothing here loads them; the caller fills the properties. The only behaviour is closing:
 * CloseAddFormCommand raises eventCloseAddForm, which lets the owning window react.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class WHLabelQtyMultipleViewModel : BaseViewModel
    {
        #region Events
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
     
        #endregion

        #region Properties
        /// <summary>
        /// The constructor leaves this null until the caller assigns a collection.
        /// </summary>
        private ObservableCollection<ShipmentDTPartialEntity> _labelQtyMultipleEntities;
        public ObservableCollection<ShipmentDTPartialEntity> LabelQtyMultipleEntities
        {
            get { return _labelQtyMultipleEntities; }
            set { _labelQtyMultipleEntities = value; RaisePropertyChanged(() => LabelQtyMultipleEntities); }
        }

        private ShipmentDTPartialEntity _selectedLabelQtyMultiple;
        /// <summary>
        /// The row currently chosen in the dialog; setting it raises the change notification.
        /// </summary>
        public ShipmentDTPartialEntity SelectedLabelQtyMultiple
        {
            get { return _selectedLabelQtyMultiple; }
            set { _selectedLabelQtyMultiple = value; RaisePropertyChanged(() => SelectedLabelQtyMultiple); }
        }

        private string _item;
        /// <summary>
        /// The item text shown with the rows.
        /// </summary>
        public string Item
        {
            get { return _item; }
            set { _item = value; RaisePropertyChanged(() => Item); }
        }
        #endregion

        #region Command
        public RelayCommand CloseAddFormCommand { get; set; }
        #endregion

        public WHLabelQtyMultipleViewModel()
        {
           CloseAddFormCommand = new RelayCommand(CloseAddForm);
        }    
        #region Method
        /// <summary>
        /// Public, so the view can call it directly as well as through CloseAddFormCommand. With no
        /// subscriber it does nothing.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }
        #endregion
    }
}
