/*
 * Loads tender types and existing deposits for payment plan deposits. Data comes from the
 * PaymentPlanDeposit API routes when SharedConstants.IsApiAvail is set, or from a local
 * PaymentPlanDepositService otherwise. The service is built in the constructor and used by both
 * methods.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class PaymentPlanDepositDB

	{
		private readonly PaymentPlanDepositService _paymentPlanDepositService;
		public PaymentPlanDepositDB()
		{
			_paymentPlanDepositService = new PaymentPlanDepositService();
		}

		/// <summary>
		/// Get Tender Type For Payment Plan Deposit
		/// </summary>
		public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypeForPaymentPlanDeposit(string pOSDrawer,bool isCashSale)
		{
			try
			{
				// The drawer value goes first and the cash-sale flag second. The local branch
				// calls ToList on the service result so it is enumerated inside this try.
				var paramList = new ArrayList() { pOSDrawer, isCashSale };
				return SharedConstants.IsApiAvail ? await ServiceManager<TenderTypesEntity>.PostResponseAsyncEntity("PaymentPlanDeposit/GetTenderTypeForPaymentPlanDeposit", paramList) : _paymentPlanDepositService.GetTenderTypeForPaymentPlanDeposit(pOSDrawer, isCashSale).ToList();
			}
			catch (Exception exception)
			{
				throw exception;
			}
		}

		/// <summary>
		/// Get Payment Plan Deposit
		/// </summary>
		public async Task<IEnumerable<PaymentPlanDepositEntity>> GetPaymentPlanDeposit(string documentNo)
		{
			try
			{
				// The document number is appended to the route as its final segment. The local
				// result is enumerated with ToList before returning.
				return SharedConstants.IsApiAvail ? await ServiceManager<PaymentPlanDepositEntity>.GetResponseAsync("PaymentPlanDeposit/GetPaymentPlanDeposit/" + documentNo) : _paymentPlanDepositService.GetPaymentPlanDeposit(documentNo).ToList();
			}
			catch (Exception exception)
			{
				throw exception;
			}
		}
	}
}
