/*
 * Maps the rows of stored-procedure result sets onto a flat record of item, cost, sales-summary
 * and vendor-contact fields, and sends a fixed subset of those fields back to stored procedures
 * that filter, add, change, remove, or add-or-change records. Each data method opens its own
 * SqlConnection from staticSettings.CnnString, runs one named stored procedure, and disposes the
 * reader, command and connection through nested using blocks, so no connection, transaction or
 * state is shared between calls. The two read methods check each column they read for NULL and
 * store a fixed default in its place, so the string properties they fill are never null. The write
 * methods send ten item-level properties, with lngID added by update and upsert, while delete
 * sends lngID alone. Exceptions from opening, executing or reading are not caught, and they reach
 * the caller after the using blocks have closed everything.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Data;
using System.Configuration;

namespace RennoLia
{
  /// <summary>
  /// Serves as both the row type and the gateway to the stored procedures. The instance methods
  /// never read the fields of the object they are called on, so any instance, even a new empty one,
  /// can run a query. Data travels only through the objRecord argument and the returned lists.
  /// </summary>
  public class tblInvVend
  { 
    public string strPartNumber { get; set; }
    public string strVendName { get; set; }
    public long lngID { get; set; }
    public string strItemCode { get; set; }
    public string strItemDesc { get; set; }
    /// <summary>
    /// Read with GetInt32, so the column must be int. A NULL arrives as 0, which cannot be told
    /// apart from a stored 0.
    /// </summary>
    public int intWarrantyDays { get; set; }
    /// <summary>
    /// GetDecimal keeps a decimal's scale, so a stored 12.50 comes back as 12.50, not 12.5, and
    /// prints with two places.
    /// </summary>
    public decimal decPrice { get; set; }
    public bool bitPreferred { get; set; }
    public decimal decDiscPerc { get; set; }
    public decimal decLocalPrice { get; set; }
    public decimal decLandedCostFactor { get; set; }
    public string strDesc { get; set; }
    /// <summary>
    /// Declared as byte because the readers fill it with GetByte, which accepts only a tinyint
    /// column (0 to 255). Changing the column to smallint or int would make each row read throw
    /// InvalidCastException.
    /// </summary>
    public byte intType { get; set; }
    public string strCategory { get; set; }
    public string strAcctSet { get; set; }
    /// <summary>
    /// Holds text despite its prefix. Both read methods use GetString on the intExpAcct column, so
    /// that column must be a character type, and a numeric column would throw InvalidCastException
    /// on the first row.
    /// </summary>
    public string intExpAcct { get; set; }
    public decimal decCostOnPO { get; set; }
    public bool bitUseLPPOnPO { get; set; }
    public int intReorderQty { get; set; }
    public string strBuyUnit { get; set; }
    public string strStockUnit { get; set; }
    public decimal decBuyToStock { get; set; }
    public bool bitAllowPriceChg { get; set; }
    /// <summary>
    /// DateTime is a value type, so a NULL column cannot be kept as null. The read methods
    /// substitute DateTime.Now at the moment the row is read, and they do the same for
    /// dteLastPurchase, dteLastUpdated and dteSince.
    /// </summary>
    public DateTime dteDateLastSale { get; set; }
    public DateTime dteLastPurchase { get; set; }
    public decimal decLastPPUnit { get; set; }
    public DateTime dteLastUpdated { get; set; }
    public bool bitUseBOM { get; set; }
    public int intBOMQty { get; set; }
    public string strAddInfo { get; set; }
    public bool bitInactive { get; set; }
    /// <summary>
    /// First of the decSum group. Like each decimal the readers fill, a NULL column is stored as 0,
    /// so an absent sum and a zero sum read the same.
    /// </summary>
    public decimal decSumAvail { get; set; }
    public decimal decSumAlloc { get; set; }
    public decimal decSumOnHand { get; set; }
    public decimal decSumValue { get; set; }
    public decimal decSumOnOrder { get; set; }
    public decimal decSumOpenQty { get; set; }
    public decimal decSumOpenValue { get; set; }
    public decimal decSumValYearStart { get; set; }
    public decimal decSumQtyYearStart { get; set; }
    public decimal decSumAmtSoldYTD { get; set; }
    public decimal decSumAmtSoldLY { get; set; }
    public decimal decSumQtySoldYTD { get; set; }
    public decimal decSumQtySoldLY { get; set; }
    public decimal decSumCOGSYTD { get; set; }
    public decimal decSumCOGSLY { get; set; }
    /// <summary>
    /// Int64 matches the GetInt64 calls in the readers, so the intSumNumTransYTD and
    /// intSumNumTransLY columns must be bigint. GetInt64 does not widen an int column to long; it
    /// throws instead.
    /// </summary>
    public Int64 intSumNumTransYTD { get; set; }
    public Int64 intSumNumTransLY { get; set; }
    public bool bitAutoBuild { get; set; }
    public string strField1 { get; set; }
    public string strField2 { get; set; }
    public string strField3 { get; set; }
    public string strField4 { get; set; }
    public string strField5 { get; set; }
    public string strField6 { get; set; }
    public string strBarCode { get; set; }
    public decimal decStandardCost { get; set; }
    public string strBinLoc { get; set; }
    public bool bitItemNumConvUsed { get; set; }
    public string strSellUnit { get; set; }
    public string strSellStockUnit { get; set; }
    public decimal decSellFromStock { get; set; }
    public string strItemSegment1 { get; set; }
    public string strItemSegment2 { get; set; }
    public string strItemSegment3 { get; set; }
    public string strItemSegment4 { get; set; }
    public string strInvNumConv { get; set; }
    public bool bitInvSerialType { get; set; }
    public string strInvSerialType { get; set; }
    public decimal decRepairCharge { get; set; }
    public string strBarCode2 { get; set; }
    public bool bitVoucherEnabled { get; set; }
    public string strVoucherCode { get; set; }
    public decimal decDefSaleQty { get; set; }
    public string strExtendedDesc { get; set; }
    public bool bitInvExtDescOnSI { get; set; }
    public bool bitInvExtDescOnSO { get; set; }
    public bool bitInvExtDescOnSQ { get; set; }
    public bool bitInvExtDescOnSFHQ { get; set; }
    public bool bitInvExtDescOnCR { get; set; }
    public bool bitInvExtDescOnPI { get; set; }
    public bool bitInvExtDescOnPO { get; set; }
    public bool bitInvExtDescOnPQ { get; set; }
    public bool bitWebstoreItem { get; set; }
    public string strStreet1 { get; set; }
    public string strStreet2 { get; set; }
    public string strCity { get; set; }
    public string strProvince { get; set; }
    public string strPostal { get; set; }
    public string strPhone { get; set; }
    public string strCellPhone { get; set; }
    public string strFax { get; set; }
    public string strEmail { get; set; }
    public string strVAT { get; set; }
    public string strCK { get; set; }
    public decimal decBalDue { get; set; }
    public decimal decYTDPurch { get; set; }
    public decimal decOpenOrders { get; set; }
    public int intDelMethod { get; set; }
    public bool bitInventoryVendor { get; set; }
    public bool bitExpenseVendor { get; set; }
    public string strContact { get; set; }
    public string strTaxCode { get; set; }
    /// <summary>
    /// Same NULL handling as the other dates: a missing dteSince comes back as the local time of
    /// the read, so two calls for the same row can return different values.
    /// </summary>
    public DateTime dteSince { get; set; }
    public string strNotes { get; set; }
    /// <summary>
    /// Read with GetGuid from a uniqueidentifier column. A NULL column yields new Guid(), so a NULL
    /// cannot be told apart from a stored value equal to it.
    /// </summary>
    public Guid uID { get; set; }
    public string strVendDesc { get; set; }
    public string strCountry { get; set; }
    public string strTerm { get; set; }
    public int intDept { get; set; }
    public string strCurrency { get; set; }
    public decimal decBalDueF { get; set; }
    public decimal decYTDPurchF { get; set; }
    public decimal decOpenOrdersF { get; set; }
    public string strField7 { get; set; }
    public string strField8 { get; set; }
    public string strField9 { get; set; }
    public string strField10 { get; set; }
    public string strField11 { get; set; }
    public string strField12 { get; set; }
    public string strVendCategory { get; set; }
    public string strCountryCode { get; set; }
    public string strTenderType { get; set; }
    public decimal decTradeDiscPerc { get; set; }
    public bool bitWithholdTax { get; set; }
    public string strWithholdTaxCode { get; set; }
    public decimal decSumManuf { get; set; }

    /// <summary>
    /// Leaves each property at its CLR default: strings null, numbers 0, bools false and dates
    /// DateTime.MinValue. A record built this way and passed to a write method sends its null
    /// strings as parameters with no value, and its value-typed fields as real zeros and falses.
    /// </summary>
    public tblInvVend() { }

    /// <summary>
    /// Runs GetAlltblInvVend with no parameters and builds one tblInvVend per returned row, in the
    /// order the procedure returns them. No rows gives an empty list, never null. Each column read
    /// by name must exist in the result set, because GetOrdinal throws IndexOutOfRangeException for
    /// an unknown name, so renaming a column in the procedure breaks this method at the first row.
    /// </summary>
    public List<tblInvVend> GettblInvVend()
    {
      // Created before the connection opens, so the method returns an empty list rather than null
      // when the procedure yields no rows.
      List<tblInvVend> returnValue = new List<tblInvVend>();
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      // The connection string comes from staticSettings.CnnString. Disposing the connection at the
      // end of this using block closes it, even when a read throws.
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        // Opened explicitly because ExecuteReader needs an open connection. A failed open throws
        // before any command is built, and nothing is returned.
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          // With CommandType.StoredProcedure, the bracketed CommandText is taken as a procedure
          // name, not as SQL text to parse.
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[GetAlltblInvVend]";
          // The reader is forward-only, so each column is read within the current row before Read
          // moves on. Disposing the reader here ends the result set before the command and
          // connection are disposed.
          using (SqlDataReader dataReader = command.ExecuteReader())
          {
            // Read returns false once the rows run out. Each true moves to the next row, and the
            // body copies that row into a fresh object, so no object is shared between list
            // entries.
            while (dataReader.Read())
            {
              // A new object per row, so any property this loop does not assign keeps the CLR
              // default from the parameterless constructor.
              tblInvVend Detail = new tblInvVend();
              // Each column follows the same two-step pattern. IsDBNull comes first, because the
              // typed getters throw SqlNullValueException on a NULL, and only then is the typed
              // getter called. GetOrdinal finds the column by name, so its position in the result
              // set does not matter.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPartNumber")))
              {
                // Empty string rather than null, so callers can call string methods on the value
                // without a null check.
                Detail.strPartNumber = "";
              }
              else
              {
                // GetString needs a character column such as char, varchar, nchar, nvarchar or
                // text. Any other SQL type throws InvalidCastException, because SqlDataReader's
                // typed getters do not convert.
                Detail.strPartNumber = dataReader.GetString(dataReader.GetOrdinal("strPartNumber"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendName")))
              {
                Detail.strVendName = "";
              }
              else
              {
                Detail.strVendName = dataReader.GetString(dataReader.GetOrdinal("strVendName"));
              }
              // After this read strItemCode is never null, so passing the record back to a write
              // or criteria method sends a real value for @strItemCode.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemCode")))
              {
                Detail.strItemCode = "";
              }
              else
              {
                Detail.strItemCode = dataReader.GetString(dataReader.GetOrdinal("strItemCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemDesc")))
              {
                Detail.strItemDesc = "";
              }
              else
              {
                Detail.strItemDesc = dataReader.GetString(dataReader.GetOrdinal("strItemDesc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intWarrantyDays")))
              {
                Detail.intWarrantyDays = 0;
              }
              else
              {
                // With an int column holding 30, the property becomes 30. A smallint or bigint
                // column would throw InvalidCastException here rather than being converted.
                Detail.intWarrantyDays = dataReader.GetInt32(dataReader.GetOrdinal("intWarrantyDays"));
              }
              // Prices go through GetDecimal, which accepts decimal, numeric, money and smallmoney
              // columns. A float column would throw InvalidCastException.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decPrice")))
              {
                Detail.decPrice = 0;
              }
              else
              {
                Detail.decPrice = dataReader.GetDecimal(dataReader.GetOrdinal("decPrice"));
              }
              // The value is copied without scaling, so a stored 15.00 arrives as 15.00, not as
              // 0.15.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decDiscPerc")))
              {
                Detail.decDiscPerc = 0;
              }
              else
              {
                Detail.decDiscPerc = dataReader.GetDecimal(dataReader.GetOrdinal("decDiscPerc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLocalPrice")))
              {
                Detail.decLocalPrice = 0;
              }
              else
              {
                Detail.decLocalPrice = dataReader.GetDecimal(dataReader.GetOrdinal("decLocalPrice"));
              }
              // Copied as stored with no arithmetic, and NULL becomes 0. Code that multiplies by
              // this property therefore gets 0 for a row whose column is NULL.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLandedCostFactor")))
              {
                Detail.decLandedCostFactor = 0;
              }
              else
              {
                Detail.decLandedCostFactor = dataReader.GetDecimal(dataReader.GetOrdinal("decLandedCostFactor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPartNumber")))
              {
                Detail.strPartNumber = "";
              }
              else
              {
                Detail.strPartNumber = dataReader.GetString(dataReader.GetOrdinal("strPartNumber"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strDesc")))
              {
                Detail.strDesc = "";
              }
              else
              {
                Detail.strDesc = dataReader.GetString(dataReader.GetOrdinal("strDesc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intType")))
              {
                Detail.intType = 0;
              }
              else
              {
                // GetByte returns the tinyint as is, so a stored 3 becomes (byte)3. A NULL gives 0
                // in the branch above, which is also a legal stored value.
                Detail.intType = dataReader.GetByte(dataReader.GetOrdinal("intType"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCategory")))
              {
                Detail.strCategory = "";
              }
              else
              {
                Detail.strCategory = dataReader.GetString(dataReader.GetOrdinal("strCategory"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strAcctSet")))
              {
                Detail.strAcctSet = "";
              }
              else
              {
                Detail.strAcctSet = dataReader.GetString(dataReader.GetOrdinal("strAcctSet"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intExpAcct")))
              {
                Detail.intExpAcct = "";
              }
              else
              {
                // Same GetString read as the other text columns, even though the property name
                // carries an int prefix. The stored text, for example "4000", arrives unchanged as
                // a string.
                Detail.intExpAcct = dataReader.GetString(dataReader.GetOrdinal("intExpAcct"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decCostOnPO")))
              {
                Detail.decCostOnPO = 0;
              }
              else
              {
                Detail.decCostOnPO = dataReader.GetDecimal(dataReader.GetOrdinal("decCostOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitUseLPPOnPO")))
              {
                Detail.bitUseLPPOnPO = false;
              }
              else
              {
                // Bit columns come through GetBoolean, so 1 becomes true and 0 becomes false. NULL
                // gives false in the branch above, so three stored states collapse to two.
                Detail.bitUseLPPOnPO = dataReader.GetBoolean(dataReader.GetOrdinal("bitUseLPPOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intReorderQty")))
              {
                Detail.intReorderQty = 0;
              }
              else
              {
                // intReorderQty is int while the decSum quantities are decimal. Each getter must
                // match its own column's type, GetInt32 here.
                Detail.intReorderQty = dataReader.GetInt32(dataReader.GetOrdinal("intReorderQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBuyUnit")))
              {
                Detail.strBuyUnit = "";
              }
              else
              {
                Detail.strBuyUnit = dataReader.GetString(dataReader.GetOrdinal("strBuyUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStockUnit")))
              {
                Detail.strStockUnit = "";
              }
              else
              {
                Detail.strStockUnit = dataReader.GetString(dataReader.GetOrdinal("strStockUnit"));
              }
              // NULL becomes 0 here, so code that divides by decBuyToStock must handle 0. For
              // example, dividing a quantity of 12 by a factor turned to 0 throws
              // DivideByZeroException for decimals.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBuyToStock")))
              {
                Detail.decBuyToStock = 0;
              }
              else
              {
                Detail.decBuyToStock = dataReader.GetDecimal(dataReader.GetOrdinal("decBuyToStock"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitAllowPriceChg")))
              {
                Detail.bitAllowPriceChg = false;
              }
              else
              {
                Detail.bitAllowPriceChg = dataReader.GetBoolean(dataReader.GetOrdinal("bitAllowPriceChg"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteDateLastSale")))
              {
                // DateTime.Now is the local time at the moment this row is read. One call and
                // another five minutes later give values five minutes apart for the same NULL row,
                // so a caller cannot detect a missing date from this property.
                Detail.dteDateLastSale = DateTime.Now;
              }
              else
              {
                // A non-NULL datetime comes back with DateTimeKind.Unspecified, while the NULL
                // branch yields DateTimeKind.Local. The Kind of the property therefore depends on
                // whether the column was NULL.
                Detail.dteDateLastSale = dataReader.GetDateTime(dataReader.GetOrdinal("dteDateLastSale"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastPurchase")))
              {
                Detail.dteLastPurchase = DateTime.Now;
              }
              else
              {
                Detail.dteLastPurchase = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastPurchase"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLastPPUnit")))
              {
                Detail.decLastPPUnit = 0;
              }
              else
              {
                Detail.decLastPPUnit = dataReader.GetDecimal(dataReader.GetOrdinal("decLastPPUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastUpdated")))
              {
                Detail.dteLastUpdated = DateTime.Now;
              }
              else
              {
                Detail.dteLastUpdated = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastUpdated"));
              }
              // bitUseBOM and intBOMQty are independent columns. A row may have the flag false and
              // a nonzero quantity, and the reader copies both as stored.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitUseBOM")))
              {
                Detail.bitUseBOM = false;
              }
              else
              {
                Detail.bitUseBOM = dataReader.GetBoolean(dataReader.GetOrdinal("bitUseBOM"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intBOMQty")))
              {
                Detail.intBOMQty = 0;
              }
              else
              {
                Detail.intBOMQty = dataReader.GetInt32(dataReader.GetOrdinal("intBOMQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strAddInfo")))
              {
                Detail.strAddInfo = "";
              }
              else
              {
                Detail.strAddInfo = dataReader.GetString(dataReader.GetOrdinal("strAddInfo"));
              }
              // A NULL in bitInactive reads as false, so such a row looks active to any caller
              // that tests only this flag.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInactive")))
              {
                Detail.bitInactive = false;
              }
              else
              {
                Detail.bitInactive = dataReader.GetBoolean(dataReader.GetOrdinal("bitInactive"));
              }
              // The decSum columns are read one after another with GetDecimal, and each NULL
              // becomes 0 on its own. For example, decSumOnHand NULL and decSumAlloc 5 read as 0
              // and 5.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAvail")))
              {
                Detail.decSumAvail = 0;
              }
              else
              {
                Detail.decSumAvail = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAvail"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAlloc")))
              {
                Detail.decSumAlloc = 0;
              }
              else
              {
                Detail.decSumAlloc = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAlloc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOnHand")))
              {
                Detail.decSumOnHand = 0;
              }
              else
              {
                Detail.decSumOnHand = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOnHand"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumValue")))
              {
                Detail.decSumValue = 0;
              }
              else
              {
                Detail.decSumValue = dataReader.GetDecimal(dataReader.GetOrdinal("decSumValue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOnOrder")))
              {
                Detail.decSumOnOrder = 0;
              }
              else
              {
                Detail.decSumOnOrder = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOnOrder"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOpenQty")))
              {
                Detail.decSumOpenQty = 0;
              }
              else
              {
                Detail.decSumOpenQty = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOpenQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOpenValue")))
              {
                Detail.decSumOpenValue = 0;
              }
              else
              {
                Detail.decSumOpenValue = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOpenValue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumValYearStart")))
              {
                Detail.decSumValYearStart = 0;
              }
              else
              {
                Detail.decSumValYearStart = dataReader.GetDecimal(dataReader.GetOrdinal("decSumValYearStart"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtyYearStart")))
              {
                Detail.decSumQtyYearStart = 0;
              }
              else
              {
                Detail.decSumQtyYearStart = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtyYearStart"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAmtSoldYTD")))
              {
                Detail.decSumAmtSoldYTD = 0;
              }
              else
              {
                Detail.decSumAmtSoldYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAmtSoldYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAmtSoldLY")))
              {
                Detail.decSumAmtSoldLY = 0;
              }
              else
              {
                Detail.decSumAmtSoldLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAmtSoldLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtySoldYTD")))
              {
                Detail.decSumQtySoldYTD = 0;
              }
              else
              {
                Detail.decSumQtySoldYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtySoldYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtySoldLY")))
              {
                Detail.decSumQtySoldLY = 0;
              }
              else
              {
                Detail.decSumQtySoldLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtySoldLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumCOGSYTD")))
              {
                Detail.decSumCOGSYTD = 0;
              }
              else
              {
                Detail.decSumCOGSYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumCOGSYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumCOGSLY")))
              {
                Detail.decSumCOGSLY = 0;
              }
              else
              {
                Detail.decSumCOGSLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumCOGSLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intSumNumTransYTD")))
              {
                Detail.intSumNumTransYTD = 0;
              }
              else
              {
                // GetInt64 needs bigint: a stored 1200 in an int column would throw here rather
                // than widen to 1200L.
                Detail.intSumNumTransYTD = dataReader.GetInt64(dataReader.GetOrdinal("intSumNumTransYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intSumNumTransLY")))
              {
                Detail.intSumNumTransLY = 0;
              }
              else
              {
                Detail.intSumNumTransLY = dataReader.GetInt64(dataReader.GetOrdinal("intSumNumTransLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitAutoBuild")))
              {
                Detail.bitAutoBuild = false;
              }
              else
              {
                Detail.bitAutoBuild = dataReader.GetBoolean(dataReader.GetOrdinal("bitAutoBuild"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField1")))
              {
                Detail.strField1 = "";
              }
              else
              {
                Detail.strField1 = dataReader.GetString(dataReader.GetOrdinal("strField1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField2")))
              {
                Detail.strField2 = "";
              }
              else
              {
                Detail.strField2 = dataReader.GetString(dataReader.GetOrdinal("strField2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField3")))
              {
                Detail.strField3 = "";
              }
              else
              {
                Detail.strField3 = dataReader.GetString(dataReader.GetOrdinal("strField3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField4")))
              {
                Detail.strField4 = "";
              }
              else
              {
                Detail.strField4 = dataReader.GetString(dataReader.GetOrdinal("strField4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField5")))
              {
                Detail.strField5 = "";
              }
              else
              {
                Detail.strField5 = dataReader.GetString(dataReader.GetOrdinal("strField5"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField6")))
              {
                Detail.strField6 = "";
              }
              else
              {
                Detail.strField6 = dataReader.GetString(dataReader.GetOrdinal("strField6"));
              }
              // strBarCode and strBarCode2 are separate columns read separately, and neither falls
              // back to the other when NULL.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBarCode")))
              {
                Detail.strBarCode = "";
              }
              else
              {
                Detail.strBarCode = dataReader.GetString(dataReader.GetOrdinal("strBarCode"));
              }
              // decStandardCost is copied as stored. It is not derived here from any of the other
              // cost or price columns.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decStandardCost")))
              {
                Detail.decStandardCost = 0;
              }
              else
              {
                Detail.decStandardCost = dataReader.GetDecimal(dataReader.GetOrdinal("decStandardCost"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBinLoc")))
              {
                Detail.strBinLoc = "";
              }
              else
              {
                Detail.strBinLoc = dataReader.GetString(dataReader.GetOrdinal("strBinLoc"));
              }
              // bitItemNumConvUsed and strInvNumConv come from two columns with different getters,
              // GetBoolean and GetString, and each gets its own NULL default.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitItemNumConvUsed")))
              {
                Detail.bitItemNumConvUsed = false;
              }
              else
              {
                Detail.bitItemNumConvUsed = dataReader.GetBoolean(dataReader.GetOrdinal("bitItemNumConvUsed"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strSellUnit")))
              {
                Detail.strSellUnit = "";
              }
              else
              {
                Detail.strSellUnit = dataReader.GetString(dataReader.GetOrdinal("strSellUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strSellStockUnit")))
              {
                Detail.strSellStockUnit = "";
              }
              else
              {
                Detail.strSellStockUnit = dataReader.GetString(dataReader.GetOrdinal("strSellStockUnit"));
              }
              // decSellFromStock gets the same 0-for-NULL rule as decBuyToStock, so a division by
              // it meets the same zero case.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSellFromStock")))
              {
                Detail.decSellFromStock = 0;
              }
              else
              {
                Detail.decSellFromStock = dataReader.GetDecimal(dataReader.GetOrdinal("decSellFromStock"));
              }
              // The four item segment columns are copied one by one. No joining or splitting of
              // segments happens in this method.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment1")))
              {
                Detail.strItemSegment1 = "";
              }
              else
              {
                Detail.strItemSegment1 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment2")))
              {
                Detail.strItemSegment2 = "";
              }
              else
              {
                Detail.strItemSegment2 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment3")))
              {
                Detail.strItemSegment3 = "";
              }
              else
              {
                Detail.strItemSegment3 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment4")))
              {
                Detail.strItemSegment4 = "";
              }
              else
              {
                Detail.strItemSegment4 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strInvNumConv")))
              {
                Detail.strInvNumConv = "";
              }
              else
              {
                Detail.strInvNumConv = dataReader.GetString(dataReader.GetOrdinal("strInvNumConv"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvSerialType")))
              {
                Detail.bitInvSerialType = false;
              }
              else
              {
                Detail.bitInvSerialType = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvSerialType"));
              }
              // bitInvSerialType and strInvSerialType are separate columns read with different
              // getters. Swapping the getters when editing would throw InvalidCastException for
              // every row.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strInvSerialType")))
              {
                Detail.strInvSerialType = "";
              }
              else
              {
                Detail.strInvSerialType = dataReader.GetString(dataReader.GetOrdinal("strInvSerialType"));
              }
              // decRepairCharge, like the other decimals, reads a NULL as 0, the same as a stored
              // zero charge.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decRepairCharge")))
              {
                Detail.decRepairCharge = 0;
              }
              else
              {
                Detail.decRepairCharge = dataReader.GetDecimal(dataReader.GetOrdinal("decRepairCharge"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBarCode2")))
              {
                Detail.strBarCode2 = "";
              }
              else
              {
                Detail.strBarCode2 = dataReader.GetString(dataReader.GetOrdinal("strBarCode2"));
              }
              // bitVoucherEnabled and strVoucherCode are read independently. A false flag does not
              // clear the code, and a NULL code does not change the flag.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitVoucherEnabled")))
              {
                Detail.bitVoucherEnabled = false;
              }
              else
              {
                Detail.bitVoucherEnabled = dataReader.GetBoolean(dataReader.GetOrdinal("bitVoucherEnabled"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVoucherCode")))
              {
                Detail.strVoucherCode = "";
              }
              else
              {
                Detail.strVoucherCode = dataReader.GetString(dataReader.GetOrdinal("strVoucherCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decDefSaleQty")))
              {
                Detail.decDefSaleQty = 0;
              }
              else
              {
                Detail.decDefSaleQty = dataReader.GetDecimal(dataReader.GetOrdinal("decDefSaleQty"));
              }
              // strExtendedDesc is one text column, and the eight bitInvExtDescOn flags that
              // follow are separate bit columns, each read on its own.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strExtendedDesc")))
              {
                Detail.strExtendedDesc = "";
              }
              else
              {
                Detail.strExtendedDesc = dataReader.GetString(dataReader.GetOrdinal("strExtendedDesc"));
              }
              // Each of the bitInvExtDescOn flags defaults to false on NULL, one column at a time.
              // A NULL in one flag does not affect the others.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSI")))
              {
                Detail.bitInvExtDescOnSI = false;
              }
              else
              {
                Detail.bitInvExtDescOnSI = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSI"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSO")))
              {
                Detail.bitInvExtDescOnSO = false;
              }
              else
              {
                Detail.bitInvExtDescOnSO = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSQ")))
              {
                Detail.bitInvExtDescOnSQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnSQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSQ"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSFHQ")))
              {
                Detail.bitInvExtDescOnSFHQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnSFHQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSFHQ"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnCR")))
              {
                Detail.bitInvExtDescOnCR = false;
              }
              else
              {
                Detail.bitInvExtDescOnCR = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnCR"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPI")))
              {
                Detail.bitInvExtDescOnPI = false;
              }
              else
              {
                Detail.bitInvExtDescOnPI = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPI"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPO")))
              {
                Detail.bitInvExtDescOnPO = false;
              }
              else
              {
                Detail.bitInvExtDescOnPO = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPQ")))
              {
                Detail.bitInvExtDescOnPQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnPQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPQ"));
              }
              // bitWebstoreItem follows the bit pattern: 1 is true, while 0 and NULL are both
              // false.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitWebstoreItem")))
              {
                Detail.bitWebstoreItem = false;
              }
              else
              {
                Detail.bitWebstoreItem = dataReader.GetBoolean(dataReader.GetOrdinal("bitWebstoreItem"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendName")))
              {
                Detail.strVendName = "";
              }
              else
              {
                Detail.strVendName = dataReader.GetString(dataReader.GetOrdinal("strVendName"));
              }
              // The address and contact columns, strStreet1 through strCK, are all read with
              // GetString, so each must be a character type in the result set.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStreet1")))
              {
                Detail.strStreet1 = "";
              }
              else
              {
                Detail.strStreet1 = dataReader.GetString(dataReader.GetOrdinal("strStreet1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStreet2")))
              {
                Detail.strStreet2 = "";
              }
              else
              {
                Detail.strStreet2 = dataReader.GetString(dataReader.GetOrdinal("strStreet2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCity")))
              {
                Detail.strCity = "";
              }
              else
              {
                Detail.strCity = dataReader.GetString(dataReader.GetOrdinal("strCity"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strProvince")))
              {
                Detail.strProvince = "";
              }
              else
              {
                Detail.strProvince = dataReader.GetString(dataReader.GetOrdinal("strProvince"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPostal")))
              {
                Detail.strPostal = "";
              }
              else
              {
                Detail.strPostal = dataReader.GetString(dataReader.GetOrdinal("strPostal"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPhone")))
              {
                Detail.strPhone = "";
              }
              else
              {
                Detail.strPhone = dataReader.GetString(dataReader.GetOrdinal("strPhone"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCellPhone")))
              {
                Detail.strCellPhone = "";
              }
              else
              {
                Detail.strCellPhone = dataReader.GetString(dataReader.GetOrdinal("strCellPhone"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strFax")))
              {
                Detail.strFax = "";
              }
              else
              {
                Detail.strFax = dataReader.GetString(dataReader.GetOrdinal("strFax"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strEmail")))
              {
                Detail.strEmail = "";
              }
              else
              {
                Detail.strEmail = dataReader.GetString(dataReader.GetOrdinal("strEmail"));
              }
              // strVAT and strCK are plain text columns copied as stored, with NULL becoming an
              // empty string. No format check is done here.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVAT")))
              {
                Detail.strVAT = "";
              }
              else
              {
                Detail.strVAT = dataReader.GetString(dataReader.GetOrdinal("strVAT"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCK")))
              {
                Detail.strCK = "";
              }
              else
              {
                Detail.strCK = dataReader.GetString(dataReader.GetOrdinal("strCK"));
              }
              // decBalDue, decYTDPurch and decOpenOrders use GetDecimal. A NULL balance reads as 0
              // and looks the same as a stored zero balance.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBalDue")))
              {
                Detail.decBalDue = 0;
              }
              else
              {
                Detail.decBalDue = dataReader.GetDecimal(dataReader.GetOrdinal("decBalDue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decYTDPurch")))
              {
                Detail.decYTDPurch = 0;
              }
              else
              {
                Detail.decYTDPurch = dataReader.GetDecimal(dataReader.GetOrdinal("decYTDPurch"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decOpenOrders")))
              {
                Detail.decOpenOrders = 0;
              }
              else
              {
                Detail.decOpenOrders = dataReader.GetDecimal(dataReader.GetOrdinal("decOpenOrders"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intDelMethod")))
              {
                Detail.intDelMethod = 0;
              }
              else
              {
                // intDelMethod is read with GetInt32 and stored as a raw number. This method does
                // not check it against any set of allowed values.
                Detail.intDelMethod = dataReader.GetInt32(dataReader.GetOrdinal("intDelMethod"));
              }
              // bitInventoryVendor and bitExpenseVendor are independent flags read from two
              // columns, so a row can have both true, both false, or one of each.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInventoryVendor")))
              {
                Detail.bitInventoryVendor = false;
              }
              else
              {
                Detail.bitInventoryVendor = dataReader.GetBoolean(dataReader.GetOrdinal("bitInventoryVendor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitExpenseVendor")))
              {
                Detail.bitExpenseVendor = false;
              }
              else
              {
                Detail.bitExpenseVendor = dataReader.GetBoolean(dataReader.GetOrdinal("bitExpenseVendor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intExpAcct")))
              {
                Detail.intExpAcct = "";
              }
              else
              {
                Detail.intExpAcct = dataReader.GetString(dataReader.GetOrdinal("intExpAcct"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInactive")))
              {
                Detail.bitInactive = false;
              }
              else
              {
                Detail.bitInactive = dataReader.GetBoolean(dataReader.GetOrdinal("bitInactive"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastUpdated")))
              {
                Detail.dteLastUpdated = DateTime.Now;
              }
              else
              {
                Detail.dteLastUpdated = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastUpdated"));
              }
              // strContact is a single text column copied as stored.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strContact")))
              {
                Detail.strContact = "";
              }
              else
              {
                Detail.strContact = dataReader.GetString(dataReader.GetOrdinal("strContact"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField1")))
              {
                Detail.strField1 = "";
              }
              else
              {
                Detail.strField1 = dataReader.GetString(dataReader.GetOrdinal("strField1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField2")))
              {
                Detail.strField2 = "";
              }
              else
              {
                Detail.strField2 = dataReader.GetString(dataReader.GetOrdinal("strField2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField3")))
              {
                Detail.strField3 = "";
              }
              else
              {
                Detail.strField3 = dataReader.GetString(dataReader.GetOrdinal("strField3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField4")))
              {
                Detail.strField4 = "";
              }
              else
              {
                Detail.strField4 = dataReader.GetString(dataReader.GetOrdinal("strField4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField5")))
              {
                Detail.strField5 = "";
              }
              else
              {
                Detail.strField5 = dataReader.GetString(dataReader.GetOrdinal("strField5"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField6")))
              {
                Detail.strField6 = "";
              }
              else
              {
                Detail.strField6 = dataReader.GetString(dataReader.GetOrdinal("strField6"));
              }
              // strTaxCode and strWithholdTaxCode are distinct columns. Both are read as text, and
              // each becomes an empty string on NULL.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTaxCode")))
              {
                Detail.strTaxCode = "";
              }
              else
              {
                Detail.strTaxCode = dataReader.GetString(dataReader.GetOrdinal("strTaxCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteSince")))
              {
                Detail.dteSince = DateTime.Now;
              }
              else
              {
                Detail.dteSince = dataReader.GetDateTime(dataReader.GetOrdinal("dteSince"));
              }
              // Long text still goes through GetString, which returns the whole value as one
              // string, so an nvarchar(max) column works the same as a short one.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strNotes")))
              {
                Detail.strNotes = "";
              }
              else
              {
                Detail.strNotes = dataReader.GetString(dataReader.GetOrdinal("strNotes"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("uID")))
              {
                // new Guid() is the parameterless struct value, the same value a new tblInvVend
                // holds before any read.
                Detail.uID = new Guid();
              }
              else
              {
                // GetGuid needs a uniqueidentifier column. A char column holding GUID text would
                // throw InvalidCastException rather than be parsed.
                Detail.uID = dataReader.GetGuid(dataReader.GetOrdinal("uID"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendDesc")))
              {
                Detail.strVendDesc = "";
              }
              else
              {
                Detail.strVendDesc = dataReader.GetString(dataReader.GetOrdinal("strVendDesc"));
              }
              // strCountry and strCountryCode are read from two separate columns. The reader does
              // not derive one from the other.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCountry")))
              {
                Detail.strCountry = "";
              }
              else
              {
                Detail.strCountry = dataReader.GetString(dataReader.GetOrdinal("strCountry"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTerm")))
              {
                Detail.strTerm = "";
              }
              else
              {
                Detail.strTerm = dataReader.GetString(dataReader.GetOrdinal("strTerm"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intDept")))
              {
                Detail.intDept = 0;
              }
              else
              {
                // intDept is read with GetInt32 and defaults to 0 on NULL, the same as a stored
                // department number 0.
                Detail.intDept = dataReader.GetInt32(dataReader.GetOrdinal("intDept"));
              }
              // strCurrency is copied as stored. The decimal amounts around it are not converted
              // between currencies here.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCurrency")))
              {
                Detail.strCurrency = "";
              }
              else
              {
                Detail.strCurrency = dataReader.GetString(dataReader.GetOrdinal("strCurrency"));
              }
              // The F-suffixed decimals decBalDueF, decYTDPurchF and decOpenOrdersF are separate
              // columns from their unsuffixed counterparts. Each defaults to 0 on NULL
              // independently of them.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBalDueF")))
              {
                Detail.decBalDueF = 0;
              }
              else
              {
                Detail.decBalDueF = dataReader.GetDecimal(dataReader.GetOrdinal("decBalDueF"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decYTDPurchF")))
              {
                Detail.decYTDPurchF = 0;
              }
              else
              {
                Detail.decYTDPurchF = dataReader.GetDecimal(dataReader.GetOrdinal("decYTDPurchF"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decOpenOrdersF")))
              {
                Detail.decOpenOrdersF = 0;
              }
              else
              {
                Detail.decOpenOrdersF = dataReader.GetDecimal(dataReader.GetOrdinal("decOpenOrdersF"));
              }
              // strField7 to strField12 are six more text columns, each turned into an empty
              // string when NULL.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField7")))
              {
                Detail.strField7 = "";
              }
              else
              {
                Detail.strField7 = dataReader.GetString(dataReader.GetOrdinal("strField7"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField8")))
              {
                Detail.strField8 = "";
              }
              else
              {
                Detail.strField8 = dataReader.GetString(dataReader.GetOrdinal("strField8"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField9")))
              {
                Detail.strField9 = "";
              }
              else
              {
                Detail.strField9 = dataReader.GetString(dataReader.GetOrdinal("strField9"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField10")))
              {
                Detail.strField10 = "";
              }
              else
              {
                Detail.strField10 = dataReader.GetString(dataReader.GetOrdinal("strField10"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField11")))
              {
                Detail.strField11 = "";
              }
              else
              {
                Detail.strField11 = dataReader.GetString(dataReader.GetOrdinal("strField11"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField12")))
              {
                Detail.strField12 = "";
              }
              else
              {
                Detail.strField12 = dataReader.GetString(dataReader.GetOrdinal("strField12"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendCategory")))
              {
                Detail.strVendCategory = "";
              }
              else
              {
                Detail.strVendCategory = dataReader.GetString(dataReader.GetOrdinal("strVendCategory"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCountryCode")))
              {
                Detail.strCountryCode = "";
              }
              else
              {
                Detail.strCountryCode = dataReader.GetString(dataReader.GetOrdinal("strCountryCode"));
              }
              // strTenderType is read as text, so the column must be a character type even if it
              // holds codes.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTenderType")))
              {
                Detail.strTenderType = "";
              }
              else
              {
                Detail.strTenderType = dataReader.GetString(dataReader.GetOrdinal("strTenderType"));
              }
              // decTradeDiscPerc is a separate column from decDiscPerc. Each is read with its own
              // GetDecimal call, and neither falls back to the other.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decTradeDiscPerc")))
              {
                Detail.decTradeDiscPerc = 0;
              }
              else
              {
                Detail.decTradeDiscPerc = dataReader.GetDecimal(dataReader.GetOrdinal("decTradeDiscPerc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitWithholdTax")))
              {
                Detail.bitWithholdTax = false;
              }
              else
              {
                Detail.bitWithholdTax = dataReader.GetBoolean(dataReader.GetOrdinal("bitWithholdTax"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strWithholdTaxCode")))
              {
                Detail.strWithholdTaxCode = "";
              }
              else
              {
                Detail.strWithholdTaxCode = dataReader.GetString(dataReader.GetOrdinal("strWithholdTaxCode"));
              }
              // decSumManuf is the last column read. A row whose getters all succeed reaches the
              // Add below.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumManuf")))
              {
                Detail.decSumManuf = 0;
              }
              else
              {
                Detail.decSumManuf = dataReader.GetDecimal(dataReader.GetOrdinal("decSumManuf"));
              }

              // The row is added only after all its columns have been read. If any getter throws,
              // that row is not added, and the exception leaves the method, discarding the list
              // built so far.
              returnValue.Add(Detail);
            }
          }
        }
      }
      // Returned after the using blocks have disposed the reader, command and connection, so the
      // list holds plain objects and stays usable after the connection is closed.
      return returnValue;
    }

    /// <summary>
    /// Runs GettblInvVendByCriteria with ten values taken from objRecord and maps each returned row
    /// the same way, also reading lngID and bitPreferred. objRecord must not be null, because its
    /// properties are read to build the parameters, so a null argument throws
    /// NullReferenceException before the command executes.
    /// </summary>
    public List<tblInvVend> GettblInvVendByCriteria(tblInvVend objRecord)
    {
      List<tblInvVend> returnValue = new List<tblInvVend>();
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        // The connection opens before objRecord is touched. A null objRecord therefore still opens
        // a connection before NullReferenceException is thrown, and the using block then closes
        // it.
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          // With the StoredProcedure command type, parameters bind by name to the procedure's
          // declared parameters, so their order here does not matter. Each name must match one the
          // procedure declares, or SQL Server raises an error.
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[GettblInvVendByCriteria]";

          // The two-argument SqlParameter constructor infers the SQL type from the value's CLR
          // type: string to NVarChar, int to Int, decimal to Decimal, bool to Bit, and long to
          // BigInt.
          SqlParameter prmstrPartNumber = new SqlParameter("@strPartNumber", objRecord.strPartNumber);
          command.Parameters.Add(prmstrPartNumber);

          SqlParameter prmstrVendName = new SqlParameter("@strVendName", objRecord.strVendName);
          command.Parameters.Add(prmstrVendName);

          // A string criterion left null on objRecord goes out with no value, so the procedure
          // uses its own default for that parameter if it declares one. An empty string is sent as
          // an actual empty nvarchar.
          SqlParameter prmstrItemCode = new SqlParameter("@strItemCode", objRecord.strItemCode);
          command.Parameters.Add(prmstrItemCode);

          SqlParameter prmstrItemDesc = new SqlParameter("@strItemDesc", objRecord.strItemDesc);
          command.Parameters.Add(prmstrItemDesc);

          // Value-typed criteria are always sent. An objRecord whose intWarrantyDays was never set
          // sends 0, which the procedure cannot tell apart from a deliberate 0.
          SqlParameter prmintWarrantyDays = new SqlParameter("@intWarrantyDays", objRecord.intWarrantyDays);
          command.Parameters.Add(prmintWarrantyDays);

          // No precision or scale is set on the decimal parameters, so SqlClient takes them from
          // the value being sent.
          SqlParameter prmdecPrice = new SqlParameter("@decPrice", objRecord.decPrice);
          command.Parameters.Add(prmdecPrice);

          // bitPreferred goes out as Bit, and false is sent as 0, not as an omitted parameter.
          SqlParameter prmbitPreferred = new SqlParameter("@bitPreferred", objRecord.bitPreferred);
          command.Parameters.Add(prmbitPreferred);

          SqlParameter prmdecDiscPerc = new SqlParameter("@decDiscPerc", objRecord.decDiscPerc);
          command.Parameters.Add(prmdecDiscPerc);

          SqlParameter prmdecLocalPrice = new SqlParameter("@decLocalPrice", objRecord.decLocalPrice);
          command.Parameters.Add(prmdecLocalPrice);

          // decLandedCostFactor is the last of the ten criteria. Other properties set on objRecord
          // have no effect on the parameters this method sends.
          SqlParameter prmdecLandedCostFactor = new SqlParameter("@decLandedCostFactor", objRecord.decLandedCostFactor);
          command.Parameters.Add(prmdecLandedCostFactor);

          // ExecuteReader runs the procedure with the parameters above. The rows it returns must
          // carry each column this loop reads, including lngID and bitPreferred.
          using (SqlDataReader dataReader = command.ExecuteReader())
          {
            while (dataReader.Read())
            {
              tblInvVend Detail = new tblInvVend();
              // From here each column uses the same IsDBNull-then-getter pattern as GettblInvVend,
              // with the same defaults: empty string, 0, false, DateTime.Now or new Guid().
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPartNumber")))
              {
                Detail.strPartNumber = "";
              }
              else
              {
                Detail.strPartNumber = dataReader.GetString(dataReader.GetOrdinal("strPartNumber"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendName")))
              {
                Detail.strVendName = "";
              }
              else
              {
                Detail.strVendName = dataReader.GetString(dataReader.GetOrdinal("strVendName"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("lngID")))
              {
                Detail.lngID = 0;
              }
              else
              {
                // lngID comes back through GetInt64 and becomes 0 on NULL. A record read here
                // therefore carries the id that the update, delete and upsert methods send.
                Detail.lngID = dataReader.GetInt64(dataReader.GetOrdinal("lngID"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemCode")))
              {
                Detail.strItemCode = "";
              }
              else
              {
                Detail.strItemCode = dataReader.GetString(dataReader.GetOrdinal("strItemCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemDesc")))
              {
                Detail.strItemDesc = "";
              }
              else
              {
                Detail.strItemDesc = dataReader.GetString(dataReader.GetOrdinal("strItemDesc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intWarrantyDays")))
              {
                Detail.intWarrantyDays = 0;
              }
              else
              {
                Detail.intWarrantyDays = dataReader.GetInt32(dataReader.GetOrdinal("intWarrantyDays"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decPrice")))
              {
                Detail.decPrice = 0;
              }
              else
              {
                Detail.decPrice = dataReader.GetDecimal(dataReader.GetOrdinal("decPrice"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitPreferred")))
              {
                Detail.bitPreferred = false;
              }
              else
              {
                // bitPreferred is read with GetBoolean. A NULL gives false, the same value a new
                // object holds.
                Detail.bitPreferred = dataReader.GetBoolean(dataReader.GetOrdinal("bitPreferred"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decDiscPerc")))
              {
                Detail.decDiscPerc = 0;
              }
              else
              {
                Detail.decDiscPerc = dataReader.GetDecimal(dataReader.GetOrdinal("decDiscPerc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLocalPrice")))
              {
                Detail.decLocalPrice = 0;
              }
              else
              {
                Detail.decLocalPrice = dataReader.GetDecimal(dataReader.GetOrdinal("decLocalPrice"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLandedCostFactor")))
              {
                Detail.decLandedCostFactor = 0;
              }
              else
              {
                Detail.decLandedCostFactor = dataReader.GetDecimal(dataReader.GetOrdinal("decLandedCostFactor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPartNumber")))
              {
                Detail.strPartNumber = "";
              }
              else
              {
                Detail.strPartNumber = dataReader.GetString(dataReader.GetOrdinal("strPartNumber"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strDesc")))
              {
                Detail.strDesc = "";
              }
              else
              {
                Detail.strDesc = dataReader.GetString(dataReader.GetOrdinal("strDesc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intType")))
              {
                Detail.intType = 0;
              }
              else
              {
                // Same tinyint rule as in GettblInvVend: GetByte fails with InvalidCastException
                // if the criteria procedure returns intType as any wider integer type.
                Detail.intType = dataReader.GetByte(dataReader.GetOrdinal("intType"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCategory")))
              {
                Detail.strCategory = "";
              }
              else
              {
                Detail.strCategory = dataReader.GetString(dataReader.GetOrdinal("strCategory"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strAcctSet")))
              {
                Detail.strAcctSet = "";
              }
              else
              {
                Detail.strAcctSet = dataReader.GetString(dataReader.GetOrdinal("strAcctSet"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intExpAcct")))
              {
                Detail.intExpAcct = "";
              }
              else
              {
                // The criteria procedure must also return intExpAcct as text, because the same
                // GetString call is used here.
                Detail.intExpAcct = dataReader.GetString(dataReader.GetOrdinal("intExpAcct"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decCostOnPO")))
              {
                Detail.decCostOnPO = 0;
              }
              else
              {
                Detail.decCostOnPO = dataReader.GetDecimal(dataReader.GetOrdinal("decCostOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitUseLPPOnPO")))
              {
                Detail.bitUseLPPOnPO = false;
              }
              else
              {
                Detail.bitUseLPPOnPO = dataReader.GetBoolean(dataReader.GetOrdinal("bitUseLPPOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intReorderQty")))
              {
                Detail.intReorderQty = 0;
              }
              else
              {
                Detail.intReorderQty = dataReader.GetInt32(dataReader.GetOrdinal("intReorderQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBuyUnit")))
              {
                Detail.strBuyUnit = "";
              }
              else
              {
                Detail.strBuyUnit = dataReader.GetString(dataReader.GetOrdinal("strBuyUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStockUnit")))
              {
                Detail.strStockUnit = "";
              }
              else
              {
                Detail.strStockUnit = dataReader.GetString(dataReader.GetOrdinal("strStockUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBuyToStock")))
              {
                Detail.decBuyToStock = 0;
              }
              else
              {
                Detail.decBuyToStock = dataReader.GetDecimal(dataReader.GetOrdinal("decBuyToStock"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitAllowPriceChg")))
              {
                Detail.bitAllowPriceChg = false;
              }
              else
              {
                Detail.bitAllowPriceChg = dataReader.GetBoolean(dataReader.GetOrdinal("bitAllowPriceChg"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteDateLastSale")))
              {
                Detail.dteDateLastSale = DateTime.Now;
              }
              else
              {
                // As in the list method, a stored datetime keeps DateTimeKind.Unspecified, while a
                // NULL one becomes local DateTime.Now.
                Detail.dteDateLastSale = dataReader.GetDateTime(dataReader.GetOrdinal("dteDateLastSale"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastPurchase")))
              {
                Detail.dteLastPurchase = DateTime.Now;
              }
              else
              {
                Detail.dteLastPurchase = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastPurchase"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decLastPPUnit")))
              {
                Detail.decLastPPUnit = 0;
              }
              else
              {
                Detail.decLastPPUnit = dataReader.GetDecimal(dataReader.GetOrdinal("decLastPPUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastUpdated")))
              {
                Detail.dteLastUpdated = DateTime.Now;
              }
              else
              {
                Detail.dteLastUpdated = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastUpdated"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitUseBOM")))
              {
                Detail.bitUseBOM = false;
              }
              else
              {
                Detail.bitUseBOM = dataReader.GetBoolean(dataReader.GetOrdinal("bitUseBOM"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intBOMQty")))
              {
                Detail.intBOMQty = 0;
              }
              else
              {
                Detail.intBOMQty = dataReader.GetInt32(dataReader.GetOrdinal("intBOMQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strAddInfo")))
              {
                Detail.strAddInfo = "";
              }
              else
              {
                Detail.strAddInfo = dataReader.GetString(dataReader.GetOrdinal("strAddInfo"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInactive")))
              {
                Detail.bitInactive = false;
              }
              else
              {
                Detail.bitInactive = dataReader.GetBoolean(dataReader.GetOrdinal("bitInactive"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAvail")))
              {
                Detail.decSumAvail = 0;
              }
              else
              {
                Detail.decSumAvail = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAvail"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAlloc")))
              {
                Detail.decSumAlloc = 0;
              }
              else
              {
                Detail.decSumAlloc = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAlloc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOnHand")))
              {
                Detail.decSumOnHand = 0;
              }
              else
              {
                Detail.decSumOnHand = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOnHand"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumValue")))
              {
                Detail.decSumValue = 0;
              }
              else
              {
                Detail.decSumValue = dataReader.GetDecimal(dataReader.GetOrdinal("decSumValue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOnOrder")))
              {
                Detail.decSumOnOrder = 0;
              }
              else
              {
                Detail.decSumOnOrder = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOnOrder"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOpenQty")))
              {
                Detail.decSumOpenQty = 0;
              }
              else
              {
                Detail.decSumOpenQty = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOpenQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumOpenValue")))
              {
                Detail.decSumOpenValue = 0;
              }
              else
              {
                Detail.decSumOpenValue = dataReader.GetDecimal(dataReader.GetOrdinal("decSumOpenValue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumValYearStart")))
              {
                Detail.decSumValYearStart = 0;
              }
              else
              {
                Detail.decSumValYearStart = dataReader.GetDecimal(dataReader.GetOrdinal("decSumValYearStart"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtyYearStart")))
              {
                Detail.decSumQtyYearStart = 0;
              }
              else
              {
                Detail.decSumQtyYearStart = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtyYearStart"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAmtSoldYTD")))
              {
                Detail.decSumAmtSoldYTD = 0;
              }
              else
              {
                Detail.decSumAmtSoldYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAmtSoldYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumAmtSoldLY")))
              {
                Detail.decSumAmtSoldLY = 0;
              }
              else
              {
                Detail.decSumAmtSoldLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumAmtSoldLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtySoldYTD")))
              {
                Detail.decSumQtySoldYTD = 0;
              }
              else
              {
                Detail.decSumQtySoldYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtySoldYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumQtySoldLY")))
              {
                Detail.decSumQtySoldLY = 0;
              }
              else
              {
                Detail.decSumQtySoldLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumQtySoldLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumCOGSYTD")))
              {
                Detail.decSumCOGSYTD = 0;
              }
              else
              {
                Detail.decSumCOGSYTD = dataReader.GetDecimal(dataReader.GetOrdinal("decSumCOGSYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumCOGSLY")))
              {
                Detail.decSumCOGSLY = 0;
              }
              else
              {
                Detail.decSumCOGSLY = dataReader.GetDecimal(dataReader.GetOrdinal("decSumCOGSLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intSumNumTransYTD")))
              {
                Detail.intSumNumTransYTD = 0;
              }
              else
              {
                // intSumNumTransYTD again needs a bigint column in this procedure's result set, or
                // GetInt64 throws for the row.
                Detail.intSumNumTransYTD = dataReader.GetInt64(dataReader.GetOrdinal("intSumNumTransYTD"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intSumNumTransLY")))
              {
                Detail.intSumNumTransLY = 0;
              }
              else
              {
                Detail.intSumNumTransLY = dataReader.GetInt64(dataReader.GetOrdinal("intSumNumTransLY"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitAutoBuild")))
              {
                Detail.bitAutoBuild = false;
              }
              else
              {
                Detail.bitAutoBuild = dataReader.GetBoolean(dataReader.GetOrdinal("bitAutoBuild"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField1")))
              {
                Detail.strField1 = "";
              }
              else
              {
                Detail.strField1 = dataReader.GetString(dataReader.GetOrdinal("strField1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField2")))
              {
                Detail.strField2 = "";
              }
              else
              {
                Detail.strField2 = dataReader.GetString(dataReader.GetOrdinal("strField2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField3")))
              {
                Detail.strField3 = "";
              }
              else
              {
                Detail.strField3 = dataReader.GetString(dataReader.GetOrdinal("strField3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField4")))
              {
                Detail.strField4 = "";
              }
              else
              {
                Detail.strField4 = dataReader.GetString(dataReader.GetOrdinal("strField4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField5")))
              {
                Detail.strField5 = "";
              }
              else
              {
                Detail.strField5 = dataReader.GetString(dataReader.GetOrdinal("strField5"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField6")))
              {
                Detail.strField6 = "";
              }
              else
              {
                Detail.strField6 = dataReader.GetString(dataReader.GetOrdinal("strField6"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBarCode")))
              {
                Detail.strBarCode = "";
              }
              else
              {
                Detail.strBarCode = dataReader.GetString(dataReader.GetOrdinal("strBarCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decStandardCost")))
              {
                Detail.decStandardCost = 0;
              }
              else
              {
                Detail.decStandardCost = dataReader.GetDecimal(dataReader.GetOrdinal("decStandardCost"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBinLoc")))
              {
                Detail.strBinLoc = "";
              }
              else
              {
                Detail.strBinLoc = dataReader.GetString(dataReader.GetOrdinal("strBinLoc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitItemNumConvUsed")))
              {
                Detail.bitItemNumConvUsed = false;
              }
              else
              {
                Detail.bitItemNumConvUsed = dataReader.GetBoolean(dataReader.GetOrdinal("bitItemNumConvUsed"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strSellUnit")))
              {
                Detail.strSellUnit = "";
              }
              else
              {
                Detail.strSellUnit = dataReader.GetString(dataReader.GetOrdinal("strSellUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strSellStockUnit")))
              {
                Detail.strSellStockUnit = "";
              }
              else
              {
                Detail.strSellStockUnit = dataReader.GetString(dataReader.GetOrdinal("strSellStockUnit"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSellFromStock")))
              {
                Detail.decSellFromStock = 0;
              }
              else
              {
                Detail.decSellFromStock = dataReader.GetDecimal(dataReader.GetOrdinal("decSellFromStock"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment1")))
              {
                Detail.strItemSegment1 = "";
              }
              else
              {
                Detail.strItemSegment1 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment2")))
              {
                Detail.strItemSegment2 = "";
              }
              else
              {
                Detail.strItemSegment2 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment3")))
              {
                Detail.strItemSegment3 = "";
              }
              else
              {
                Detail.strItemSegment3 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strItemSegment4")))
              {
                Detail.strItemSegment4 = "";
              }
              else
              {
                Detail.strItemSegment4 = dataReader.GetString(dataReader.GetOrdinal("strItemSegment4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strInvNumConv")))
              {
                Detail.strInvNumConv = "";
              }
              else
              {
                Detail.strInvNumConv = dataReader.GetString(dataReader.GetOrdinal("strInvNumConv"));
              }
              // The serial-type pair is read with GetBoolean then GetString, as in GettblInvVend,
              // so the two columns must keep those types here too.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvSerialType")))
              {
                Detail.bitInvSerialType = false;
              }
              else
              {
                Detail.bitInvSerialType = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvSerialType"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strInvSerialType")))
              {
                Detail.strInvSerialType = "";
              }
              else
              {
                Detail.strInvSerialType = dataReader.GetString(dataReader.GetOrdinal("strInvSerialType"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decRepairCharge")))
              {
                Detail.decRepairCharge = 0;
              }
              else
              {
                Detail.decRepairCharge = dataReader.GetDecimal(dataReader.GetOrdinal("decRepairCharge"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strBarCode2")))
              {
                Detail.strBarCode2 = "";
              }
              else
              {
                Detail.strBarCode2 = dataReader.GetString(dataReader.GetOrdinal("strBarCode2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitVoucherEnabled")))
              {
                Detail.bitVoucherEnabled = false;
              }
              else
              {
                Detail.bitVoucherEnabled = dataReader.GetBoolean(dataReader.GetOrdinal("bitVoucherEnabled"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVoucherCode")))
              {
                Detail.strVoucherCode = "";
              }
              else
              {
                Detail.strVoucherCode = dataReader.GetString(dataReader.GetOrdinal("strVoucherCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decDefSaleQty")))
              {
                Detail.decDefSaleQty = 0;
              }
              else
              {
                Detail.decDefSaleQty = dataReader.GetDecimal(dataReader.GetOrdinal("decDefSaleQty"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strExtendedDesc")))
              {
                Detail.strExtendedDesc = "";
              }
              else
              {
                Detail.strExtendedDesc = dataReader.GetString(dataReader.GetOrdinal("strExtendedDesc"));
              }
              // The extended-description flags are read one at a time, each NULL turned into
              // false.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSI")))
              {
                Detail.bitInvExtDescOnSI = false;
              }
              else
              {
                Detail.bitInvExtDescOnSI = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSI"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSO")))
              {
                Detail.bitInvExtDescOnSO = false;
              }
              else
              {
                Detail.bitInvExtDescOnSO = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSQ")))
              {
                Detail.bitInvExtDescOnSQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnSQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSQ"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnSFHQ")))
              {
                Detail.bitInvExtDescOnSFHQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnSFHQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnSFHQ"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnCR")))
              {
                Detail.bitInvExtDescOnCR = false;
              }
              else
              {
                Detail.bitInvExtDescOnCR = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnCR"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPI")))
              {
                Detail.bitInvExtDescOnPI = false;
              }
              else
              {
                Detail.bitInvExtDescOnPI = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPI"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPO")))
              {
                Detail.bitInvExtDescOnPO = false;
              }
              else
              {
                Detail.bitInvExtDescOnPO = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPO"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInvExtDescOnPQ")))
              {
                Detail.bitInvExtDescOnPQ = false;
              }
              else
              {
                Detail.bitInvExtDescOnPQ = dataReader.GetBoolean(dataReader.GetOrdinal("bitInvExtDescOnPQ"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitWebstoreItem")))
              {
                Detail.bitWebstoreItem = false;
              }
              else
              {
                Detail.bitWebstoreItem = dataReader.GetBoolean(dataReader.GetOrdinal("bitWebstoreItem"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendName")))
              {
                Detail.strVendName = "";
              }
              else
              {
                Detail.strVendName = dataReader.GetString(dataReader.GetOrdinal("strVendName"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStreet1")))
              {
                Detail.strStreet1 = "";
              }
              else
              {
                Detail.strStreet1 = dataReader.GetString(dataReader.GetOrdinal("strStreet1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strStreet2")))
              {
                Detail.strStreet2 = "";
              }
              else
              {
                Detail.strStreet2 = dataReader.GetString(dataReader.GetOrdinal("strStreet2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCity")))
              {
                Detail.strCity = "";
              }
              else
              {
                Detail.strCity = dataReader.GetString(dataReader.GetOrdinal("strCity"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strProvince")))
              {
                Detail.strProvince = "";
              }
              else
              {
                Detail.strProvince = dataReader.GetString(dataReader.GetOrdinal("strProvince"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPostal")))
              {
                Detail.strPostal = "";
              }
              else
              {
                Detail.strPostal = dataReader.GetString(dataReader.GetOrdinal("strPostal"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strPhone")))
              {
                Detail.strPhone = "";
              }
              else
              {
                Detail.strPhone = dataReader.GetString(dataReader.GetOrdinal("strPhone"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCellPhone")))
              {
                Detail.strCellPhone = "";
              }
              else
              {
                Detail.strCellPhone = dataReader.GetString(dataReader.GetOrdinal("strCellPhone"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strFax")))
              {
                Detail.strFax = "";
              }
              else
              {
                Detail.strFax = dataReader.GetString(dataReader.GetOrdinal("strFax"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strEmail")))
              {
                Detail.strEmail = "";
              }
              else
              {
                Detail.strEmail = dataReader.GetString(dataReader.GetOrdinal("strEmail"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVAT")))
              {
                Detail.strVAT = "";
              }
              else
              {
                Detail.strVAT = dataReader.GetString(dataReader.GetOrdinal("strVAT"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCK")))
              {
                Detail.strCK = "";
              }
              else
              {
                Detail.strCK = dataReader.GetString(dataReader.GetOrdinal("strCK"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBalDue")))
              {
                Detail.decBalDue = 0;
              }
              else
              {
                Detail.decBalDue = dataReader.GetDecimal(dataReader.GetOrdinal("decBalDue"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decYTDPurch")))
              {
                Detail.decYTDPurch = 0;
              }
              else
              {
                Detail.decYTDPurch = dataReader.GetDecimal(dataReader.GetOrdinal("decYTDPurch"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decOpenOrders")))
              {
                Detail.decOpenOrders = 0;
              }
              else
              {
                Detail.decOpenOrders = dataReader.GetDecimal(dataReader.GetOrdinal("decOpenOrders"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intDelMethod")))
              {
                Detail.intDelMethod = 0;
              }
              else
              {
                Detail.intDelMethod = dataReader.GetInt32(dataReader.GetOrdinal("intDelMethod"));
              }
              // The two vendor-kind flags are read separately, so both may come back true for the
              // same row.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInventoryVendor")))
              {
                Detail.bitInventoryVendor = false;
              }
              else
              {
                Detail.bitInventoryVendor = dataReader.GetBoolean(dataReader.GetOrdinal("bitInventoryVendor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitExpenseVendor")))
              {
                Detail.bitExpenseVendor = false;
              }
              else
              {
                Detail.bitExpenseVendor = dataReader.GetBoolean(dataReader.GetOrdinal("bitExpenseVendor"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intExpAcct")))
              {
                Detail.intExpAcct = "";
              }
              else
              {
                Detail.intExpAcct = dataReader.GetString(dataReader.GetOrdinal("intExpAcct"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitInactive")))
              {
                Detail.bitInactive = false;
              }
              else
              {
                Detail.bitInactive = dataReader.GetBoolean(dataReader.GetOrdinal("bitInactive"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteLastUpdated")))
              {
                Detail.dteLastUpdated = DateTime.Now;
              }
              else
              {
                Detail.dteLastUpdated = dataReader.GetDateTime(dataReader.GetOrdinal("dteLastUpdated"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strContact")))
              {
                Detail.strContact = "";
              }
              else
              {
                Detail.strContact = dataReader.GetString(dataReader.GetOrdinal("strContact"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField1")))
              {
                Detail.strField1 = "";
              }
              else
              {
                Detail.strField1 = dataReader.GetString(dataReader.GetOrdinal("strField1"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField2")))
              {
                Detail.strField2 = "";
              }
              else
              {
                Detail.strField2 = dataReader.GetString(dataReader.GetOrdinal("strField2"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField3")))
              {
                Detail.strField3 = "";
              }
              else
              {
                Detail.strField3 = dataReader.GetString(dataReader.GetOrdinal("strField3"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField4")))
              {
                Detail.strField4 = "";
              }
              else
              {
                Detail.strField4 = dataReader.GetString(dataReader.GetOrdinal("strField4"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField5")))
              {
                Detail.strField5 = "";
              }
              else
              {
                Detail.strField5 = dataReader.GetString(dataReader.GetOrdinal("strField5"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField6")))
              {
                Detail.strField6 = "";
              }
              else
              {
                Detail.strField6 = dataReader.GetString(dataReader.GetOrdinal("strField6"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTaxCode")))
              {
                Detail.strTaxCode = "";
              }
              else
              {
                Detail.strTaxCode = dataReader.GetString(dataReader.GetOrdinal("strTaxCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("dteSince")))
              {
                Detail.dteSince = DateTime.Now;
              }
              else
              {
                Detail.dteSince = dataReader.GetDateTime(dataReader.GetOrdinal("dteSince"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strNotes")))
              {
                Detail.strNotes = "";
              }
              else
              {
                Detail.strNotes = dataReader.GetString(dataReader.GetOrdinal("strNotes"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("uID")))
              {
                Detail.uID = new Guid();
              }
              else
              {
                // uID uses GetGuid, so this procedure's result set must also return a
                // uniqueidentifier column.
                Detail.uID = dataReader.GetGuid(dataReader.GetOrdinal("uID"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendDesc")))
              {
                Detail.strVendDesc = "";
              }
              else
              {
                Detail.strVendDesc = dataReader.GetString(dataReader.GetOrdinal("strVendDesc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCountry")))
              {
                Detail.strCountry = "";
              }
              else
              {
                Detail.strCountry = dataReader.GetString(dataReader.GetOrdinal("strCountry"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTerm")))
              {
                Detail.strTerm = "";
              }
              else
              {
                Detail.strTerm = dataReader.GetString(dataReader.GetOrdinal("strTerm"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("intDept")))
              {
                Detail.intDept = 0;
              }
              else
              {
                Detail.intDept = dataReader.GetInt32(dataReader.GetOrdinal("intDept"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCurrency")))
              {
                Detail.strCurrency = "";
              }
              else
              {
                Detail.strCurrency = dataReader.GetString(dataReader.GetOrdinal("strCurrency"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decBalDueF")))
              {
                Detail.decBalDueF = 0;
              }
              else
              {
                Detail.decBalDueF = dataReader.GetDecimal(dataReader.GetOrdinal("decBalDueF"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decYTDPurchF")))
              {
                Detail.decYTDPurchF = 0;
              }
              else
              {
                Detail.decYTDPurchF = dataReader.GetDecimal(dataReader.GetOrdinal("decYTDPurchF"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decOpenOrdersF")))
              {
                Detail.decOpenOrdersF = 0;
              }
              else
              {
                Detail.decOpenOrdersF = dataReader.GetDecimal(dataReader.GetOrdinal("decOpenOrdersF"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField7")))
              {
                Detail.strField7 = "";
              }
              else
              {
                Detail.strField7 = dataReader.GetString(dataReader.GetOrdinal("strField7"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField8")))
              {
                Detail.strField8 = "";
              }
              else
              {
                Detail.strField8 = dataReader.GetString(dataReader.GetOrdinal("strField8"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField9")))
              {
                Detail.strField9 = "";
              }
              else
              {
                Detail.strField9 = dataReader.GetString(dataReader.GetOrdinal("strField9"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField10")))
              {
                Detail.strField10 = "";
              }
              else
              {
                Detail.strField10 = dataReader.GetString(dataReader.GetOrdinal("strField10"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField11")))
              {
                Detail.strField11 = "";
              }
              else
              {
                Detail.strField11 = dataReader.GetString(dataReader.GetOrdinal("strField11"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strField12")))
              {
                Detail.strField12 = "";
              }
              else
              {
                Detail.strField12 = dataReader.GetString(dataReader.GetOrdinal("strField12"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strVendCategory")))
              {
                Detail.strVendCategory = "";
              }
              else
              {
                Detail.strVendCategory = dataReader.GetString(dataReader.GetOrdinal("strVendCategory"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strCountryCode")))
              {
                Detail.strCountryCode = "";
              }
              else
              {
                Detail.strCountryCode = dataReader.GetString(dataReader.GetOrdinal("strCountryCode"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strTenderType")))
              {
                Detail.strTenderType = "";
              }
              else
              {
                Detail.strTenderType = dataReader.GetString(dataReader.GetOrdinal("strTenderType"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decTradeDiscPerc")))
              {
                Detail.decTradeDiscPerc = 0;
              }
              else
              {
                Detail.decTradeDiscPerc = dataReader.GetDecimal(dataReader.GetOrdinal("decTradeDiscPerc"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("bitWithholdTax")))
              {
                Detail.bitWithholdTax = false;
              }
              else
              {
                Detail.bitWithholdTax = dataReader.GetBoolean(dataReader.GetOrdinal("bitWithholdTax"));
              }
              if (dataReader.IsDBNull(dataReader.GetOrdinal("strWithholdTaxCode")))
              {
                Detail.strWithholdTaxCode = "";
              }
              else
              {
                Detail.strWithholdTaxCode = dataReader.GetString(dataReader.GetOrdinal("strWithholdTaxCode"));
              }
              // Last column of the criteria mapping, with the same 0-for-NULL rule as every other
              // decimal.
              if (dataReader.IsDBNull(dataReader.GetOrdinal("decSumManuf")))
              {
                Detail.decSumManuf = 0;
              }
              else
              {
                Detail.decSumManuf = dataReader.GetDecimal(dataReader.GetOrdinal("decSumManuf"));
              }

              // Same all-or-nothing rule as the list method: a getter exception on any row ends
              // the call without returning the rows already mapped.
              returnValue.Add(Detail);
            }
          }
        }
      }
      // An empty list here means the procedure returned no rows for the ten values sent.
      return returnValue;
    }

    /// <summary>
    /// Runs AddtblInvVend with the same ten values the criteria method sends, without lngID. It
    /// returns the first column of the first row the procedure produces, converted to int, or 0
    /// when the procedure produces no row.
    /// </summary>
    public int InserttblInvVend(tblInvVend objRecord)
    {
      // Starts at 0, so a procedure that returns no result set or no rows makes the method return
      // 0.
      int returnValue = 0;
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[AddtblInvVend]";


          // Only these ten properties reach the procedure, so any other property set on objRecord
          // is not sent by this call.
          SqlParameter prmstrPartNumber = new SqlParameter("@strPartNumber", objRecord.strPartNumber);
          command.Parameters.Add(prmstrPartNumber);

          SqlParameter prmstrVendName = new SqlParameter("@strVendName", objRecord.strVendName);
          command.Parameters.Add(prmstrVendName);

          SqlParameter prmstrItemCode = new SqlParameter("@strItemCode", objRecord.strItemCode);
          command.Parameters.Add(prmstrItemCode);

          SqlParameter prmstrItemDesc = new SqlParameter("@strItemDesc", objRecord.strItemDesc);
          command.Parameters.Add(prmstrItemDesc);

          // intWarrantyDays goes out as Int. An unset value sends 0, because int cannot be null.
          SqlParameter prmintWarrantyDays = new SqlParameter("@intWarrantyDays", objRecord.intWarrantyDays);
          command.Parameters.Add(prmintWarrantyDays);

          SqlParameter prmdecPrice = new SqlParameter("@decPrice", objRecord.decPrice);
          command.Parameters.Add(prmdecPrice);

          // bitPreferred is sent as Bit 0 or 1, never as a missing value.
          SqlParameter prmbitPreferred = new SqlParameter("@bitPreferred", objRecord.bitPreferred);
          command.Parameters.Add(prmbitPreferred);

          SqlParameter prmdecDiscPerc = new SqlParameter("@decDiscPerc", objRecord.decDiscPerc);
          command.Parameters.Add(prmdecDiscPerc);

          SqlParameter prmdecLocalPrice = new SqlParameter("@decLocalPrice", objRecord.decLocalPrice);
          command.Parameters.Add(prmdecLocalPrice);

          // decLandedCostFactor is the tenth and last value sent, in the same set as the criteria
          // method.
          SqlParameter prmdecLandedCostFactor = new SqlParameter("@decLandedCostFactor", objRecord.decLandedCostFactor);
          command.Parameters.Add(prmdecLandedCostFactor);

          // ExecuteScalar reads just the first cell of the first result set and discards the rest.
          // It returns null when there is no row.
          object commandReturnValue = command.ExecuteScalar();
          if (commandReturnValue != null)
          {
            // Convert.ToInt32 accepts int, bigint, decimal or numeric text. A decimal 7.5 becomes
            // 8 and 6.5 becomes 6, because it rounds to even, and a bigint above 2,147,483,647
            // throws OverflowException.
            returnValue = Convert.ToInt32(commandReturnValue);
          }
        }
      }
      // 0 if the procedure returned no row, otherwise the converted first cell.
      return returnValue;
    }
    /// <summary>
    /// Runs UpdatetblInvVend with lngID plus the ten item values, and returns nothing. The
    /// affected-row count from ExecuteNonQuery is discarded, so the caller learns nothing about how
    /// many rows changed.
    /// </summary>
    public void UpdatetblInvVend(tblInvVend objRecord)
    {
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[UpdatetblInvVend]";

          // Strings are sent as they stand on objRecord. A record read through either Get method
          // has no null strings among these, while one built by hand may.
          SqlParameter prmstrPartNumber = new SqlParameter("@strPartNumber", objRecord.strPartNumber);
          command.Parameters.Add(prmstrPartNumber);

          SqlParameter prmstrVendName = new SqlParameter("@strVendName", objRecord.strVendName);
          command.Parameters.Add(prmstrVendName);

          // lngID is added third, between strVendName and strItemCode. As with the other
          // StoredProcedure calls, the parameter names bind it, not this order.
          SqlParameter prmlngID = new SqlParameter("@lngID", objRecord.lngID);
          command.Parameters.Add(prmlngID);

          SqlParameter prmstrItemCode = new SqlParameter("@strItemCode", objRecord.strItemCode);
          command.Parameters.Add(prmstrItemCode);

          SqlParameter prmstrItemDesc = new SqlParameter("@strItemDesc", objRecord.strItemDesc);
          command.Parameters.Add(prmstrItemDesc);

          SqlParameter prmintWarrantyDays = new SqlParameter("@intWarrantyDays", objRecord.intWarrantyDays);
          command.Parameters.Add(prmintWarrantyDays);

          // decPrice is sent with the precision and scale of the value itself, so 19.99m goes out
          // with scale 2.
          SqlParameter prmdecPrice = new SqlParameter("@decPrice", objRecord.decPrice);
          command.Parameters.Add(prmdecPrice);

          SqlParameter prmbitPreferred = new SqlParameter("@bitPreferred", objRecord.bitPreferred);
          command.Parameters.Add(prmbitPreferred);

          SqlParameter prmdecDiscPerc = new SqlParameter("@decDiscPerc", objRecord.decDiscPerc);
          command.Parameters.Add(prmdecDiscPerc);

          SqlParameter prmdecLocalPrice = new SqlParameter("@decLocalPrice", objRecord.decLocalPrice);
          command.Parameters.Add(prmdecLocalPrice);

          // The last of the eleven values this update sends. Fields outside these eleven on
          // objRecord are not passed to the procedure.
          SqlParameter prmdecLandedCostFactor = new SqlParameter("@decLandedCostFactor", objRecord.decLandedCostFactor);
          command.Parameters.Add(prmdecLandedCostFactor);

          // ExecuteNonQuery runs the procedure to completion. A SQL error raised by it surfaces
          // here as SqlException, and the using blocks still close the connection.
          command.ExecuteNonQuery();
        }
      }
    }
    /// <summary>
    /// Runs DeletetblInvVend with objRecord.lngID as its only parameter, so all other properties of
    /// objRecord are ignored. A record created with new tblInvVend() sends lngID 0.
    /// </summary>
    public void DeletetblInvVend(tblInvVend objRecord)
    {
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[DeletetblInvVend]";

          // lngID is a long, so the parameter goes out as BigInt.
          SqlParameter prmlngID = new SqlParameter("@lngID", objRecord.lngID);
          command.Parameters.Add(prmlngID);

          // The row count returned by ExecuteNonQuery is not used, so deleting an lngID that
          // matches no row returns normally.
          command.ExecuteNonQuery();
        }
      }
    }
    /// <summary>
    /// Runs AddUpdatetblInvVend with the same eleven values as UpdatetblInvVend, and returns its
    /// scalar result the way InserttblInvVend does: the first cell converted to int, or 0 when
    /// there is no row. This method does not itself choose between adding and changing; it always
    /// makes the one call.
    /// </summary>
    public int UpserttblInvVend(tblInvVend objRecord)
    {
      int returnValue = 0;
      ConnectionStringSettings connectionSettings = ConfigurationManager.ConnectionStrings["ProvString"];
      using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
      {
        connection.Open();
        using (SqlCommand command = connection.CreateCommand())
        {
          command.CommandType = System.Data.CommandType.StoredProcedure;
          command.CommandText = "[AddUpdatetblInvVend]";

          // Same NVarChar inference as the other methods: a null strPartNumber is sent with no
          // value, and a non-null one is sent as entered.
          SqlParameter prmstrPartNumber = new SqlParameter("@strPartNumber", objRecord.strPartNumber);
          command.Parameters.Add(prmstrPartNumber);

          SqlParameter prmstrVendName = new SqlParameter("@strVendName", objRecord.strVendName);
          command.Parameters.Add(prmstrVendName);

          // lngID is the one value this call sends beyond InserttblInvVend's ten. A record read by
          // GettblInvVendByCriteria carries it, while a new record sends 0.
          SqlParameter prmlngID = new SqlParameter("@lngID", objRecord.lngID);
          command.Parameters.Add(prmlngID);

          SqlParameter prmstrItemCode = new SqlParameter("@strItemCode", objRecord.strItemCode);
          command.Parameters.Add(prmstrItemCode);

          SqlParameter prmstrItemDesc = new SqlParameter("@strItemDesc", objRecord.strItemDesc);
          command.Parameters.Add(prmstrItemDesc);

          // Value-typed fields such as intWarrantyDays are always sent, so an unset one sends 0 to
          // the procedure.
          SqlParameter prmintWarrantyDays = new SqlParameter("@intWarrantyDays", objRecord.intWarrantyDays);
          command.Parameters.Add(prmintWarrantyDays);

          SqlParameter prmdecPrice = new SqlParameter("@decPrice", objRecord.decPrice);
          command.Parameters.Add(prmdecPrice);

          SqlParameter prmbitPreferred = new SqlParameter("@bitPreferred", objRecord.bitPreferred);
          command.Parameters.Add(prmbitPreferred);

          // decDiscPerc goes out unscaled, so 15m is sent as 15, not as 0.15.
          SqlParameter prmdecDiscPerc = new SqlParameter("@decDiscPerc", objRecord.decDiscPerc);
          command.Parameters.Add(prmdecDiscPerc);

          SqlParameter prmdecLocalPrice = new SqlParameter("@decLocalPrice", objRecord.decLocalPrice);
          command.Parameters.Add(prmdecLocalPrice);

          SqlParameter prmdecLandedCostFactor = new SqlParameter("@decLandedCostFactor", objRecord.decLandedCostFactor);
          command.Parameters.Add(prmdecLandedCostFactor);

          // Only the first cell of the procedure's first result set is read, and any further rows
          // or result sets are ignored.
          object commandReturnValue = command.ExecuteScalar();
          if (commandReturnValue != null)
          {
            // The same conversion rules as the insert apply: decimals round to even and values
            // outside the int range throw OverflowException.
            returnValue = Convert.ToInt32(commandReturnValue);
          }
        }
      }
      // 0 when the procedure returned no row, otherwise its first cell as an int.
      return returnValue;
    }

  }
}
