using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>The reasons a supervisor may give and whether the company asks for one.</summary>
    public class AuthorizationService : ServiceBase
    {
        public IEnumerable<string> GetAuthorizationReason() => Values<string>("SELECT strAuthReasonCode FROM tblAuthorizeReasons WHERE bitInactive = 0 ORDER BY strAuthReasonCode");

        /// <summary>
        /// The company's reason requirement for the kind of authorisation: purchases (AP) read
        /// intAPAuthReq, point-of-sale kinds intPOSAuthReq, the others (sales) intARAuthReq.
        /// </summary>
        public int GetAuthorizationRequired(int authorizationType)
        {
            string name = Enum.GetName(typeof(AuthorizationType), authorizationType) ?? string.Empty;
            string column = name == "AP" ? "intAPAuthReq"
                : name.StartsWith("POS") || name.StartsWith("PointOfSale") || name.StartsWith("Cash") ? "intPOSAuthReq"
                : "intARAuthReq";
            return Scalar<int?>("SELECT TOP 1 " + column + " FROM tblCoOpts") ?? 0;
        }
    }

    /// <summary>The optional line fields of a document module and their list values.</summary>
    public class OptDocLinesService : ServiceBase
    {
        public IEnumerable<OptLineFieldEntity> GetOptionalLineFields(int documentLineModule)
        {
            return Query<OptLineFieldEntity>("SELECT intModule, strField, strCaption, bitMandatory, intType FROM tblOptLineFields WHERE intModule = @SQintModule ORDER BY strField", new { SQintModule = documentLineModule });
        }

        public IEnumerable<OptLineFieldListEntity> GetOptionalLineFieldLists(int documentLineModule)
        {
            return Query<OptLineFieldListEntity>("SELECT intModule, strField, strValue FROM tblOptLineFieldLists WHERE intModule = @SQintModule ORDER BY strField, strValue", new { SQintModule = documentLineModule });
        }
    }

    /// <summary>Item number conventions built from segments (tblInvNumConv).</summary>
    public class ItemNumConvBuildService : ServiceBase
    {
        /// <summary>Whether any item segment is set up to build numbers from.</summary>
        public bool CheckSegmentsExists() => Scalar<int>("SELECT COUNT(*) FROM tblItemSegmentSetup") > 0;

        public InvNumConvEntity GetInvNumConvEntity(string strInvNumConv)
        {
            return Single<InvNumConvEntity>("SELECT * FROM tblInvNumConv WHERE strInvNumConv = @SQstrInvNumConv", new { SQstrInvNumConv = strInvNumConv }, "intSeg1Places=Seg1Places,intSeg2Places=Seg2Places,intSeg3Places=Seg3Places,intSeg4Places=Seg4Places");
        }
    }

    /// <summary>Scanned proofs of delivery held against a document (tblDocuments) and whom to mail them to.</summary>
    public class PODViewerService : ServiceBase
    {
        public IEnumerable<DocumentsEntity> GetDocuments(string documentNumber, string type = "")
        {
            return Query<DocumentsEntity>("SELECT strFileName, varFile AS [File] FROM tblDocuments WHERE strDocumentNumber = @SQDocNumber AND (@SQType = '' OR strType = @SQType) ORDER BY lngDocumentID",
                new { SQDocNumber = documentNumber, SQType = type ?? string.Empty });
        }

        public string GetCustomerEmail(string customerName) => Scalar<string>("SELECT strEmail FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }) ?? string.Empty;
    }
}

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>The tender types a payment-plan deposit may be paid with, and the deposits paid on a document.</summary>
    public class PaymentPlanDepositService : ServiceBase
    {
        public IEnumerable<TenderTypesEntity> GetTenderTypeForPaymentPlanDeposit(string pOSDrawer, bool isCashSale) => new SplitPaymentsService().GetTenderTypeForSplitPayments(pOSDrawer, isCashSale);

        public IEnumerable<PaymentPlanDepositEntity> GetPaymentPlanDeposit(string documentNo)
        {
            return Query<PaymentPlanDepositEntity>("SELECT strPaymentTypeName, CASE WHEN bitIsForeign = 1 THEN decTotalF ELSE decTotal END AS Total, strReference FROM tblPaymentPlanDeposit WHERE strInvDocID = @SQDocNumber", new { SQDocNumber = documentNo });
        }
    }

    /// <summary>Parcel types with their mass and size (tblParcelType); an edit may rename.</summary>
    public class ParcelTypesService : ServiceBase
    {
        public IEnumerable<InvoiceDocParcelsEntity> GetAllParcelTypes()
        {
            return Query<InvoiceDocParcelsEntity>("SELECT strParcelType, strParcelTypeDescription, decMass, decHeight AS Height, decLength AS Length, decWidth AS Width, bitInactive AS IsInactive FROM tblParcelType ORDER BY strParcelType");
        }

        public string AddParcelType(InvoiceDocParcelsEntity parcelTypeEntity)
        {
            Execute("Insert into tblParcelType VALUES (@SQstrParcelType,@SQstrParcelTypeDescription,@SQdecMass,@SQdecHeight,@SQdecLength,@SQdecWidth,@SQbitInactive)", Parcel(parcelTypeEntity, null));
            return Success;
        }

        public string EditParcelType(InvoiceDocParcelsEntity parcelTypeEntity, string _oldParcelType)
        {
            Execute("UPDATE tblParcelType SET strParcelType = @SQstrParcelType, strParcelTypeDescription = @SQstrParcelTypeDescription, decMass = @SQdecMass, decHeight = @SQdecHeight, decLength = @SQdecLength, decWidth = @SQdecWidth, bitInactive = @SQbitInactive WHERE strParcelType = @SQOld", Parcel(parcelTypeEntity, _oldParcelType));
            return Success;
        }

        private static Dictionary<string, object> Parcel(InvoiceDocParcelsEntity p, string old) => new Dictionary<string, object>
        {
            ["SQstrParcelType"] = p.ParcelType, ["SQstrParcelTypeDescription"] = p.ParcelTypeDescription, ["SQdecMass"] = p.Mass, ["SQdecHeight"] = p.Height,
            ["SQdecLength"] = p.Length, ["SQdecWidth"] = p.Width, ["SQbitInactive"] = p.IsInactive, ["SQOld"] = old ?? p.ParcelType
        };

        public bool DeleteParcelType(string parcelType) => Execute("DELETE FROM tblParcelType WHERE strParcelType = @SQstrParcelType", new { SQstrParcelType = parcelType }) > 0;
    }

    /// <summary>Contract billing types (tblContractBillTypes through prContractBillTypes_*).</summary>
    public class ContractBillingTypesService : ServiceBase
    {
        private const string Map = "bitLimitOccourance=IsLimitOccurrence,intLimitOccouranceTimes=LimitOccurrenceTimes";

        public IEnumerable<ContractBillingTypesEntity> GetContractBillingType() => Query<ContractBillingTypesEntity>("SELECT * FROM tblContractBillTypes ORDER BY strContBillType", null, Map);

        public string SaveContractBill(ContractBillingTypesEntity contractBillingTypesEntity)
        {
            var fields = Fields(contractBillingTypesEntity, "strContBillType,strContBillTypeDesc,bitInactive,intChargeonFreq,intChargeonFreqType,intChargeonDay,bitChargeImmediate,bitLimitOccourance,intLimitOccouranceTimes,dteSystemDate", Map);
            if (fields["dteSystemDate"] == null) fields["dteSystemDate"] = DateTime.Now;
            Execute("prContractBillTypes_Save", fields);
            return Success;
        }

        public string ContractBillingTypeDelete(string contractBillType)
        {
            Execute("prContractBillTypes_Delete", new { strContBillType = contractBillType });
            return Success;
        }
    }

    /// <summary>What a sales item import checks against: the items and the customers.</summary>
    public class SalesItemImportService : ServiceBase
    {
        public IEnumerable<InvEntity> GetInvDataForSalesImport()
        {
            return Query<InvEntity>("SELECT strPartNumber, strDesc, intType, strStockUnit, strSellUnit, bitInvSerialType AS IsSerialType, bitInactive AS IsInactive, strBarCode, strBarCode2 FROM tblInv ORDER BY strPartNumber");
        }

        /// <summary>The customer's name (strCustDesc, as 001 frmSalesItemImport shows it) when such a customer exists, else "".</summary>
        public string GetCustomerName(string customerId) => Scalar<string>("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustID", new { SQCustID = customerId }) ?? string.Empty;
    }
}

