#pragma warning disable 108

using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL {
    public partial class DAL{

		
        /// <summary>
        /// Reads every account row from prAccounts_SelectAll into a BindingList. It runs only on
        /// the caller's connection and transaction, so the connection must already be open. Each
        /// column is looked up by name through GetOrdinal, which throws if the procedure stops
        /// returning that column.
        /// </summary>
        public BindingList<Account> Accounts_SelectAll(SqlConnection connection, SqlTransaction transaction) {
			try{
			// A command on a connection with a pending transaction has to carry that transaction,
			// or SqlClient refuses to execute it.
			using(SqlCommand cmd = new SqlCommand("prAccounts_SelectAll", connection, transaction)){
				cmd.CommandType = CommandType.StoredProcedure;
				SqlDataReader dR = cmd.ExecuteReader();
				BindingList<Account> _accountCol = new BindingList<Account>();
				while(dR.Read()){
					Account _account = new Account();
					_account.intGLNumber = General.SafeGetString(dR, dR.GetOrdinal("intGLNumber"));
					_account.strDesc = General.SafeGetString(dR, dR.GetOrdinal("strDesc"));
					// The ternary only passes the helper's result through, so a null from
					// SafeGetInt32 stays null on the account and a value such as 3 stays 3. The
					// helper is called twice for one column.
					_account.intAccType = (General.SafeGetInt32(dR, dR.GetOrdinal("intAccType")) == null ? null : General.SafeGetInt32(dR, dR.GetOrdinal("intAccType"))); 
					_account.intGroupCode = (General.SafeGetInt32(dR, dR.GetOrdinal("intGroupCode")) == null ? null : General.SafeGetInt32(dR, dR.GetOrdinal("intGroupCode"))); 
					_account.intAccClass = (General.SafeGetInt32(dR, dR.GetOrdinal("intAccClass")) == null ? null : General.SafeGetInt32(dR, dR.GetOrdinal("intAccClass"))); 
					// GetBoolean throws on a DBNull value, so every bit column read this way must
					// be non-null in the result set.
					_account.bitInactive = dR.GetBoolean(dR.GetOrdinal("bitInactive"));
					// Balances are assigned only when the column holds a value, so a NULL balance
					// leaves the field at whatever a new Account holds rather than throwing from
					// GetDecimal.
					if(dR.GetValue(dR.GetOrdinal("decOpenBalance")) != DBNull.Value)
						_account.decOpenBalance = dR.GetDecimal(dR.GetOrdinal("decOpenBalance"));
					if(dR.GetValue(dR.GetOrdinal("decBalance")) != DBNull.Value)
						_account.decBalance = dR.GetDecimal(dR.GetOrdinal("decBalance"));
					if(dR.GetValue(dR.GetOrdinal("decLYOpenBalance")) != DBNull.Value)
						_account.decLYOpenBalance = dR.GetDecimal(dR.GetOrdinal("decLYOpenBalance"));
					if(dR.GetValue(dR.GetOrdinal("decLYEndBalance")) != DBNull.Value)
						_account.decLYEndBalance = dR.GetDecimal(dR.GetOrdinal("decLYEndBalance"));
					_account.bitBank = dR.GetBoolean(dR.GetOrdinal("bitBank"));
					_account.bitRecon = dR.GetBoolean(dR.GetOrdinal("bitRecon"));
					_account.bitInventory = dR.GetBoolean(dR.GetOrdinal("bitInventory"));
					_account.bitBudget = dR.GetBoolean(dR.GetOrdinal("bitBudget"));
					_account.bitUsed = dR.GetBoolean(dR.GetOrdinal("bitUsed"));
					_account.bitUsedLY = dR.GetBoolean(dR.GetOrdinal("bitUsedLY"));
					_account.bitLinkREarnings = dR.GetBoolean(dR.GetOrdinal("bitLinkREarnings"));
					_account.bitLinkCEarnings = dR.GetBoolean(dR.GetOrdinal("bitLinkCEarnings"));
					_account.bitLinkAP = dR.GetBoolean(dR.GetOrdinal("bitLinkAP"));
					_account.bitLinkPurDisc = dR.GetBoolean(dR.GetOrdinal("bitLinkPurDisc"));
					_account.bitLinkAR = dR.GetBoolean(dR.GetOrdinal("bitLinkAR"));
					_account.bitLinkSalesDisc = dR.GetBoolean(dR.GetOrdinal("bitLinkSalesDisc"));
					_account.bitLinkAssCosts = dR.GetBoolean(dR.GetOrdinal("bitLinkAssCosts"));
					_account.bitLinkAdjWriteOff = dR.GetBoolean(dR.GetOrdinal("bitLinkAdjWriteOff"));
					_account.bitIsLinkedAccount = dR.GetBoolean(dR.GetOrdinal("bitIsLinkedAccount"));
					_account.bitDefBank = dR.GetBoolean(dR.GetOrdinal("bitDefBank"));
					_account.bitLinkDeposit = dR.GetBoolean(dR.GetOrdinal("bitLinkDeposit"));
					_account.bitLinkPrePay = dR.GetBoolean(dR.GetOrdinal("bitLinkPrePay"));
					_account.strField1 = General.SafeGetString(dR, dR.GetOrdinal("strField1"));
					_account.strField2 = General.SafeGetString(dR, dR.GetOrdinal("strField2"));
					_account.strField3 = General.SafeGetString(dR, dR.GetOrdinal("strField3"));
					_account.strField4 = General.SafeGetString(dR, dR.GetOrdinal("strField4"));
					_account.strField5 = General.SafeGetString(dR, dR.GetOrdinal("strField5"));
					_account.strField6 = General.SafeGetString(dR, dR.GetOrdinal("strField6"));
					_account.bitLinkExc = dR.GetBoolean(dR.GetOrdinal("bitLinkExc"));
					_account.bitAllowCenters = dR.GetBoolean(dR.GetOrdinal("bitAllowCenters"));
					// A null from SafeGetInt64 becomes 0 here, so an account with no cheque number
					// reads as intCheqNumber 0. A stored 1042 reads as 1042.
					_account.intCheqNumber = (General.SafeGetInt64(dR, dR.GetOrdinal("intCheqNumber")) == null ? 0 : General.SafeGetInt64(dR, dR.GetOrdinal("intCheqNumber"))); 
					_account.strCurrency = General.SafeGetString(dR, dR.GetOrdinal("strCurrency"));
					if(dR.GetValue(dR.GetOrdinal("decOpenBalanceF")) != DBNull.Value)
						_account.decOpenBalanceF = dR.GetDecimal(dR.GetOrdinal("decOpenBalanceF"));
					if(dR.GetValue(dR.GetOrdinal("decBalanceF")) != DBNull.Value)
						_account.decBalanceF = dR.GetDecimal(dR.GetOrdinal("decBalanceF"));
					if(dR.GetValue(dR.GetOrdinal("decLYOpenBalanceF")) != DBNull.Value)
						_account.decLYOpenBalanceF = dR.GetDecimal(dR.GetOrdinal("decLYOpenBalanceF"));
					if(dR.GetValue(dR.GetOrdinal("decLYEndBalanceF")) != DBNull.Value)
						_account.decLYEndBalanceF = dR.GetDecimal(dR.GetOrdinal("decLYEndBalanceF"));
					_account.bitLinkGRV = dR.GetBoolean(dR.GetOrdinal("bitLinkGRV"));
					_account.bitLinkAddCost = dR.GetBoolean(dR.GetOrdinal("bitLinkAddCost"));
					_account.bitLinkDelAdvice = dR.GetBoolean(dR.GetOrdinal("bitLinkDelAdvice"));
					_account.bitLinkWIP = dR.GetBoolean(dR.GetOrdinal("bitLinkWIP"));
					_account.bitLinkManStandardCost = dR.GetBoolean(dR.GetOrdinal("bitLinkManStandardCost"));
					_accountCol.Add(_account);
				}
				// The reader is closed before returning because the caller's connection stays
				// open; an open reader would block the next command on that connection.
				dR.Close();
				dR = null;
				return _accountCol;
				}
			}catch(Exception ex){
				// There is no CloseConnection call in this catch because the connection belongs to
				// the caller.
				throw ex; 
			} 		
		}
        
        
		/// <summary>
		/// Saves the bank reconciliation links for one GL number through prBankRecAccts_Save on a
		/// connection of its own.
		/// </summary>
		public void BankRecAccts_Save(BankRecAccts _bankRecAccts) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prBankRecAccts_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					// A parameter is added only when its field is non-null. SQL Server gives an
					// omitted parameter the procedure's declared default, and the call fails if
					// the procedure declares none.
					if(_bankRecAccts.intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", _bankRecAccts.intGLNumber);
					if(_bankRecAccts.intInterestRev != null) cmd.Parameters.AddWithValue("intInterestRev", _bankRecAccts.intInterestRev);
					if(_bankRecAccts.intInterestExp != null) cmd.Parameters.AddWithValue("intInterestExp", _bankRecAccts.intInterestExp);
					// ExecuteScalar is used only to run the procedure; any value it returns is
					// discarded.
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				// On any failure General.CloseConnection is called before the exception is
				// rethrown to the caller.
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Saves twelve period budget amounts for one GL number, each sent as decPeriod1 to
		/// decPeriod12.
		/// </summary>
		public void AcctBudgets_Save(AcctBudgets _acctBudgets) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAcctBudgets_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(_acctBudgets.intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", _acctBudgets.intGLNumber);
					// A period whose value is null is left out of the call, so setting only
					// decPeriod1 and decPeriod2 sends three parameters, counting intGLNumber.
					if(_acctBudgets.decPeriod1 != null) cmd.Parameters.AddWithValue("decPeriod1", _acctBudgets.decPeriod1);
					if(_acctBudgets.decPeriod2 != null) cmd.Parameters.AddWithValue("decPeriod2", _acctBudgets.decPeriod2);
					if(_acctBudgets.decPeriod3 != null) cmd.Parameters.AddWithValue("decPeriod3", _acctBudgets.decPeriod3);
					if(_acctBudgets.decPeriod4 != null) cmd.Parameters.AddWithValue("decPeriod4", _acctBudgets.decPeriod4);
					if(_acctBudgets.decPeriod5 != null) cmd.Parameters.AddWithValue("decPeriod5", _acctBudgets.decPeriod5);
					if(_acctBudgets.decPeriod6 != null) cmd.Parameters.AddWithValue("decPeriod6", _acctBudgets.decPeriod6);
					if(_acctBudgets.decPeriod7 != null) cmd.Parameters.AddWithValue("decPeriod7", _acctBudgets.decPeriod7);
					if(_acctBudgets.decPeriod8 != null) cmd.Parameters.AddWithValue("decPeriod8", _acctBudgets.decPeriod8);
					if(_acctBudgets.decPeriod9 != null) cmd.Parameters.AddWithValue("decPeriod9", _acctBudgets.decPeriod9);
					if(_acctBudgets.decPeriod10 != null) cmd.Parameters.AddWithValue("decPeriod10", _acctBudgets.decPeriod10);
					if(_acctBudgets.decPeriod11 != null) cmd.Parameters.AddWithValue("decPeriod11", _acctBudgets.decPeriod11);
					if(_acctBudgets.decPeriod12 != null) cmd.Parameters.AddWithValue("decPeriod12", _acctBudgets.decPeriod12);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Saves a pairing of a GL number with a user name through prAccountsSec_Save.
		/// </summary>
		public void AccountsSec_Save(AccountsSec _accountsSec) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAccountsSec_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					// Both fields are optional here in the same way as in the other save methods;
					// what a missing one means is up to the procedure.
					if(_accountsSec.intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", _accountsSec.intGLNumber);
					if(_accountsSec.strUserName != null) cmd.Parameters.AddWithValue("strUserName", _accountsSec.strUserName);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Deletes through prAccountsSec_Delete, passing the account number string under the
		/// parameter name intGLNumber, without the null check the save methods use.
		/// </summary>
		public void AccountsSec_Delete(string strAccountNo) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAccountsSec_Delete", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("intGLNumber", strAccountNo);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Saves department-level figures for an account: opening, current and last-year balances
		/// in two sets, the second with an F suffix, plus the budget and usage bits.
		/// </summary>
		public void AccountsDept_Save(AccountsDept _accountsDept) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAccountsDept_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					// As in the other saves, each null field is omitted, so a partial AccountsDept
					// sends only the fields it holds.
					if(_accountsDept.intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", _accountsDept.intGLNumber);
					if(_accountsDept.intDept != null) cmd.Parameters.AddWithValue("intDept", _accountsDept.intDept);
					if(_accountsDept.strAcctDept != null) cmd.Parameters.AddWithValue("strAcctDept", _accountsDept.strAcctDept);
					if(_accountsDept.decOpenBalance != null) cmd.Parameters.AddWithValue("decOpenBalance", _accountsDept.decOpenBalance);
					if(_accountsDept.decBalance != null) cmd.Parameters.AddWithValue("decBalance", _accountsDept.decBalance);
					if(_accountsDept.decLYOpenBalance != null) cmd.Parameters.AddWithValue("decLYOpenBalance", _accountsDept.decLYOpenBalance);
					if(_accountsDept.decLYEndBalance != null) cmd.Parameters.AddWithValue("decLYEndBalance", _accountsDept.decLYEndBalance);
					if(_accountsDept.bitBudget != null) cmd.Parameters.AddWithValue("bitBudget", _accountsDept.bitBudget);
					if(_accountsDept.bitUsed != null) cmd.Parameters.AddWithValue("bitUsed", _accountsDept.bitUsed);
					if(_accountsDept.bitUsedLY != null) cmd.Parameters.AddWithValue("bitUsedLY", _accountsDept.bitUsedLY);
					if(_accountsDept.decOpenBalanceF != null) cmd.Parameters.AddWithValue("decOpenBalanceF", _accountsDept.decOpenBalanceF);
					if(_accountsDept.decBalanceF != null) cmd.Parameters.AddWithValue("decBalanceF", _accountsDept.decBalanceF);
					if(_accountsDept.decLYOpenBalanceF != null) cmd.Parameters.AddWithValue("decLYOpenBalanceF", _accountsDept.decLYOpenBalanceF);
					if(_accountsDept.decLYEndBalanceF != null) cmd.Parameters.AddWithValue("decLYEndBalanceF", _accountsDept.decLYEndBalanceF);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}				
		/// <summary>
		/// Runs prAccountsLYFromAccounts_Add for one GL number on its own connection. When
		/// intGLNumber is null the parameter is not sent at all.
		/// </summary>
		public void AccountsLYFromAccounts_Add(string intGLNumber) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAccountsLYFromAccounts_Add", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		
        /// <summary>
        /// Same call as the overload above, but on the caller's connection and transaction, so it
        /// commits or rolls back with the caller's other work.
        /// </summary>
        public void AccountsLYFromAccounts_Add(string intGLNumber, SqlConnection connection, SqlTransaction transaction) {
			try{
			using(SqlCommand cmd = new SqlCommand("prAccountsLYFromAccounts_Add", connection, transaction)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.ExecuteScalar(); 
				}
			}catch(Exception ex){
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Runs prAccountsHistFromAccounts_Add for a GL number and a year id. The Guid is a value
		/// type and is always sent; the GL number is sent only when non-null.
		/// </summary>
		public void AccountsHistFromAccounts_Add(string intGLNumber, Guid uidYearID) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAccountsHistFromAccounts_Add", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.Parameters.AddWithValue("uidYearID", uidYearID);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		
        /// <summary>
        /// Transactional form of the history add, taking the caller's connection and transaction
        /// and leaving them open.
        /// </summary>
        public void AccountsHistFromAccounts_Add(string intGLNumber, Guid uidYearID, SqlConnection connection, SqlTransaction transaction) {
			try{
			using(SqlCommand cmd = new SqlCommand("prAccountsHistFromAccounts_Add", connection, transaction)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(intGLNumber != null) cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.Parameters.AddWithValue("uidYearID", uidYearID);
					cmd.ExecuteScalar(); 
				}
			}catch(Exception ex){
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Returns the count that prGetAccountsLYCount reports for a GL number, taken from the
		/// first column of the first row.
		/// </summary>
		public int GetAccountsLYCount(string intGLNumber) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prGetAccountsLYCount", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
				// If the procedure returns no row, ExecuteScalar yields null and the int cast
				// throws. A DBNull or non-int value throws InvalidCastException. Returning from
				// inside the using blocks still disposes the command and the connection.
				return (int) cmd.ExecuteScalar();
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		
        /// <summary>
        /// Transactional form of the last-year count, so the count can see rows written earlier in
        /// the same transaction.
        /// </summary>
        public int GetAccountsLYCount(string intGLNumber, SqlConnection connection, SqlTransaction transaction) {
			try{
			using(SqlCommand cmd = new SqlCommand("prGetAccountsLYCount", connection, transaction)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
				return (int) cmd.ExecuteScalar();
				}
			}catch(Exception ex){
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Collects the uidYearID values returned by prAcctHist_SelectAllYearId into an untyped
		/// ArrayList, so callers must cast each item back to Guid.
		/// </summary>
		public ArrayList AcctHist_SelectAllYearId() {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAcctHist_SelectAllYearId", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					SqlDataReader dR = cmd.ExecuteReader();
				ArrayList strArray = new ArrayList();
				while(dR.Read()){
					// GetGuid throws on a DBNull value, so every returned year id must be
					// non-null.
					strArray.Add(dR.GetGuid(dR.GetOrdinal("uidYearID")));
				}
				dR.Close();
				dR = null;
				return strArray;
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		
        /// <summary>
        /// Transactional form of the year id list, closing its reader before returning so the
        /// caller's connection can run the next command.
        /// </summary>
        public ArrayList AcctHist_SelectAllYearId(SqlConnection connection, SqlTransaction transaction) {
			try{
			using(SqlCommand cmd = new SqlCommand("prAcctHist_SelectAllYearId", connection, transaction)){
					cmd.CommandType = CommandType.StoredProcedure;
					SqlDataReader dR = cmd.ExecuteReader();
				ArrayList strArray = new ArrayList();
				while(dR.Read()){
					strArray.Add(dR.GetGuid(dR.GetOrdinal("uidYearID")));
				}
				dR.Close();
				dR = null;
				return strArray;
				}
			}catch(Exception ex){
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Returns the count from prGetAccountsHistCount for a GL number within one year id. It has
		/// the same null and cast rules as GetAccountsLYCount.
		/// </summary>
		public int GetAccountsHistCount(string intGLNumber, Guid uidYearId) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prGetAccountsHistCount", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.Parameters.AddWithValue("uidYearID", uidYearId);
				return (int) cmd.ExecuteScalar();
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		
        /// <summary>
        /// Transactional form of the history count, run on the caller's connection and transaction.
        /// </summary>
        public int GetAccountsHistCount(string intGLNumber, Guid uidYearId, SqlConnection connection, SqlTransaction transaction) {
			try{
			using(SqlCommand cmd = new SqlCommand("prGetAccountsHistCount", connection, transaction)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("intGLNumber", intGLNumber);
					cmd.Parameters.AddWithValue("uidYearID", uidYearId);
				return (int) cmd.ExecuteScalar();
				}
			}catch(Exception ex){
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Deletes one asset file, identified by asset code and file name, through prAssetF_Delete.
		/// </summary>
		public void AssetF_Delete(string strAssetCode, string strFileName) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAssetF_Delete", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("strAssetCode", strAssetCode);
					cmd.Parameters.AddWithValue("strFileName", strFileName);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Saves an asset file record, including its binary content in imgFile, through
		/// prAssetF_Save.
		/// </summary>
		public void AssetF_Save(AssetF _assetF) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAssetF_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(_assetF.strAssetCode != null) cmd.Parameters.AddWithValue("strAssetCode", _assetF.strAssetCode);
					if(_assetF.strFileName != null) cmd.Parameters.AddWithValue("strFileName", _assetF.strFileName);
					if(_assetF.dteModified != null) cmd.Parameters.AddWithValue("dteModified", _assetF.dteModified);
					if(_assetF.strType != null) cmd.Parameters.AddWithValue("strType", _assetF.strType);
					if(_assetF.intSize != null) cmd.Parameters.AddWithValue("intSize", _assetF.intSize);
					if(_assetF.strUserName != null) cmd.Parameters.AddWithValue("strUserName", _assetF.strUserName);
					if(_assetF.bitEnc != null) cmd.Parameters.AddWithValue("bitEnc", _assetF.bitEnc);
					// When imgFile is null no content parameter is sent, so what is stored is left
					// to the procedure's default.
					if(_assetF.imgFile != null) cmd.Parameters.AddWithValue("imgFile", _assetF.imgFile);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Searches asset files, using each non-null field of the given AssetF as a filter. An
		/// AssetF with every field null sends no filters. imgFile is never sent as a filter, but it
		/// is read back for each result row.
		/// </summary>
		public List<AssetF> AssetF_Search(AssetF _assetF) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAssetF_Search", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					if(_assetF.strAssetCode != null) cmd.Parameters.AddWithValue("strAssetCode", _assetF.strAssetCode);
					if(_assetF.strFileName != null) cmd.Parameters.AddWithValue("strFileName", _assetF.strFileName);
					if(_assetF.dteModified != null) cmd.Parameters.AddWithValue("dteModified", _assetF.dteModified);
					if(_assetF.strType != null) cmd.Parameters.AddWithValue("strType", _assetF.strType);
					if(_assetF.intSize != null) cmd.Parameters.AddWithValue("intSize", _assetF.intSize);
					if(_assetF.strUserName != null) cmd.Parameters.AddWithValue("strUserName", _assetF.strUserName);
					if(_assetF.bitEnc != null) cmd.Parameters.AddWithValue("bitEnc", _assetF.bitEnc);
					// Each result row becomes a new AssetF; the double underscore name keeps it
					// apart from the filter object passed in.
					SqlDataReader dR = cmd.ExecuteReader();
				List<AssetF> _assetFCol = new List<AssetF>();
				while(dR.Read()){
					AssetF __assetF = new AssetF();
					__assetF.strAssetCode = General.SafeGetString(dR, dR.GetOrdinal("strAssetCode"));
					__assetF.strFileName = General.SafeGetString(dR, dR.GetOrdinal("strFileName"));
					// dteModified is set only when the column is non-null, and otherwise keeps
					// whatever a new AssetF holds.
					if(dR.GetValue(dR.GetOrdinal("dteModified")) != DBNull.Value)
						__assetF.dteModified = dR.GetDateTime(dR.GetOrdinal("dteModified"));
					__assetF.strType = General.SafeGetString(dR, dR.GetOrdinal("strType"));
					// A NULL size reads as 0, so a file with no recorded size and an empty file
					// look the same to the caller.
					__assetF.intSize = (General.SafeGetInt64(dR, dR.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(dR, dR.GetOrdinal("intSize"))); 
					__assetF.strUserName = General.SafeGetString(dR, dR.GetOrdinal("strUserName"));
					__assetF.bitEnc = dR.GetBoolean(dR.GetOrdinal("bitEnc"));
					// A NULL file column gives a null byte array; any other value is cast straight
					// to byte[].
					__assetF.imgFile = dR.GetValue(dR.GetOrdinal("imgFile")) == DBNull.Value ? (byte[])null : (byte[])dR.GetValue(dR.GetOrdinal("imgFile"));
					_assetFCol.Add(__assetF);
				}
				dR.Close();
				dR = null;
				return _assetFCol;
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Loads one asset file by asset code and file name. If no row matches, it returns an empty
		/// AssetF rather than null, so callers must check its fields to tell a miss from a hit.
		/// </summary>
		public AssetF AssetF_Select(string strAssetCode, string strFileName) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAssetF_Select", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("strAssetCode", strAssetCode);
					cmd.Parameters.AddWithValue("strFileName", strFileName);
					SqlDataReader dR = cmd.ExecuteReader();
				AssetF _assetF = new AssetF();
				// Only the first row is read; any further rows the procedure returns are ignored.
				if(dR.Read()){
					_assetF.strAssetCode = General.SafeGetString(dR, dR.GetOrdinal("strAssetCode"));
					_assetF.strFileName = General.SafeGetString(dR, dR.GetOrdinal("strFileName"));
					if(dR.GetValue(dR.GetOrdinal("dteModified")) != DBNull.Value)
						_assetF.dteModified = dR.GetDateTime(dR.GetOrdinal("dteModified"));
					_assetF.strType = General.SafeGetString(dR, dR.GetOrdinal("strType"));
					_assetF.intSize = (General.SafeGetInt64(dR, dR.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(dR, dR.GetOrdinal("intSize"))); 
					_assetF.strUserName = General.SafeGetString(dR, dR.GetOrdinal("strUserName"));
					_assetF.bitEnc = dR.GetBoolean(dR.GetOrdinal("bitEnc"));
					_assetF.imgFile = dR.GetValue(dR.GetOrdinal("imgFile")) == DBNull.Value ? (byte[])null : (byte[])dR.GetValue(dR.GetOrdinal("imgFile"));
				}
				// The returned object is filled using the same null rules as AssetF_Search: sizes
				// default to 0 and missing content gives null.
				return _assetF;
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}		
		/// <summary>
		/// Saves an asset image through prAssetImg_Save, sending the image id, asset code, image
		/// bytes and default flag when each is non-null.
		/// </summary>
		public void AssetImg_Save(AssetImg _assetImg) {
			try{
			using(SqlConnection connection = General.OpenConnection(_connectionString)){
				using(SqlCommand cmd = new SqlCommand("prAssetImg_Save", connection)){
					cmd.CommandType = CommandType.StoredProcedure;
					// Leaving Image_ID null omits it, and the procedure decides what that call
					// then does.
					if(_assetImg.Image_ID != null) cmd.Parameters.AddWithValue("Image_ID", _assetImg.Image_ID);
					if(_assetImg.strAssetCode != null) cmd.Parameters.AddWithValue("strAssetCode", _assetImg.strAssetCode);
					if(_assetImg.imgData != null) cmd.Parameters.AddWithValue("imgData", _assetImg.imgData);
					if(_assetImg.bitDefaultImage != null) cmd.Parameters.AddWithValue("bitDefaultImage", _assetImg.bitDefaultImage);
					cmd.ExecuteScalar(); 
				}
			}}catch(Exception ex){
				General.CloseConnection();
				throw ex; 
			} 		
		}
	}	
}
