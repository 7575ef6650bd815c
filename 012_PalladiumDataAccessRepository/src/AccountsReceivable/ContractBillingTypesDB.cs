namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;

    using Palladium.BusinessService.AccountsReceivable;
    using Palladium.Common;
    using Palladium.Common.Services;
    using Palladium.Entities;

    /// <summary>
    /// Contract Billing Types Data Access Layer
    /// </summary>
    public class ContractBillingTypesDB
    {
        /// <summary>
        /// The service logic
        /// </summary>
        private readonly ContractBillingTypesService _contractBillingTypesService;

        /// <summary>Initializes a new instance of the<see cref="ContractBillingTypesDB"/>class.</summary>
        public ContractBillingTypesDB()
        {
            // The service is created once per instance and used only when the API flag is false at
            // call time.
            this._contractBillingTypesService = new ContractBillingTypesService();
        }

        /// <summary>
        /// Gets the contract billing type.
        /// </summary>
        /// <returns>The <c>List</c> of contract billing.</returns>
        public async Task<IEnumerable<ContractBillingTypesEntity>> GetContractBillingType()
        {
            try
            {
                // Only the API flag, read on each call, decides the route, so consecutive calls
                // may take different paths.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ContractBillingTypesEntity>.GetResponseAsync("ContractBillingTypes/GetContractBillingType");
                else
                {
                    // ToList forces the query here so that errors are raised inside this try block
                    // and the caller gets a complete list.
                    return _contractBillingTypesService.GetContractBillingType().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The Save Con Bill Type data
        /// </summary>
        /// <param name="contractBillingTypesEntity">
        /// The contract billing types entity.
        /// </param>
        /// <returns>
        /// Status of Bill Type
        /// </returns>
        public async Task<string> SaveContractBill(ContractBillingTypesEntity contractBillingTypesEntity)
        {
            try
            {
                // The entity itself is posted as the body and is not pre-serialized to a JSON
                // string as in RecordData, so the server binds it as an object.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync<ContractBillingTypesEntity>(
                            "ContractBillingTypes/SaveContractBill", contractBillingTypesEntity);
                else
                {
                    return _contractBillingTypesService.SaveContractBill(contractBillingTypesEntity);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// To Perform Delete Operation
        /// </summary>
        /// <param name="contractBillType">
        /// The Contract Bill Type.
        /// </param>
        /// <returns>
        /// Status Information.
        /// </returns>
        public async Task<string> ContractBillingDelete(string contractBillType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The delete is sent as a GET with the bill type in the path. Its route name
                    // ContractBillingTypeDelete differs from this method's name.
                    return await ServiceManager<string>.GetResponseResultStringAsync(
                            "ContractBillingTypes/ContractBillingTypeDelete/" +
                            contractBillType);
                }
                else
                {
                    return _contractBillingTypesService.ContractBillingTypeDelete(contractBillType);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
