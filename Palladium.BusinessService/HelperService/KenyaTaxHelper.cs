using Palladium.Entities;

namespace Palladium.BusinessService.HelperService
{
    /// <summary>
    /// The Kenya eTIMS tax link: how the company reaches it (tblEFDRegisterConfigKenya; the callers
    /// check KenyaConfigurationType for the plug-in or the integration way); null when the table holds
    /// no row.
    /// </summary>
    public partial class KenyaTaxHelper : ServiceBase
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

        /// <summary>Posts the JSON request to the eTIMS call at url with the branch key; the answer read as T.</summary>
        private static T PostETIMS<T>(string url, string key, string parameters)
        {
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                client.Headers["cmcKey"] = key;
                return Newtonsoft.Json.JsonConvert.DeserializeObject<T>(client.UploadString(url, parameters));
            }
        }

        /// <summary>eTIMS's code lists (classes with their codes) changed since the request's lastReqDt.</summary>
        public static KenyaCodeListResponse GetCodeList(string connectionURL, string key, string parameters) =>
            PostETIMS<KenyaCodeListResponse>(connectionURL.TrimEnd('/') + "/code/selectCodes", key, parameters);

        /// <summary>The taxpayers eTIMS knows by the PIN in the request (custmTin).</summary>
        public static KenyaCustomerPinResponse GetCustomersAllPin(string connectionURL, string key, string parameters) =>
            PostETIMS<KenyaCustomerPinResponse>(connectionURL.TrimEnd('/') + "/customers/selectCustomer", key, parameters);

        /// <summary>The notices eTIMS published since the request's lastReqDt.</summary>
        public static KenyaNoticeListResponse GetNoticesList(string connectionURL, string key, string parameters) =>
            PostETIMS<KenyaNoticeListResponse>(connectionURL.TrimEnd('/') + "/notices/selectNotices", key, parameters);

        /// <summary>Initialises the branch's device with eTIMS (url is the whole initialiser call).</summary>
        public eTIMSConnectionResponse GetKenyanETIMS(string url, string key, string parameters) =>
            PostETIMS<eTIMSConnectionResponse>(url, key, parameters);

        /// <summary>eTIMS's item classifications changed since the request's lastReqDt.</summary>
        public KenyaItemClassResponse GetItemCollectionDetails(string connectionURL, string key, string parameters) =>
            PostETIMS<KenyaItemClassResponse>(connectionURL.TrimEnd('/') + "/itemClass/selectItemsClass", key, parameters);

        /// <summary>The devices the Pergamon service at the connection URL serves.</summary>
        public KenyaPergamonDevicesResponse GetKenyaPergamonDevices(string connectionURL, string key)
        {
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Authorization"] = "Basic " + key;
                return Newtonsoft.Json.JsonConvert.DeserializeObject<KenyaPergamonDevicesResponse>(client.DownloadString(connectionURL.TrimEnd('/') + "/devices"));
            }
        }

        /// <summary>The state of the central-API tax device at the address (its serial number, PIN and status flags).</summary>
        public KenyaDeviceStatusResponse TestConnection(string ipAddress, int port, string password)
        {
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                return Newtonsoft.Json.JsonConvert.DeserializeObject<KenyaDeviceStatusResponse>(
                    client.UploadString("http://" + ipAddress + ":" + port + "/api/v1/status", Newtonsoft.Json.JsonConvert.SerializeObject(new { password })));
            }
        }

        /// <summary>
        /// Registers the company's active items with eTIMS (the integration way), each as the branch's item
        /// with its part number and description; the first item eTIMS refuses stops the run with its answer.
        /// </summary>
        public void KenyaPushedItems()
        {
            var link = Single<EFDRegisterConfigKenyaEntity>("SELECT TOP 1 strKenyaConnectionURL AS KenyaConnectionURL, strKenyaInvoicePIN AS KenyaInvoicePIN, strKenyaBranchId AS KenyaBranchId, strKenyaBasicAuthKey AS KenyaBasicAuthKey FROM tblEFDRegisterConfigKenya");
            foreach (var item in Query<InventoryEntity>("SELECT strPartNumber AS PartNumber, strDesc AS Description FROM tblInv WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPartNumber"))
            {
                var answer = PostETIMS<eTIMSConnectionResponse>(link.KenyaConnectionURL.TrimEnd('/') + "/items/saveItems", link.KenyaBasicAuthKey,
                    Newtonsoft.Json.JsonConvert.SerializeObject(new { tin = link.KenyaInvoicePIN, bhfId = link.KenyaBranchId, itemCd = item.PartNumber, itemNm = item.Description, useYn = "Y", regrNm = "Admin", regrId = "Admin", modrNm = "Admin", modrId = "Admin" }));
                if (answer == null || answer.resultCd != "000")
                    throw new System.Exception(item.PartNumber + ": " + (answer == null ? string.Empty : answer.resultCd + ": " + answer.resultMsg));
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
