/*
 * Reads and writes sales order EDI setups, their linked customers and files, their orders, and the
 * processed flag on files. Each method checks SharedConstants.IsApiAvail on every call: true sends
 * the request to a SalesOrderEDI route through ServiceManager, false calls the
 * SalesOrderEDIService built in the constructor. On the local path, collection results are
 * enumerated into a List before they are returned, and the result of AddEditSalesOrderEDI is
 * turned into a string. The EDI value is the key most calls share. It goes into the URL path for
 * lookups and into a posted ArrayList for saves.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesOrderEDIDB
    {
        /// <summary>
        /// Readonly and set once in the constructor. It is reached only when the API flag is false.
        /// </summary>
        private readonly SalesOrderEDIService _salesOrderEDIService;

        public SalesOrderEDIDB()
        {
            _salesOrderEDIService = new SalesOrderEDIService();
        }

        public async Task<IEnumerable<SalesOrderEDIEntity>> GetSalesOrderEDI()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SalesOrderEDIEntity>.GetResponseAsync("SalesOrderEDI/GetSalesOrderEDI");
                }

                // ToList enumerates the service result here, so the caller receives a fully built
                // List instead of the service's own sequence.
                return _salesOrderEDIService.GetSalesOrderEDI().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddEditSalesOrderEDI(SalesOrderEDIEntity NewSalesOrderEDIEntity, string oldEDI, ObservableCollection<SalesOrderEDICustomerEntity> CustomerEntities, ObservableCollection<FileEntity> FileEntities, bool isEdit)
        {
            try
            {
                // Five positions in parameter order: the new entity, the old EDI value, the two
                // collections, and finally the isEdit flag at index 4.
                ArrayList arrayList = new ArrayList();

                arrayList.Add(NewSalesOrderEDIEntity);
                arrayList.Add(oldEDI);
                arrayList.Add(CustomerEntities);
                arrayList.Add(FileEntities);
                arrayList.Add(isEdit);
                if (SharedConstants.IsApiAvail)
                {
                    // Both collections travel inside the one posted list, so the request body
                    // holds the customers and the files together with the EDI entity.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("SalesOrderEDI/AddEditSalesOrderEDI", arrayList);
                }

                // ToString turns whatever the service returns into the string this method
                // promises, so both branches give the same type.
                return _salesOrderEDIService.AddEditSalesOrderEDI(NewSalesOrderEDIEntity, oldEDI, CustomerEntities, FileEntities, isEdit).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SalesOrderEDICustomerEntity>> LoadCustomersSalesOrderEDI(string EDI)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The EDI value becomes the last path segment. For example, "E1" gives
                    // "SalesOrderEDI/LoadCustomersSalesOrderEDI/E1".
                    return await ServiceManager<SalesOrderEDICustomerEntity>.GetResponseAsync("SalesOrderEDI/LoadCustomersSalesOrderEDI/" + EDI);
                }

                return _salesOrderEDIService.LoadCustomersSalesOrderEDI(EDI).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<FileEntity>> LoadFilesSalesOrderEDI(string EDI)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<FileEntity>.GetResponseAsync("SalesOrderEDI/LoadFilesSalesOrderEDI/" + EDI);
                }

                return _salesOrderEDIService.LoadFilesSalesOrderEDI(EDI).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveFilesSalesOrderEDI(string EDI, ObservableCollection<FileEntity> FileEntities)
        {
            try
            {
                // Index 0 holds the EDI value and index 1 the file collection. The local branch
                // takes the same two values as separate arguments.
                ArrayList arrayList = new ArrayList();

                arrayList.Add(EDI);
                arrayList.Add(FileEntities);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("SalesOrderEDI/SaveFilesSalesOrderEDI", arrayList);
                }

                return _salesOrderEDIService.SaveFilesSalesOrderEDI(EDI, FileEntities);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SetProcessed(string EDI, string fileName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Both values are appended unencoded. For example, EDI "E1" and file
                    // "orders.csv" give "SalesOrderEDI/SetProcessed/E1/orders.csv", and a '/' in
                    // the file name would add segments.
                    return await ServiceManager<string>.GetResponseResultStringAsync("SalesOrderEDI/SetProcessed/" + EDI + "/" + fileName);
                }

                return _salesOrderEDIService.SetProcessed(EDI, fileName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SalesOrderEDIOrdersEntity>> GetSalesOrderEDIOrdersUTrans(string EDI)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SalesOrderEDIOrdersEntity>.GetResponseAsync("SalesOrderEDI/GetSalesOrderEDIOrdersUTrans/" + EDI);
                }

                // The local branch copies the service's orders into a List before returning, as
                // the other collection methods here do.
                return _salesOrderEDIService.GetSalesOrderEDIOrdersUTrans(EDI).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<FileEntity>> LoadOrders(string EDI)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<FileEntity>.GetResponseAsync("SalesOrderEDI/LoadOrders/" + EDI);
                }

                // The result is typed as FileEntity rows even though the route is LoadOrders. The
                // API and local branches both return that type.
                return _salesOrderEDIService.LoadOrders(EDI).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdateSalesOrderEDIOrders(long ID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // String interpolation formats the long ID as plain digits. For example, 42
                    // gives "SalesOrderEDI/UpdateSalesOrderEDIOrders/42".
                    return await ServiceManager<string>.GetResponseResultStringAsync($"SalesOrderEDI/UpdateSalesOrderEDIOrders/{ID}");
                }

                // The local service's string result is returned as is, so its value has the same
                // meaning as the text returned by the API call.
                return _salesOrderEDIService.UpdateSalesOrderEDIOrders(ID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
