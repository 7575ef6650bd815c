/*
 * Sends each Simply import and lookup call either to a remote API or to an in-process
 * ImportSimplyService, reading SharedConstants.IsApiAvail each time a method runs. When the flag
 * is true, a method awaits a ServiceManager request to an "ImportSimply/..." route. Otherwise it
 * calls the service method of the same name synchronously, and the returned task completes with
 * that result. Imports with several arguments pack them into an ArrayList for the remote path, so
 * the element order is the contract with the receiving endpoint. The only state held is the single
 * service instance built in the constructor.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository.ControlPanel
{
	public class ImportSimplyDB
	{
		/// <summary>
		/// Built in the constructor whether or not any call takes the local path, so constructing
		/// this class always constructs the service.
		/// </summary>
		private readonly ImportSimplyService _importSimplyService;

		public ImportSimplyDB()
		{
			_importSimplyService = new ImportSimplyService();
		}

		public async Task<IEnumerable<AccountSetsEntity>> GetAccountSets()
		{
			try
			{
				// The flag is read on every call rather than cached, so changing it at runtime
				// redirects later calls without rebuilding this object.
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<AccountSetsEntity>.GetResponseAsync("ImportSimply/GetAccountSets");

				else
					return _importSimplyService.GetAccountSets();
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<IEnumerable<TermEntity>> GetTermsInfo()
		{
			try
			{
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<TermEntity>.GetResponseAsync("ImportSimply/GetTermsInfo");

				else
					return _importSimplyService.GetTermsInfo();
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> GetCountFromAccount()
		{
			try
			{
				// The count calls pass AccountEntity as ServiceManager's type argument, but only
				// the integer result is returned.
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<AccountEntity>.GetResponseResultIntAsync("ImportSimply/GetCountFromAccount");

				else
					return _importSimplyService.GetCountFromAccount();
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> GetCountFromInv()
		{
			try
			{
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<AccountEntity>.GetResponseResultIntAsync("ImportSimply/GetCountFromInv");

				else
					return _importSimplyService.GetCountFromInv();
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> ImportSimplyAccount(string fileLocation, string homeCurrency)
		{
			try
			{
				// The list is positional: index 0 holds the file location and index 1 the home
				// currency, and the remote side must read them in that order.
				var sendData = new System.Collections.ArrayList();
				sendData.Add(fileLocation);
				sendData.Add(homeCurrency);

				if (SharedConstants.IsApiAvail)
					return await ServiceManager<ArrayList>.PostResponseAsyncInt("ImportSimply/ImportSimplyAccount", sendData);

				else
					return _importSimplyService.ImportSimplyAccount(fileLocation, homeCurrency);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<string> ImportSimplyAccountSets(string fileLocation)
		{
			try
			{
				// The file location is posted as a bare string rather than inside a list, unlike
				// the imports with several arguments.
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<string>.PostResponseAsync("ImportSimply/ImportSimplyAccountSets", fileLocation);

				else
					return _importSimplyService.ImportSimplyAccountSets(fileLocation);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<string> ImportSimplyTaxCodes(string fileLocation)
		{
			try
			{
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<string>.PostResponseAsync("ImportSimply/ImportSimplyTaxCodes", fileLocation);

				else
					return _importSimplyService.ImportSimplyTaxCodes(fileLocation);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> ImportSimplyPricelist(string fileLocation)
		{
			try
			{
				// A single string is posted directly here as well, while the result is read back
				// as an int.
				if (SharedConstants.IsApiAvail)
					return await ServiceManager<PriceListEntity>.PostResponseAsyncInt("ImportSimply/ImportSimplyPricelist", fileLocation);

				else
					return _importSimplyService.ImportSimplyPricelist(fileLocation);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> ImportSimplyCustomer(string fileLocation, string customerTerm, string homeCurrency)
		{
			try
			{
				// Three positional elements: file location, then customer term, then home
				// currency.
				var sendData = new System.Collections.ArrayList();
				sendData.Add(fileLocation);
				sendData.Add(customerTerm);
				sendData.Add(homeCurrency);

				if (SharedConstants.IsApiAvail)
					return await ServiceManager<ArrayList>.PostResponseAsyncInt("ImportSimply/ImportSimplyCustomer", sendData);

				else
					return _importSimplyService.ImportSimplyCustomer(fileLocation, customerTerm, homeCurrency);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> ImportSimplyVendor(string fileLocation, string customerTerm, string homeCurrency, bool isGL)
		{
			try
			{
				// Four positional elements: file location, term, home currency, and finally isGL
				// boxed as a bool; reordering these Add calls would change what the endpoint
				// receives.
				var sendData = new System.Collections.ArrayList();
				sendData.Add(fileLocation);
				sendData.Add(customerTerm);
				sendData.Add(homeCurrency);
				sendData.Add(isGL);

				if (SharedConstants.IsApiAvail)
					return await ServiceManager<ArrayList>.PostResponseAsyncInt("ImportSimply/ImportSimplyVendor", sendData);

				else
					return _importSimplyService.ImportSimplyVendor(fileLocation, customerTerm, homeCurrency, isGL);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		public async Task<int> ImportSimplyInventory(string fileLocation, string category, string acctSetInv, string acctSetService, bool isLinkSets)
		{
			try
			{
				// Five elements in parameter order, ending with the boxed isLinkSets flag, for
				// example [path, category, invSet, serviceSet, true].
				var sendData = new System.Collections.ArrayList();
				sendData.Add(fileLocation);
				sendData.Add(category);
				sendData.Add(acctSetInv);
				sendData.Add(acctSetService);
				sendData.Add(isLinkSets);

				if (SharedConstants.IsApiAvail)
					return await ServiceManager<ArrayList>.PostResponseAsyncInt("ImportSimply/ImportSimplyInventory", sendData);

				else
					return _importSimplyService.ImportSimplyInventory(fileLocation, category, acctSetInv, acctSetService, isLinkSets);
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
	}
}
