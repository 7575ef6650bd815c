// The service contract of the currency-exchange service (WCF) that ProcessingClient calls, one
// operation per client method; the endpoint comes from the program's configuration.
namespace Palladium.ViewModels.PalladiumCurrencyExchangeService {

    /// <summary>
    /// No Namespace is given, so the contract uses the WCF default namespace, which is why every
    /// Action below starts with the same default prefix. ConfigurationName must match the contract
    /// named on the client endpoint in configuration.
    /// </summary>
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="PalladiumCurrencyExchangeService.IProcessing")]
    public interface IProcessing {

        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/Test", ReplyAction="http://tempuri.org/IProcessing/TestResponse")]
        string Test();

        /// <summary>
        /// The Task version carries the same Action as Test, so WCF maps both methods to one
        /// operation on the wire, and a caller can choose blocking or awaitable use.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/Test", ReplyAction="http://tempuri.org/IProcessing/TestResponse")]
        System.Threading.Tasks.Task<string> TestAsync();

        /// <summary>
        /// Parameter names become the element names of the request, so renaming From, To or Date
        /// changes the message the service expects.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetExchangeRateByDate", ReplyAction="http://tempuri.org/IProcessing/GetExchangeRateByDateResponse")]
        double GetExchangeRateByDate(string From, string To, System.DateTime Date);

        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetExchangeRateByDate", ReplyAction="http://tempuri.org/IProcessing/GetExchangeRateByDateResponse")]
        System.Threading.Tasks.Task<double> GetExchangeRateByDateAsync(string From, string To, System.DateTime Date);

        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetExchangeRate", ReplyAction="http://tempuri.org/IProcessing/GetExchangeRateResponse")]
        double GetExchangeRate(string From, string To);

        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IProcessing/GetExchangeRate", ReplyAction="http://tempuri.org/IProcessing/GetExchangeRateResponse")]
        System.Threading.Tasks.Task<double> GetExchangeRateAsync(string From, string To);
    }
}
