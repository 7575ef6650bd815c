/*
 * Maps account rows returned by two stored procedures onto Account objects for the partial DAL
 * class. Accounts_Search turns each non-null property of a sample Account into a named parameter
 * of prAccounts_Search, so the sample acts as a filter, and gathers the rows that come back into a
 * List. Accounts_SelectAll runs prAccounts_SelectAll with no parameters and gathers its rows into
 * a BindingList. Both open a connection through General.OpenConnection with the instance's
 * _connectionString and read each row with the same column-to-property mapping, so a column change
 * in either procedure must be made in both loops. On any exception, both call
 * General.CloseConnection and then rethrow.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;
using System.Windows.Forms;

namespace Palladium.DAL
{
    /// <summary>
    ///  Class to Handle the DB Access for Palladium
    /// </summary>
    public partial class DAL
    {
        //FINANCIAL
 
        public List<Account> Accounts_Search(Account _account)
        {
            //CALL THE PROCEDURE
            try
            {
                // The connection and command are owned by using blocks inside the try, so both are
                // disposed before the catch body runs on failure. A null _account fails at the
                // first property test with a NullReferenceException, which reaches the same catch.
                using (SqlConnection conn = General.OpenConnection(this._connectionString))
                {
                    // The text is taken as a procedure name only because CommandType is set to
                    // StoredProcedure just below. The parameters added later are bound to that
                    // procedure by name.
                    using (SqlCommand selectCommand = new SqlCommand("prAccounts_Search", conn))
                    {
                        selectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                        //OPTIONALLY SUBMIT A VALUE

                        if (_account.intGLNumber != null)
                        {
                            // Every property here follows one pattern. A null value adds no
                            // parameter at all, so the procedure uses the default it declares for
                            // that parameter, and SQL Server rejects the call if a left-out
                            // parameter has no default. A non-null value is sent through
                            // AddWithValue, which infers the SQL type from the .NET value.
                            selectCommand.Parameters.AddWithValue("@intGLNumber", _account.intGLNumber);
                        }

                        // An empty string is still non-null, so it is sent as a parameter value
                        // rather than being left out like null.
                        if (_account.strDesc != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strDesc", _account.strDesc);
                        }

                        if (_account.intAccType != null)
                        {
                            selectCommand.Parameters.AddWithValue("@intAccType", _account.intAccType);
                        }

                        if (_account.intGroupCode != null)
                        {
                            selectCommand.Parameters.AddWithValue("@intGroupCode", _account.intGroupCode);
                        }

                        if (_account.intAccClass != null)
                        {
                            selectCommand.Parameters.AddWithValue("@intAccClass", _account.intAccClass);
                        }

                        // Flags are three-state from the caller's side. Null leaves the flag out
                        // of the call, while true or false is sent as a parameter.
                        if (_account.bitInactive != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitInactive", _account.bitInactive);
                        }

                        // The reading loops below always set every flag on an Account they build,
                        // so reusing a loaded Account as the sample sends every populated flag and
                        // balance along with the fields the caller meant to search on.
                        if (_account.decOpenBalance != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decOpenBalance", _account.decOpenBalance);
                        }

                        if (_account.decBalance != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decBalance", _account.decBalance);
                        }

                        if (_account.decLYOpenBalance != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decLYOpenBalance", _account.decLYOpenBalance);
                        }

                        if (_account.decLYEndBalance != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decLYEndBalance", _account.decLYEndBalance);
                        }

                        if (_account.bitBank != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitBank", _account.bitBank);
                        }

                        if (_account.bitRecon != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitRecon", _account.bitRecon);
                        }

                        if (_account.bitInventory != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitInventory", _account.bitInventory);
                        }

                        if (_account.bitBudget != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitBudget", _account.bitBudget);
                        }

                        if (_account.bitUsed != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitUsed", _account.bitUsed);
                        }

                        if (_account.bitUsedLY != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitUsedLY", _account.bitUsedLY);
                        }

                        if (_account.bitLinkREarnings != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkREarnings", _account.bitLinkREarnings);
                        }

                        if (_account.bitLinkCEarnings != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkCEarnings", _account.bitLinkCEarnings);
                        }

                        if (_account.bitLinkAP != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkAP", _account.bitLinkAP);
                        }

                        if (_account.bitLinkPurDisc != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkPurDisc", _account.bitLinkPurDisc);
                        }

                        if (_account.bitLinkAR != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkAR", _account.bitLinkAR);
                        }

                        if (_account.bitLinkSalesDisc != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkSalesDisc", _account.bitLinkSalesDisc);
                        }

                        if (_account.bitLinkAssCosts != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkAssCosts", _account.bitLinkAssCosts);
                        }

                        if (_account.bitLinkAdjWriteOff != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkAdjWriteOff", _account.bitLinkAdjWriteOff);
                        }

                        if (_account.bitIsLinkedAccount != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitIsLinkedAccount", _account.bitIsLinkedAccount);
                        }

                        if (_account.bitDefBank != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitDefBank", _account.bitDefBank);
                        }

                        if (_account.bitLinkDeposit != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkDeposit", _account.bitLinkDeposit);
                        }

                        if (_account.bitLinkPrePay != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkPrePay", _account.bitLinkPrePay);
                        }

                        // The six strField values follow the same null-means-omit rule as strDesc.
                        if (_account.strField1 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField1", _account.strField1);
                        }

                        if (_account.strField2 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField2", _account.strField2);
                        }

                        if (_account.strField3 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField3", _account.strField3);
                        }

                        if (_account.strField4 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField4", _account.strField4);
                        }

                        if (_account.strField5 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField5", _account.strField5);
                        }

                        if (_account.strField6 != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strField6", _account.strField6);
                        }

                        if (_account.bitLinkExc != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkExc", _account.bitLinkExc);
                        }

                        if (_account.bitAllowCenters != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitAllowCenters", _account.bitAllowCenters);
                        }

                        // The reading loops store 0 when the intCheqNumber column is NULL. An
                        // Account that came back from a query therefore carries 0 here, which is
                        // non-null and gets sent as a parameter.
                        if (_account.intCheqNumber != null)
                        {
                            selectCommand.Parameters.AddWithValue("@intCheqNumber", _account.intCheqNumber);
                        }

                        if (_account.strCurrency != null)
                        {
                            selectCommand.Parameters.AddWithValue("@strCurrency", _account.strCurrency);
                        }

                        if (_account.decOpenBalanceF != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decOpenBalanceF", _account.decOpenBalanceF);
                        }

                        if (_account.decBalanceF != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decBalanceF", _account.decBalanceF);
                        }

                        if (_account.decLYOpenBalanceF != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decLYOpenBalanceF", _account.decLYOpenBalanceF);
                        }

                        if (_account.decLYEndBalanceF != null)
                        {
                            selectCommand.Parameters.AddWithValue("@decLYEndBalanceF", _account.decLYEndBalanceF);
                        }

                        if (_account.bitLinkGRV != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkGRV", _account.bitLinkGRV);
                        }

                        if (_account.bitLinkAddCost != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkAddCost", _account.bitLinkAddCost);
                        }

                        if (_account.bitLinkDelAdvice != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkDelAdvice", _account.bitLinkDelAdvice);
                        }

                        if (_account.bitLinkWIP != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkWIP", _account.bitLinkWIP);
                        }

                        if (_account.bitLinkManStandardCost != null)
                        {
                            selectCommand.Parameters.AddWithValue("@bitLinkManStandardCost", _account.bitLinkManStandardCost);
                        }


                        // ExecuteReader runs the procedure with whatever parameters were added and
                        // returns a forward-only reader. The list keeps the rows in the order the
                        // procedure returns them.
                        SqlDataReader reader = selectCommand.ExecuteReader();

                        // If the procedure returns no rows, this list comes back empty rather than
                        // null.
                        List<Account> returnResult = new List<Account>();

                        // Read moves to the next row and returns false after the last one, which
                        // ends the loop.
                        while (reader.Read())
                        {
                            // A new Account is made for each row so that the list entries are
                            // separate objects. Reusing one instance would put the same object in
                            // every slot.
                            var _account_ = new Account();

                            // Each GetOrdinal looks its column up by name, so column order in the
                            // result set does not matter. A column missing from the result set
                            // makes GetOrdinal throw IndexOutOfRangeException, which fails the
                            // whole call through the catch.
                            _account_.intGLNumber = General.SafeGetString(reader, reader.GetOrdinal("intGLNumber"));
                            _account_.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            _account_.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                            _account_.intGroupCode = General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode"));
                            _account_.intAccClass = General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass"));
                            // Bit columns are read with GetBoolean directly and have no DBNull
                            // test. A NULL in any of them throws SqlNullValueException and ends
                            // the call through the catch, so these columns must come back
                            // non-null.
                            _account_.bitInactive = reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            // Decimal columns are tested for DBNull before GetDecimal. When a
                            // column is NULL, the property is not assigned and keeps the value a
                            // new Account starts with.
                            if (reader.GetValue(reader.GetOrdinal("decOpenBalance")) != DBNull.Value) _account_.decOpenBalance = reader.GetDecimal(reader.GetOrdinal("decOpenBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decBalance")) != DBNull.Value) _account_.decBalance = reader.GetDecimal(reader.GetOrdinal("decBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decLYOpenBalance")) != DBNull.Value) _account_.decLYOpenBalance = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decLYEndBalance")) != DBNull.Value) _account_.decLYEndBalance = reader.GetDecimal(reader.GetOrdinal("decLYEndBalance"));
                            _account_.bitBank = reader.GetBoolean(reader.GetOrdinal("bitBank"));
                            _account_.bitRecon = reader.GetBoolean(reader.GetOrdinal("bitRecon"));
                            _account_.bitInventory = reader.GetBoolean(reader.GetOrdinal("bitInventory"));
                            _account_.bitBudget = reader.GetBoolean(reader.GetOrdinal("bitBudget"));
                            _account_.bitUsed = reader.GetBoolean(reader.GetOrdinal("bitUsed"));
                            _account_.bitUsedLY = reader.GetBoolean(reader.GetOrdinal("bitUsedLY"));
                            _account_.bitLinkREarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkREarnings"));
                            _account_.bitLinkCEarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkCEarnings"));
                            _account_.bitLinkAP = reader.GetBoolean(reader.GetOrdinal("bitLinkAP"));
                            _account_.bitLinkPurDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkPurDisc"));
                            _account_.bitLinkAR = reader.GetBoolean(reader.GetOrdinal("bitLinkAR"));
                            _account_.bitLinkSalesDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkSalesDisc"));
                            _account_.bitLinkAssCosts = reader.GetBoolean(reader.GetOrdinal("bitLinkAssCosts"));
                            _account_.bitLinkAdjWriteOff = reader.GetBoolean(reader.GetOrdinal("bitLinkAdjWriteOff"));
                            _account_.bitIsLinkedAccount = reader.GetBoolean(reader.GetOrdinal("bitIsLinkedAccount"));
                            _account_.bitDefBank = reader.GetBoolean(reader.GetOrdinal("bitDefBank"));
                            _account_.bitLinkDeposit = reader.GetBoolean(reader.GetOrdinal("bitLinkDeposit"));
                            _account_.bitLinkPrePay = reader.GetBoolean(reader.GetOrdinal("bitLinkPrePay"));
                            // The six text columns go through the same General.SafeGetString
                            // helper as strDesc.
                            _account_.strField1 = General.SafeGetString(reader, reader.GetOrdinal("strField1"));
                            _account_.strField2 = General.SafeGetString(reader, reader.GetOrdinal("strField2"));
                            _account_.strField3 = General.SafeGetString(reader, reader.GetOrdinal("strField3"));
                            _account_.strField4 = General.SafeGetString(reader, reader.GetOrdinal("strField4"));
                            _account_.strField5 = General.SafeGetString(reader, reader.GetOrdinal("strField5"));
                            _account_.strField6 = General.SafeGetString(reader, reader.GetOrdinal("strField6"));
                            _account_.bitLinkExc = reader.GetBoolean(reader.GetOrdinal("bitLinkExc"));
                            _account_.bitAllowCenters = reader.GetBoolean(reader.GetOrdinal("bitAllowCenters"));
                            // The Int64 helper is called once to test for null and again to take
                            // the value. A NULL therefore becomes 0, and a stored 1042 comes out
                            // as 1042.
                            _account_.intCheqNumber = General.SafeGetInt64(reader, reader.GetOrdinal("intCheqNumber")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("intCheqNumber"));
                            _account_.strCurrency = General.SafeGetString(reader, reader.GetOrdinal("strCurrency"));
                            // The four decimal columns ending in F use the same DBNull guard as
                            // the balances above.
                            if (reader.GetValue(reader.GetOrdinal("decOpenBalanceF")) != DBNull.Value) _account_.decOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decOpenBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decBalanceF")) != DBNull.Value) _account_.decBalanceF = reader.GetDecimal(reader.GetOrdinal("decBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decLYOpenBalanceF")) != DBNull.Value) _account_.decLYOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decLYEndBalanceF")) != DBNull.Value) _account_.decLYEndBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYEndBalanceF"));
                            // The remaining bit columns follow the same rule as the earlier ones
                            // and must be non-null.
                            _account_.bitLinkGRV = reader.GetBoolean(reader.GetOrdinal("bitLinkGRV"));
                            _account_.bitLinkAddCost = reader.GetBoolean(reader.GetOrdinal("bitLinkAddCost"));
                            _account_.bitLinkDelAdvice = reader.GetBoolean(reader.GetOrdinal("bitLinkDelAdvice"));
                            _account_.bitLinkWIP = reader.GetBoolean(reader.GetOrdinal("bitLinkWIP"));
                            _account_.bitLinkManStandardCost = reader.GetBoolean(reader.GetOrdinal("bitLinkManStandardCost"));

                            // The row is added only after every column has been read, so a failure
                            // partway through a row never leaves a half-filled Account in the
                            // list. If an exception is thrown, the list is dropped with it.
                            returnResult.Add(_account_);
                        }

                        //CLEANUP
                        reader.Close();
                        // The reader was closed just above, before the using blocks dispose the
                        // command and connection. It has no using block of its own, so that close
                        // is what ends it when the method succeeds.
                        reader = null;

                        // Returning from inside the using blocks still disposes the command and
                        // then the connection before the caller receives the list.
                        return returnResult;
                    }
                }
            }
            catch (Exception ex)
            {
                // By the time this runs, the using blocks have already disposed this call's
                // connection. General.CloseConnection is not passed conn.
                General.CloseConnection();
                // The caught exception goes back to the caller, so this method never returns null
                // or a partial list on failure.
                throw ex;
            }
        }

        /// <summary>
        /// Returns every account that prAccounts_SelectAll yields as a BindingList. Its ListChanged
        /// events let a bound Windows Forms control follow additions and removals made through the
        /// list. The row mapping repeats the one in Accounts_Search column for column.
        /// </summary>
        public BindingList<Account> Accounts_SelectAll()
        {
            //CALL THE PROCEDURE
            try
            {
                // The connection is opened and disposed the same way as in Accounts_Search. No
                // parameters are added, so the procedure's own definition decides which accounts
                // come back.
                using (SqlConnection conn = General.OpenConnection(this._connectionString))
                {
                    // As in Accounts_Search, the text is a procedure name, and it is treated as
                    // one only because of the StoredProcedure command type set next.
                    using (SqlCommand selectCommand = new SqlCommand("prAccounts_SelectAll", conn))
                    {
                        selectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                        // The command runs at once because nothing is sent from this side.
                        SqlDataReader reader = selectCommand.ExecuteReader();

                        // If the procedure returns no rows, the BindingList is empty rather than
                        // null.
                        BindingList<Account> returnResult = new BindingList<Account>();

                        // Each pass reads one row, and the loop ends when Read returns false after
                        // the last row.
                        while (reader.Read())
                        {
                            // A new Account is made for each row so that bound rows do not share
                            // one object.
                            var _account_ = new Account();

                            // Columns are found by name with GetOrdinal, so the result set must
                            // contain every name listed here, in any order.
                            _account_.intGLNumber = General.SafeGetString(reader, reader.GetOrdinal("intGLNumber"));
                            _account_.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            _account_.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                            _account_.intGroupCode = General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode"));
                            _account_.intAccClass = General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass"));
                            // As in the search loop, a NULL in any bit column makes GetBoolean
                            // throw and sends the whole call to the catch.
                            _account_.bitInactive = reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            // A NULL decimal column leaves its property at the value a new Account
                            // starts with.
                            if (reader.GetValue(reader.GetOrdinal("decOpenBalance")) != DBNull.Value) _account_.decOpenBalance = reader.GetDecimal(reader.GetOrdinal("decOpenBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decBalance")) != DBNull.Value) _account_.decBalance = reader.GetDecimal(reader.GetOrdinal("decBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decLYOpenBalance")) != DBNull.Value) _account_.decLYOpenBalance = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalance"));
                            if (reader.GetValue(reader.GetOrdinal("decLYEndBalance")) != DBNull.Value) _account_.decLYEndBalance = reader.GetDecimal(reader.GetOrdinal("decLYEndBalance"));
                            _account_.bitBank = reader.GetBoolean(reader.GetOrdinal("bitBank"));
                            _account_.bitRecon = reader.GetBoolean(reader.GetOrdinal("bitRecon"));
                            _account_.bitInventory = reader.GetBoolean(reader.GetOrdinal("bitInventory"));
                            _account_.bitBudget = reader.GetBoolean(reader.GetOrdinal("bitBudget"));
                            _account_.bitUsed = reader.GetBoolean(reader.GetOrdinal("bitUsed"));
                            _account_.bitUsedLY = reader.GetBoolean(reader.GetOrdinal("bitUsedLY"));
                            _account_.bitLinkREarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkREarnings"));
                            _account_.bitLinkCEarnings = reader.GetBoolean(reader.GetOrdinal("bitLinkCEarnings"));
                            _account_.bitLinkAP = reader.GetBoolean(reader.GetOrdinal("bitLinkAP"));
                            _account_.bitLinkPurDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkPurDisc"));
                            _account_.bitLinkAR = reader.GetBoolean(reader.GetOrdinal("bitLinkAR"));
                            _account_.bitLinkSalesDisc = reader.GetBoolean(reader.GetOrdinal("bitLinkSalesDisc"));
                            _account_.bitLinkAssCosts = reader.GetBoolean(reader.GetOrdinal("bitLinkAssCosts"));
                            _account_.bitLinkAdjWriteOff = reader.GetBoolean(reader.GetOrdinal("bitLinkAdjWriteOff"));
                            _account_.bitIsLinkedAccount = reader.GetBoolean(reader.GetOrdinal("bitIsLinkedAccount"));
                            _account_.bitDefBank = reader.GetBoolean(reader.GetOrdinal("bitDefBank"));
                            _account_.bitLinkDeposit = reader.GetBoolean(reader.GetOrdinal("bitLinkDeposit"));
                            _account_.bitLinkPrePay = reader.GetBoolean(reader.GetOrdinal("bitLinkPrePay"));
                            // The strField columns use General.SafeGetString, like the other text
                            // columns.
                            _account_.strField1 = General.SafeGetString(reader, reader.GetOrdinal("strField1"));
                            _account_.strField2 = General.SafeGetString(reader, reader.GetOrdinal("strField2"));
                            _account_.strField3 = General.SafeGetString(reader, reader.GetOrdinal("strField3"));
                            _account_.strField4 = General.SafeGetString(reader, reader.GetOrdinal("strField4"));
                            _account_.strField5 = General.SafeGetString(reader, reader.GetOrdinal("strField5"));
                            _account_.strField6 = General.SafeGetString(reader, reader.GetOrdinal("strField6"));
                            _account_.bitLinkExc = reader.GetBoolean(reader.GetOrdinal("bitLinkExc"));
                            _account_.bitAllowCenters = reader.GetBoolean(reader.GetOrdinal("bitAllowCenters"));
                            // A NULL intCheqNumber column becomes 0. Otherwise the helper is
                            // called a second time to take the value.
                            _account_.intCheqNumber = General.SafeGetInt64(reader, reader.GetOrdinal("intCheqNumber")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("intCheqNumber"));
                            _account_.strCurrency = General.SafeGetString(reader, reader.GetOrdinal("strCurrency"));
                            // These four F decimals use the same DBNull guard as the balances read
                            // earlier in this loop.
                            if (reader.GetValue(reader.GetOrdinal("decOpenBalanceF")) != DBNull.Value) _account_.decOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decOpenBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decBalanceF")) != DBNull.Value) _account_.decBalanceF = reader.GetDecimal(reader.GetOrdinal("decBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decLYOpenBalanceF")) != DBNull.Value) _account_.decLYOpenBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYOpenBalanceF"));
                            if (reader.GetValue(reader.GetOrdinal("decLYEndBalanceF")) != DBNull.Value) _account_.decLYEndBalanceF = reader.GetDecimal(reader.GetOrdinal("decLYEndBalanceF"));
                            _account_.bitLinkGRV = reader.GetBoolean(reader.GetOrdinal("bitLinkGRV"));
                            _account_.bitLinkAddCost = reader.GetBoolean(reader.GetOrdinal("bitLinkAddCost"));
                            // bitLinkDelAdvice and bitLinkWIP are read the same way as the other
                            // bit columns.
                            _account_.bitLinkDelAdvice = reader.GetBoolean(reader.GetOrdinal("bitLinkDelAdvice"));
                            _account_.bitLinkWIP = reader.GetBoolean(reader.GetOrdinal("bitLinkWIP"));
                            // bitLinkManStandardCost is the last column read. A new column in the
                            // procedures needs a matching line in both loops.
                            _account_.bitLinkManStandardCost = reader.GetBoolean(reader.GetOrdinal("bitLinkManStandardCost"));

                            // Each Account is added only after all of its columns have been read,
                            // so a failure partway through a row never leaves a partial entry.
                            returnResult.Add(_account_);
                        }
                        //CLEANUP
                        reader.Close();
                        // The reader was closed just above, while the connection was still open.
                        // Clearing the local variable has no effect beyond this method.
                        reader = null;

                        // Leaving the using blocks here disposes the command and then the
                        // connection before the list reaches the caller.
                        return returnResult;
                    }
                }
            }
            catch (Exception ex)
            {
                // The connection from this call has already been disposed by the using blocks when
                // this runs, and conn is not passed to General.CloseConnection.
                General.CloseConnection();
                // The exception reaches the caller, so no partial BindingList is ever returned.
                throw ex;
            }
        }
        
    }
}
