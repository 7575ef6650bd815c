/*
 * Serves serviceable item maintenance. It loads an item together with its optional fields, images
 * and history, and it looks up item types, customers and owners. It also hands out the next item
 * number, navigates between items, saves, deletes, checks whether an item is in use, and creates
 * owners from customers. The class holds four business services built in the constructor. Every
 * method except CreateOwnerFromCustomer reads Common.SharedConstants.IsApiAvail per call to choose
 * between a ServiceManager request and a direct call into one of those services. Lookups append
 * their key to the route path, while save and navigation post positional ArrayLists.
 */
using Palladium.BusinessService;
using Palladium.BusinessService.Workshop;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class ServiceableItemsDB
    {
        /// <summary>
        /// Initializing while calling the class object.
        /// </summary>
        private readonly ServiceableItemsService _serviceableItemsService;
        /// <summary>
        /// Used for the optional-field lookup by id and for the next item number, rather than the
        /// item service.
        /// </summary>
        private readonly BusinessService.CommonWorkshopService _commonWorkshopService;
        /// <summary>
        /// Used for customer and owner account lookups and for creating an owner from a customer.
        /// </summary>
        private readonly BusinessService.CommonService _commonService;
        /// <summary>
        /// Used only by GetServiceableItemTypes when the API is not in use.
        /// </summary>
        private readonly ServiceableItemTypesService _serviceableItemTypesService;

        /// <summary>
        /// Each repository object creates its own four service instances. None is shared with other
        /// repositories, and the API branches never touch them.
        /// </summary>
        public ServiceableItemsDB()
        {
            _serviceableItemsService = new ServiceableItemsService();
            _commonWorkshopService = new CommonWorkshopService();
            _commonService = new CommonService();
            _serviceableItemTypesService = new ServiceableItemTypesService();
        }

        /// <summary>
        /// Get Serviceable Item Type List based on item id
        /// </summary>
        /// <param name="serviceableItemId">Selected Serviceable Item ID</param>
        /// <returns>Serviceable Item Type List</returns>
        public async Task<IEnumerable<ServiceableItemTypeOptFieldsEntity>> GetServiceableItemTypeOptFieldsFromCode(long serviceableItemId)
        {
            try
            {
                IEnumerable<ServiceableItemTypeOptFieldsEntity> optFieldsList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The long id becomes text through string concatenation, so an id of 42 yields
                    // the route CommonWorkshop/GetServiceableItemTypeOptFieldsFromCode/42.
                    optFieldsList = await ServiceManager<ServiceableItemTypeOptFieldsEntity>.GetResponseAsync("CommonWorkshop/GetServiceableItemTypeOptFieldsFromCode/" + serviceableItemId);
                }
                else
                {
                    // The local lookup goes through CommonWorkshopService, not
                    // ServiceableItemsService, with the same numeric id.
                    optFieldsList = _commonWorkshopService.GetServiceableItemTypeOptFieldsFromCode(serviceableItemId);
                }
                return optFieldsList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Call Method/Function to get Serviceable Item History
        /// </summary>
        /// <param name="serviceableItemCode">Serviceable Item Code</param>
        /// <returns>List Of Serviceable Item History</returns>
        public async Task<IEnumerable<ServiceableItemHistoryEntity>> GetServiceableItemHistory(string serviceableItemCode)
        {
            try
            {
                IEnumerable<ServiceableItemHistoryEntity> serviceableItemHistory;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The item code is appended as-is, so its characters form the final path
                    // segment.
                    serviceableItemHistory = await ServiceManager<ServiceableItemHistoryEntity>.GetResponseAsync("ServiceableItems/GetServiceableItemHistory/" + serviceableItemCode);
                }
                else
                {
                    // The local call takes the same code and returns the history sequence without
                    // materialising it here.
                    serviceableItemHistory = _serviceableItemsService.GetServiceableItemHistory(serviceableItemCode);
                }
                return serviceableItemHistory;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Get customer details
        /// </summary>   
        public async Task<CustomerEntity> GetCustomerDetails(string customerName)
        {
            try
            {
                CustomerEntity customerAccountDetails;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync yields one entity rather than a list. The customer
                    // name is the last path segment.
                    customerAccountDetails = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Common/GetCustomerAccountInfo/" + customerName);
                }
                else
                {
                    // The account info comes from CommonService, the same service used below for
                    // owners.
                    customerAccountDetails = _commonService.GetCustomerAccountInfo(customerName);
                }
                return customerAccountDetails;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Get Owner details
        /// </summary>   
        public async Task<Entities.Workshop.OwnerEntity> GetOwnerAccountInfo(string ownerName)
        {
            try
            {
                Entities.Workshop.OwnerEntity ownerAccountDetails;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Both branches call GetOwnerAccountInfo; the result is read as an OwnerEntity
                    // either way.
                    ownerAccountDetails = await ServiceManager<Entities.Workshop.OwnerEntity>.GetSingleResponseAsync("Common/GetOwnerAccountInfo/" + ownerName);
                }
                else
                {
                    ownerAccountDetails = _commonService.GetOwnerAccountInfo(ownerName);
                }
                return ownerAccountDetails;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Create Owner From Customer
        /// </summary>   
        public async void CreateOwnerFromCustomer(string CustomerName)
        {
           try
            {
                // This always calls CommonService directly, whatever IsApiAvail says, and nothing
                // is awaited.
                _commonService.CreateOwnerFromCustomer(CustomerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Get next serviceble item number from working number
        /// </summary>
        public async Task<LastIDEntity> GetNextServiceableItemNumber()
        {
            try
            {
                LastIDEntity customerAccountDetails;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Both branches ask for the next serviceable item number, with no argument.
                    customerAccountDetails = await ServiceManager<LastIDEntity>.GetSingleResponseAsync("CommonWorkshop/GetNextServiceableItemNumber");
                }
                else
                {
                    // The local branch takes no argument either, so both branches ask for the next
                    // number without any input.
                    customerAccountDetails = _commonWorkshopService.GetNextServiceableItemNumber();
                }
                return customerAccountDetails;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Call Method/Function to save serviceable Item
        /// </summary>
        /// <param name="serviceableItemsEntity">Data To Save</param>
        /// <param name="serviceableItemOptFieldDetailsEntity">Serviceable Item Optional Field Details Entity Data</param>
        /// <returns>Serviceable Item Number</returns>
        public async Task<string> SaveServiceableItem(ServiceableItemsEntity serviceableItemsEntity, ObservableCollection<ServiceableItemTypeOptFieldsEntity> serviceableItemOptFieldDetailsEntity, string currentUser, string tempGuid)
        {
            // The payload is built before the try block, in the order entity, optional-field
            // collection, current user, temporary guid. The positions must stay in that order
            // because the list carries no names, and the local branch below ignores this list.
            var arr=new System.Collections.ArrayList();
            arr.Add(serviceableItemsEntity);
            arr.Add(serviceableItemOptFieldDetailsEntity);
            arr.Add(currentUser);
            arr.Add(tempGuid);

            try
            {
                string itemNo;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // ServiceManager is typed with ArrayList for this call. The string it returns
                    // is used directly as the saved item number.
                    itemNo = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ServiceableItems/SaveServiceableItem", arr);
                }
                else
                {
                    // Without the API, the four values reach the service as separate arguments and
                    // it returns the item number string itself.
                    itemNo = _serviceableItemsService.SaveServiceableItem(serviceableItemsEntity, serviceableItemOptFieldDetailsEntity, currentUser, tempGuid);
                }
                return itemNo;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Call Method/Function to Navigate to previous or next Serviceable Item Order
        /// </summary>
        /// <param name="transactionType">Transaction type of the selected serviceable item list</param>
        /// <param name="documentId">Selected or Searched document number</param>
        /// <param name="isPrevious">Is Previous document number or next document number</param>
        /// <returns>Document id which want to navigate</returns>
        public async Task<string> NavigateServiceItemByNumber(WSTransactionType transactionType, string documentId, bool isPrevious)
        {
            try
            {
                // Slots: 0 is the transaction type, 1 the current document id and 2 the direction
                // flag (true means previous). The receiving side can only tell them apart by this
                // order.
                ArrayList arrayList = new ArrayList()
                {
                    transactionType,
                    documentId,
                    isPrevious
                    
                };
                string navigateItem;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The POST result is read as a string, the document id to move to.
                    navigateItem = await ServiceManager<string>.PostResponseAsync<ArrayList>("ServiceableItems/NavigateServiceItemByNumber", arrayList);
                }
                else
                {
                    // The local service gets the same three values and returns the target id in
                    // the same string form.
                    navigateItem = _serviceableItemsService.NavigateServiceItemByNumber(transactionType, documentId, isPrevious);
                }
                return navigateItem;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// GetOptFieldsAndValueFromItemCode
        /// </summary>
        /// <param name="serviceableItemCode"></param>
        /// <returns></returns>
        public async Task<IEnumerable<ServiceableItemTypeOptFieldsEntity>> GetOptFieldsAndValueFromItemCode(string serviceableItemCode)
        {
            try
            {
                IEnumerable<ServiceableItemTypeOptFieldsEntity> optFieldsItemsEntityList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The API route sits under ServiceableItemTypes, while the local path below
                    // uses ServiceableItemsService. Both take the item code as their only input.
                    optFieldsItemsEntityList = await ServiceManager<ServiceableItemTypeOptFieldsEntity>.GetResponseAsync("ServiceableItemTypes/GetOptFieldsAndValueFromItemCode/" + serviceableItemCode);
                }
                else
                {
                    optFieldsItemsEntityList = _serviceableItemsService.GetOptFieldsAndValueFromItemCode(serviceableItemCode);
                }
                return optFieldsItemsEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method/Function call to get serviceable item
        /// </summary>
        /// <param name="serviceableItemCode">Serviceable Item Code</param>
        public async Task<ServiceableItemsEntity> GetServiceableItemsFromCode(string serviceableItemCode)
        {
            try
            {
                ServiceableItemsEntity serviceableItemsEntity;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // A single entity is returned for the code, unlike the list-returning lookups
                    // in this class.
                    serviceableItemsEntity = await ServiceManager<ServiceableItemsEntity>.GetSingleResponseAsync("ServiceableItems/GetServiceableItemsFromCode/" + serviceableItemCode);
                }
                else
                {
                    // The local branch returns the service's entity directly, with no copying or
                    // mapping here.
                    serviceableItemsEntity = _serviceableItemsService.GetServiceableItemsFromCode(serviceableItemCode);
                }
                return serviceableItemsEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Call Method/Function to Get the serviceable item types
        /// </summary>
        public async Task<IEnumerable<ServiceableItemTypesEntity>> GetServiceableItemTypes()
        {
            try
            {
                IEnumerable<ServiceableItemTypesEntity> serviceableItemTypesEntityList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // A GET with no arguments returns every item type.
                    serviceableItemTypesEntityList = await ServiceManager<ServiceableItemTypesEntity>.GetResponseAsync("ServiceableItemTypes/GetServiceableItemTypes");
                }
                else
                {
                    // ToList materialises the local result inside the try block, so any error
                    // while reading it is caught and thrown again here.
                    serviceableItemTypesEntityList = _serviceableItemTypesService.GetServiceableItemTypes().ToList();
                }
                return serviceableItemTypesEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// DeleteServiceableItem
        /// </summary>
        /// <param name="serviceableItemCode"></param>
        public async Task<string> DeleteServiceableItem(string serviceableItemCode)
        {
            try
            {
                string responseMsg;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Both branches yield a message string. It is returned unchanged for the
                    // caller to show or test.
                    responseMsg = await ServiceManager<string>.DeleteResponseAsync("ServiceableItems/DeleteServiceableItem/" + serviceableItemCode);
                }
                else
                {
                    responseMsg = _serviceableItemsService.DeleteServiceableItem(serviceableItemCode);
                }
                return responseMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// CheckServiceableItemIsInUsed
        /// </summary>
        /// <param name="serviceableItemCode"></param>
        public async Task<bool> CheckServiceableItemIsInUsed(string serviceableItemCode)
        {
            try
            {
                bool procStatus;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The response is read as a boolean result, while the local service returns a
                    // bool directly, so both paths give the caller the same type.
                    procStatus = await ServiceManager<string>.GetResponseResultBoolAsync("ServiceableItems/CheckServiceableItemIsInUsed/" + serviceableItemCode);
                }
                else
                {
                    procStatus = _serviceableItemsService.CheckServiceableItemIsInUsed(serviceableItemCode);
                }
                return procStatus;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get maximum Job Template ID
        /// </summary>
        public async Task<long> GetMaxJobTemplateID()
        {
            try
            {
                long maxID;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Neither branch takes an argument; the API route has no id segment.
                    maxID = await ServiceManager<string>.GetResponseResultIntAsync("ServiceableItems/GetMaxJobTemplateID");
                }
                else
                {
                    maxID = _serviceableItemsService.GetMaxJobTemplateID();
                }
                return maxID;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// GetServiceableItemImgListFromCode
        /// </summary>
        /// <param name="serviceableItemCode"></param>
        /// <returns></returns>
        public async Task<IEnumerable<ServiceableItemImgEntity>> GetServiceableItemImgListFromCode(string serviceableItemCode)
        {
            try
            {
                IEnumerable<ServiceableItemImgEntity> optFieldsImgEntityList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The code is appended to the route path, and the result is a list of image
                    // entities for that one item.
                    optFieldsImgEntityList = await ServiceManager<ServiceableItemImgEntity>.GetResponseAsync("ServiceableItems/GetServiceableItemImgListFromCode/" + serviceableItemCode);
                }
                else
                {
                    // The local branch asks ServiceableItemsService with the same code and returns
                    // its sequence as it comes.
                    optFieldsImgEntityList = _serviceableItemsService.GetServiceableItemImgListFromCode(serviceableItemCode);
                }
                return optFieldsImgEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
