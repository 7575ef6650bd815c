/*
 * Builds this window in one of two ways. The parameterless constructor initialises the XAML and
 * binds a MakeFirstDBCallViewModel. The bool constructor skips InitializeComponent and only starts
 * a background STA thread, which creates several application windows and closes them again at
 * once. Any exception raised while creating or closing those windows is caught and discarded
 * inside that thread.
 */
using NorreLio.Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Threading;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for MakeDBCall.xaml
    /// </summary>
    public partial class MakeDBCall : ViewBase
    {
        public MakeDBCall()
        {
            InitializeComponent();
            var model = new ViewModels.MakeFirstDBCallViewModel();
            this.DataContext = model;
        }

        public MakeDBCall(bool LoadControlOnly)
        {
            this.LoadDevexpressControls();
        }



        private void LoadDevexpressControls()
        {
            Thread oThread = new Thread(new ThreadStart(this.LoadWindows));

            // WPF windows must be created on an STA thread; as a background thread it does not
            // keep the process running when the application exits.
            oThread.SetApartmentState(ApartmentState.STA);
            oThread.IsBackground = true;
            oThread.Start();
        }

        private void LoadWindows()
        {
            try
            {
                var startupPage = new Home.LandingPage();
                var sale = new AccountsReceivable.Sales();
                var processJob = new Workshop.ProcessJob();
                var invoiceJob = new Workshop.InvoiceJob();
                var devExpress = new DevexpressControls();
                
                // When the DevexpressControls window closes, this thread's dispatcher is asked to
                // shut down at background priority.
                devExpress.Closed += (s, e) =>
                {
                    // Stop the dispatcher of this thread
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvokeShutdown(
                        System.Windows.Threading.DispatcherPriority.Background);
                };



                sale.Close();
                processJob.Close();
                invoiceJob.Close();
                devExpress.Close();

            }
            catch (Exception)
            {
            }


        }
    }
}
