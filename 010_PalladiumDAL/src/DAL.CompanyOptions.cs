/*
 * Loads the company option settings by running the stored procedure prCompanyOptions_SelectAll and
 * turning each returned row into a CompanyOptions object, then returns those objects as a list.
 * Columns are read by name, so the column names the procedure returns must match the strings here
 * exactly. Bit columns become booleans and decimal columns become decimals. Integer columns go
 * through General.SafeGetInt32 with a fallback of 0, and string columns go through
 * General.SafeGetString. The connection comes from General.OpenConnection with the class's
 * _connectionString field, and the using blocks dispose it. If anything fails,
 * General.CloseConnection is called and the exception is rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;


namespace Palladium.DAL
{
    public partial class DAL
    {
        #region CompanyOptions
        /// <summary>
        /// Returns one CompanyOptions per result row, in the order the procedure returns them. When
        /// the procedure returns no rows, the result is an empty list, not null. Nothing is cached,
        /// so every call opens a new connection and reads everything again. Callers that want a
        /// single settings object have to pick it from the list themselves.
        /// </summary>
        public List<CompanyOptions> CompanyOptions_SelectAll()
        {
            // One try covers the whole sequence of connecting, executing, reading and mapping. A
            // failure to open the connection, a missing column or a failed type conversion on any
            // single value all end in the same catch block.
            try
            {
                // ExecuteReader below is called with no Open call on this connection.
                // General.OpenConnection must therefore hand back a connection that is already
                // open. The using block disposes the connection whether the method returns
                // normally or throws.
                using (SqlConnection _SqlConnection = General.OpenConnection(_connectionString))
                {
                    // The command text is only the procedure name, and no parameters are added.
                    // Which rows come back is decided entirely inside the procedure, not by
                    // anything passed from here.
                    using (SqlCommand _SqlCommand = new SqlCommand("prCompanyOptions_SelectAll", _SqlConnection))
                    {
                        // Without this setting, the command text would be treated as SQL text
                        // rather than as the name of a stored procedure.
                        _SqlCommand.CommandType = CommandType.StoredProcedure;
                        // The reader has no using block of its own. After a normal pass it is
                        // closed explicitly once the loop ends. It is opened with the default
                        // CommandBehavior, so every column can be read by ordinal in any order
                        // within a row.
                        SqlDataReader _Reader = _SqlCommand.ExecuteReader();
                        // The list is created before any row is read. A result set with zero rows
                        // therefore still returns an empty list, not null.
                        List<CompanyOptions> _ListCompanyOptions = new List<CompanyOptions>();
                        // Each call to Read moves to the next row and returns false after the last
                        // one. Each pass builds a new, independent object, so two identical rows
                        // produce two separate list entries; duplicates are not merged or checked.
                        while (_Reader.Read())
                        {
                            // Every assignment below follows the same pattern. GetOrdinal finds
                            // the column by name and throws IndexOutOfRangeException if the
                            // procedure no longer returns that column. A typed getter then
                            // converts the value into the property's type. Adding a property here
                            // needs a matching column in the procedure's result set.
                            CompanyOptions o = new CompanyOptions();
                            // GetBoolean reads a SQL bit value and throws when the value is NULL.
                            // Every column read this way must therefore be non-null in every row.
                            // The same rule applies to each GetBoolean line that follows.
                            o.blnAddSignature = _Reader.GetBoolean(_Reader.GetOrdinal("bitAddSignature"));
                            o.blnAirAllowDocumentCrediting = _Reader.GetBoolean(_Reader.GetOrdinal("bitAirAllowDocumentCrediting"));
                            o.blnAPAllowProcessTotal = _Reader.GetBoolean(_Reader.GetOrdinal("bitAPAllowProcessTotal"));
                            o.blnAPAutoPrintInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitAPAutoPrintInv"));
                            o.blnAPClearDocs = _Reader.GetBoolean(_Reader.GetOrdinal("bitAPClearDocs"));
                            // Integer values go through General.SafeGetInt32. If it returns null,
                            // 0 is stored. Otherwise the helper is called a second time on the
                            // same ordinal and that result is stored. For example, a NULL column
                            // gives 0 and a column holding 3 gives 3. This column has a bit prefix
                            // but is read with the integer helper into an int-prefixed property,
                            // and the ARDefDept and AutoApplyCreditNotes reads below do the same.
                            // Any change to how these columns are returned has to stay readable by
                            // that helper.
                            o.intAPDefDept = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitAPDefDept")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitAPDefDept"));
                            o.blnAPPmtRequiresApprovals = _Reader.GetBoolean(_Reader.GetOrdinal("bitAPPmtRequiresApprovals"));
                            o.blnARAllowProcessTotal = _Reader.GetBoolean(_Reader.GetOrdinal("bitARAllowProcessTotal"));
                            o.blnARAutoPrintInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitARAutoPrintInv"));
                            o.blnARClearDocs = _Reader.GetBoolean(_Reader.GetOrdinal("bitARClearDocs"));
                            o.blnARCompoundedInt = _Reader.GetBoolean(_Reader.GetOrdinal("bitARCompoundedInt"));
                            o.intARDefDept = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitARDefDept")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitARDefDept"));
                            o.blnARDefSP = _Reader.GetBoolean(_Reader.GetOrdinal("bitARDefSP"));
                            o.blnARDelAdvSO = _Reader.GetBoolean(_Reader.GetOrdinal("bitARDelAdvSO"));
                            o.blnARIncludeOpenOrdersInCreditLimit = _Reader.GetBoolean(_Reader.GetOrdinal("bitARIncludeOpenOrdersInCreditLimit"));
                            // The column name string here starts with bln, not bit. GetOrdinal
                            // looks it up exactly as written, so this string has to change
                            // together with the column alias the procedure returns.
                            o.blnARRequestVAT = _Reader.GetBoolean(_Reader.GetOrdinal("blnARRequestVAT"));
                            o.blnARSalesPersonLevel = _Reader.GetBoolean(_Reader.GetOrdinal("bitARSalesPersonLevel"));
                            o.blnARShowPricesDAPrint = _Reader.GetBoolean(_Reader.GetOrdinal("bitARShowPricesDAPrint"));
                            o.blnARShowPricesDAProcess = _Reader.GetBoolean(_Reader.GetOrdinal("bitARShowPricesDAProcess"));
                            o.blnARSplitPmtOnCOD = _Reader.GetBoolean(_Reader.GetOrdinal("bitARSplitPmtOnCOD"));
                            o.intAutoApplyCreditNotes = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitAutoApplyCreditNotes")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("bitAutoApplyCreditNotes"));
                            o.blnAutoInvokeDA = _Reader.GetBoolean(_Reader.GetOrdinal("bitAutoInvokeDA"));
                            o.blnAutoInvokeGRV = _Reader.GetBoolean(_Reader.GetOrdinal("bitAutoInvokeGRV"));
                            o.blnAutoSMSInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitAutoSMSInv"));
                            // The column name string is butAutoSMSQu, and GetOrdinal looks it up
                            // exactly as written. Renaming it on only one side, here or in the
                            // procedure, makes the lookup throw and aborts the whole load.
                            o.blnAutoSMSQu = _Reader.GetBoolean(_Reader.GetOrdinal("butAutoSMSQu"));
                            o.blnAutoSMSSO = _Reader.GetBoolean(_Reader.GetOrdinal("bitAutoSMSSO"));
                            o.blnBlockDesc = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockDesc"));
                            o.blnBlockDescP = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockDescP"));
                            o.blnBlockOnOverdueORDConvert = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockOnOverdueORDConvert"));
                            o.blnBlockOrigInvReprint = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockOrigInvReprint"));
                            o.blnBlockUnit = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockUnit"));
                            o.blnBlockUnitP = _Reader.GetBoolean(_Reader.GetOrdinal("bitBlockUnitP"));
                            o.blnCentersPOS = _Reader.GetBoolean(_Reader.GetOrdinal("bitCentersPOS"));
                            o.blnCreditRequestActive = _Reader.GetBoolean(_Reader.GetOrdinal("bitCreditRequestActive"));
                            o.blnCurrencyHasDecimal = _Reader.GetBoolean(_Reader.GetOrdinal("bitCurrencyHasDecimal"));
                            o.blnDisableAirtime = _Reader.GetBoolean(_Reader.GetOrdinal("bitDisableAirtime"));
                            o.blnDSAutoPrintInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitDSAutoPrintInv"));
                            o.blnDSValidateDailySales = _Reader.GetBoolean(_Reader.GetOrdinal("bitDSValidateDailySales"));
                            o.blnFHQRequireApproval = _Reader.GetBoolean(_Reader.GetOrdinal("bitFHQRequireApproval"));
                            o.blnGRVBlindReceive = _Reader.GetBoolean(_Reader.GetOrdinal("bitGRVBlindReceive"));
                            o.blnHighPriority = _Reader.GetBoolean(_Reader.GetOrdinal("bitHighPriority"));
                            o.blnInvAdjustWHTransferCost = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvAdjustWHTransferCost"));
                            o.blnInvExtDescOnCR = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnCR"));
                            o.blnInvExtDescOnPI = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnPI"));
                            o.blnInvExtDescOnPO = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnPO"));
                            o.blnInvExtDescOnPQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnPQ"));
                            o.blnInvExtDescOnSFHQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnSFHQ"));
                            o.blnInvExtDescOnSI = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnSI"));
                            o.blnInvExtDescOnSO = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnSO"));
                            o.blnInvExtDescOnSQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvExtDescOnSQ"));
                            o.blnInvImgOnCR = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnCR"));
                            o.blnInvImgOnPI = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnPI"));
                            o.blnInvImgOnPO = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnPO"));
                            o.blnInvImgOnPQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnPQ"));
                            o.blnInvImgOnSFHQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnSFHQ"));
                            o.blnInvImgOnSI = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnSI"));
                            o.blnInvImgOnSO = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnSO"));
                            o.blnInvImgOnSQ = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvImgOnSQ"));
                            o.blnInvLotsOverUnder = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvLotsOverUnder"));
                            o.blnInvPay = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvPay"));
                            o.blnInvRec = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvRec"));
                            o.blnInvSessOnly = _Reader.GetBoolean(_Reader.GetOrdinal("bitInvSessOnly"));
                            o.blnItemNumConvActive = _Reader.GetBoolean(_Reader.GetOrdinal("bitItemNumConvActive"));
                            o.blnJELinked = _Reader.GetBoolean(_Reader.GetOrdinal("bitJELinked"));
                            o.blnNegInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitNegInv"));
                            o.blnNegInvMovingAvg = _Reader.GetBoolean(_Reader.GetOrdinal("bitNegInvMovingAvg"));
                            o.blnNonIntegrated = _Reader.GetBoolean(_Reader.GetOrdinal("bitNonIntegrated"));
                            o.blnNonIntegratedChanged = _Reader.GetBoolean(_Reader.GetOrdinal("bitNonIntegratedChanged"));
                            o.blnOverCreditLimitConvert = _Reader.GetBoolean(_Reader.GetOrdinal("bitOverCreditLimitConvert"));
                            o.blnPCAllocPerc = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCAllocPerc"));
                            o.blnPCInvAdj = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCInvAdj"));
                            o.blnPCJournal = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCJournal"));
                            o.blnPCPurch = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCPurch"));
                            o.blnPCRecPayJnl = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCRecPayJnl"));
                            o.blnPCSales = _Reader.GetBoolean(_Reader.GetOrdinal("bitPCSales"));
                            o.blnPOSEnableCenters = _Reader.GetBoolean(_Reader.GetOrdinal("bitPOSEnableCenters"));
                            o.blnPOSEnableUDF = _Reader.GetBoolean(_Reader.GetOrdinal("bitPOSEnableUDF"));
                            o.blnPOSEnableUpsell = _Reader.GetBoolean(_Reader.GetOrdinal("bitPOSEnableUpsell"));
                            o.blnProjAllowPostInactive = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjAllowPostInactive"));
                            o.blnProjDelAdvice = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjDelAdvice"));
                            o.blnProjFHQuotes = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjFHQuotes"));
                            o.blnProjGRV = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjGRV"));
                            o.blnProjJournal = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjJournal"));
                            o.blnProjPurch = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjPurch"));
                            o.blnProjRecPayJnl = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjRecPayJnl"));
                            o.blnProjSales = _Reader.GetBoolean(_Reader.GetOrdinal("bitProjSales"));
                            o.blnQSUseMarkup = _Reader.GetBoolean(_Reader.GetOrdinal("bitQSUseMarkup"));
                            o.blnReadReceipt = _Reader.GetBoolean(_Reader.GetOrdinal("bitReadReceipt"));
                            o.blnSendDirect = _Reader.GetBoolean(_Reader.GetOrdinal("bitSendDirect"));
                            o.blnSendOutlook = _Reader.GetBoolean(_Reader.GetOrdinal("bitSendOutlook"));
                            o.blnSessionFuture = _Reader.GetBoolean(_Reader.GetOrdinal("bitSessionFuture"));
                            o.blnSMSAuto = _Reader.GetBoolean(_Reader.GetOrdinal("bitSMSAuto"));
                            o.blnSMTPAuth = _Reader.GetBoolean(_Reader.GetOrdinal("bitSMTPAuth"));
                            o.blnSMTPRequireSSL = _Reader.GetBoolean(_Reader.GetOrdinal("bitSMTPRequireSSL"));
                            o.blnSortInvDesc = _Reader.GetBoolean(_Reader.GetOrdinal("bitSortInvDesc"));
                            o.blnStockTakeMethod = _Reader.GetBoolean(_Reader.GetOrdinal("bitStockTakeMethod"));
                            o.blnTransFuture = _Reader.GetBoolean(_Reader.GetOrdinal("bitTransFuture"));
                            o.blnUDFinCat = _Reader.GetBoolean(_Reader.GetOrdinal("bitUDFinCat"));
                            o.blnUseCredit = _Reader.GetBoolean(_Reader.GetOrdinal("bitUseCredit"));
                            o.blnVendStockCodes = _Reader.GetBoolean(_Reader.GetOrdinal("bitVendStockCodes"));
                            o.blnWHAutoAssignPT = _Reader.GetBoolean(_Reader.GetOrdinal("bitWHAutoAssignPT"));
                            o.blnWHAutoPrintInv = _Reader.GetBoolean(_Reader.GetOrdinal("bitWHAutoPrintInv"));
                            o.blnWithholdingTaxAP = _Reader.GetBoolean(_Reader.GetOrdinal("bitWithholdingTaxAP"));
                            o.blnWithholdingTaxAR = _Reader.GetBoolean(_Reader.GetOrdinal("bitWithholdingTaxAR"));
                            // GetDecimal reads the SQL decimal value as a .NET decimal. Like
                            // GetBoolean, it throws when the value is NULL, so these six decimal
                            // columns need a value in every row. There is no 0 fallback for them
                            // as there is for the integers.
                            o.decARMinValueForVAT = _Reader.GetDecimal(_Reader.GetOrdinal("decARMinValueForVAT"));
                            o.decCreditAmt = _Reader.GetDecimal(_Reader.GetOrdinal("decCreditAmt"));
                            o.decCreditBlockSILimit = _Reader.GetDecimal(_Reader.GetOrdinal("decCreditBlockSILimit"));
                            o.decCreditBlockSOLimit = _Reader.GetDecimal(_Reader.GetOrdinal("decCreditBlockSOLimit"));
                            o.decQSPct = _Reader.GetDecimal(_Reader.GetOrdinal("decQSPct"));
                            o.decRecIntRate = _Reader.GetDecimal(_Reader.GetOrdinal("decRecIntRate"));
                            // From here to the end of the integer block, every int property uses
                            // the same null-to-0 pattern. A stored 0 therefore cannot be told
                            // apart from a NULL in the source row. A NULL intSMTPPort, for
                            // example, arrives as port 0, and a NULL intReportTimeout arrives as
                            // 0.
                            o.intAirProvider = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAirProvider")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAirProvider"));
                            o.intAPAuthReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPAuthReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPAuthReq"));
                            o.intAPCreateReturn = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPCreateReturn")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPCreateReturn"));
                            o.intAPOverReceiving = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPOverReceiving")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPOverReceiving"));
                            o.intAPPartDeliveries = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPPartDeliveries")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPPartDeliveries"));
                            o.intAPRefChk = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPRefChk")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPRefChk"));
                            o.intAPRefReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPRefReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intAPRefReq"));
                            o.intARAuthReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intARAuthReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intARAuthReq"));
                            o.intARCreateReturn = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intARCreateReturn")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intARCreateReturn"));
                            o.intBlockOnOverdueINV = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intBlockOnOverdueINV")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intBlockOnOverdueINV"));
                            o.intBlockOnOverdueORD = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intBlockOnOverdueORD")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intBlockOnOverdueORD"));
                            o.intCNReasonReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intCNReasonReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intCNReasonReq"));
                            // Like the other integers, intDecimalQuantity becomes 0 when the
                            // column is NULL, so code that uses it must accept 0 as a possible
                            // value.
                            o.intDecimalQuantity = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDecimalQuantity")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDecimalQuantity"));
                            o.intDefUpdateBank = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDefUpdateBank")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDefUpdateBank"));
                            o.intDepreciationCalculationMethod = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDepreciationCalculationMethod")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intDepreciationCalculationMethod"));
                            o.intGLMode = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGLMode")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGLMode"));
                            o.intGPCalcInvLevel = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGPCalcInvLevel")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGPCalcInvLevel"));
                            o.intGPCalcLPP = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGPCalcLPP")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intGPCalcLPP"));
                            o.intOverCreditLimit = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intOverCreditLimit")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intOverCreditLimit"));
                            // The segment character counts for the pay code and receipt code
                            // conventions are read here. The matching character type strings are
                            // read further down. Each is a separate column, and nothing in this
                            // method checks that they agree with each other.
                            o.intPayCodeConSeg1CharCount = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConSeg1CharCount")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConSeg1CharCount"));
                            o.intPayCodeConSeg2CharCount = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConSeg2CharCount")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConSeg2CharCount"));
                            o.intPayCodeConvention = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConvention")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayCodeConvention"));
                            o.intPayPeriod1 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod1")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod1"));
                            o.intPayPeriod2 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod2")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod2"));
                            o.intPayPeriod3 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod3")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPayPeriod3"));
                            o.intPDepartmentReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPDepartmentReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPDepartmentReq"));
                            o.intPOSAuthReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPOSAuthReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intPOSAuthReq"));
                            o.intProcessDocs = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intProcessDocs")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intProcessDocs"));
                            o.intProcessDocsP = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intProcessDocsP")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intProcessDocsP"));
                            o.intRDepartmentReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRDepartmentReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRDepartmentReq"));
                            o.intRecCodeConSeg1CharCount = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConSeg1CharCount")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConSeg1CharCount"));
                            o.intRecCodeConSeg2CharCount = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConSeg2CharCount")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConSeg2CharCount"));
                            o.intRecCodeConvention = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConvention")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecCodeConvention"));
                            o.intRecPeriod1 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod1")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod1"));
                            o.intRecPeriod2 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod2")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod2"));
                            o.intRecPeriod3 = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod3")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRecPeriod3"));
                            o.intRefChk = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRefChk")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRefChk"));
                            o.intRefReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRefReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intRefReq"));
                            // Both report timeout values fall back to 0 on NULL. This method gives
                            // them no other default, so code that uses them must handle 0 as well.
                            o.intReportTimeout = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReportTimeout")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReportTimeout"));
                            o.intReportTimeoutVPN = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReportTimeoutVPN")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReportTimeoutVPN"));
                            o.intReqPay = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReqPay")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReqPay"));
                            o.intReqRec = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReqRec")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intReqRec"));
                            o.intSalesPersonReq = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSalesPersonReq")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSalesPersonReq"));
                            o.intSMTPPort = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSMTPPort")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSMTPPort"));
                            o.intSpellMode = General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSpellMode")) == null ? 0 : General.SafeGetInt32(_Reader, _Reader.GetOrdinal("intSpellMode"));
                            // String columns go through General.SafeGetString, and this method
                            // adds no fallback. Whatever that helper returns for a NULL column is
                            // stored in the property unchanged.
                            o.strAirAccNo = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAirAccNo"));
                            o.strAirKey = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAirKey"));
                            // strAirPassword, like strSMTPPwd further down, is copied into the
                            // object exactly as the helper returns it. This method does no
                            // decoding, masking or other transformation on either value.
                            o.strAirPassword = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAirPassword"));
                            o.strAirURL = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAirURL"));
                            o.strAirUsername = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAirUsername"));
                            o.strAutoINV = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoINV"));
                            o.strAutoPI = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoPI"));
                            o.strAutoPO = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoPO"));
                            o.strAutoQU = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoQU"));
                            o.strAutoRQ = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoRQ"));
                            o.strAutoSMSInv = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoSMSInv"));
                            o.strAutoSMSQu = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoSMSQu"));
                            o.strAutoSMSSO = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoSMSSO"));
                            o.strAutoSO = General.SafeGetString(_Reader, _Reader.GetOrdinal("strAutoSO"));
                            o.strEmailFrom = General.SafeGetString(_Reader, _Reader.GetOrdinal("strEmailFrom"));
                            o.strFHQPricelist = General.SafeGetString(_Reader, _Reader.GetOrdinal("strFHQPricelist"));
                            // The four code convention type strings are read separately from their
                            // integer character counts above. Each property mirrors exactly one
                            // column, so a new segment needs both a column and an assignment here.
                            o.strPayCodeConSeg1CharType = General.SafeGetString(_Reader, _Reader.GetOrdinal("strPayCodeConSeg1CharType"));
                            o.strPayCodeConSeg2CharType = General.SafeGetString(_Reader, _Reader.GetOrdinal("strPayCodeConSeg2CharType"));
                            o.strRecCodeConSeg1CharType = General.SafeGetString(_Reader, _Reader.GetOrdinal("strRecCodeConSeg1CharType"));
                            o.strRecCodeConSeg2CharType = General.SafeGetString(_Reader, _Reader.GetOrdinal("strRecCodeConSeg2CharType"));
                            o.strSMTP = General.SafeGetString(_Reader, _Reader.GetOrdinal("strSMTP"));
                            o.strSMTPPwd = General.SafeGetString(_Reader, _Reader.GetOrdinal("strSMTPPwd"));
                            o.strSMTPUser = General.SafeGetString(_Reader, _Reader.GetOrdinal("strSMTPUser"));
                            // The object is added only after every column in the row has been
                            // read. If one conversion fails partway through a row, that row never
                            // reaches the list, and the exception ends the whole call. The caller
                            // never receives a partial list.
                            _ListCompanyOptions.Add(o);
                        }
                        // Closing the reader here frees the result set before the command and
                        // connection are disposed by the enclosing using blocks.
                        _Reader.Close();
                        _Reader = null;
                        // Returning from inside the using blocks disposes the command and then the
                        // connection on the way out. The list holds only plain CompanyOptions
                        // objects with no link to the reader or connection, so it stays usable
                        // after they are gone.
                        return _ListCompanyOptions;
                    }
                }
            }
            catch (Exception ex)
            {
                // On any failure, General.CloseConnection is called before the exception leaves
                // this method. It takes no arguments, so it does not receive the local connection.
                // That connection is disposed separately by its using block as the exception
                // passes out of it.
                General.CloseConnection();
                // The caught exception is thrown again, so callers see the failure from opening,
                // executing or mapping. They must handle it themselves, because this method has no
                // fallback result and never returns an empty or default list on error.
                throw ex;
            }
        }
        #endregion
    }
}
