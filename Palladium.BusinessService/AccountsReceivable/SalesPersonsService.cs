/*
 * Keeps sales persons and the data attached to them, and works out their commission. Inserts and
 * updates share Write, which rewrites the person's row and then replaces the targets, files and
 * commission bands by deleting and inserting them. When a name changes, Rename runs first, so
 * Write finds the row under the new name. The commission scale is keyed by the person's uID, not
 * the name, so a rename leaves it attached. Its bounds are stored as invariant-culture text, which
 * the commission report casts back to decimal in SQL. Changes that span several statements share
 * one db from Open(true) and call Commit at the end.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Sales persons (tblSalesPersons) with their monthly targets (tblSalesPersonsT), files
    /// (tblSalesPersonsF) and commission scale (tblSalesPersonsCommission, by the person's uID);
    /// items (tblInv.bitExclCommission) and customers (tblCustomerExclCommission) may be left out of commission.
    /// </summary>
    public class SalesPersonsService : ServiceBase
    {
        /// <summary>
        /// These column=property pairs are used for reads and for the Upsert in Write. The uID=ID
        /// pair is what ties the entity's ID to the key of the commission scale.
        /// </summary>
        private const string Map = "uID=ID,bitIsWorkshopTechnician=IsWorkshopTechnician,bitGrossProfit=IsGrossProfit,bitPaidInvoices=IsPaidInvoices,imgPicture=Picture";

        public IEnumerable<SalesPersonEntity> GetSalesPersonList(bool IsActive)
        {
            // IsActive true sends SQAll as false, so only rows whose bitInactive is 0 or NULL are
            // returned. IsActive false returns every sales person.
            return Query<SalesPersonEntity>("SELECT * FROM tblSalesPersons WHERE @SQAll = 1 OR ISNULL(bitInactive, 0) = 0 ORDER BY strSalesName", new { SQAll = !IsActive }, Map);
        }

        public SalesPersonEntity GetSalesPersonDetails(string salesPersonName) => Single<SalesPersonEntity>("SELECT * FROM tblSalesPersons WHERE strSalesName = @SQName", new { SQName = salesPersonName }, Map);

        public SalesPersonsTEntity GetSalesPersonTargetDetails(string salesPersonName) => Single<SalesPersonsTEntity>("SELECT * FROM tblSalesPersonsT WHERE strSalesName = @SQName", new { SQName = salesPersonName });

        public IEnumerable<CustomSalesPersonFEntity> GetSalesPersonFileDetails(string salesPersonName)
        {
            return Query<CustomSalesPersonFEntity>("SELECT strFileName AS FileName, dteModified AS Modified, intSize AS Size, strUserName AS UserName, ISNULL(bitEnc, 0) AS Enc, imgFile AS ImageFile FROM tblSalesPersonsF WHERE strSalesName = @SQName ORDER BY strFileName", new { SQName = salesPersonName });
        }

        public IEnumerable<string> GetCountryList() => Values<string>("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName");

        public string GetCountryCode(string CountryDisplayName) => Scalar<string>("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQName", new { SQName = CountryDisplayName });

        public string DeleteTarget(string salesPersonName) { Execute("DELETE FROM tblSalesPersonsT WHERE strSalesName = @SQName", new { SQName = salesPersonName }); return Success; }

        public string DeleteFileFromTable(string salesPersonName) { Execute("DELETE FROM tblSalesPersonsF WHERE strSalesName = @SQName", new { SQName = salesPersonName }); return Success; }

        /// <summary>Adds the sales person with targets, files and commission scale; a name already used is refused.</summary>
        public string InsertToSalesPerson(SalesPersonEntity salesPersonEntity, SalesPersonsTEntity salesPersonsTEntity, IEnumerable<CustomSalesPersonFEntity> CustomSalesPersonFEntityList, IEnumerable<SalesPersonsCommissionEntity> SalesPersonCommissionDTList)
        {
            using (var db = Open(true))
            {
                // The duplicate check runs on the same db as the insert. A name already in use
                // throws before anything is written.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblSalesPersons WHERE strSalesName = @SQName", new { SQName = salesPersonEntity.SalesName }) > 0)
                    throw new InvalidUserOperationException("The sales person " + salesPersonEntity.SalesName + " already exists.");
                // The new row gets its uID from NEWID() here, before Write runs. Write then finds
                // that uID by name when the entity's ID is empty.
                db.Execute("INSERT INTO tblSalesPersons (strSalesName, uID) VALUES (@SQName, NEWID())", new { SQName = salesPersonEntity.SalesName });
                Write(db, salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Saves the sales person (renamed from OldSalesName, on documents and customers too) with targets, files and commission scale.</summary>
        public string UpdateToSalesPerson(SalesPersonEntity salesPersonEntity, SalesPersonsTEntity salesPersonsTEntity, IEnumerable<CustomSalesPersonFEntity> CustomSalesPersonFEntityList, IEnumerable<SalesPersonsCommissionEntity> SalesPersonCommissionDTList)
        {
            using (var db = Open(true))
            {
                // The rename has to run before Write, because Write upserts and looks up the uID
                // by the new name. Without the rename, a changed name would add a second person.
                if (!string.IsNullOrEmpty(salesPersonEntity.OldSalesName) && salesPersonEntity.OldSalesName != salesPersonEntity.SalesName)
                    Rename(db, salesPersonEntity.OldSalesName, salesPersonEntity.SalesName);
                Write(db, salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList);
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Writes the person's row, then replaces the targets, files and commission bands on the
        /// caller's db. Committing is left to the caller, so Insert and Update can wrap it with
        /// their own checks and renames.
        /// </summary>
        private static void Write(Db db, SalesPersonEntity person, SalesPersonsTEntity targets, IEnumerable<CustomSalesPersonFEntity> files, IEnumerable<SalesPersonsCommissionEntity> scale)
        {
            var key = new { SQName = person.SalesName };
            // The person keeps the uID the commission scale hangs on (a new one gets one here).
            if (person.ID == Guid.Empty)
                person.ID = db.Scalar<Guid?>("SELECT uID FROM tblSalesPersons WHERE strSalesName = @SQName", key) ?? Guid.NewGuid();
            // Map pairs uID with ID, so the row's uID becomes the ID settled above.
            db.Upsert("tblSalesPersons", "strSalesName", person, Map);
            db.Execute("DELETE FROM tblSalesPersonsT WHERE strSalesName = @SQName", key);
            if (targets != null)
            {
                // The targets are re-keyed to the person's current name, whatever name the entity
                // carried. A null targets object leaves the person with none.
                targets.SalesName = person.SalesName;
                db.Insert("tblSalesPersonsT", targets);
            }
            db.Execute("DELETE FROM tblSalesPersonsF WHERE strSalesName = @SQName", key);
            // A null list of files clears them all. A file with no Modified date is stamped with
            // the current time.
            foreach (var file in files ?? Enumerable.Empty<CustomSalesPersonFEntity>())
                db.Execute("INSERT INTO tblSalesPersonsF (strSalesName, strFileName, dteModified, intSize, strUserName, bitEnc, imgFile) VALUES (@SQName, @SQFile, @SQModified, @SQSize, @SQUser, @SQEnc, @SQData)",
                    new { SQName = person.SalesName, SQFile = file.FileName, SQModified = file.Modified ?? DateTime.Now, SQSize = file.Size, SQUser = file.UserName, SQEnc = file.Enc, SQData = file.ImageFile });
            Guid id = person.ID;
            // The bands are deleted by uID and rewritten with line numbers counting from 1 in list
            // order.
            db.Execute("DELETE FROM tblSalesPersonsCommission WHERE uID = @SQID", new { SQID = id });
            int line = 0;
            // The bounds are written as invariant-culture text, so 1000.5 is stored as "1000.5"
            // whatever the thread culture is, as the SQL casts that read them expect. A ValueTo of
            // 0 is stored as an empty string, which marks a band with no upper limit.
            foreach (var band in scale ?? Enumerable.Empty<SalesPersonsCommissionEntity>())
                db.Execute("INSERT INTO tblSalesPersonsCommission (uID, intLineNo, strValueFrom, strValueTo, decDiscPerc) VALUES (@SQID, @SQLine, @SQFrom, @SQTo, @SQPerc)",
                    new { SQID = id, SQLine = ++line, SQFrom = band.ValueFrom.ToString(System.Globalization.CultureInfo.InvariantCulture), SQTo = band.ValueTo == 0 ? "" : band.ValueTo.ToString(System.Globalization.CultureInfo.InvariantCulture), SQPerc = band.DiscPerc });
        }

        private static void Rename(Db db, string oldName, string newName)
        {
            // The name is changed in the person's own tables and also on customers, invoices,
            // orders and their lines, so documents keep pointing at the person.
            foreach (string table in new[] { "tblSalesPersons", "tblSalesPersonsT", "tblSalesPersonsF", "tblCustomerSales", "tblInvoiceDoc", "tblInvoiceDocDT", "tblOrderDoc", "tblOrderDocDT" })
                db.Execute("UPDATE " + table + " SET strSalesName = @SQNew WHERE strSalesName = @SQOld", new { SQNew = newName, SQOld = oldName });
        }

        /// <summary>Carries the sales person's new name onto everything that names it.</summary>
        public string UpdateTableInEditMode(string selectedSalesPerson, string editSalesPerson)
        {
            using (var db = Open(true))
            {
                Rename(db, selectedSalesPerson, editSalesPerson);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Deletes the sales person with targets, files and scale; refused while documents name it.</summary>
        public string DeleteSalesPerson(string salesPersonName)
        {
            using (var db = Open(true))
            {
                var key = new { SQName = salesPersonName };
                // Documents on either invoices or orders block the delete, and nothing is removed
                // in that case.
                if (db.Scalar<int>("SELECT (SELECT COUNT(*) FROM tblInvoiceDoc WHERE strSalesName = @SQName) + (SELECT COUNT(*) FROM tblOrderDoc WHERE strSalesName = @SQName)", key) > 0)
                    throw new InvalidUserOperationException("The sales person " + salesPersonName + " is on documents and cannot be deleted; make it inactive instead.");
                // The commission bands are removed first because their uID is found through the
                // tblSalesPersons row. Once that row is deleted, the bands could no longer be
                // reached by name.
                db.Execute("DELETE FROM tblSalesPersonsCommission WHERE uID IN (SELECT uID FROM tblSalesPersons WHERE strSalesName = @SQName)", key);
                foreach (string table in new[] { "tblSalesPersonsT", "tblSalesPersonsF", "tblCustomerSales", "tblSalesPersons" })
                    db.Execute("DELETE FROM " + table + " WHERE strSalesName = @SQName", key);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The sales person's sales per month in the period.</summary>
        public IEnumerable<DisplayTrendsEntity> SelectJournalDate(string salesPersonName, DateTime startDate, DateTime endDate)
        {
            // Sales are grouped by calendar year and month. BETWEEN includes both end dates, and
            // months with no invoices don't appear.
            return Query<DisplayTrendsEntity>("SELECT YEAR(dteJournalDate) AS [Year], MONTH(dteJournalDate) AS [Month], SUM(decSubTotal) AS TotalSales FROM tblInvoiceDoc WHERE strSalesName = @SQName AND dteJournalDate BETWEEN @SQStart AND @SQEnd GROUP BY YEAR(dteJournalDate), MONTH(dteJournalDate) ORDER BY [Year], [Month]",
                new { SQName = salesPersonName, SQStart = startDate, SQEnd = endDate });
        }

        public IEnumerable<InvEntity> GetInventoryForSalesPerson() => Query<InvEntity>("SELECT strPartNumber AS PartNumber, strDesc AS [Desc], ISNULL(bitExclCommission, 0) AS IsExclCommission FROM tblInv ORDER BY strPartNumber");

        /// <summary>
        /// A customer counts as excluded when its name is listed in tblCustomerExclCommission.
        /// </summary>
        public IEnumerable<CustomerEntity> GetCustomerForSalesPerson() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, CAST(CASE WHEN strCustName IN (SELECT strCustName FROM tblCustomerExclCommission) THEN 1 ELSE 0 END AS bit) AS IsExclCommission FROM tblCustomers ORDER BY strCustName");

        public IEnumerable<SalesPersonsCommissionEntity> GetCommissionTargets(Guid ID)
        {
            // Empty bound strings become NULL, so an open upper limit comes back as a null
            // ValueTo. The Old values start out as copies of the stored bounds.
            return Query<SalesPersonsCommissionEntity>("SELECT uID AS UID, intLineNo AS [LineNo], CAST(NULLIF(strValueFrom, '') AS decimal(19,4)) AS ValueFrom, CAST(NULLIF(strValueTo, '') AS decimal(19,4)) AS ValueTo, CAST(NULLIF(strValueFrom, '') AS decimal(19,4)) AS OldValueFrom, CAST(NULLIF(strValueTo, '') AS decimal(19,4)) AS OldValueTo, decDiscPerc AS DiscPerc FROM tblSalesPersonsCommission WHERE uID = @SQID ORDER BY intLineNo", new { SQID = ID });
        }

        /// <summary>
        /// Only the first row of tblCoOpts is read, and a NULL flag reads as false.
        /// </summary>
        public bool GetARSalesPersonLevel() => Scalar<bool>("SELECT TOP 1 ISNULL(bitARSalesPersonLevel, 0) FROM tblCoOpts");

        /// <summary>Marks which items count for commission (the others are left out).</summary>
        public string SaveIncludedInvs(List<InvEntity> IncludedInvs)
        {
            using (var db = Open(true))
            {
                // Every item is first marked as excluded, and only the listed items are cleared
                // again. An empty or null list therefore leaves every item excluded.
                db.Execute("UPDATE tblInv SET bitExclCommission = 1");
                foreach (var item in IncludedInvs ?? new List<InvEntity>())
                    db.Execute("UPDATE tblInv SET bitExclCommission = 0 WHERE strPartNumber = @SQPart", new { SQPart = item.PartNumber });
                db.Commit();
            }
            return Success;
        }

        public string SaveIncludedCustomers(List<CustomerEntity> IncludedCustomers)
        {
            using (var db = Open(true))
            {
                // The table is rebuilt so that every customer is excluded, and then the listed
                // customers are removed from it. An empty or null list excludes everyone.
                db.Execute("DELETE FROM tblCustomerExclCommission");
                db.Execute("INSERT INTO tblCustomerExclCommission (strCustName) SELECT strCustName FROM tblCustomers");
                foreach (var customer in IncludedCustomers ?? new List<CustomerEntity>())
                    db.Execute("DELETE FROM tblCustomerExclCommission WHERE strCustName = @SQCust", new { SQCust = customer.CustomerName });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Per sales person (of the list) and invoice in the period: revenue (less the credit notes'
        /// when isReduceRevenue), gross profit, margin, and commission by the person's scale on the
        /// commissionable revenue (items and customers not left out).
        /// </summary>
        public IEnumerable<SPCommissionReport> GetSalesPersonCommissionData(SPCommissionReport sPCommissionReport, bool isReduceRevenue)
        {
            var filter = sPCommissionReport;
            // The name list is split on commas and stripped of spaces and quotes, so "'Ann',
            // 'Bob'" gives Ann and Bob. An empty or null list gives no names, which keeps every
            // sales person.
            var names = (filter.SalesPersonNameList ?? "").Split(',').Select(n => n.Trim().Trim('\'')).Where(n => n.Length > 0).ToList();
            using (var db = Open())
            {
                // Each invoice is summed from its lines. A line counts as commissionable only when
                // its item isn't marked excluded and the invoice's customer has no row in
                // tblCustomerExclCommission. GrossGP and Commissionable come back as text and are
                // parsed below.
                var rows = db.Query<SPCommissionReport>("SELECT I.strSalesName AS SalesPersonName, I.strInvDocID AS InvDocID, I.strCustName AS Customer, I.dteJournalDate AS JournalDate, SUM(D.decLineTotExc) AS Revenue, " +
                    "CAST(SUM(D.decLineTotExc - ISNULL(D.decCOGS, 0)) AS nvarchar(30)) AS GrossGP, CAST(SUM(CASE WHEN ISNULL(V.bitExclCommission, 0) = 0 AND C.strCustName IS NULL THEN D.decLineTotExc ELSE 0 END) AS nvarchar(30)) AS Commissionable " +
                    "FROM tblInvoiceDoc I JOIN tblInvoiceDocDT D ON D.strInvDocID = I.strInvDocID LEFT JOIN tblInv V ON V.strPartNumber = D.strPartNumber LEFT JOIN tblCustomerExclCommission C ON C.strCustName = I.strCustName " +
                    "WHERE I.dteJournalDate BETWEEN @SQStart AND @SQEnd GROUP BY I.strSalesName, I.strInvDocID, I.strCustName, I.dteJournalDate ORDER BY I.strSalesName, I.strInvDocID",
                    new { SQStart = filter.SQStart, SQEnd = filter.SQEnd });
                // The filter by name is applied in memory after the query, so the query reads the
                // whole period for all sales persons.
                rows = rows.Where(r => names.Count == 0 || names.Contains(r.SalesPersonName)).ToList();
                foreach (var row in rows)
                {
                    // Both sums are parsed with InvariantCulture, so the decimal point reads the
                    // same whatever the thread culture is.
                    decimal gp = decimal.Parse(row.GrossGP, System.Globalization.CultureInfo.InvariantCulture);
                    decimal basis = decimal.Parse(row.Commissionable, System.Globalization.CultureInfo.InvariantCulture);
                    // When revenue isn't reduced, an invoice with negative revenue counts as zero,
                    // and its commission basis is zero too.
                    if (!isReduceRevenue && row.Revenue < 0) { row.Revenue = 0; basis = 0; }
                    // Example: a gross profit of 300 on revenue of 1200 gives a margin of 25.00.
                    // Zero revenue gives 0 rather than a division by zero.
                    row.Margin = row.Revenue == 0 ? 0 : Math.Round(gp / row.Revenue * 100, 2);
                    // The band is chosen by this invoice's commissionable amount alone: the first
                    // band by line number whose From is at or below it and whose To is empty or at
                    // or above it. A sales person with no matching band gets a rate of 0.
                    decimal rate = db.Scalar<decimal?>("SELECT TOP 1 K.decDiscPerc FROM tblSalesPersonsCommission K JOIN tblSalesPersons P ON P.uID = K.uID WHERE P.strSalesName = @SQName AND @SQBasis >= CAST(ISNULL(NULLIF(K.strValueFrom, ''), '0') AS decimal(19,4)) " +
                        "AND (ISNULL(K.strValueTo, '') = '' OR @SQBasis <= CAST(K.strValueTo AS decimal(19,4))) ORDER BY K.intLineNo", new { SQName = row.SalesPersonName, SQBasis = basis }) ?? 0m;
                    // Example: a basis of 1500 with bands 0–1000 at 5% and 1000–open at 7% matches
                    // the second band, giving 1500 × 7 / 100 = 105.00.
                    row.Commission = Math.Round(basis * rate / 100, 2);
                }
                return rows;
            }
        }
    }
}
