using System.Configuration;
using System.Data;
using System.Web.Services;
using System.Web.Services.Protocols;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Client (SOAP) of the SMSPortal bulk-SMS service the gateway sends through: send one message,
    /// read the replies after the last one received, and read the account's credits. The address
    /// comes from the setting SMSPortalUrl; an unreachable service raises the exception the
    /// gateway's callers handle.
    /// </summary>
    [WebServiceBinding(Name = "SendSMSSoap", Namespace = "http://tempuri.org/")]
    public class SendSMS : SoapHttpClientProtocol
    {
        public SendSMS()
        {
            Url = ConfigurationManager.AppSettings["SMSPortalUrl"];
        }

        /// <summary>Sends the message to the number; the service answers the message's id on the server.</summary>
        [SoapDocumentMethod("http://tempuri.org/SingleSMS")]
        public long SingleSMS(string username, string password, string number, string message)
        {
            return (long)Invoke("SingleSMS", new object[] { username, password, number, message })[0];
        }

        /// <summary>The replies received after the reply id given (server id, ..., number, text, sender, original message, ..., date).</summary>
        [SoapDocumentMethod("http://tempuri.org/RepliesDataset")]
        public DataSet RepliesDataset(string username, string password, long lastReceiveId)
        {
            return (DataSet)Invoke("RepliesDataset", new object[] { username, password, lastReceiveId })[0];
        }

        /// <summary>The credits left on the account, or the service's message when the login fails.</summary>
        [SoapDocumentMethod("http://tempuri.org/CheckCredits")]
        public string CheckCredits(string username, string password)
        {
            return (string)Invoke("CheckCredits", new object[] { username, password })[0];
        }
    }
}
