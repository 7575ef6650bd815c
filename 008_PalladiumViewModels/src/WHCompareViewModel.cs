/*
 * Holds warehouse order rows for a comparison view and lets the view close itself through a
 * command that raises EventCloseForm.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class WHCompareViewModel : BaseViewModel
    {
        #region "Properties"

        public RelayCommand CloseFormCommand { get; set; }

        /// <summary>
        /// The constructor leaves this null and the class never fills it; callers assign the rows
        /// to display.
        /// </summary>
        private ObservableCollection<WHOrdersEntity> _comparisionData;
        public ObservableCollection<WHOrdersEntity> ComparisionData
        {
            get { return _comparisionData; }
            set
            {
                _comparisionData = value;
                RaisePropertyChanged(() => ComparisionData);
            }
        }

        #endregion

        public WHCompareViewModel()
        {
            CloseFormCommand = new RelayCommand(CloseForm);
        }

        #region "Business Logic"
        public event DlgtCloseForm EventCloseForm;
        public delegate void DlgtCloseForm();
        private void CloseForm()
        {
            // With no subscriber, the close command does nothing.
            if (EventCloseForm != null)
                EventCloseForm();
           
        }
        #endregion
    }
}
