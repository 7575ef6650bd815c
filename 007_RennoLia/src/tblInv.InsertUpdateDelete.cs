/*
 * Writes single inventory records to SQL Server through three stored procedures. One adds a row,
 * one overwrites a row's fields and one removes a row. Each method opens its own connection from
 * staticSettings.CnnString and builds a stored-procedure command whose named parameters are copied
 * from the record passed in. It then runs the command and disposes the command and connection on
 * the way out. The methods read nothing from the instance they are called on and share no state,
 * so they can be called in any order, and each call is its own round trip. InserttblInv returns an
 * integer read back from the procedure, while UpdatetblInv and DeletetblInv return nothing.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;

/// <summary>
/// 
/// DESCRIPTION: Class to handle Inventory
/// 
/// CREATE DATE: Jan 7, 2014
/// </summary>

namespace RennoLia
{
    public partial class tblInv
    {
		/// <summary>
		/// InserttblInv: insert a new record into the tblInv table
		/// </summary>
		public int InserttblInv(tblInv objRecord)
		{
			// Stays 0 when the procedure produces no result set or no rows. Callers therefore see
			// 0 both for that case and for a procedure that really selects 0, and cannot tell the
			// two apart from this value alone.
			int RetValue = 0;
			ConnectionStringSettings SqlProv = ConfigurationManager.ConnectionStrings["ProvString"];
			// The using blocks close the connection and dispose the command even when Open, a
			// parameter read or the execute throws. No exception is caught here, so a SqlException
			// or any other failure reaches the caller unchanged.
			using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
			{
				// The connection must be open before the command executes. Because it is opened
				// before the parameters are built, a null objRecord fails at the first parameter
				// line with a NullReferenceException while the connection is already open; the
				// using block then closes it.
				cnn.Open();
				// CreateCommand ties the command to this open connection, so no separate
				// Connection assignment is needed before executing.
				using (SqlCommand cmd = cnn.CreateCommand())
				{
					cmd.CommandType = CommandType.StoredProcedure;
					// With CommandType.StoredProcedure the text is taken as a procedure name
					// rather than as SQL, and the square brackets quote it as an identifier.
					cmd.CommandText = "[AddtblInv]";
					// SqlClient binds stored-procedure parameters by name, so each name here must
					// match a parameter declared by AddtblInv, while the order of the Add calls
					// does not matter. The SqlParameter(string, object) constructor infers the SQL
					// type from the runtime type of each value. A field left null gives a
					// parameter whose value is null rather than DBNull.Value, which SQL Server
					// treats as not supplied. The procedure's declared default then applies, or
					// the call fails if that parameter has none.
					cmd.Parameters.Add(new SqlParameter("@strPartNumber", objRecord.strPartNumber));
					cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
					cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
					cmd.Parameters.Add(new SqlParameter("@strCategory", objRecord.strCategory));
					cmd.Parameters.Add(new SqlParameter("@strAcctSet", objRecord.strAcctSet));
					cmd.Parameters.Add(new SqlParameter("@intExpAcct", objRecord.intExpAcct));
					cmd.Parameters.Add(new SqlParameter("@decCostOnPO", objRecord.decCostOnPO));
					cmd.Parameters.Add(new SqlParameter("@bitUseLPPOnPO", objRecord.bitUseLPPOnPO));
					cmd.Parameters.Add(new SqlParameter("@intReorderQty", objRecord.intReorderQty));
					cmd.Parameters.Add(new SqlParameter("@strBuyUnit", objRecord.strBuyUnit));
					cmd.Parameters.Add(new SqlParameter("@strStockUnit", objRecord.strStockUnit));
					cmd.Parameters.Add(new SqlParameter("@decBuyToStock", objRecord.decBuyToStock));
					cmd.Parameters.Add(new SqlParameter("@bitAllowPriceChg", objRecord.bitAllowPriceChg));
					cmd.Parameters.Add(new SqlParameter("@dteDateLastSale", objRecord.dteDateLastSale));
					cmd.Parameters.Add(new SqlParameter("@dteLastPurchase", objRecord.dteLastPurchase));
					cmd.Parameters.Add(new SqlParameter("@decLastPPUnit", objRecord.decLastPPUnit));
					cmd.Parameters.Add(new SqlParameter("@dteLastUpdated", objRecord.dteLastUpdated));
					cmd.Parameters.Add(new SqlParameter("@bitUseBOM", objRecord.bitUseBOM));
					cmd.Parameters.Add(new SqlParameter("@intBOMQty", objRecord.intBOMQty));
					cmd.Parameters.Add(new SqlParameter("@strAddInfo", objRecord.strAddInfo));
					cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
					cmd.Parameters.Add(new SqlParameter("@decSumAvail", objRecord.decSumAvail));
					cmd.Parameters.Add(new SqlParameter("@decSumAlloc", objRecord.decSumAlloc));
					cmd.Parameters.Add(new SqlParameter("@decSumOnHand", objRecord.decSumOnHand));
					cmd.Parameters.Add(new SqlParameter("@decSumValue", objRecord.decSumValue));
					cmd.Parameters.Add(new SqlParameter("@decSumOnOrder", objRecord.decSumOnOrder));
					cmd.Parameters.Add(new SqlParameter("@decSumOpenQty", objRecord.decSumOpenQty));
					cmd.Parameters.Add(new SqlParameter("@decSumOpenValue", objRecord.decSumOpenValue));
					cmd.Parameters.Add(new SqlParameter("@decSumValYearStart", objRecord.decSumValYearStart));
					cmd.Parameters.Add(new SqlParameter("@decSumQtyYearStart", objRecord.decSumQtyYearStart));
					cmd.Parameters.Add(new SqlParameter("@decSumAmtSoldYTD", objRecord.decSumAmtSoldYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumAmtSoldLY", objRecord.decSumAmtSoldLY));
					cmd.Parameters.Add(new SqlParameter("@decSumQtySoldYTD", objRecord.decSumQtySoldYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumQtySoldLY", objRecord.decSumQtySoldLY));
					cmd.Parameters.Add(new SqlParameter("@decSumCOGSYTD", objRecord.decSumCOGSYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumCOGSLY", objRecord.decSumCOGSLY));
					cmd.Parameters.Add(new SqlParameter("@intSumNumTransYTD", objRecord.intSumNumTransYTD));
					cmd.Parameters.Add(new SqlParameter("@intSumNumTransLY", objRecord.intSumNumTransLY));
					cmd.Parameters.Add(new SqlParameter("@bitAutoBuild", objRecord.bitAutoBuild));
					cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
					cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
					cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
					cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
					cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
					cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
					cmd.Parameters.Add(new SqlParameter("@strBarCode", objRecord.strBarCode));
					cmd.Parameters.Add(new SqlParameter("@decStandardCost", objRecord.decStandardCost));
					cmd.Parameters.Add(new SqlParameter("@strBinLoc", objRecord.strBinLoc));
					cmd.Parameters.Add(new SqlParameter("@bitItemNumConvUsed", objRecord.bitItemNumConvUsed));
					cmd.Parameters.Add(new SqlParameter("@strSellUnit", objRecord.strSellUnit));
					cmd.Parameters.Add(new SqlParameter("@strSellStockUnit", objRecord.strSellStockUnit));
					cmd.Parameters.Add(new SqlParameter("@decSellFromStock", objRecord.decSellFromStock));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment1", objRecord.strItemSegment1));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment2", objRecord.strItemSegment2));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment3", objRecord.strItemSegment3));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment4", objRecord.strItemSegment4));
					cmd.Parameters.Add(new SqlParameter("@strInvNumConv", objRecord.strInvNumConv));
					cmd.Parameters.Add(new SqlParameter("@bitInvSerialType", objRecord.bitInvSerialType));
					cmd.Parameters.Add(new SqlParameter("@strInvSerialType", objRecord.strInvSerialType));
					cmd.Parameters.Add(new SqlParameter("@decRepairCharge", objRecord.decRepairCharge));
					cmd.Parameters.Add(new SqlParameter("@strBarCode2", objRecord.strBarCode2));
					cmd.Parameters.Add(new SqlParameter("@bitVoucherEnabled", objRecord.bitVoucherEnabled));
					cmd.Parameters.Add(new SqlParameter("@strVoucherCode", objRecord.strVoucherCode));
					cmd.Parameters.Add(new SqlParameter("@decDefSaleQty", objRecord.decDefSaleQty));
					cmd.Parameters.Add(new SqlParameter("@strExtendedDesc", objRecord.strExtendedDesc));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSI", objRecord.bitInvExtDescOnSI));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSO", objRecord.bitInvExtDescOnSO));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSQ", objRecord.bitInvExtDescOnSQ));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSFHQ", objRecord.bitInvExtDescOnSFHQ));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnCR", objRecord.bitInvExtDescOnCR));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPI", objRecord.bitInvExtDescOnPI));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPO", objRecord.bitInvExtDescOnPO));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPQ", objRecord.bitInvExtDescOnPQ));
					cmd.Parameters.Add(new SqlParameter("@bitWebstoreItem", objRecord.bitWebstoreItem));
					// The 75 parameters, from @strPartNumber to @decSumManuf, are the same list
					// UpdatetblInv sends. A column added to one method therefore needs a matching
					// Add line in the other.
					cmd.Parameters.Add(new SqlParameter("@decSumManuf", objRecord.decSumManuf));
					// ExecuteScalar returns the first column of the first row of the first result
					// set and ignores everything else. It returns null when there is no row, which
					// the check below leaves as the default 0.
					object result = cmd.ExecuteScalar();
					if (result != null)
					{
						// If the procedure returns a SQL NULL, the result is DBNull.Value rather
						// than null, and Convert.ToInt32 throws InvalidCastException. Other
						// numeric results are converted: a decimal 42 becomes 42, a decimal 2.5
						// rounds to even and becomes 2, and anything above Int32.MaxValue throws
						// OverflowException.
						RetValue = Convert.ToInt32(result);
					}
				}
			}
			// Whatever the procedure selected is handed back after only the integer conversion; no
			// check is made here on what that number means.
			return RetValue;
		}

		/// <summary>
		/// UpdatetblInv: update a record in the tblInv table  
		/// </summary>
		public void UpdatetblInv(tblInv objRecord)
		{
			ConnectionStringSettings SqlProv = ConfigurationManager.ConnectionStrings["ProvString"];
			// Opens a fresh connection for this single call, in the same pattern as the insert,
			// and relies on the using blocks to release it on success or failure.
			using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
			{
				cnn.Open();
				using (SqlCommand cmd = cnn.CreateCommand())
				{
					cmd.CommandType = CommandType.StoredProcedure;
					// UpdatetblInv receives every field of the record, not only the changed ones.
					// Whatever the object holds, including nulls that fall back to procedure
					// defaults, is what the procedure gets.
					cmd.CommandText = "[UpdatetblInv]";
					// Uses the same name binding and null handling as InserttblInv. strPartNumber
					// travels with the other fields, and how the procedure uses it is decided on
					// the server side.
					cmd.Parameters.Add(new SqlParameter("@strPartNumber", objRecord.strPartNumber));
					cmd.Parameters.Add(new SqlParameter("@strDesc", objRecord.strDesc));
					cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
					cmd.Parameters.Add(new SqlParameter("@strCategory", objRecord.strCategory));
					cmd.Parameters.Add(new SqlParameter("@strAcctSet", objRecord.strAcctSet));
					cmd.Parameters.Add(new SqlParameter("@intExpAcct", objRecord.intExpAcct));
					cmd.Parameters.Add(new SqlParameter("@decCostOnPO", objRecord.decCostOnPO));
					cmd.Parameters.Add(new SqlParameter("@bitUseLPPOnPO", objRecord.bitUseLPPOnPO));
					cmd.Parameters.Add(new SqlParameter("@intReorderQty", objRecord.intReorderQty));
					cmd.Parameters.Add(new SqlParameter("@strBuyUnit", objRecord.strBuyUnit));
					cmd.Parameters.Add(new SqlParameter("@strStockUnit", objRecord.strStockUnit));
					cmd.Parameters.Add(new SqlParameter("@decBuyToStock", objRecord.decBuyToStock));
					cmd.Parameters.Add(new SqlParameter("@bitAllowPriceChg", objRecord.bitAllowPriceChg));
					cmd.Parameters.Add(new SqlParameter("@dteDateLastSale", objRecord.dteDateLastSale));
					cmd.Parameters.Add(new SqlParameter("@dteLastPurchase", objRecord.dteLastPurchase));
					cmd.Parameters.Add(new SqlParameter("@decLastPPUnit", objRecord.decLastPPUnit));
					cmd.Parameters.Add(new SqlParameter("@dteLastUpdated", objRecord.dteLastUpdated));
					cmd.Parameters.Add(new SqlParameter("@bitUseBOM", objRecord.bitUseBOM));
					cmd.Parameters.Add(new SqlParameter("@intBOMQty", objRecord.intBOMQty));
					cmd.Parameters.Add(new SqlParameter("@strAddInfo", objRecord.strAddInfo));
					cmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
					cmd.Parameters.Add(new SqlParameter("@decSumAvail", objRecord.decSumAvail));
					cmd.Parameters.Add(new SqlParameter("@decSumAlloc", objRecord.decSumAlloc));
					cmd.Parameters.Add(new SqlParameter("@decSumOnHand", objRecord.decSumOnHand));
					cmd.Parameters.Add(new SqlParameter("@decSumValue", objRecord.decSumValue));
					cmd.Parameters.Add(new SqlParameter("@decSumOnOrder", objRecord.decSumOnOrder));
					cmd.Parameters.Add(new SqlParameter("@decSumOpenQty", objRecord.decSumOpenQty));
					cmd.Parameters.Add(new SqlParameter("@decSumOpenValue", objRecord.decSumOpenValue));
					cmd.Parameters.Add(new SqlParameter("@decSumValYearStart", objRecord.decSumValYearStart));
					cmd.Parameters.Add(new SqlParameter("@decSumQtyYearStart", objRecord.decSumQtyYearStart));
					cmd.Parameters.Add(new SqlParameter("@decSumAmtSoldYTD", objRecord.decSumAmtSoldYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumAmtSoldLY", objRecord.decSumAmtSoldLY));
					cmd.Parameters.Add(new SqlParameter("@decSumQtySoldYTD", objRecord.decSumQtySoldYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumQtySoldLY", objRecord.decSumQtySoldLY));
					cmd.Parameters.Add(new SqlParameter("@decSumCOGSYTD", objRecord.decSumCOGSYTD));
					cmd.Parameters.Add(new SqlParameter("@decSumCOGSLY", objRecord.decSumCOGSLY));
					cmd.Parameters.Add(new SqlParameter("@intSumNumTransYTD", objRecord.intSumNumTransYTD));
					cmd.Parameters.Add(new SqlParameter("@intSumNumTransLY", objRecord.intSumNumTransLY));
					cmd.Parameters.Add(new SqlParameter("@bitAutoBuild", objRecord.bitAutoBuild));
					cmd.Parameters.Add(new SqlParameter("@strField1", objRecord.strField1));
					cmd.Parameters.Add(new SqlParameter("@strField2", objRecord.strField2));
					cmd.Parameters.Add(new SqlParameter("@strField3", objRecord.strField3));
					cmd.Parameters.Add(new SqlParameter("@strField4", objRecord.strField4));
					cmd.Parameters.Add(new SqlParameter("@strField5", objRecord.strField5));
					cmd.Parameters.Add(new SqlParameter("@strField6", objRecord.strField6));
					cmd.Parameters.Add(new SqlParameter("@strBarCode", objRecord.strBarCode));
					cmd.Parameters.Add(new SqlParameter("@decStandardCost", objRecord.decStandardCost));
					cmd.Parameters.Add(new SqlParameter("@strBinLoc", objRecord.strBinLoc));
					cmd.Parameters.Add(new SqlParameter("@bitItemNumConvUsed", objRecord.bitItemNumConvUsed));
					cmd.Parameters.Add(new SqlParameter("@strSellUnit", objRecord.strSellUnit));
					cmd.Parameters.Add(new SqlParameter("@strSellStockUnit", objRecord.strSellStockUnit));
					cmd.Parameters.Add(new SqlParameter("@decSellFromStock", objRecord.decSellFromStock));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment1", objRecord.strItemSegment1));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment2", objRecord.strItemSegment2));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment3", objRecord.strItemSegment3));
					cmd.Parameters.Add(new SqlParameter("@strItemSegment4", objRecord.strItemSegment4));
					cmd.Parameters.Add(new SqlParameter("@strInvNumConv", objRecord.strInvNumConv));
					cmd.Parameters.Add(new SqlParameter("@bitInvSerialType", objRecord.bitInvSerialType));
					cmd.Parameters.Add(new SqlParameter("@strInvSerialType", objRecord.strInvSerialType));
					cmd.Parameters.Add(new SqlParameter("@decRepairCharge", objRecord.decRepairCharge));
					cmd.Parameters.Add(new SqlParameter("@strBarCode2", objRecord.strBarCode2));
					cmd.Parameters.Add(new SqlParameter("@bitVoucherEnabled", objRecord.bitVoucherEnabled));
					cmd.Parameters.Add(new SqlParameter("@strVoucherCode", objRecord.strVoucherCode));
					cmd.Parameters.Add(new SqlParameter("@decDefSaleQty", objRecord.decDefSaleQty));
					cmd.Parameters.Add(new SqlParameter("@strExtendedDesc", objRecord.strExtendedDesc));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSI", objRecord.bitInvExtDescOnSI));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSO", objRecord.bitInvExtDescOnSO));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSQ", objRecord.bitInvExtDescOnSQ));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnSFHQ", objRecord.bitInvExtDescOnSFHQ));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnCR", objRecord.bitInvExtDescOnCR));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPI", objRecord.bitInvExtDescOnPI));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPO", objRecord.bitInvExtDescOnPO));
					cmd.Parameters.Add(new SqlParameter("@bitInvExtDescOnPQ", objRecord.bitInvExtDescOnPQ));
					cmd.Parameters.Add(new SqlParameter("@bitWebstoreItem", objRecord.bitWebstoreItem));
					cmd.Parameters.Add(new SqlParameter("@decSumManuf", objRecord.decSumManuf));
					// The affected-row count from ExecuteNonQuery is discarded, so an update that
					// touches no rows returns normally. Only an error raised by the procedure or
					// by the connection reaches the caller.
					cmd.ExecuteNonQuery();
				}
			}
		}

		/// <summary>
		/// DeletetblInv: delete a record in the tblInv table  
		/// </summary>
		public void DeletetblInv(tblInv objRecord)
		{
			ConnectionStringSettings SqlProv = ConfigurationManager.ConnectionStrings["ProvString"];
			// Follows the same connection and disposal pattern as the other two methods, one
			// connection per call.
			using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
			{
				// As in the insert, a null objRecord is only detected at the parameter line after
				// the connection has opened, and the using block closes it on the way out.
				cnn.Open();
				using (SqlCommand cmd = cnn.CreateCommand())
				{
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.CommandText = "[DeletetblInv]";
					// Only the part number is sent, so every other field of objRecord is ignored.
					// A record with just strPartNumber filled in is enough for this call.
					cmd.Parameters.Add(new SqlParameter("@strPartNumber", objRecord.strPartNumber));
					// As with the update, the row count is dropped, so deleting a part number that
					// has no row completes without any signal to the caller.
					cmd.ExecuteNonQuery();
				}
			}
		}

	}
}
