/*
 * Maintains customer categories and the users secured to each one, keyed throughout by the
 * category name held in tblCustomerCat, tblCustomers.strCustCategory and tblCustomerCatSec.
 * Deleting or renaming a category touches all three tables on one connection opened with
 * Open(true), and db.Commit runs once at the end. That way the customer and user rows follow the
 * category. The other methods are reads for the category screen (categories, users with and
 * without access, tax codes) and single-statement writes for a new category, its discount matrix
 * type and its user list.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>Customer categories (tblCustomerCat) and the users secured to them (tblCustomerCatSec).</summary>
    public class CustomerCategoriesService : ServiceBase
    {
        /// <summary>
        /// Column=property pairs for the named tblCustomerCat columns, passed to the category reads
        /// and to Insert.
        /// </summary>
        private const string Map = "strDesc=Description,bitIsHP=IsHP,decISDefFinChrge=ISDefFinChrge,decISDefIns=ISDefIns,decISDefDep=ISDefDep,strInstallSaleTaxCode=InstallSaleTaxCode,decArrPenalty=ArrPenalty";

        public IEnumerable<CustomerCategoriesEntity> GetCustomerCategories(bool IsActive)
        {
            // With IsActive false the @SQActive = 0 test passes every row, so the result is all
            // categories, not only inactive ones. With IsActive true, only rows whose bitInactive
            // is 0 or NULL are returned.
            return Query<CustomerCategoriesEntity>("SELECT * FROM tblCustomerCat WHERE (@SQActive = 0 OR ISNULL(bitInactive, 0) = 0) ORDER BY strCustCategory", new { SQActive = IsActive }, Map);
        }

        public IEnumerable<string> GetUserList() => Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        /// <summary>Removes the category; its customers keep no category.</summary>
        public string DeleteCategory(string categoryName)
        {
            using (var db = Open(true))
            {
                // User rows are deleted first and customers are unlinked before the category row
                // itself is deleted. The three statements share one connection, and db.Commit runs
                // once after the last of them.
                db.Execute("DELETE FROM tblCustomerCatSec WHERE strCustCategory = @strCustCategory", new { strCustCategory = categoryName });
                db.Execute("UPDATE tblCustomers SET strCustCategory = NULL WHERE strCustCategory = @strCustCategory", new { strCustCategory = categoryName });
                db.Execute("DELETE FROM tblCustomerCat WHERE strCustCategory = @strCustCategory", new { strCustCategory = categoryName });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Clears every user row for the category but keeps the category. InsertToCustomerCatSec
        /// only adds rows, so replacing a user list takes this call first.
        /// </summary>
        public string DeleteCustomerCatSec(string categoryName)
        {
            Execute("DELETE FROM tblCustomerCatSec WHERE strCustCategory = @strCustCategory", new { strCustCategory = categoryName });
            return Success;
        }

        public string InsertToCustomerCat(CustomerCategoriesEntity customerCategoriesEntity)
        {
            using (var db = Open()) db.Insert("tblCustomerCat", customerCategoriesEntity, Map);
            return Success;
        }

        /// <summary>Updates the category, renaming it (OldName) on its customers and users too.</summary>
        public string UpdateCustomerCategories(CustomerCategoriesEntity customerCategoriesEntity)
        {
            // An empty OldName means no rename, so the current name is the key. Example: OldName
            // "A" and CustCategory "B" update row A to B and then move customers and user rows
            // from A to B. OldName empty with CustCategory "B" updates row B only.
            string old = string.IsNullOrEmpty(customerCategoriesEntity.OldName) ? customerCategoriesEntity.CustCategory : customerCategoriesEntity.OldName;
            using (var db = Open(true))
            {
                db.Execute("UPDATE tblCustomerCat SET strCustCategory = @strNew, strDesc = @strDesc, bitInactive = @bitInactive, bitIsHP = @bitIsHP, decISDefFinChrge = @decISDefFinChrge, decISDefIns = @decISDefIns, decISDefDep = @decISDefDep, strInstallSaleFC = @strInstallSaleFC, strInstallSaleTaxCode = @strInstallSaleTaxCode, decArrPenalty = @decArrPenalty WHERE strCustCategory = @strOld",
                    new { strNew = customerCategoriesEntity.CustCategory, strDesc = customerCategoriesEntity.Description, bitInactive = customerCategoriesEntity.Inactive, bitIsHP = customerCategoriesEntity.IsHP, decISDefFinChrge = customerCategoriesEntity.ISDefFinChrge, decISDefIns = customerCategoriesEntity.ISDefIns, decISDefDep = customerCategoriesEntity.ISDefDep, strInstallSaleFC = customerCategoriesEntity.InstallSaleFC, strInstallSaleTaxCode = customerCategoriesEntity.InstallSaleTaxCode, decArrPenalty = customerCategoriesEntity.ArrPenalty, strOld = old });
                // Customers and user rows are moved only on a real rename, in the same commit as
                // the category row, so none are left holding the old name.
                if (old != customerCategoriesEntity.CustCategory)
                {
                    db.Execute("UPDATE tblCustomers SET strCustCategory = @strNew WHERE strCustCategory = @strOld", new { strNew = customerCategoriesEntity.CustCategory, strOld = old });
                    db.Execute("UPDATE tblCustomerCatSec SET strCustCategory = @strNew WHERE strCustCategory = @strOld", new { strNew = customerCategoriesEntity.CustCategory, strOld = old });
                }
                db.Commit();
            }
            return Success;
        }

        public IEnumerable<TaxCodeEntity> GetTexCodesWithDescription()
        {
            // DisplayName joins code and description, for example code "T1" and "Standard" give
            // "T1 - Standard".
            return Query<TaxCodeEntity>("SELECT strTaxCode, strDescription, strTaxCode + ' - ' + strDescription AS DisplayName FROM tblTaxCodes ORDER BY strTaxCode");
        }

        /// <summary>Gives the category its (empty) trade discount matrix type, named after it.</summary>
        public string InsertToDiscountMatrix(string categoryName)
        {
            // The NOT EXISTS guard makes a repeat call with the same name insert nothing, so each
            // name gets one matrix type.
            Execute("INSERT INTO tblTradeDiscMatrix (strMatrixType) SELECT @SQstrMatrixType WHERE NOT EXISTS (SELECT 1 FROM tblTradeDiscMatrix WHERE strMatrixType = @SQstrMatrixType)", new { SQstrMatrixType = categoryName });
            return Success;
        }

        public string InsertToCustomerCatSec(IEnumerable<CustomerCatSecEntity> customerCatSecEntity)
        {
            using (var db = Open(true))
            {
                // Each user is one INSERT on the shared connection, and db.Commit runs once after
                // the loop. An empty list adds no rows.
                foreach (var user in customerCatSecEntity)
                    db.Execute("INSERT INTO tblCustomerCatSec (strCustCategory, strUserName) VALUES (@strCustCategory, @strUserName)", new { user.strCustCategory, user.strUserName });
                db.Commit();
            }
            return Success;
        }

        public CustomerCategoriesEntity GetCustomerCat(string categoryName) => Single<CustomerCategoriesEntity>("SELECT * FROM tblCustomerCat WHERE strCustCategory = @strCustCategory", new { strCustCategory = categoryName }, Map);

        public IEnumerable<string> GetUserName(string categoryName) => Values<string>("SELECT strUserName FROM tblCustomerCatSec WHERE strCustCategory = @strCustCategory ORDER BY strUserName", new { strCustCategory = categoryName });

        public IEnumerable<string> GetUserNoAccessList(string categoryName)
        {
            // Returns users in tblUsers with no row for the category. GetUserName returns the ones
            // that have a row.
            return Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblCustomerCatSec WHERE strCustCategory = @strCustCategory) ORDER BY strUserName", new { strCustCategory = categoryName });
        }

        /// <summary>The customer's invoiced sales per month in the period.</summary>
        public IEnumerable<DisplayTrendsEntity> SelectJournalDateForCustCategories(string CustomerName, DateTime startDate, DateTime endDate) => new Inventory.InvCategoryService().SelectJournalDateForInvCategories(CustomerName, startDate, endDate);
    }
}
