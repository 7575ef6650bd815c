/*
 * Stores BI dashboard definitions in tblDashboardViews and lists them for a user. Visibility of a
 * custom dashboard depends on a type 0 row in tblCubeTracking that names the user. That row is
 * written only by InsertTrackingDashboardView, so it must be called after InsertDashboardView. The
 * vendor and customer lists take a category, or the All sentinel for every row.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.Dashboard
{
    /// <summary>
    /// The BI dashboards (tblDashboardViews) with who made, changed and removed them
    /// (tblCubeTracking, strCubeName "Dashboard": type 0 made, 1 changed, 2 removed), and the
    /// vendor, customer and sales person lists their filters offer.
    /// </summary>
    public class DashboardService : ServiceBase
    {
        /// <summary>
        /// Dashboard is the strCubeName written to and read from tblCubeTracking. All is the
        /// sentinel category that disables the category filter.
        /// </summary>
        private const string Dashboard = "Dashboard", All = "<<ALL>>";
        private const string Map = "strDesc=Description,bitCustomCube=IsCustomCube";

        public string InsertDashboardView(string strViewDefinition, string viewDecription, string newViewName, bool isCustomView)
        {
            Execute("INSERT INTO tblDashboardViews (strViewName, strDesc, strViewDefinition, bitCustomCube) VALUES (@SQName, @SQDesc, @SQDefinition, @SQCustom)",
                new { SQName = newViewName, SQDesc = viewDecription, SQDefinition = strViewDefinition, SQCustom = isCustomView });
            return Success;
        }

        /// <summary>The dashboards the user may open: every one for an administrator, else the standard ones and those the user made.</summary>
        public IEnumerable<DashboardViewEntity> GetDashboardViewList(string userName, bool isAdmin)
        {
            // An administrator sees every dashboard, and anyone sees the standard ones. A custom
            // dashboard shows only to the user with a type 0 tracking row for it.
            return Query<DashboardViewEntity>("SELECT V.strViewName, V.strDesc, V.bitCustomCube FROM tblDashboardViews V WHERE @SQAdmin = 1 OR ISNULL(V.bitCustomCube, 0) = 0 " +
                "OR EXISTS (SELECT 1 FROM tblCubeTracking T WHERE T.strCubeName = @SQCube AND T.strViewName = V.strViewName AND T.intType = 0 AND T.strUserName = @SQUser) ORDER BY V.strViewName",
                new { SQAdmin = isAdmin, SQUser = userName, SQCube = Dashboard }, Map);
        }

        public IEnumerable<DashboardViewEntity> GetDashboardViewByViewName(string viewName) => Query<DashboardViewEntity>("SELECT * FROM tblDashboardViews WHERE strViewName = @SQName", new { SQName = viewName }, Map);

        public IEnumerable<VendorEntity> GetVendorCategoryList() => Query<VendorEntity>("SELECT strVendCategory AS VendorCategory, strDesc AS VendorDesc FROM tblVendorCat WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strVendCategory");

        /// <summary>The vendors of the category ("&lt;&lt;ALL&gt;&gt;" for every vendor).</summary>
        public IEnumerable<VendorEntity> GetDashVendorList(string categoryName)
        {
            // A null category equals neither the sentinel nor any strVendCategory in SQL, so it
            // returns no vendors.
            return Query<VendorEntity>("SELECT strVendName AS VendorName, strVendDesc AS Description FROM tblVendors WHERE @SQCategory = @SQAll OR strVendCategory = @SQCategory ORDER BY strVendName", new { SQCategory = categoryName, SQAll = All });
        }

        public IEnumerable<CustomerCategoriesEntity> GetCustomerCategoryList() => Query<CustomerCategoriesEntity>("SELECT strCustCategory AS CustCategory, strDesc AS Description FROM tblCustomerCat WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCustCategory");

        /// <summary>The customers of the category ("&lt;&lt;ALL&gt;&gt;" for every customer).</summary>
        public IEnumerable<CustomerDetailEntity> GetDashCustomerList(string categoryName)
        {
            // As with vendors, a null category returns no customers.
            return Query<CustomerDetailEntity>("SELECT strCustName AS CustomerName, strCustDesc AS Description FROM tblCustomers WHERE @SQCategory = @SQAll OR strCustCategory = @SQCategory ORDER BY strCustName", new { SQCategory = categoryName, SQAll = All });
        }

        public IEnumerable<SalesPersonEntity> GetDashSalesPersonsList() => Query<SalesPersonEntity>("SELECT strSalesName FROM tblSalesPersons WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strSalesName");

        public string UpdateDashboardView(string strViewDefinition, string viewName)
        {
            // Only the definition changes. An unknown view name updates nothing, yet Success is
            // still returned.
            Execute("UPDATE tblDashboardViews SET strViewDefinition = @SQDefinition WHERE strViewName = @SQName", new { SQDefinition = strViewDefinition, SQName = viewName });
            return Success;
        }

        public string DeleteDashboardView(string viewName)
        {
            // Only the view row is deleted. Its tblCubeTracking rows stay, and a removal is
            // recorded through InsertTrackingDashboardView with type 2.
            Execute("DELETE FROM tblDashboardViews WHERE strViewName = @SQName", new { SQName = viewName });
            return Success;
        }

        public string InsertTrackingDashboardView(string viewName, string userName, DateTime sysDate, int tType)
        {
            // The date comes from the caller rather than from the database server's clock.
            Execute("INSERT INTO tblCubeTracking (strViewName, strCubeName, dteSystemDate, strUserName, intType) VALUES (@SQName, @SQCube, @SQDate, @SQUser, @SQType)",
                new { SQName = viewName, SQCube = Dashboard, SQDate = sysDate, SQUser = userName, SQType = tType });
            return Success;
        }
    }
}
