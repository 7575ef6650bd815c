using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Reads a GAAP store's day-end transactions (debtors, sales by department, purchases by
    /// department and by supplier) from the store's EDI service: the store's endpoint, API key and
    /// EDI store code come from its setup. An unreachable service raises the exception the import
    /// shows.
    /// </summary>
    public class GAAPServiceHelper
    {
        /// <summary>The kinds of account the GAAP store setup picks from the ledger.</summary>
        public enum EnumGAAPAccountType
        {
            RevenueAccount = 0,
            Revenue = RevenueAccount,
            PurchaseAccount = 1,
            Purchases = PurchaseAccount,
            TenderTypeAccount = 2,
            TenderType = TenderTypeAccount,
            GLControlAccount = 3
        }

        /// <summary>One transaction line of the store's service.</summary>
        public class SageEvoTransaction
        {
            public string ACCNAME { get; set; }
            public string ACCOUNT { get; set; }
            public string DEPARTMENTNAME { get; set; }
            public DateTime REPORTDATE { get; set; }
            public DateTime TRANSDATE { get; set; }
            public decimal EXCLTOTAL { get; set; }
            public decimal AMOUNTEXCL { get; set; }
        }

        /// <summary>A department of the store's service, offered in the department picker.</summary>
        public class GAAPDepartment
        {
            public string DEPARTMENTNAME { get; set; }
            public bool IsSelected { get; set; }
        }

        /// <summary>A debtor account of the store's service, offered in the customer picker.</summary>
        public class GAAPCustomer
        {
            public string ACCOUNTNAME { get; set; }
            public bool IsSelected { get; set; }
        }

        /// <summary>A pay type of the store's service, offered in the tender type picker.</summary>
        public class GAAPTenderType
        {
            public string PAYTYPEDESCRIPTION { get; set; }
            public bool IsSelected { get; set; }
        }

        private readonly string _endpointURL;
        private readonly string _apiKey;
        private readonly string _storeEDICode;

        public GAAPServiceHelper(string endpointURL, string apiKey, string storeEDICode)
        {
            _endpointURL = endpointURL;
            _apiKey = apiKey;
            _storeEDICode = storeEDICode;
        }

        public Task<List<SageEvoTransaction>> GetSageEvoDebtorTrans() => Get("DebtorTrans");

        public Task<List<SageEvoTransaction>> GetSageEvoSales() => Get("Sales");

        public Task<List<SageEvoTransaction>> GetSageEvoDeptPurchases() => Get("DeptPurchases");

        public Task<List<SageEvoTransaction>> GetSageEvoSuppPurchases() => Get("SuppPurchases");

        public Task<List<GAAPDepartment>> GetDepartments() => Get<GAAPDepartment>("Departments");

        public Task<List<GAAPCustomer>> GetCustomers() => Get<GAAPCustomer>("Customers");

        public Task<List<GAAPTenderType>> GetTenderTypes() => Get<GAAPTenderType>("PayTypes");

        /// <summary>True when the store's service answers the departments call with success; an unreachable service throws.</summary>
        public async Task<bool> TestConnection()
        {
            using (var client = new HttpClient())
            {
                client.DefaultRequestHeaders.Add("ApiKey", _apiKey);
                using (var response = await client.GetAsync(_endpointURL.TrimEnd('/') + "/Departments?storeCode=" + Uri.EscapeDataString(_storeEDICode)))
                    return response.IsSuccessStatusCode;
            }
        }

        private Task<List<SageEvoTransaction>> Get(string resource) => Get<SageEvoTransaction>(resource);

        private async Task<List<T>> Get<T>(string resource)
        {
            using (var client = new HttpClient())
            {
                client.DefaultRequestHeaders.Add("ApiKey", _apiKey);
                string url = _endpointURL.TrimEnd('/') + "/" + resource + "?storeCode=" + Uri.EscapeDataString(_storeEDICode);
                using (var response = await client.GetAsync(url))
                {
                    response.EnsureSuccessStatusCode();
                    return JsonConvert.DeserializeObject<List<T>>(await response.Content.ReadAsStringAsync()) ?? new List<T>();
                }
            }
        }
    }
}
