using System;
using System.Collections;
using System.Collections.Generic;

namespace Palladium.ViewModels
{
    /// <summary>The binding names under which the report selection keeps the layouts of a report.</summary>
    public static class Shared
    {
        public const string ReportBindingNameForCustomerReports = "CustomerReports";
    }

    /// <summary>
    /// The designer sections and rows of the report about to be chosen in the report selection:
    /// the page header, the body repeated per row and the page footer (RTF text with [Field]
    /// placeholders), and the rows they are filled from.
    /// </summary>
    public static class GCReportsHelper
    {
        public static string drwDesignerPageHeader;
        public static string drwDesignerReport;
        public static string drwDesignerPageFooter;
        public static IEnumerable lstEntities1;
    }

    /// <summary>The default layouts of the printed lists, by section (PAGEHEADER, REPORT, PAGEFOOTER).</summary>
    public class PrintRTF
    {
        private static string Rtf(string text) => @"{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs18 " + text + "}";

        /// <summary>The customer list: one line per customer with its number, name, phone, e-mail and city.</summary>
        public Dictionary<string, string> PrintCustomer()
        {
            return new Dictionary<string, string>
            {
                { "PAGEHEADER", Rtf(@"\b\fs28 Customer Listing\b0\fs18\par Customer\tab Name\tab Phone\tab E-mail\tab City\par") },
                { "REPORT", Rtf(@"[CustomerName]\tab [Description]\tab [Phone]\tab [Email]\tab [City]\par") },
                { "PAGEFOOTER", Rtf(@"Page [PageNumber] of [PageCount]\par") },
            };
        }
    }

    /// <summary>Opens the report selection for a binding name; the view layer shows it through the event.</summary>
    public class SelectReportViewModel : BaseViewModel
    {
        public static event Action<string> EventOpenSelectReport;

        public static void InitReport(string reportBindingName)
        {
            EventOpenSelectReport?.Invoke(reportBindingName);
        }
    }
}
