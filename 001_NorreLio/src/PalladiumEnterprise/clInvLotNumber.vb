' Builds inventory lot numbers in three layouts (format 0 is a bare number, format 1 is date then
' number, format 2 is number then date, joined by "-") and keeps the next-lot counter in
' tblInvSerialTypes in step with the lots that are used. There are two ways in. The
' min/max/start-from overload of AutoCreateLotNUmber draws either a random number or a sequential
' number, and checks it against the caller's list of lots made so far and against tblInvLotExt.
' The counter overload takes the stored next number, or one past the highest number in the
' caller's list. After lots are saved, UpdateNextLotNumber writes the counter back.
' GetLatestNextLotNumber and GetLotNumberDetails read the serial-type settings that callers use to
' pick a format. All database work goes through the shared connection mSystemVariables.cn: the
' lot-list readers close it in Finally, and the settings readers open it and leave it open.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds only shared members; the sole shared state is the Random instance below, plus the external
''' connection.
''' </summary>
Friend NotInheritable Class clInvLotNumber


#Region "Create Lot Number"

    ''' <summary>
    ''' Method AutoCreateLotNUmber: Create Lot number by format and min and max count.
    ''' </summary>
    Public Shared Function AutoCreateLotNUmber(intFormat As Integer, intMin As Integer, intMax As Integer, _
                                               Optional strPartNumber As String = "", _
                                               Optional intStartsFrom As Integer = 0, _
                                               Optional lstCreatedLotNumbers As List(Of String) = Nothing) As String
        ' The Integer 0 is implicitly converted to the string "0"; every branch below overwrites
        ' it. A format outside 0 to 2 returns an empty string, which callers can treat as "no lot
        ' number made".
        Dim strNewLotNumber As String = 0
        If intFormat = 0 Then
            ' Format 0 goes straight to the numeric generator. Formats 1 and 2 wrap it with the
            ' date part and a retry loop against the caller's list.
            strNewLotNumber = CreateUniqueNumber(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers).ToString
        ElseIf intFormat = 1 Then
            strNewLotNumber = CreateUniqueDateAndNumber(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
        ElseIf intFormat = 2 Then
            strNewLotNumber = CreateUniqueNumberAndDate(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
        Else
            strNewLotNumber = String.Empty
        End If
        Return strNewLotNumber
    End Function

    ''' <summary>
    ''' Method AutoCreateLotNUmber: Create Lot number by format And Next Lot Number
    ''' </summary>
    Public Shared Function AutoCreateLotNUmber(intFormat As Integer, intNextLotNumber As Integer, Optional lstCreatedLotNumbers As List(Of String) = Nothing) As String
        ' This overload makes no database check. Its uniqueness comes only from the counter value
        ' or from the caller's list.
        Dim strNewLotNumber As String = 0
        If intFormat = 0 Then
            strNewLotNumber = CreateNumber(intFormat, intNextLotNumber, lstCreatedLotNumbers)
        ElseIf intFormat = 1 Then
            strNewLotNumber = CreateDateAndNumber(intFormat, intNextLotNumber, lstCreatedLotNumbers)
        ElseIf intFormat = 2 Then
            strNewLotNumber = CreateNumberAndDate(intFormat, intNextLotNumber, lstCreatedLotNumbers)
        Else
            strNewLotNumber = String.Empty
        End If
        Return strNewLotNumber
    End Function

    ''' <summary>
    ''' Comparing Count with Nothing compares it with 0 for an Integer, so an empty or missing list
    ''' falls back to the counter.
    ''' </summary>
    Private Shared Function CreateNumber(intFormat As Integer, intNextLotNumber As Integer, lstCreatedLotNumber As List(Of String)) As String
        Dim intNewLotNumber As Integer = Nothing
        If IsNothing(lstCreatedLotNumber) OrElse lstCreatedLotNumber.Count = Nothing Then
            intNewLotNumber = intNextLotNumber
        Else
            ' GetOrderedLotNumbers returns one number per entry, sorted ascending, so index
            ' Count-1 is the largest. For example, created {"3","9","5"} gives 3,5,9 and a result
            ' of 10.
            intNewLotNumber = GetOrderedLotNumbers(intFormat, lstCreatedLotNumber)(lstCreatedLotNumber.Count - 1) + 1
        End If
        Return intNewLotNumber.ToString
    End Function

    ''' <summary>
    ''' Same selection as CreateNumber, but prefixed with today's date. If the culture pattern
    ''' yields nothing, the fallback is day, month and year without padding.
    ''' </summary>
    Private Shared Function CreateDateAndNumber(intFormat As Integer, intNextLotNumber As Integer, lstCreatedLotNumber As List(Of String)) As String
        Dim strNewLotNumber, strDateInReginoalFormat As String
        strNewLotNumber = String.Empty
        strDateInReginoalFormat = GetDateInReginolFormat()
        If String.IsNullOrWhiteSpace(strDateInReginoalFormat) = True Then
            strDateInReginoalFormat = DateAndTime.Now.Day.ToString + DateAndTime.Now.Month.ToString + DateAndTime.Now.Year.ToString
        End If
        If IsNothing(lstCreatedLotNumber) OrElse lstCreatedLotNumber.Count = Nothing Then
            ' The date part never contains "-", so later Split("-") calls always see exactly two
            ' pieces: the date and the number.
            strNewLotNumber = strDateInReginoalFormat + "-" + intNextLotNumber.ToString
        Else
            strNewLotNumber = strDateInReginoalFormat + "-" + (GetOrderedLotNumbers(intFormat, lstCreatedLotNumber)(lstCreatedLotNumber.Count - 1) + 1).ToString
        End If
        Return strNewLotNumber
    End Function

    ''' <summary>
    ''' Mirror of CreateDateAndNumber with the number first and the date second.
    ''' GetOrderedLotNumbers relies on that order when it reads piece 0.
    ''' </summary>
    Private Shared Function CreateNumberAndDate(intFormat As Integer, intNextLotNumber As Integer, lstCreatedLotNumber As List(Of String)) As String
        Dim strNewLotNumber, strDateInReginoalFormat As String
        strNewLotNumber = String.Empty
        strDateInReginoalFormat = GetDateInReginolFormat()
        If String.IsNullOrWhiteSpace(strDateInReginoalFormat) = True Then
            strDateInReginoalFormat = DateAndTime.Now.Day.ToString + DateAndTime.Now.Month.ToString + DateAndTime.Now.Year.ToString
        End If
        If IsNothing(lstCreatedLotNumber) OrElse lstCreatedLotNumber.Count = Nothing Then
            strNewLotNumber = intNextLotNumber.ToString + "-" + strDateInReginoalFormat
        Else
            strNewLotNumber = (GetOrderedLotNumbers(intFormat, lstCreatedLotNumber)(lstCreatedLotNumber.Count - 1) + 1).ToString + "-" + strDateInReginoalFormat
        End If
        Return strNewLotNumber
    End Function

    ''' <summary>
    ''' Reduces each lot to its numeric piece for its format and sorts ascending. A piece that is
    ''' not numeric makes CType throw, so every entry must already follow the given format.
    ''' </summary>
    Private Shared Function GetOrderedLotNumbers(intFormat As Integer, lstCreatedLotNumber As List(Of String)) As List(Of Integer)
        Dim lstNumberPartFromLotNumbers As New List(Of Integer)
        For i As Integer = 0 To lstCreatedLotNumber.Count - 1
            Select Case intFormat
                Case 0
                    lstNumberPartFromLotNumbers.Add(CType(lstCreatedLotNumber(i), Integer))
                Case 1
                    lstNumberPartFromLotNumbers.Add(CType((lstCreatedLotNumber(i)).Split("-")(1), Integer))
                Case 2
                    lstNumberPartFromLotNumbers.Add(CType((lstCreatedLotNumber(i)).Split("-")(0), Integer))
            End Select
        Next
        ' The ascending sort is what lets callers take the last element as the maximum.
        lstNumberPartFromLotNumbers.Sort(Function(valueA, valueB) valueA.CompareTo(valueB))
        For Each intNumberPArt In lstNumberPartFromLotNumbers
            Dim intLastLotNumber As Integer = intNumberPArt
        Next
        Return lstNumberPartFromLotNumbers
    End Function

    ''' <summary>
    ''' oSerialUserData must hold at least one entry, because only its last entry is read, for both
    ''' the serial type and the serial number. Index Count-1 on an empty collection throws.
    ''' </summary>
    Public Shared Sub UpdateNextLotNumber(oSerialUserData As clSerialNumbers, Optional trans As SqlTransaction = Nothing)
        Dim com As SqlCommand = New SqlCommand("SELECT intFormat, intType, bitAutoCreateLotNumber, intNextLotNumber FROM tblInvSerialTypes WHERE strInvSerialType=@InvSerialType", _
                                               mSystemVariables.cn, trans)
        com.Parameters.AddWithValue("@InvSerialType", oSerialUserData(oSerialUserData.Count - 1).InvSerialType)
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(com)
            da.Fill(dt)
        End Using
        If dt.Rows.Count > 0 Then
            ' Only serial types with intType 1 and auto-create switched on keep a counter; any
            ' other row leaves the table unchanged.
            If CType(dt.Rows(0)("intType"), Integer) = 1 AndAlso CType(dt.Rows(0)("bitAutoCreateLotNumber"), Boolean) Then
                Dim intNextLotNumber As Integer = 0
                Select Case CType(dt.Rows(0)("intFormat"), Integer)
                    Case 0
                        ' The number piece is parsed as Double and then narrowed to Integer by the
                        ' assignment. For format 1, a last serial of "X-12" gives 13.
                        intNextLotNumber = CType(oSerialUserData(oSerialUserData.Count - 1).SerialNumber, Double) + 1
                    Case 1
                        intNextLotNumber = CType(oSerialUserData(oSerialUserData.Count - 1).SerialNumber.Split("-")(1), Double) + 1
                    Case 2
                        intNextLotNumber = CType(oSerialUserData(oSerialUserData.Count - 1).SerialNumber.Split("-")(0), Double) + 1
                End Select
                ' The counter only moves forward. With a stored value of 10 and a computed 13 it
                ' becomes 13; with a computed 8 nothing is written.
                If (dt.Rows(0)("intNextLotNumber") < intNextLotNumber) Then
                    Dim comUpdateNextLotNumber As SqlCommand = New SqlCommand("UPDATE tblInvSerialTypes Set intNextLotNumber = @NextLotNumber WHERE strInvSerialType = @InvSerialType", _
                                                                              mSystemVariables.cn, trans)
                    comUpdateNextLotNumber.Parameters.AddWithValue("@NextLotNumber", intNextLotNumber)
                    comUpdateNextLotNumber.Parameters.AddWithValue("@InvSerialType", oSerialUserData(oSerialUserData.Count - 1).InvSerialType)
                    comUpdateNextLotNumber.ExecuteNonQuery()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the overload above, this one finds the serial type through the part's tblInv row and
    ''' always writes the computed value, even when it is lower than the stored counter.
    ''' </summary>
    Public Shared Sub UpdateNextLotNumber(strPartNumber As String, strLastLotNumber As String, Optional trans As SqlTransaction = Nothing)
        ' The LEFT JOIN plus ISNULL means a part with no matching serial type still returns a row,
        ' with intType 0. That row fails the check below, so nothing is updated.
        Dim cmd As SqlCommand = New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intFormat, 0) AS intFormat" & _
                                               " ,ISNULL(tblInvSerialTypes.intType, 0) AS intType" & _
                                               " ,ISNULL(tblInvSerialTypes.strInvSerialType, '') AS strInvSerialType" & _
                                               " ,ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber, 0) AS bitAutoCreateLotNumber" & _
                                               " ,ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber" & _
                                               " FROM tblInv" & _
                                               " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                                               " WHERE tblInv.strPartNumber = @PartNumber", _
                                               mSystemVariables.cn, trans)
        cmd.Parameters.AddWithValue("@PartNumber", strPartNumber)
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(cmd)
            da.Fill(dt)
        End Using
        If dt.Rows.Count > 0 Then
            If CType(dt.Rows(0)("intType"), Integer) = 1 AndAlso CType(dt.Rows(0)("bitAutoCreateLotNumber"), Boolean) Then
                Dim intNextLotNumber As Integer = 0
                Select Case CType(dt.Rows(0)("intFormat"), Integer)
                    Case 0
                        ' Format 0 expects strLastLotNumber to be a plain integer. Formats 1 and 2
                        ' expect exactly one "-" separating date and number.
                        intNextLotNumber = CType(strLastLotNumber, Integer) + 1
                    Case 1
                        intNextLotNumber = CType(strLastLotNumber.Split("-")(1), Double) + 1
                    Case 2
                        intNextLotNumber = CType(strLastLotNumber.Split("-")(0), Double) + 1
                End Select
                Dim strInvSerialType As String = dt.Rows(0)("strInvSerialType").ToString
                Dim comUpdateNextLotNumber As SqlCommand = New SqlCommand("UPDATE tblInvSerialTypes Set intNextLotNumber = @NextLotNumber WHERE strInvSerialType = @InvSerialType", _
                                                                          mSystemVariables.cn, trans)
                comUpdateNextLotNumber.Parameters.AddWithValue("@NextLotNumber", intNextLotNumber)
                comUpdateNextLotNumber.Parameters.AddWithValue("@InvSerialType", strInvSerialType)
                comUpdateNextLotNumber.ExecuteNonQuery()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the serial-type row including intNextLotNumber, or an empty table when the type is
    ''' unknown. The connection is opened here and left open for the caller.
    ''' </summary>
    Public Shared Function GetLatestNextLotNumber(strInvSerialType As String, Optional trans As SqlTransaction = Nothing, Optional strPartNumber As String = "") As DataTable

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' A blank type together with a part number means the type is looked up from the part.
            ' When both are given, the explicit type wins.
            If String.IsNullOrWhiteSpace(strInvSerialType) And Not String.IsNullOrWhiteSpace(strPartNumber) Then
                Dim comGetSerialTypeByPartNumber As SqlCommand
                If IsNothing(trans) = True Then
                    comGetSerialTypeByPartNumber = New SqlCommand("SELECT Top 1 tblInv.strInvSerialType FROM tblInv Where strPartNumber=@SQPartNumber", _
                                                   mSystemVariables.cn)
                Else
                    comGetSerialTypeByPartNumber = New SqlCommand("SELECT Top 1 tblInv.strInvSerialType FROM tblInv Where strPartNumber=@SQPartNumber", _
                                                   mSystemVariables.cn, trans)
                End If
                comGetSerialTypeByPartNumber.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                ' ExecuteScalar gives Nothing when the part has no row, and that becomes an empty
                ' type, which matches no serial type.
                strInvSerialType = If(comGetSerialTypeByPartNumber.ExecuteScalar, String.Empty)
            End If
        Catch ex As Exception
        End Try
        Dim com As SqlCommand
        ' A transaction is attached only when one is supplied. A command on a connection with a
        ' pending transaction must carry it.
        If IsNothing(trans) = True Then
            com = New SqlCommand("SELECT intFormat, intType, bitAutoCreateLotNumber, intNextLotNumber FROM tblInvSerialTypes WHERE strInvSerialType=@InvSerialType", _
                                                   mSystemVariables.cn)
        Else
            com = New SqlCommand("SELECT intFormat, intType, bitAutoCreateLotNumber, intNextLotNumber FROM tblInvSerialTypes WHERE strInvSerialType=@InvSerialType", _
                                                   mSystemVariables.cn, trans)
        End If
        com.Parameters.AddWithValue("@InvSerialType", strInvSerialType)
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(com)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Extracts the counter piece of a lot number for its layout. Unknown formats are treated like
    ''' format 0. For format 2, "7-X" gives 7; a non-numeric piece makes CType throw.
    ''' </summary>
    Public Shared Function GetNumberPartFromCreatedLotNumber(strSerialLotNumber As String, intFormat As Integer) As Integer
        Dim intNewLotNumberPart As Integer
        Select Case intFormat
            Case 0
                intNewLotNumberPart = CType(strSerialLotNumber, Integer)
            Case 1
                intNewLotNumberPart = CType(strSerialLotNumber.Split("-")(1), Integer)
            Case 2
                intNewLotNumberPart = CType(strSerialLotNumber.Split("-")(0), Integer)
            Case Else
                intNewLotNumberPart = CType(strSerialLotNumber, Integer)
        End Select
        Return intNewLotNumberPart
    End Function

    ''' <summary>
    ''' Same part-number fallback and swallowed lookup errors as GetLatestNextLotNumber, but the
    ''' returned row has no intNextLotNumber column. Use this when only the format, type and
    ''' auto-create flag are needed.
    ''' </summary>
    Public Shared Function GetLotNumberDetails(strSerialLotType As String, Optional trans As SqlTransaction = Nothing, Optional strPartNumber As String = "") As DataTable

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            If String.IsNullOrWhiteSpace(strSerialLotType) And Not String.IsNullOrWhiteSpace(strPartNumber) Then
                Dim comGetSerialTypeByPartNumber As SqlCommand
                If IsNothing(trans) = True Then
                    comGetSerialTypeByPartNumber = New SqlCommand("SELECT Top 1 tblInv.strInvSerialType FROM tblInv Where strPartNumber=@SQPartNumber", _
                                                   mSystemVariables.cn)
                Else
                    comGetSerialTypeByPartNumber = New SqlCommand("SELECT Top 1 tblInv.strInvSerialType FROM tblInv Where strPartNumber=@SQPartNumber", _
                                                   mSystemVariables.cn, trans)
                End If
                comGetSerialTypeByPartNumber.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                strSerialLotType = If(comGetSerialTypeByPartNumber.ExecuteScalar, String.Empty)
            End If
        Catch ex As Exception
        End Try
        Dim com As SqlCommand
        If IsNothing(trans) = True Then
            com = New SqlCommand("SELECT intFormat, intType, bitAutoCreateLotNumber FROM tblInvSerialTypes WHERE strInvSerialType=@InvSerialType", _
                                                   mSystemVariables.cn)
        Else
            com = New SqlCommand("SELECT intFormat, intType, bitAutoCreateLotNumber FROM tblInvSerialTypes WHERE strInvSerialType=@InvSerialType", _
                                                   mSystemVariables.cn, trans)
        End If
        com.Parameters.AddWithValue("@InvSerialType", strSerialLotType)
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(com)
            da.Fill(dt)
        End Using
        Return dt
    End Function

#Region "Private Function"
    ''' <summary>
    ''' Random is not thread-safe, so every draw below is taken under SyncLock on this single shared
    ''' instance.
    ''' </summary>
    Private Shared ReadOnly rndLotNumber As New Random()

    ''' <summary>
    ''' Next(min, max) excludes max, so the result lies from intStartsFrom to 999999998.
    ''' CreateUniqueNumber only calls this with intStartsFrom 0.
    ''' </summary>
    Private Shared Function CreateNumber(intStartsFrom As Integer) As Integer
        Dim intMax As Integer = 999999999
        SyncLock rndLotNumber
            Return rndLotNumber.Next(intStartsFrom, intMax)
        End SyncLock
    End Function

    ''' <summary>
    ''' intStartsFrom picks the strategy. Zero means random numbers retried until absent from the
    ''' caller's list. Any other value means sequential numbers that continue from existing lots of
    ''' the part and are checked against the caller's list and every lot in tblInvLotExt.
    ''' </summary>
    Private Shared Function CreateUniqueNumber(strPartNumber As String, intStartsFrom As Integer, intMin As Integer, intMax As Integer, _
                                               lstCreatedLotNumbers As List(Of String), _
                                               Optional intFormat As Integer = 0) As Integer
        Dim intNewLotNumber As Integer = Nothing
        If intStartsFrom = 0 Then
            intNewLotNumber = CreateNumber(intStartsFrom)
            ' A missing list skips the check entirely, so the first random draw is accepted.
            While IsNothing(lstCreatedLotNumbers) = False AndAlso IsUniqueLotNumberInList(intNewLotNumber.ToString, lstCreatedLotNumbers) = False
                intNewLotNumber = CreateNumber(intStartsFrom)
            End While
        Else
            ' For formats 1 and 2 these entries are already reduced to their number pieces. If
            ' none of the part's lots has a "-", the list holds just intStartsFrom-1.
            Dim lstLotNumbers As List(Of String) = GetLotNumbersForPartNumber(strPartNumber, intFormat, intStartsFrom)
            If lstLotNumbers.Count = 0 Then
                If IsNothing(lstCreatedLotNumbers) OrElse lstCreatedLotNumbers.Count = 0 Then
                    ' First lot for a part with no history and an empty batch: the configured
                    ' starting value is used as is.
                    intNewLotNumber = intStartsFrom
                Else
                    ' The last created entry is itself in the list, so the loop always adds at
                    ' least 1. For example, created {"5","6"} starts at 6, finds it taken, and
                    ' returns 7.
                    intNewLotNumber = CType(lstCreatedLotNumbers(lstCreatedLotNumbers.Count - 1), Integer)
                    While IsUniqueLotNumberInList(intNewLotNumber.ToString, lstCreatedLotNumbers) = False
                        intNewLotNumber = intNewLotNumber + 1
                    End While
                End If
            Else
                ' The list is ordered by dteRowUpdated, so this starts from the most recently
                ' updated lot, not necessarily the largest. Each loop step re-reads all lots from
                ' the database.
                intNewLotNumber = CType(lstLotNumbers(lstLotNumbers.Count - 1), Integer)
                ' With intStartsFrom 100 and only undashed stored lots, format 1 starts at 99. The
                ' database list is {"99"} after reduction, so 99 is rejected and 100 is returned.
                While IsUniqueLotNumberInDB(intNewLotNumber, intFormat, intStartsFrom) = False
                    intNewLotNumber = intNewLotNumber + 1
                End While
                If IsNothing(lstCreatedLotNumbers) = False AndAlso lstCreatedLotNumbers.Count > 0 Then
                    ' The value must be free both in the current batch and in the database, so
                    ' both checks are repeated together until one number passes both.
                    While IsUniqueLotNumberInList(intNewLotNumber.ToString, lstCreatedLotNumbers) = False OrElse IsUniqueLotNumberInDB(intNewLotNumber, intFormat, intStartsFrom) = False
                        intNewLotNumber = intNewLotNumber + 1
                    End While
                End If
            End If
        End If
        Return intNewLotNumber
    End Function

    ''' <summary>
    ''' With no batch yet, one date-number lot is built directly. Otherwise the loop starts from the
    ''' last batch entry, which is always present in the list, so at least one fresh candidate is
    ''' generated.
    ''' </summary>
    Private Shared Function CreateUniqueDateAndNumber(strPartNumber As String, intStartsFrom As Integer, intMin As Integer, intMax As Integer, lstCreatedLotNumbers As List(Of String), intFormat As Integer) As String
        Dim strNewLotNumber As String = String.Empty
        If IsNothing(lstCreatedLotNumbers) OrElse lstCreatedLotNumbers.Count = 0 Then
            strNewLotNumber = CreateDateAndNumber(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
        Else
            strNewLotNumber = lstCreatedLotNumbers(lstCreatedLotNumbers.Count - 1)
            ' The whole string is compared, so the date piece counts toward uniqueness. The number
            ' piece alone is made unique inside CreateDateAndNumber.
            While IsUniqueLotNumberInList(strNewLotNumber, lstCreatedLotNumbers) = False
                strNewLotNumber = CreateDateAndNumber(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
            End While
        End If
        Return strNewLotNumber
    End Function

    ''' <summary>
    ''' Same retry scheme as CreateUniqueDateAndNumber, for the number-then-date layout.
    ''' </summary>
    Private Shared Function CreateUniqueNumberAndDate(strPartNumber As String, intStartsFrom As Integer, intMin As Integer, intMax As Integer, lstCreatedLotNumbers As List(Of String), intFormat As Integer) As String
        Dim strNewLotNumber As String = String.Empty
        If IsNothing(lstCreatedLotNumbers) OrElse lstCreatedLotNumbers.Count = 0 Then
            strNewLotNumber = CreateNumberAndDate(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
        Else
            strNewLotNumber = lstCreatedLotNumbers(lstCreatedLotNumbers.Count - 1)
            While IsUniqueLotNumberInList(strNewLotNumber, lstCreatedLotNumbers) = False
                strNewLotNumber = CreateNumberAndDate(strPartNumber, intStartsFrom, intMin, intMax, lstCreatedLotNumbers, intFormat)
            End While
        End If
        Return strNewLotNumber
    End Function

    Private Shared Function CreateDateAndNumber(strPartNumber As String, intStartsFrom As Integer, intMin As Integer, intMax As Integer, lstCreatedLotNumbers As List(Of String), intFormat As Integer) As String
        Dim strNewLotNumber, strDateInReginoalFormat As String
        strNewLotNumber = String.Empty

        strDateInReginoalFormat = GetDateInReginolFormat()
        If String.IsNullOrWhiteSpace(strDateInReginoalFormat) = True Then
            strDateInReginoalFormat = DateAndTime.Now.Day.ToString + DateAndTime.Now.Month.ToString + DateAndTime.Now.Year.ToString
        End If
        ' Starting from a non-null empty list keeps the random path's uniqueness check harmless
        ' when there is no batch.
        Dim lstUniqueLotNumbers As New List(Of String)
        If IsNothing(lstCreatedLotNumbers) = False AndAlso lstCreatedLotNumbers.Count > 0 Then
            ' The batch is reduced to number pieces, so CreateUniqueNumber compares numbers with
            ' numbers. intStartsFrom is not passed, so an all-undashed batch becomes {"-1"}.
            lstUniqueLotNumbers = RemoveDateFromLotNumbers(lstCreatedLotNumbers, intFormat)
        End If

        ' Format 1 layout: date, "-", number.
        Return strDateInReginoalFormat & "-" & CreateUniqueNumber(strPartNumber, intStartsFrom, intMin, intMax, lstUniqueLotNumbers, intFormat)
    End Function

    Private Shared Function CreateNumberAndDate(strPartNumber As String, intStartsFrom As Integer, intMin As Integer, intMax As Integer, lstCreatedLotNumbers As List(Of String), intFormat As Integer) As String
        Dim strNewLotNumber, strDateInReginoalFormat As String
        strNewLotNumber = String.Empty

        strDateInReginoalFormat = GetDateInReginolFormat()
        If String.IsNullOrWhiteSpace(strDateInReginoalFormat) = True Then
            strDateInReginoalFormat = DateAndTime.Now.Day.ToString + DateAndTime.Now.Month.ToString + DateAndTime.Now.Year.ToString
        End If
        Dim lstUniqueLotNumbers As New List(Of String)
        If IsNothing(lstCreatedLotNumbers) = False AndAlso lstCreatedLotNumbers.Count > 0 Then
            lstUniqueLotNumbers = RemoveDateFromLotNumbers(lstCreatedLotNumbers, intFormat)
        End If
        ' Format 2 layout: number, "-", date.
        Return CreateUniqueNumber(strPartNumber, intStartsFrom, intMin, intMax, lstUniqueLotNumbers, intFormat) & "-" & strDateInReginoalFormat
    End Function
#End Region
#End Region

#Region "Expiry Date"

    ''' <summary>
    ''' Adds intDaysExpire days to the transaction date. A negative count gives an earlier date, and
    ''' zero returns the transaction date unchanged.
    ''' </summary>
    Public Shared Function GetDefaultExpiryDate(dtTransactionDate As Date, intDaysExpire As Integer) As Date
        Dim dtDefaultExpiryDate As Date
        dtDefaultExpiryDate = dtTransactionDate.AddDays(intDaysExpire)
        Return dtDefaultExpiryDate
    End Function

    ''' <summary>
    ''' With no shelf life supplied, the default expiry is one year from the current local time.
    ''' </summary>
    Public Shared Function GetDefaultExpiryDate() As Date
        Dim dtDefaultExpiryDate As Date
        dtDefaultExpiryDate = Date.Now.AddYears(1)
        Return dtDefaultExpiryDate
    End Function
#End Region

#Region " Lot Number "
    ''' <summary>
    ''' Returns the part's stored lot numbers, ordered by dteRowUpdated. For formats 1 and 2 they
    ''' are reduced to their number pieces. The shared connection is closed in Finally whatever
    ''' state it was in before.
    ''' </summary>
    Private Shared Function GetLotNumbersForPartNumber(strPartNumber As String, _
                                                       Optional intFormat As Integer = 0, _
                                                       Optional intStartsFrom As Integer = 0) As List(Of String)
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim lstLotNumbers As New List(Of String)
            ' This command is built without a transaction, so it reads only what is visible
            ' outside any transaction the caller holds.
            Dim com As New SqlCommand("SELECT strLotNumber" & _
                                      " FROM tblInvLotExt" & _
                                      " WHERE strPartNumber = @SqlPartNumber" & _
                                      " ORDER BY dteRowUpdated", _
                                      mSystemVariables.cn)
            com.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
            Using da As New SqlDataAdapter(com)
                Using dt As New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count > 0 Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            lstLotNumbers.Add(dt.Rows(i)("strLotNumber").ToString)
                        Next
                    End If
                End Using
            End Using
            ' Format 0 lots are returned whole, because they already are numbers.
            If intFormat = 1 Or intFormat = 2 Then
                If lstLotNumbers.Count > 0 Then
                    lstLotNumbers = RemoveDateFromLotNumbers(lstLotNumbers, intFormat, intStartsFrom)
                End If
            End If
            Return lstLotNumbers
        Catch ex As Exception
            Throw ex
        Finally
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same as GetLotNumbersForPartNumber but across all parts, so a number is treated as taken if
    ''' any item already uses it.
    ''' </summary>
    Private Shared Function GetLotNumbers(intFormat As Integer, intStartsFrom As Integer) As List(Of String)
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim lstLotNumbers As New List(Of String)
            Dim com As New SqlCommand("SELECT strLotNumber" & _
                                      " FROM tblInvLotExt" & _
                                      " ORDER BY dteRowUpdated", _
                                      mSystemVariables.cn)
            Using da As New SqlDataAdapter(com)
                Using dt As New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count > 0 Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            lstLotNumbers.Add(dt.Rows(i)("strLotNumber").ToString)
                        Next
                    End If
                End Using
            End Using
            If intFormat = 1 Or intFormat = 2 Then
                If lstLotNumbers.Count > 0 Then
                    lstLotNumbers = RemoveDateFromLotNumbers(lstLotNumbers, intFormat, intStartsFrom)
                End If
            End If
            Return lstLotNumbers
        Catch ex As Exception
            Throw ex
        Finally
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' One database read per call, so retry loops that call this cost one query per candidate. The
    ''' comparison is on text, so "07" and "7" count as different.
    ''' </summary>
    Private Shared Function IsUniqueLotNumberInDB(intNumber As Integer, intFormat As Integer, intStartsFrom As Integer) As Boolean
        Dim lstNumbers As List(Of String)
        lstNumbers = GetLotNumbers(intFormat, intStartsFrom)
        Return Not (lstNumbers.Exists(Function(x) x = intNumber.ToString))
    End Function

    ''' <summary>
    ''' Exact, case-sensitive string match against the batch; the caller must pass a non-null list.
    ''' </summary>
    Private Shared Function IsUniqueLotNumberInList(strLotNumber As String, lstCreatedLotNumbers As List(Of String)) As Boolean
        Return Not (lstCreatedLotNumbers.Exists(Function(x) x = strLotNumber))
    End Function

    ''' <summary>
    ''' Builds today's date from the current culture's short date pattern, keeping the pattern's
    ''' field order but dropping separators. For example, "M/d/yyyy" with month 3 and day 7 gives
    ''' "37" followed by the four-digit year.
    ''' </summary>
    Private Shared Function GetDateInReginolFormat() As String
        Dim strDateInRegionalFormat() As String = {String.Empty, String.Empty, String.Empty}
        Dim strDate As String = (System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
        Dim strDateSplited As String()
        ' The first separator found wins, checked in the order "-", "." and then "/". A pattern
        ' with none of them is treated as one token.
        If strDate.Contains("-") Then
            strDateSplited = strDate.Split("-")
        ElseIf strDate.Contains(".") Then
            strDateSplited = strDate.Split(".")
        ElseIf strDate.Contains("/") Then
            strDateSplited = strDate.Split("/")
        Else
            strDateSplited = strDate.Split("-")
        End If
        For i As Integer = 0 To strDateSplited.Length - 1
            ' Tokens are lowercased, so "MM" and "mm" match alike. Any token not listed leaves its
            ' slot empty, and if no token matches, the empty result sends callers to their
            ' fallback.
            Select Case strDateSplited(i).ToLower
                Case "d"
                    strDateInRegionalFormat(i) = DateAndTime.Now.Day.ToString
                Case "dd"
                    strDateInRegionalFormat(i) = IIf(DateAndTime.Now.Day.ToString.Length = 1, "0" + DateAndTime.Now.Day.ToString, DateAndTime.Now.Day.ToString)
                Case "m"
                    strDateInRegionalFormat(i) = DateAndTime.Now.Month.ToString
                Case "mm"
                    strDateInRegionalFormat(i) = IIf(DateAndTime.Now.Month.ToString.Length = 1, "0" + DateAndTime.Now.Month.ToString, DateAndTime.Now.Month.ToString)
                Case "mmm"
                    ' A three-letter month token is still written as a two-digit month number, so
                    ' the lot stays free of letters and separators.
                    strDateInRegionalFormat(i) = IIf(DateAndTime.Now.Month.ToString.Length = 1, "0" + DateAndTime.Now.Month.ToString, DateAndTime.Now.Month.ToString)
                Case "yy"
                    ' Keeps the last two digits of the year.
                    strDateInRegionalFormat(i) = DateAndTime.Now.Year.ToString.Substring(DateAndTime.Now.Year.ToString.Length - 2)
                Case "yyyy"
                    strDateInRegionalFormat(i) = DateAndTime.Now.Year.ToString
            End Select
        Next
        ' Joined with no separator, so the date part never introduces a "-" that would confuse
        ' later splits.
        Return String.Join("", strDateInRegionalFormat)
    End Function

    Private Shared Function GetSecondAndMillisecond() As String
        ' Two-digit seconds followed by six fractional-second digits, always eight characters.
        Return DateAndTime.Now.ToString("ss") + DateAndTime.Now.ToString("ffffff")
    End Function

    ''' <summary>
    ''' Turns full lot numbers into their number pieces: the part after "-" for format 1, the part
    ''' before it otherwise. Entries without "-" are dropped.
    ''' </summary>
    Private Shared Function RemoveDateFromLotNumbers(lstCreatedLotNumbers As List(Of String), _
                                                     intFormat As Integer, _
                                                     Optional intStartsFrom As Integer = 0) As List(Of String)
        Dim lstUniqeLotNumbers As New List(Of String)
        Dim intCheck As Integer = 0
        For i As Integer = 0 To lstCreatedLotNumbers.Count - 1
            If lstCreatedLotNumbers(i).Contains("-") Then
                intCheck = intCheck + 1
            End If
        Next
        ' When no entry has a "-", the result is a single entry, intStartsFrom-1. Callers that
        ' step upward from the last entry then reach intStartsFrom first; for intStartsFrom 100
        ' the list is {"99"}.
        If intCheck = 0 Then
            lstUniqeLotNumbers.Add((intStartsFrom - 1).ToString)
            Return lstUniqeLotNumbers
        Else
            For i As Integer = 0 To lstCreatedLotNumbers.Count - 1
                If lstCreatedLotNumbers(i).Contains("-") Then
                    Dim strUniqueNumber As String
                    ' IIf evaluates both Split expressions. Only entries known to contain "-"
                    ' reach this line, so both indexes exist.
                    strUniqueNumber = IIf(intFormat = 1, lstCreatedLotNumbers(i).Split("-")(1), lstCreatedLotNumbers(i).Split("-")(0))
                    lstUniqeLotNumbers.Add(strUniqueNumber)
                End If
            Next
            Return lstUniqeLotNumbers
        End If
    End Function

#End Region
End Class
End Namespace
