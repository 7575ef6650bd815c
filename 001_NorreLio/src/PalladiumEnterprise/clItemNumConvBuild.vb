' Reads and builds the segmented item numbering convention stored in tblInvNumConv, and resolves
' segment codes against tblItemSegmentSetup. GetItemNumConvSegments and
' GetItemNumConvSegmentsLookup leave their results in the strSegmentN fields (and the former also
' in the type and start-at fields), so a caller reads those fields on the same instance after the
' call. GetItemNumConvBuild touches no database or field and only turns per-segment settings into
' a mask string. CheckSegmentsExists opens and closes cn itself, while the other two database
' methods use cn as they find it, so it must already be open and Trans must be passed when a
' transaction is pending on it.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class clItemNumConvBuild
    ''' <summary>
    ''' Segment texts set by GetItemNumConvSegments or GetItemNumConvSegmentsLookup;
    ''' GetItemNumConvSegments only assigns checked segments, so an unchecked segment keeps the
    ''' value from an earlier call on this instance.
    ''' </summary>
    Friend strSegment1 As String = ""
    Friend strSegment2 As String = ""
    Friend strSegment3 As String = ""
    Friend strSegment4 As String = ""

    ''' <summary>
    ''' Type and start-at per segment, copied by GetItemNumConvSegments; they keep their previous
    ''' value (0 on a new instance) when the segment is unchecked or the column cannot be converted
    ''' to Integer.
    ''' </summary>
    Friend intSegment1Type As Integer
    Friend intSegment1StartAt As Integer

    Friend intSegment2Type As Integer
    Friend intSegment2StartAt As Integer

    Friend intSegment3Type As Integer
    Friend intSegment3StartAt As Integer

    Friend intSegment4Type As Integer
    Friend intSegment4StartAt As Integer

    ''' <summary>
    ''' Created anew on every GetItemNumConvSegmentsLookup call from the current connection string,
    ''' and used there only to save segment codes not yet stored.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Returns True when at least one active convention row exists. When none does, the
    ''' InvalidUserOperationException thrown below is caught by this method's own handler and shown
    ''' through ErrorDialog, and the result is False, so callers only need to test the Boolean.
    ''' </summary>
    Public Function CheckSegmentsExists() As Boolean
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' COUNT(strInvNumConv) counts only rows whose code is not null.
            Dim cmCheck1 As New SqlClient.SqlCommand("SELECT COUNT(strInvNumConv) FROM tblInvNumConv WHERE bitInactive = 0", cn)
            If CInt(cmCheck1.ExecuteScalar) > 0 Then
                Return True
            Else
                Throw New InvalidUserOperationException("Item Numbering Convention is Not Setup. Please Setup Your Item Numbering Convention Segments to Continue.")
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm, False)
            Return False
        Finally
            Try
                ' Closes cn even when it was already open on entry, so a caller in the middle of
                ' work on cn finds it closed afterwards; errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Cuts strData left to right into up to four segments using the place counts of the named
    ''' convention. Mid is 1-based; when hyphens are allowed one character is skipped after each of
    ''' the first three segment positions, whether or not that segment is checked. Example: hyphens
    ''' on, segment 1 with 3 places, segment 2 with 2 places, strData "ABC-DE": segment 1 =
    ''' Mid(strData,1,3) = "ABC", position becomes 4, the hyphen moves it to 5, segment 2 =
    ''' Mid(strData,5,2) = "DE".
    ''' </summary>
    Public Function GetItemNumConvSegments(ByVal strInvNumConv As String, ByVal strData As String, Optional Trans As SQLTransaction = Nothing) As String
        Try
            Dim intStartPos As Integer = 1
            ' Ordinals used below: 0 hyphen flag; 1/2, 3/4, 5/6, 7/8 checked flag and places for
            ' segments 1 to 4; 9/10 type and start-at for segment 4; then 11/12, 13/14, 15/16 for
            ' segments 1 to 3. Reordering this column list shifts every dr(n) read.
            Dim cm As New SqlCommand("SELECT bitAllowHyphens, bitSeg1Checked, intSeg1Places, bitSeg2Checked, intSeg2Places, bitSeg3Checked, intSeg3Places, bitSeg4Checked, intSeg4Places,intSeg4Type,strSeg4StartAt,intSeg1Type,strSeg1StartAt,intSeg2Type,strSeg2StartAt,intSeg3Type,strSeg3StartAt FROM tblInvNumConv WHERE strInvNumConv = @SQstrInvNumConv", cn, Trans)
            cm.Parameters.AddWithValue("@SQstrInvNumConv", strInvNumConv)
            Using dr As SQLDataReader = cm.ExecuteReader
                ' With no matching row nothing is assigned, so every field keeps its earlier
                ' value.
                If dr.HasRows Then
                    dr.Read()

                    If CBool(dr(1)) Then
                        ' When strData is too short, Mid returns a shorter or empty string instead
                        ' of failing.
                        strSegment1 = Mid(strData, intStartPos, CInt(dr(2)))
                        intStartPos += CInt(dr(2))

                        ' Failed conversions here, such as DBNull or a non-numeric start-at, are
                        ' swallowed: the segment text is still set but type and start-at stay
                        ' unchanged.
                        Try
                            intSegment1Type = CInt(dr(11))
                            intSegment1StartAt = CInt(dr(12))
                        Catch ex As Exception

                        End Try
                    End If
                    If CBool(dr(0)) Then intStartPos += 1

                    If CBool(dr(3)) Then
                        strSegment2 = Mid(strData, intStartPos, CInt(dr(4)))
                        intStartPos += CInt(dr(4))

                        Try
                            intSegment2Type = CInt(dr(13))
                            intSegment2StartAt = CInt(dr(14))
                        Catch ex As Exception

                        End Try
                    End If
                    If CBool(dr(0)) Then intStartPos += 1

                    If CBool(dr(5)) Then
                        strSegment3 = Mid(strData, intStartPos, CInt(dr(6)))
                        intStartPos += CInt(dr(6))

                        Try
                            intSegment3Type = CInt(dr(15))
                            intSegment3StartAt = CInt(dr(16))
                        Catch ex As Exception

                        End Try
                    End If
                    If CBool(dr(0)) Then intStartPos += 1

                    If CBool(dr(7)) Then
                        ' The position is not advanced after the last segment because nothing is
                        ' read after it.
                        strSegment4 = Mid(strData, intStartPos, CInt(dr(8)))


                        Try
                            intSegment4Type = CInt(dr(9))
                            intSegment4StartAt = CInt(dr(10))
                        Catch ex As Exception

                        End Try
                    End If
                End If
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Builds a mask of the convention layout: each segment that is enabled, checked and has places
    ''' above 0 adds intPlaces copies of a character chosen by its attribute (0 gives L, 1 gives A,
    ''' 2 gives 0). Another attribute value adds no characters, although segments 2 to 4 still get
    ''' their hyphen. Example: hyphens on, segment 1 attribute 0 with 2 places, segment 2 attribute
    ''' 2 with 3 places, others off, gives "LL-000".
    ''' </summary>
    Public Function GetItemNumConvBuild(ByVal blnHyphens As Boolean, ByVal blnEnabled1 As Boolean, ByVal blnChecked1 As Boolean, ByVal intAttribute1 As Integer, ByVal intPlaces1 As Integer, _
                                             ByVal blnEnabled2 As Boolean, ByVal blnChecked2 As Boolean, ByVal intAttribute2 As Integer, ByVal intPlaces2 As Integer, _
                                             ByVal blnEnabled3 As Boolean, ByVal blnChecked3 As Boolean, ByVal intAttribute3 As Integer, ByVal intPlaces3 As Integer, _
                                             ByVal blnEnabled4 As Boolean, ByVal blnChecked4 As Boolean, ByVal intAttribute4 As Integer, ByVal intPlaces4 As Integer) As String
        Dim strBuild As String = ""

        If blnEnabled1 Then
            If blnChecked1 And intPlaces1 > 0 Then
                Select Case intAttribute1
                    Case 0
                        For aa As Integer = 1 To intPlaces1
                            strBuild &= "L"
                        Next

                    Case 1
                        For aa As Integer = 1 To intPlaces1
                            strBuild &= "A"
                        Next

                    Case 2
                        For aa As Integer = 1 To intPlaces1
                            strBuild &= "0"
                        Next

                End Select
            End If
        End If

        If blnEnabled2 Then
            If blnChecked2 And intPlaces2 > 0 Then
                ' A hyphen goes only in front of segments 2 to 4 and only when that segment is
                ' included, so with segment 1 excluded the mask starts with a hyphen.
                If blnHyphens Then strBuild &= "-"
                Select Case intAttribute2
                    Case 0
                        For aa As Integer = 1 To intPlaces2
                            strBuild &= "L"
                        Next

                    Case 1
                        For aa As Integer = 1 To intPlaces2
                            strBuild &= "A"
                        Next

                    Case 2
                        For aa As Integer = 1 To intPlaces2
                            strBuild &= "0"
                        Next

                End Select

            End If
        End If

        If blnEnabled3 Then
            If blnChecked3 And intPlaces3 > 0 Then
                If blnHyphens Then strBuild &= "-"
                Select Case intAttribute3
                    Case 0
                        For aa As Integer = 1 To intPlaces3
                            strBuild &= "L"
                        Next

                    Case 1
                        For aa As Integer = 1 To intPlaces3
                            strBuild &= "A"
                        Next

                    Case 2
                        For aa As Integer = 1 To intPlaces3
                            strBuild &= "0"
                        Next

                End Select

            End If
        End If

        If blnEnabled4 Then
            If blnChecked4 And intPlaces4 > 0 Then
                If blnHyphens Then strBuild &= "-"
                Select Case intAttribute4
                    Case 0
                        For aa As Integer = 1 To intPlaces4
                            strBuild &= "L"
                        Next

                    Case 1
                        For aa As Integer = 1 To intPlaces4
                            strBuild &= "A"
                        Next

                    Case 2
                        For aa As Integer = 1 To intPlaces4
                            strBuild &= "0"
                        Next

                End Select

            End If
        End If

        Return strBuild
    End Function


    ''' <summary>
    ''' Makes sure each of the four codes exists in tblItemSegmentSetup for this convention and
    ''' segment number, saving a new row when it does not, and leaves the codes in strSegment1 to
    ''' strSegment4. Checks and saves run in segment order on cn with Trans, so a failure on a later
    ''' segment comes after earlier saves were already issued; the exception is rethrown for the
    ''' caller to handle, for example by rolling back Trans.
    ''' </summary>
    Public Function GetItemNumConvSegmentsLookup(ByVal strInvNumConv As String, ByVal strData As String, ByVal strSeg1 As String, ByVal strSeg2 As String, ByVal strSeg3 As String, ByVal strSeg4 As String, Optional Trans As SQLTransaction = Nothing) As String
        Try
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            Dim cmCheck1 As New SqlCommand("SELECT COUNT(strCode) FROM tblItemSegmentSetup WHERE strInvNumConv = @SQstrInvNumConv and intSegmentId=1 and strCode=@SQstrCode", cn, Trans)
            cmCheck1.Parameters.AddWithValue("@SQstrInvNumConv", strInvNumConv)
            cmCheck1.Parameters.AddWithValue("@SQstrCode", strSeg1)
            ' A count of one or more keeps the code as given without saving anything.
            If CInt(cmCheck1.ExecuteScalar) >= 1 Then
                strSegment1 = strSeg1
            ElseIf Not String.IsNullOrWhiteSpace(strSeg1) Then
                Dim ISS As New ItemSegmentSetup
                With ISS
                    .intSegmentId = 1
                    .strCode = strSeg1
                    .strDescription = strSeg1
                    .strInvNumConv = strInvNumConv
                End With
                dal.ItemSegmentSetup_Save(ISS, strInvNumConv, cn, Trans)

                strSegment1 = strSeg1
            Else
                ' A blank or whitespace code that is not already stored clears the segment rather
                ' than creating a row.
                strSegment1 = ""
            End If

            Dim cmCheck2 As New SqlCommand("SELECT COUNT(strCode) FROM tblItemSegmentSetup WHERE strInvNumConv = @SQstrInvNumConv and intSegmentId=2 and strCode=@SQstrCode", cn, Trans)
            cmCheck2.Parameters.AddWithValue("@SQstrInvNumConv", strInvNumConv)
            cmCheck2.Parameters.AddWithValue("@SQstrCode", strSeg2)
            If CInt(cmCheck2.ExecuteScalar) >= 1 Then
                strSegment2 = strSeg2
            ElseIf Not String.IsNullOrWhiteSpace(strSeg2) Then
                Dim ISS As New ItemSegmentSetup
                With ISS
                    .intSegmentId = 2
                    .strCode = strSeg2
                    .strDescription = strSeg2
                    .strInvNumConv = strInvNumConv
                End With
                dal.ItemSegmentSetup_Save(ISS, strInvNumConv, cn, Trans)

                strSegment2 = strSeg2
            Else
                strSegment2 = ""
            End If

            Dim cmCheck3 As New SqlCommand("SELECT COUNT(strCode) FROM tblItemSegmentSetup WHERE strInvNumConv = @SQstrInvNumConv and intSegmentId=3 and strCode=@SQstrCode", cn, Trans)
            cmCheck3.Parameters.AddWithValue("@SQstrInvNumConv", strInvNumConv)
            cmCheck3.Parameters.AddWithValue("@SQstrCode", strSeg3)
            If CInt(cmCheck3.ExecuteScalar) >= 1 Then
                strSegment3 = strSeg3
            ElseIf Not String.IsNullOrWhiteSpace(strSeg3) Then
                Dim ISS As New ItemSegmentSetup
                With ISS
                    .intSegmentId = 3
                    .strCode = strSeg3
                    .strDescription = strSeg3
                    .strInvNumConv = strInvNumConv
                End With
                dal.ItemSegmentSetup_Save(ISS, strInvNumConv, cn, Trans)

                strSegment3 = strSeg3
            Else
                strSegment3 = ""
            End If

            Dim cmCheck4 As New SqlCommand("SELECT COUNT(strCode) FROM tblItemSegmentSetup WHERE strInvNumConv = @SQstrInvNumConv and intSegmentId=4 and strCode=@SQstrCode", cn, Trans)
            cmCheck4.Parameters.AddWithValue("@SQstrInvNumConv", strInvNumConv)
            cmCheck4.Parameters.AddWithValue("@SQstrCode", strSeg4)
            If CInt(cmCheck4.ExecuteScalar) >= 1 Then
                strSegment4 = strSeg4
            ElseIf Not String.IsNullOrWhiteSpace(strSeg4) Then
                Dim ISS As New ItemSegmentSetup
                With ISS
                    .intSegmentId = 4
                    .strCode = strSeg4
                    .strDescription = strSeg4
                    .strInvNumConv = strInvNumConv
                End With
                dal.ItemSegmentSetup_Save(ISS, strInvNumConv, cn, Trans)
                strSegment4 = strSeg4
            Else
                strSegment4 = ""
            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Function
End Class
End Namespace
