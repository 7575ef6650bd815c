// The service contract of the registration web service (SOAP) that SyreRexV10SoapClient calls,
// one operation per client method; the endpoint comes from the program's configuration.
namespace Palladium.ViewModels.PalladiumWebV10Registration {
    using System.Data;

    /// <summary>
    /// ConfigurationName must match the contract named on the client endpoint in configuration.
    /// Every operation below uses XmlSerializer with SupportFaults, so requests, replies and SOAP
    /// faults are all read and written by XmlSerializer rather than the data-contract serializer.
    /// </summary>
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://registration-service.example/", ConfigurationName="PalladiumWebV10Registration.SyreRexV10Soap")]
    public interface SyreRexV10Soap {

        /// <summary>
        /// ReplyAction is "*" on every operation here, so the contract fixes no Action for replies.
        /// Each sync method has a Task twin with the same Action, and WCF treats the pair as a
        /// single operation.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ComputeHash", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ComputeHash(string InputString);

        /// <summary>
        /// The Task twin lets a caller await the hash without blocking the calling thread. The sync
        /// form blocks until the reply arrives.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ComputeHash", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<string> ComputeHashAsync(string InputString);

        /// <summary>
        /// Parameter names become the element names in the request body, so uidVal and uidVal2 must
        /// keep their exact spelling and order to match the service.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ReturnIndividualInstallKey", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ReturnIndividualInstallKey(string uidVal, string uidVal2);

        /// <summary>
        /// Same Action as ReturnIndividualInstallKey, and the returned string comes straight from
        /// the reply body.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ReturnIndividualInstallKey", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<string> ReturnIndividualInstallKeyAsync(string uidVal, string uidVal2);

        /// <summary>
        /// Register takes 22 arguments, all passed by position. Swapping two strings here still
        /// compiles, so callers must follow this order exactly. The reply is deserialized into
        /// clRegister.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/Register", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister Register(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber, bool SEDAClient, string MajorDivision, string MajorGroup);

        /// <summary>
        /// Same Action and parameters as Register, and awaiting the returned Task yields the
        /// clRegister reply.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/Register", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> RegisterAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber, bool SEDAClient, string MajorDivision, string MajorGroup);

        /// <summary>
        /// Compared with Register, this takes ActKey in place of OSv and SoftV, and has no
        /// SEDAClient, MajorDivision or MajorGroup. ProductNumber comes last.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/RegisterManual", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister RegisterManual(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string ActKey, int ProductNumber);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/RegisterManual", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> RegisterManualAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string ActKey, int ProductNumber);

        /// <summary>
        /// ActivateOnly carries no company or contact fields, only the install and machine values
        /// plus Pwd and ProductNumber.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ActivateOnly", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister ActivateOnly(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV, string Pwd, int ProductNumber);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ActivateOnly", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> ActivateOnlyAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV, string Pwd, int ProductNumber);

        /// <summary>
        /// Differs from ActivateOnly only by taking ActKey in place of OSv and SoftV.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ActivateOnlyManual", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister ActivateOnlyManual(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string ActKey, string Pwd, int ProductNumber);

        /// <summary>
        /// ActKey and Pwd sit next to each other as strings, so their order must match the contract
        /// exactly or the service receives them swapped.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ActivateOnlyManual", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> ActivateOnlyManualAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string ActKey, string Pwd, int ProductNumber);

        /// <summary>
        /// ReActivation and DeActivation take the same eight strings in the same order and both
        /// return clRegister. Only the Action tells the service which one is meant.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ReActivation", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister ReActivation(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ReActivation", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> ReActivationAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV);

        /// <summary>
        /// Because the parameters match ReActivation, a call meant for one compiles against the
        /// other. Only the method name decides which Action is sent.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/DeActivation", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister DeActivation(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/DeActivation", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> DeActivationAsync(string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string MachineName, string OSv, string SoftV);

        /// <summary>
        /// Unlike the activation calls, this takes no HDDSerial, ProductID or machine values, only
        /// InstallKey, the two uid values and the passwords.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ChangeActPassword", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister ChangeActPassword(string InstallKey, string uidVal, string uidVal2, string OldPwd, string NewPwd);

        /// <summary>
        /// OldPwd comes before NewPwd, and both are strings, so swapping them still compiles.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ChangeActPassword", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> ChangeActPasswordAsync(string InstallKey, string uidVal, string uidVal2, string OldPwd, string NewPwd);

        /// <summary>
        /// Although it returns void, IsOneWay is not set, so the call is still request-reply and
        /// blocks until the service answers or a fault comes back.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ErrorReport2", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ErrorReport2(string uidVal, string uidVal2, string EmailAddress, string vMessage, string vStack);

