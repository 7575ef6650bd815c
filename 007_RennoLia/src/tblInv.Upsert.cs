/*
 * Sends one inventory-item record to the database in a single call to the stored procedure
 * AddUpdatetblInv and returns that procedure's scalar result as an int. The method sits on the
 * partial tblInv class but takes every value from its objRecord argument, not from the instance it
 * is called on. It opens a fresh connection from staticSettings.CnnString and adds one named input
 * parameter per record property. It then runs ExecuteScalar and lets nested using blocks close the
 * command and connection. Nothing here catches exceptions, starts a transaction or retries, so any
 * SqlException goes straight to the caller.
 */
using System;
using System.Web;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;
namespace RennoLia
{
    #region tblInv Class

    public partial class tblInv
    {
        #region Public Methods
        /// <summary>
        /// Returns the first column of the first row the procedure selects, converted to int, or 0
        /// when the procedure selects no rows; what that number means is set by the procedure. A
        /// null objRecord throws NullReferenceException at the first parameter, after the
        /// connection is already open; the using block still closes it.
        /// </summary>
        public int UpserttblInv(tblInv objRecord)
        {
            // Stays 0 unless a non-null scalar comes back, so 0 also stands for the no-row case.
            int returnResult = 0;

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            // Each call opens its own connection. The using block disposes it on return or on an
            // exception, which hands it back to the ADO.NET connection pool.
            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    // With StoredProcedure, CommandText is a procedure name, and the brackets
                    // quote it as an identifier. SqlClient binds the parameters below by name, so
                    // their order does not matter. Every name must match a parameter the procedure
                    // declares, or the call fails when it executes.
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[AddUpdatetblInv]";

                    // The SqlParameter(string, object) constructor infers SqlDbType from the
                    // value's runtime type: string to NVarChar, int to Int, decimal to Decimal,
                    // bool to Bit, DateTime to DateTime. Changing a property's C# type therefore
                    // changes what is sent. A property holding C# null is treated by SqlClient as
                    // a parameter not supplied, so the procedure's default applies or the call
                    // errors; only DBNull.Value sends SQL NULL.
                    SqlParameter parametrPartNumber = new SqlParameter("@strPartNumber", objRecord.strPartNumber);
                    cmdTemp.Parameters.Add(parametrPartNumber);

                    SqlParameter parametrDesc = new SqlParameter("@strDesc", objRecord.strDesc);
                    cmdTemp.Parameters.Add(parametrDesc);

                    SqlParameter parametrType = new SqlParameter("@intType", objRecord.intType);
                    cmdTemp.Parameters.Add(parametrType);

                    SqlParameter parametrCategory = new SqlParameter("@strCategory", objRecord.strCategory);
                    cmdTemp.Parameters.Add(parametrCategory);

                    SqlParameter parametrAcctSet = new SqlParameter("@strAcctSet", objRecord.strAcctSet);
                    cmdTemp.Parameters.Add(parametrAcctSet);

                    SqlParameter parametrExpAcct = new SqlParameter("@intExpAcct", objRecord.intExpAcct);
                    cmdTemp.Parameters.Add(parametrExpAcct);

                    SqlParameter parametrCostOnPO = new SqlParameter("@decCostOnPO", objRecord.decCostOnPO);
                    cmdTemp.Parameters.Add(parametrCostOnPO);

                    SqlParameter parametrUseLPPOnPO = new SqlParameter("@bitUseLPPOnPO", objRecord.bitUseLPPOnPO);
                    cmdTemp.Parameters.Add(parametrUseLPPOnPO);

                    SqlParameter parametrReorderQty = new SqlParameter("@intReorderQty", objRecord.intReorderQty);
                    cmdTemp.Parameters.Add(parametrReorderQty);

                    SqlParameter parametrBuyUnit = new SqlParameter("@strBuyUnit", objRecord.strBuyUnit);
                    cmdTemp.Parameters.Add(parametrBuyUnit);

                    SqlParameter parametrStockUnit = new SqlParameter("@strStockUnit", objRecord.strStockUnit);
                    cmdTemp.Parameters.Add(parametrStockUnit);

                    SqlParameter parametrBuyToStock = new SqlParameter("@decBuyToStock", objRecord.decBuyToStock);
                    cmdTemp.Parameters.Add(parametrBuyToStock);

                    SqlParameter parametrAllowPriceChg = new SqlParameter("@bitAllowPriceChg", objRecord.bitAllowPriceChg);
                    cmdTemp.Parameters.Add(parametrAllowPriceChg);

                    // If the date properties are DateTime, a value outside the SQL datetime range,
                    // such as default(DateTime) in year 1, is rejected when the command executes,
                    // not when the parameter is created here.
                    SqlParameter parametrDateLastSale = new SqlParameter("@dteDateLastSale", objRecord.dteDateLastSale);
                    cmdTemp.Parameters.Add(parametrDateLastSale);

                    SqlParameter parametrLastPurchase = new SqlParameter("@dteLastPurchase", objRecord.dteLastPurchase);
                    cmdTemp.Parameters.Add(parametrLastPurchase);

                    SqlParameter parametrLastPPUnit = new SqlParameter("@decLastPPUnit", objRecord.decLastPPUnit);
                    cmdTemp.Parameters.Add(parametrLastPPUnit);

                    SqlParameter parametrLastUpdated = new SqlParameter("@dteLastUpdated", objRecord.dteLastUpdated);
                    cmdTemp.Parameters.Add(parametrLastUpdated);

                    SqlParameter parametrUseBOM = new SqlParameter("@bitUseBOM", objRecord.bitUseBOM);
                    cmdTemp.Parameters.Add(parametrUseBOM);

                    SqlParameter parametrBOMQty = new SqlParameter("@intBOMQty", objRecord.intBOMQty);
                    cmdTemp.Parameters.Add(parametrBOMQty);

                    SqlParameter parametrAddInfo = new SqlParameter("@strAddInfo", objRecord.strAddInfo);
                    cmdTemp.Parameters.Add(parametrAddInfo);

                    SqlParameter parametrInactive = new SqlParameter("@bitInactive", objRecord.bitInactive);
                    cmdTemp.Parameters.Add(parametrInactive);

                    SqlParameter parametrSumAvail = new SqlParameter("@decSumAvail", objRecord.decSumAvail);
                    cmdTemp.Parameters.Add(parametrSumAvail);

                    SqlParameter parametrSumAlloc = new SqlParameter("@decSumAlloc", objRecord.decSumAlloc);
                    cmdTemp.Parameters.Add(parametrSumAlloc);

                    SqlParameter parametrSumOnHand = new SqlParameter("@decSumOnHand", objRecord.decSumOnHand);
                    cmdTemp.Parameters.Add(parametrSumOnHand);

                    SqlParameter parametrSumValue = new SqlParameter("@decSumValue", objRecord.decSumValue);
                    cmdTemp.Parameters.Add(parametrSumValue);

                    SqlParameter parametrSumOnOrder = new SqlParameter("@decSumOnOrder", objRecord.decSumOnOrder);
                    cmdTemp.Parameters.Add(parametrSumOnOrder);

                    SqlParameter parametrSumOpenQty = new SqlParameter("@decSumOpenQty", objRecord.decSumOpenQty);
                    cmdTemp.Parameters.Add(parametrSumOpenQty);

                    SqlParameter parametrSumOpenValue = new SqlParameter("@decSumOpenValue", objRecord.decSumOpenValue);
                    cmdTemp.Parameters.Add(parametrSumOpenValue);

                    SqlParameter parametrSumValYearStart = new SqlParameter("@decSumValYearStart", objRecord.decSumValYearStart);
                    cmdTemp.Parameters.Add(parametrSumValYearStart);

                    SqlParameter parametrSumQtyYearStart = new SqlParameter("@decSumQtyYearStart", objRecord.decSumQtyYearStart);
                    cmdTemp.Parameters.Add(parametrSumQtyYearStart);

                    SqlParameter parametrSumAmtSoldYTD = new SqlParameter("@decSumAmtSoldYTD", objRecord.decSumAmtSoldYTD);
                    cmdTemp.Parameters.Add(parametrSumAmtSoldYTD);

                    SqlParameter parametrSumAmtSoldLY = new SqlParameter("@decSumAmtSoldLY", objRecord.decSumAmtSoldLY);
                    cmdTemp.Parameters.Add(parametrSumAmtSoldLY);

                    SqlParameter parametrSumQtySoldYTD = new SqlParameter("@decSumQtySoldYTD", objRecord.decSumQtySoldYTD);
                    cmdTemp.Parameters.Add(parametrSumQtySoldYTD);

                    SqlParameter parametrSumQtySoldLY = new SqlParameter("@decSumQtySoldLY", objRecord.decSumQtySoldLY);
                    cmdTemp.Parameters.Add(parametrSumQtySoldLY);

                    SqlParameter parametrSumCOGSYTD = new SqlParameter("@decSumCOGSYTD", objRecord.decSumCOGSYTD);
                    cmdTemp.Parameters.Add(parametrSumCOGSYTD);

                    SqlParameter parametrSumCOGSLY = new SqlParameter("@decSumCOGSLY", objRecord.decSumCOGSLY);
                    cmdTemp.Parameters.Add(parametrSumCOGSLY);

                    SqlParameter parametrSumNumTransYTD = new SqlParameter("@intSumNumTransYTD", objRecord.intSumNumTransYTD);
                    cmdTemp.Parameters.Add(parametrSumNumTransYTD);

                    SqlParameter parametrSumNumTransLY = new SqlParameter("@intSumNumTransLY", objRecord.intSumNumTransLY);
                    cmdTemp.Parameters.Add(parametrSumNumTransLY);

                    SqlParameter parametrAutoBuild = new SqlParameter("@bitAutoBuild", objRecord.bitAutoBuild);
                    cmdTemp.Parameters.Add(parametrAutoBuild);

                    // The six generic string fields, and later the four item segments and both bar
                    // codes, are passed as they are: nothing here trims them or checks their
                    // length.
                    SqlParameter parametrField1 = new SqlParameter("@strField1", objRecord.strField1);
                    cmdTemp.Parameters.Add(parametrField1);

                    SqlParameter parametrField2 = new SqlParameter("@strField2", objRecord.strField2);
                    cmdTemp.Parameters.Add(parametrField2);

                    SqlParameter parametrField3 = new SqlParameter("@strField3", objRecord.strField3);
                    cmdTemp.Parameters.Add(parametrField3);

                    SqlParameter parametrField4 = new SqlParameter("@strField4", objRecord.strField4);
                    cmdTemp.Parameters.Add(parametrField4);

                    SqlParameter parametrField5 = new SqlParameter("@strField5", objRecord.strField5);
                    cmdTemp.Parameters.Add(parametrField5);

                    SqlParameter parametrField6 = new SqlParameter("@strField6", objRecord.strField6);
                    cmdTemp.Parameters.Add(parametrField6);

                    SqlParameter parametrBarCode = new SqlParameter("@strBarCode", objRecord.strBarCode);
                    cmdTemp.Parameters.Add(parametrBarCode);

                    SqlParameter parametrStandardCost = new SqlParameter("@decStandardCost", objRecord.decStandardCost);
                    cmdTemp.Parameters.Add(parametrStandardCost);

                    SqlParameter parametrBinLoc = new SqlParameter("@strBinLoc", objRecord.strBinLoc);
                    cmdTemp.Parameters.Add(parametrBinLoc);

                    SqlParameter parametrItemNumConvUsed = new SqlParameter("@bitItemNumConvUsed", objRecord.bitItemNumConvUsed);
                    cmdTemp.Parameters.Add(parametrItemNumConvUsed);

                    SqlParameter parametrSellUnit = new SqlParameter("@strSellUnit", objRecord.strSellUnit);
                    cmdTemp.Parameters.Add(parametrSellUnit);

                    SqlParameter parametrSellStockUnit = new SqlParameter("@strSellStockUnit", objRecord.strSellStockUnit);
                    cmdTemp.Parameters.Add(parametrSellStockUnit);

                    SqlParameter parametrSellFromStock = new SqlParameter("@decSellFromStock", objRecord.decSellFromStock);
                    cmdTemp.Parameters.Add(parametrSellFromStock);

                    SqlParameter parametrItemSegment1 = new SqlParameter("@strItemSegment1", objRecord.strItemSegment1);
                    cmdTemp.Parameters.Add(parametrItemSegment1);

                    SqlParameter parametrItemSegment2 = new SqlParameter("@strItemSegment2", objRecord.strItemSegment2);
                    cmdTemp.Parameters.Add(parametrItemSegment2);

                    SqlParameter parametrItemSegment3 = new SqlParameter("@strItemSegment3", objRecord.strItemSegment3);
                    cmdTemp.Parameters.Add(parametrItemSegment3);

                    SqlParameter parametrItemSegment4 = new SqlParameter("@strItemSegment4", objRecord.strItemSegment4);
                    cmdTemp.Parameters.Add(parametrItemSegment4);

                    SqlParameter parametrInvNumConv = new SqlParameter("@strInvNumConv", objRecord.strInvNumConv);
                    cmdTemp.Parameters.Add(parametrInvNumConv);

                    // Two separate parameters share the InvSerialType stem, one from the
                    // bit-prefixed property and one from the str-prefixed property. Each is sent
                    // on its own, and the voucher flag and code below form a similar bit and
                    // string pair.
                    SqlParameter parametrInvSerialType = new SqlParameter("@bitInvSerialType", objRecord.bitInvSerialType);
                    cmdTemp.Parameters.Add(parametrInvSerialType);

                    SqlParameter parametrstrInvSerialType = new SqlParameter("@strInvSerialType", objRecord.strInvSerialType);
                    cmdTemp.Parameters.Add(parametrstrInvSerialType);

                    SqlParameter parametrRepairCharge = new SqlParameter("@decRepairCharge", objRecord.decRepairCharge);
                    cmdTemp.Parameters.Add(parametrRepairCharge);

                    SqlParameter parametrBarCode2 = new SqlParameter("@strBarCode2", objRecord.strBarCode2);
                    cmdTemp.Parameters.Add(parametrBarCode2);

                    SqlParameter parametrVoucherEnabled = new SqlParameter("@bitVoucherEnabled", objRecord.bitVoucherEnabled);
                    cmdTemp.Parameters.Add(parametrVoucherEnabled);

                    SqlParameter parametrstrVoucherCode = new SqlParameter("@strVoucherCode", objRecord.strVoucherCode);
                    cmdTemp.Parameters.Add(parametrstrVoucherCode);

                    SqlParameter parametrDefSaleQty = new SqlParameter("@decDefSaleQty", objRecord.decDefSaleQty);
                    cmdTemp.Parameters.Add(parametrDefSaleQty);

                    SqlParameter parametrstrExtendedDesc = new SqlParameter("@strExtendedDesc", objRecord.strExtendedDesc);
                    cmdTemp.Parameters.Add(parametrstrExtendedDesc);

                    // Eight separate extended-description flags follow, one per suffix (SI, SO,
                    // SQ, SFHQ, CR, PI, PO, PQ), and each maps to its own procedure parameter.
                    SqlParameter parametrInvExtDescOnSI = new SqlParameter("@bitInvExtDescOnSI", objRecord.bitInvExtDescOnSI);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnSI);

