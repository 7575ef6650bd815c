/*
 * Keeps the fiscal device settings for Kenya, Uganda and Zambia. Kenya and Uganda each keep one
 * settings row: a save counts the rows, inserts when there are none and otherwise calls UpdateAll,
 * all on one opened connection that commits afterwards. Kenya's item classifications are replaced
 * wholesale, delete first and then insert. Zambia's service covers a VAT settings row saved
 * update-first, signature devices and user mappings where id 0 means insert, and per-document logs
 * of what a device was sent and answered. It also holds the tax codes' order-number rules and a
 * lookup that joins a user's mapping to its device.
 */
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>Kenya's eTIMS / control unit connection (tblEFDRegisterConfigKenya, one row) and its item classifications.</summary>
    public class KenyaEFDRegisterConfigService : ServiceBase
    {
        public EFDRegisterConfigKenyaEntity GetEFDRegisterKenyaSettings() => Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 * FROM tblEFDRegisterConfigKenya");

        public string AddUpdateEFDRegisterConfigKenya(EFDRegisterConfigKenyaEntity EFDRegisterConfigKenyaSettings)
        {
            using (var db = Open(true))
            {
                // A count of zero means the settings are inserted; any other count goes to
                // UpdateAll. Once a row exists, later saves therefore never add a second one, and
                // the Get method reads it back with TOP 1.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblEFDRegisterConfigKenya") == 0)
                    db.Insert("tblEFDRegisterConfigKenya", EFDRegisterConfigKenyaSettings);
                else
                    db.UpdateAll("tblEFDRegisterConfigKenya", EFDRegisterConfigKenyaSettings);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Replaces the stored item classifications with the list eTIMS gave.</summary>
        public string AddKenyaeTIMSItemCollectionDetails(List<ItemClsList> itemClsList)
        {
            using (var db = Open(true))
            {
                // Deleting before the inserts leaves the table holding exactly the list passed in.
                // An empty list leaves it empty, and a duplicate code in the list is inserted as
                // many times as it appears. Because Commit follows the last insert, the delete and
                // the inserts are committed together.
                db.Execute("DELETE FROM tblKenyaeTIMSItemClassifications");
                foreach (var item in itemClsList)
                    db.Execute("INSERT INTO tblKenyaeTIMSItemClassifications (strItemClsCd, strItemClsNm) VALUES (@SQCode, @SQName)", new { SQCode = item.ItemClsCd, SQName = item.ItemClsNm });
                db.Commit();
            }
            return Success;
        }
    }

    /// <summary>Uganda's EFRIS device settings (tblEFRISRegisterConfigUganda, one row).</summary>
    public class UgandaEFRISRegisterConfigService : ServiceBase
    {
        public UgandaEFRISTransactionHelperEntity GetEFRISRegisterUgandaSettings() => Single<UgandaEFRISTransactionHelperEntity>("SELECT TOP 1 * FROM tblEFRISRegisterConfigUganda");

        public string AddUpdateEFRISRegisterConfigUganda(UgandaEFRISTransactionHelperEntity EFRISRegisterConfigUgandaSettings)
        {
            using (var db = Open(true))
            {
                // Same rule as the Kenya save: insert only when the table has no rows, otherwise
                // UpdateAll on the existing row.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblEFRISRegisterConfigUganda") == 0)
                    db.Insert("tblEFRISRegisterConfigUganda", EFRISRegisterConfigUgandaSettings);
                else
                    db.UpdateAll("tblEFRISRegisterConfigUganda", EFRISRegisterConfigUgandaSettings);
                db.Commit();
            }
            return Success;
        }
    }
}

namespace Palladium.BusinessService
{
    /// <summary>
    /// Zambia's fiscal setup: the customer VAT rule (tblEFDRegisterSettings, one row), the
    /// signature devices (tblESDRegisterConfig) and which device each user signs with
    /// (tblESDUserMapping), what a device was sent and answered per document
    /// (tblEFDInvoiceDetails), the items' minimum tax value rules (tblInvItemTax) and the tax
    /// codes' order-number rules.
    /// </summary>
    public class ZambiaEFDRegisterConfigService : ServiceBase
    {
        /// <summary>
        /// DeviceMap pairs the lngID column with the entity's ID property. It is passed to every
        /// device read and to the device save, so both sides use the same name.
        /// </summary>
        private const string DeviceMap = "lngID=ID";
        /// <summary>
        /// TaxCodeMap pairs the tax code columns with the entity's property names. GetAllTaxCode
        /// and UpdateTransactionOrderNumberData both use it, so what is read can be written back
        /// under the same names.
        /// </summary>
        private const string TaxCodeMap = "intAllowedJournals=AllowedJournalsCode,bitDefCustomers=IsDefCustomer,bitDefVendors=IsDefVendor,bitDefCBPayments=IsDefPayment,bitDefCBReceipts=IsDefReceipt,bitRequiresOrderNumber=IsRequiresOrderNumber,bitSetLength=IsSetLength,bitValidateCharacters=IsValidateCharacters";

        public string AddUpdateEFDRegisterConfig(EFDRegisterSettingsEntity eFDRegisterSettingsEntity)
        {
            var values = new { SQRequired = eFDRegisterSettingsEntity.IsZambiaCustomerVATRequired, SQLength = eFDRegisterSettingsEntity.ZambiaCustomerVATLength };
            using (var db = Open(true))
            {
                // The UPDATE has no WHERE, so it sets every row. Execute returning 0 affected rows
                // means the table is empty, and only then is the row inserted. The first save
                // creates the row and every later save overwrites it.
                if (db.Execute("UPDATE tblEFDRegisterSettings SET bitZambiaCustomerVATRequired = @SQRequired, intZambiaCustomerVATLength = @SQLength", values) == 0)
                    db.Execute("INSERT INTO tblEFDRegisterSettings (bitZambiaCustomerVATRequired, intZambiaCustomerVATLength) VALUES (@SQRequired, @SQLength)", values);
                db.Commit();
            }
            return Success;
        }

        public EFDRegisterSettingsEntity GetEFDRegisterSettings() => Single<EFDRegisterSettingsEntity>("SELECT TOP 1 bitZambiaCustomerVATRequired AS IsZambiaCustomerVATRequired, intZambiaCustomerVATLength AS ZambiaCustomerVATLength FROM tblEFDRegisterSettings");

        /// <summary>Adds the device (id 0) or writes it over the one of its id.</summary>
        public string AddUpdateESDRegisterConfig(ZambiaEFDRegisterConfigEntity entity)
        {
            // DeviceMap is passed so the lngID parameter lines up with the entity's ID. An ID of 0
            // takes the INSERT, which supplies no lngID. Any other ID updates the row with that
            // lngID, and an ID with no matching row updates nothing.
            var fields = Fields(entity, "lngID,strPosSerialNumber,strIPAddress,intPort,strPosModel,strPosSoftVersion,strPosVendor", DeviceMap);
            if (entity.ID == 0)
                Execute("INSERT INTO tblESDRegisterConfig (strPosSerialNumber, strIPAddress, intPort, strPosModel, strPosSoftVersion, strPosVendor) VALUES (@strPosSerialNumber, @strIPAddress, @intPort, @strPosModel, @strPosSoftVersion, @strPosVendor)", fields);
            else
                Execute("UPDATE tblESDRegisterConfig SET strPosSerialNumber = @strPosSerialNumber, strIPAddress = @strIPAddress, intPort = @intPort, strPosModel = @strPosModel, strPosSoftVersion = @strPosSoftVersion, strPosVendor = @strPosVendor WHERE lngID = @lngID", fields);
            return Success;
        }

        /// <summary>The first device set up.</summary>
        public ZambiaEFDRegisterConfigEntity GetEFDRegisterConfig() => Single<ZambiaEFDRegisterConfigEntity>("SELECT TOP 1 * FROM tblESDRegisterConfig ORDER BY lngID", null, DeviceMap);

        /// <summary>
        /// Ordered by lngID, so the first element is the same device GetEFDRegisterConfig returns.
        /// </summary>
        public IEnumerable<ZambiaEFDRegisterConfigEntity> GetAllEFDRegisterConfig() => Query<ZambiaEFDRegisterConfigEntity>("SELECT * FROM tblESDRegisterConfig ORDER BY lngID", null, DeviceMap);

        public IEnumerable<InvItemTaxEntity> GetInvItemTax() => Query<InvItemTaxEntity>("SELECT * FROM tblInvItemTax ORDER BY strPartNumber");

        /// <summary>Keeps what the device was sent and answered for the document.</summary>
        public string AddEFDInvoiceDetails(EFDInvoiceEntity invoiceEntity)
        {
            Execute("AddEFDInvoiceDetails", new { InvoiceDoc = invoiceEntity.InvoiceDoc, TransactionType = invoiceEntity.TransactionType, RequestData = invoiceEntity.RequestData, ResponseData = invoiceEntity.ResponseData });
            return Success;
        }

        /// <summary>The last signing kept for the document.</summary>
        public EFDInvoiceEntity GetEFDInvoiceDoc(string invoiceDoc)
        {
            // TOP 1 with ORDER BY lngID DESC picks the row with the highest lngID for the
            // document. IsZambiaTransaction is a constant 1 cast to bit, so every entity read here
            // is flagged true.
            return Single<EFDInvoiceEntity>("SELECT TOP 1 strInvDocID AS InvoiceDoc, intTransactionType AS TransactionType, strRequestData AS RequestData, strResponseData AS ResponseData, CAST(1 AS bit) AS IsZambiaTransaction FROM tblEFDInvoiceDetails WHERE strInvDocID = @SQDoc ORDER BY lngID DESC", new { SQDoc = invoiceDoc });
        }

        /// <summary>
        /// DisplayName joins code and description with " - ", e.g. code "A" with description
        /// "Standard" gives "A - Standard".
        /// </summary>
        public IEnumerable<TaxCodeEntity> GetAllTaxCode() => Query<TaxCodeEntity>("SELECT *, strTaxCode + ' - ' + strDescription AS DisplayName FROM tblTaxCodes ORDER BY strTaxCode", null, TaxCodeMap);

        /// <summary>Sets the code's order-number rules.</summary>
        public string UpdateTransactionOrderNumberData(TaxCodeEntity taxCodeEntity)
        {
            // Only the order-number and length/character rule columns are set, and the tax code's
            // other columns are left as they are. The WHERE on strTaxCode picks the row, so a code
            // not in tblTaxCodes updates nothing.
            Execute("UPDATE tblTaxCodes SET bitRequiresOrderNumber = @bitRequiresOrderNumber, strReferenceLabel = @strReferenceLabel, bitSetLength = @bitSetLength, intMinLength = @intMinLength, intMaxLength = @intMaxLength, bitValidateCharacters = @bitValidateCharacters, intValidationCharacterType = @intValidationCharacterType WHERE strTaxCode = @strTaxCode",
                Fields(taxCodeEntity, "strTaxCode,bitRequiresOrderNumber,strReferenceLabel,bitSetLength,intMinLength,intMaxLength,bitValidateCharacters,intValidationCharacterType", TaxCodeMap));
            return Success;
        }

        public string DeleteEFDRegisterConfig(int EFDRegisterConfigID)
        {
            // Mappings in tblESDUserMapping whose intSettingID points at this lngID are left in
            // place. GetESDSettingsByUser's inner join then finds no device for those users.
            Execute("DELETE FROM tblESDRegisterConfig WHERE lngID = @SQId", new { SQId = EFDRegisterConfigID });
            return Success;
        }

        public string DeleteESDUserMapping(int mappingID)
        {
            Execute("DELETE FROM tblESDUserMapping WHERE intMappingID = @SQId", new { SQId = mappingID });
            return Success;
        }

        /// <summary>The users not yet given a device.</summary>
        public IEnumerable<string> GetUserListForESD() => Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblESDUserMapping) ORDER BY strUserName");

        public IEnumerable<ESDUserMappingEntity> GetAllESDUserMappingList() => Query<ESDUserMappingEntity>("SELECT * FROM tblESDUserMapping ORDER BY strUserName");

        /// <summary>Gives the user the device (a new mapping, id 0, or a change to the one of its id).</summary>
        public string AddUpdateESDUserMapping(ESDUserMappingEntity entity)
        {
            // A MappingID of 0 takes the INSERT, and any other value updates the row with that
            // intMappingID. GetUserListForESD leaves out users who already have a mapping, so a
            // new mapping is normally made for an unmapped user.
            var fields = Fields(entity, "intMappingID,strUserName,strPOSSerialNumber,intSettingID");
            if (entity.MappingID == 0)
                Execute("INSERT INTO tblESDUserMapping (strUserName, strPOSSerialNumber, intSettingID) VALUES (@strUserName, @strPOSSerialNumber, @intSettingID)", fields);
            else
                Execute("UPDATE tblESDUserMapping SET strUserName = @strUserName, strPOSSerialNumber = @strPOSSerialNumber, intSettingID = @intSettingID WHERE intMappingID = @intMappingID", fields);
            return Success;
        }

        /// <summary>The device the user signs with.</summary>
        public ZambiaEFDRegisterConfigEntity GetESDSettingsByUser(string userName)
        {
            // The INNER JOIN returns nothing when the user has no mapping or when the mapping's
            // intSettingID matches no device.
            return Single<ZambiaEFDRegisterConfigEntity>("SELECT C.* FROM tblESDUserMapping M INNER JOIN tblESDRegisterConfig C ON C.lngID = M.intSettingID WHERE M.strUserName = @SQUser", new { SQUser = userName }, DeviceMap);
        }
    }
}