        /// <summary>
        /// Returns a plain Task because the operation has no result. Awaiting it still waits for
        /// the service's reply.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ErrorReport2", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task ErrorReport2Async(string uidVal, string uidVal2, string EmailAddress, string vMessage, string vStack);

        /// <summary>
        /// Same as ErrorReport2 but without EmailAddress. The two have different Actions, so they
        /// are separate operations on the service.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ErrorReport", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ErrorReport(string uidVal, string uidVal2, string vMessage, string vStack);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/ErrorReport", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task ErrorReportAsync(string uidVal, string uidVal2, string vMessage, string vStack);

        /// <summary>
        /// The reply is a whole DataSet deserialized from XML, so callers reach its tables and
        /// columns by name, with no compile-time check of their shape.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindDealers", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataSet FindDealers();

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindDealers", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataSet> FindDealersAsync();

        /// <summary>
        /// Takes no arguments, like FindDealers, and returns the service's DataSet as received.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindAccountants", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataSet FindAccountants();

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindAccountants", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataSet> FindAccountantsAsync();

        /// <summary>
        /// Differs from FindDealers only by the intCountryType argument. The int is sent as is,
        /// with no check of its range on this side.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindDealers2012", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataSet FindDealers2012(int intCountryType);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindDealers2012", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataSet> FindDealers2012Async(int intCountryType);

        /// <summary>
        /// Pairs with FindAccountants the way FindDealers2012 pairs with FindDealers, by adding
        /// intCountryType.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindAccountants2012", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataSet FindAccountants2012(int intCountryType);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/FindAccountants2012", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataSet> FindAccountants2012Async(int intCountryType);

        /// <summary>
        /// The reply is deserialized into clUpdate. YearRelease, Product and BuildOn are sent as
        /// ints with no check on this side.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/UpdatesCheck", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clUpdate UpdatesCheck(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn);

        /// <summary>
        /// Awaiting this gives the same clUpdate as UpdatesCheck, and a SOAP fault from the service
        /// surfaces as an exception when the Task is awaited.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/UpdatesCheck", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clUpdate> UpdatesCheckAsync(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn);

        /// <summary>
        /// Same as UpdatesCheck with CountryType added at the end. It has its own Action, so the
        /// service handles it as a separate operation.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/UpdatesCheck2017", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clUpdate UpdatesCheck2017(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn, int CountryType);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/UpdatesCheck2017", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clUpdate> UpdatesCheck2017Async(string uidVal, string uidVal2, int YearRelease, int Product, int BuildOn, int CountryType);

        /// <summary>
        /// InstallKeyPrev comes first and InstallKey second, both strings, so swapping them
        /// compiles but sends each key in the other's place. The rest matches Register up to
        /// ProductNumber, without SEDAClient, MajorDivision or MajorGroup.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/RegisterUsingPrevRelease", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        clRegister RegisterUsingPrevRelease(string InstallKeyPrev, string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/RegisterUsingPrevRelease", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<clRegister> RegisterUsingPrevReleaseAsync(string InstallKeyPrev, string InstallKey, string HDDSerial, string ProductID, string uidVal, string uidVal2, string CoName, string Contact, string Address, string City, string Prov, string Postal, string Country, string Phone, string Fax, string Email, string MachineName, string OSv, string SoftV, int ProductNumber);

        /// <summary>
        /// The reply is a DataTable, not a number, so a caller reads the count out of its rows and
        /// columns.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetUsersCount", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataTable GetUsersCount(string stryKeyCode);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetUsersCount", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataTable> GetUsersCountAsync(string stryKeyCode);

        /// <summary>
        /// GetRegisteredUserDetails and GetActivatedUserDetails share GetUsersCount's shape: the
        /// single string stryKeyCode in, a DataTable deserialized from the reply out.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetRegisteredUserDetails", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataTable GetRegisteredUserDetails(string stryKeyCode);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetRegisteredUserDetails", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataTable> GetRegisteredUserDetailsAsync(string stryKeyCode);

        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetActivatedUserDetails", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Data.DataTable GetActivatedUserDetails(string stryKeyCode);

        /// <summary>
        /// Like the other Task twins, this shares its Action with the sync method, so any change to
        /// the Action or parameters must be made on both.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute(Action="http://registration-service.example/GetActivatedUserDetails", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        System.Threading.Tasks.Task<System.Data.DataTable> GetActivatedUserDetailsAsync(string stryKeyCode);
    }
}
