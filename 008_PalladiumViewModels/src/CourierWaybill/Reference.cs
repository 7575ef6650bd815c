/*
 * Client proxies for two SOAP operations: one sends a waybill's header record and the other sends
 * all of its parcel records in a single call. Each operation has two proxy classes in separate
 * namespaces that differ only in the app-setting key their address comes from. The record types in
 * those namespaces derive from shared base records, and every proxy derives from one base that
 * sets its address. Each call sends the record or records together with the caller's status code
 * and message, then overwrites both from the reply.
 */
using System.Configuration;
using System.Web.Services;
using System.Web.Services.Protocols;

// The courier's waybill web services (header: SetWBH, parcel details: SetWBD), live and test,
// as the sales screen sends a courier delivery's waybill. Each proxy posts to the address in the
// app setting named after its namespace ("WBHServiceLive", "WBHService", "WBDServiceLive",
// "WBDService"); without one the call fails and the sales screen reports the address as invalid.
namespace Palladium.ViewModels.CourierWaybill
{
    public abstract class WaybillServiceBase : SoapHttpClientProtocol
    {
        /// <summary>
        /// The setting is read once, when the proxy is constructed, so a proxy made before a config
        /// change keeps its old address.
        /// </summary>
        protected WaybillServiceBase(string setting)
        {
            // A missing key gives null from AppSettings, and that null is replaced with an empty
            // string.
            Url = ConfigurationManager.AppSettings[setting] ?? string.Empty;
        }
    }

    /// <summary>
    /// Flat, all-string header sent as one object; nothing here checks or trims its fields.
    /// </summary>
    public class WBHInfo
    {
        public string WaybillNo { get; set; }
        public string SenderAdd1 { get; set; }
        public string SenderAdd2 { get; set; }
        public string SenderAdd3 { get; set; }
        public string SenderAdd4 { get; set; }
        public string SenderAdd5 { get; set; }
        public string SenderAccNo { get; set; }
        public string SenderSite { get; set; }
        public string SenderCompany { get; set; }
        public string SenderWorkTel { get; set; }
        public string SenderHomeTel { get; set; }
        public string ServiceType { get; set; }
        public string StoreCode { get; set; }
        public string CustomerRef { get; set; }
        public string ReceiverAdd1 { get; set; }
        public string ReceiverAdd2 { get; set; }
        public string ReceiverAdd3 { get; set; }
        public string ReceiverAdd4 { get; set; }
        public string ReceiverAdd5 { get; set; }
        public string ReceiverContactPerson { get; set; }
        public string ReceiverCell { get; set; }
        public string ReceiverCompany { get; set; }
        public string Misc { get; set; }
    }

    /// <summary>
    /// One parcel of a waybill; WaybillNo ties it to the header sent separately.
    /// </summary>
    public class WBDInfo
    {
        public string WaybillNo { get; set; }
        public int Parcel { get; set; }
        public decimal Length { get; set; }
        public decimal Width { get; set; }
        public decimal Height { get; set; }
        public decimal Mass { get; set; }
    }
}

namespace Palladium.ViewModels.WBHServiceLive
{
    /// <summary>
    /// Adds no members, so this namespace's signature names its own type while sharing the base
    /// fields.
    /// </summary>
    public class WBHInfo : CourierWaybill.WBHInfo { }

    /// <summary>
    /// The binding name and XML namespace go into the SOAP request and have to match what the
    /// service declares.
    /// </summary>
    [WebServiceBinding(Name = "SetWBHSoap", Namespace = "http://tempuri.org/")]
    public class SetWBH : CourierWaybill.WaybillServiceBase
    {
        public SetWBH() : base("WBHServiceLive") { }

        [SoapDocumentMethod("http://tempuri.org/submitWBH")]
        public void submitWBH(WBHInfo info, ref string statusCode, ref string statusMessage)
        {
            // Invoke takes the arguments in declared order and returns the ref values in that
            // order, with the status code at index 0 and the message at index 1.
            object[] results = Invoke("submitWBH", new object[] { info, statusCode, statusMessage });
            statusCode = (string)results[0];
            statusMessage = (string)results[1];
        }
    }
}

namespace Palladium.ViewModels.WBHService
{
    public class WBHInfo : CourierWaybill.WBHInfo { }

    [WebServiceBinding(Name = "SetWBHSoap", Namespace = "http://tempuri.org/")]
    public class SetWBH : CourierWaybill.WaybillServiceBase
    {
        /// <summary>
        /// Identical to the live proxy except for the setting key.
        /// </summary>
        public SetWBH() : base("WBHService") { }

        [SoapDocumentMethod("http://tempuri.org/submitWBH")]
        public void submitWBH(WBHInfo info, ref string statusCode, ref string statusMessage)
        {
            object[] results = Invoke("submitWBH", new object[] { info, statusCode, statusMessage });
            statusCode = (string)results[0];
            statusMessage = (string)results[1];
        }
    }
}

namespace Palladium.ViewModels.WBDServiceLive
{
    public class WBDInfo : CourierWaybill.WBDInfo { }

    [WebServiceBinding(Name = "SetWBDSoap", Namespace = "http://tempuri.org/")]
    public class SetWBD : CourierWaybill.WaybillServiceBase
    {
        public SetWBD() : base("WBDServiceLive") { }

        [SoapDocumentMethod("http://tempuri.org/submitWBD")]
        public void submitWBD(WBDInfo[] parcels, ref string statusCode, ref string statusMessage)
        {
            // Same result order as the header call: the status code comes first, then the message.
            object[] results = Invoke("submitWBD", new object[] { parcels, statusCode, statusMessage });
            statusCode = (string)results[0];
            statusMessage = (string)results[1];
        }
    }
}

namespace Palladium.ViewModels.WBDService
{
    public class WBDInfo : CourierWaybill.WBDInfo { }

    [WebServiceBinding(Name = "SetWBDSoap", Namespace = "http://tempuri.org/")]
    public class SetWBD : CourierWaybill.WaybillServiceBase
    {
        /// <summary>
        /// Identical to the live parcel proxy except for the setting key.
        /// </summary>
        public SetWBD() : base("WBDService") { }

        [SoapDocumentMethod("http://tempuri.org/submitWBD")]
        public void submitWBD(WBDInfo[] parcels, ref string statusCode, ref string statusMessage)
        {
            object[] results = Invoke("submitWBD", new object[] { parcels, statusCode, statusMessage });
            statusCode = (string)results[0];
            statusMessage = (string)results[1];
        }
    }
}
