namespace Palladium.ViewModels.PalladiumWebV10Registration {
    using System.Data;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class SyreRexV10SoapClient : System.ServiceModel.ClientBase<SyreRexV10Soap>, SyreRexV10Soap {
        
        public SyreRexV10SoapClient() {
        }
        
        public SyreRexV10SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public SyreRexV10SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public SyreRexV10SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public SyreRexV10SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public string ComputeHash(string InputString) {
            return base.Channel.ComputeHash(InputString);
        }
        
        public System.Threading.Tasks.Task<string> ComputeHashAsync(string InputString) {
            return base.Channel.ComputeHashAsync(InputString);
        }
        
        public string ReturnIndividualInstallKey(string uidVal, string uidVal2) {
            return base.Channel.ReturnIndividualInstallKey(uidVal, uidVal2);
        }
        
        public System.Threading.Tasks.Task<string> ReturnIndividualInstallKeyAsync(string uidVal, string uidVal2) {
            return base.Channel.ReturnIndividualInstallKeyAsync(uidVal, uidVal2);
        }
        
        public clRegister Register(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber, bool SEDAClient, string MajorDivision, string MajorGroup) {
            return base.Channel.Register(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup);
        }
        
        public System.Threading.Tasks.Task<clRegister> RegisterAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber, bool SEDAClient, string MajorDivision, string MajorGroup) {
            return base.Channel.RegisterAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup);
        }
        
        public clRegister RegisterManual(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string ActKey, int ProductNumber) {
            return base.Channel.RegisterManual(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, ActKey, ProductNumber);
        }
        
        public System.Threading.Tasks.Task<clRegister> RegisterManualAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string ActKey, int ProductNumber) {
            return base.Channel.RegisterManualAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, ActKey, ProductNumber);
        }

        public clRegister ActivateOnly(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV, string Pwd, int ProductNumber)
        {
            return base.Channel.ActivateOnly(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber);
        }

        public System.Threading.Tasks.Task<clRegister> ActivateOnlyAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV, string Pwd, int ProductNumber)
        {
            return base.Channel.ActivateOnlyAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber);
        }

        public clRegister ActivateOnlyManual(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string ActKey, string Pwd, int ProductNumber)
        {
            return base.Channel.ActivateOnlyManual(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, ActKey, Pwd, ProductNumber);
        }

        public System.Threading.Tasks.Task<clRegister> ActivateOnlyManualAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string ActKey, string Pwd, int ProductNumber)
        {
            return base.Channel.ActivateOnlyManualAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, ActKey, Pwd, ProductNumber);
        }

        public clRegister ReActivation(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV)
        {
            return base.Channel.ReActivation(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV);
        }

        public System.Threading.Tasks.Task<clRegister> ReActivationAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV)
        {
            return base.Channel.ReActivationAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV);
        }

        public clRegister DeActivation(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV)
        {
            return base.Channel.DeActivation(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV);
        }

        public System.Threading.Tasks.Task<clRegister> DeActivationAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV)
        {
            return base.Channel.DeActivationAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV);
        }

        public clRegister ChangeActPassword(string InstallKey, string uidVal, string uidVal2, string OldPwd, string NewPwd)
        {
            return base.Channel.ChangeActPassword(InstallKey, uidVal, uidVal2, OldPwd, NewPwd);
        }

        public System.Threading.Tasks.Task<clRegister> ChangeActPasswordAsync(string InstallKey, string uidVal, string uidVal2, string OldPwd, string NewPwd)
        {
            return base.Channel.ChangeActPasswordAsync(InstallKey, uidVal, uidVal2, OldPwd, NewPwd);
        }

        public void ErrorReport2(string uidVal, string uidVal2, string EmailAddress, string vMessage, string vStack)
        {
            base.Channel.ErrorReport2(uidVal, uidVal2, EmailAddress, vMessage, vStack);
        }

        public System.Threading.Tasks.Task ErrorReport2Async(string uidVal, string uidVal2, string EmailAddress, string vMessage, string vStack)
        {
            return base.Channel.ErrorReport2Async(uidVal, uidVal2, EmailAddress, vMessage, vStack);
        }

        public void ErrorReport(string uidVal, string uidVal2, string vMessage, string vStack)
        {
            base.Channel.ErrorReport(uidVal, uidVal2, vMessage, vStack);
        }

        public System.Threading.Tasks.Task ErrorReportAsync(string uidVal, string uidVal2, string vMessage, string vStack)
        {
            return base.Channel.ErrorReportAsync(uidVal, uidVal2, vMessage, vStack);
        }

        public System.Data.DataSet FindDealers()
        {
            return base.Channel.FindDealers();
        }

        public System.Threading.Tasks.Task<System.Data.DataSet> FindDealersAsync()
        {
            return base.Channel.FindDealersAsync();
        }

        public System.Data.DataSet FindAccountants()
        {
            return base.Channel.FindAccountants();
        }

        public System.Threading.Tasks.Task<System.Data.DataSet> FindAccountantsAsync()
        {
            return base.Channel.FindAccountantsAsync();
        }

        public System.Data.DataSet FindDealers2012(int intCountryType)
        {
            return base.Channel.FindDealers2012(intCountryType);
        }

        public System.Threading.Tasks.Task<System.Data.DataSet> FindDealers2012Async(int intCountryType)
        {
            return base.Channel.FindDealers2012Async(intCountryType);
        }

        public System.Data.DataSet FindAccountants2012(int intCountryType)
        {
            return base.Channel.FindAccountants2012(intCountryType);
        }

        public System.Threading.Tasks.Task<System.Data.DataSet> FindAccountants2012Async(int intCountryType)
        {
            return base.Channel.FindAccountants2012Async(intCountryType);
        }

        public clUpdate UpdatesCheck(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn)
        {
            return base.Channel.UpdatesCheck(uidVal, uidVal2, YearRelease, Product, BuildOn);
        }

        public System.Threading.Tasks.Task<clUpdate> UpdatesCheckAsync(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn)
        {
            return base.Channel.UpdatesCheckAsync(uidVal, uidVal2, YearRelease, Product, BuildOn);
        }

        public clUpdate UpdatesCheck2017(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn, int CountryType)
        {
            return base.Channel.UpdatesCheck2017(uidVal, uidVal2, YearRelease, Product, BuildOn, CountryType);
        }

        public System.Threading.Tasks.Task<clUpdate> UpdatesCheck2017Async(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn, int CountryType)
        {
            return base.Channel.UpdatesCheck2017Async(uidVal, uidVal2, YearRelease, Product, BuildOn, CountryType);
        }

        public clRegister RegisterUsingPrevRelease(string InstallKeyPrev, string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber)
        {
            return base.Channel.RegisterUsingPrevRelease(InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber);
        }

        public System.Threading.Tasks.Task<clRegister> RegisterUsingPrevReleaseAsync(string InstallKeyPrev, string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber)
        {
            return base.Channel.RegisterUsingPrevReleaseAsync(InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber);
        }

        public System.Data.DataTable GetUsersCount(string stryKeyCode)
        {
            return base.Channel.GetUsersCount(stryKeyCode);
        }

        public System.Threading.Tasks.Task<System.Data.DataTable> GetUsersCountAsync(string stryKeyCode)
        {
            return base.Channel.GetUsersCountAsync(stryKeyCode);
        }

        public System.Data.DataTable GetRegisteredUserDetails(string stryKeyCode)
        {
            return base.Channel.GetRegisteredUserDetails(stryKeyCode);
        }

        public System.Threading.Tasks.Task<System.Data.DataTable> GetRegisteredUserDetailsAsync(string stryKeyCode)
        {
            return base.Channel.GetRegisteredUserDetailsAsync(stryKeyCode);
        }

        public System.Data.DataTable GetActivatedUserDetails(string stryKeyCode)
        {
            return base.Channel.GetActivatedUserDetails(stryKeyCode);
        }

        public System.Threading.Tasks.Task<System.Data.DataTable> GetActivatedUserDetailsAsync(string stryKeyCode)
        {
            return base.Channel.GetActivatedUserDetailsAsync(stryKeyCode);
        }
    }
}
