/*
 * Delivery methods reuse the row and file handling of DeliveryListService: List "Methods" and One
 * "Method" make the table tblDeliveryMethods and the key strDelMethodCode. On top of that they
 * keep rates and each rate's billing bands. Add and Update give Save a callback that rewrites the
 * rates in the same unit of work as the method row and its files, so all are committed together.
 * Delete commits the rate removal first and then calls Remove, which runs in a unit of work of its
 * own. Each save renumbers the rates from the table maximum, and bands are matched to rates by the
 * number the screen gave before that renumbering.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// The delivery methods (tblDeliveryMethods, files in tblDeliveryMethodsF) with the items
    /// their deliveries are charged by (tblDeliveryMethodRatesServices) and each rate's bands
    /// (tblDeliveryMethodRateBilling).
    /// </summary>
    public class DeliveryMethodsService : DeliveryListService
    {
        protected override string List => "Methods";
        protected override string One => "Method";
        /// <summary>
        /// Only these three columns are renamed; every other column must match an entity property
        /// by name.
        /// </summary>
        protected override string Map => "strDesc=DelMethodDesc,bitEnableEnviron=IsEnableEnvironment,strCourierOpt=CourierOption";

        public IEnumerable<DeliveryMethodsEntity> GetDeliveryMethods() => Rows<DeliveryMethodsEntity>();
        public IEnumerable<OptFieldsEntity> GetDeliveryMethodsOptFields() => OptFields();
        public IEnumerable<DeliveryMethodsFEntity> GetFilesDeliveryMethods(string selectedDelMethod) => Files<DeliveryMethodsFEntity>(selectedDelMethod);

        /// <summary>The method's rates, each band of a rate a row (as 001's sales import reads them).</summary>
        public IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> GetRateServicesAndBillingDeliveryMethods(string selectedDelMethod)
        {
            // The LEFT JOINs keep a rate that has no bands (band columns null) or no matching item
            // (Description null). A rate with three bands comes back as three rows that repeat the
            // rate's columns.
            return Query<DisplayDeliveryMethodRateServicesAndBillingEntity>("SELECT S.strPartNumber, S.intBillingMethod AS BillingMethods, S.strTaxCode, S.decMinCharge, S.intDeliveryRateType, S.intDelMethodRateService AS DelMethodRateService, I.strDesc AS Description, " +
                "CAST(B.intDeliveryMethodRateBilling AS nvarchar(20)) AS DeliveryMethodRateBilling, B.decFrom, B.decTo AS [To], B.decAmount " +
                "FROM tblDeliveryMethodRatesServices S LEFT JOIN tblDeliveryMethodRateBilling B ON B.intDelMethodRateService = S.intDelMethodRateService LEFT JOIN tblInv I ON I.strPartNumber = S.strPartNumber " +
                "WHERE S.strDelMethodCode = @SQCode ORDER BY S.strPartNumber, B.decFrom", new { SQCode = selectedDelMethod });
        }

        public string AddDeliveryMethods(DeliveryMethodsEntity deliveryMethodsEntity, List<DeliveryMethodsFEntity> deliveryMethodsFilesEntity, List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesData, List<DeliveryMethodRateBillingEntity> deliveryMethodsRateBillingData)
        {
            // A null old code makes Save insert the row. SaveRates then runs on the same db before
            // the commit.
            return Save(deliveryMethodsEntity, deliveryMethodsEntity.DelMethodCode, Files(deliveryMethodsFilesEntity), null, db => SaveRates(db, deliveryMethodsEntity.DelMethodCode, deliveryMethodsRateServicesData, deliveryMethodsRateBillingData));
        }

        public string UpdateDeliveryMethods(DeliveryMethodsEntity deliveryMethodsEntity, List<DeliveryMethodsFEntity> deliveryMethodsFilesEntity, List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesEntity, List<DeliveryMethodRateBillingEntity> deliveryMethodsRateBillingsEntity, string oldDeliveryMethodCode)
        {
            // When no old code is given, the new code stands in for it, so Save updates the row in
            // place.
            return Save(deliveryMethodsEntity, deliveryMethodsEntity.DelMethodCode, Files(deliveryMethodsFilesEntity), oldDeliveryMethodCode ?? deliveryMethodsEntity.DelMethodCode, db =>
            {
                // Moves the existing rates to the new code first. If no rate list is given
                // (SaveRates then returns at once), the old rates follow the renamed method; if a
                // list is given, SaveRates finds and deletes them under the new code.
                db.Execute("UPDATE tblDeliveryMethodRatesServices SET strDelMethodCode = @SQCode WHERE strDelMethodCode = @SQOld", new { SQCode = deliveryMethodsEntity.DelMethodCode, SQOld = oldDeliveryMethodCode ?? deliveryMethodsEntity.DelMethodCode });
                SaveRates(db, deliveryMethodsEntity.DelMethodCode, deliveryMethodsRateServicesEntity, deliveryMethodsRateBillingsEntity);
            });
        }

        /// <summary>Removes the method with its files and rates.</summary>
        public bool DeleteDeliveryMethod(string MethodCode)
        {
            // Rates and bands are deleted and committed here first. Remove then deletes the files
            // and the row in its own unit of work, and its result is what is returned.
            using (var db = Open(true))
            {
                RemoveRates(db, MethodCode);
                db.Commit();
            }
            return Remove(MethodCode);
        }

        /// <summary>
        /// Adapts the screen's file entities to FileRow. A null list gives no rows, so Save only
        /// deletes the method's files.
        /// </summary>
        private static IEnumerable<FileRow> Files(List<DeliveryMethodsFEntity> files) => FileRows(files, f => new FileRow { FileName = f.FileName, UserName = f.UserName, Image = f.ImgFile, Modified = f.DateModified, Type = f.Type, Size = f.Size, Encrypted = f.IsEncrypted });

        private static void RemoveRates(Db db, string code)
        {
            // Bands go first because they are found through the method's rate rows; once the rates
            // were gone, this query would reach none of them.
            db.Execute("DELETE FROM tblDeliveryMethodRateBilling WHERE intDelMethodRateService IN (SELECT intDelMethodRateService FROM tblDeliveryMethodRatesServices WHERE strDelMethodCode = @SQCode)", new { SQCode = code });
            db.Execute("DELETE FROM tblDeliveryMethodRatesServices WHERE strDelMethodCode = @SQCode", new { SQCode = code });
        }

        /// <summary>
        /// Replaces the method's rates: each rate gets the next free number, and its bands (the
        /// billing rows naming the rate as the screen numbered it) follow it.
        /// </summary>
        private static void SaveRates(Db db, string code, List<DeliveryMethodRatesServicesEntity> rates, List<DeliveryMethodRateBillingEntity> bands)
        {
            // A null rate list leaves the stored rates untouched, while an empty list deletes them
            // all.
            if (rates == null) return;
            RemoveRates(db, code);
            // The maximum is read after the delete, so if this method held the highest numbers,
            // they are reused.
            int next = db.Scalar<int>("SELECT ISNULL(MAX(intDelMethodRateService), 0) FROM tblDeliveryMethodRatesServices");
            int band = db.Scalar<int>("SELECT ISNULL(MAX(intDeliveryMethodRateBilling), 0) FROM tblDeliveryMethodRateBilling");
            foreach (var rate in rates)
            {
                // For example, with a highest rate of 7 and a highest band of 20, two rates become
                // 8 and 9, and their three bands become 21, 22 and 23 across both.
                int id = ++next;
                db.Execute("INSERT INTO tblDeliveryMethodRatesServices (strPartNumber, strDelMethodCode, intBillingMethod, strTaxCode, decMinCharge, intDeliveryRateType, intDelMethodRateService) VALUES (@strPartNumber, @strDelMethodCode, @intBillingMethod, @strTaxCode, @decMinCharge, @intDeliveryRateType, @intDelMethodRateService)",
                    new { strPartNumber = rate.PartNumber, strDelMethodCode = code, intBillingMethod = rate.BillingMethods, strTaxCode = rate.TaxCode, decMinCharge = rate.MinCharge, intDeliveryRateType = rate.DeliveryRateType, intDelMethodRateService = id });
                // A band whose screen number matches no rate is never written. If two rates carry
                // the same screen number, both get copies of its bands.
                foreach (var b in (bands ?? new List<DeliveryMethodRateBillingEntity>()).Where(b => b.DelMethodRateService == rate.DelMethodRateService))
                    db.Execute("INSERT INTO tblDeliveryMethodRateBilling (intDeliveryMethodRateBilling, intDelMethodRateService, decFrom, decTo, decAmount) VALUES (@intDeliveryMethodRateBilling, @intDelMethodRateService, @decFrom, @decTo, @decAmount)",
                        new { intDeliveryMethodRateBilling = ++band, intDelMethodRateService = id, decFrom = b.From, decTo = b.To, decAmount = b.Amount });
            }
        }
    }
}
