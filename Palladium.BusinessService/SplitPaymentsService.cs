using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>Tender types a payment is split over and what was paid on a document.</summary>
    public class SplitPaymentsService : ServiceBase
    {
        internal const string TenderMap = "strName=Name,bitInActive=InActive,intDisplayOrder=DisplayOrder";

        /// <summary>
        /// Active tender types other than Split Payment itself, those of the drawer when one is
        /// given; a cash sale offers no on-account types.
        /// </summary>
        public IEnumerable<TenderTypesEntity> GetTenderTypeForSplitPayments(string pOSDrawer, bool isCashSale)
        {
            return Query<TenderTypesEntity>("SELECT tblTenderTypes.*, ISNULL((SELECT strCurrency FROM tblAccounts WHERE tblAccounts.intGLNumber = tblTenderTypes.intGLNumber), '') AS CurrencyCode FROM tblTenderTypes " +
                "WHERE ISNULL(tblTenderTypes.bitInActive, 0) = 0 AND tblTenderTypes.strName <> 'Split Payment' AND (@SQCashSale = 0 OR ISNULL(tblTenderTypes.bitAccount, 0) = 0) " +
                "AND (@SQDrawer = '' OR tblTenderTypes.strName IN (SELECT strTenderTypeName FROM tblPOSDrTenderTypes WHERE bitUsed = 1 AND strDrawerName = @SQDrawer)) ORDER BY tblTenderTypes.intDisplayOrder, tblTenderTypes.strName",
                new { SQCashSale = isCashSale, SQDrawer = pOSDrawer ?? string.Empty }, TenderMap);
        }

        public IEnumerable<InvoiceDocSplitPmtEntity> GetInvoiceDocSplitPmt(string documentNo)
        {
            return Query<InvoiceDocSplitPmtEntity>("SELECT * FROM tblInvoiceDocSplitPmt WHERE strInvDocID = @SQDocNumber", new { SQDocNumber = documentNo });
        }

        /// <summary>What the customer has paid in advance on the order (a lay-by).</summary>
        public decimal GetAdvancePaymentValue(string documentNo)
        {
            return Scalar<decimal>("SELECT ISNULL(SUM(DTL.decAmount), 0) AS AdvancePayment FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID INNER JOIN tblCustPay PAY ON DTL.lngCustPayID = PAY.lngCustPayID WHERE (HDR.strOrdDocID = @SQLaybyOrder)", new { SQLaybyOrder = documentNo });
        }

        /// <summary>The advance payments on the lay-by, summed per tender type.</summary>
        public IEnumerable<TenderTypesEntity> GetAdvancePaymentTenderTypesForLayBy(string documentNo)
        {
            return Query<TenderTypesEntity>("SELECT PAY.strPaidBy AS Name, SUM(DTL.decAmount) AS MethodAmount FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID INNER JOIN tblCustPay PAY ON DTL.lngCustPayID = PAY.lngCustPayID WHERE (HDR.strOrdDocID = @SQLaybyOrder) GROUP BY PAY.strPaidBy", new { SQLaybyOrder = documentNo });
        }

        /// <summary>The currency the GL account is kept in.</summary>
        public CurrencyEntity GetAccountCurrency(string accountNumber)
        {
            return Single<CurrencyEntity>("SELECT C.* FROM tblCurrency C INNER JOIN tblAccounts A ON A.strCurrency = C.strCurrency WHERE A.intGLNumber = @intGLNumber", new { intGLNumber = accountNumber }, CurrencyMap);
        }

        internal const string CurrencyMap = "strCurrency=CurrencyCode,strCurrName=CurrencyName,strCurrSymbol=CurrencySymbol,bitTrailingSymb=IsTrailing,strThousSymb=ThousandSymbol,strDecSymb=DecimalSymbol,intDecimals=DecimalPlaces,bitHome=IsHomeCurrency,decExcRate=ExRate";
    }
}
