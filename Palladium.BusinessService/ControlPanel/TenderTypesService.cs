using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The tender types payments are taken in (tblTenderTypes), with the settings of the payment
    /// terminals they hand on to (EFT, FEFT, MGA) and the POS drawers that offer them.
    /// </summary>
    public class TenderTypesService : ServiceBase
    {
        private const string Map = SplitPaymentsService.TenderMap + ",intPortNum=PortNumber,strPEDId=PEDIdList,bitAccount=IsAccount,bitLayBy=IsLayBy";

        /// <summary>The tender type of that name (tblTenderTypes holds no type column; the type names the caller's kind of list), or null.</summary>
        public TenderTypesEntity GetTenderTypeByNameAndType(string name, string type) => Single<TenderTypesEntity>("SELECT tblTenderTypes.*, strName AS TenderName FROM tblTenderTypes WHERE strName = @SQName", new { SQName = name }, Map);

        public IEnumerable<TenderTypesEntity> GetAllTenderTypes()
        {
            return Query<TenderTypesEntity>("SELECT tblTenderTypes.*, ISNULL((SELECT strCurrency FROM tblAccounts WHERE tblAccounts.intGLNumber = tblTenderTypes.intGLNumber), '') AS CurrencyCode FROM tblTenderTypes ORDER BY intDisplayOrder, strName", null, Map);
        }

        /// <summary>How many payments and documents were paid by the tender type.</summary>
        public int GetTenderTypeReferenceCount(string tenderTypeName)
        {
            return Scalar<int>("SELECT (SELECT COUNT(*) FROM tblCustPay WHERE strPaidBy = @SQName) + (SELECT COUNT(*) FROM tblVendPay WHERE strPaidBy = @SQName) + (SELECT COUNT(*) FROM tblInvoiceDoc WHERE strPaidBy = @SQName) + (SELECT COUNT(*) FROM tblInvoiceDocP WHERE strPaidBy = @SQName) + (SELECT COUNT(*) FROM tblSalesRE WHERE strPaidBy = @SQName)",
                new { SQName = tenderTypeName });
        }

        /// <summary>Adds the tender type; a name already in use is refused.</summary>
        public string AddTenderType(TenderTypesEntity tenderTypesEntity)
        {
            using (var db = Open(true))
            {
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tenderTypesEntity.Name }) > 0)
                    throw new System.InvalidOperationException("The tender type " + tenderTypesEntity.Name + " already exists.");
                db.Insert("tblTenderTypes", tenderTypesEntity, Map);
                db.Commit();
            }
            return Success;
        }

        public string EditTenderTypes(TenderTypesEntity tenderTypesEntity)
        {
            Upsert("tblTenderTypes", "strName", tenderTypesEntity, Map);
            return Success;
        }

        /// <summary>Removes the tender type and its place in the POS drawers.</summary>
        public bool DeleteTenderTypes(string tenderTypeName)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblPOSDrTenderTypes WHERE strTenderTypeName = @SQName", new { SQName = tenderTypeName });
                int rows = db.Execute("DELETE FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tenderTypeName });
                db.Commit();
                return rows > 0;
            }
        }

        /// <summary>The active tender types that hand on to an EFT terminal.</summary>
        public IEnumerable<TenderTypesEntity> GetEFTSettings() => Query<TenderTypesEntity>("SELECT * FROM tblTenderTypes WHERE ISNULL(bitEFTIntegration, 0) = 1 AND ISNULL(bitInActive, 0) = 0 ORDER BY intDisplayOrder", null, Map);

        public IEnumerable<TenderTypesEntity> GetFEFTSettings(string SettingName) => Query<TenderTypesEntity>("SELECT * FROM tblTenderTypes WHERE strName = @SQName AND ISNULL(bitFEFTIntegration, 0) = 1", new { SQName = SettingName }, Map);

        public IEnumerable<TenderTypesEntity> GetMGASettings() => Query<TenderTypesEntity>("SELECT * FROM tblTenderTypes WHERE ISNULL(bitMGAIntegration, 0) = 1 AND ISNULL(bitInActive, 0) = 0", null, Map);

        /// <summary>The PED (card terminal) the POS drawer uses.</summary>
        public string GetPEDId(string posDrawer) => Scalar<string>("SELECT strPEDId FROM tblPOSDr WHERE strDrawerName = @SQDrawer", new { SQDrawer = posDrawer });

        /// <summary>How many tender types sales invoices (docType "SI") or lay-bys ("LB") offer.</summary>
        public long GetSIAndLbCount(string docType)
        {
            return Scalar<long>(docType == "LB" ? "SELECT COUNT_BIG(*) FROM tblTenderTypes WHERE ISNULL(bitLayBy, 0) = 1" : "SELECT COUNT_BIG(*) FROM tblTenderTypes WHERE ISNULL(bitSalesInvoice, 0) = 1");
        }

        public bool IsTenderTypeAssignedInPOSDrs(string tenderType) => Scalar<int>("SELECT COUNT(*) FROM tblPOSDrTenderTypes WHERE strTenderTypeName = @SQName AND ISNULL(bitUsed, 0) = 1", new { SQName = tenderType }) > 0;

        public CurrencyEntity GetAccountCurrency(string accountNumber) => new SplitPaymentsService().GetAccountCurrency(accountNumber);
    }
}
