/*
 * Saves one contract bill type by passing its fields to a stored procedure. Most fields follow the
 * pattern of the other save methods: a parameter is added only when the field is not null, so
 * omitted ones take the procedure's declared defaults. The two activation dates are handled
 * differently. They are always sent, as an explicit SQL NULL when unset, so the procedure always
 * receives both and never falls back to a default for them. Any error calls
 * General.CloseConnection and is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
public partial class DAL
{
#region Public Functions
public void ContractBillTypes_Save(ContractBillType _contractBillTypes)
    {
        try
        {
            using (SqlConnection _conn = General.OpenConnection(_connectionString))
            {
                using (SqlCommand _cmd = new SqlCommand("prContractBillTypes_Save", _conn))
                {
                    _cmd.CommandType = CommandType.StoredProcedure;
                    // Text fields are sent only when not null. An empty string still counts as a
                    // value.
                    if (_contractBillTypes.strContBillType != null)
                    {
                        _cmd.Parameters.AddWithValue("strContBillType", _contractBillTypes.strContBillType);
                    }
                    if (_contractBillTypes.strContBillTypeDesc != null)
                    {
                        _cmd.Parameters.AddWithValue("strContBillTypeDesc", _contractBillTypes.strContBillTypeDesc);
                    }
                    // Nullable flags are tested with HasValue and the other fields with != null.
                    // Either way, a missing value sends no parameter, and a false flag is still
                    // sent.
                    if (_contractBillTypes.bitInactive.HasValue == true)
                    {
                        _cmd.Parameters.AddWithValue("bitInactive", _contractBillTypes.bitInactive);
                    }
                    if (_contractBillTypes.intChargeonFreq != null)
                    {
                        _cmd.Parameters.AddWithValue("intChargeonFreq", _contractBillTypes.intChargeonFreq);
                    }
                    if (_contractBillTypes.intChargeonFreqType != null)
                    {
                        _cmd.Parameters.AddWithValue("intChargeonFreqType", _contractBillTypes.intChargeonFreqType);
                    }
                    if (_contractBillTypes.intChargeonDay != null)
                    {
                        _cmd.Parameters.AddWithValue("intChargeonDay", _contractBillTypes.intChargeonDay);
                    }
                    if (_contractBillTypes.bitChargeImmediate.HasValue == true)
                    {
                        _cmd.Parameters.AddWithValue("bitChargeImmediate", _contractBillTypes.bitChargeImmediate);
                    }
                    if (_contractBillTypes.bitLimitOccourance.HasValue == true)
                    {
                        _cmd.Parameters.AddWithValue("bitLimitOccourance", _contractBillTypes.bitLimitOccourance);
                    }
                    if (_contractBillTypes.intLimitOccouranceTimes != null)
                    {
                        _cmd.Parameters.AddWithValue("intLimitOccouranceTimes", _contractBillTypes.intLimitOccouranceTimes);
                    }
                    if (_contractBillTypes.dteSystemDate != null)
                    {
                        _cmd.Parameters.AddWithValue("dteSystemDate", _contractBillTypes.dteSystemDate);
                    }
                    // When dteActivateFrom has no value, SqlDateTime.Null is sent so the parameter
                    // exists with a NULL value. This differs from the fields above, which are
                    // simply left out.
                    if (_contractBillTypes.dteActivateFrom.HasValue == true)
                    {
                        _cmd.Parameters.AddWithValue("dteActivateFrom", _contractBillTypes.dteActivateFrom);
                    }
                    else
                    {
                        _cmd.Parameters.AddWithValue("dteActivateFrom", System.Data.SqlTypes.SqlDateTime.Null);
                    }
                    // dteTerminateOn follows the same always-send rule, so clearing it on the
                    // object passes NULL to the procedure.
                    if (_contractBillTypes.dteTerminateOn.HasValue == true)
                    {
                        _cmd.Parameters.AddWithValue("dteTerminateOn", _contractBillTypes.dteTerminateOn);
                    }
                    else
                    {
                        _cmd.Parameters.AddWithValue("dteTerminateOn", System.Data.SqlTypes.SqlDateTime.Null);
                    }
                    // The scalar result is discarded, and nothing is written back to
                    // _contractBillTypes.
                    _cmd.ExecuteScalar();
                }

            }

        }
        catch (Exception ex)
        {
            // General.CloseConnection runs before the exception is rethrown to the caller.
            General.CloseConnection();
            throw ex;
        }
    }
#endregion

}
}
