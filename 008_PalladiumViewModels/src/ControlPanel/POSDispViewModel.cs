/*
 * View model for a POS display setup form. It loads the display record stored for the current
 * machine name and exposes its wait texts, COM port and machine through wrapper properties, and it
 * lists the serial ports present on this computer. The constructor starts the asynchronous load
 * and fills the port list. Saving replaces the machine's record and then raises the close event.
 * The wrapper properties read and write whatever entity POSDispEntity holds, so that field must
 * never be null while the view is bound.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Common.Helpers;
using System;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.ControlPanel
{
    public class POSDispViewModel : BaseViewModel
    {
        #region Delegate
        public delegate void dlgtCloseForm();
        #endregion

        #region Event
        /// <summary>
        /// Raised by CloseForm, which runs after a successful save or through CloseFormCommand.
        /// </summary>
        public event dlgtCloseForm eventCloseForm;
        #endregion

        #region Private Properties
        private POSDispEntity _pOSDispEntity;
        private bool _isPOSDispDisable = false;
        private POSDispDB _posDispdb { get; set; }
        #endregion

        #region Public Properties
        public RelayCommand ReadAllCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        /// <summary>
        /// Replaced as a whole when GetPOSDisp completes, so the wrapper setters write into
        /// whichever entity is current at that moment.
        /// </summary>
        private POSDispEntity POSDispEntity
        {
            get { return _pOSDispEntity; }
            set
            {
                _pOSDispEntity = value;
                RaisePropertyChanged(() => POSDispEntity);
            }
        }
        public string Machine
        {
            get { return POSDispEntity.Machine; }
            set
            {
                POSDispEntity.Machine = value;
                RaisePropertyChanged("Machine");
            }
        }
        public string WaitText1
        {
            get { return POSDispEntity.WaitText1; }
            set
            {
                POSDispEntity.WaitText1 = value;
                RaisePropertyChanged("WaitText1");
            }
        }
        public string WaitText2
        {
            get { return POSDispEntity.WaitText2; }
            set
            {
                POSDispEntity.WaitText2 = value;
                RaisePropertyChanged("WaitText2");
            }
        }
        public string COMPort
        {
            get { return POSDispEntity.COMPort; }
            set
            {
                POSDispEntity.COMPort = value;
                RaisePropertyChanged("COMPort");
            }
        }
        /// <summary>
        /// When true, saving skips the port check and deletes this machine's record without adding
        /// a new one. GetPOSDisp sets it when no stored record is found.
        /// </summary>
        public bool IsPOSDispDisable
        {
            get { return _isPOSDispDisable; }
            set
            {
                _isPOSDispDisable = value;
                RaisePropertyChanged(() => IsPOSDispDisable);
            }
        }
        private ObservableCollection<string> _portNameList { get; set; }
        public ObservableCollection<string> PortNameList
        {
            get
            {
                return _portNameList;
            }
            set
            {
                _portNameList = value;
                RaisePropertyChanged(() => PortNameList);
            }
        }
        public RelayCommand SaveCommand { get; set; }

        #endregion
        /// <summary>
        /// The empty entity is created before the load starts so the bound getters have an object
        /// to read while the load is pending. PortNameList is created before GetPortNames appends
        /// to it.
        /// </summary>
        public POSDispViewModel()
        {
            _posDispdb = new POSDispDB();
            POSDispEntity = new POSDispEntity();
            ReadAllCommand = new RelayCommand(GetPOSDisp);
            CloseFormCommand = new RelayCommand(CloseForm);
            SaveCommand = new RelayCommand(SavePOSDisp);
            PortNameList = new ObservableCollection<string>();
            // This is async void and returns at its first await, so GetPortNames runs before the
            // record has arrived.
            GetPOSDisp();
            GetPortNames();
        }

        public async void GetPOSDisp()
        {
            try
            {
                POSDispEntity = await _posDispdb.GetPOSDisp(Environment.MachineName);
                // A null Machine means this machine name has no stored record, so the form
                // defaults to disabled with a greeting and the current company name.
                if (POSDispEntity.Machine == null)
                {
                    IsPOSDispDisable = true;
                    WaitText1 = "Welcome To";
                    WaitText2 = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                }
                else
                {
                    // Assigning through the wrappers writes the same values back into the entity
                    // and raises PropertyChanged for each one, which refreshes the view.
                    WaitText1 = POSDispEntity.WaitText1;
                    WaitText2 = POSDispEntity.WaitText2;
                    COMPort = POSDispEntity.COMPort;
                    Machine = POSDispEntity.Machine;
                }
            }
            catch (Exception exe)
            {
                ErrorDialog.ShowDialog(exe, false);
            }
        }

        private async void SavePOSDisp()
        {
            try
            {
                // A port is required only when the display is enabled.
                if (!IsPOSDispDisable && COMPort == null)
                    throw new InvalidUserOperationException("Please select a port to continue.");

                POSDispEntity.Machine = Environment.MachineName;
                // Saving is delete-then-add. For a disabled display only the delete runs, which
                // clears the machine's configuration.
                await _posDispdb.DeletePOSDisp(Environment.MachineName);
                if (!IsPOSDispDisable)
                    await _posDispdb.AddPOSDisp(POSDispEntity);

                // Reached only when no exception occurred. On failure the error dialog is shown
                // and the form stays open.
                CloseForm();
            }
            catch (Exception exe)
            {
                ErrorDialog.ShowDialog(exe, false);
            }
        }
        public void CloseForm()
        {
            if (eventCloseForm != null)
                eventCloseForm();
        }

        /// <summary>
        /// Removes this machine's record, and any failure is shown in the error dialog.
        /// </summary>
        private async void DeletePOSDisp()
        {
            try
            {
                await _posDispdb.DeletePOSDisp(Environment.MachineName);
            }
            catch (Exception exe)
            {
                ErrorDialog.ShowDialog(exe, false);
            }
        }

        /// <summary>
        /// Appends to the existing list without clearing it first, so calling this again adds
        /// duplicate port names.
        /// </summary>
        public void GetPortNames()
        {
            Microsoft.VisualBasic.Devices.Computer computer = new Microsoft.VisualBasic.Devices.Computer();
            foreach (string s in computer.Ports.SerialPortNames)
            {
                PortNameList.Add(s);
            }
        }
    }
}
