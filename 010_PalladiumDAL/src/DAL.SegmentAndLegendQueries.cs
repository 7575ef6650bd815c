/*
 * Reads segment setup rows and accounts legend rows through stored procedures and copies each
 * result row into a new data transfer object. Methods that take only criteria or a key open their
 * own connection through General.OpenConnection, and their using blocks dispose the connection and
 * command on return; on failure they call General.CloseConnection and pass the exception on. The
 * overloads that take a connection and a transaction run inside the caller's transaction and leave
 * both open for the caller. The two segment setup searches that open their own connection return
 * an empty list without touching the database when no criterion is set.
 * GLSegmentSetup_Search_InList applies similar filters to a list already in memory.
 */
#pragma warning disable 1591

namespace Palladium.DAL {
    using System;
    using System.Data.SqlClient;
    using System.ComponentModel;
    using System.Collections.Generic;
    using System.Linq;
    using DataTransferObjects = Palladium.DAL;

    public partial class DAL {

        /*
          Searches a binding list instead of querying the database. 
        */
        public BindingList<DataTransferObjects.GLSegmentSetup> GLSegmentSetup_Search_InList(DataTransferObjects.GLSegmentSetup glSegmentSetup, BindingList<DataTransferObjects.GLSegmentSetup> lstGLSegmentSetups) {
            // The result is a new list, so the caller's lstGLSegmentSetups is never changed. An
            // empty input, or criteria that match nothing, give an empty list rather than null.
            BindingList<DataTransferObjects.GLSegmentSetup> result = new BindingList<DataTransferObjects.GLSegmentSetup>();
            // Each where term is a conditional that yields true when its criterion is unset, so
            // only the criteria that are set narrow the result, and they are combined with AND.
            // Numeric and boolean criteria count as unset when null. strCode and strDescription
            // count as unset when null, empty or whitespace; otherwise they must match exactly
            // with ==, which is ordinal and case-sensitive. Unlike the database searches, an
            // intSegmentId of -1 is a real criterion here. Example: criteria {intSegmentId = 3,
            // strCode = "  "} over rows with segment ids 3, 5 and 3 keep both rows with 3, ordered
            // by strCode.
            List<DataTransferObjects.GLSegmentSetup> sortedList =
            (from lst in lstGLSegmentSetups
             where (glSegmentSetup.intSegmentSetupId != null ? lst.intSegmentSetupId == glSegmentSetup.intSegmentSetupId : true)
             && (glSegmentSetup.intSegmentId != null ? lst.intSegmentId == glSegmentSetup.intSegmentId : true)
             && (String.IsNullOrWhiteSpace(glSegmentSetup.strCode) ? true : lst.strCode == glSegmentSetup.strCode)
             && (String.IsNullOrWhiteSpace(glSegmentSetup.strDescription) ? true : lst.strDescription == glSegmentSetup.strDescription)
             && (glSegmentSetup.bitIsPrimary != null ? lst.bitIsPrimary == glSegmentSetup.bitIsPrimary : true)
             && (glSegmentSetup.intAccType != null ? lst.intAccType == glSegmentSetup.intAccType : true)
             && (glSegmentSetup.intAccClass != null ? lst.intAccClass == glSegmentSetup.intAccClass : true)
             && (glSegmentSetup.intGroupCode != null ? lst.intGroupCode == glSegmentSetup.intGroupCode : true)
             orderby lst.strCode
             select lst).ToList();
            // ToList never returns null, so only the Count test has an effect. With no matches the
            // loop is skipped and the empty result is returned.
            if (sortedList != null && sortedList.Count > 0) {
                for (int i = 0; i < sortedList.Count; i++) {
                    //Copy each 'sortedList' item into a new 'DataTransferObject'.
                    DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                    // Each match is copied field by field into a new object, so edits made to
                    // items in the returned list do not reach the items in lstGLSegmentSetups.
                    // Only these eight properties are carried over to the copy. ElementAt on a
                    // List uses its indexer, so each access is a direct lookup and not a walk
                    // through the list.
                    dto.intSegmentSetupId = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).intSegmentSetupId;
                    dto.intSegmentId = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).intSegmentId;
                    dto.strCode = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).strCode;
                    dto.strDescription = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).strDescription;
                    dto.bitIsPrimary = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).bitIsPrimary;
                    dto.intAccType = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).intAccType;
                    dto.intAccClass = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).intAccClass;
                    dto.intGroupCode = sortedList.ElementAt<DataTransferObjects.GLSegmentSetup>(i).intGroupCode;
                    result.Add(dto);
                }
            }
            // Items come back in strCode order, as sorted by the query.
            return result;
        }

        // Custom method..
        // searches the database and returns a binding list.
        public BindingList<DataTransferObjects.GLSegmentSetup> GLSegmentSetup_Search(DataTransferObjects.GLSegmentSetup glSegmentSetup) {
            // The guard, the parameters and the row mapping below are repeated line for line in
            // GLSegmentSetup_Search_Binding. A change to one has to be made in the other as well,
            // or the two searches will return different rows or fields for the same criteria.
            try {
                BindingList<DataTransferObjects.GLSegmentSetup> result = new BindingList<DataTransferObjects.GLSegmentSetup>();
                // When no criterion is set, this returns an empty list and never opens a
                // connection, so an all-blank screen filter does not list the whole table. An
                // intSegmentId of -1 counts as unset here, and it is not sent to the procedure
                // (see the intSegmentId parameter below).
                if ((glSegmentSetup.intSegmentSetupId != null || (glSegmentSetup.intSegmentId != null && glSegmentSetup.intSegmentId != -1) || glSegmentSetup.strCode != null || glSegmentSetup.strDescription != null || glSegmentSetup.bitIsPrimary != null || glSegmentSetup.intAccType != null || glSegmentSetup.intAccClass != null || glSegmentSetup.intGroupCode != null)) {
                    // The connection lives only for this using block. It is disposed on the return
                    // inside the block and also when an exception leaves it.
                    using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                        using (SqlCommand command = new SqlCommand("prGLSegmentSetup_Search", connection)) {
                            // Without CommandType.StoredProcedure, the text would be run as a
                            // plain batch and the parameters would not bind to the procedure's
                            // arguments.
                            command.CommandType = System.Data.CommandType.StoredProcedure;
                            // A criterion becomes a procedure parameter only when it is set, so
                            // the procedure applies its own defaults to any parameter that is left
                            // out. A string counts as set whenever it is not null, so "" is sent
                            // as a real criterion, unlike in GLSegmentSetup_Search_InList.
                            if (glSegmentSetup.intSegmentSetupId != null)
                                command.Parameters.AddWithValue("intSegmentSetupId", glSegmentSetup.intSegmentSetupId);
                            // A -1 counts as unset, as in the guard above, and is not passed to
                            // the procedure.
                            if (glSegmentSetup.intSegmentId != null && glSegmentSetup.intSegmentId != -1)
                                command.Parameters.AddWithValue("intSegmentId", glSegmentSetup.intSegmentId);
                            if (glSegmentSetup.strCode != null)
                                command.Parameters.AddWithValue("strCode", glSegmentSetup.strCode);
                            if (glSegmentSetup.strDescription != null)
                                command.Parameters.AddWithValue("strDescription", glSegmentSetup.strDescription);
                            if (glSegmentSetup.bitIsPrimary != null)
                                command.Parameters.AddWithValue("bitIsPrimary", glSegmentSetup.bitIsPrimary);
                            if (glSegmentSetup.intAccType != null)
                                command.Parameters.AddWithValue("intAccType", glSegmentSetup.intAccType);
                            if (glSegmentSetup.intAccClass != null)
                                command.Parameters.AddWithValue("intAccClass", glSegmentSetup.intAccClass);
                            if (glSegmentSetup.intGroupCode != null)
                                command.Parameters.AddWithValue("intGroupCode", glSegmentSetup.intGroupCode);
                            // The reader is not in a using block, so on the normal path it is
                            // ended by the explicit Close below.
                            SqlDataReader reader = command.ExecuteReader();
                            while (reader.Read()) {
                                DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                                // intSegmentSetupId and intSegmentId turn a database NULL into 0,
                                // while intAccType, intAccClass and intGroupCode below keep NULL
                                // as null. SafeGetInt32 is called twice per column, once for the
                                // null test and once for the value.
                                dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                                dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                                dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                                dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                                // bitIsPrimary is read with GetBoolean and has no NULL handling,
                                // so the procedure must return a non-null value in this column for
                                // every row.
                                dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                                dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                                dto.intAccClass = General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass"));
                                dto.intGroupCode = General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode"));
                                result.Add(dto);
                            }
                            // The reader is closed before the return, and the using blocks then
                            // dispose the command and the connection.
                            reader.Close();
                            reader = null;
                            return result;
                        }
                    }
                }
                // This return is reached only when the guard found no criterion set. The list is
                // then empty and no database call was made.
                return result;
            } catch (Exception ex) {
                // On any failure, General.CloseConnection runs before the exception is passed on
                // to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
        // returns a subclassed binding list.
        public DataTransferObjects.GLSegmentSetupList GLSegmentSetup_Search_Binding(DataTransferObjects.GLSegmentSetup glSegmentSetup) {
            // Runs the same guard, parameters and column mapping as GLSegmentSetup_Search. Only
            // the container type of the result differs.
            try {
                DataTransferObjects.GLSegmentSetupList result = new DataTransferObjects.GLSegmentSetupList();
                // Uses the same guard as GLSegmentSetup_Search: when nothing is set, or only an
                // intSegmentId of -1, an empty GLSegmentSetupList comes back and no connection is
                // opened.
                if ((glSegmentSetup.intSegmentSetupId != null || (glSegmentSetup.intSegmentId != null && glSegmentSetup.intSegmentId != -1) || glSegmentSetup.strCode != null || glSegmentSetup.strDescription != null || glSegmentSetup.bitIsPrimary != null || glSegmentSetup.intAccType != null || glSegmentSetup.intAccClass != null || glSegmentSetup.intGroupCode != null)) {
                    using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                        using (SqlCommand command = new SqlCommand("prGLSegmentSetup_Search", connection)) {
                            command.CommandType = System.Data.CommandType.StoredProcedure;
                            if (glSegmentSetup.intSegmentSetupId != null)
                                command.Parameters.AddWithValue("intSegmentSetupId", glSegmentSetup.intSegmentSetupId);
                            // A -1 is skipped here in the same way as in GLSegmentSetup_Search.
                            if (glSegmentSetup.intSegmentId != null && glSegmentSetup.intSegmentId != -1)
                                command.Parameters.AddWithValue("intSegmentId", glSegmentSetup.intSegmentId);
                            if (glSegmentSetup.strCode != null)
                                command.Parameters.AddWithValue("strCode", glSegmentSetup.strCode);
                            if (glSegmentSetup.strDescription != null)
                                command.Parameters.AddWithValue("strDescription", glSegmentSetup.strDescription);
                            if (glSegmentSetup.bitIsPrimary != null)
                                command.Parameters.AddWithValue("bitIsPrimary", glSegmentSetup.bitIsPrimary);
                            if (glSegmentSetup.intAccType != null)
                                command.Parameters.AddWithValue("intAccType", glSegmentSetup.intAccType);
                            if (glSegmentSetup.intAccClass != null)
                                command.Parameters.AddWithValue("intAccClass", glSegmentSetup.intAccClass);
                            if (glSegmentSetup.intGroupCode != null)
                                command.Parameters.AddWithValue("intGroupCode", glSegmentSetup.intGroupCode);
                            SqlDataReader reader = command.ExecuteReader();
                            while (reader.Read()) {
                                DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                                // Uses the same mapping as the search above: the two ids turn NULL
                                // into 0, and the last three columns keep NULL as null.
                                dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                                dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                                dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                                dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                                dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                                dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                                dto.intAccClass = General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass"));
                                dto.intGroupCode = General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode"));
                                result.Add(dto);
                            }
                            reader.Close();
                            reader = null;
                            return result;
                        }
                    }
                }
                // This return is reached only when no criterion was set.
                return result;
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Runs prGLSegmentSetup_Search on the caller's connection inside the caller's transaction,
        /// so it can see rows that the transaction has written but not yet committed. There is no
        /// guard, so criteria with nothing set run the procedure with no parameters, and an
        /// intSegmentId of -1 is sent as a value.
        /// </summary>
        public BindingList<DataTransferObjects.GLSegmentSetup> GLSegmentSetup_Search(DataTransferObjects.GLSegmentSetup glSegmentSetup, SqlConnection connection, SqlTransaction transaction) {
            try {
                // SqlClient requires the command to carry the transaction when the connection has
                // a pending local transaction. Without it, ExecuteReader would throw.
                using (SqlCommand command = new SqlCommand("prGLSegmentSetup_Search", connection, transaction)) {
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    if (glSegmentSetup.intSegmentSetupId != null)
                        command.Parameters.AddWithValue("intSegmentSetupId", glSegmentSetup.intSegmentSetupId);
                    // Unlike the overloads that open their own connection, any non-null
                    // intSegmentId is passed on here, including -1.
                    if (glSegmentSetup.intSegmentId != null)
                        command.Parameters.AddWithValue("intSegmentId", glSegmentSetup.intSegmentId);
                    if (glSegmentSetup.strCode != null)
                        command.Parameters.AddWithValue("strCode", glSegmentSetup.strCode);
                    if (glSegmentSetup.strDescription != null)
                        command.Parameters.AddWithValue("strDescription", glSegmentSetup.strDescription);
                    if (glSegmentSetup.bitIsPrimary != null)
                        command.Parameters.AddWithValue("bitIsPrimary", glSegmentSetup.bitIsPrimary);
                    if (glSegmentSetup.intAccType != null)
                        command.Parameters.AddWithValue("intAccType", glSegmentSetup.intAccType);
                    if (glSegmentSetup.intAccClass != null)
                        command.Parameters.AddWithValue("intAccClass", glSegmentSetup.intAccClass);
                    if (glSegmentSetup.intGroupCode != null)
                        command.Parameters.AddWithValue("intGroupCode", glSegmentSetup.intGroupCode);
                    // The connection is used as the caller handed it over and is not opened here,
                    // so it must already be open.
                    SqlDataReader reader = command.ExecuteReader();
                    BindingList<DataTransferObjects.GLSegmentSetup> result = new BindingList<DataTransferObjects.GLSegmentSetup>();
                    while (reader.Read()) {
                        DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                        dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                        dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                        dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                        dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                        dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                        dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                        dto.intAccClass = General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intAccClass"));
                        dto.intGroupCode = General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode")) == null ? default(Int32?) : General.SafeGetInt32(reader, reader.GetOrdinal("intGroupCode"));
                        result.Add(dto);
                    }
                    // The reader has to be closed before the caller runs another command on the
                    // same connection. SqlClient allows only one open reader per connection unless
                    // multiple active result sets are enabled.
                    reader.Close();
                    reader = null;
                    return result;
                }
            } catch (Exception ex) {
                // General.CloseConnection is not called here because the connection and
                // transaction belong to the caller. Commit or rollback after the exception is left
                // to the caller.
                throw ex;
            }
        }

        /// <summary>
        /// Fetches one setup row by key. Only five fields are mapped; intAccType, intAccClass and
        /// intGroupCode are not read and keep whatever the new object starts with.
        /// </summary>
        public DataTransferObjects.GLSegmentSetup GLSegmentSetup_Select(int intSegmentSetupId) {
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand command = new SqlCommand("prGLSegmentSetup_Select", connection)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        command.Parameters.AddWithValue("intSegmentSetupId", intSegmentSetupId);
                        SqlDataReader reader = command.ExecuteReader();
                        DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                        // Only the first row is read. When no row matches the key, the method
                        // still returns a new object whose fields were not set from the database,
                        // never null.
                        if (reader.Read()) {
                            dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                            dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                            dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                            dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                        }
                        // The object is returned before the reader is closed explicitly; the using
                        // blocks then dispose the command and the connection.
                        return dto;
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }
        /// <summary>
        /// Returns every setup row as a plain List rather than a BindingList. Like
        /// GLSegmentSetup_Select, it maps only the five basic columns.
        /// </summary>
        public List<DataTransferObjects.GLSegmentSetup> GLSegmentSetup_SelectAll() {
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand command = new SqlCommand("prGLSegmentSetup_SelectAll", connection)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        SqlDataReader reader = command.ExecuteReader();
                        List<DataTransferObjects.GLSegmentSetup> result = new List<DataTransferObjects.GLSegmentSetup>();
                        while (reader.Read()) {
                            DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                            // Turns a NULL id into 0, as the searches do.
                            dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                            dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                            dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                            dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                            result.Add(dto);
                        }
                        reader.Close();
                        reader = null;
                        // Rows are returned in the order the procedure yields them; no sorting
                        // happens here.
                        return result;
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Selects all segment setup items for a segment
        /// </summary>
        /// <param name="intSegmentId"></param>
        /// <returns>Binding List containing all available Setups for selected Segment</returns>
        public BindingList<DataTransferObjects.GLSegmentSetup> GLSegmentSetup_SelectAll_WHSegmentId(int intSegmentId) {
            // Returns the setups of one segment, mapping the same five columns as
            // GLSegmentSetup_SelectAll.
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand command = new SqlCommand("prGLSegmentSetup_SelectAll_WHSegmentId", connection)) {
                        // The parameter name "@SQintSegmentId" must match the procedure's declared
                        // parameter. Adding it before CommandType is set does no harm, since both
                        // take effect only at ExecuteReader.
                        command.Parameters.Add("@SQintSegmentId", intSegmentId);
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        SqlDataReader reader = command.ExecuteReader();
                        BindingList<DataTransferObjects.GLSegmentSetup> result = new BindingList<DataTransferObjects.GLSegmentSetup>();
                        while (reader.Read()) {
                            DataTransferObjects.GLSegmentSetup dto = new DataTransferObjects.GLSegmentSetup();
                            // Turns a NULL intSegmentSetupId or intSegmentId into 0.
                            dto.intSegmentSetupId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                            dto.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                            dto.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                            dto.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            dto.bitIsPrimary = reader.GetBoolean(reader.GetOrdinal("bitIsPrimary"));
                            result.Add(dto);
                        }
                        reader.Close();
                        reader = null;
                        // A segment with no setups gives an empty BindingList, not null.
                        return result;
                    }
                }
            } catch (Exception ex) {
                // As in the other methods that own their connection, General.CloseConnection runs
                // before the exception is passed on.
                General.CloseConnection();
                throw ex;
            }
        }
        /// <summary>
        /// Returns every accounts legend row. Each of the three columns turns a database NULL into
        /// 0. Example: a row with intAccType 2, intGLNumberFrom NULL and intGLNumberTo 1999 becomes
        /// an object with 2, 0 and 1999.
        /// </summary>
        public List<DataTransferObjects.AccountsLegend> AccountsLegend_SelectAll() {
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand command = new SqlCommand("prAccountsLegend_SelectAll", connection)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        SqlDataReader reader = command.ExecuteReader();
                        List<DataTransferObjects.AccountsLegend> result = new List<DataTransferObjects.AccountsLegend>();
                        while (reader.Read()) {
                            DataTransferObjects.AccountsLegend dto = new DataTransferObjects.AccountsLegend();
                            // SafeGetInt32 is read twice per column, once for the null test and
                            // once for the value.
                            dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                            dto.intGLNumberFrom = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom"));
                            dto.intGLNumberTo = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo"));
                            result.Add(dto);
                        }
                        reader.Close();
                        reader = null;
                        // The reader is closed before the return, and the using blocks then
                        // dispose the command and the connection.
                        return result;
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Selects all Accounts Legend records
        /// </summary>
        /// <param name="connection">SqlConnection: var connection</param>
        /// <param name="transaction">SqlTransaction: var transaction</param>
        /// <returns>List containing all Accounting Legends</returns>
        public List<DataTransferObjects.AccountsLegend> AccountsLegend_SelectAll(SqlConnection connection, SqlTransaction transaction) {
            // Uses the same mapping as AccountsLegend_SelectAll, but runs on the caller's open
            // connection within its transaction, so it sees that transaction's uncommitted
            // changes.
            try {
                // The transaction must be passed to the command whenever the connection has a
                // pending local transaction, or SqlClient throws at ExecuteReader.
                using (SqlCommand command = new SqlCommand("prAccountsLegend_SelectAll", connection, transaction)) {
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    SqlDataReader reader = command.ExecuteReader();
                    List<DataTransferObjects.AccountsLegend> result = new List<DataTransferObjects.AccountsLegend>();
                    while (reader.Read()) {
                        DataTransferObjects.AccountsLegend dto = new DataTransferObjects.AccountsLegend();
                        dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                        dto.intGLNumberFrom = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom"));
                        dto.intGLNumberTo = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo"));
                        result.Add(dto);
                    }
                    // The reader must be closed before the caller reuses the connection for
                    // another command.
                    reader.Close();
                    reader = null;
                    return result;
                }
            } catch (Exception ex) {
                // No General.CloseConnection here; the connection and transaction remain the
                // caller's to close or roll back.
                throw ex;
            }
        }
        /// <summary>
        /// Fetches one accounts legend row by intAccType, mapping each NULL column to 0.
        /// </summary>
        public DataTransferObjects.AccountsLegend AccountsLegend_Select(int intAccType) {
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand command = new SqlCommand("prAccountsLegend_Select", connection)) {
                        command.CommandType = System.Data.CommandType.StoredProcedure;
                        // This parameter is the only one in the file whose name carries the @
                        // prefix, and the name must match the procedure's declared parameter.
                        command.Parameters.AddWithValue("@intAccType", intAccType);
                        SqlDataReader reader = command.ExecuteReader();
                        DataTransferObjects.AccountsLegend dto = new DataTransferObjects.AccountsLegend();
                        // Only the first row is read. If no row matches intAccType, a new object
                        // is returned whose fields were not set from the database, never null.
                        if (reader.Read()) {
                            dto.intAccType = General.SafeGetInt32(reader, reader.GetOrdinal("intAccType")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAccType"));
                            dto.intGLNumberFrom = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberFrom"));
                            dto.intGLNumberTo = General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intGLNumberTo"));
                        }
                        // The object is returned before the reader is closed explicitly; the using
                        // blocks then dispose the command and the connection.
                        return dto;
                    }
                }
            } catch (Exception ex) {
                // General.CloseConnection runs before the exception is passed on to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
#pragma warning restore 1591
