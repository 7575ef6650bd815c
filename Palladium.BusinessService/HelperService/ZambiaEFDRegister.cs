using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.HelperService
{
    /// <summary>
    /// The Zambia ESD (fiscal device) link of a POS: requests go as JSON over HTTP to the device at the
    /// configured IP address and port, under the given path on the device ("" = its root).
    /// </summary>
    public class ZambiaEFDRegister
    {
        private readonly string _path;

        public ZambiaEFDRegister(string path)
        {
            _path = path ?? string.Empty;
        }

        /// <summary>
        /// Asks the device for its state with the POS's model, serial number, software version and vendor;
        /// an answer with an ErrorCode or Description is the device's refusal. An unreachable device throws.
        /// </summary>
        public GetStatusResponseEntity GetStatus(GetStatusRequestEntity request, int port, string ipAddress)
        {
            using (var client = new System.Net.WebClient())
            {
                client.Headers["Content-Type"] = "application/json";
                string url = "http://" + ipAddress + ":" + port + "/" + (_path.Length > 0 ? _path.Trim('/') + "/" : string.Empty) + "getStatus";
                string answer = client.UploadString(url, Newtonsoft.Json.JsonConvert.SerializeObject(request));
                return Newtonsoft.Json.JsonConvert.DeserializeObject<GetStatusResponseEntity>(answer) ?? new GetStatusResponseEntity();
            }
        }
    }
}
