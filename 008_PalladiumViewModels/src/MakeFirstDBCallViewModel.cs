using System;
using Palladium.DataAccess.Repository.ControlPanel;

namespace Palladium.ViewModels
{
    /// <summary>
    /// This Clas holds the method for MakeFirstDBCall which will instantiate and call one dummy function,
    /// as the first DB call is bit slow as it Creates EntityFramework Objects.
    /// </summary>
    public class MakeFirstDBCallViewModel
    {
        private CountryDB _countryDB;

        /// <summary>
        /// Constructor
        /// </summary>
        public MakeFirstDBCallViewModel()
        {
            //Only to make function call 
            DoFirstDBCall();
        }

        /// <summary>
        /// This function starts the first DB call on a background thread.
        /// </summary>
        public void DoFirstDBCall()
        {
            // Runs on its own thread so the slow first database setup does not block the UI
            // thread.
            System.Threading.Thread firstDBCallThread = new System.Threading.Thread(MakeFirstDBCall);
            // A background thread does not keep the process alive if the application exits first.
            firstDBCallThread.IsBackground = true;
            firstDBCallThread.Start();
        }

        /// <summary>
        /// This dumy function will instantiate the DB context (normally the slowest part) and then close it.
        /// </summary>
        public void MakeFirstDBCall()
        {
            try
            {
                _countryDB = new CountryDB();
                // The looked-up value is not used; the query only forces the database context and
                // connection to initialise.
                string countryName = _countryDB.GetCountry("IN").CountryName;

                //Close DB Context
                _countryDB = null;
            }
            catch (Exception)
            {

            }
        }


    }
}
