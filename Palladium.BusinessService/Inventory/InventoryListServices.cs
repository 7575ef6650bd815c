/*
 * Three small services over list tables: provinces, manufacturing work centres, and inventory
 * categories with their secured users. The category service also reads a customer's monthly
 * invoice totals. Single statements go through Execute. Category delete and save instead open one
 * connection for several statements and commit once. Province and work centre renames change only
 * their own row, while a category rename also moves its items and security rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>Provinces (states) for addresses (tblProvince); an edit renames.</summary>
    public class ProvinceService : ServiceBase
    {
        public IEnumerable<ProvinceEntity> GetAllProvinces() => Query<ProvinceEntity>("SELECT strProvince FROM tblProvince ORDER BY strProvince");

        public string AddProvince(ProvinceEntity provinceEntity)
        {
            // Only the name is written.
            Execute("INSERT INTO tblProvince (strProvince) VALUES (@strProvince)", new { strProvince = provinceEntity.Province });
            return Success;
        }

        public string EditProvince(ProvinceEntity provinceEntity)
        {
            // Renames by the old name. No other table is updated.
            Execute("UPDATE tblProvince SET strProvince = @strProvince WHERE strProvince = @strProvinceOld", new { strProvince = provinceEntity.Province, strProvinceOld = provinceEntity.ProvinceOld });
            return Success;
        }

        /// <summary>
        /// True only when a row was removed.
        /// </summary>
        public bool DeleteProvince(string provinceName) => Execute("DELETE FROM tblProvince WHERE strProvince = @strProvince", new { strProvince = provinceName }) > 0;
    }
}

namespace Palladium.BusinessService.Inventory
{
    /// <summary>Manufacturing work centres (tblInvWorkCentre); an edit may rename.</summary>
    public class InvWorkCentresService : ServiceBase
    {
        public IEnumerable<InvWorkCentreEntity> GetInvWorkCentres() => Query<InvWorkCentreEntity>("SELECT strInvWCCode, strDesc, bitInactive FROM tblInvWorkCentre ORDER BY strInvWCCode");

        public string AddUpdateInvWorkCentre(InvWorkCentreEntity invWorkCentreEntity, string oldInvWorkCentreCode, bool isEdit)
        {
            // On an insert, strOld is set to the new code, so one parameter object serves both
            // statements; the insert ignores it.
            var centre = new { strInvWCCode = invWorkCentreEntity.InvWCCode, strDesc = invWorkCentreEntity.Desc, bitInactive = invWorkCentreEntity.IsInactive, strOld = isEdit ? oldInvWorkCentreCode : invWorkCentreEntity.InvWCCode };
            if (isEdit)
                Execute("UPDATE tblInvWorkCentre SET strInvWCCode = @strInvWCCode, strDesc = @strDesc, bitInactive = @bitInactive WHERE strInvWCCode = @strOld", centre);
            else
                Execute("INSERT INTO tblInvWorkCentre (strInvWCCode, strDesc, bitInactive) VALUES (@strInvWCCode, @strDesc, @bitInactive)", centre);
            return Success;
        }

        /// <summary>
        /// True only when a row was removed.
        /// </summary>
        public bool DeleteInvWorkCentre(string invWorkCentreCode) => Execute("DELETE FROM tblInvWorkCentre WHERE strInvWCCode = @strInvWCCode", new { strInvWCCode = invWorkCentreCode }) > 0;
    }

    /// <summary>Inventory categories (tblInvCat) and the users secured to them (tblInvCatSec).</summary>
    public class InvCategoryService : ServiceBase
    {
        public string DeleteInvCategory(string category)
        {
            using (var db = Open(true))
            {
                // The security rows are removed before the category itself.
                db.Execute("DELETE FROM tblInvCatSec WHERE strCategory = @strCategory", new { strCategory = category });
                db.Execute("DELETE FROM tblInvCat WHERE strCategory = @strCategory", new { strCategory = category });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The customer's invoiced sales per month in the period.</summary>
        public IEnumerable<DisplayTrendsEntity> SelectJournalDateForInvCategories(string CustomerName, DateTime startDate, DateTime endDate)
        {
            // BETWEEN includes both bounds. Totals are grouped by year and month and returned as
            // text, and months with no invoices do not appear.
            return Query<DisplayTrendsEntity>("SELECT YEAR(dteJournalDate) AS [Year], MONTH(dteJournalDate) AS [Month], CAST(SUM(decSubTotal) AS nvarchar(50)) AS TotalSales FROM tblInvoiceDoc WHERE strCustName = @SQCustName AND dteJournalDate BETWEEN @SQStart AND @SQEnd GROUP BY YEAR(dteJournalDate), MONTH(dteJournalDate) ORDER BY YEAR(dteJournalDate), MONTH(dteJournalDate)",
                new { SQCustName = CustomerName, SQStart = startDate, SQEnd = endDate });
        }

        public IEnumerable<string> GetUserNameForInventory(string categoryName) => Values<string>("SELECT strUserName FROM tblInvCatSec WHERE strCategory = @strCategory ORDER BY strUserName", new { strCategory = categoryName });

        public IEnumerable<string> GetUserNoAccessListForInventory(string categoryName)
        {
            // Every user not secured to the category, including when the category has no security
            // rows at all.
            return Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblInvCatSec WHERE strCategory = @strCategory) ORDER BY strUserName", new { strCategory = categoryName });
        }

        /// <summary>Adds or updates (renaming from OldName) the category and replaces the users secured to it.</summary>
        public string InsertUpdateInvCategory(InvCategorySaveEntity invCategorySaveEntity)
        {
            var c = invCategorySaveEntity;
            // The category name comes from Location. The old name falls back to the new one when
            // not editing or when OldName is empty, so the update then matches the row in place.
            var category = new { strCategory = c.Location, strDesc = c.Description, bitInactive = c.InActive, decMinMarginPerc = c.MinMarginPerc, bitUseMinMarginPerc = c.IsUseMargin, intAlertOnMinMarginPerc = c.AlertOnMinMarginPerc, strOld = c.IsEdit && !string.IsNullOrEmpty(c.OldName) ? c.OldName : c.Location };
            using (var db = Open(true))
            {
                if (c.IsEdit)
                {
                    db.Execute("UPDATE tblInvCat SET strCategory = @strCategory, strDesc = @strDesc, bitInactive = @bitInactive, decMinMarginPerc = @decMinMarginPerc, bitUseMinMarginPerc = @bitUseMinMarginPerc, intAlertOnMinMarginPerc = @intAlertOnMinMarginPerc WHERE strCategory = @strOld", category);
                    // Items in the category follow the rename.
                    db.Execute("UPDATE tblInv SET strCategory = @strCategory WHERE strCategory = @strOld", category);
                    // An edit clears the old security rows; an insert has none to clear.
                    db.Execute("DELETE FROM tblInvCatSec WHERE strCategory = @strOld", category);
                }
                else
                    db.Execute("INSERT INTO tblInvCat (strCategory, strDesc, bitInactive, decMinMarginPerc, bitUseMinMarginPerc, intAlertOnMinMarginPerc) VALUES (@strCategory, @strDesc, @bitInactive, @decMinMarginPerc, @bitUseMinMarginPerc, @intAlertOnMinMarginPerc)", category);
                // A null list inserts no users, so after an edit the category is left with no
                // security rows.
                if (c.InvCatSecCustomList != null)
                    foreach (var user in c.InvCatSecCustomList)
                        db.Execute("INSERT INTO tblInvCatSec (strCategory, strUserName) VALUES (@strCategory, @strUserName)", new { strCategory = c.Location, strUserName = user.UserName });
                db.Commit();
            }
            return Success;
        }
    }
}
