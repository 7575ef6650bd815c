/*
 * Bindable variant of the line record: ten private fields back properties whose setters raise
 * PropertyChanged, so a bound UI refreshes whenever any value is assigned. The data-access methods
 * repeat those of tblDimProLines, with the same procedures, the same parameters and the same NULL
 * defaults. They take and return tblDimProLines objects, not tblDimProLinesN, so a result has to
 * be copied property by property into this type before binding. No method here touches the
 * instance's own fields, so loading data raises no change events.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.ComponentModel;

namespace RennoLia
{
    /// <summary>
    /// The instance carries bindable values, and its methods reach the database without using those
    /// values. The properties are filled only by assignment from outside the class.
    /// </summary>
    public class tblDimProLinesN : INotifyPropertyChanged
    {
        /// <summary>
        /// Backing fields start at C# defaults: 0, false, and null for the strings. The read
        /// methods instead use empty strings for NULL columns.
        /// </summary>
        private int _intLineNo; //int, not null
        /// <summary>
        /// Holds whatever string is assigned. Values copied from the char(20) column keep their
        /// trailing space padding.
        /// </summary>
        private string _strDimProCode; //char(20), not null
        private string _strLineDesc; //char(30), not null
        /// <summary>
        /// Values taken from the decimal(3,0) column are whole numbers between -999 and 999.
        /// </summary>
        private decimal _decDefaultValue; //decimal(3,0), not null
        private bool _bitReadOnly; //bit, not null
        private bool _bitVisible; //bit, not null
        private string _strDescription; //varchar(30), not null
        private bool _bitAutoInvoke; //bit, not null
        private int _intRoundingDecimals; //int, not null
        private bool _bitInactive; //bit, not null

        /// <summary>
        /// The setter notifies on every assignment, even when the value is unchanged, so assigning
        /// 5 over 5 still raises one event.
        /// </summary>
        public int intLineNo
        {
            get
            {
                return _intLineNo;
            }
            set
            {
                _intLineNo = value;
                // The string must match the property name exactly. Bindings listen by name and
                // ignore events for other names.
                OnPropertyChanged("intLineNo");
            }
        }

        public string strDimProCode
        {
            get
            {
                return _strDimProCode;
            }
            set
            {
                _strDimProCode = value;
                // Each property raises one event, so copying a tblDimProLines into this object
                // raises ten PropertyChanged events.
                OnPropertyChanged("strDimProCode");
            }
        }

        public string strLineDesc
        {
            get
            {
                return _strLineDesc;
            }
            set
            {
                _strLineDesc = value;
                OnPropertyChanged("strLineDesc");
            }
        }

        public decimal decDefaultValue
        {
            get
            {
                return _decDefaultValue;
            }
            set
            {
                // The setter stores any decimal with no check against the column's three-digit
                // range.
                _decDefaultValue = value;
                OnPropertyChanged("decDefaultValue");
            }
        }

        public bool bitReadOnly
        {
            get
            {
                return _bitReadOnly;
            }
            set
            {
                _bitReadOnly = value;
                OnPropertyChanged("bitReadOnly");
            }
        }

        public bool bitVisible
        {
            get
            {
                return _bitVisible;
            }
            set
            {
                _bitVisible = value;
                OnPropertyChanged("bitVisible");
            }
        }

        public string strDescription
        {
            get
            {
                return _strDescription;
            }
            set
            {
                _strDescription = value;
                OnPropertyChanged("strDescription");
            }
        }

        public bool bitAutoInvoke
        {
            get
            {
                return _bitAutoInvoke;
            }
            set
            {
                _bitAutoInvoke = value;
                OnPropertyChanged("bitAutoInvoke");
            }
        }

        public int intRoundingDecimals
        {
            get
            {
                return _intRoundingDecimals;
            }
            set
            {
                // The setter accepts any int, including negative values, with no check.
                _intRoundingDecimals = value;
                OnPropertyChanged("intRoundingDecimals");
            }
        }

        public bool bitInactive
        {
            get
            {
                return _bitInactive;
            }
            set
            {
                _bitInactive = value;
                OnPropertyChanged("bitInactive");
            }
        }

        #region " Standard Functions & Procedures " 

        /// <summary>
        /// Leaves every field at its default and raises no event, because nothing is set through
        /// the properties.
        /// </summary>
        public tblDimProLinesN()
        {
        }

        /// <summary>
        /// Null until a handler subscribes, which is why OnPropertyChanged checks it before
        /// calling.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises PropertyChanged synchronously on the calling thread, with this instance as
        /// sender, once per call.
        /// </summary>
        protected void OnPropertyChanged(string name)
        {
            // Copying the delegate to a local first means a handler removed on another thread
            // between the check and the call cannot leave a null to invoke.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                // Each call allocates a new PropertyChangedEventArgs that carries the property
                // name given.
                handler(this, new PropertyChangedEventArgs(name));
            }
        }

        /// <summary>
        /// Runs GetAlltblDimProLines and returns one tblDimProLines per row, not this type, in the
        /// order the procedure yields them. When there are no rows it returns an empty list, never
        /// null.
        /// </summary>
        public List<tblDimProLines> GettblDimProLines()
        {
            List<tblDimProLines> Results = new List<tblDimProLines>();

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];

            // Each call opens its own connection and closes it when the using block exits, whether
            // it exits normally or by exception.
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    // The brackets quote the procedure name, and CommandType.StoredProcedure keeps
                    // it from being parsed as SQL text.
                    cmd.CommandText = "[GetAlltblDimProLines]";

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // A new object per row keeps the list entries independent of one
                            // another.
                            tblDimProLines objRecord = new tblDimProLines();
                            // Every column is looked up by name. A result set missing any of the
                            // ten names throws IndexOutOfRangeException, and the partly built list
                            // is dropped.
                            if (dr.IsDBNull(dr.GetOrdinal("intLineNo")))
                            {
                                objRecord.intLineNo = 0;
                            }
                            else
                            {
                                // GetInt32 does no widening or narrowing, so the column has to be
                                // a SQL int.
                                objRecord.intLineNo = dr.GetInt32(dr.GetOrdinal("intLineNo"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecord.strDimProCode = "";
                            }
                            else
                            {
                                // The value keeps the trailing spaces of the fixed-length char
                                // column.
                                objRecord.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strLineDesc")))
                            {
                                objRecord.strLineDesc = "";
                            }
                            else
                            {
                                objRecord.strLineDesc = dr.GetString(dr.GetOrdinal("strLineDesc"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("decDefaultValue")))
                            {
                                objRecord.decDefaultValue = 0;
                            }
                            else
                            {
                                // GetDecimal returns the stored value with scale 0, so a stored 7
                                // reads as 7m.
                                objRecord.decDefaultValue = dr.GetDecimal(dr.GetOrdinal("decDefaultValue"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitReadOnly")))
                            {
                                objRecord.bitReadOnly = false;
                            }
                            else
                            {
                                // A NULL bit becomes false, the same as a stored 0.
                                objRecord.bitReadOnly = dr.GetBoolean(dr.GetOrdinal("bitReadOnly"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitVisible")))
                            {
                                objRecord.bitVisible = false;
                            }
                            else
                            {
                                objRecord.bitVisible = dr.GetBoolean(dr.GetOrdinal("bitVisible"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecord.strDimProCode = "";
                            }
                            else
                            {
                                objRecord.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDescription")))
                            {
                                objRecord.strDescription = "";
                            }
                            else
                            {
                                objRecord.strDescription = dr.GetString(dr.GetOrdinal("strDescription"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitAutoInvoke")))
                            {
                                objRecord.bitAutoInvoke = false;
                            }
                            else
                            {
                                objRecord.bitAutoInvoke = dr.GetBoolean(dr.GetOrdinal("bitAutoInvoke"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("intRoundingDecimals")))
                            {
                                objRecord.intRoundingDecimals = 0;
                            }
                            else
                            {
                                objRecord.intRoundingDecimals = dr.GetInt32(dr.GetOrdinal("intRoundingDecimals"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                            {
                                objRecord.bitInactive = false;
                            }
                            else
                            {
                                objRecord.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            Results.Add(objRecord);

                        }
                    }
                }

            }

            return Results;
        }

        /// <summary>
        /// Criteria search: sends the argument's six properties intLineNo through bitVisible to
        /// GettblDimProLinesByCriteria and returns matching rows as new tblDimProLines objects. The
        /// argument itself is not changed. A null argument throws NullReferenceException once the
        /// connection is open.
        /// </summary>
        public List<tblDimProLines> GettblDimProLinesByCriteria(tblDimProLines objRecord)
        {
            List<tblDimProLines> Results = new List<tblDimProLines>();

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];

            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[GettblDimProLinesByCriteria]";
                    // The CLR type of Value decides the SqlDbType: int goes as Int, bool as Bit,
                    // decimal as Decimal and string as NVarChar.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    // A null strDimProCode is sent as a parameter with no value, which ADO.NET
                    // does not treat as SQL NULL.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    // Precision and scale are left unset, so SqlClient infers them from the value.
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // A separate variable keeps the argument objRecord intact while each
                            // row's object is filled.
                            tblDimProLines objRecordTemp = new tblDimProLines();
                            if (dr.IsDBNull(dr.GetOrdinal("intLineNo")))
                            {
                                objRecordTemp.intLineNo = 0;
                            }
                            else
                            {
                                // NULL becomes 0 here, which callers cannot tell apart from a
                                // stored line number 0.
                                objRecordTemp.intLineNo = dr.GetInt32(dr.GetOrdinal("intLineNo"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecordTemp.strDimProCode = "";
                            }
                            else
                            {
                                objRecordTemp.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strLineDesc")))
                            {
                                objRecordTemp.strLineDesc = "";
                            }
                            else
                            {
                                objRecordTemp.strLineDesc = dr.GetString(dr.GetOrdinal("strLineDesc"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("decDefaultValue")))
                            {
                                objRecordTemp.decDefaultValue = 0;
                            }
                            else
                            {
                                objRecordTemp.decDefaultValue = dr.GetDecimal(dr.GetOrdinal("decDefaultValue"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitReadOnly")))
                            {
                                objRecordTemp.bitReadOnly = false;
                            }
                            else
                            {
                                objRecordTemp.bitReadOnly = dr.GetBoolean(dr.GetOrdinal("bitReadOnly"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitVisible")))
                            {
                                objRecordTemp.bitVisible = false;
                            }
                            else
                            {
                                objRecordTemp.bitVisible = dr.GetBoolean(dr.GetOrdinal("bitVisible"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDimProCode")))
                            {
                                objRecordTemp.strDimProCode = "";
                            }
                            else
                            {
                                objRecordTemp.strDimProCode = dr.GetString(dr.GetOrdinal("strDimProCode"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strDescription")))
                            {
                                objRecordTemp.strDescription = "";
                            }
                            else
                            {
                                objRecordTemp.strDescription = dr.GetString(dr.GetOrdinal("strDescription"));

                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitAutoInvoke")))
                            {
                                objRecordTemp.bitAutoInvoke = false;
                            }
                            else
                            {
                                objRecordTemp.bitAutoInvoke = dr.GetBoolean(dr.GetOrdinal("bitAutoInvoke"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("intRoundingDecimals")))
                            {
                                objRecordTemp.intRoundingDecimals = 0;
                            }
                            else
                            {
                                objRecordTemp.intRoundingDecimals = dr.GetInt32(dr.GetOrdinal("intRoundingDecimals"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                            {
                                objRecordTemp.bitInactive = false;
                            }
                            else
                            {
                                objRecordTemp.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            Results.Add(objRecordTemp);

                        }
                    }
                }

            }

            return Results;
        }

        /// <summary>
        /// The same insert as in tblDimProLines: six parameters go to AddtblDimProLines, and the
        /// scalar result comes back as an int. The result is 0 when ExecuteScalar yields null.
        /// </summary>
        public int InserttblDimProLines(tblDimProLines objRecord)
        {
            int newID = 0;

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[AddtblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // Only the first column of the first row is read, and any further columns or
                    // rows are ignored.
                    Object oNewID = cmd.ExecuteScalar();
                    if (oNewID is null)
                    {
                    }
                    else
                    {
                        // Convert.ToInt32 rounds fractional decimals to even, so 2.5 becomes 2. It
                        // throws InvalidCastException for DBNull and OverflowException beyond the
                        // int range.
                        newID = System.Convert.ToInt32(oNewID);
                    }

                }

            }
            return newID;

        }

        /// <summary>
        /// Sends the six properties to UpdatetblDimProLines and ignores the rows-affected count.
        /// </summary>
        public void UpdatetblDimProLines(tblDimProLines objRecord)
        {

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[UpdatetblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // Because the count is dropped, an update that matches nothing returns
                    // normally, the same as one that matches.
                    cmd.ExecuteNonQuery();

                }

            }

        }

        /// <summary>
        /// Calls DeletetblDimProLines for the record's profile code and line number.
        /// </summary>
        public void DeletetblDimProLines(tblDimProLines objRecord)
        {

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[DeletetblDimProLines]";
                    // Stored-procedure parameters bind by name, so their order here does not
                    // matter.
                    cmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
                    // Passing a variable rather than the constant 0 keeps the (string, object)
                    // constructor in use. A literal 0 would convert to SqlDbType and pick the
                    // other overload.
                    cmd.Parameters.Add(new SqlParameter("@intLineNo", objRecord.intLineNo));

                    cmd.ExecuteNonQuery();

                }

            }

        }

        /// <summary>
        /// Sends the same parameters as the insert to AddUpdatetblDimProLines, so the choice
        /// between adding and changing a row is made inside the procedure. It returns the scalar as
        /// an int, and a null result and a returned 0 both come back as 0.
        /// </summary>
        public int UpserttblDimProLines(tblDimProLines objRecord)
        {
            int newID = 0;

            var cnnSetting = System.Configuration.ConfigurationManager.ConnectionStrings["ProvString"];
            using (var cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();
                using (var cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.CommandText = "[AddUpdatetblDimProLines]";
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@intLineNo",
                        Value = objRecord.intLineNo
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strDimProCode",
                        Value = objRecord.strDimProCode
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@strLineDesc",
                        Value = objRecord.strLineDesc
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@decDefaultValue",
                        Value = objRecord.decDefaultValue
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitReadOnly",
                        Value = objRecord.bitReadOnly
                    });
                    cmd.Parameters.Add(new SqlParameter
                    {
                        ParameterName = "@bitVisible",
                        Value = objRecord.bitVisible
                    });

                    // A null here means no row or no result set came back, and newID keeps its
                    // starting 0.
                    Object oNewID = cmd.ExecuteScalar();
                    if (oNewID is null)
                    {
                    }
                    else
                    {
                        // Convert.ToInt32 follows the same rules as in the insert: DBNull throws,
                        // and a fractional decimal rounds to even.
                        newID = System.Convert.ToInt32(oNewID);
                    }

                }

            }
            return newID;

        }
        #endregion

    }

}