namespace Palladium.BusinessService.Inventory
{
    /// <summary>Serial / lot number types and the dimension profiles they may use.</summary>
    public class InvSerialNumberTypeService : ServiceBase
    {
        public IEnumerable<string> GetDimensionProfiles() => Values<string>("SELECT strDimProCode FROM tblDimensionProfiles ORDER BY strDimProCode");

        public InvSerialNumberTypeEntity GetSingleInvSerialNumberType(string number)
        {
            return Single<InvSerialNumberTypeEntity>("SELECT * FROM tblInvSerialTypes WHERE strInvSerialType = @SQType", new { SQType = number });
        }
    }

    /// <summary>The advanced item search: categories, and items by stock, kind, category and text in the chosen fields.</summary>
    public class InvAdvanceSearchService : ServiceBase
    {
        public IEnumerable<string> GetInvCategoryList() => Values<string>("SELECT strCategory FROM tblInvCat ORDER BY strCategory");

        public IEnumerable<InvEntity> GetInventorySearchData(bool showInactive, bool isInStock, bool isNoStock, bool isAllItems, bool isService, string category, bool isSearchNumber, bool isSearchDesc, bool isSearchBarcode, string searchValue, bool isField1, bool isField2, bool isField3, bool isField4, bool isField5, bool isField6)
        {
            var columns = new List<string>();
            if (isSearchNumber) columns.Add("strPartNumber");
            if (isSearchDesc) columns.Add("strDesc");
            if (isSearchBarcode) { columns.Add("strBarCode"); columns.Add("strBarCode2"); }
            bool[] fields = { isField1, isField2, isField3, isField4, isField5, isField6 };
            for (int i = 0; i < fields.Length; i++)
                if (fields[i]) columns.Add("strField" + (i + 1));
            string text = columns.Count == 0 || string.IsNullOrEmpty(searchValue) ? "1 = 1" : "(" + string.Join(" OR ", columns.Select(c => c + " LIKE @SQSearch")) + ")";
            string stock = isAllItems ? "1 = 1" : isInStock ? "decSumAvail > 0" : isNoStock ? "ISNULL(decSumAvail, 0) <= 0" : "1 = 1";
            return Query<InvEntity>("SELECT * FROM tblInv WHERE " + text + " AND " + stock + " AND (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) AND (@SQService = 0 OR intType = 3) AND (ISNULL(@SQCategory, '') = '' OR strCategory = @SQCategory) ORDER BY strPartNumber",
                new { SQSearch = "%" + searchValue + "%", SQInactive = showInactive, SQService = isService, SQCategory = category }, "strDesc=Desc,bitInactive=IsInactive");
        }
    }
}

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>Courier service types (tblServiceTypes).</summary>
    public class ServiceTypesService : ServiceBase
    {
        public string AddServiceTypes(ServiceTypesEntity serviceTypesEntity)
        {
            Execute("INSERT INTO tblServiceTypes (strServiceTypeCode, strServiceTypeDesc, bitInactive) VALUES (@SQstrServiceTypeCode, @SQstrServiceTypeDesc, @SQbitInactive)",
                new { SQstrServiceTypeCode = serviceTypesEntity.ServiceTypeCode, SQstrServiceTypeDesc = serviceTypesEntity.ServiceTypeDesc, SQbitInactive = serviceTypesEntity.IsInactive });
            return Success;
        }

        public string EditServiceTypes(ServiceTypesEntity serviceTypesEntity)
        {
            Execute("UPDATE tblServiceTypes SET strServiceTypeDesc = @SQstrServiceTypeDesc, bitInactive = @SQbitInactive WHERE strServiceTypeCode = @SQstrServiceTypeCode",
                new { SQstrServiceTypeCode = serviceTypesEntity.ServiceTypeCode, SQstrServiceTypeDesc = serviceTypesEntity.ServiceTypeDesc, SQbitInactive = serviceTypesEntity.IsInactive });
            return Success;
        }

        public bool DeleteServiceTypes(string serviceTypeCode) => Execute("DELETE FROM tblServiceTypes WHERE strServiceTypeCode = @SQstrServiceTypeCode", new { SQstrServiceTypeCode = serviceTypeCode }) > 0;
    }
}
