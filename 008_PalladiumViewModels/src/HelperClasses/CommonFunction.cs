/*
 * Static helpers shared across view models: screen-size lookups that return fixed pixel and font
 * values, a reflection lookup of a form type by class name, and SQL connection strings for a
 * point-of-sale terminal and its server. The terminal string comes from an encrypted XML setup
 * file in the user's application data folder. The server string is then read through that terminal
 * connection and decrypted with EncryptionHelper. UserIsTerminated uses the server string on
 * networked terminals to compare the stored session ID for the current user with the running one.
 * The one instance member wraps a location-criteria query with an error message box.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using System.Xml;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.HelperClasses
{
    public class CommonFunction
    {
        /// <summary>
        /// Created in the constructor and used only by GetLocationCriteria.
        /// </summary>
        private CommonAccessDB commonAccessDB;

        public CommonFunction()
        {
            commonAccessDB = new CommonAccessDB();
        }

        public async Task<string> GetLocationCriteria(string detailTable, string detailField, string detailValue, string locationHandle)
        {
            try
            {
                // On failure the user sees a stop-icon message box and the exception is still
                // rethrown, so callers must handle it too.
                return await commonAccessDB.GetLocationCriteria(detailTable, detailField, detailValue, locationHandle);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(SystemVariables.RetrieveLocationCriteria,
                                                    SystemVariables.ApplicationProductName,
                                                    MessageBoxButtons.OK,
                                                    MessageBoxIcon.Stop);
                throw ex;
            }
        }
        /// <summary>
        /// Returns the first class whose simple name equals formName, searching loaded assemblies
        /// in AppDomain order, or null when none matches. Namespaces are ignored.
        /// </summary>
        public static Type GetPalladiumWinForm(string formName)
        {
            Assembly[] currentAssemblies = AppDomain.CurrentDomain.GetAssemblies();

            Type typeInstance = null;

            for (int assemblyIndex = 0; assemblyIndex < currentAssemblies.Length; assemblyIndex++)
            {
                try
                {
                    // Single throws when an assembly has no match or has two classes with that
                    // name, and GetTypes can throw when an assembly's types fail to load. The
                    // empty catch moves on to the next assembly in each case, so typeInstance
                    // stays null until an assembly with exactly one match is found.
                    typeInstance = currentAssemblies[assemblyIndex].GetTypes()
                        .Where(type => type.IsClass && type.Name == formName)
                        .Single();

                    if (typeInstance != null)
                        break;
                }
                catch (Exception)
                {
                }
            }

            return typeInstance;
        }

        public static int KeyboardHeight(bool isFocused = true)
        {
            // Passing false returns 0 without reading the screen. Examples: a 768-pixel-high
            // primary screen gives 210, 1080 gives 250 and 600 gives 180.
            if (isFocused == false)
                return 0;

            int screenHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height;

            if (screenHeight >= 1024)
                return 250;
            else if (screenHeight < 1024 && screenHeight > 600)
                return 210;
            else
                return 180;
        }

        public static int SetWindowResolutionFontStyle()
        {
            //this function determine what FontSize to load for a specific screen resolution
            int screenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;

            // Example: 1366 wide gives 12, 1024 gives 10 and 800 gives 9.
            if (screenWidth >= 1400)
                return 14;
            else if (screenWidth < 1400 && screenWidth >= 1280)
                return 12;
            else if (screenWidth < 1280 && screenWidth > 800)
                return 10;
            else if (screenWidth <= 800)
                return 9; // NetBook
            else
                return 14;
        }

        public static int SetLeftResolution()
        {
            int screenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;

            // && binds tighter than ||, so this is true for any width of 1280 or more; e.g. 1280
            // gives 500 and 1024 gives 150.
            if (screenWidth >= 1400 || screenWidth < 1400 && screenWidth >= 1280)
                return 500;
            else
                return 150;
        }

        public static int SetTopResolution()
        {
            int screenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;

            // Uses the same 1280 threshold as SetLeftResolution: 150 at or above it, 10 below.
            if (screenWidth >= 1400 || screenWidth < 1400 && screenWidth >= 1280)
                return 150;
            else
                return 10;
        }

        public static double SetNewWidth(double MinWidth)
        {
            double perc;

            // Scales a width designed for an 800-unit-wide screen; e.g. MinWidth 300 on a screen
            // 1600 units wide gives 600. SystemParameters reports WPF device-independent units,
            // unlike the pixel Bounds used by the methods above.
            perc = SystemParameters.PrimaryScreenWidth * MinWidth / 800;

            return perc;
        }

        public static string POSTerminalConnectionString()
        {
            // There are three outcomes: a full connection string, string.Empty when there is no
            // setup file, and null when reading the file throws. The catalog name is fixed; only
            // the server, user and password come from the file.
            try
            {
                TerminalSetupEntity terminalSetup = POSTerminalSetupDT();
                if (terminalSetup != null)
                {
                    StringBuilder terminaldbconnection = new StringBuilder();
                    terminaldbconnection.Append("data source=" + terminalSetup.ServerName + ";");
                    terminaldbconnection.Append("initial catalog=paldbOfflinePOS;");
                    terminaldbconnection.Append("persist security info=True;");
                    terminaldbconnection.Append("user id=" + terminalSetup.UserName + ";" + "password=" + terminalSetup.Password + ";");
                    terminaldbconnection.Append("MultipleActiveResultSets=True;");
                    terminaldbconnection.Append("App=EntityFramework");

                    return terminaldbconnection.ToString();
                }
                else
                {
                    return string.Empty;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        public static string POSServerConnectionString()
        {
            try
            {
                // The terminal string is passed on unchecked. Any exception from the lookup or the
                // decryption, including a null configuration record, ends in the catch and returns
                // null.
                TerminalSetupDB terminalSetupDB = new TerminalSetupDB(POSTerminalConnectionString());
                TerminalServerConfiguration terminalSetup = terminalSetupDB.GetTerminalServerConfiguration().Result;

                StringBuilder serverdbconnection = new StringBuilder();
                // Every field is decrypted with SystemVariables.PL_EncryptKeyOwnership, unlike the
                // terminal file, which uses its own constant key.
                serverdbconnection.Append("data source=" + EncryptionHelper.DecryptString(terminalSetup.ServerName, SystemVariables.PL_EncryptKeyOwnership) + ";");
                serverdbconnection.Append("initial catalog=" + EncryptionHelper.DecryptString(terminalSetup.Database, SystemVariables.PL_EncryptKeyOwnership) + ";");
                serverdbconnection.Append("persist security info=True;");
                serverdbconnection.Append("user id=" + EncryptionHelper.DecryptString(terminalSetup.UserName, SystemVariables.PL_EncryptKeyOwnership) + ";" + "password=" + EncryptionHelper.DecryptString(terminalSetup.Password, SystemVariables.PL_EncryptKeyOwnership) + ";");
                serverdbconnection.Append("MultipleActiveResultSets=True;");
                serverdbconnection.Append("App=EntityFramework");

                return serverdbconnection.ToString();
            }
            catch (Exception)
            {
                return null;
            }
        }

        public static TerminalSetupEntity POSTerminalSetupDT()
        {
            TerminalSetupEntity terminalSetup = null;
            // Returns null when the file does not exist. Otherwise every node must be present: a
            // missing node makes SelectSingleNode return null, and the InnerText access then
            // throws.
            string filePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Obberen\\TerminalSetup.xml";
            if (File.Exists(filePath))
            {
                terminalSetup = new TerminalSetupEntity();

                const string keys = "<TERMINAL_SETUP_KEY>";

                Encryption encypt = new Encryption();

                XmlDocument doc = new XmlDocument();
                // With no resolver set, loading fetches no external DTDs or entities that the file
                // references.
                doc.XmlResolver = null;
                doc.Load(filePath);

                // Convert.ToInt32 throws FormatException when TerminalId is not numeric.
                terminalSetup.TerminalId = Convert.ToInt32(doc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText);
                terminalSetup.TerminalCode = doc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalCode").InnerText;
                terminalSetup.Description = doc.DocumentElement.SelectSingleNode("/TerminalSetup/Description").InnerText;
                // Only these three values are stored encrypted; the id, code and description are
                // read as plain text.
                terminalSetup.ServerName = encypt.uDecryptString(doc.DocumentElement.SelectSingleNode("/TerminalSetup/ServerName").InnerText, keys);
                terminalSetup.UserName = encypt.uDecryptString(doc.DocumentElement.SelectSingleNode("/TerminalSetup/UserName").InnerText, keys);
                terminalSetup.Password = encypt.uDecryptString(doc.DocumentElement.SelectSingleNode("/TerminalSetup/Password").InnerText, keys);
            }
            return terminalSetup;
        }

        /// <summary>
        /// Check if software key is terminated by comparing the session id for this current user
        /// </summary>        
        public static bool UserIsTerminated()
        {
            // Returns true after a warning box when the session ID stored for the current user
            // differs from SystemVariables.UserSessionID. Any exception also shows ErrorDialog and
            // returns true; this includes a failed cast below and an empty server string.
            try
            {
                //get session id for this user from the database
                //if current software session id does not equal software session id from database, software key was terminated by software
                bool isCompanyIsExclusiveMode = false;

                // Exclusive mode is read from the first open window whose DataContext's ToString()
                // contains "LandingPage"; the cast assumes that context is a LandingPageViewModel.
                // When exclusive mode is on, the session check is skipped and the method reports
                // not terminated.
                foreach (System.Windows.Window window in System.Windows.Application.Current.Windows)
                {
                    if (window != null && window.DataContext != null && window.DataContext.ToString().Contains("LandingPage"))
                    {
                        isCompanyIsExclusiveMode = ((Palladium.ViewModels.ViewModels.Home.LandingPageViewModel)((System.Windows.Window)window).DataContext).IsCompanyIsExclusiveMode;
                        break;
                    }
                }
                if (isCompanyIsExclusiveMode == true)
                    return false;

                UserEntity userSession = null;
                Guid UserSessionID = new Guid();

                // Terminals compare against the server database and other installs against the
                // default connection. A terminal for which CheckNet fails skips the check and
                // falls through to return false.
                if (SystemVariables.IsTerminal.Equals(false) || (SystemVariables.IsTerminal.Equals(true) && CommonFunctions.CheckNet()))
                {
                    if (SystemVariables.IsTerminal.Equals(true) && CommonFunctions.CheckNet())
                    {
                        string serverConnection = CommonFunction.POSServerConnectionString();
                        // A null or empty server string becomes an exception, which the outer
                        // catch turns into true.
                        if (string.IsNullOrEmpty(serverConnection))
                            throw new Exception(ExceptionMessage._233_2_40SQLMessage);

                        userSession = new CommonAccessDB(serverConnection).GetUserSessionListByUserName(CommonProperties.PL_oCurrentUser.UserName);
                        if (userSession != null)
                        {
                            string UserName = userSession.UserName;
                            UserSessionID = userSession.SessionID;
                        }

                        if (UserSessionID != SystemVariables.UserSessionID)
                        {
                            System.Windows.Forms.MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return true;
                        }
                        return false;
                    }
                    else
                    {
                        userSession = new CommonAccessDB().GetUserSessionListByUserName(CommonProperties.PL_oCurrentUser.UserName);
                        if (userSession != null)
                        {
                            string UserName = userSession.UserName;
                            UserSessionID = userSession.SessionID;
                        }

                        if (UserSessionID != SystemVariables.UserSessionID)
                        {
                            System.Windows.Forms.MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return true;
                        }
                        return false;
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return true;
            }
        }
    }
}
