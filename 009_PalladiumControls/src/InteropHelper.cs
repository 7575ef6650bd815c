/*
 * Static state and helpers shared across the controls library. On first use, the static
 * constructor registers a class handler so every WPF Window that loads gets modeless keyboard
 * interop with WinForms. Two log helpers append to files in the Palladium folder under roaming
 * AppData and serialize their writes through the shared _lock. Many public static fields act as
 * process-wide caches of lists, tables, timestamps and lookup dictionaries that other code reads
 * and writes directly. ToDataTable converts a collection to a DataTable by reflection and keeps
 * the result in dtLists. The ExecuteNonQuery extensions run commands on separate foreground
 * threads.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Collections;
using System.Windows.Forms.Integration;
using System.IO;
using System.Reflection;
using System.Data;
using RennoLia;
using System.Threading;
using System.Windows.Controls;
using System.Windows;
using System.Windows.Threading;


namespace Palladium.Controls
{
    public static class InteropHelper
    {
        /// <summary>
        /// A static constructor runs once, before the first access to any member, so the Window
        /// hook is registered only once per AppDomain.
        /// </summary>
        static InteropHelper()
        {
            try
            {
                EnableModelessKeyboardInteropOnLoad();
            }
            catch (FileNotFoundException)
            {
                // A runtime without WPF (Mono) has no windows to hook; the other members still work.
            }
        }

        private static void EnableModelessKeyboardInteropOnLoad()
        {
            // The handler is registered on typeof(Window), which covers every Window subclass. The
            // final true makes it fire even when Loaded has already been marked handled.
            EventManager.RegisterClassHandler(typeof(Window), Window.LoadedEvent, new RoutedEventHandler((s, e) =>
            {
                ElementHost.EnableModelessKeyboardInterop((Window)s);
            }), true);
        }

        public static bool IsEnabled { get; set; }

        /// <summary>
        /// Value type stored in GLExists under a string key.
        /// </summary>
        public struct GLEntry
        {
            public int AccType { get; set; }

            public int GroupCode { get; set; }

            public bool IsRecon { get; set; }

            public string strCurrency { get; set; }
        }

        /// <summary>
        /// Writes one line with a timestamp, the message and the stack trace, then recurses into
        /// inner exceptions. The recursive call re-enters the lock on the same thread, which C#
        /// lock allows. The Palladium folder must already exist, or AppendAllText throws and the
        /// entry is silently dropped.
        /// </summary>
        public static void LogError(Exception ex)
        {
            try
            {
                lock (_lock)
                {
                    File.AppendAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\ErrorLog.log", DateTime.Now.ToString() + " : " + ex.Message + " " + ex.StackTrace + " " + Environment.NewLine);

                    if (ex.InnerException != null)
                    {
                        LogError(ex.InnerException);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Appends the raw message to a separate file, under the same lock as LogError, so writes
        /// to both logs are serialized against each other.
        /// </summary>
        public static void WriteTraceLog(string message)
        {
            try
            {
                lock (_lock)
                {
                    File.AppendAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\DepreciationHistory.log", message + Environment.NewLine);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Output cache for ToDataTable, shared by every element type T.
        /// </summary>
        public static DataTable dtLists = null;
        public static List<tblInv> lists = null;
        public static List<tblInv> Filteredlists = null;
        public static DateTime? ListsDate = null;
        public static DateTime? InvVendListsDate = null;
        public static List<RennoLia.tblInvVend> InvVendlists = null;
        public static List<RennoLia.tblInvCust> InvCustlists = null;
        public static string invType = "0";
        public static string PriceList = "";
        public static bool blCache = false;

        public static string sVendor = "";
        public static string sCategory = "";
        public static string sSubCategory = "";
        public static string sSubCategoryGroup = "";
        public static string sLocation = "";
        public static string sEmployee = "";
        public static int iLastCustVendIndex = 0;
        public static int iLastEmpIndex = 0;

        public static int invToFind = 0;

        public static Dictionary<string, GLEntry> GLExists = new Dictionary<string, GLEntry>();

        /// <summary>
        /// Public lock object shared by the log writers and the command helpers; other code can
        /// lock on it as well.
        /// </summary>
        public static object _lock = new object();

        public static string SQLCnnString = "";

        public static Dictionary<string, bool> LocationStuff = new Dictionary<string, bool>();
        public static Dictionary<string, int> LocationCount = new Dictionary<string, int>();
        public static Dictionary<string, string> TaxName = new Dictionary<string, string>();
        public static Dictionary<string, int> LocationUserCount = new Dictionary<string, int>();

        public static Hashtable CachedReaders = new Hashtable();

        public static Hashtable CachedSQLReaders = new Hashtable();

        public static DateTime? dtCustomerLastUpdateDateALL = null;

        public static DateTime? dtCustomerLastUpdateDateORD = null;

        public static DateTime? dtCustomerLastUpdateDateBAL = null;

        public static DataTable dtAllCustomers = null;

        public static DataTable dtOrderedCustomers = null;

        public static DataTable dtBalCustomers = null;

        public static bool blCustomerCache = false;

        public static Dictionary<string, bool> dicIsInActive = new Dictionary<string, bool>();

        public static DateTime? dtVendorLastUpdateDateALL = null;

        public static DateTime? dtVendorLastUpdateDateORD = null;

        public static DateTime? dtVendorLastUpdateDateBAL = null;

        public static DataTable dtAllVendors = null;

        public static DataTable dtOrderedVendors = null;

        public static DataTable dtBalVendors = null;

        public static bool blVendorCache = false;

        public static Dictionary<string, bool> dicIsInActiveVend = new Dictionary<string, bool>();

        public static Dictionary<string, BICachedSettings> dicBICached = new Dictionary<string, BICachedSettings>();

        public static int CallCount = 0;

        public static int CachedReturn = 0;

        /// <summary>
        /// While blCache is false and dtLists is set, the cached table is returned as is, whatever
        /// T or collection is passed. Setting blCache to true or dtLists to null forces a rebuild.
        /// </summary>
        public static DataTable ToDataTable<T>(this IEnumerable<T> collection)
        {
            DataTable dtReturn = new DataTable("DataTable");

            if (!blCache && dtLists != null)
            {
                dtReturn = dtLists;
                return dtReturn;
            }

            PropertyInfo[] oProps = ((Type)typeof(T)).GetProperties();

            foreach (var pi in oProps)
            {
                Type colType = pi.PropertyType;

                // Generic property types are replaced by their first type argument, so an int?
                // property becomes an int column.
                if (colType.IsGenericType)
                {
                    colType = colType.GetGenericArguments()[0];
                }

                dtReturn.Columns.Add(pi.Name, colType);
            }

            List<object> values = new List<object>();
            foreach (T rec in collection)
            {
                // Values are collected in the same property order used to create the columns, so
                // each array lines up with the table's columns.
                values = new List<object>();

                foreach (var pi in oProps)
                {
                    values.Add(pi.GetValue(rec, null));
                }

                dtReturn.Rows.Add(values.ToArray());
            }

            // The table is cached even when blCache is true, so a later call with blCache false
            // returns this result.
            dtLists = dtReturn;

            return dtReturn;
        }

        /// <summary>
        /// Opens the connection if needed and starts the command on a new thread, all under the
        /// lock. The lock covers only those steps, not the execution itself. The caller returns
        /// immediately. Because IsBackground is false, the process stays alive until the command
        /// finishes, and failures only reach LogError.
        /// </summary>
        public static void ExecuteNonQueryDeferred(this SqlCommand scmd)
        {
            lock (InteropHelper._lock)
            {
                if (scmd.Connection.State != ConnectionState.Open)
                {
                    scmd.Connection.Open();
                }

                new Thread(() =>
                {
                    Thread.CurrentThread.IsBackground = false;

                    try { scmd.ExecuteNonQuery(); } catch (Exception ex) { LogError(ex); }

                }).Start();
            }
        }

        /// <summary>
        /// Follows the same steps as ExecuteNonQueryDeferred: open if needed, then run on a
        /// foreground thread and log any failure.
        /// </summary>
        public static void ExecuteNonQueryCached(this SqlCommand scmd)
        {
            lock (InteropHelper._lock)
            {
                if (scmd.Connection.State != ConnectionState.Open)
                {
                    scmd.Connection.Open();
                }

                new Thread(() =>
                {
                    Thread.CurrentThread.IsBackground = false;

                    try { scmd.ExecuteNonQuery(); } catch (Exception ex) { LogError(ex); }

                }).Start();
            }
        }

        public static bool IsUsedInvSettings = false;

        public static Dictionary<string, tblInvSettings> dicInvSettings = new Dictionary<string, tblInvSettings>();

        /// <summary>
        /// A new dictionary replaces the old one instead of clearing it, so references taken
        /// earlier keep the old entries.
        /// </summary>
        public static void ClearInvSettings()
        {
            IsUsedInvSettings = false;
            dicInvSettings = new Dictionary<string, tblInvSettings>();
        }
    }

    /// <summary>
    /// Per-item settings stored in dicInvSettings.
    /// </summary>
    public class tblInvSettings
    {
        public bool blnUseMarginPerc { get; set; }

        public decimal decMinMarginPerc { get; set; }

        public int intInvAlertOnMinMarginPerc { get; set; }

        public decimal decStandardCost { get; set; }

        public decimal decLastPPUnit { get; set; }
    }

    /// <summary>
    /// Cache entry held in dicBICached, pairing a command text and view name with a cached table
    /// and its latest date.
    /// </summary>
    public class BICachedSettings
    {
        public string commandText { get; set; }

        public DateTime? MaxDate { get; set; }

        public DataTable dtCached { get; set; }

        public string ViewName { get; set; }
    }
}
