/*
 * Gives callers one async way to read and change customer data, whether or not the remote API can
 * be reached. Most methods check SharedConstants.IsApiAvail when they are called. When it is true
 * they call a route, mostly under Customer/, through the static ServiceManager helper. Otherwise
 * they call the matching operation on the CustomerService held in _customerService. Scalar
 * arguments go either into the URL path or into an ArrayList posted as the body. Many local
 * results are made into lists with ToList. Most methods catch any exception and throw it again, so
 * the caller sees the failure from whichever branch ran.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Entities.PointOfSale;

/// <summary>
/// Customer DB Class
/// </summary>
namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// The only state is the service instance, so the API-or-local choice is made again on every
    /// call and is not fixed when the object is built.
    /// </summary>
    public class CustomerDB
    {
        /// <summary>
        /// Set once by whichever constructor runs, and read by the local branches.
        /// </summary>
        readonly CustomerService _customerService;
        /// <summary>
        /// Uses the service's parameterless constructor; the connection-string overload falls back
        /// to this same form.
        /// </summary>
        public CustomerDB()
        {
            _customerService = new CustomerService();
        }
        public CustomerDB(string connectionString)
        {
            // Null and empty strings both fall back to the default service, so passing "" behaves
            // exactly like the parameterless constructor.
            if (!string.IsNullOrEmpty(connectionString))
            {
                _customerService = new CustomerService(connectionString);
            }
            else
            {
                _customerService = new CustomerService();
            }
        }

        /// <summary>
        /// To Get the customer Pick ups
        /// </summary>
        /// <param name="getCustomerPickerFormDataSetEntity"></param>
        /// <returns>list of CustomerPickEntity</returns>
        public async Task<IEnumerable<CustomerPickEntity>> GetCustomerList(GetCustomerPickerFormDataSetEntity getCustomerPickerFormDataSetEntity)
        {
            try
            {
                IEnumerable<CustomerPickEntity> customerLisData;
                // The flag is read on each call, so changing it at runtime redirects the next call
                // without creating a new CustomerDB.
                if (SharedConstants.IsApiAvail)
                {
                    // The picker criteria object is posted as the request body, and the reply is
                    // read as a sequence of CustomerPickEntity.
                    customerLisData = await ServiceManager<CustomerPickEntity>.PostResponseAsyncEntity<GetCustomerPickerFormDataSetEntity>("Customer/GetCustomerList", getCustomerPickerFormDataSetEntity);

                }
                else
                {
                    // ToList enumerates the service result here, inside the try, so an error
                    // raised while enumerating is thrown from this method and the caller gets a
                    // list that is already filled.
                    customerLisData = _customerService.GetCustomerList(getCustomerPickerFormDataSetEntity).ToList();
                }
                return customerLisData;
            }
            catch (Exception ex)
            {
                // Rethrows whatever either branch raised; nothing is logged or translated at this
                // layer.
                throw ex;
            }

        }

        /// <summary>
        /// The company's own details (name, address, logo).
        /// </summary>
        public async Task<CompanyEntity> GetCompanyInfo()
        {
            // There is no try/catch here, so exceptions from either branch reach the caller
            // directly.
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<CompanyEntity>.GetSingleResponseAsync("Customer/GetCompanyInfo");
            return _customerService.GetCompanyInfo();
        }

        /// <summary>
        /// To Get the customer Data
        /// </summary>
        /// <param name="getCustomerDataSetEntity"></param>
        /// <returns>list of CustomerEntity</returns>
        public async Task<IEnumerable<CustomerEntity>> GetCustomerData(GetCustomerDataSetEntity getCustomerDataSetEntity)
        {
            try
            {
                IEnumerable<CustomerEntity> customerLisData;
                if (SharedConstants.IsApiAvail)
                {
                    // The method is named GetCustomerData, but both branches use the grid-data
                    // operation: the GetCustomerGridData route and the service's
                    // GetCustomerGridData.
                    customerLisData = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<GetCustomerDataSetEntity>("Customer/GetCustomerGridData", getCustomerDataSetEntity);

                }
                else
                {
                    customerLisData = _customerService.GetCustomerGridData(getCustomerDataSetEntity).ToList();
                }
                return customerLisData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Takes the same criteria type as GetCustomerData but uses its own FetchCustomerDetails
        /// route and service operation; the API call and local fallback follow the same pattern.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> FetchCustomerDetails(GetCustomerDataSetEntity getCustomerDataSetEntity)
        {
            try
            {
                IEnumerable<CustomerEntity> customerLisData;
                if (SharedConstants.IsApiAvail)
                {
                    customerLisData = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<GetCustomerDataSetEntity>("Customer/FetchCustomerDetails", getCustomerDataSetEntity);

                }
                else
                {
                    customerLisData = _customerService.FetchCustomerDetails(getCustomerDataSetEntity).ToList();
                }
                return customerLisData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// To Delete the customer
        /// </summary>
        /// <param name="customerName"></param>
        /// <returns></returns>
        public async Task<string> DeleteCustomer(string customerName)
        {
            try
            {
                string deleteResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The name becomes the last path segment of the DELETE route; for example,
                    // "C100" gives Customer/DeleteCustomer/C100. The result string from either
                    // branch is returned unchanged.
                    deleteResult = await ServiceManager<string>.DeleteResponseAsync("Customer/DeleteCustomer/" + customerName);

                }
                else
                {
                    deleteResult = _customerService.DeleteCustomer(customerName);
                }
                return deleteResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        #region  Method for Get Customers with Filters
        /// <summary>
        /// To Get the Customers with Filters
        /// </summary>
        /// <param name="customerEntity"></param>
        /// <returns>list of CustomerEntity</returns>
        public async Task<IEnumerable<CustomerEntity>> GetCustomers(CustomerEntity customerEntity)
        {
            try
            {

                IEnumerable<CustomerEntity> customerLisData;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the CustomerEntity body to the GetCustomers API route, matching the
                    // local branch that calls GetCustomers.
                    customerLisData = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<CustomerEntity>("Customer/GetCustomers", customerEntity);
                }
                else
                {
                    customerLisData = _customerService.GetCustomers(customerEntity).ToList();
                }
                return customerLisData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get Customers with Filters

        #region  Method for Get Customers Linked for Picker with Filters
        /// <summary>
        /// To Get the GetLinkedCustomers with Filters
        /// </summary>
        /// <param name="getCustomerDataSetEntity"></param>
        /// <returns>list of CustomerEntity</returns>
        public async Task<IEnumerable<CustomerEntity>> GetLinkedCustomersForPicker(GetCustomerDataSetEntity getCustomerDataSetEntity)
        {
            try
            {

                IEnumerable<CustomerEntity> customerLisData;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the same criteria type that GetCustomerData uses, but to the
                    // linked-customers picker route; the local service has an operation of the
                    // same name.
                    customerLisData = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<GetCustomerDataSetEntity>("Customer/GetLinkedCustomersForPicker", getCustomerDataSetEntity);
                }
                else
                {
                    customerLisData = _customerService.GetLinkedCustomersForPicker(getCustomerDataSetEntity).ToList();
                }
                return customerLisData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get Customers with Filters

        #region Div Patch
        /// To check the Enviroment Integration for Del Method
        /// </summary>
        /// <param name="delMethodCode"></param>
        /// <returns>TRUE or FALSE</returns>
        public async Task<bool> GetEnvironmentIntegration(string delMethodCode)
        {
            try
            {
                bool environmentResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The code is appended as the last path segment and the reply is read as a
                    // bool, even though ServiceManager is typed on string here.
                    environmentResult = await ServiceManager<string>.GetResponseResultBoolAsync("Customer/GetEnvironmentIntegration/" + delMethodCode);

                }
                else
                {
                    environmentResult = _customerService.GetEnvironmentIntegration(delMethodCode);
                }
                return environmentResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Div Patch

        #region  Method for Get Customers with Filters
        /// <summary>
        /// To Get the GetCustomerName
        /// </summary>
        /// <param name="isStartWith"></param>
        /// <param name="startWith"></param>
        /// <param name="length"></param>
        /// <returns>CustomerName</returns>
        public async Task<string> GetCustomerName(bool isStartWith, string startWith, int length)
        {
            try
            {
                string customerName;
                if (SharedConstants.IsApiAvail)
                {
                    // Joining a bool to a string writes True or False. So isStartWith = true,
                    // startWith = "AB", length = 6 gives the route
                    // Customer/GetCustomerName/True/AB/6.
                    customerName = await ServiceManager<string>.GetSingleResponseAsync("Customer/GetCustomerName/" + isStartWith + "/" + startWith + "/" + length);
                }
                else
                {
                    customerName = _customerService.GetCustomerName(isStartWith, startWith, length);
                }
                return customerName;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get Customers with Filters

        #region InsertUpdateCustomerContacts
        /// <summary>
        /// To Update the Customer Contacts for Yes and Later
        /// </summary>
        /// <param name="customerContactsEntity"></param>
        /// <returns>string</returns>
        public async Task<string> InsertUpdateCustomerContacts(CustomerContactsEntity customerContactsEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The contacts entity is posted as the body and the reply string is returned;
                    // the local service does the insert or update itself.
                    result = await ServiceManager<string>.PostResponseAsync("Customer/InsertUpdateCustomerContacts", customerContactsEntity);
                }
                else
                {
                    result = _customerService.InsertUpdateCustomerContacts(customerContactsEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion

        #region  Method for Get CustomerFilesList

        public async Task<IEnumerable<CustomSalesPersonFEntity>> GetCustomerFilesList(string CustomerName)
        {
            try
            {
                // A non-empty name is added to the route as a path segment. For null or empty the
                // bare route is called. The local branch passes the value through unchanged in
                // both cases, so both local calls below are identical.
                if (!string.IsNullOrEmpty(CustomerName))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomSalesPersonFEntity>.GetResponseAsync("Customer/GetCustomerFilesList/" + CustomerName);

                    }
                    else
                    {
                        return _customerService.GetCustomerFilesList(CustomerName).ToList();
                    }
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomSalesPersonFEntity>.GetResponseAsync("Customer/GetCustomerFilesList");

                    }
                    else
                    {
                        return _customerService.GetCustomerFilesList(CustomerName).ToList();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get CustomerFilesList

        #region  Method for Get ChildCustomers

        public async Task<IEnumerable<CustomerEntity>> GetChildCustomers(string ParentCustomer)
        {
            try
            {
                // Same empty-name split as GetCustomerFilesList: the parent name goes into the
                // route only when it is non-empty, and the local service always receives it as
                // given.
                if (!string.IsNullOrEmpty(ParentCustomer))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomerEntity>.GetResponseAsync("Customer/GetChildCustomers/" + ParentCustomer);

                    }
                    else
                    {
                        return _customerService.GetChildCustomers(ParentCustomer).ToList();
                    }
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomerEntity>.GetResponseAsync("Customer/GetChildCustomers");

                    }
                    else
                    {
                        return _customerService.GetChildCustomers(ParentCustomer).ToList();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get ChildCustomersDiv Patch

        #region  Method for Get CustomerForFullSync

        /// <summary>
        /// Although one name is given, both branches return a sequence of CustomerEntity, so
        /// callers take the match from that enumerable.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> GetSingleCustomer(string CustomerName)
        {
            try
            {
                // Same empty-name split as the other name-keyed reads; the local list is made with
                // ToList on both paths.
                if (!string.IsNullOrEmpty(CustomerName))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomerEntity>.GetResponseAsync("Customer/GetSingleCustomer/" + CustomerName);

                    }
                    else
                    {
                        return _customerService.GetSingleCustomer(CustomerName).ToList();
                    }
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<CustomerEntity>.GetResponseAsync("Customer/GetSingleCustomer");

                    }
                    else
                    {
                        return _customerService.GetSingleCustomer(CustomerName).ToList();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Get CustomerFilesList

        #region  Method for Save/Edit the Customer Data

        public async Task<string> SaveAddEditCustomerDetails(CustomerDetailEntity customerDetailEntity)
        {
            try
            {
                // The whole CustomerDetailEntity is posted as the body, and the string from either
                // branch is returned as is.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<CustomerDetailEntity>("Customer/SaveAddEditCustomerDetails", customerDetailEntity);

                }
                else
                {

                    return _customerService.SaveAddEditCustomerDetails(customerDetailEntity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion Method for Save /Edit Customer Data

        #region Div Patch
        /// To Get the CustTransationID
        /// </summary>
        /// <param name="CustomerName"></param>
        /// <returns> integer value for CustTransationID</returns>
        public async Task<int> GetCustTransationID(string CustomerName)
        {
            try
            {
                // Both branches yield an int directly; the API reply is parsed by
                // GetResponseResultIntAsync. A null or empty name calls the route with no name
                // segment.
                if (!string.IsNullOrEmpty(CustomerName))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<string>.GetResponseResultIntAsync("Customer/GetCustTransationID/" + CustomerName);

                    }
                    else
                    {
                        return (_customerService.GetCustTransationID(CustomerName));
                    }
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        return await ServiceManager<string>.GetResponseResultIntAsync("Customer/GetCustTransationID");

                    }
                    else
                    {
                        return (_customerService.GetCustTransationID(CustomerName));
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion Div Patch

        #region Method for Get Customer Centers
        /// <summary>
        /// To fetch the Customer Centers
        /// </summary>
        /// <param name="customerName"></param>
        /// <returns>CustomerCenterEntity</returns>
        public async Task<CustomerCenterEntity> GetCustomeCenters(string customerName)
        {
            try
            {
                CustomerCenterEntity customLisData;
                // Same empty-name split. The result is a single CustomerCenterEntity, read with
                // GetSingleResponseAsync on the API branch, and it is returned from inside each
                // arm.
                if (!string.IsNullOrEmpty(customerName))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        customLisData = await ServiceManager<CustomerCenterEntity>.GetSingleResponseAsync("Customer/GetCustomeCenters/" + customerName);

                    }
                    else
                    {
                        customLisData = _customerService.GetCustomeCenters(customerName);
                    }
                    return customLisData;
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        customLisData = await ServiceManager<CustomerCenterEntity>.GetSingleResponseAsync("Customer/GetCustomeCenters");

                    }
                    else
                    {
                        customLisData = _customerService.GetCustomeCenters(customerName);
                    }
                    return customLisData;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        #endregion

        #region   Method for ExcludeCustomerFromCommission
        public async Task<string> ExcludeCustomerFromCommission(string customerName, bool isExcludeFromCommission)
        {

            try
            {
                // Values are packed by position: index 0 holds the customer name and index 1 the
                // boxed flag, so reordering the Add calls changes the body that is posted.
                ArrayList myArrayList = new ArrayList();
                myArrayList.Add(customerName);
                myArrayList.Add(isExcludeFromCommission);

                string response;
                if (SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsync<ArrayList>("Customer/ExcludeCustomerFromCommission", myArrayList);

                }
                else
                {
                    // The local branch gets the two values as plain parameters. The ArrayList is
                    // built on every call but is only sent on the API branch.
                    response = _customerService.ExcludeCustomerFromCommission(customerName, isExcludeFromCommission);
                }
                return response;
            }


            catch (Exception e)
            {

                throw e;
            }
        }
        #endregion

        #region Method for GetCustomersCount

        public async Task<int> GetCustomersCount(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // There is no empty check here: a null name joins as "", so the route becomes
                    // Customer/GetCustomersCount/ with a trailing slash.
                    return await ServiceManager<string>.GetResponseResultIntAsync("Customer/GetCustomersCount/" + customerName);
                }
                else
                {
                    return _customerService.GetCustomersCount(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion Method for GetCustomersCount

        public async Task<string> DeleteCustomerItem(long itemId)
        {
            try
            {
                string deleteResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The long id is formatted into the path; for example, 42 gives
                    // Customer/DeleteCustomerItem/42.
                    deleteResult = await ServiceManager<CustomerItemEntity>.DeleteResponseAsync("Customer/DeleteCustomerItem/"+ itemId);

                }
                else
                {
                    // ToString turns the service result into a string, so both branches return the
                    // same type.
                    deleteResult = _customerService.DeleteCustomerItem(itemId).ToString();
                }
                return deleteResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        #region  Method for  GetCustomersImportItems
        public async Task<IEnumerable<InvCustomerEntity>> GetCustomersImportItems(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The name is appended without an empty check, just as in GetCustomersCount.
                    return await ServiceManager<InvCustomerEntity>.GetResponseAsync("Customer/GetCustomersImportItems/" + customerName);

                }
                else
                {
                    // The service result is returned without ToList, so the caller gets whatever
                    // sequence the service built.
                    return _customerService.GetCustomersImportItems(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion  Method for  GetCustomersImportItems

        /// <summary>
        /// Over the API the string is wrapped in a one-item ArrayList and posted to the route named
        /// SaveOfflineCustomerData.
        /// </summary>
        public async Task<string> SaveOfflineCustomerData(string customerDetailEntity)
        {
            try
            {
                ArrayList arrCustomer = new ArrayList();
                arrCustomer.Add(customerDetailEntity);

                string response;
                if (SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsync<ArrayList>("Customer/SaveOfflineCustomerData", arrCustomer);

                }
                else
                {
                    // Locally the raw string goes straight to the service, without the ArrayList
                    // wrapper used for the API.
                    response = _customerService.SaveOfflineCustomerData(customerDetailEntity);
                }
                return response;
            }


            catch (Exception e)
            {

                throw e;
            }
        }

        /// <summary>
        /// Synchronous, unlike the other members of this class. The API branch uses the blocking
        /// GetResponse on a POSDashboard route rather than a Customer route.
        /// </summary>
        public IEnumerable<OfflineCustomerDTEntity> GetOfflineCustomerDT()
        {
            IEnumerable<OfflineCustomerDTEntity> marItemEntity;
            try
            {
                var dtData = _customerService.GetOfflineCustomerData();
                if (!SharedConstants.IsApiAvail)
                {
                    marItemEntity = dtData;
                }
                else
                {
                    marItemEntity= ServiceManager<OfflineCustomerDTEntity>.GetResponse("POSDashboard/GetOfflineCustomerData");
                }
                return marItemEntity;
            }
            catch (Exception e)
            {
                throw e;
            }

        }

        public async Task<IEnumerable<string>> GetCustomerDeliveryMethods()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Delivery methods come from a ContractBilling route, not a Customer route;
                    // the reply is read as a sequence of strings.
                    return await ServiceManager<string>.GetResponseAsync("ContractBilling/GetCustomerDeliveryMethod");

                }
                else
                {
                    // ToList makes the local list here, so enumeration errors are thrown inside
                    // this try.
                    return _customerService.GetCustomerDeliveryMethods().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        #region Method for Get Customers Data for Picker Count
        /// <summary>
        /// To Get the Customers Based on search
        /// </summary>
        /// <param name="getCustomerPickerFormDataSetEntity"></param>
        /// <returns>integer</returns>
        public async Task<Int32> GetCustomersDataCount(GetCustomerPickerFormDataSetEntity getCustomerPickerFormDataSetEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultIntAsync("CustomerOrderFormSend/GetCustomersDataCount");

                }
                else
                {
                    // The local service receives the full picker criteria and returns the count as
                    // an int.
                    return _customerService.GetCustomersDataCount(getCustomerPickerFormDataSetEntity);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        #endregion Method for Get Customers Data for Picker Count

        #region AutoGenerateNumber
        /// <summary>
        /// To Get the Auto Generating For Number
        /// </summary>
        /// <returns>string</returns>
        public async Task<string> GeneratedCustNumber(string startText, string custNameSeg1Type, string format)
        {
            try
            {
                string devicereguistrationDetails;
                if (SharedConstants.IsApiAvail)
                {
                    // The three values become path segments in order. For example, "C", "Alpha",
                    // "0000" gives CustomerOrderFormSend/GeneratedCustNumber/C/Alpha/0000, and
                    // GetResponseString reads the reply as plain text.
                    devicereguistrationDetails = await ServiceManager<string>.GetResponseString("CustomerOrderFormSend/GeneratedCustNumber/" + startText + "/" + custNameSeg1Type + "/" + format);

                }
                else
                {
                    // The local service receives the same three values as parameters, and its
                    // string is returned unchanged.
                    devicereguistrationDetails = _customerService.GeneratedCustNumber(startText, custNameSeg1Type, format);
                }
                return devicereguistrationDetails;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

    }
}
