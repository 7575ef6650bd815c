/*
 * Sends company-options reads, counts, inserts, deletes and updates either to a remote HTTP API or
 * to an in-process business service. Each routed method reads SharedConstants.IsApiAvail to choose
 * the path. On the API path a method builds a relative route and passes its arguments in one of
 * three ways: as path segments, as a posted entity, or packed by position into an ArrayList. It
 * then calls the matching ServiceManager helper. On the local path it calls the same-named method
 * on one CompanyOptionsService that lives as long as the instance. Both paths return the same
 * type, so callers never need to know which one ran.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Model;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// The only state is the service field. The routing decision and every result are worked out
    /// fresh on each call, and one instance can serve many calls in any order.
    /// </summary>
    public class CompanyOptionsDB
    {
        /// <summary>
        /// Used on the local branches and by GetCompanyDetails. The API branches never touch it.
        /// Because it is created once in the constructor, all calls on one instance share the same
        /// service object.
        /// </summary>
        private readonly CompanyOptionsService _CompanyOptionsService;

        /// <summary>
        /// Creates the service eagerly, even if the API flag is true at that moment. If the flag
        /// later turns false, the local branches already have a service to call.
        /// </summary>
        public CompanyOptionsDB()
        {
            _CompanyOptionsService = new CompanyOptionsService();
        }

        #region GetCompanyOptions
        /// <summary>
        /// The flag is read at call time rather than cached. Flipping SharedConstants.IsApiAvail
        /// therefore redirects later calls on an existing instance without rebuilding it. With the
        /// flag true, rows come from a GET on CompanyOptions/GetCompanyOptions; otherwise they come
        /// from the local service.
        /// </summary>
        public async Task<IEnumerable<CoOptEntity>> GetCompanyOptions()
        {
            try
            {
                IEnumerable<CoOptEntity> coOptEntity;
                if (SharedConstants.IsApiAvail)
                {
                    coOptEntity = await ServiceManager<CoOptEntity>.GetResponseAsync("CompanyOptions/GetCompanyOptions");
                }
                else
                {
                    // ToList copies the local sequence into a list before returning. Any deferred
                    // work in it runs inside this try block, and the caller receives a
                    // materialized collection rather than a live query. The other list reads do
                    // the same, except GetCountryCodeList.
                    coOptEntity = _CompanyOptionsService.GetCompanyOptions().ToList();
                }
                return coOptEntity;
            }
            catch (Exception ex)
            {
                // The method is async, so any failure from either branch reaches the caller
                // through the returned task. This includes a synchronous throw from the local
                // service. The same handling is repeated in every method below.
                throw ex;
            }
        }
        #endregion

        #region GetCompanyMobiSales
        /// <summary>
        /// Same routing shape and entity type as GetCompanyOptions. It uses a different route and
        /// service method, though, so the two result sets are separate queries and should not be
        /// assumed to hold the same rows.
        /// </summary>
        public async Task<IEnumerable<CoOptEntity>> GetCompanyMobiSales()
        {
            try
            {
                IEnumerable<CoOptEntity> coOptEntity;
                if (SharedConstants.IsApiAvail)
                {
                    coOptEntity = await ServiceManager<CoOptEntity>.GetResponseAsync("CompanyOptions/GetCompanyMobiSales");
                }
                else
                {
                    // Nothing is awaited on this branch, so the returned task is already complete
                    // when the method returns. This holds for every local branch in the class.
                    coOptEntity = _CompanyOptionsService.GetCompanyMobiSales().ToList();
                }
                return coOptEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region  GetNegativeInventoryCount
        /// <summary>
        /// This is the first of several scalar count reads. The API branch uses
        /// GetResponseResultIntAsync, which yields a single int instead of a sequence. Every scalar
        /// call in this class uses string as the ServiceManager type argument, whatever type the
        /// result has.
        /// </summary>
        public async Task<int> GetNegativeInventoryCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetNegativeInventoryCount");
                }
                else
                {
                    // The local service hands back the int directly, so neither branch needs a
                    // conversion before the shared return.
                    count = _CompanyOptionsService.GetNegativeInventoryCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetLinkedAccountCount
        /// <summary>
        /// The number from the route or service is returned unchanged. This class applies no bounds
        /// or defaults, so zero, a negative value or any other int passes straight through to the
        /// caller.
        /// </summary>
        public async Task<int> GetLinkedAccountCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetLinkedAccountCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetLinkedAccountCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetPOSActiveDrCount
        /// <summary>
        /// The route segment after CompanyOptions/ matches the service method name, which keeps the
        /// two branches easy to pair. A new count method needs both names changed together.
        /// </summary>
        public async Task<int> GetPOSActiveDrCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetPOSActiveDrCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetPOSActiveDrCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetDepatmentsCount
        /// <summary>
        /// Depatments is spelled the same way in the route and in the service call. The route text
        /// is sent exactly as written, so editing it changes which endpoint is requested.
        /// </summary>
        public async Task<int> GetDepatmentsCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetDepatmentsCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetDepatmentsCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetCreditNoteReasonCount
        /// <summary>
        /// Another scalar count with no arguments. Like the others, it returns whatever the route
        /// or service reports, without checking the value.
        /// </summary>
        public async Task<int> GetCreditNoteReasonCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetCreditNoteReasonCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetCreditNoteReasonCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAuthorizationReasonCount
        /// <summary>
        /// A scalar count following the same pattern. The API and local results are both plain
        /// ints, so the two branches converge on the same local variable.
        /// </summary>
        public async Task<int> GetAuthorizationReasonCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetAuthorizationReasonCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetAuthorizationReasonCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetSalesPersonsCount
        /// <summary>
        /// A scalar count following the same pattern. It has no parameters, so the route is fixed
        /// and the request carries no body.
        /// </summary>
        public async Task<int> GetSalesPersonsCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetSalesPersonsCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetSalesPersonsCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllPriceLists
        /// <summary>
        /// For list reads, the ServiceManager type argument is the element type of the returned
        /// sequence. Here that is PriceDataEntity, and GetResponseAsync deserializes the response
        /// into that type.
        /// </summary>
        public async Task<IEnumerable<PriceDataEntity>> GetAllPriceLists()
        {
            try
            {
                IEnumerable<PriceDataEntity> priceDataEntity;
                if (SharedConstants.IsApiAvail)
                {
                    priceDataEntity = await ServiceManager<PriceDataEntity>.GetResponseAsync("CompanyOptions/GetAllPriceLists");
                }
                else
                {
                    priceDataEntity = _CompanyOptionsService.GetAllPriceLists().ToList();
                }
                return priceDataEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllFormNumbers
        /// <summary>
        /// Returns LastIDEntity rows. AddLastIDs and DeleteLastIDs below write and clear the same
        /// entity type.
        /// </summary>
        public async Task<IEnumerable<LastIDEntity>> GetAllFormNumbers()
        {
            try
            {
                IEnumerable<LastIDEntity> lastIDEntity;
                if (SharedConstants.IsApiAvail)
                {
                    lastIDEntity = await ServiceManager<LastIDEntity>.GetResponseAsync("CompanyOptions/GetAllFormNumbers");
                }
                else
                {
                    lastIDEntity = _CompanyOptionsService.GetAllFormNumbers().ToList();
                }
                return lastIDEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllSMSControl
        /// <summary>
        /// Returns SMSControlEntity rows. AddSMSOptions and DeleteSMSOptions below write and clear
        /// the same type.
        /// </summary>
        public async Task<IEnumerable<SMSControlEntity>> GetAllSMSControl()
        {
            try
            {
                IEnumerable<SMSControlEntity> smsControlEntity;
                if (SharedConstants.IsApiAvail)
                {
                    smsControlEntity = await ServiceManager<SMSControlEntity>.GetResponseAsync("CompanyOptions/GetAllSMSControl");
                }
                else
                {
                    smsControlEntity = _CompanyOptionsService.GetAllSMSControl().ToList();
                }
                return smsControlEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllCompanyOptionsN
        /// <summary>
        /// Returns CoOptsNEntity rows. AddCoOptN and DeleteCoOptN below write and clear the same
        /// type.
        /// </summary>
        public async Task<IEnumerable<CoOptsNEntity>> GetAllCompanyOptionsN()
        {
            try
            {
                IEnumerable<CoOptsNEntity> coOptsNEntity;
                if (SharedConstants.IsApiAvail)
                {
                    coOptsNEntity = await ServiceManager<CoOptsNEntity>.GetResponseAsync("CompanyOptions/GetAllCompanyOptionsN");
                }
                else
                {
                    coOptsNEntity = _CompanyOptionsService.GetAllCompanyOptionsN().ToList();
                }
                return coOptsNEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllPOSOptions
        /// <summary>
        /// Returns POSOptEntity rows. AddPOSOpts and DeletePOSOpts below write and clear the same
        /// type.
        /// </summary>
        public async Task<IEnumerable<POSOptEntity>> GetAllPOSOptions()
        {
            try
            {
                IEnumerable<POSOptEntity> posOptEntity;
                if (SharedConstants.IsApiAvail)
                {
                    posOptEntity = await ServiceManager<POSOptEntity>.GetResponseAsync("CompanyOptions/GetAllPOSOptions");
                }
                else
                {
                    posOptEntity = _CompanyOptionsService.GetAllPOSOptions().ToList();
                }
                return posOptEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllOptionFields
        /// <summary>
        /// Returns OptFieldsEntity rows. AddOptFields and DeleteOptFields below write and clear the
        /// same type.
        /// </summary>
        public async Task<IEnumerable<OptFieldsEntity>> GetAllOptionFields()
        {
            try
            {
                IEnumerable<OptFieldsEntity> optFieldsEntity;
                if (SharedConstants.IsApiAvail)
                {
                    optFieldsEntity = await ServiceManager<OptFieldsEntity>.GetResponseAsync("CompanyOptions/GetAllOptionFields");
                }
                else
                {
                    optFieldsEntity = _CompanyOptionsService.GetAllOptionFields().ToList();
                }
                return optFieldsEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllDepositSlipsD
        /// <summary>
        /// Returns DepositSlipsDEntity rows. AddDepositSlipsD and DeleteDepositSlipsD below write
        /// and clear the same type.
        /// </summary>
        public async Task<IEnumerable<DepositSlipsDEntity>> GetAllDepositSlipsD()
        {
            try
            {
                IEnumerable<DepositSlipsDEntity> depositSlipsDEntity;
                if (SharedConstants.IsApiAvail)
                {
                    depositSlipsDEntity = await ServiceManager<DepositSlipsDEntity>.GetResponseAsync("CompanyOptions/GetAllDepositSlipsD");
                }
                else
                {
                    depositSlipsDEntity = _CompanyOptionsService.GetAllDepositSlipsD().ToList();
                }
                return depositSlipsDEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllOptLineFields
        /// <summary>
        /// Returns OptLineFieldEntity rows. AddOptionLineFields and DeleteOptionLineFields below
        /// write and clear the same type.
        /// </summary>
        public async Task<IEnumerable<OptLineFieldEntity>> GetAllOptLineFields()
        {
            try
            {
                IEnumerable<OptLineFieldEntity> optLineFieldEntity;
                if (SharedConstants.IsApiAvail)
                {
                    optLineFieldEntity = await ServiceManager<OptLineFieldEntity>.GetResponseAsync("CompanyOptions/GetAllOptLineFields");
                }
                else
                {
                    optLineFieldEntity = _CompanyOptionsService.GetAllOptLineFields().ToList();
                }
                return optLineFieldEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetOptLineFieldsByModuleField
        /// <summary>
        /// This is the only filtered list read. It narrows OptLineFieldListEntity rows by module
        /// and field, while GetAllOptLineFieldLists returns them all.
        /// </summary>
        public async Task<IEnumerable<OptLineFieldListEntity>> GetOptLineFieldsByModuleField(int module, string field)
        {
            try
            {
                // The arguments reach the API as an ArrayList posted as the body. They are read by
                // position rather than by name, so module must stay at index 0 and field at index
                // 1. For example, module 2 and field "Colour" are sent as [2, "Colour"].
                ArrayList list = new ArrayList();
                list.Add(module);
                list.Add(field);
                IEnumerable<OptLineFieldListEntity> optLineFieldListEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // This read uses POST instead of GET because its arguments travel in the body.
                    // PostResponseAsyncEntity is used because it returns entities, whereas
                    // PostResponseAsync elsewhere in the class returns text.
                    optLineFieldListEntity = await ServiceManager<OptLineFieldListEntity>.PostResponseAsyncEntity("CompanyOptions/GetOptLineFieldsByModuleField", list);
                }
                else
                {
                    // The local branch takes the typed arguments directly and never uses the
                    // packed list built above.
                    optLineFieldListEntity = _CompanyOptionsService.GetOptLineFieldsByModuleField(module, field).ToList();
                }
                return optLineFieldListEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetAllCRMNotificationFieldList
        /// <summary>
        /// The entity type is spelled CRMNotificationEntiry throughout.
        /// GetAllCRMNotificationFieldUpdate below posts a single instance of the same type.
        /// </summary>
        public async Task<IEnumerable<CRMNotificationEntiry>> GetAllCRMNotificationFieldLists()
        {
            try
            {
                IEnumerable<CRMNotificationEntiry> cRMNotificationEntiry;
                if (SharedConstants.IsApiAvail)
                {
                    cRMNotificationEntiry = await ServiceManager<CRMNotificationEntiry>.GetResponseAsync("CompanyOptions/GetAllCRMNotificationFieldLists");
                }
                else
                {
                    cRMNotificationEntiry = _CompanyOptionsService.GetAllCRMNotificationFieldLists().ToList();
                }
                return cRMNotificationEntiry;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion GetAllCRMNotificationFieldList

        #region GetAllOptLineFieldLists
        /// <summary>
        /// Returns every OptLineFieldListEntity row unfiltered. AddOptionLineFieldList below writes
        /// one row of the same type.
        /// </summary>
        public async Task<IEnumerable<OptLineFieldListEntity>> GetAllOptLineFieldLists()
        {
            try
            {
                IEnumerable<OptLineFieldListEntity> optLineFieldListEntity;
                if (SharedConstants.IsApiAvail)
                {
                    optLineFieldListEntity = await ServiceManager<OptLineFieldListEntity>.GetResponseAsync("CompanyOptions/GetAllOptLineFieldLists");
                }
                else
                {
                    optLineFieldListEntity = _CompanyOptionsService.GetAllOptLineFieldLists().ToList();
                }
                return optLineFieldListEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeletePurchaseFeilds
        /// <summary>
        /// module is appended to the route in its decimal form. For example, module 3 sends an HTTP
        /// DELETE to CompanyOptions/DeletePurchaseFeilds/3.
        /// </summary>
        public async Task<string> DeletePurchaseFeilds(int module)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeletePurchaseFeilds/" + module);
                }
                else
                {
                    // The local result is converted with ToString so both branches return text.
                    // The exact text depends on the service method's return type, and this class
                    // does not inspect it.
                    result = _CompanyOptionsService.DeletePurchaseFeilds(module).ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteCompanyOptions
        /// <summary>
        /// Clears company options without any filter. This class does not tie it to
        /// AddCompanyOptions; whether a delete comes before a series of adds is up to the caller.
        /// </summary>
        public async Task<string> DeleteCompanyOptions()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteCompanyOptions");
                }
                else
                {
                    // ToString turns the service's result into the same string type that the API
                    // branch's DeleteResponseAsync returns.
                    result = _CompanyOptionsService.DeleteCompanyOptions().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddCompanyOptions
        /// <summary>
        /// Posts one entity as the request body. PostResponseAsync returns the response as text,
        /// which matches the string the local AddCompanyOptions returns, so neither branch
        /// converts.
        /// </summary>
        public async Task<string> AddCompanyOptions(CoOptEntity coOptEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CoOptEntity>.PostResponseAsync("CompanyOptions/AddCompanyOptions", coOptEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddCompanyOptions(coOptEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteSMSOptions
        /// <summary>
        /// Sends an argument-free HTTP DELETE on the API branch. The local branch converts the
        /// service result with ToString, as the other argument-free deletes do.
        /// </summary>
        public async Task<string> DeleteSMSOptions()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteSMSOptions");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteSMSOptions().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddSMSOptions
        /// <summary>
        /// Posts a single SMSControlEntity and returns the text result. Each call writes one
        /// entity, so a caller with several rows calls it once per row.
        /// </summary>
        public async Task<string> AddSMSOptions(SMSControlEntity smsControlEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<SMSControlEntity>.PostResponseAsync("CompanyOptions/AddSMSOptions", smsControlEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddSMSOptions(smsControlEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteLastIDs
        /// <summary>
        /// Clears LastIDs with no filter. The text result comes from DeleteResponseAsync or from
        /// ToString on the local result.
        /// </summary>
        public async Task<string> DeleteLastIDs()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteLastIDs");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteLastIDs().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddLastIDs
        /// <summary>
        /// Posts one LastIDEntity. The entity itself is the body, so no ArrayList packing is
        /// involved.
        /// </summary>
        public async Task<string> AddLastIDs(LastIDEntity lastIDEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<LastIDEntity>.PostResponseAsync("CompanyOptions/AddLastIDs", lastIDEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddLastIDs(lastIDEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteOptFields
        /// <summary>
        /// Argument-free delete for option fields. The result follows the same text conversion as
        /// the other deletes.
        /// </summary>
        public async Task<string> DeleteOptFields()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteOptFields");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteOptFields().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddOptFields
        /// <summary>
        /// Posts one OptFieldsEntity and returns the text that the API or the service produced,
        /// unchanged.
        /// </summary>
        public async Task<string> AddOptFields(OptFieldsEntity optFieldsEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OptFieldsEntity>.PostResponseAsync("CompanyOptions/AddOptFields", optFieldsEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddOptFields(optFieldsEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeletePOSOpts
        /// <summary>
        /// Argument-free delete for POS options. The local result is turned into text with
        /// ToString.
        /// </summary>
        public async Task<string> DeletePOSOpts()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeletePOSOpts");
                }
                else
                {
                    result = _CompanyOptionsService.DeletePOSOpts().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddPOSOpts
        /// <summary>
        /// Posts one POSOptEntity as the body and returns the text result from whichever branch
        /// ran.
        /// </summary>
        public async Task<string> AddPOSOpts(POSOptEntity posOptEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<POSOptEntity>.PostResponseAsync("CompanyOptions/AddPOSOpts", posOptEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddPOSOpts(posOptEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteDepositSlipsD
        /// <summary>
        /// Argument-free delete for DepositSlipsD rows. The result is converted to text the same
        /// way as the other deletes.
        /// </summary>
        public async Task<string> DeleteDepositSlipsD()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteDepositSlipsD");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteDepositSlipsD().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddDepositSlipsD
        /// <summary>
        /// Posts one DepositSlipsDEntity as the body and returns the text result unchanged.
        /// </summary>
        public async Task<string> AddDepositSlipsD(DepositSlipsDEntity depositSlipsDEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DepositSlipsDEntity>.PostResponseAsync("CompanyOptions/AddDepositSlipsD", depositSlipsDEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddDepositSlipsD(depositSlipsDEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteCoOptN
        /// <summary>
        /// Argument-free delete for CoOptN rows. The local result goes through ToString so both
        /// branches return a string.
        /// </summary>
        public async Task<string> DeleteCoOptN()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteCoOptN");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteCoOptN().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddCoOptN
        /// <summary>
        /// Posts one CoOptsNEntity and returns the text the API or service gives back.
        /// </summary>
        public async Task<string> AddCoOptN(CoOptsNEntity coOptsNEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CoOptsNEntity>.PostResponseAsync("CompanyOptions/AddCoOptN", coOptsNEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddCoOptN(coOptsNEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region UpdateAssets
        /// <summary>
        /// An update sent as a GET through GetResponseResultStringAsync, with no arguments. What it
        /// changes is decided by the endpoint or the service method, and the text it returns is
        /// passed back unchanged.
        /// </summary>
        public async Task<string> UpdateAssets()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultStringAsync("CompanyOptions/UpdateAssets");
                }
                else
                {
                    result = _CompanyOptionsService.UpdateAssets();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region UpdateUsersSets
        public async Task<string> UpdateUsersSets(string nameChequeNew, string nameChequeOld)
        {
            try
            {
                // Packs the two names with the new value at index 0 and the old at index 1. The
                // receiving side reads them by position, so reordering these lines would swap
                // their meaning on the API branch only.
                ArrayList list = new ArrayList();
                list.Add(nameChequeNew);
                list.Add(nameChequeOld);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/UpdateUsersSets", list);
                }
                else
                {
                    // The local branch passes the two names as typed arguments in the same
                    // new-then-old order, so both branches agree.
                    result = _CompanyOptionsService.UpdateUsersSets(nameChequeNew, nameChequeOld);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region UpdateTenderTypes
        public async Task<string> UpdateTenderTypes(string nameNew, string description, string nameOld)
        {
            try
            {
                // Three values in fixed positions: nameNew at 0, description at 1, nameOld at 2.
                // For example, renaming X to Y with description D sends [Y, D, X].
                ArrayList list = new ArrayList();
                list.Add(nameNew);
                list.Add(description);
                list.Add(nameOld);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/UpdateTenderTypes", list);
                }
                else
                {
                    result = _CompanyOptionsService.UpdateTenderTypes(nameNew, description, nameOld);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteOptionLineFields
        /// <summary>
        /// Argument-free delete for option line fields. The text result comes from
        /// DeleteResponseAsync or from ToString on the local result.
        /// </summary>
        public async Task<string> DeleteOptionLineFields()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("CompanyOptions/DeleteOptionLineFields");
                }
                else
                {
                    result = _CompanyOptionsService.DeleteOptionLineFields().ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddOptionLineFields
        /// <summary>
        /// Posts one OptLineFieldEntity and returns the text result from whichever branch ran.
        /// </summary>
        public async Task<string> AddOptionLineFields(OptLineFieldEntity optLineFieldEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OptLineFieldEntity>.PostResponseAsync("CompanyOptions/AddOptionLineFields", optLineFieldEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddOptionLineFields(optLineFieldEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AddOptionLineFieldList
        /// <summary>
        /// Posts one OptLineFieldListEntity, the same type that GetAllOptLineFieldLists and
        /// GetOptLineFieldsByModuleField read back.
        /// </summary>
        public async Task<string> AddOptionLineFieldList(OptLineFieldListEntity optLineFieldListEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OptLineFieldListEntity>.PostResponseAsync("CompanyOptions/AddOptionLineFieldList", optLineFieldListEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddOptionLineFieldList(optLineFieldListEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region AccountNamingConvention
        /// <summary>
        /// Of all API calls in this class, only this one uses the CompanySetup route prefix instead
        /// of CompanyOptions. The local branch still goes to the same CompanyOptionsService as
        /// every other method.
        /// </summary>
        public async Task<IEnumerable<AccountNamingConCustomEntity>> GetAccountNamingConvensionData()
        {
            try
            {
                IEnumerable<AccountNamingConCustomEntity> AccountNamingConCustomEntityList;

                if (SharedConstants.IsApiAvail)
                {
                    AccountNamingConCustomEntityList = await ServiceManager<AccountNamingConCustomEntity>.GetResponseAsync("CompanySetup/GetAccountNamingConvensionData");
                }
                else
                {
                    AccountNamingConCustomEntityList = _CompanyOptionsService.GetAccountNamingConvensionData().ToList();
                }

                return AccountNamingConCustomEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddAccountNamingConvensionData(List<AccountNamingConCustomEntity> accountNamingConCustomEntityList)
        {
            try
            {
                // The whole list is added as one element. The API therefore receives a one-item
                // ArrayList whose only item is the full list. For example, three entities are sent
                // as [[e1, e2, e3]], not as three separate items.
                ArrayList accountNamingConCustomEntityListUpdate = new ArrayList();
                accountNamingConCustomEntityListUpdate.Add(accountNamingConCustomEntityList);

                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/AddAccountNamingConvensionData", accountNamingConCustomEntityListUpdate);
                }
                else
                {
                    // The local branch receives the list itself, without the wrapping ArrayList
                    // used for the API body.
                    result = _CompanyOptionsService.AddAccountNamingConvensionData(accountNamingConCustomEntityList);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region BinBagSizeInsert

        /// <summary>
        /// The route segment is BinBagSizeInsert, while the method and the local service call are
        /// named BinBagSizeInsertUpdate. The route text, not the method name, decides the endpoint.
        /// </summary>
        public async Task<string> BinBagSizeInsertUpdate(List<OptBagSizeEntity> binBagEntity)
        {
            try
            {
                // Uses the same wrapping as AddAccountNamingConvensionData. The list of bag sizes
                // becomes the single element of the posted ArrayList, and the local branch gets
                // the list directly.
                ArrayList binBagEntityList = new ArrayList();
                binBagEntityList.Add(binBagEntity);

                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/BinBagSizeInsert", binBagEntityList);
                }
                else
                {
                    result = _CompanyOptionsService.BinBagSizeInsertUpdate(binBagEntity);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion BinBagSizeInsert

        #region GetAllCRMNotificationFieldUpdate
        /// <summary>
        /// Despite the Get prefix, this posts a single CRMNotificationEntiry and returns a text
        /// result rather than a list.
        /// </summary>
        public async Task<string> GetAllCRMNotificationFieldUpdate(CRMNotificationEntiry cRMNotificationEntiry)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/GetAllCRMNotificationFieldUpdate", cRMNotificationEntiry);
                }
                else
                {
                    result = _CompanyOptionsService.GetAllCRMNotificationFieldUpdate(cRMNotificationEntiry);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion GetAllCRMNotificationFieldUpdate

        #region AddItemDescription
        /// <summary>
        /// Uses the generic PostResponseAsync overload, with InvItemDescriptionEntity as the body's
        /// type argument. It posts one item description and returns the text result.
        /// </summary>
        public async Task<string> AddItemDescription(InvItemDescriptionEntity invItemDescriptionEntity)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OptLineFieldListEntity>.PostResponseAsync<InvItemDescriptionEntity>("CompanyOptions/AddItemDescription", invItemDescriptionEntity);
                }
                else
                {
                    result = _CompanyOptionsService.AddItemDescription(invItemDescriptionEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion AddItemDescription

        #region DeleteItemDescription
        /// <summary>
        /// Unlike most deletions here, this sends the description as a POST body rather than as a
        /// DELETE on a route. The text result is returned as given.
        /// </summary>
        public async Task<string> DeleteItemDescription(string description)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CompanyOptions/DeleteItemDescription", description);
                }
                else
                {
                    result = _CompanyOptionsService.DeleteItemDescription(description);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion DeleteItemDescription

        #region CheckItemDescriptionIsInUser
        /// <summary>
        /// description is appended to the route without transformation. For example, "Blue"
        /// requests CompanyOptions/CheckItemDescriptionIsInUser/Blue. The int from either branch is
        /// returned unchanged.
        /// </summary>
        public async Task<int> CheckItemDescriptionIsInUser(string description)
        {
            try
            {
                int result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/CheckItemDescriptionIsInUser/" + description);
                }
                else
                {
                    result = _CompanyOptionsService.CheckItemDescriptionIsInUser(description);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion CheckItemDescriptionIsInUser

        #region CheckOptFieldIsInUse
        /// <summary>
        /// Builds three path segments in the order fieldName, module, value. For example, ("Size",
        /// 2, "L") requests CompanyOptions/CheckOptFieldIsInUse/Size/2/L.
        /// </summary>
        public async Task<long> CheckOptFieldIsInUse(string fieldName, int module, string value)
        {
            try
            {
                long result;
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultIntAsync yields an int, which is widened to long on
                    // assignment. The API branch's value is therefore limited to the int range.
                    result = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/CheckOptFieldIsInUse/" + fieldName + "/" + module + "/" + value);
                }
                else
                {
                    result = _CompanyOptionsService.CheckOptFieldIsInUse(fieldName, module, value);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion CheckOptFieldIsInUse

        #region GetBinCount
        /// <summary>
        /// A scalar count with no arguments, returned unchanged from either branch.
        /// </summary>
        public async Task<int> GetBinCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetBinCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetBinCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetOpenGRVCount
        /// <summary>
        /// A scalar count with no arguments. The route and service names match, as in the other
        /// counts.
        /// </summary>
        public async Task<int> GetOpenGRVCount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetOpenGRVCount");
                }
                else
                {
                    count = _CompanyOptionsService.GetOpenGRVCount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetOpenDACount
        /// <summary>
        /// A scalar count with no arguments. It follows the same two-branch pattern, with no
        /// conversion on either side.
        /// </summary>
        public async Task<int> GetOpenDACount()
        {
            try
            {
                int count;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("CompanyOptions/GetOpenDACount");
                }
                else
                {
                    count = _CompanyOptionsService.GetOpenDACount();
                }
                return count;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetBagSize
        /// <summary>
        /// Returns OptBagSizeEntity rows, the same type that BinBagSizeInsertUpdate writes.
        /// DeleteBinBag takes an id rather than an entity.
        /// </summary>
        public async Task<IEnumerable<OptBagSizeEntity>> GetBagSize()
        {
            try
            {
                IEnumerable<OptBagSizeEntity> optBagSizeEntity;
                if (SharedConstants.IsApiAvail)
                {
                    optBagSizeEntity = await ServiceManager<OptBagSizeEntity>.GetResponseAsync("CompanyOptions/GetBagSize");
                }
                else
                {
                    optBagSizeEntity = _CompanyOptionsService.GetBagSize().ToList();
                }
                return optBagSizeEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region DeleteBinBag
        /// <summary>
        /// Unlike the other deletes, this one is sent as a GET through
        /// GetResponseResultStringAsync, with the id as a path segment. For example, id 5 requests
        /// CompanyOptions/DeleteBinBag/5.
        /// </summary>
        public async Task<string> DeleteBinBag(int id)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultStringAsync("CompanyOptions/DeleteBinBag/" + id);
                }
                else
                {
                    // The local service already returns a string here, so no ToString is applied.
                    result = _CompanyOptionsService.DeleteBinBag(id);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetGLAccountSegment
        /// <summary>
        /// Returns a single string, not a list. The API branch uses the scalar string helper with
        /// no arguments.
        /// </summary>
        public async Task<string> GetGLAccountSegment()
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultStringAsync("CompanyOptions/GetGLAccountSegment");
                }
                else
                {
                    result = _CompanyOptionsService.GetGLAccountSegment();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetCountryCode List
        public async Task<IEnumerable<string>> GetCountryCodeList()
        {
            try
            {
                IEnumerable<string> CountryCodeList;

                if (SharedConstants.IsApiAvail)
                {
                    CountryCodeList = await ServiceManager<string>.GetResponseAsync("CompanyOptions/GetCountryCodeList");
                }
                else
                {
                    // Unlike the entity lists above, this branch returns the service's sequence
                    // without ToList. The caller receives whatever enumerable the service
                    // produced, and any deferred work runs when the caller enumerates it.
                    CountryCodeList = _CompanyOptionsService.GetCountryCodeList();
                }

                return CountryCodeList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion GetCountryCode List

        #region ERTestConnection
        public async Task<bool> ERTestConnection(string serverName, string database, string userName, string password)
        {
            try
            {
                bool result;
                if (SharedConstants.IsApiAvail)
                {
                    // The four arguments become one path segment each, in the order serverName,
                    // database, userName, password. The boolean result from either branch is
                    // returned as is.
                    result = await ServiceManager<string>.GetResponseResultBoolAsync("CompanyOptions/ERTestConnection/" + serverName + "/" + database + "/" + userName + "/" + password);
                }
                else
                {
                    result = _CompanyOptionsService.ERTestConnection(serverName, database, userName, password);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        /// <summary>
        /// Synchronous and not routed. It ignores SharedConstants.IsApiAvail and always asks the
        /// local service, even when every other method is using the API.
        /// </summary>
        public tblCompany GetCompanyDetails()
        {
            return _CompanyOptionsService.GetCompanyDetails();
        }
    }
}
