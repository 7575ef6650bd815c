/*
 * Runs the inventory stored procedures and turns each result row into an Inv object. Inv_Select
 * keeps only the first row of prInv_Select. Inv_SelectAll and Inventory_SelectAll collect every
 * row into a list. All three pass the open reader to ReadInvRecord, which copies the row's columns
 * by name. The includeManuf flag is true for the prInv procedures and false for
 * prInventory_SelectAll, so only the first two read decSumManuf. On any exception each method
 * calls General.CloseConnection and rethrows.
 */
namespace Palladium.DAL{
      using System;
      using System.Data;
      using System.Data.SqlClient;
      using System.Collections.Generic;
  
    public partial class DAL{
      
      /// <summary>
      /// Looks up one item by part number. When the procedure returns no row, the result is a newly
      /// constructed Inv rather than null, so callers cannot test for null to detect a missing
      /// part.
      /// </summary>
      public Palladium.DAL.Inv Inv_Select(string strPartNumber){
          try{
              using (SqlConnection connection = General.OpenConnection(_connectionString)){
                  using (SqlCommand command = new SqlCommand("prInv_Select", connection)){
                      command.CommandType = CommandType.StoredProcedure;
                      command.Parameters.AddWithValue("strPartNumber", strPartNumber);
                      SqlDataReader reader = command.ExecuteReader();
                      // Read() moves the reader onto the first row, which ReadInvRecord needs
                      // before it can read any column. Rows after the first are ignored.
                      // includeManuf is true, so this result set must contain a decSumManuf
                      // column.
                      Palladium.DAL.Inv item = reader.Read() ? ReadInvRecord(reader, true) : new Palladium.DAL.Inv();
                      return item;
                  }
              }
          }
          catch (Exception ex){
              // The using blocks already dispose the local command and connection when an
              // exception leaves them. General.CloseConnection is called as well before the
              // exception goes back to the caller.
              General.CloseConnection();
              throw ex;
          }
      }
      
      
      /// <summary>
      /// Returns every row from prInv_SelectAll in the order the reader yields them. A result with
      /// no rows gives an empty list, not null.
      /// </summary>
      public List<Palladium.DAL.Inv> Inv_SelectAll(){
          try{
              using (SqlConnection connection = General.OpenConnection(_connectionString)){
                  using (SqlCommand command = new SqlCommand("prInv_SelectAll", connection)){
                      command.CommandType = CommandType.StoredProcedure;
                      SqlDataReader reader = command.ExecuteReader();
                      List<Palladium.DAL.Inv> items = new List<Palladium.DAL.Inv>();
                      while (reader.Read()){
                          // includeManuf is true here, so every row must carry decSumManuf or
                          // GetOrdinal throws.
                          items.Add(ReadInvRecord(reader, true));
                      }
                      // The reader is closed explicitly before returning. The connection is then
                      // disposed when the using block exits.
                      reader.Close();
                      return items;
                  }
              }
          }
          catch (Exception ex){
              General.CloseConnection();
              throw ex;
          }
      }
      
      
      /// <summary>
      /// Same steps as Inv_SelectAll, but it calls prInventory_SelectAll and passes includeManuf as
      /// false. That result set may therefore lack decSumManuf, and each returned item keeps
      /// whatever decSumManuf value a new Inv has.
      /// </summary>
      public List<Palladium.DAL.Inv> Inventory_SelectAll(){
          try{
              using (SqlConnection connection = General.OpenConnection(_connectionString)){
                  using (SqlCommand command = new SqlCommand("prInventory_SelectAll", connection)){
                      command.CommandType = CommandType.StoredProcedure;
                      SqlDataReader reader = command.ExecuteReader();
                      List<Palladium.DAL.Inv> items = new List<Palladium.DAL.Inv>();
                      while (reader.Read()){
                          items.Add(ReadInvRecord(reader, false));
                      }
                      reader.Close();
                      return items;
                  }
              }
          }
          catch (Exception ex){
              General.CloseConnection();
              throw ex;
          }
      }
      
      
      /// <summary>
      /// Copies the current row into a new Inv. The reader must already sit on a row, meaning
      /// Read() returned true. Columns are found by name through GetOrdinal, so their order in the
      /// result set does not matter. Every name used here must exist, however, or GetOrdinal throws
      /// IndexOutOfRangeException.
      /// </summary>
      private static Palladium.DAL.Inv ReadInvRecord(SqlDataReader reader, bool includeManuf){
          Palladium.DAL.Inv item = new Palladium.DAL.Inv();
          item.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
          item.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
          // The 'as short?' cast gives null for DBNull and for any value that is not a boxed
          // Int16. For example, a smallint 3 becomes 3, but an int 3 becomes null instead of
          // raising an error.
          item.intType = reader.GetValue(reader.GetOrdinal("intType")) as short?;
          item.strCategory = General.SafeGetString(reader, reader.GetOrdinal("strCategory"));
          item.intExpAcct = General.SafeGetString(reader, reader.GetOrdinal("intExpAcct"));
          // GetDecimal and GetBoolean throw on a database NULL. Every column read directly this
          // way must therefore be non-null in the result set.
          item.decCostOnPO = reader.GetDecimal(reader.GetOrdinal("decCostOnPO"));
          item.bitUseLPPOnPO = reader.GetBoolean(reader.GetOrdinal("bitUseLPPOnPO"));
          // SafeGetInt32 returns a nullable value, and '?? 0' stores 0 when it comes back null. So
          // a NULL reorder quantity reads as 0.
          item.intReorderQty = General.SafeGetInt32(reader, reader.GetOrdinal("intReorderQty")) ?? 0;
          item.strBuyUnit = General.SafeGetString(reader, reader.GetOrdinal("strBuyUnit"));
          item.strStockUnit = General.SafeGetString(reader, reader.GetOrdinal("strStockUnit"));
          item.decBuyToStock = reader.GetDecimal(reader.GetOrdinal("decBuyToStock"));
          item.bitAllowPriceChg = reader.GetBoolean(reader.GetOrdinal("bitAllowPriceChg"));
          // Each date is read only when the column is not DBNull. Otherwise the property keeps the
          // value a new Inv starts with. This check runs GetOrdinal twice for the same column.
          if (reader.GetValue(reader.GetOrdinal("dteDateLastSale")) != DBNull.Value){
              item.dteDateLastSale = reader.GetDateTime(reader.GetOrdinal("dteDateLastSale"));
          }
          if (reader.GetValue(reader.GetOrdinal("dteLastPurchase")) != DBNull.Value){
              item.dteLastPurchase = reader.GetDateTime(reader.GetOrdinal("dteLastPurchase"));
          }
          // Unlike the dates around it, this decimal has no DBNull check, so a NULL here throws.
          item.decLastPPUnit = reader.GetDecimal(reader.GetOrdinal("decLastPPUnit"));
          if (reader.GetValue(reader.GetOrdinal("dteLastUpdated")) != DBNull.Value){
              item.dteLastUpdated = reader.GetDateTime(reader.GetOrdinal("dteLastUpdated"));
          }
          item.bitUseBOM = reader.GetBoolean(reader.GetOrdinal("bitUseBOM"));
          // As with intReorderQty, a NULL BOM quantity becomes 0 through the null-coalescing
          // operator.
          item.intBOMQty = General.SafeGetInt32(reader, reader.GetOrdinal("intBOMQty")) ?? 0;
          item.strAddInfo = General.SafeGetString(reader, reader.GetOrdinal("strAddInfo"));
          item.bitInactive = reader.GetBoolean(reader.GetOrdinal("bitInactive"));
          item.decSumAvail = reader.GetDecimal(reader.GetOrdinal("decSumAvail"));
          item.decSumAlloc = reader.GetDecimal(reader.GetOrdinal("decSumAlloc"));
          item.decSumOnHand = reader.GetDecimal(reader.GetOrdinal("decSumOnHand"));
          item.decSumValue = reader.GetDecimal(reader.GetOrdinal("decSumValue"));
          item.decSumOnOrder = reader.GetDecimal(reader.GetOrdinal("decSumOnOrder"));
          item.decSumOpenQty = reader.GetDecimal(reader.GetOrdinal("decSumOpenQty"));
          item.decSumOpenValue = reader.GetDecimal(reader.GetOrdinal("decSumOpenValue"));
          item.decSumValYearStart = reader.GetDecimal(reader.GetOrdinal("decSumValYearStart"));
          item.decSumQtyYearStart = reader.GetDecimal(reader.GetOrdinal("decSumQtyYearStart"));
          item.decSumAmtSoldYTD = reader.GetDecimal(reader.GetOrdinal("decSumAmtSoldYTD"));
          item.decSumAmtSoldLY = reader.GetDecimal(reader.GetOrdinal("decSumAmtSoldLY"));
          item.decSumQtySoldYTD = reader.GetDecimal(reader.GetOrdinal("decSumQtySoldYTD"));
          item.decSumQtySoldLY = reader.GetDecimal(reader.GetOrdinal("decSumQtySoldLY"));
          item.decSumCOGSYTD = reader.GetDecimal(reader.GetOrdinal("decSumCOGSYTD"));
          item.decSumCOGSLY = reader.GetDecimal(reader.GetOrdinal("decSumCOGSLY"));
          // The transaction counts are read as nullable Int64 and default to 0L. A NULL
          // year-to-date count therefore reads as 0.
          item.intSumNumTransYTD = General.SafeGetInt64(reader, reader.GetOrdinal("intSumNumTransYTD")) ?? 0L;
          item.intSumNumTransLY = General.SafeGetInt64(reader, reader.GetOrdinal("intSumNumTransLY")) ?? 0L;
          item.bitAutoBuild = reader.GetBoolean(reader.GetOrdinal("bitAutoBuild"));
          item.strField1 = General.SafeGetString(reader, reader.GetOrdinal("strField1"));
          item.strField2 = General.SafeGetString(reader, reader.GetOrdinal("strField2"));
          item.strField3 = General.SafeGetString(reader, reader.GetOrdinal("strField3"));
          item.strField4 = General.SafeGetString(reader, reader.GetOrdinal("strField4"));
          item.strField5 = General.SafeGetString(reader, reader.GetOrdinal("strField5"));
          item.strField6 = General.SafeGetString(reader, reader.GetOrdinal("strField6"));
          item.strBarCode = General.SafeGetString(reader, reader.GetOrdinal("strBarCode"));
          item.decStandardCost = reader.GetDecimal(reader.GetOrdinal("decStandardCost"));
          item.bitItemNumConvUsed = reader.GetBoolean(reader.GetOrdinal("bitItemNumConvUsed"));
          item.strSellUnit = General.SafeGetString(reader, reader.GetOrdinal("strSellUnit"));
          item.strSellStockUnit = General.SafeGetString(reader, reader.GetOrdinal("strSellStockUnit"));
          item.decSellFromStock = reader.GetDecimal(reader.GetOrdinal("decSellFromStock"));
          item.strItemSegment1 = General.SafeGetString(reader, reader.GetOrdinal("strItemSegment1"));
          item.strItemSegment2 = General.SafeGetString(reader, reader.GetOrdinal("strItemSegment2"));
          item.strItemSegment3 = General.SafeGetString(reader, reader.GetOrdinal("strItemSegment3"));
          item.strItemSegment4 = General.SafeGetString(reader, reader.GetOrdinal("strItemSegment4"));
          item.strInvNumConv = General.SafeGetString(reader, reader.GetOrdinal("strInvNumConv"));
          item.bitInvSerialType = reader.GetBoolean(reader.GetOrdinal("bitInvSerialType"));
          item.strInvSerialType = General.SafeGetString(reader, reader.GetOrdinal("strInvSerialType"));
          item.decRepairCharge = reader.GetDecimal(reader.GetOrdinal("decRepairCharge"));
          item.strBarCode2 = General.SafeGetString(reader, reader.GetOrdinal("strBarCode2"));
          item.bitVoucherEnabled = reader.GetBoolean(reader.GetOrdinal("bitVoucherEnabled"));
          item.strVoucherCode = General.SafeGetString(reader, reader.GetOrdinal("strVoucherCode"));
          item.decDefSaleQty = reader.GetDecimal(reader.GetOrdinal("decDefSaleQty"));
          item.strExtendedDesc = General.SafeGetString(reader, reader.GetOrdinal("strExtendedDesc"));
          item.bitInvExtDescOnSI = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSI"));
          item.bitInvExtDescOnSO = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSO"));
          item.bitInvExtDescOnSQ = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSQ"));
          item.bitInvExtDescOnSFHQ = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSFHQ"));
          item.bitInvExtDescOnCR = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnCR"));
          item.bitInvExtDescOnPI = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPI"));
          item.bitInvExtDescOnPO = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPO"));
          item.bitInvExtDescOnPQ = reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPQ"));
          item.bitWebstoreItem = reader.GetBoolean(reader.GetOrdinal("bitWebstoreItem"));
          // decSumManuf is read only when the caller says the result set includes it. When false,
          // the column is never looked up, so result sets without it still map without error.
          if (includeManuf){
              item.decSumManuf = reader.GetDecimal(reader.GetOrdinal("decSumManuf"));
          }
          return item;
      }
  }
}
