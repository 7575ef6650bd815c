' Holds one customer's trading hours for a day and enquiry type, and reads and writes them through
' stored procedures on the shared connection cn. Add and Delete are Friend instance methods that
' write, and Delete takes the customer name as an argument instead of using the field. Find and
' GetCustomerEnabledDaysByEnquiryType are Shared and build new instances from result rows. Each
' method opens cn when needed and closes it in Finally, except that
' GetCustomerEnabledDaysByEnquiryType leaves a connection that was already open as it found it.
' Add rethrows errors, while the other three show them in ErrorDialog and return the list built so
' far or 0.
Namespace NorreLio.PalladiumEnterprise
Public Class clCustomerTradingTimes
    ''' <summary>
    ''' Filled only by the two finders; Add does not send it.
    ''' </summary>
    Public lngCustEnqId As Decimal
    Public strCustName As String
    Public strDay As String
    ''' <summary>
    ''' Times of day rather than durations, since the finders keep only the TimeOfDay part of the
    ''' stored datetime.
    ''' </summary>
    Public dteFromTime, dteToTime As TimeSpan
    Public strEnqType As String
    Public blnEnabled As Boolean

    ''' <summary>
    ''' Add Customer Trading Times
    ''' </summary>
    ''' <returns>default 0</returns>
    ''' <remarks></remarks>
    Friend Function Add() As Integer
        ' Holds the row count from ExecuteNonQuery, which is -1 when the procedure suppresses row
        ' counts, and stays 0 if the call fails before that.
        Dim result As Integer = 0

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Using cmd As New SqlClient.SqlCommand()
                cmd.Connection = cn
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "spAddCustomerTradingTimes"
                ' Every field except lngCustEnqId is passed, and the TimeSpan values are inferred
                ' as SQL time parameters.
                cmd.Parameters.AddWithValue("@SQstrCustName", strCustName)
                cmd.Parameters.AddWithValue("@SQstrDay", strDay)
                cmd.Parameters.AddWithValue("@SQdteFromTime", dteFromTime)
                cmd.Parameters.AddWithValue("@SQdteToTime", dteToTime)
                cmd.Parameters.AddWithValue("@SQstrEnqType", strEnqType)
                cmd.Parameters.AddWithValue("@SQbitEnabled", blnEnabled)

                result = cmd.ExecuteNonQuery
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes cn even when it was open before the call, so a caller that was holding it
            ' open finds it closed afterwards.
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' find trading time for customer
    ''' </summary>
    ''' <returns>generic list</returns>
    ''' <remarks></remarks>
    Public Shared Function Find(ByVal strCustname As String) As List(Of clCustomerTradingTimes)
        Dim lstCustomerTradingTimes As New List(Of clCustomerTradingTimes)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Using cmd As New SqlClient.SqlCommand()
                cmd.Connection = cn
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "spFindCustomerTradingTimes"
                cmd.Parameters.AddWithValue("@SQstrCustName", strCustname)

                Using dr = cmd.ExecuteReader()
                    If dr.HasRows Then
                        While dr.Read()
                            Dim _clCustomerTradingTimes As New clCustomerTradingTimes()

                            ' Columns are found by name, so their order in the result does not
                            ' matter, but a NULL in any of them fails the cast and ends in
                            ' ErrorDialog.
                            _clCustomerTradingTimes.lngCustEnqId = CType(dr.GetValue(dr.GetOrdinal("lngCustEnqId")), Decimal)
                            _clCustomerTradingTimes.strCustName = CType(dr.GetValue(dr.GetOrdinal("strCustName")), String)
                            _clCustomerTradingTimes.strDay = CType(dr.GetValue(dr.GetOrdinal("strDay")), String)
                            ' The hours are kept as times of day in datetime columns: 08:30 on any
                            ' day gives 8 hours 30 minutes.
                            _clCustomerTradingTimes.dteFromTime = CDate(dr.GetValue(dr.GetOrdinal("dteFromTime"))).TimeOfDay
                            _clCustomerTradingTimes.dteToTime = CDate(dr.GetValue(dr.GetOrdinal("dteToTime"))).TimeOfDay
                            _clCustomerTradingTimes.strEnqType = CType(dr.GetValue(dr.GetOrdinal("strEnqType")), String)
                            ' bitEnabled goes through Decimal, so 1 gives True, 0 gives False and
                            ' any other non-zero value also counts as enabled.
                            _clCustomerTradingTimes.blnEnabled = Convert.ToBoolean(CType(dr.GetValue(dr.GetOrdinal("bitEnabled")), Decimal))

                            lstCustomerTradingTimes.Add(_clCustomerTradingTimes)
                        End While
                    End If
                End Using
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm, False)
            ' Returning here still runs Finally, so cn is closed before the list, possibly partly
            ' filled, goes back.
            Return lstCustomerTradingTimes
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try

        Return lstCustomerTradingTimes
    End Function

    ''' <summary>
    ''' Delete Customer Trading Times
    ''' </summary>
    ''' <returns>default 0</returns>
    ''' <remarks></remarks>
    Friend Function Delete(ByVal strCustname As String) As Integer
        Dim result As Integer = 0

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Using cmd As New SqlClient.SqlCommand()
                cmd.Connection = cn
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "spDeleteCustomerTradingTimesByCustomer"
                cmd.Parameters.AddWithValue("@SQstrCustName", strCustname)

                result = cmd.ExecuteNonQuery
            End Using
        Catch ex As Exception
            ' Errors are shown rather than thrown, and the caller then receives 0.
            ErrorDialog.Show(ex, MainForm, False)
            Return result
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' find trading time for customer
    ''' </summary>
    ''' <string>customer name</string>
    ''' <string>sales,work shop,Sales Qoutes, job card</string>
    ''' <remarks></remarks>
    Public Shared Function GetCustomerEnabledDaysByEnquiryType(ByVal strCustname As String, type As String) As List(Of clCustomerTradingTimes)
        Dim lstCustomerTradingTimes As New List(Of clCustomerTradingTimes)


        ' Despite its name, wasClosed becomes True when cn was already open on entry, and Finally
        ' closes the connection only when it is False, that is, when this method opened it.
        Dim wasClosed As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                'Adding this flag so that the connection will not be closed
                'if it was open prior entering here
                wasClosed = True
            End If

            Using cmd As New SqlClient.SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "spCustomerTradingTimes_Search"
                cmd.Parameters.AddWithValue("@SQstrCustName", strCustname)
                cmd.Parameters.AddWithValue("@SQstrEnqType", type)

                Dim clCustomerTradingTime As clCustomerTradingTimes
                Dim dt As New DataTable("CustomerEnquiry")
                ' The adapter fills the table over the connection already opened above and leaves
                ' it open, and the rows are copied into objects only after the fill completes.
                Dim da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dt)


                If Not dt Is Nothing Then
                    For Each r As DataRow In dt.Rows
                        clCustomerTradingTime = New clCustomerTradingTimes
                        clCustomerTradingTime.lngCustEnqId = CDec(r("lngCustEnqId"))
                        clCustomerTradingTime.strCustName = CStr(r("strCustName"))
                        clCustomerTradingTime.strDay = CStr(r("strDay"))
                        clCustomerTradingTime.dteFromTime = CDate(r("dteFromTime")).TimeOfDay
                        clCustomerTradingTime.dteToTime = CDate(r("dteToTime")).TimeOfDay
                        clCustomerTradingTime.strEnqType = CStr(r("strEnqType"))
                        ' As in Find, any non-zero bitEnabled gives True.
                        clCustomerTradingTime.blnEnabled = Convert.ToBoolean(CDec(r("bitEnabled")))
                        lstCustomerTradingTimes.Add(clCustomerTradingTime)
                    Next

                End If
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm, False)
            Return lstCustomerTradingTimes
        Finally
            If Not wasClosed Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
        End Try

        Return lstCustomerTradingTimes

    End Function


End Class
End Namespace
