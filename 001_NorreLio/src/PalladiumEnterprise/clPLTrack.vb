' Writes price-change audit rows to tblInvPriceTracking. clPLTrack holds one price-list change and
' clPricelistTracking is a typed list of such holders, but Save builds its row only from its own
' arguments and never reads the list's entries. Save turns empty promotional dates and an inactive
' old promotion into NULL, takes the next ID inside the caller's transaction and inserts one row.
' On any failure it rolls that transaction back before rethrowing, so the caller cannot commit it
' afterwards.
Namespace NorreLio.PalladiumEnterprise
Public Class clPLTrack
    Public Pricelist As String
    Public PriceFrom As Decimal
    Public PriceTo As Decimal
    Public PriceGuid As Guid
    Public PartNumber As String
End Class
Public Class clPricelistTracking
    Inherits CollectionBase
    ''' <summary>
    ''' Writes straight to InnerList, so CollectionBase's OnInsert and OnValidate hooks are not
    ''' raised; Nothing and repeated entries are both accepted.
    ''' </summary>
    Sub Add(ByVal Entry As clPLTrack)
        Me.InnerList.Add(Entry)
    End Sub
    ''' <summary>
    ''' Casts the stored item back to clPLTrack; an index outside 0 to Count - 1 throws from the
    ''' underlying list.
    ''' </summary>
    Default Public ReadOnly Property Entry(ByVal Index As Integer) As clPLTrack
        Get
            Return CType(Me.InnerList(Index), clPLTrack)
        End Get
    End Property

    ''' <summary>
    ''' Inserts one tracking row for strPartNumber within Trans, which must belong to the connection
    ''' each command runs on, as SqlClient requires. The Old arguments fill the ...From columns and
    ''' the New arguments fill the ...To columns. Both status flags default to False, not Nothing,
    ''' so they are written as 0 unless the caller passes Nothing.
    ''' </summary>
    Friend Sub Save(ByVal Trans As SqlClient.SqlTransaction, ByVal strPartNumber As String, ByVal strSource As String, ByVal strPricelist As String, ByVal decPriceFrom As Decimal, ByVal decPriceTo As Decimal, Optional struId As Guid = Nothing, Optional bitPromotionalStatusOld As Boolean? = False, Optional dtePromotionalStartDateOld As Date? = Nothing, Optional dtePromotionalEndDateOld As Date? = Nothing, Optional decPromotionalPriceOld As Decimal? = Nothing, Optional bitPromotionalStatusNew As Boolean? = False, Optional dtePromotionalStartDateNew As Date? = Nothing, Optional dtePromotionalEndDateNew As Date? = Nothing, Optional decPromotionalPriceNew As Decimal? = Nothing)
        Dim CmdLine As SqlClient.SqlCommand
        Dim lngInvPriceTrackID As Int64
        Dim bitClearPromotionalPriceOld As Boolean?

        Try
            ' Date.MinValue counts as no date and becomes Nothing, which is bound as NULL; the
            ' year-1 value would otherwise fall outside the SmallDateTime range of 1900 to 2079
            ' and fail the insert.
            If dtePromotionalStartDateNew = Date.MinValue Then dtePromotionalStartDateNew = Nothing
            If dtePromotionalStartDateOld = Date.MinValue Then dtePromotionalStartDateOld = Nothing
            If dtePromotionalEndDateNew = Date.MinValue Then dtePromotionalEndDateNew = Nothing
            If dtePromotionalEndDateOld = Date.MinValue Then dtePromotionalEndDateOld = Nothing

            ' Drops the old promotional price only when the old promotion was off and had neither
            ' a start date nor an end date. Example: status False with both dates Nothing gives
            ' True, which survives the If, so the old price is written as NULL. Status False with
            ' a start date gives False, so the price stays. Status True gives False. Status
            ' Nothing gives Nothing, which the final If treats as false.
            bitClearPromotionalPriceOld = Not bitPromotionalStatusOld
            bitClearPromotionalPriceOld = If(IsNothing(dtePromotionalStartDateOld) And IsNothing(dtePromotionalEndDateOld), bitClearPromotionalPriceOld, False)
            If bitClearPromotionalPriceOld Then decPromotionalPriceOld = Nothing

            ' The next ID is the current maximum plus one, or 1 on an empty table. The query runs
            ' inside Trans, so a second Save in the same transaction sees the first row and gets
            ' the following number.
            lngInvPriceTrackID = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngInvPriceTrackID),0) + 1 FROM tblInvPriceTracking", mSystemVariables.cn, Trans).ExecuteScalar()

            ' dteUpdatedDate comes from the server clock through GetDate(), not from the client.
            CmdLine = New SqlClient.SqlCommand("INSERT INTO tblInvPriceTracking(lngInvPriceTrackID,strPartNumber,dteUpdatedDate,strUserName,strSource,strPricelist,uidPriceBasedID,decPriceFrom,decPriceTo,decPromotionalPriceFrom,decPromotionalPriceTo,dtePromotionalPriceStartDateFrom,dtePromotionalPriceStartDateTo,dtePromotionalPriceEndDateFrom,dtePromotionalPriceEndDateTo,bitPromotionalPriceStatusFrom,bitPromotionalPriceStatusTo) VALUES (@SQlngInvPriceTrackID,@SQstrPartNumber,GetDate(),@SQstrUserName,@SQstrSource,@SQstrPricelist,@SQstruId,@SQdecPriceFrom,@SQdecPriceTo,@decPromotionalPriceOld,@decPromotionalPriceNew,@dtePromotionalStartDateOld,@dtePromotionalStartDateNew,@dtePromotionalEndDateOld,@dtePromotionalEndDateNew,@bitPromotionalStatusOld,@bitPromotionalStatusNew)", cn, Trans)

            CmdLine.Parameters.AddWithValue("@SQlngInvPriceTrackID", lngInvPriceTrackID)
            CmdLine.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
            ' PL_oCurrentUser must be set before Save is called.
            CmdLine.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
            CmdLine.Parameters.AddWithValue("@SQstrSource", strSource)
            CmdLine.Parameters.AddWithValue("@SQstrPricelist", strPricelist)
            CmdLine.Parameters.AddWithValue("@SQdecPriceFrom", decPriceFrom)
            CmdLine.Parameters.AddWithValue("@SQdecPriceTo", decPriceTo)
            ' When the caller omits struId, the Guid structure's default value is written rather
            ' than NULL.
            CmdLine.Parameters.AddWithValue("@SQstruId", struId)
            ' Each nullable value is bound as DBNull.Value when it is missing. SqlDbType is set in
            ' both branches, so the parameter type does not depend on the value; amounts are bound
            ' as Money.
            If IsNothing(decPromotionalPriceOld) Then
                CmdLine.Parameters.AddWithValue("@decPromotionalPriceOld", DBNull.Value).SqlDbType = SqlDbType.Money
            Else
                CmdLine.Parameters.AddWithValue("@decPromotionalPriceOld", decPromotionalPriceOld).SqlDbType = SqlDbType.Money
            End If

            ' Dates are bound as SmallDateTime, which SQL Server stores only to the minute.
            If IsNothing(dtePromotionalStartDateOld) Then
                CmdLine.Parameters.AddWithValue("@dtePromotionalStartDateOld", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
            Else
                CmdLine.Parameters.AddWithValue("@dtePromotionalStartDateOld", dtePromotionalStartDateOld).SqlDbType = SqlDbType.SmallDateTime
            End If

            If IsNothing(dtePromotionalEndDateOld) Then
                CmdLine.Parameters.AddWithValue("@dtePromotionalEndDateOld", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
            Else
                CmdLine.Parameters.AddWithValue("@dtePromotionalEndDateOld", dtePromotionalEndDateOld).SqlDbType = SqlDbType.SmallDateTime
            End If

            If IsNothing(bitPromotionalStatusOld) Then
                CmdLine.Parameters.AddWithValue("@bitPromotionalStatusOld", DBNull.Value).SqlDbType = SqlDbType.Bit
            Else
                CmdLine.Parameters.AddWithValue("@bitPromotionalStatusOld", bitPromotionalStatusOld).SqlDbType = SqlDbType.Bit
            End If

            ' The new promotional price is written as given; only the old one is subject to the
            ' clearing rule above.
            If IsNothing(decPromotionalPriceNew) Then
                CmdLine.Parameters.AddWithValue("@decPromotionalPriceNew", DBNull.Value).SqlDbType = SqlDbType.Money
            Else
                CmdLine.Parameters.AddWithValue("@decPromotionalPriceNew", decPromotionalPriceNew).SqlDbType = SqlDbType.Money
            End If

            If IsNothing(dtePromotionalStartDateNew) Then
                CmdLine.Parameters.AddWithValue("@dtePromotionalStartDateNew", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
            Else
                CmdLine.Parameters.AddWithValue("@dtePromotionalStartDateNew", dtePromotionalStartDateNew).SqlDbType = SqlDbType.SmallDateTime
            End If

            If IsNothing(dtePromotionalEndDateNew) Then
                CmdLine.Parameters.AddWithValue("@dtePromotionalEndDateNew", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
            Else
                CmdLine.Parameters.AddWithValue("@dtePromotionalEndDateNew", dtePromotionalEndDateNew).SqlDbType = SqlDbType.SmallDateTime
            End If

            If IsNothing(bitPromotionalStatusNew) Then
                CmdLine.Parameters.AddWithValue("@bitPromotionalStatusNew", DBNull.Value).SqlDbType = SqlDbType.Bit
            Else
                CmdLine.Parameters.AddWithValue("@bitPromotionalStatusNew", bitPromotionalStatusNew).SqlDbType = SqlDbType.Bit
            End If

            ' Inserts the row without committing; committing Trans is left to the caller.
            CmdLine.ExecuteNonQuery()

        Catch ex As Exception
            ' A failed rollback is ignored so that the original exception reaches the caller.
            ' After a successful rollback, Trans cannot be committed or reused.
            Try
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            Throw ex
        End Try
    End Sub
End Class
End Namespace
