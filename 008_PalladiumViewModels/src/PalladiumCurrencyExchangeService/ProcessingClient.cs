namespace Palladium.ViewModels.PalladiumCurrencyExchangeService {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class ProcessingClient : System.ServiceModel.ClientBase<IProcessing>, IProcessing {
        
        public ProcessingClient() {
        }
        
        public ProcessingClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public ProcessingClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ProcessingClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public ProcessingClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public string Test() {
            return base.Channel.Test();
        }
        
        public System.Threading.Tasks.Task<string> TestAsync() {
            return base.Channel.TestAsync();
        }
        
        public double GetExchangeRateByDate(string From, string To, System.DateTime Date) {
            return base.Channel.GetExchangeRateByDate(From, To, Date);
        }
        
        public System.Threading.Tasks.Task<double> GetExchangeRateByDateAsync(string From, string To, System.DateTime Date) {
            return base.Channel.GetExchangeRateByDateAsync(From, To, Date);
        }
        
        public double GetExchangeRate(string From, string To) {
            return base.Channel.GetExchangeRate(From, To);
        }
        
        public System.Threading.Tasks.Task<double> GetExchangeRateAsync(string From, string To) {
            return base.Channel.GetExchangeRateAsync(From, To);
        }
    }
}
