using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;

using Palladium.BusinessService;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
	/// <summary>
	/// Represents an account sales database object.
	/// </summary>
	public partial class SalesDB
	{
		#region FieldsOrConstants
		/// <summary>
		/// Represents common service to perform interaction with data base.
		/// </summary>
		private readonly CommonService _commonService;

		/// <summary>
		/// Represents sales service to perform interaction with data base.
		/// </summary>
		private readonly SalesService _salesService;
		#endregion FieldsOrConstants

		#region Constructor
		/// <summary>
		/// Initializes sales database object.
		/// </summary>
		public SalesDB()
		{
			// Both services are created once per SalesDB instance and reused by every local-path
			// call. Only DeleteSalesDocument builds its own CommonService.
			_commonService = new CommonService();
			_salesService = new SalesService();
		}
		#endregion Constructor

		#region PublicMethods

		/// <summary>
		/// Retrieves last used document numbers.
		/// </summary>
		/// <returns>Returns LastIDEntity.</returns>
		public async Task<LastIDEntity> GetNextDocNumbersSales()
		{
			try
			{
				LastIDEntity lastIDEntity;

				// The flag is read on every call rather than cached. A change to
				// SharedConstants.IsApiAvail takes effect on the next call without rebuilding this
				// object.
				if (SharedConstants.IsApiAvail)
				{
					// The route is fixed and takes no arguments. The API is expected to return one
					// entity, not a list.
					lastIDEntity = await ServiceManager<LastIDEntity>.GetSingleResponseAsync("Sales/GetNextDocNumbersSales");
				}
				else
				{
					lastIDEntity = _salesService.GetNextDocNumbersSales();
				}

				return lastIDEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieve distinct status codes from status type.
		/// </summary>
		/// <returns>Returns collection of status type codes.</returns>
		public async Task<IEnumerable<string>> GetStatusTypeCode()
		{
			try
			{
				IEnumerable<string> statusTypeCode;

				if (SharedConstants.IsApiAvail)
				{
					statusTypeCode = await ServiceManager<string>.GetResponseAsync("Sales/GetStatusTypeCode");
				}
				else
				{
					// ToList runs the local query at once, so its results are fixed here rather
					// than read lazily after the service has moved on.
					statusTypeCode = _commonService.GetStatusTypeCode().ToList();
				}

				return statusTypeCode;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves statustypes from StatusTypes.
		/// </summary>
		/// <returns>Returns IEnumerable object.</returns>
		public async Task<IEnumerable<StatusTypesEntity>> GetStatusTypeCodeDT()
		{
			try
			{
				IEnumerable<StatusTypesEntity> statusTypeCode;

				if (SharedConstants.IsApiAvail)
				{
					statusTypeCode = await ServiceManager<StatusTypesEntity>.GetResponseAsync("Sales/GetStatusTypeCodeDT");
				}
				else
				{
					statusTypeCode = _commonService.GetStatusTypeCodeDT().ToList();
				}

				return statusTypeCode;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves credit note reasons.
		/// </summary>
		/// <returns>Returns IEnumerable object.</returns>
		public async Task<IEnumerable<string>> GetCreditNoteReasons()
		{
			try
			{
				IEnumerable<string> creditNoteReason;

				if (SharedConstants.IsApiAvail)
				{
					creditNoteReason = await ServiceManager<string>.GetResponseAsync("Sales/GetCreditNoteReasons");
				}
				else
				{
					creditNoteReason = _salesService.GetCreditNoteReasons().ToList();
				}

				return creditNoteReason;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Default SalesPerson and Dept.
		/// </summary>
		/// <returns>returns Default SalesPerson and Dept.</returns>
		public async Task<CoOptEntity> GetDefaultSalesPersonAndDepartment()
		{
			try
			{
				CoOptEntity coOptEntity;

				if (SharedConstants.IsApiAvail)
				{
					coOptEntity = await ServiceManager<CoOptEntity>.GetSingleResponseAsync("Sales/GetDefaultSalesPersonAndDepartment");
				}
				else
				{
					coOptEntity = _salesService.GetDefaultSalesPersonAndDepartment();
				}

				return coOptEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves sales persons details.
		/// </summary>
		/// <returns>Returns IEnumerable object.</returns>
		public async Task<IEnumerable<string>> GetSalesPersons()
		{
			try
			{
				IEnumerable<string> salespersons;

				if (SharedConstants.IsApiAvail)
				{
					salespersons = await ServiceManager<string>.GetResponseAsync("Sales/GetSalesPersons");
				}
				else
				{
					salespersons = _salesService.GetSalesPersons().ToList();
				}

				return salespersons;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves department description.
		/// </summary>
		/// <returns>Returns IEnumerable object.</returns>
		public async Task<IEnumerable<string>> GetDepartmentDescription()
		{
			try
			{
				IEnumerable<string> dataManager;

				if (SharedConstants.IsApiAvail)
				{
					// The API route is under "Common/" rather than "Sales/", even though this
					// class is the sales data layer.
					dataManager = await ServiceManager<string>.GetResponseAsync("Common/GetAllDepartments");
				}
				else
				{
					// GetAllDepartments is cast to IEnumerable<string> before ToList. The local
					// result must hold strings, or the cast throws an InvalidCastException at
					// runtime.
					dataManager = ((IEnumerable<string>)_commonService.GetAllDepartments()).ToList();
				}

				return dataManager;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Customer DeliveryMethods.
		/// </summary>
		/// <returns>Returns IEnumerable object.</returns>
		public async Task<IEnumerable<string>> GetCustomerDeliveryMethods()
		{
			try
			{
				IEnumerable<string> customerDelMethod;

				if (SharedConstants.IsApiAvail)
				{
					customerDelMethod = await ServiceManager<string>.GetResponseAsync("Sales/GetCustomerDeliveryMethods");
				}
				else
				{
					customerDelMethod = _salesService.GetCustomerDeliveryMethods().ToList();
				}

				return customerDelMethod;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves number of serial or lot types.
		/// </summary>
		/// <param name="transactionType">Represents AR sales type.</param>
		/// <returns>Returns count.</returns>
		public async Task<int> GetSerialLotTypes(Common.Enums.ARSalesType transactionType)
		{
			try
			{
				int count;

				if (SharedConstants.IsApiAvail)
				{
					// The enum is concatenated into the route, so its member name, not its numeric
					// value, forms the last path segment.
					count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetSerialLotTypes/" + transactionType);
				}
				else
				{
					count = _salesService.GetSerialLotTypes(transactionType);
				}

				return count;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves customer name.
		/// </summary>
		/// <param name="customerName">Represents customer name.</param>
		/// <returns>Returns int object.</returns>
		public async Task<int> GetCustomerName(string customerName)
		{
			try
			{
				int customer;

				if (SharedConstants.IsApiAvail)
				{
					// The name goes into the URL unescaped. A name that contains '/', '?' or '#'
					// changes the route or query that the API receives.
					customer = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetCustomerName/" + customerName);
				}
				else
				{
					customer = _salesService.GetCustomerName(customerName);
				}

				return customer;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves minimum customer date.
		/// </summary>
		/// <param name="customerName">Represent customers name.</param>
		/// <returns>Returns CustomerDate.</returns>
		public async Task<DateTime> GetMinCustomerDate(string customerName)
		{
			try
			{
				// The ArrayList is the POST body. The API reads its items by position, so the
				// order here must match what the endpoint expects.
				var customerArrayList = new ArrayList { customerName };

				DateTime date;

				if (SharedConstants.IsApiAvail)
				{
					// The API path returns a DateTime parsed from the response. The local path
					// returns the service value directly.
					date = await ServiceManager<string>.PostResponseAsyncDateTime("Sales/GetMinCustomerDate", customerArrayList);
				}
				else
				{
					date = _salesService.GetMinCustomerDate(customerName);
				}

				return date;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves UserCenterID.
		/// </summary>
		/// <param name="customerName">Represents customer name.</param>
		/// <returns>Returns UserCenterID.</returns>
		public async Task<string> GetUserCenterID(string customerName)
		{
			try
			{
				string userCenterID;

				if (SharedConstants.IsApiAvail)
				{
					userCenterID = await ServiceManager<string>.GetResponseString("Sales/GetUserCenterID/" + customerName);
				}
				else
				{
					userCenterID = _salesService.GetUserCenterID(customerName);
				}

				return userCenterID;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves ISTerm.
		/// </summary>
		/// <param name="selectedTerm">Represents Selected Term.</param>
		/// <returns>Returns ISTerm.</returns>
		public async Task<TermEntity> GetISTerm(string selectedTerm)
		{
			try
			{
				TermEntity termEntity;

				if (SharedConstants.IsApiAvail)
				{
					termEntity = await ServiceManager<TermEntity>.GetSingleResponseAsync("Sales/GetISTerm/" + selectedTerm);
				}
				else
				{
					termEntity = _salesService.GetISTerm(selectedTerm);
				}

				return termEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves ISCatSettings.
		/// </summary>
		/// <param name="customerName">Represents Customer Name.</param>
		/// <returns>Returns ISCatSett.</returns>
		public async Task<SalesRetrieveCatSettingsEntity> GetISCatSettings(string customerName)
		{
			try
			{
				SalesRetrieveCatSettingsEntity salesRetrieveCatSettings;

				if (SharedConstants.IsApiAvail)
				{
					salesRetrieveCatSettings = await ServiceManager<SalesRetrieveCatSettingsEntity>.GetSingleResponseAsync("Sales/GetISCatSettings/" + customerName);
				}
				else
				{
					salesRetrieveCatSettings = _salesService.GetISCatSettings(customerName);
				}

				return salesRetrieveCatSettings;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Distinct Term.
		/// </summary>
		/// <param name="customerName">Represents Customer Name.</param>
		/// <returns>Returns BillTermsCode.</returns>
		public async Task<string> GetDistinctTerm(string customerName)
		{
			try
			{
				string bilTermsCode;

				if (SharedConstants.IsApiAvail)
				{
					bilTermsCode = await ServiceManager<string>.GetResponseString("Sales/GetDistinctTerm/" + customerName);
				}
				else
				{
					bilTermsCode = _salesService.GetDistinctTerm(customerName);
				}

				return bilTermsCode;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves CustomerSalesPersons.
		/// </summary>
		/// <param name="customerName">Represents Customer Name.</param>
		/// <returns>Returns CustomerSalesPersons.</returns>
		public async Task<string> GetCustomerSalesPersons(string customerName)
		{
			try
			{
				string salesPerson;

				if (SharedConstants.IsApiAvail)
				{
					salesPerson = await ServiceManager<string>.GetResponseString("Sales/GetCustomerSalesPersons/" + customerName);
				}
				else
				{
					salesPerson = _salesService.GetCustomerSalesPersons(customerName);
				}

				return salesPerson;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves GPCalcLPP and GPCalcInvLevel.
		/// </summary>
		/// <returns>Returns GPCalcLPP and GPCalcInvLevel.</returns>
		public async Task<POSOptEntity> GetERPInformation()
		{
			try
			{
				POSOptEntity posOptEntity;

				if (SharedConstants.IsApiAvail)
				{
					posOptEntity = await ServiceManager<POSOptEntity>.GetSingleResponseAsync("Sales/GetERPInformation");
				}
				else
				{
					posOptEntity = _salesService.GetERPInformation();
				}

				return posOptEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates customer information.
		/// </summary>
		/// <param name="creditLimit">Represents credit limit.</param>
		/// <param name="customerData">Represents customer data.</param>
		/// <param name="customerName">Represents customer name.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> UpdateCustomerInfo(decimal creditLimit, string[][] customerData, string customerName)
		{
			try
			{
				var customerInformationArrayList = new ArrayList();
				// The order is creditLimit, customerData, customerName. It differs from neither
				// the method's parameter order nor the local call's, and the endpoint reads the
				// items by position.
				customerInformationArrayList.Add(creditLimit);
				customerInformationArrayList.Add(customerData);
				customerInformationArrayList.Add(customerName);

				string result;
				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateCustomerInfo", customerInformationArrayList);
				}
				else
				{
					result = _salesService.UpdateCustomerInfo(creditLimit, customerData, customerName);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Inventory Information.
		/// </summary>
		/// <param name="number">Represents PartNumber.</param>
		/// <param name="customerPrice">Represents CustomerPriceList.</param>
		/// <param name="barCode">Represents barCode.</param>
		/// <param name="docDate">Represents DocDate.</param>
		/// <returns>Returns Inventory Information.</returns>
		public async Task<SalesInventoryEntity> GetInvInformation(string number, string customerPrice, string barCode, DateTime docDate)
		{
			try
			{
				SalesInventoryEntity salesInventoryEntity;

				if (SharedConstants.IsApiAvail)
				{
					// docDate is turned into text with ConvertToUniversalDateFormat, so the
					// segment has no slashes and does not change with the machine's culture.
					salesInventoryEntity = await ServiceManager<SalesInventoryEntity>.GetSingleResponseAsync("Sales/GetInvInformation/" + number + "/" + customerPrice + "/" + barCode + "/" + docDate.ConvertToUniversalDateFormat());
				}
				else
				{
					salesInventoryEntity = _salesService.GetInvInformation(number, customerPrice, barCode, docDate);
				}

				return salesInventoryEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Customer delivery Location.
		/// </summary>
		/// <param name="customerNumber">Represents customer number.</param>
		/// <param name="locationName">Represents location.</param>
		/// <returns>Returns Customer delivery Location.</returns>
		public async Task<CustomerLocEntity> GetCustomerDeliveryLocation(string customerNumber, string locationName)
		{
			try
			{
				CustomerLocEntity customerLocEntity;

				if (SharedConstants.IsApiAvail)
				{
					customerLocEntity = await ServiceManager<CustomerLocEntity>.GetSingleResponseAsync("Sales/GetCustomerDeliveryLocation/" + customerNumber + "/" + locationName);
				}
				else
				{
					customerLocEntity = _salesService.GetCustomerDeliveryLocation(customerNumber, locationName);
				}

				return customerLocEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves ImageCount.
		/// </summary>
		/// <param name="part">Part number value.</param>
		/// <returns>Returns ImageCount.</returns>
		public async Task<int> GetImageCount(string part)
		{
			try
			{
				int totalImages;

				if (SharedConstants.IsApiAvail)
				{
					totalImages = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetImageCount/" + part);
				}
				else
				{
					totalImages = _salesService.GetImageCount(part);
				}

				return totalImages;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		/// <summary>
		/// Counts images for several parts in one call. partNumbersCSV is passed through as one
		/// path segment on the API path and as one argument on the local path, so its separator is
		/// whatever the endpoint and the service split on.
		/// </summary>
		public async Task<IEnumerable<InvImgEntity>> GetImageCountForPartNumbers(string partNumbersCSV)
		{
			try
			{
				IEnumerable<InvImgEntity> totalImagesForPNumbers;

				if (SharedConstants.IsApiAvail)
				{
					totalImagesForPNumbers = await ServiceManager<InvImgEntity>.GetResponseAsync("Sales/GetImageCountForPartNumbers/" + partNumbersCSV);
				}
				else
				{
					totalImagesForPNumbers = _salesService.GetImageCountForPartNumbers(partNumbersCSV);
				}

				return totalImagesForPNumbers;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves DimensionProfile.
		/// </summary>
		/// <param name="dimensionProfile">Represents dimensionProfile.</param>
		/// <returns>Returns DimensionProfile.</returns>
		public async Task<bool> GetDimensionProfile(string dimensionProfile)
		{
			try
			{
				bool isDimensionProfileExists;

				if (SharedConstants.IsApiAvail)
				{
					isDimensionProfileExists = await ServiceManager<string>.GetResponseResultBoolAsync("Sales/GetDimensionProfile/" + dimensionProfile);
				}
				else
				{
					isDimensionProfileExists = _salesService.GetDimensionProfile(dimensionProfile);
				}

				return isDimensionProfileExists;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves StockAvail.
		/// </summary>
		/// <param name="partNumber">Represents partNumber.</param>
		/// <param name="locName">Represents locName.</param>
		/// <param name="isSalesOrder">Represents isSalesorder.</param>
		/// <returns>returns StockAvail.</returns>
		public async Task<decimal> GetStockAvail(string partNumber, string locName, bool isSalesOrder = false)
		{
			try
			{
				decimal stockAvail;

				if (SharedConstants.IsApiAvail)
				{
					// bool.ToString() gives "True" or "False", and that capitalized text is what
					// the route segment carries.
					stockAvail = await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetStockAvail/" + partNumber + "/" + locName + "/" + isSalesOrder.ToString());
				}
				else
				{
					stockAvail = _salesService.GetStockAvail(partNumber, locName, isSalesOrder);
				}

				return stockAvail;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvSerialType value.
		/// </summary>
		/// <param name="partNumber">Represents part number.</param>
		/// <returns>Returns InvSerialType.</returns>
		public async Task<int> GetInvSerialType(string partNumber)
		{
			try
			{
				int count;

				if (SharedConstants.IsApiAvail)
				{
					count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetInvSerialType/" + partNumber);
				}
				else
				{
					count = _salesService.GetInvSerialType(partNumber);
				}

				return count;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvSerialType data.
		/// </summary>
		/// <param name="partNumber">Represents part number.</param>
		/// <param name="quantity">Represnets total quantity</param>
		/// <param name="isDimension">Represents dimension.</param>
		/// <returns>Returns InvSerialTypeEntity.</returns>
		public async Task<InvSerialTypeEntity> GetInvSerialTypeData(string partNumber, decimal quantity, bool isDimension)
		{
			try
			{
				InvSerialTypeEntity invSerialTypeEntity;

				if (SharedConstants.IsApiAvail)
				{
					// The decimal quantity is formatted with the current culture. Where the
					// decimal separator is a comma, the segment reads "1,5" instead of "1.5".
					invSerialTypeEntity = await ServiceManager<InvSerialTypeEntity>.GetSingleResponseAsync("Sales/GetInvSerialTypeData/" + partNumber + "/" + quantity + "/" + isDimension.ToString());
				}
				else
				{
					invSerialTypeEntity = _salesService.GetInvSerialTypeData(partNumber, quantity, isDimension);
				}

				return invSerialTypeEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves DimProSales value.
		/// </summary>
		/// <param name="partNumber">Represents part number.</param>
		/// <returns>Returns DimProSales.</returns>
		public async Task<bool> GetDimProSales(string partNumber)
		{
			try
			{
				bool dimProSales;

				if (SharedConstants.IsApiAvail)
				{
					dimProSales = await ServiceManager<string>.GetResponseResultBoolAsync("Sales/GetDimProSales/" + partNumber);
				}
				else
				{
					dimProSales = _salesService.GetDimProSales(partNumber);
				}

				return dimProSales;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves PartItemNumber value.
		/// </summary>
		/// <param name="partNumbers">Represents PartNumbers.</param>
		/// <returns>Returns PartItemNumber.</returns>
		public async Task<int> GetPartItemNumber(string partNumbers)
		{
			try
			{
				int partItemNumber;

				if (SharedConstants.IsApiAvail)
				{
					partItemNumber = await ServiceManager<string>.GetResponseResultIntAsync("Common/GetPartItemNumber/" + partNumbers);
				}
				else
				{
					partItemNumber = _salesService.GetPartItemNumber(partNumbers);
				}

				return partItemNumber;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvUpsellList.
		/// </summary>
		/// <param name="partNumber">Represents PartNumber value.</param>
		/// <param name="customerName">Represents Customer Name.</param>
		/// <param name="transactionType">Represent transaction type.</param>
		/// <param name="quantityUpsell">Represents Quantity Upsell.</param>
		/// <returns>Returns UpsellItemEntity.</returns>
		public async Task<IEnumerable<UpsellItemEntity>> GetInvUpsellList(string partNumber, string customerName, ARSalesType transactionType, decimal quantityUpsell)
		{
			try
			{
				// The items are sent in the order part, customer, transaction type, quantity. The
				// enum is serialized by the ServiceManager POST, not by concatenation.
				var customerArrayList = new ArrayList { partNumber, customerName, transactionType, quantityUpsell };

				IEnumerable<UpsellItemEntity> entity;

				if (SharedConstants.IsApiAvail)
				{
					entity = await ServiceManager<UpsellItemEntity>.PostResponseAsyncEntity("Sales/GetInvUpsellList", customerArrayList);
				}
				else
				{
					entity = _salesService.GetInvUpsellList(partNumber, customerName, transactionType, quantityUpsell);
				}

				return entity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Margin percentage.
		/// </summary>
		/// <param name="partNumber">Represent PartNumber</param>
		/// <returns>Returns InvCatEntity.</returns>
		public async Task<InvCatEntity> GetMarginPercentage(string partNumber)
		{
			try
			{
				InvCatEntity invCatEntity;

				if (SharedConstants.IsApiAvail)
				{
					invCatEntity = await ServiceManager<InvCatEntity>.GetSingleResponseAsync("Sales/GetMarginPercentage/" + partNumber);
				}
				else
				{
					invCatEntity = _salesService.GetMarginPercentage(partNumber);
				}

				return invCatEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves PalletPerHour.
		/// </summary>
		/// <returns>Returns InvEntity.</returns>
		public async Task<IEnumerable<InvEntity>> GetPallet()
		{
			try
			{
				IEnumerable<InvEntity> invEntity;

				if (SharedConstants.IsApiAvail)
				{
					invEntity = await ServiceManager<InvEntity>.GetResponseAsync("Sales/GetPallet");
				}
				else
				{
					invEntity = _salesService.GetPallet();
				}

				return invEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves distance.
		/// </summary>
		/// <param name="partNumber">Represents part number value.</param>
		/// <param name="selectedLocation">Represents selected location value.</param>
		/// <returns>Returns Distance.</returns>
		public async Task<decimal> GetDistance(string partNumber, string selectedLocation)
		{
			try
			{
				decimal distance;

				if (SharedConstants.IsApiAvail)
				{
					distance = await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetDistance/" + partNumber + "/" + selectedLocation);
				}
				else
				{
					distance = _salesService.GetDistance(partNumber, selectedLocation);
				}

				return distance;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves DeliveryMethodRateBilling based on tax.
		/// </summary>
		/// <param name="selectedDeliveryMethod">Represents selected delivery method</param>
		/// <returns>Returns Delivery Method.</returns>
		public async Task<IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity>> GetDeliveryMethodRateBillingWithTax(string selectedDeliveryMethod)
		{
			try
			{
				IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> deliveryMethodsEntity;

				if (SharedConstants.IsApiAvail)
				{
					deliveryMethodsEntity = await ServiceManager<DisplayDeliveryMethodRateServicesAndBillingEntity>.GetResponseAsync("Sales/GetDeliveryMethodRateBillingWithTax/" + selectedDeliveryMethod);
				}
				else
				{
					deliveryMethodsEntity = _salesService.GetDeliveryMethodRateBillingWithTax(selectedDeliveryMethod);
				}

				return deliveryMethodsEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvoiceDoc JournalData.
		/// </summary>
		/// <param name="documentId">Represents document Id</param>
		/// <returns>Returns InvoiceDocEntity.</returns>
		public async Task<InvoiceDocEntity> GetInvDocJournalData(string documentId)
		{
			try
			{
				InvoiceDocEntity invoiceDocEntity;

				if (SharedConstants.IsApiAvail)
				{
					invoiceDocEntity = await ServiceManager<InvoiceDocEntity>.GetSingleResponseAsync("Sales/GetInvDocJournalData/" + documentId);
				}
				else
				{
					invoiceDocEntity = _salesService.GetInvDocJournalData(documentId);
				}

				return invoiceDocEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Journal Center Data.
		/// </summary>
		/// <param name="journalId">Represents jorunal id</param>
		/// <param name="isCurrentYearAdjust">Represents current year value.</param>
		/// <returns>Returns LinkedCenter.</returns>
		public async Task<IEnumerable<string>> GetJournalCenterData(long journalId, bool isCurrentYearAdjust)
		{
			try
			{
				IEnumerable<string> linkedCenter;

				if (SharedConstants.IsApiAvail)
				{
					// journalId is a long and is concatenated in its plain decimal form.
					linkedCenter = await ServiceManager<string>.GetResponseAsync("Sales/GetJournalCenterData/" + journalId + "/" + isCurrentYearAdjust.ToString());
				}
				else
				{
					linkedCenter = _salesService.GetJournalCenterData(journalId, isCurrentYearAdjust);
				}

				return linkedCenter;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Removes center allocation.
		/// </summary>
		/// <param name="journalId">Represents journal id value.</param>
		/// <param name="isCurrentYearAdjust">Represents profile value.</param>
		/// <returns>Returns isDeleted.</returns>
		public async Task<string> RemoveCenterAllocation(long journalId, bool isCurrentYearAdjust)
		{
			try
			{
				string isDeleted;

				if (SharedConstants.IsApiAvail)
				{
					isDeleted = await ServiceManager<string>.GetResponseResultStringAsync("Sales/RemoveCenterAllocation/" + journalId + "/" + isCurrentYearAdjust.ToString());
				}
				else
				{
					isDeleted = _salesService.RemoveCenterAllocation(journalId, isCurrentYearAdjust);
				}

				return isDeleted;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Invoice DocRevision Number.
		/// </summary>
		/// <param name="documentId">Represents document id.</param>
		/// <param name="module">Represents module.</param>
		/// <returns>Returns EntryCode.</returns>
		public async Task<IEnumerable<string>> GetInvoiceDocRevisionNumber(string documentId, int module)
		{
			try
			{
				IEnumerable<string> entryCode;

				if (SharedConstants.IsApiAvail)
				{
					entryCode = await ServiceManager<string>.GetResponseAsync("Sales/GetInvoiceDocRevisionNumber/" + documentId + "/" + module);
				}
				else
				{
					entryCode = _salesService.GetInvoiceDocRevisionNumber(documentId, module);
				}

				return entryCode;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Revision number count.
		/// </summary>
		/// <param name="documentId">Represents document number.</param>
		/// <param name="transactionType">Represents transaction type.</param>
		/// <returns>Returns count.</returns>
		public async Task<int> CheckRevisionNumber(string documentId, int transactionType)
		{
			try
			{
				int intResult;

				if (SharedConstants.IsApiAvail)
				{
					intResult = await ServiceManager<string>.GetResponseResultIntAsync("Sales/CheckRevisionNumber/" + documentId + "/" + transactionType);
				}
				else
				{
					intResult = _salesService.CheckRevisionNumber(documentId, transactionType);
				}

				return intResult;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves RevisionNumber.
		/// </summary>
		/// <param name="documentId">Represents DocumentId.</param>
		/// <param name="module">Represents Moudle.</param>
		/// <returns>Returns MaxRevisionNumber.</returns>
		public async Task<string> GetRevisionNumber(string documentId, int module)
		{
			try
			{
				string maxRevisionNumber;

				if (SharedConstants.IsApiAvail)
				{
					maxRevisionNumber = await ServiceManager<string>.GetResponseResultStringAsync("Sales/GetRevisionNumber/" + documentId + "/" + module);
				}
				else
				{
					maxRevisionNumber = _salesService.GetRevisionNumber(documentId, module);
				}

				return maxRevisionNumber;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves DeliveryMethodRateBilling.
		/// </summary>
		/// <param name="selectedDeliveryMethod">Represents selected delivery method</param>
		/// <returns>Returns Delivery Method.</returns>
		public async Task<IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity>> GetDeliveryMethodRateBilling(string selectedDeliveryMethod)
		{
			try
			{
				IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> deliveryMethodRateServicesAndBillings;

				if (SharedConstants.IsApiAvail)
				{
					deliveryMethodRateServicesAndBillings = await ServiceManager<DisplayDeliveryMethodRateServicesAndBillingEntity>.GetResponseAsync("Sales/GetDeliveryMethodRateBilling/" + selectedDeliveryMethod);
				}
				else
				{
					deliveryMethodRateServicesAndBillings = _salesService.GetDeliveryMethodRateBilling(selectedDeliveryMethod);
				}

				return deliveryMethodRateServicesAndBillings;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvContainer List for Part Number and Location.
		/// </summary>
		/// <param name="partNumber">Represents part number.</param>
		/// <param name="location">Represents location.</param>
		/// <returns>Returns InvItemContainersEntity.</returns>
		public async Task<IEnumerable<InvItemContainersEntity>> GetInvContainerList(string partNumber, string location)
		{
			try
			{
				IEnumerable<InvItemContainersEntity> invItemContainersEntity;

				if (SharedConstants.IsApiAvail)
				{
					invItemContainersEntity = await ServiceManager<InvItemContainersEntity>.GetResponseAsync("Sales/GetInvContainerList/" + partNumber + "/" + location);
				}
				else
				{
					invItemContainersEntity = _salesService.GetInvContainerList(partNumber, location);
				}

				return invItemContainersEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves PriceLists By Document date.
		/// </summary>
		/// <param name="partNumber">Represents PartNumber.</param>
		/// <param name="priceList">Represents Pricelist.</param>
		/// <returns>Returns List of PriceList.</returns>
		public async Task<IEnumerable<PriceListByStartEndDateEntity>> GetPriceListByDocDate(string partNumber, string priceList)
		{
			try
			{
				IEnumerable<PriceListByStartEndDateEntity> priceListByStartEndDateEntity;

				if (SharedConstants.IsApiAvail)
				{
					priceListByStartEndDateEntity = await ServiceManager<PriceListByStartEndDateEntity>.GetResponseAsync("Sales/GetPriceListByDocDate/" + partNumber + "/" + priceList);
				}
				else
				{
					priceListByStartEndDateEntity = _salesService.GetPriceListByDocDate(partNumber, priceList);
				}

				return priceListByStartEndDateEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		public async Task<IEnumerable<PriceListByStartEndDateEntity>> GetPriceListByDocDateForPartNumbers(string partNumberCSV, string priceList)
		{
			try
			{
				IEnumerable<PriceListByStartEndDateEntity> priceListByStartEndDateEntity;

				if (SharedConstants.IsApiAvail)
				{
					// The API route is the same one that GetPriceListByDocDate uses, with the CSV
					// in the part-number segment. The local path calls a separate method that
					// takes the list.
					priceListByStartEndDateEntity = await ServiceManager<PriceListByStartEndDateEntity>.GetResponseAsync("Sales/GetPriceListByDocDate/" + partNumberCSV + "/" + priceList);
				}
				else
				{
					priceListByStartEndDateEntity = _salesService.GetPriceListByDocDateForPartNumbers(partNumberCSV, priceList);
				}

				return priceListByStartEndDateEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Documents For Reference.
		/// </summary>
		/// <param name="documentNumber">Represents SalesDocumentNumber.</param>
		/// <param name="referenceNumber">Represents ReferenceNumber.</param>
		/// <param name="customerName">Represents CustomeName.</param>
		/// <returns>Retruns Documents For Reference.</returns>
		public async Task<IEnumerable<string>> GetDocumentsForReference(string documentNumber, string referenceNumber, string customerName)
		{
			try
			{
				IEnumerable<string> documentsForReference;

				if (SharedConstants.IsApiAvail)
				{
					documentsForReference = await ServiceManager<string>.GetResponseAsync("Sales/GetDocumentsForReference/" + documentNumber + "/" + referenceNumber + "/" + customerName);
				}
				else
				{
					documentsForReference = _salesService.GetDocumentsForReference(documentNumber, referenceNumber, customerName);
				}

				return documentsForReference;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates sales person in InvoiceDocumentLines.
		/// </summary>
		/// <param name="isSPLine">Represents IsSalesPersonLine.</param>
		/// <param name="invoiceDocData">Represents InvoiceDocumentDTorDT.</param>
		/// <param name="isInvoice">Represents IsInvoice.</param>
		/// <returns>Returns InvoiceDocumentDTorDT</returns>
		public async Task<InvoiceDocEntity> UpdateSalesPersonToLines(bool isSPLine, InvoiceDocEntity invoiceDocData, bool isInvoice)
		{
			try
			{
				InvoiceDocEntity invoiceDocEntity;

				if (SharedConstants.IsApiAvail)
				{
					// The flags and the entity are posted in the body, so the route receives the
					// entity's field values.
					invoiceDocEntity = await ServiceManager<InvoiceDocEntity>.PostResponseAsyncSingle("Sales/UpdateSalesPersonToLines", new ArrayList { isSPLine, invoiceDocData, isInvoice });
				}
				else
				{
					invoiceDocEntity = _salesService.UpdateSalesPersonToLines(isSPLine, invoiceDocData, isInvoice);
				}

				return invoiceDocEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Save OptionalFields AutoComplete.
		/// </summary>
		/// <param name="autoCompleteList">Represents Auto Complete List.</param>
		/// <returns>Returns Result.</returns>
		public async Task<string> SaveOptionalFieldsAutoComplete(List<AutoCompleteEntity> autoCompleteList)
		{
			// The whole list goes in as a single item, so the POST body is a one-element array
			// that wraps the list.
			var autoCompleteArrayList = new ArrayList { autoCompleteList };

			string result;

			if (SharedConstants.IsApiAvail)
			{
				result = await ServiceManager<string>.PostResponseAsync("Sales/SaveOptionalFieldsAutoComplete", autoCompleteArrayList);
			}
			else
			{
				result = _salesService.SaveOptionalFieldsAutoComplete(autoCompleteList);
			}

			return result;
		}

		/// <summary>
		/// Retrieves Order Doc.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <returns>Returns OrderDocEntity.</returns>
		public async Task<OrderDocEntity> GetOrderDoc(string docNumber)
		{
			// Methods from here on have no try/catch. Exceptions from either path reach the caller
			// directly.
			OrderDocEntity orderDocEntity;

			if (SharedConstants.IsApiAvail)
			{
				orderDocEntity = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("Sales/GetOrderDoc/" + docNumber);
			}
			else
			{
				orderDocEntity = _salesService.GetOrderDoc(docNumber);
			}

			return orderDocEntity;
		}

		/// <summary>
		/// Retrieves OrderDocQ.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <returns>Returns OrderDocEntity.</returns>
		public async Task<OrderDocEntity> GetOrderDocQ(string docNumber)
		{
			OrderDocEntity orderDocEntity;

			if (SharedConstants.IsApiAvail)
			{
				orderDocEntity = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("Sales/GetOrderDocQ/" + docNumber);
			}
			else
			{
				orderDocEntity = _salesService.GetOrderDocQ(docNumber);
			}

			return orderDocEntity;
		}

		/// <summary>
		/// Retrieves OrderDocDT.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <param name="gpCalcInvLevel">Represents gpCalcInvLevel.</param>
		/// <param name="gpCalcLPP">Represents gpCalcLPP.</param>
		/// <param name="location">Represents location.</param>
		/// <returns>Returns OrderDocDT.</returns>
		public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string location)
		{
			IEnumerable<OrderDocDTEntity> orderDocDT;

			if (SharedConstants.IsApiAvail)
			{
				orderDocDT = await ServiceManager<OrderDocDTEntity>.GetResponseAsync("Sales/GetOrderDocDT/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + location);
			}
			else
			{
				orderDocDT = _salesService.GetOrderDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, location);
			}

			return orderDocDT;
		}

		/// <summary>
		/// Retrieves InvoiceDocDT.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <param name="gpCalcInvLevel">Represents gpCalcInvLevel.</param>
		/// <param name="gpCalcLPP">Represents gpCalcLPP.</param>
		/// <param name="IsInvoiceCredit">Represents IsInvoiceCredit.</param>
		/// <param name="defaultInvLocation">Reperesnts defaultInvLocation.</param>
		/// <returns>Returns OrderDocDT.</returns>
		public async Task<IEnumerable<InvoiceDocDTEntity>> GetInvoiceDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, bool IsInvoiceCredit, string defaultInvLocation)
		{
			IEnumerable<InvoiceDocDTEntity> invoiceDocDT;

			if (SharedConstants.IsApiAvail)
			{
				invoiceDocDT = await ServiceManager<InvoiceDocDTEntity>.GetResponseAsync("Sales/GetInvoiceDocDT/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + IsInvoiceCredit + "/" + defaultInvLocation);
			}
			else
			{
				invoiceDocDT = _salesService.GetInvoiceDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, IsInvoiceCredit, defaultInvLocation);
			}

			return invoiceDocDT;
		}

		/// <summary>
		/// Retrieves Invoice Doc.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <returns>Returns InvoiceDocEntity.</returns>
		public async Task<InvoiceDocEntity> GetInvoiceDoc(string docNumber)
		{
			InvoiceDocEntity invoiceDocEntity;

			if (SharedConstants.IsApiAvail)
			{
				invoiceDocEntity = await ServiceManager<InvoiceDocEntity>.GetSingleResponseAsync("Sales/GetInvoiceDoc/" + docNumber);
			}
			else
			{
				invoiceDocEntity = _salesService.GetInvoiceDoc(docNumber);
			}

			return invoiceDocEntity;
		}

		/// <summary>
		/// Retrieves order Document Data.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <returns>Returns Order Document Data.</returns>
		public async Task<OrderDocEntity> GetOrderDocData(string docNumber)
		{
			OrderDocEntity orderDocEntity;

			if (SharedConstants.IsApiAvail)
			{
				// The route name GetOrderDocDataSales differs from the method name. Keep the two
				// paths in step if either side is renamed.
				orderDocEntity = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("Sales/GetOrderDocDataSales/" + docNumber);
			}
			else
			{
				orderDocEntity = _salesService.GetOrderDocData(docNumber);
			}

			return orderDocEntity;
		}

		/// <summary>
		/// Retrieves OrderDocDT	.
		/// </summary>
		/// <param name="docNumber">Represent document number.</param>
		/// <param name="gpCalcInvLevel">Indicates gp calculation for inventory level.</param>
		/// <param name="gpCalcLPP">Indicates gp calculation for inventory level.</param>
		/// <param name="defaultLocation">Indicates default location value.</param>
		/// <returns>Returns Order Doc DT Data.</returns>
		public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string defaultLocation)
		{
			IEnumerable<OrderDocDTEntity> orderDocDT;

			if (SharedConstants.IsApiAvail)
			{
				// The route is GetOrderDocumentDT, not GetOrderDocDTData.
				orderDocDT = await ServiceManager<OrderDocDTEntity>.GetResponseAsync("Sales/GetOrderDocumentDT/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + defaultLocation);
			}
			else
			{
				orderDocDT = _salesService.GetOrderDocDTData(docNumber, gpCalcInvLevel, gpCalcLPP, defaultLocation);
			}

			return orderDocDT;
		}

		/// <summary>
		/// Retrieves account description from account master.
		/// </summary>
		/// <param name="accountNumber">Account number to get the description.</param>
		/// <returns>Returns description.</returns>
		public async Task<string> GetAccountDesc(string accountNumber)
		{
			string accountDescription;

			if (SharedConstants.IsApiAvail)
			{
				accountDescription = await ServiceManager<string>.GetResponseString("Sales/GetAccountDesc/" + accountNumber);
			}
			else
			{
				accountDescription = _salesService.GetAccountDesc(accountNumber);
			}

			return accountDescription;
		}

		/// <summary>
		/// Retrieves Inventory Image Count.
		/// </summary>
		/// <param name="partNumber">Represents PartNumber.</param>
		/// <returns>Returns imageCount.</returns>
		public async Task<int> GetInvImageCount(string partNumber)
		{
			int imageCount;

			if (SharedConstants.IsApiAvail)
			{
				// The route name GetInvImgCount differs from the method name GetInvImageCount.
				imageCount = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetInvImgCount/" + partNumber);
			}
			else
			{
				imageCount = _salesService.GetInvImageCount(partNumber);
			}

			return imageCount;
		}

		/// <summary>
		/// Retrieves invoiceDoc dimensions values.
		/// </summary>
		/// <param name="docNumber">Represents document number.</param>
		/// <returns>Returns invoice document dimensions.</returns>
		public async Task<IEnumerable<InvoiceDocDimensionsEntity>> GetDimensionList(string docNumber)
		{
			IEnumerable<InvoiceDocDimensionsEntity> invoiceDocDimensionsEntity;

			if (SharedConstants.IsApiAvail)
			{
				invoiceDocDimensionsEntity = await ServiceManager<InvoiceDocDimensionsEntity>.GetResponseAsync("Sales/GetDimensionList/" + docNumber);
			}
			else
			{
				invoiceDocDimensionsEntity = _salesService.GetDimensionList(docNumber);
			}

			return invoiceDocDimensionsEntity;
		}

		/// <summary>
		/// Retrieves Inventory Image Count.
		/// </summary>
		/// <returns>Returns imageCount.</returns>
		public async Task<IEnumerable<string>> GetInventoryImageCount()
		{
			IEnumerable<string> imageCount;

			if (SharedConstants.IsApiAvail)
			{
				imageCount = await ServiceManager<string>.GetResponseAsync("Sales/GetInventoryImageCount");
			}
			else
			{
				imageCount = _salesService.GetInventoryImageCount();
			}

			return imageCount;
		}

		/// <summary>
		/// Retrieves number of voucher print the given document number.
		/// </summary>
		/// <param name="docNumber">Represents given document number.</param>
		/// <returns>Returns int value.</returns>
		public async Task<int> GetVoucherPrintCount(string docNumber)
		{
			int count;

			if (SharedConstants.IsApiAvail)
			{
				count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetVoucherPrintCount/" + docNumber);
			}
			else
			{
				count = _salesService.GetVoucherPrintCount(docNumber);
			}

			return count;
		}

		/// <summary>
		/// Returns the reprint count for the document, the counterpart of GetVoucherPrintCount. It
		/// follows the same API-or-local pattern.
		/// </summary>
		public async Task<int> GetVoucherReprintCount(string docNumber)
		{
			int count;

			if (SharedConstants.IsApiAvail)
			{
				count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetVoucherReprintCount/" + docNumber);
			}
			else
			{
				count = _salesService.GetVoucherReprintCount(docNumber);
			}

			return count;
		}

		/// <summary>
		/// Retrieves the InvoceDocDtSerialData.
		/// </summary>
		/// <param name="docNumber">Represents document Id.</param>
		/// <param name="lineNumber">Represents LineNumber.</param>
		/// <returns>Returns the InvoceDocDtSerialData.</returns>
		public async Task<IEnumerable<InvoiceOrderDocDTSerialEntity>> GetInvoiceDocDTSerialData(string docNumber, int lineNumber)
		{
			IEnumerable<InvoiceOrderDocDTSerialEntity> invoiceDocDtSerial;

			if (SharedConstants.IsApiAvail)
			{
				invoiceDocDtSerial = await ServiceManager<InvoiceOrderDocDTSerialEntity>.GetResponseAsync("Sales/GetInvoiceDocDTSerialData/" + docNumber + "/" + lineNumber);
			}
			else
			{
				invoiceDocDtSerial = _salesService.GetInvoiceDocDTSerialData(docNumber, lineNumber);
			}

			return invoiceDocDtSerial;
		}

		/// <summary>
		/// Retrieves OrderDocDtSerialData.
		/// </summary>
		/// <param name="docNumber">Represents document Id.</param>
		/// <param name="lineNumber">Represents LineNumber.</param>
		/// <returns>Returns OrderDocDtSerial.</returns>
		public async Task<InvoiceOrderDocDTSerialEntity> GetOrderDocDTSerialData(string docNumber, int lineNumber)
		{
			InvoiceOrderDocDTSerialEntity orderDocDtSerialData;

			if (SharedConstants.IsApiAvail)
			{
				orderDocDtSerialData = await ServiceManager<InvoiceOrderDocDTSerialEntity>.GetSingleResponseAsync("Sales/GetOrderDocDTSerialData/" + docNumber + "/" + lineNumber);
			}
			else
			{
				orderDocDtSerialData = _salesService.GetOrderDocDTSerialData(docNumber, lineNumber);
			}

			return orderDocDtSerialData;
		}

		/// <summary>
		/// Retrieves InvoiceDocDTSerialDataForAdjust.
		/// </summary>
		/// <param name="docNumber">Represents docNumber.</param>
		/// <param name="lineNumber">Represents LineNumber.</param>
		/// <returns>Returns InvoiceDocDTSerialDataForAdjust.</returns>
		public async Task<IEnumerable<InvoiceOrderDocDTSerialEntity>> GetInvoiceDocDTSerialDataForAdjust(string docNumber, int lineNumber)
		{
			IEnumerable<InvoiceOrderDocDTSerialEntity> invoiceOrderDocDTSerialEntities;

			if (SharedConstants.IsApiAvail)
			{
				invoiceOrderDocDTSerialEntities = await ServiceManager<InvoiceOrderDocDTSerialEntity>.GetResponseAsync("Sales/GetInvoiceDocDTSerialDataForAdjust/" + docNumber + "/" + lineNumber);
			}
			else
			{
				invoiceOrderDocDTSerialEntities = _salesService.GetInvoiceDocDTSerialDataForAdjust(docNumber, lineNumber);
			}

			return invoiceOrderDocDTSerialEntities;
		}

		/// <summary>
		/// Retrieves customer TenderType.
		/// </summary>
		/// <param name="customerName">Represents CustomerName.</param>
		/// <returns>Returns CustomerTenderType.</returns>
		public async Task<string> GetCustomerTenderType(string customerName)
		{
			string tenderType;

			if (SharedConstants.IsApiAvail)
			{
				tenderType = await ServiceManager<string>.GetResponseString("Sales/GetCustomerTenderType/" + customerName);
			}
			else
			{
				tenderType = _salesService.GetCustomerTenderType(customerName);
			}

			return tenderType;
		}

		/// <summary>
		/// Navigates the sales by customer.
		/// </summary>
		/// <param name="transactionType">Represents the sales type.</param>
		/// <param name="customerName">Represents the customer name.</param>
		/// <param name="documentId">Represents the document id.</param>
		/// <param name="isPrevious">if set to <c>true</c> [is previous].</param>
		/// <param name="isARReturnIcon">if set to <c>true</c> [is AR return icon].</param>
		/// <returns>Returns sales doc number.</returns>
		public async Task<string> NavigateDocumentNumberByCustomer(Common.Enums.ARSalesType transactionType, string customerName, string documentId, bool isPrevious, bool isARReturnIcon)
		{
			try
			{
				// Only the customer, document id and direction are sent to the API.
				// transactionType and isARReturnIcon reach only the local service.
				var customerArrayList = new ArrayList { customerName, documentId, isPrevious };

				string docNumber;

				if (SharedConstants.IsApiAvail)
				{
					// The route NavigateSalesByCustomer differs from the method name. The API
					// answers with the neighbouring document number as a string.
					docNumber = await ServiceManager<string>.PostResponseAsync("Sales/NavigateSalesByCustomer", customerArrayList);
				}
				else
				{
					docNumber = _salesService.NavigateDocumentNumberByCustomer(transactionType, customerName, documentId, isPrevious, isARReturnIcon);
				}

				return docNumber;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Navigates the sales by number.
		/// </summary>
		/// <param name="transactionType">Represents the sales type.</param>
		/// <param name="documentId">Represents the document id.</param>
		/// <param name="isPrevious">if set to <c>true</c> [is previous].</param>
		/// <param name="isARReturnIcon">if set to <c>true</c> [is AR return icon].</param>
		/// <returns>Returns sales doc number.</returns>
		public async Task<string> NavigateDocumentNumberByNumber(Common.Enums.ARSalesType transactionType, string documentId, bool isPrevious, bool isARReturnIcon)
		{
			try
			{
				// Only the document id and direction are sent to the API. transactionType and
				// isARReturnIcon reach only the local service.
				var customerArrayList = new ArrayList { documentId, isPrevious };

				string docNumber;

				if (SharedConstants.IsApiAvail)
				{
					docNumber = await ServiceManager<string>.PostResponseAsync("Sales/NavigateSalesByNumber", customerArrayList);
				}
				else
				{
					docNumber = _salesService.NavigateDocumentNumberByNumber(transactionType, documentId, isPrevious, isARReturnIcon);
				}

				return docNumber;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Determines whether the UgandaCreditRequest is approved.
		/// </summary>
		/// <param name="crDocumentNo">The cr document no.</param>
		/// <returns>Returns true when approved.</returns>
		public bool IsUgandaCreditRequestApproved(string crDocumentNo)
		{
			// This method is synchronous and never consults IsApiAvail, so it always goes to the
			// local service.
			bool result = false;

			try
			{
				result = _salesService.IsUgandaCreditRequestApproved(crDocumentNo);
			}
			catch (Exception ex)
			{
				// A bare throw rethrows the original exception with its stack trace.
				throw;
			}

			return result;
		}

		/// <summary>
		/// Retrieves InventoryUpsellsData.
		/// </summary>
		/// <param name="partNumbers">Represents part numbers.</param>
		/// <param name="customerName">Represents customer name.</param>
		/// <returns>Returns InvUpsellEntity.</returns>
		public async Task<IEnumerable<InvUpsellEntity>> GetInventoryUpsellsData(string partNumbers, string customerName)
		{
			try
			{
				var customerArrayList = new ArrayList { partNumbers, customerName };

				IEnumerable<InvUpsellEntity> invUpsellEntity;
				if (SharedConstants.IsApiAvail)
				{
					invUpsellEntity = await ServiceManager<InvUpsellEntity>.PostResponseAsyncEntity("Sales/GetInventoryUpsellsData", customerArrayList);
				}
				else
				{
					invUpsellEntity = _salesService.GetInventoryUpsellsData(partNumbers, customerName);
				}

				return invUpsellEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves pick ticket data.
		/// </summary>
		/// <param name="documentId">Represents document Id.</param>
		/// <returns>Returns PickTicketsEntity.</returns>
		public async Task<IEnumerable<PickTicketsEntity>> GetPickTicketsData(string documentId)
		{
			try
			{
				IEnumerable<PickTicketsEntity> pickTicketsEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsEntity = await ServiceManager<PickTicketsEntity>.GetResponseAsync("Sales/GetPickTicketsData/" + documentId);
				}
				else
				{
					pickTicketsEntity = _salesService.GetPickTicketsData(documentId);
				}

				return pickTicketsEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the revision number.
		/// </summary>
		/// <param name="docNumber">The document number.</param>
		/// <param name="moduleNumber">The module number.</param>
		/// <param name="isRevAdjust">if set to <c>true</c> [is rev adjust].</param>
		/// <param name="transactionType">Represents transaction type.</param>
		/// <returns>Returns list of revision number values.</returns>
		public async Task<IEnumerable<string>> GetRevisionNumber(string docNumber, int moduleNumber, bool isRevAdjust, Common.Enums.ARSalesType transactionType)
		{
			try
			{
				// The items are sent in the order docNumber, moduleNumber, isRevAdjust,
				// transactionType. This overload posts, while the two-argument GetRevisionNumber
				// uses a GET route.
				var customerArrayList = new ArrayList { docNumber, moduleNumber, isRevAdjust, transactionType };

				IEnumerable<string> revisionNumbers;

				if (SharedConstants.IsApiAvail)
				{
					revisionNumbers = await ServiceManager<string>.PostResponseAsyncEntity("Sales/GetRevisionNumber", customerArrayList);
				}
				else
				{
					revisionNumbers = _salesService.GetRevisionNumber(docNumber, moduleNumber, isRevAdjust, transactionType);
				}

				return revisionNumbers;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the WHCompareData.
		/// </summary>
		/// <param name="documentId">Represents document number.</param>
		/// <returns>Returns WHCompareDataEntities.</returns>
		public async Task<IEnumerable<WHOrdersEntity>> GetWHCompareData(string documentId)
		{
			try
			{
				IEnumerable<WHOrdersEntity> whOrdersEntities;
				if (SharedConstants.IsApiAvail)
				{
					whOrdersEntities = await ServiceManager<WHOrdersEntity>.GetResponseAsync("Sales/GetWHCompareData/" + documentId);
				}
				else
				{
					whOrdersEntities = _salesService.GetWHCompareData(documentId);
				}

				return whOrdersEntities;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Inserts OptDocLines .
		/// </summary>
		/// <param name="optDocLinesGridDataFillEntity">Represents OptDocLinesGridDataFillEntity.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> OptDocLinesUpdate(List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
		{
			var paramsList = new ArrayList();
			paramsList.Add(optDocLinesGridDataFillEntity);

			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// This call uses ServiceManager<ArrayList>, unlike the string-typed posts
					// elsewhere. The result is still read as a string.
					result = await ServiceManager<ArrayList>.PostResponseAsync("Sales/OptDocLinesUpdate", paramsList);
				}
				else
				{
					result = _salesService.OptDocLinesUpdate(optDocLinesGridDataFillEntity);
				}
				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves SalesREData from PickedRE document.
		/// </summary>
		/// <param name="pickedREName">Represents the name of the picked retail entry.</param>
		/// <returns>Returns SalesRE entity.</returns>
		public async Task<SalesREEntity> GetSalesREDataFromPickedRE(string pickedREName)
		{
			try
			{
				SalesREEntity salesREEntity;

				if (SharedConstants.IsApiAvail)
				{
					salesREEntity = await ServiceManager<SalesREEntity>.GetSingleResponseAsync("Sales/GetSalesREDataFromPickedRE/" + pickedREName);
				}
				else
				{
					salesREEntity = _salesService.GetSalesREDataFromPickedRE(pickedREName);
				}

				return salesREEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves SalesREDT entity data for the provided Picked RE.
		/// </summary>
		/// <param name="pickedREName">Represents the picked RE name.</param>
		/// <returns>Returns list of SalesREDT entities.</returns>
		public async Task<IEnumerable<SalesREDTCustomEntity>> GetSalesREDTEntity(string pickedREName)
		{
			try
			{
				IEnumerable<SalesREDTCustomEntity> salesReDTEntities;

				if (SharedConstants.IsApiAvail)
				{
					salesReDTEntities = await ServiceManager<SalesREDTCustomEntity>.GetResponseAsync("Sales/GetSalesREDTEntity/" + pickedREName);
				}
				else
				{
					salesReDTEntities = _salesService.GetSalesREDTEntity(pickedREName);
				}

				return salesReDTEntities;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves inventory data for the provided part number.
		/// </summary>
		/// <param name="partNumber">The part number</param>
		/// <returns>Returns inventory entity data.</returns>
		public async Task<InvEntity> GetInventoryDataForPartNumber(string partNumber)
		{
			try
			{
				InvEntity invEntity;

				if (SharedConstants.IsApiAvail)
				{
					invEntity = await ServiceManager<InvEntity>.GetSingleResponseAsync("Sales/GetInventoryDataForPartNumber/" + partNumber);
				}
				else
				{
					invEntity = _salesService.GetInventoryDataForPartNumber(partNumber);
				}

				return invEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves customer transaction count.
		/// </summary>
		/// <param name="orderDocId">Represents order document id.</param>
		/// <returns>Returns int object.</returns>
		public async Task<int> GetCustomerTransactionCount(string orderDocId)
		{
			try
			{
				int count;

				if (SharedConstants.IsApiAvail)
				{
					count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetCustomerTransactionCount/" + orderDocId);
				}
				else
				{ 
					count = _salesService.GetCustomerTransactionCount(orderDocId);
				}

				return count;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates Order document data.
		/// </summary>
		/// <param name="systemDate">Represents system date.</param>
		/// <param name="userName">Represents user name.</param>
		/// <param name="soReasonCode">Represents SoReasonCode</param>
		/// <param name="docNumber">Represents the document number.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> UpdateOrderDocument(DateTime systemDate, string userName, string soReasonCode, string docNumber)
		{
			try
			{
				var paramsList = new ArrayList();
				// The date is converted with ConvertToUniversalDateFormat only for the API body.
				// The local path receives the original DateTime.
				paramsList.Add(systemDate.ConvertToUniversalDateFormat());
				paramsList.Add(userName);
				paramsList.Add(soReasonCode);
				paramsList.Add(docNumber);

				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateOrderDocument", paramsList);
				}
				else
				{
					result = _salesService.UpdateOrderDocument(systemDate, userName, soReasonCode, docNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates customer information.
		/// </summary>
		/// <param name="customer1">Represents customer1.</param>
		/// <param name="customer2">Represents customer2.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> UpdateCustomers(string customer1, string customer2)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(customer1);
				paramsList.Add(customer2);

				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateCustomers", paramsList);
				}
				else
				{
					result = _salesService.UpdateCustomers(customer1, customer2);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the pick tickets data.
		/// </summary>
		/// <param name="orderDocId">Represents order doc id.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> UpdatePickTickets(string orderDocId)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(orderDocId);

				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdatePickTickets", paramsList);
				}
				else
				{
					result = _salesService.UpdatePickTickets(orderDocId);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Deletes sales document.
		/// </summary>
		/// <param name="documentNumber">Represents the document number.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> DeleteSalesDocument(string documentNumber)
		{
			try
			{
				// A fresh CommonService is built here instead of using _commonService. It is used
				// only on the local path.
				CommonService commonService = new CommonService();

				ArrayList paramsList = new ArrayList();
				paramsList.Add(documentNumber);

				string result;

				if (SharedConstants.IsApiAvail)
				{
					// The route is Common/DeleteDocument, shared with other modules, with the
					// document number as the only body item.
					result = await ServiceManager<Entities.DocumentsEntity>.PostResponseAsync("Common/DeleteDocument", paramsList);
				}
				else
				{
					result = commonService.DeleteDocument(documentNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Remove sales document.
		/// </summary>
		/// <param name="userName">Represents user Name</param>
		/// <param name="soReasonCode">Represents soReasonCode</param>
		/// <param name="customerNumber">Represents customer number</param>
		/// <param name="docNumber">Represents document number.</param>
		/// <param name="methodCall">Represents method call flag.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> RemoveSalesDocument(string userName, string soReasonCode, string customerNumber, string docNumber, bool methodCall)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(userName);
				paramsList.Add(soReasonCode);
				paramsList.Add(customerNumber);
				paramsList.Add(docNumber);
				// methodCall is sent last, and its position in the body must match the API.
				paramsList.Add(methodCall);

				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/RemoveSalesDocument", paramsList);
				}
				else
				{
					result = _salesService.RemoveSalesDocument(userName, soReasonCode, customerNumber, docNumber, methodCall);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Saves the sales click operation.
		/// </summary>
		/// <param name="salesSaveDocSetEntity">The sales save document set entity.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> SaveSalesClickOperation(SalesSaveDocSetEntity salesSaveDocSetEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// The entity itself is the POST body, with no ArrayList wrapper, unlike most
					// other posts here.
					result = await ServiceManager<SalesSaveDocSetEntity>.PostResponseAsync("Sales/SaveSalesClickOperation", salesSaveDocSetEntity);
				}
				else
				{
					result = _salesService.SaveSalesClickOperation(salesSaveDocSetEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves OrderDocDtCount.
		/// </summary>
		/// <param name="orignalDocNumber">Represents OrderDocId</param>
		/// <returns>Returns OrderDocDtCount.</returns>
		public async Task<int> GetInvoiceDocDTVocher(string orignalDocNumber)
		{
			int count;

			if (SharedConstants.IsApiAvail)
			{
				count = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetInvoiceDocDTVocher/" + orignalDocNumber);
			}
			else
			{
				count = _salesService.GetInvoiceDocDTVocher(orignalDocNumber);
			}

			return count;
		}

		/// <summary>
		/// Retrieves OrderDoc entity.
		/// </summary>
		/// <param name="existingSOSQNumber">Represents the existing document number.</param>
		/// <returns>Returns OrderDoc entity.</returns>
		public async Task<OrderDocEntity> GetOrderDocument(string existingSOSQNumber)
		{
			try
			{
				OrderDocEntity orderDocEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocEntity = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("Sales/GetOrderDocument/" + existingSOSQNumber);
				}
				else
				{
					orderDocEntity = _salesService.GetOrderDocument(existingSOSQNumber);
				}

				return orderDocEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves OrderDocDT entity for load document and add update document method.
		/// </summary>
		/// <param name="existingSOSQNumber">Represents the existing document number.</param>
		/// <param name="LineNosCommaSeparated">Represents  the lin number as comma seperated.</param>
		/// <param name="gpCalcInvLevel">Represents the calcInvLevel.</param>
		/// <param name="gpCalcLPP">Represents the calcLPP.</param>
		/// <param name="defaultInvLocation">Represents the InvLocation.</param>
		/// <returns>Returns list of OrderDocDT.</returns>
		public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDTForLoadDoc(string existingSOSQNumber, string LineNosCommaSeparated, int gpCalcInvLevel, int gpCalcLPP, string defaultInvLocation)
		{
			try
			{
				// The order is number, line CSV, GP level, LPP, location. LineNosCommaSeparated
				// travels as one string, so the server splits it.
				var paramsList = new ArrayList();
				paramsList.Add(existingSOSQNumber);
				paramsList.Add(LineNosCommaSeparated);
				paramsList.Add(gpCalcInvLevel);
				paramsList.Add(gpCalcLPP);
				paramsList.Add(defaultInvLocation);

				IEnumerable<OrderDocDTEntity> orderDocDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTEntity = await ServiceManager<OrderDocDTEntity>.PostResponseAsyncEntity("Sales/GetOrderDocDTForLoadDoc", paramsList);
				}
				else
				{
					orderDocDTEntity = _salesService.GetOrderDocDTForLoadDoc(existingSOSQNumber, LineNosCommaSeparated, gpCalcInvLevel, gpCalcLPP, defaultInvLocation);
				}

				return orderDocDTEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves orderDocDT entity data for load document conversion.
		/// </summary>
		/// <param name="existingSOSQNumber">Represents the existing selected SO or SQ number.</param>
		/// <param name="gpCalcInvLevel">Represents the number for calculate inventory data.</param>
		/// <param name="gpCalcLPP">Represents the number for calculate LPP data.</param>
		/// <returns>Returns orderDocDT entity list.</returns>
		public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDTForLoadDocConversion(string existingSOSQNumber, GPCalcInvLevelEnum gpCalcInvLevel, GPCalcLPPEnum gpCalcLPP)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(existingSOSQNumber);
				// The enums are sent as their numeric values in the API body. The local path
				// receives the enum values themselves.
				paramsList.Add(Convert.ToInt32(gpCalcInvLevel));
				paramsList.Add(Convert.ToInt32(gpCalcLPP));

				IEnumerable<OrderDocDTEntity> orderDocDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTEntity = await ServiceManager<OrderDocDTEntity>.PostResponseAsyncEntity("Sales/GetOrderDocDTForLoadDocConversion", paramsList);
				}
				else
				{
					orderDocDTEntity = _salesService.GetOrderDocDTForLoadDocConversion(existingSOSQNumber, gpCalcInvLevel, gpCalcLPP);
				}

				return orderDocDTEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves OrderDocDTSerial Entity for load document conversion.
		/// </summary>
		/// <param name="documentNumber">Represents the existing document number.</param>
		/// <param name="docLineNumber">Represents the doc line number.</param>
		/// <returns>Returns OrderDocDTSerial entity for load document conversion.</returns>
		public async Task<IEnumerable<OrderDocDTSerialEntity>> GetOrderDocDTSerialDataForLoadDocConversion(string documentNumber, int docLineNumber)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(documentNumber);
				// docLineNumber is already an int, so Convert.ToInt32 leaves its value unchanged.
				paramsList.Add(Convert.ToInt32(docLineNumber));

				IEnumerable<OrderDocDTSerialEntity> orderDocDTSerialEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTSerialEntity = await ServiceManager<OrderDocDTSerialEntity>.PostResponseAsyncEntity("Sales/GetOrderDocDTSerialDataForLoadDocConversion", paramsList);
				}
				else
				{
					orderDocDTSerialEntity = _salesService.GetOrderDocDTSerialDataForLoadDocConversion(documentNumber, docLineNumber);
				}

				return orderDocDTSerialEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// GetInvoiceAmountForDocument.
		/// </summary>
		/// <param name="documentId">Indicates document ID</param>
		/// <returns>Returns total invoice amount for given document ID.</returns>
		public async Task<decimal> GetInvoiceAmountForDocument(string documentId)
		{
			try
			{
				decimal invAmt;
				if (SharedConstants.IsApiAvail)
				{
					invAmt = await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetInvoiceAmountForDocument/" + documentId);
				}
				else
				{
					invAmt = _salesService.GetInvoiceAmountForDocument(documentId);
				}

				return invAmt;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves  details for custome credit check.
		/// </summary>
		/// <param name="customerNumber">Represents the customer number.</param>
		/// <returns>Returns customer entity for custom credit check.</returns>
		public async Task<CustomerEntity> GetCustomerForCreditCheck(string customerNumber)
		{
			try
			{
				CustomerEntity customerEntity;

				if (SharedConstants.IsApiAvail)
				{
					customerEntity = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Sales/GetCustomerForCreditCheck/" + customerNumber);
				}
				else
				{
					customerEntity = _salesService.GetCustomerForCreditCheck(customerNumber);
				}

				return customerEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves documents list from the OrderDoc based on the provided reference number.
		/// </summary>
		/// <param name="transactionType">Represents the sales type.</param>
		/// <param name="referenceNumber">Represents the reference number.</param>
		/// <param name="customerName">Represents the customer name.</param>
		/// <returns>Returns list of document numbers.</returns>
		public async Task<IEnumerable<string>> GetDocumentsUsingReference(Common.Enums.ARSalesType transactionType, string referenceNumber, string customerName)
		{
			try
			{
				IEnumerable<string> documentsByReference;

				if (SharedConstants.IsApiAvail)
				{
					documentsByReference = await ServiceManager<string>.GetResponseAsync("Sales/GetDocumentsUsingReference/" + transactionType + "/" + referenceNumber + "/" + customerName);
				}
				else
				{
					documentsByReference = _salesService.GetDocumentsUsingReference(transactionType, referenceNumber, customerName);
				}

				return documentsByReference;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the location security data from API.
		/// </summary>
		/// <returns>Returns the location security data.</returns>
		public async Task<IEnumerable<InvLocSecEntity>> GetLocationSecurityData()
		{
			try
			{
				IEnumerable<InvLocSecEntity> locationSecurity;

				if (SharedConstants.IsApiAvail)
				{
					locationSecurity = await ServiceManager<InvLocSecEntity>.GetResponseAsync("Sales/GetLocationSecurityData");
				}
				else
				{
					locationSecurity = _salesService.GetLocationSecurityData();
				}

				return locationSecurity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the location bin security data from API.
		/// </summary>
		/// <returns>Returns the location bin security data.</returns>
		public async Task<IEnumerable<InvLocSecEntity>> GetLocationBinSecurityData()
		{
			try
			{
				IEnumerable<InvLocSecEntity> locationSecurity;

				if (SharedConstants.IsApiAvail)
				{
					locationSecurity = await ServiceManager<InvLocSecEntity>.GetResponseAsync("Sales/GetLocationBinSecurityData");
				}
				else
				{
					locationSecurity = _salesService.GetLocationBinSecurityData();
				}

				return locationSecurity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the customer return location from API.
		/// </summary>
		/// <returns>Returns the customer return location.</returns>
		public async Task<IEnumerable<InvLocEntity>> GetCustomerReturnData()
		{
			try
			{
				IEnumerable<InvLocEntity> customerReturnLoc;

				if (SharedConstants.IsApiAvail)
				{
					customerReturnLoc = await ServiceManager<InvLocEntity>.GetResponseAsync("Sales/GetCustomerReturnData");
				}
				else
				{
					customerReturnLoc = _salesService.GetCustomerReturnData();
				}

				return customerReturnLoc;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the list inventory ext data from API.
		/// </summary>
		/// <returns>Returns the list of inventory ext data.</returns>
		public async Task<IEnumerable<InvExtEntity>> GetInvExtStockData(string partNumber = null, string locName = null)
		{
			try
			{
				IEnumerable<InvExtEntity> invExtEntity;

				if (SharedConstants.IsApiAvail)
				{
					// Only the bare route is called on the API path. partNumber and locName are
					// used only by the local service.
					invExtEntity = await ServiceManager<InvExtEntity>.GetResponseAsync("Sales/GetInvExtStockData");
				}
				else
				{
					invExtEntity = _salesService.GetInvExtStockData(partNumber, locName);
				}

				return invExtEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the first installment date.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <returns>Returns the first installment date.</returns>
		public async Task<string> GetFirstInstallmentDate(string docNumber)
		{
			try
			{
				string date;

				if (SharedConstants.IsApiAvail)
				{
					date = await ServiceManager<string>.GetResponseResultStringAsync("Sales/GetFirstInstallmentDate/" + docNumber);
				}
				else
				{
					date = _salesService.GetFirstInstallmentDate(docNumber);
				}

				return date;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the Tendertype entity for the given payment type from API.
		/// </summary>
		/// <returns>Returns the tender type entity.</returns>
		public async Task<TenderTypesEntity> GetTenderTypeData(string paymentType)
		{
			try
			{
				TenderTypesEntity tenderTypesEntity;

				if (SharedConstants.IsApiAvail)
				{
					tenderTypesEntity = await ServiceManager<TenderTypesEntity>.GetSingleResponseAsync("Sales/GetTenderTypeData/" + paymentType);
				}
				else
				{
					tenderTypesEntity = _salesService.GetTenderTypeData(paymentType);
				}

				return tenderTypesEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves delivery method integration setting.
		/// </summary>
		/// <param name="selectedDelMethod">Represents the name of the selected delivery method.</param>
		/// <returns>Returns integration setting.</returns>
		public async Task<DeliveryMethodsEntity> GetEnvironmentSetting(string selectedDelMethod)
		{
			DeliveryMethodsEntity DeliveryMethodsEntity;

			if (SharedConstants.IsApiAvail)
			{
				DeliveryMethodsEntity = await ServiceManager<DeliveryMethodsEntity>.GetSingleResponseAsync("Sales/GetEnvironmentSetting/" + selectedDelMethod);
			}
			else
			{
				DeliveryMethodsEntity = _salesService.GetEnvironmentSetting(selectedDelMethod);
			}

			return DeliveryMethodsEntity;
		}

		/// <summary>
		/// Retrieves picktickets DT data for given sale number.
		/// </summary>
		/// <param name="existingSONumber">Represents the existing sale number.</param>
		/// <returns>Returns the picktickets DT entity list.</returns>
		public async Task<IEnumerable<PickTicketsDTEntity>> GetPickTicketsDTData(string existingSONumber)
		{
			try
			{
				IEnumerable<PickTicketsDTEntity> pickTicketsDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsDTEntity = await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickTicketsDTData/" + existingSONumber);
				}
				else
				{
					pickTicketsDTEntity = _salesService.GetPickTicketsDTData(existingSONumber);
				}

				return pickTicketsDTEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves  the picked items for the selected document based on existing document number.
		/// </summary>
		/// <param name="existingSONumber">Represents the existing document number.</param>
		/// <returns>Returns the picktickets DT entity list </returns>
		public async Task<IEnumerable<PickTicketsDTEntity>> GetPickedItemsForDocConversion(string existingSONumber)
		{
			try
			{
				IEnumerable<PickTicketsDTEntity> pickTicketsDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsDTEntity = await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickedItemsForDocConversion/" + existingSONumber);
				}
				else
				{
					pickTicketsDTEntity = _salesService.GetPickedItemsForDocConversion(existingSONumber);
				}

				return pickTicketsDTEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves PickTicketsDTSerial entity for given document number, part number and location and line no.
		/// </summary>
		/// <param name="docNumber">Represents the exisitng document number.</param>
		/// <param name="partNumber">Represents the part number.</param>
		/// <param name="location">Represents the location.</param>
		/// <param name="lineNo">Represents the line no.</param>
		/// <returns>Returns the PickTicketsDTSerial entity.</returns>
		public async Task<IEnumerable<PickTicketsDTSerialEntity>> GetPickTicketsDTSerialForDocConversion(string docNumber, string partNumber, string location, string lineNo)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(docNumber);
				paramsList.Add(partNumber);
				paramsList.Add(location);
				paramsList.Add(lineNo);

				IEnumerable<PickTicketsDTSerialEntity> pickTicketsDTSerialEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsDTSerialEntity = await ServiceManager<PickTicketsDTSerialEntity>.PostResponseAsyncEntity("Sales/GetPickTicketsDTSerialForDocConversion", paramsList);
				}
				else
				{
					pickTicketsDTSerialEntity = _salesService.GetPickTicketsDTSerialForDocConversion(docNumber, partNumber, location, lineNo);
				}

				return pickTicketsDTSerialEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves orderDocDTSerial entity for multiple SO/SQ conversion document.
		/// </summary>
		/// <param name="docNumber">Represents the existing document number.</param>
		/// <param name="lineNumber">Represents the doc line number.</param>
		/// <returns>Returns list of OrderDocDTSerial entities.</returns>
		public async Task<IEnumerable<InvoiceOrderDocDTSerialEntity>> GetOrderDocDTSerialForMulSOSQConversion(string docNumber, int lineNumber)
		{
			try
			{
				IEnumerable<InvoiceOrderDocDTSerialEntity> orderDocDTSerialEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTSerialEntity = await ServiceManager<InvoiceOrderDocDTSerialEntity>.GetResponseAsync("Sales/GetOrderDocDTSerialForMulSOSQConversion/" + docNumber + "/" + lineNumber);
				}
				else
				{
					orderDocDTSerialEntity = _salesService.GetOrderDocDTSerialForMulSOSQConversion(docNumber, lineNumber);
				}

				return orderDocDTSerialEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves count for InvoiceDoc_REV table.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <param name="revisionNumber">Represents the revision number.</param>
		/// <returns>Returns count in InvoiceDoc_REV given document number.</returns>
		public async Task<int> GetCountInvoiceDocREV(string docNumber, int? revisionNumber = default(int?))
		{
			try
			{
				int congtCountInvoiceDocREV;

				if (SharedConstants.IsApiAvail)
				{
					// When revisionNumber is null it concatenates as empty text, so the URL ends
					// with a trailing "/" and no revision segment.
					congtCountInvoiceDocREV = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetCountInvoiceDocREV/" + docNumber + "/" + revisionNumber);
				}
				else
				{
					congtCountInvoiceDocREV = _salesService.GetCountInvoiceDocREV(docNumber, revisionNumber);
				}

				return congtCountInvoiceDocREV;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Inserts values to InvoiceREV and InvoiceRev_DT.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <param name="transactionType">Represents the transactionType value.</param>
		/// <returns>Returns string value.</returns>
		public async Task<string> InsertToInvoiceREVAndInvoiceREVDT(string docNumber, int transactionType)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(docNumber);
				paramsList.Add(transactionType);

				string resultValue;

				if (SharedConstants.IsApiAvail)
				{
					resultValue = await ServiceManager<string>.PostResponseAsync("Sales/InsertToInvoiceREVAndInvoiceREVDT", paramsList);
				}
				else
				{
					resultValue = _salesService.InsertToInvoiceREVAndInvoiceREVDT(docNumber, transactionType);
				}

				return resultValue;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves the merged picked data based on the existing document number for multiple SO/SQ document conversion.
		/// </summary>
		/// <param name="docNumber">Represents the existing SO or SQ number.</param>
		/// <returns>Returns the merged picked items when multiple SO/SQ are being converted by load document.</returns>
		public async Task<IEnumerable<PickTicketsDTEntity>> GetPickedDataForMulSOSQDoc(string docNumber)
		{
			try
			{
				IEnumerable<PickTicketsDTEntity> pickTicketsDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsDTEntity = await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickedDataForMulSOSQDoc/" + docNumber);
				}
				else
				{
					pickTicketsDTEntity = _salesService.GetPickedDataForMulSOSQDoc(docNumber);
				}

				return pickTicketsDTEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves OrderDocDA.
		/// </summary>
		/// <param name="docNumber">Represents docNumber.</param>
		/// <returns>Returns the OrderDocDA.</returns>
		public async Task<OrderDocDAEntity> GetOrderDocDA(string docNumber)
		{
			OrderDocDAEntity orderDocDA;

			if (SharedConstants.IsApiAvail)
			{
				orderDocDA = await ServiceManager<OrderDocDAEntity>.GetSingleResponseAsync("Sales/GetOrderDocDA/" + docNumber);
			}
			else
			{
				orderDocDA = _salesService.GetOrderDocDA(docNumber);
			}

			return orderDocDA;
		}

		/// <summary>
		/// Retrieves the OrderDocDADT.
		/// </summary>
		/// <param name="docNumber">Indicates orderDocNumber.</param>
		/// <param name="isMultipleDA">Indicates is a multiple DA.</param>
		/// <returns>Returns OrderDocDADT.</returns>
		public async Task<IEnumerable<OrderDocDADTEntity>> GetOrderDocDADT(string docNumber, bool isMultipleDA = false)
		{
			IEnumerable<OrderDocDADTEntity> orderDocDADT;

			if (SharedConstants.IsApiAvail)
			{
				orderDocDADT = await ServiceManager<OrderDocDADTEntity>.GetResponseAsync("Sales/GetOrderDocDADT/" + docNumber + "/" + isMultipleDA.ToString());
			}
			else
			{
				orderDocDADT = _salesService.GetOrderDocDADT(docNumber, isMultipleDA);
			}

			return orderDocDADT;
		}

		/// <summary>
		/// Retrieves OrderDocDADTSerialData.
		/// </summary>
		/// <param name="docNumber">Represents docNumber.</param>
		/// <returns>Returns OrderDocDADTSerialData</returns>
		public async Task<IEnumerable<OrderDocDADTSerialEntity>> GetOrderDocDADTSerialData(string docNumber)
		{
			IEnumerable<OrderDocDADTSerialEntity> orderDocDADTSerials;

			if (SharedConstants.IsApiAvail)
			{
				orderDocDADTSerials = await ServiceManager<OrderDocDADTSerialEntity>.GetResponseAsync("Sales/GetOrderDocDADTSerialData/" + docNumber);
			}
			else
			{
				orderDocDADTSerials = _salesService.GetOrderDocDADTSerialData(docNumber);
			}

			return orderDocDADTSerials;
		}

		/// <summary>
		/// Retrieves AddUpdate Order Doc Helper Entity.
		/// </summary>
		/// <param name="salesHelperEntity">Indicates SalesOrderHelper entity</param>
		/// <param name="receiptsHelper">Indicates receipts helper data.</param>
		/// <returns>Returns AddUpdate Order Doc Helper Entity.</returns>
		public async Task<SalesHelperEntity> AddUpdateOrderDoc(SalesHelperEntity salesHelperEntity, ReceiptsHelper receiptsHelper = null)
		{
			try
			{
				SalesHelperEntity salesSaveHelperEntity;

				if (SharedConstants.IsApiAvail)
				{
					// receiptsHelper is not sent to the API. Only the local path receives it.
					salesSaveHelperEntity = await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle("Sales/AddUpdateOrderDoc", salesHelperEntity);
				}
				else
				{
					salesSaveHelperEntity = _salesService.AddUpdateOrderDoc(salesHelperEntity, receiptsHelper);
				}

				return salesSaveHelperEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves SO convert object.
		/// </summary>
		/// <param name="existingSoNumber">Represents the existingSo number.</param>
		/// <returns>Returns soConvertObject.</returns>
		public async Task<SOConvert> GetSoConvertObject(string existingSoNumber)
		{
			try
			{
				SOConvert soConvertObject;

				if (SharedConstants.IsApiAvail)
				{
					soConvertObject = await ServiceManager<SOConvert>.GetSingleResponseAsync("Sales/GetSoConvertObject/" + existingSoNumber);
				}
				else
				{
					soConvertObject = _salesService.GetSoConvertObject(existingSoNumber);
				}

				return soConvertObject;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Part Numbers.
		/// </summary>
		/// <param name="salesDiscount">Represents The SalesDiscount.</param>
		/// <returns>Returns Part Numbers.</returns>
		public async Task<string> GetPartnumbers(string salesDiscount)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/GetPartNumbers/" + salesDiscount);
				}
				else
				{
					result = _salesService.GetPartnumbers(salesDiscount);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves OrderDoc User Data.
		/// </summary>
		/// <param name="transactionType">Represents the transactionType enum.</param>
		/// <param name="docNumber">Represents the docnumber number.</param>
		/// <returns>Returns Order Doc Users Data.</returns>
		public async Task<OrderDocEntity> GetUserData(ARSalesType transactionType, string docNumber)
		{
			try
			{
				OrderDocEntity orderDocEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocEntity = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("Sales/GetUserData/" + transactionType + "/" + docNumber);
				}
				else
				{
					orderDocEntity = _salesService.GetUserData(transactionType, docNumber);
				}

				return orderDocEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves DimProLinesCount for LoadDimensions.
		/// </summary>
		/// <param name="proCode">Represents the proCode value.</param>
		/// <returns>Returns DimProLinesCount value.</returns>
		public async Task<int> GetDimProLinesForLoadDimensions(string proCode)
		{
			try
			{
				int dimProLinesCount;

				if (SharedConstants.IsApiAvail)
				{
					dimProLinesCount = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetDimProLinesForLoadDimensions/" + proCode);
				}
				else
				{
					dimProLinesCount = _salesService.GetDimProLinesForLoadDimensions(proCode);
				}

				return dimProLinesCount;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates parcel of sales document.
		/// </summary>
		/// <param name="docNumber">Represents document no.</param>
		/// <param name="invoiceDocParcelsEntity">Represents invoice parcel entity.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> OrderDocParcelInsert(string docNumber, InvoiceDocParcelsEntity invoiceDocParcelsEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/OrderDocParcelInsert/" + docNumber + "/" + invoiceDocParcelsEntity);
				}
				else
				{
					// The local path ignores docNumber and calls the same service method as
					// InvDocParcelInsert.
					result = _salesService.InvDocParcelInsert(invoiceDocParcelsEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Inserts InvDocParcel.
		/// </summary>
		/// <param name="invoiceDocParcelsEntity">Represents the invoiceDocParcelsEntity.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> InvDocParcelInsert(InvoiceDocParcelsEntity invoiceDocParcelsEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/InvDocParcelInsert/" + invoiceDocParcelsEntity);
				}
				else
				{
					result = _salesService.InvDocParcelInsert(invoiceDocParcelsEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Inserts Order DocParcel Dimension.
		/// </summary>
		/// <param name="docNumber">Represents docNumber.</param>
		/// <param name="parcelDetailData">Represents the parcelDetailData.</param>
		/// <returns>Returns the OrderDoc ParcelDimension Insert.</returns>
		public async Task<string> OrderDocParcelDimensionInsert(string docNumber, List<InvoiceDocParcelsEntity> parcelDetailData)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// The document number and the list are posted in the body, so the items
					// reach the server.
					result = await ServiceManager<string>.PostResponseAsync("Sales/OrderDocParcelDimensionInsert", new ArrayList { docNumber, parcelDetailData });
				}
				else
				{
					result = _salesService.OrderDocParcelDimensionInsert(docNumber, parcelDetailData);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Inserts Invoice DocParcel Dimension.
		/// </summary>
		/// <param name="docNumber">Represents docNumber.</param>
		/// <param name="parcelDetailData">Represents the parcelDetailData.</param>
		/// <returns>Returns the Invoice ParcelDimension Insert.</returns>
		public async Task<string> InvoiceDocParcelDimensionInsert(string docNumber, List<InvoiceDocParcelsEntity> parcelDetailData)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/InvoiceDocParcelDimensionInsert/" + docNumber + "/" + parcelDetailData);
				}
				else
				{
					result = _salesService.InvoiceDocParcelDimensionInsert(docNumber, parcelDetailData);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves SalesHelperEntity.
		/// </summary>
		/// <param name="salesHelperEntity">Represents SalesHelperEntity.</param>
		/// <param name="isLineSalesPerson">Represents isLineSalesPerson.</param>
		/// <returns>Returns salesHelperEntity.</returns>
		public async Task<SalesHelperEntity> ProcessInvoice(SalesHelperEntity salesHelperEntity, bool isLineSalesPerson = false)
		{
			try
			{
				ArrayList paramsList = new ArrayList();
				// isLineSalesPerson is not in the body. Only the local path receives it, and it
				// defaults to false.
				paramsList.Add(salesHelperEntity);

				SalesHelperEntity salesProcess;

				if (SharedConstants.IsApiAvail)
				{
					salesProcess = await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle("Sales/ProcessInvoice", paramsList);
				}
				else
				{
					salesProcess = _salesService.ProcessInvoice(salesHelperEntity, isLineSalesPerson);
				}

				return salesProcess;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves sales helper entity.
		/// </summary>
		/// <param name="salesHelperEntity">Represents sales helper entity</param>
		/// <returns>Returns SalesHelperEntity.</returns>
		public async Task<SalesHelperEntity> ProcessInvoiceConvert(SalesHelperEntity salesHelperEntity)
		{
			try
			{
				ArrayList paramsList = new ArrayList();
				paramsList.Add(salesHelperEntity);

				SalesHelperEntity salesProcess;

				if (SharedConstants.IsApiAvail)
				{
					salesProcess = await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle("Sales/ProcessInvoiceConvert", paramsList);
				}
				else
				{
					salesProcess = _salesService.ProcessInvoiceConvert(salesHelperEntity);
				}

				return salesProcess;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves Journal id.
		/// </summary>
		/// <param name="docNumber">Represents the sales doc number.</param>
		/// <param name="salesDocType">Represents the sales doc type.</param>
		/// <returns>Returns the journal id.</returns>
		public async Task<IEnumerable<JournalIdEntity>> GetJournalId(string docNumber, int salesDocType)
		{
			try
			{
				IEnumerable<JournalIdEntity> journalId;

				if (SharedConstants.IsApiAvail)
				{
					journalId = await ServiceManager<JournalIdEntity>.GetResponseAsync("Sales/GetJournalId/" + docNumber + "/" + salesDocType);
				}
				else
				{
					journalId = _salesService.GetJournalId(docNumber, salesDocType);
				}

				return journalId;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves OrderDocDT entity.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <param name="lineNumber">Represents the lineNumber value.</param>
		/// <returns>Returns OrderDocDT entity.</returns>
		public async Task<OrderDocDTEntity> GetRemainingQtyForOrderDoc(string docNumber, int lineNumber)
		{
			try
			{
				OrderDocDTEntity orderDocDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTEntity = await ServiceManager<OrderDocDTEntity>.GetSingleResponseAsync("Sales/GetRemainingQtyForOrderDoc/" + docNumber + "/" + lineNumber);
				}
				else
				{
					orderDocDTEntity = _salesService.GetRemainingQtyForOrderDoc(docNumber, lineNumber);
				}

				return orderDocDTEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Inserts SMS Message.
		/// </summary>
		/// <param name="cellNumber">Represents cell number</param>
		/// <param name="message">Represents the message.</param>
		/// <param name="username">Represents the user name.</param>
		/// <returns>Returns the result inserted before or not.</returns>
		public async Task<string> SMSMessageInsert(string cellNumber, string message, string username)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// The message is placed raw in the path. Spaces and '/' in the text change the
					// route.
					result = await ServiceManager<string>.GetResponseString("Sales/SMSMessageInsert/" + cellNumber + "/" + message + "/" + username);
				}
				else
				{
					result = _salesService.SMSMessageInsert(cellNumber, message, username);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves delivery method entity for given selected delivery method.
		/// </summary>
		/// <param name="selectedDeliveryMethod">Represents the selected delivery method.</param>
		/// <returns>Returns the delivery method entity.</returns>
		public async Task<DeliveryMethodsEntity> GetDeliveryData(string selectedDeliveryMethod)
		{
			try
			{
				DeliveryMethodsEntity deliveryMethodsEntity;

				if (SharedConstants.IsApiAvail)
				{
					deliveryMethodsEntity = await ServiceManager<DeliveryMethodsEntity>.GetSingleResponseAsync("Sales/GetDeliveryData/" + selectedDeliveryMethod);
				}
				else
				{
					deliveryMethodsEntity = _salesService.GetDeliveryData(selectedDeliveryMethod);
				}

				return deliveryMethodsEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Updates the order or invoice from the pricelist table.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <param name="isOrder">Represents if order or invoice.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> OrderInvoiceDocUpdate(string docNumber, bool isOrder)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/OrderInvoiceDocUpdate/" + docNumber + "/" + isOrder.ToString());
				}
				else
				{
					result = _salesService.OrderInvoiceDocUpdate(docNumber, isOrder);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves Invoice/Order  Doc parcels.
		/// </summary>
		/// <param name="docNumber">Represents OrderDocId.</param>
		/// <param name="isInvoice">Represents IsInvoice.</param>
		/// <returns>Returns entity.</returns>
		public async Task<InvoiceDocParcelsEntity> GetInvoiceOrderDocParcels(string docNumber, bool isInvoice)
		{
			try
			{
				InvoiceDocParcelsEntity invoiceDocParcelsEntity;

				if (SharedConstants.IsApiAvail)
				{
					invoiceDocParcelsEntity = await ServiceManager<InvoiceDocParcelsEntity>.GetSingleResponseAsync("Sales/GetInvoiceOrderDocParcels/" + docNumber + "/" + isInvoice.ToString());
				}
				else
				{
					invoiceDocParcelsEntity = _salesService.GetInvoiceOrderDocParcels(docNumber, isInvoice);
				}

				return invoiceDocParcelsEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves the InvoiceDocDT grid data for crdit note preview.
		/// </summary>
		/// <param name="creditNoteId">Represents the credit note id.</param>
		/// <param name="custName">Represents the customer name.</param>
		/// <returns>Returns the InvoiceDocDT data for crdit note preview.</returns>
		public async Task<IEnumerable<InvoiceDocDtCreditNote>> GetInvoiceDoctDtForCreditNote(string creditNoteId, string custName)
		{
			try
			{
				IEnumerable<InvoiceDocDtCreditNote> creditNote;

				if (SharedConstants.IsApiAvail)
				{
					creditNote = await ServiceManager<InvoiceDocDtCreditNote>.GetResponseAsync("Sales/GetInvoiceDoctDtForCreditNote/" + creditNoteId + "/" + custName);
				}
				else
				{
					creditNote = _salesService.GetInvoiceDoctDtForCreditNote(creditNoteId, custName);
				}

				return creditNote;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves whether the invoice document is foreign.
		/// </summary>
		/// <param name="docNumber">Represents the document number.</param>
		/// <returns>Returns true/false.</returns>
		public async Task<bool> GetInvoiceDocForeign(string docNumber)
		{
			try
			{
				bool custListprice;

				if (SharedConstants.IsApiAvail)
				{
					custListprice = await ServiceManager<string>.GetResponseResultBoolAsync("Sales/GetInvoiceDocForeign/" + docNumber);
				}
				else
				{
					custListprice = _salesService.GetInvoiceDocForeign(docNumber);
				}

				return custListprice;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves credit request tran id for the customer using order doc id.
		/// </summary>
		/// <param name="orderDocId">Represents the order doc id.</param>
		/// <returns>Returns custTranId.</returns>
		public async Task<long> GetCustomerCreditRequestTranId(string orderDocId)
		{
			try
			{
				long custTranId;

				if (SharedConstants.IsApiAvail)
				{
					custTranId = await ServiceManager<string>.GetResponseResultLongAsync("Sales/GetCustomerCreditRequestTranId/" + orderDocId);
				}
				else
				{
					custTranId = _salesService.GetCustomerCreditRequestTranId(orderDocId);
				}

				return custTranId;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves credit note tran id for the customer using invoice doc id.
		/// </summary>
		/// <param name="invoiceDocId">Represents the invoice doc id.</param>
		/// <returns>Returns custTranId.</returns>
		public async Task<long> GetCustomerCreditNoteTranId(string invoiceDocId)
		{
			try
			{
				long custTranId;

				if (SharedConstants.IsApiAvail)
				{
					custTranId = await ServiceManager<string>.GetResponseResultLongAsync("Sales/GetCustomerCreditNoteTranId/" + invoiceDocId);
				}
				else
				{
					custTranId = _salesService.GetCustomerCreditNoteTranId(invoiceDocId);
				}

				return custTranId;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves receipt count for the customer.
		/// </summary>
		/// <param name="custTranId">Represents the customer tran id.</param>
		/// <returns>Returns the count.</returns>
		public async Task<int> GetReceiptCount(long custTranId)
		{
			try
			{
				int totalCount;

				if (SharedConstants.IsApiAvail)
				{
					totalCount = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetReceiptCount/" + custTranId);
				}
				else
				{
					totalCount = _salesService.GetReceiptCount(custTranId);
				}

				return totalCount;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves receipt details based on the customer tran id.
		/// </summary>
		/// <param name="custTranId">Represents the customer tran id.</param>
		/// <returns>Returns the sales record amount.</returns>
		public async Task<CustTransDTEntity> GetReceiptAmount(long custTranId)
		{
			try
			{
				CustTransDTEntity custTransDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					custTransDTEntity = await ServiceManager<CustTransDTEntity>.GetSingleResponseAsync("Sales/GetReceiptAmount/" + custTranId);
				}
				else
				{
					custTransDTEntity = _salesService.GetReceiptAmount(custTranId);
				}

				return custTransDTEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates CustTranDt table.
		/// </summary>
		/// <param name="updateCustTranDTEntity">Represents the UpdateCustTranDTEntity.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateCustTranDetailTable(UpdateCustTranDTEntity updateCustTranDTEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<UpdateCustTranDTEntity>.PostResponseAsync("Sales/UpdateCustTranDetailTable", updateCustTranDTEntity);
				}
				else
				{
					result = _salesService.UpdateCustTranDetailTable(updateCustTranDTEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates CustTranDTV2.
		/// </summary>
		/// <param name="updateCustTranDTEntity">Represents the UpdateCustTranDTEntity.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateCustTranDtTableForApplyToCreditNote(UpdateCustTranDTEntity updateCustTranDTEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/UpdateCustTranDtTableForApplyToCreditNote/" + updateCustTranDTEntity);
				}
				else
				{
					result = _salesService.UpdateCustTranDtTableForApplyToCreditNote(updateCustTranDTEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates custTranDetail table for credit request.
		/// </summary>
		/// <param name="updateCustTranDTEntity">Represents the UpdateCustTranDTEntity.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateCustTranTableForApplyToCreditNote(UpdateCustTranDTEntity updateCustTranDTEntity)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/UpdateCustTranTableForApplyToCreditNote/" + updateCustTranDTEntity);
				}
				else
				{
					result = _salesService.UpdateCustTranTableForApplyToCreditNote(updateCustTranDTEntity);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Checks whether enable environment integration or not.
		/// </summary>
		/// <param name="selectedDeliveryMethod">Represents selected delivery method.</param>
		/// <returns>Returns bool value.</returns>
		public async Task<bool> ChkEnbleEnvironIntegration(string selectedDeliveryMethod)
		{
			try
			{
				bool resultValue;

				if (SharedConstants.IsApiAvail)
				{
					resultValue = await ServiceManager<DeliveryMethodsEntity>.GetResponseResultBoolAsync("Sales/ChkEnbleEnvironIntegration/" + selectedDeliveryMethod);
				}
				else
				{
					resultValue = _salesService.ChkEnbleEnvironIntegration(selectedDeliveryMethod);
				}

				return resultValue;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the details of part numbers.
		/// </summary>
		/// <param name="Numbers">Represents PartNumbers.</param>
		/// <returns>Returns InvCatEntity.</returns>
		public async Task<IEnumerable<InvCatEntity>> GetPartNumberList(string Numbers)
		{
			try
			{
				IEnumerable<InvCatEntity> invCatEntity;

				if (SharedConstants.IsApiAvail)
				{
					invCatEntity = await ServiceManager<InvCatEntity>.GetResponseAsync("Sales/GetPartNumberList/" + Numbers);
				}
				else
				{
					invCatEntity = _salesService.GetPartNumberList(Numbers);
				}

				return invCatEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves inventory details.
		/// </summary>
		/// <param name="partNumberList">Represents list of parNumbers.</param>
		/// <returns>Returns InvEntity.</returns>
		public async Task<IEnumerable<InvEntity>> GeInvData(string partNumberList)
		{
			try
			{
				IEnumerable<InvEntity> invEntity;

				if (SharedConstants.IsApiAvail)
				{
					invEntity = await ServiceManager<InvEntity>.GetResponseAsync("Sales/GeInvData/" + partNumberList);
				}
				else
				{
					invEntity = _salesService.GeInvData(partNumberList);
				}

				return invEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves delivery methods.
		/// </summary>
		/// <param name="selectedItem">Represents SelectedDeliveryMethod.</param>
		/// <returns>Returns DeliveryMethodsEntity.</returns>
		public async Task<DeliveryMethodsEntity> GetDeliveryMethods(string selectedItem)
		{
			try
			{
				DeliveryMethodsEntity deliveryMethodsEntity;

				if (SharedConstants.IsApiAvail)
				{
					deliveryMethodsEntity = await ServiceManager<DeliveryMethodsEntity>.GetSingleResponseAsync("Sales/GetDeliveryMethods/" + selectedItem);
				}
				else
				{
					deliveryMethodsEntity = _salesService.GetDeliveryMethods(selectedItem);
				}

				return deliveryMethodsEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves customer details.
		/// </summary>
		/// <param name="customerNumber">Represents customer number value</param>
		/// <returns>Returns customer entity.</returns>
		public async Task<IEnumerable<CustomerEntity>> GetCustomerDetails(string customerNumber)
		{
			try
			{
				IEnumerable<CustomerEntity> customerEntity;

				if (SharedConstants.IsApiAvail)
				{
					customerEntity = await ServiceManager<CustomerEntity>.GetResponseAsync("Sales/GetCustomerDetails/" + customerNumber);
				}
				else
				{
					customerEntity = _salesService.GetCustomerDetails(customerNumber);
				}

				return customerEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves POSOpt entity.
		/// </summary>
		/// <returns>Returns POSOpt entity.</returns>
		public async Task<IEnumerable<POSOptEntity>> GetPOSOptEntity()
		{
			try
			{
				IEnumerable<POSOptEntity> pOSOpt;

				if (SharedConstants.IsApiAvail)
				{
					// The API result is read as a single IEnumerable<POSOptEntity> response rather
					// than through the list call.
					pOSOpt = await ServiceManager<IEnumerable<POSOptEntity>>.GetSingleResponseAsync("Sales/GetPOSOptEntity");
				}
				else
				{
					pOSOpt = _salesService.GetPOSOptEntity();
				}

				return pOSOpt;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves location set.
		/// </summary>
		/// <returns>Returns location set.</returns>
		public async Task<IEnumerable<string>> GetLocationDesc()
		{
			try
			{
				IEnumerable<string> locationDesc;

				if (SharedConstants.IsApiAvail)
				{
					locationDesc = await ServiceManager<string>.GetResponseAsync("Sales/GetLocationDesc");
				}
				else
				{
					locationDesc = _salesService.GetLocationDesc().ToList();
				}

				return locationDesc;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the next document numbers for the sales document.
		/// </summary>
		/// <param name="sales">Represents the sales helper entity.</param>
		/// <param name="addIncrement">Represents the increment to add.</param>
		/// <returns>Returns the next document numbers.</returns>
		public async Task<ArrayList> GetNextDocNumber(SalesHelperEntity sales, long addIncrement = 0L)
		{
			try
			{
				ArrayList nextDocNumbers;

				if (SharedConstants.IsApiAvail)
				{
					// addIncrement is appended to the route after "GetNextDocNumbers/ ", so the
					// segment begins with a space character.
					nextDocNumbers = await ServiceManager<ArrayList>.PostResponseAsyncSingle("Sales/GetNextDocNumbers/ " + addIncrement, sales);
				}
				else
				{
					// The local path calls CommonFunctions directly with fixed arguments 1, null,
					// false and 0, not the sales service.
					nextDocNumbers = CommonFunctions.GetNextDocNumber(sales, addIncrement, 1, (DocNumberHelperEntity)null, false, 0);
				}

				return nextDocNumbers;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Calculates the delivery cost.
		/// </summary>
		/// <param name="calcDeliveryCostHelperEntity">Represents the delivery cost calculation data.</param>
		/// <returns>Returns the delivery cost helper entity.</returns>
		public async Task<DeliveryCostHelperEntity> CalcDeliveryCost(CalcDeliveryCostHelperEntity calcDeliveryCostHelperEntity)
		{
			try
			{
				DeliveryCostHelperEntity deliveryCostHelperEntity;

				if (SharedConstants.IsApiAvail)
				{
					deliveryCostHelperEntity = await ServiceManager<DeliveryCostHelperEntity>.PostResponseAsyncSingle("Sales/CalcDeliveryCost", calcDeliveryCostHelperEntity);
				}
				else
				{
					// The API receives the helper entity whole. The local service takes its fields
					// one by one, so a new field on the helper must be added to this call too.
					deliveryCostHelperEntity = _salesService.CalcDeliveryCost(calcDeliveryCostHelperEntity.SelectedDeliveryMethod, calcDeliveryCostHelperEntity.SalesEntities, calcDeliveryCostHelperEntity.CustName, calcDeliveryCostHelperEntity.LocationName, calcDeliveryCostHelperEntity.Weight, calcDeliveryCostHelperEntity.Volumetric, calcDeliveryCostHelperEntity.DeliveryCostList);
				}

				return deliveryCostHelperEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the delivery cost lines of the document.
		/// </summary>
		/// <param name="transactionType">Represents the sales type.</param>
		/// <param name="docNumber">Represents the document number.</param>
		/// <returns>Returns the delivery cost lines.</returns>
		public async Task<IEnumerable<OrderDocDTEntity>> FetchDeliveryCosts(ARSalesType transactionType, string docNumber)
		{
			try
			{
				IEnumerable<OrderDocDTEntity> deliveryCosts;

				if (SharedConstants.IsApiAvail)
				{
					deliveryCosts = await ServiceManager<OrderDocDTEntity>.GetResponseAsync("Sales/FetchDeliveryCosts/" + transactionType + "/" + docNumber);
				}
				else
				{
					deliveryCosts = _salesService.FetchDeliveryCosts(transactionType, docNumber);
				}

				return deliveryCosts;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the inventory location of the part number.
		/// </summary>
		/// <param name="partNumber">Represents the part number.</param>
		/// <param name="location">Represents the location.</param>
		/// <returns>Returns the inventory location.</returns>
		public async Task<string> FetchInvLocation(string partNumber, string location)
		{
			try
			{
				string invLocation;

				if (SharedConstants.IsApiAvail)
				{
					invLocation = await ServiceManager<string>.GetResponseString("Sales/FetchInvLocationSales/" + partNumber + "/" + location);
				}
				else
				{
					invLocation = _salesService.FetchInvLocation(partNumber, location);
				}

				return invLocation;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the part numbers having inventory containers.
		/// </summary>
		/// <returns>Returns the part numbers.</returns>
		public async Task<IEnumerable<string>> GetPartNumberInvContainers()
		{
			try
			{
				IEnumerable<string> partNumbers;

				if (SharedConstants.IsApiAvail)
				{
					// The route is under FreehandQuotes, not Sales.
					partNumbers = await ServiceManager<string>.GetResponseAsync("FreehandQuotes/GetPartNumberInvContainers");
				}
				else
				{
					partNumbers = _salesService.GetPartNumberInvContainers().ToList();
				}

				return partNumbers;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the quantity containers.
		/// </summary>
		/// <returns>Returns the inventory containers.</returns>
		public async Task<IEnumerable<InvContainerEntity>> GetQuantityContainers()
		{
			try
			{
				IEnumerable<InvContainerEntity> invContainers;

				if (SharedConstants.IsApiAvail)
				{
					invContainers = await ServiceManager<InvContainerEntity>.GetResponseAsync("Sales/GetQuantityContainers");
				}
				else
				{
					invContainers = _salesService.GetQuantityContainers().ToList();
				}

				return invContainers;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the inventory data after a location change.
		/// </summary>
		/// <param name="part">Represents the part number.</param>
		/// <param name="calcInvLevel">Represents the inventory level calculation.</param>
		/// <param name="calcLPP">Represents the LPP calculation.</param>
		/// <param name="invLocation">Represents the inventory location.</param>
		/// <returns>Returns the inventory entity.</returns>
		public async Task<InvEntity> FetchLocationChange(string part, int calcInvLevel, int calcLPP, string invLocation)
		{
			try
			{
				// The four values are packed into one InventoryDataEntity, so both paths receive
				// the same object shape.
				var inventoryDataEntity = new InventoryDataEntity();
				inventoryDataEntity.Part = part;
				inventoryDataEntity.CalcInvLevel = calcInvLevel;
				inventoryDataEntity.CalcLPP = calcLPP;
				inventoryDataEntity.InvLocation = invLocation;

				var paramsList = new ArrayList();
				paramsList.Add(inventoryDataEntity);

				InvEntity invEntity;

				if (SharedConstants.IsApiAvail)
				{
					invEntity = await ServiceManager<InvEntity>.PostResponseAsyncSingle("Sales/FetchLocationChange", paramsList);
				}
				else
				{
					invEntity = _salesService.FetchLocationChange(inventoryDataEntity);
				}

				return invEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the receipts on sales orders.
		/// </summary>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateReceiptOnSalesOrder()
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.GetResponseString("Sales/UpdateReceiptOnSalesOrder");
				}
				else
				{
					result = _salesService.UpdateReceiptOnSalesOrder();
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the sales invoice print status.
		/// </summary>
		/// <param name="docNumber">Represents the doc number.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateInvoicePrint(string docNumber)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// A bare string is posted as the body, not a one-item ArrayList.
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateInvoicePrint", docNumber);
				}
				else
				{
					result = _salesService.UpdateInvoicePrint(docNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the sales order print status.
		/// </summary>
		/// <param name="docNumber">Represents the doc number.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateOrderPrint(string docNumber)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateOrderPrint", docNumber);
				}
				else
				{
					result = _salesService.UpdateOrderPrint(docNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the sales invoice data set.
		/// </summary>
		/// <param name="docNumber">Represents the doc number.</param>
		/// <param name="location">Represents the location.</param>
		/// <returns>Returns the sales invoice data set.</returns>
		public async Task<DataSet> FillDataSalesInvoice(string docNumber, string location)
		{
			try
			{
				DataSet salesInvoiceData;

				if (SharedConstants.IsApiAvail)
				{
					// The DataSet is deserialized from the API response. The local path returns
					// the service's own DataSet.
					salesInvoiceData = await ServiceManager<DataSet>.GetSingleResponseAsync("Sales/FillDataSalesInvoice/" + docNumber + "/" + location);
				}
				else
				{
					salesInvoiceData = _salesService.FillDataSalesInvoice(docNumber, location);
				}

				return salesInvoiceData;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the customer email.
		/// </summary>
		/// <param name="customerName">Represents the customer name.</param>
		/// <returns>Returns the customer email.</returns>
		public async Task<string> GetCustomerEmailOso(string customerName)
		{
			try
			{
				string customerEmail;

				if (SharedConstants.IsApiAvail)
				{
					customerEmail = await ServiceManager<string>.GetResponseString("Sales/GetCustomerEmailOso/" + customerName);
				}
				else
				{
					customerEmail = _salesService.GetCustomerEmailOso(customerName);
				}

				return customerEmail;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the sales invoice email sent status.
		/// </summary>
		/// <param name="docNumber">Represents the doc number.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateInvoiceEmail(string docNumber)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateInvoiceEmail", docNumber);
				}
				else
				{
					result = _salesService.UpdateInvoiceEmail(docNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Updates the sales order email sent status.
		/// </summary>
		/// <param name="docNumber">Represents the doc number.</param>
		/// <returns>Returns the result.</returns>
		public async Task<string> UpdateOrderEmail(string docNumber)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					result = await ServiceManager<string>.PostResponseAsync("Sales/UpdateOrderEmail", docNumber);
				}
				else
				{
					result = _salesService.UpdateOrderEmail(docNumber);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves negative inv from company option.
		/// </summary>
		/// <returns>Returns bool value.</returns>
		public async Task<bool> GetNegInvFromCompanyOption()
		{
			try
			{
				bool negInv;

				if (SharedConstants.IsApiAvail)
				{
					negInv = await ServiceManager<string>.GetResponseResultBoolAsync("Sales/GetNegInvFromCompanyOption");
				}
				else
				{
					negInv = _salesService.GetNegInvFromCompanyOption();
				}

				return negInv;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Prepares bin for adjust stock pick.
		/// </summary>
		/// <param name="PkTkDocID">Represents PkTkDocID value.</param>
		/// <param name="lineNo">Represents lineNo value.</param>
		/// <param name="location">Represents location value.</param>
		/// <returns>Returns SerialNumberEntity.</returns>
		public async Task<IEnumerable<SerialNumberEntity>> PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, string location)
		{
			try
			{
				ArrayList paramsList = new ArrayList();
				paramsList.Add(PkTkDocID);
				paramsList.Add(lineNo);
				paramsList.Add(location);

				IEnumerable<SerialNumberEntity> serialNumberEntity;

				if (SharedConstants.IsApiAvail)
				{
					serialNumberEntity = await ServiceManager<SerialNumberEntity>.PostResponseAsyncEntity("Sales/PrepareBinForAdjustStockPick", paramsList);
				}
				else
				{
					serialNumberEntity = _salesService.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, location);
				}

				return serialNumberEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves orderDocDT serial entity data for conversion to document.
		/// </summary>
		/// <param name="documentNumber">Represents the existing document number.</param>
		/// <param name="docLineNumber">Represents the doc line number.</param>
		/// <returns>Returns OrderDocDT serial entity.</returns>
		public async Task<IEnumerable<OrderDocDTSerialEntity>> GetOrderDocDTForConversion(string documentNumber, int docLineNumber)
		{
			try
			{
				var paramsList = new ArrayList();
				paramsList.Add(documentNumber);
				paramsList.Add(Convert.ToInt32(docLineNumber));

				IEnumerable<OrderDocDTSerialEntity> orderDocDTSerialEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDTSerialEntity = await ServiceManager<OrderDocDTSerialEntity>.PostResponseAsyncEntity("Sales/GetOrderDocDTForConversion", paramsList);
				}
				else
				{
					orderDocDTSerialEntity = _salesService.GetOrderDocDTForConversion(documentNumber, docLineNumber);
				}

				return orderDocDTSerialEntity;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves last Qty.
		/// </summary>
		/// <returns>Returns Last Qty.</returns>
		public async Task<IEnumerable<OrderDocDADTBinEntity>> GetQtyFromBin()
		{
			try
			{
				IEnumerable<OrderDocDADTBinEntity> orderDocDADTBinEntity;

				if (SharedConstants.IsApiAvail)
				{
					orderDocDADTBinEntity = await ServiceManager<OrderDocDADTBinEntity>.GetResponseAsync("Sales/GetQtyFromBin");
				}
				else
				{
					orderDocDADTBinEntity = _salesService.GetQtyFromBin().ToList();
				}

				return orderDocDADTBinEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves picktickets DT data for given sale number.
		/// </summary>
		/// <param name="existingSONumber">Represents the existing sale number.</param>
		/// <param name="isDA">Represents IF DA exist or not.</param>
		/// <returns>Returns the picktickets DT entity list.</returns>
		public async Task<IEnumerable<PickTicketsDTEntity>> GetPickTicketDTData(string existingSONumber, bool isDA = false)
		{
			try
			{
				IEnumerable<PickTicketsDTEntity> pickTicketsDTEntity;

				if (SharedConstants.IsApiAvail)
				{
					pickTicketsDTEntity = await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickTicketDTData/" + existingSONumber + "/" + isDA.ToString());
				}
				else
				{
					pickTicketsDTEntity = _salesService.GetPickTicketDTData(existingSONumber, isDA);
				}

				return pickTicketsDTEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvoiceDocRevision data.
		/// </summary>
		/// <param name="docNumber">Represents document number.</param>
		/// <param name="modules">Represents modules value.</param>
		/// <param name="isBPToolMode">Represents IsBPToolMode value.</param>
		/// <param name="userName">Represents the user name.</param>
		/// <returns>Returns collection of InvoiceDocRevision data.</returns>
		public async Task<IEnumerable<InvoiceDocREVEntity>> GetRevisionData(string docNumber, string modules, bool isBPToolMode, string userName)
		{
			try
			{
				var customerArrayList = new ArrayList { docNumber, modules, isBPToolMode, userName };

				IEnumerable<InvoiceDocREVEntity> invoiceDocREVEntity;

				if (SharedConstants.IsApiAvail)
				{
					// The route is Sales/GetPickTicketDTData, the same name GetPickTicketDTData
					// uses for GET. The body carries docNumber, modules, isBPToolMode and userName
					// in that order.
					invoiceDocREVEntity = await ServiceManager<InvoiceDocREVEntity>.PostResponseAsyncEntity("Sales/GetPickTicketDTData", customerArrayList);
				}
				else
				{
					invoiceDocREVEntity = _salesService.GetRevisionData(docNumber, modules, isBPToolMode, userName);
				}

				return invoiceDocREVEntity;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves InvoiceDocREVDTEntity data.
		/// </summary>
		/// <param name="docNumber">Represents document number.</param>
		/// <param name="modules">Represents modules value.</param>
		/// <param name="isSales">Represents isSales value.</param>
		/// <returns>Returns collection of InvoiceDocREVDT data.</returns>
		public async Task<IEnumerable<InvoiceDocREVDTEntity>> GetRevisionDTData(string docNumber, string modules, bool isSales)
		{
			try
			{
				var customerArrayList = new ArrayList { docNumber, modules, isSales };

				IEnumerable<InvoiceDocREVDTEntity> invoiceDocREVDTEntities;

				if (SharedConstants.IsApiAvail)
				{
					// The route is under CreateQuotation, not Sales.
					invoiceDocREVDTEntities = await ServiceManager<InvoiceDocREVDTEntity>.PostResponseAsyncEntity("CreateQuotation/GetRevisionDTData", customerArrayList);
				}
				else
				{
					invoiceDocREVDTEntities = _salesService.GetRevisionDTData(docNumber, modules, isSales);
				}

				return invoiceDocREVDTEntities;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves the PartItemUpsell value.
		/// </summary>
		/// <param name="number">Represents the number value.</param>
		/// <returns>Returns PartItemUpsell.</returns>
		public async Task<int> GetPartItemUpsell(string number)
		{
			try
			{
				int partItemUpsell;

				if (SharedConstants.IsApiAvail)
				{
					partItemUpsell = await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetPartItemUpsell/" + number);
				}
				else
				{
					partItemUpsell = _salesService.GetPartItemUpsell(number);
				}

				return partItemUpsell;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Saves the document data.
		/// </summary>
		/// <param name="documents">Represents the documents.</param>
		/// <param name="tempGuid">Represents the temporary guid used.</param>
		/// <returns>Returns result.</returns>
		public async Task<string> SaveDocumentData(List<DocumentEntity> documents, string tempGuid)
		{
			try
			{
				string result;

				if (SharedConstants.IsApiAvail)
				{
					// The list and tempGuid are posted in the body, so the route receives the
					// documents themselves.
					result = await ServiceManager<string>.PostResponseAsync("Sales/SaveDocumentData", new ArrayList { documents, tempGuid });
				}
				else
				{
					result = _salesService.SaveDocumentData(documents, tempGuid);
				}

				return result;
			}
			catch (Exception ex)
			{
				throw;
			}
		}

		/// <summary>
		/// Retrieves BuyOutPrice by document date.
		/// </summary>
		/// <param name="partNumber">Represents part number.</param>
		/// <param name="priceList">Represents price list</param>
		/// <returns>Returns BuyoutPrice as result.</returns>
		public async Task<decimal> GetBuyOutPricebyDocDate(string partNumber, string priceList)
		{
			try
			{
				decimal resultValue;
				if (SharedConstants.IsApiAvail)
				{
					resultValue = await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetBuyOutPricebyDocDate/" + partNumber + "/" + priceList);
				}
				else
				{
					resultValue = _salesService.GetBuyOutPricebyDocDate(partNumber, priceList);
				}

				return resultValue;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves pricelist by doc id.
		/// </summary>
		/// <param name="orderDocID">Represents order doc id.</param>
		/// <returns>Returns bool value.</returns>
		public async Task<bool> GetPricelistbyDocId(string orderDocID)
		{
			try
			{
				bool resultValue;

				if (SharedConstants.IsApiAvail)
				{
					resultValue = await ServiceManager<string>.GetResponseResultBoolAsync("Sales/GetPricelistbyDocId/" + orderDocID);
				}
				else
				{
					resultValue = _salesService.GetPricelistbyDocId(orderDocID);
				}

				return resultValue;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Retrieves receipt amount for the customer.
		/// </summary>
		/// <param name="orderDocID">Represents the order doc id.</param>
		/// <returns>Returns the total rec amount.</returns>
		public async Task<decimal> GetCustTransTotalRecAmount(string orderDocID)
		{
			try
			{
				decimal itemCount;

				if (SharedConstants.IsApiAvail)
				{
					// The variable is named itemCount but holds the decimal receipt amount.
					itemCount = await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetCustTransTotalRecAmount/" + orderDocID);
				}
				else
				{
					itemCount = _salesService.GetCustTransTotalRecAmount(orderDocID);
				}

				return itemCount;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		#endregion PublicMethods

		/// <summary>The next invoice number (the backorderable sequence shares the invoice counter).</summary>
		public async Task<string> GetBackorderableNumber(long addIncrement) => await GetInvoiceNumber(addIncrement);

		public async Task<string> GetInvoiceNumber(long addIncrement) => await NextNumber("Sales/GetInvoiceNumber/", "lngInvNumber", "IN-", addIncrement);

		public async Task<string> GetOrderNumber(long addIncrement) => await NextNumber("Sales/GetOrderNumber/", "lngSONumber", "SO-", addIncrement);

		/// <summary>The next return authority debit number (the debit note counter).</summary>
		public async Task<string> GetRadNumber(long addIncrement) => await NextNumber("Sales/GetRadNumber/", "lngDNNumber", "RA-", addIncrement);

		public async Task<string> GetCRNumber(long addIncrement) => await NextNumber("Sales/GetCRNumber/", "lngCRNumber", "CR-", addIncrement);

		public async Task<string> GetQuoteNumber(long addIncrement) => await NextNumber("Sales/GetQuoteNumber/", "lngQuoteNumber", "QU-", addIncrement);

		private async Task<string> NextNumber(string route, string counterColumn, string prefix, long addIncrement)
		{
			if (SharedConstants.IsApiAvail)
				return await ServiceManager<string>.GetSingleResponseAsync(route + addIncrement);
			return _salesService.GetNextNumber(counterColumn, prefix, addIncrement);
		}

		public async Task<bool> UpdateSalesOrdersAfterConversion(bool isSingleDA, string invoiceNumber, string userName)
		{
			if (SharedConstants.IsApiAvail)
				return await ServiceManager<bool>.GetSingleResponseAsync("Sales/UpdateSalesOrdersAfterConversion/" + isSingleDA + "/" + invoiceNumber + "/" + userName);
			return _salesService.UpdateSalesOrdersAfterConversion(isSingleDA, invoiceNumber, userName);
		}

		public async Task<int> UpdateSalesOrderDispatches(Palladium.Entities.File.UpdateSalesOrderDispatchesEntity dispatch)
		{
			if (SharedConstants.IsApiAvail)
				return await ServiceManager<int>.PostResponseAsyncSingle("Sales/UpdateSalesOrderDispatches", dispatch);
			return _salesService.UpdateSalesOrderDispatches(dispatch);
		}

		public async Task<bool> WriteSalesOrderDispatches(Palladium.Entities.File.UpdateSalesOrderDispatchesEntity dispatch)
		{
			if (SharedConstants.IsApiAvail)
				return await ServiceManager<bool>.PostResponseAsyncSingle("Sales/WriteSalesOrderDispatches", dispatch);
			return _salesService.WriteSalesOrderDispatches(dispatch);
		}
	}
}
