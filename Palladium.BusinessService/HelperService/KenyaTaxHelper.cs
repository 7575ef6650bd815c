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
    }
}
