/*
 * Loads one company record by name into a Company object through a stored procedure. Only the
 * first row the reader returns is mapped, and any further rows are ignored. When there is no row,
 * the method returns a new Company with nothing assigned from the database, never null. Text
 * columns go through General.SafeGetString, while the date and image columns are tested for DBNull
 * before they are read.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
public partial class DAL
{
#region Public Functions

public Company Company_Select(string strName)
    {
        try
        {
            using (SqlConnection _conn = General.OpenConnection(_connectionString))
            {
                using (SqlCommand _cmd = new SqlCommand("prCompany_Select", _conn))
                {
                    _cmd.CommandType = CommandType.StoredProcedure;
                    // The name is the only parameter, and the matching is done by the procedure.
                    _cmd.Parameters.AddWithValue("strName", strName);


                    SqlDataReader _reader = _cmd.ExecuteReader();
                    // The Company is created before the read, so an empty result still yields an
                    // object for the caller.
                    Company _company = new Company();
                    // A single Read, not a loop, is why at most one row is mapped.
                    if (_reader.Read() == true)
                    {
                        _company.strName = General.SafeGetString(_reader, _reader.GetOrdinal("strName"));
                        _company.strStreet1 = General.SafeGetString(_reader, _reader.GetOrdinal("strStreet1"));
                        _company.strStreet2 = General.SafeGetString(_reader, _reader.GetOrdinal("strStreet2"));
                        _company.strCity = General.SafeGetString(_reader, _reader.GetOrdinal("strCity"));
                        _company.strProvince = General.SafeGetString(_reader, _reader.GetOrdinal("strProvince"));
                        _company.strPostal = General.SafeGetString(_reader, _reader.GetOrdinal("strPostal"));
                        _company.strCountry = General.SafeGetString(_reader, _reader.GetOrdinal("strCountry"));
                        _company.strPhone1 = General.SafeGetString(_reader, _reader.GetOrdinal("strPhone1"));
                        _company.strPhone2 = General.SafeGetString(_reader, _reader.GetOrdinal("strPhone2"));
                        _company.strFax = General.SafeGetString(_reader, _reader.GetOrdinal("strFax"));
                        _company.strEmail = General.SafeGetString(_reader, _reader.GetOrdinal("strEmail"));
                        _company.strCK = General.SafeGetString(_reader, _reader.GetOrdinal("strCK"));
                        _company.strVAT = General.SafeGetString(_reader, _reader.GetOrdinal("strVAT"));

                        // Each date is read only when its column is not DBNull, because
                        // GetDateTime throws on NULL. A NULL date leaves that property unassigned
                        // here.
                        if (_reader.GetValue(_reader.GetOrdinal("dteLYStarted")) != DBNull.Value)
                        {
                            _company.dteLYStarted = _reader.GetDateTime(_reader.GetOrdinal("dteLYStarted"));
                        }
                        if (_reader.GetValue(_reader.GetOrdinal("dteLYEnded")) != DBNull.Value)
                        {
                            _company.dteLYEnded = _reader.GetDateTime(_reader.GetOrdinal("dteLYEnded"));
                        }
                        if (_reader.GetValue(_reader.GetOrdinal("dteYearStarts")) != DBNull.Value)
                        {
                            _company.dteYearStarts = _reader.GetDateTime(_reader.GetOrdinal("dteYearStarts"));
                        }
                        if (_reader.GetValue(_reader.GetOrdinal("dteYearEnds")) != DBNull.Value)
                        {
                            _company.dteYearEnds = _reader.GetDateTime(_reader.GetOrdinal("dteYearEnds"));
                        }
                        if (_reader.GetValue(_reader.GetOrdinal("dteEarliestTran")) != DBNull.Value)
                        {
                            _company.dteEarliestTran = _reader.GetDateTime(_reader.GetOrdinal("dteEarliestTran"));
                        }
                        if (_reader.GetValue(_reader.GetOrdinal("dtePeriodClose")) != DBNull.Value)
                        {
                            _company.dtePeriodClose = _reader.GetDateTime(_reader.GetOrdinal("dtePeriodClose"));
                        }

                        // strCountryCode is read separately from strCountry, through the same
                        // SafeGetString call.
                        _company.strCountryCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCountryCode"));
                        // The logo is null when the column is NULL; otherwise it is the raw value
                        // cast to byte[]. The cast throws InvalidCastException if the column does
                        // not hold binary data.
                        _company.imgLogo = _reader.GetValue(_reader.GetOrdinal("imgLogo")) == DBNull.Value ? null : (byte[])_reader.GetValue(_reader.GetOrdinal("imgLogo"));

                        _company.strCoSerial = General.SafeGetString(_reader, _reader.GetOrdinal("strCoSerial"));
                        _company.strCloudUsername = General.SafeGetString(_reader, _reader.GetOrdinal("strCloudUsername"));
                        _company.strCloudPassword = General.SafeGetString(_reader, _reader.GetOrdinal("strCloudPassword"));
                    }
                    // The return happens inside both using blocks, so the connection is disposed
                    // only after the Company is fully built.
                    return _company;
                }

            }

        }
        catch (Exception ex)
        {
            // General.CloseConnection runs before the rethrow, and no Company is returned on
            // failure.
            General.CloseConnection();
            throw ex;
        }
    }
#endregion
}
}
