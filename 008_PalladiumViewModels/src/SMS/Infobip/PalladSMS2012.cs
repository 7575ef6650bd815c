using System.Configuration;
using System.Web.Services;
using System.Web.Services.Protocols;

namespace Palladium.ViewModels.Infobip
{
    /// <summary>
    /// Client (SOAP) of the SMS service that sends through Infobip: one message to many numbers.
    /// The address comes from the setting InfobipSMSUrl; an unreachable service raises the
    /// exception the caller handles.
    /// </summary>
    [WebServiceBinding(Name = "PalladSMS2012Soap", Namespace = "http://tempuri.org/")]
    public class PalladSMS2012 : SoapHttpClientProtocol
    {
        public PalladSMS2012()
        {
            Url = ConfigurationManager.AppSettings["InfobipSMSUrl"];
        }

        /// <summary>Sends the message from the sender to each number; the service answers how the send went.</summary>
        [SoapDocumentMethod("http://tempuri.org/BulkSMS")]
        public string BulkSMS(string username, string password, string sender, string message, string[] numbers)
        {
            return (string)Invoke("BulkSMS", new object[] { username, password, sender, message, numbers })[0];
        }
    }
}
