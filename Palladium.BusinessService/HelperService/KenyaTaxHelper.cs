using Palladium.Entities;

namespace Palladium.BusinessService.HelperService
{
    /// <summary>
    /// The Kenya eTIMS tax link: how the company reaches it (tblEFDRegisterConfigKenya; the callers
    /// check KenyaConfigurationType for the plug-in or the integration way); null when the table holds
    /// no row.
    /// </summary>
    public class KenyaTaxHelper : ServiceBase
    {
        public EFDRegisterConfigKenyaEntity kenyaESDSettings { get; set; }

        public KenyaTaxHelper()
        {
            kenyaESDSettings = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 intKenyaConfigurationType AS KenyaConfigurationType FROM tblEFDRegisterConfigKenya");
        }

        /// <summary>
        /// Registers a user of the branch with eTIMS (the integration way): the request goes as JSON to the
        /// branch-users call under the configured connection URL, with the company's PIN, branch id and key.
        /// </summary>
        public string KenyaSendUserLocationDetails(Palladium.Entities.LogIn.KenyaUserBranchRequestEntity request)
        {
            var link = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 strKenyaConnectionURL AS KenyaConnectionURL, strKenyaInvoicePIN AS KenyaInvoicePIN, strKenyaBranchId AS KenyaBranchId, strKenyaBasicAuthKey AS KenyaBasicAuthKey FROM tblEFDRegisterConfigKenya");
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                client.Headers["tin"] = link.KenyaInvoicePIN;
                client.Headers["bhfId"] = link.KenyaBranchId;
                client.Headers["cmcKey"] = link.KenyaBasicAuthKey;
                return client.UploadString(link.KenyaConnectionURL.TrimEnd('/') + "/branches/saveBrancheUsers", Newtonsoft.Json.JsonConvert.SerializeObject(request));
            }
        }

        /// <summary>
        /// Registers a customer of the branch with eTIMS: the request goes as JSON to the branch-customers
        /// call under the configured connection URL; the answer's resultCd "000" means accepted.
        /// </summary>
        public Palladium.Entities.CommonEntity.KenyaSendCustomerResponseEntity KenyaSendCustomerDetails(KenyaSendCustomerRequestEntity request)
        {
            var link = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 strKenyaConnectionURL AS KenyaConnectionURL, strKenyaInvoicePIN AS KenyaInvoicePIN, strKenyaBranchId AS KenyaBranchId, strKenyaBasicAuthKey AS KenyaBasicAuthKey FROM tblEFDRegisterConfigKenya");
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                client.Headers["tin"] = link.KenyaInvoicePIN;
                client.Headers["bhfId"] = link.KenyaBranchId;
                client.Headers["cmcKey"] = link.KenyaBasicAuthKey;
                return Newtonsoft.Json.JsonConvert.DeserializeObject<Palladium.Entities.CommonEntity.KenyaSendCustomerResponseEntity>(client.UploadString(link.KenyaConnectionURL.TrimEnd('/') + "/branches/saveBrancheCustomers", Newtonsoft.Json.JsonConvert.SerializeObject(request)));
            }
        }

        /// <summary>
        /// The purchases (suppliers' sales to the company) eTIMS received since lastRequestDate
        /// (yyyyMMddHHmmss); null when eTIMS answers with no data (any result code but "000").
        /// </summary>
        public Palladium.Entities.AccountsPayable.PurchasesData KenyaReportGetPurchasesDetails(string lastRequestDate)
        {
            var link = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 strKenyaConnectionURL AS KenyaConnectionURL, strKenyaInvoicePIN AS KenyaInvoicePIN, strKenyaBranchId AS KenyaBranchId, strKenyaBasicAuthKey AS KenyaBasicAuthKey FROM tblEFDRegisterConfigKenya");
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                client.Headers["tin"] = link.KenyaInvoicePIN;
                client.Headers["bhfId"] = link.KenyaBranchId;
                client.Headers["cmcKey"] = link.KenyaBasicAuthKey;
                var answer = Newtonsoft.Json.Linq.JObject.Parse(client.UploadString(link.KenyaConnectionURL.TrimEnd('/') + "/trnsPurchase/selectTrnsPurchaseSales", Newtonsoft.Json.JsonConvert.SerializeObject(new { lastReqDt = lastRequestDate })));
                if ((string)answer["resultCd"] != "000" || answer["data"] == null)
                    return null;
                return answer["data"].ToObject<Palladium.Entities.AccountsPayable.PurchasesData>();
            }
        }
    }
}