                    SqlParameter parametrInvExtDescOnSO = new SqlParameter("@bitInvExtDescOnSO", objRecord.bitInvExtDescOnSO);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnSO);

                    SqlParameter parametrInvExtDescOnSQ = new SqlParameter("@bitInvExtDescOnSQ", objRecord.bitInvExtDescOnSQ);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnSQ);

                    SqlParameter parametrInvExtDescOnSFHQ = new SqlParameter("@bitInvExtDescOnSFHQ", objRecord.bitInvExtDescOnSFHQ);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnSFHQ);

                    SqlParameter parametrInvExtDescOnCR = new SqlParameter("@bitInvExtDescOnCR", objRecord.bitInvExtDescOnCR);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnCR);

                    SqlParameter parametrInvExtDescOnPI = new SqlParameter("@bitInvExtDescOnPI", objRecord.bitInvExtDescOnPI);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnPI);

                    SqlParameter parametrInvExtDescOnPO = new SqlParameter("@bitInvExtDescOnPO", objRecord.bitInvExtDescOnPO);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnPO);

                    SqlParameter parametrInvExtDescOnPQ = new SqlParameter("@bitInvExtDescOnPQ", objRecord.bitInvExtDescOnPQ);
                    cmdTemp.Parameters.Add(parametrInvExtDescOnPQ);

                    SqlParameter parametrWebstoreItem = new SqlParameter("@bitWebstoreItem", objRecord.bitWebstoreItem);
                    cmdTemp.Parameters.Add(parametrWebstoreItem);
                    // This is the last parameter added. Nothing maps properties automatically, so
                    // a new column needs its own parameter here as well as a matching parameter in
                    // the procedure.
                    SqlParameter parametrSumManuf = new SqlParameter("@decSumManuf", objRecord.decSumManuf);
                    cmdTemp.Parameters.Add(parametrSumManuf);

                    // ExecuteScalar reads only the first column of the first row of the first
                    // result set and ignores everything else. It returns null when there are no
                    // rows and DBNull.Value when that cell is SQL NULL.
                    object scalarValue = cmdTemp.ExecuteScalar();

                    // Only C# null is screened out. Any other value goes to Convert.ToInt32, which
                    // accepts numeric values and numeric strings within int range (a bigint 7
                    // becomes 7, a decimal 42.0 becomes 42) and throws on anything else.
                    if (scalarValue != null)
                    {
                        returnResult = Convert.ToInt32(scalarValue);
                    }
                }
            }

            // Both using blocks have ended by this point, so the connection is already closed when
            // the value is returned.
            return returnResult;
        }



        #endregion
    }


    #endregion
}
