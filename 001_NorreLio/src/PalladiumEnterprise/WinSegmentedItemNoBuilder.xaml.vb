' Drives a dialog that builds an item number one segment at a time from codes stored in
' tblItemSegmentSetup, and can append a generated running number. On load it reads the segment
' layout for invNumConv. It then gathers every hyphen-joined code combination of the checked
' manual segments, and loads all existing part numbers so that combinations already in use can be
' hidden. The segment combo box drives the grid: each selection rebuilds the prefix from earlier
' picks and lists the codes that still lead to an unused combination, and a double-click records a
' code and moves to the next segment. Once the last hand-picked segment is chosen, OK is enabled;
' if any segment has type 2, OK first calls GeneratedCustNumber, and the caller then reads
' strItemNumber and strItemNumberDescription. Database access goes through dataLayer and through
' cn, which each query method opens when needed and closes afterwards.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Visibility = System.Windows.Visibility

Namespace NorreLio.PalladiumEnterprise
    Public Class winSegmentedItemNoBuilder
        Inherits Window
        ''' <summary>
        ''' Created in Loaded and passed to every error dialog; OK and Cancel do nothing while it is
        ''' Nothing.
        ''' </summary>
        Private parentForm As Form
        ''' <summary>
        ''' Rebuilt from the current connection string in Loaded and again in GetSegmentData; the
        ''' combo, grid and search handlers use it for segment lookups.
        ''' </summary>
        Private dataLayer As DAL
        ''' <summary>
        ''' One-based number of the segment being picked, set from the combo index in
        ''' cboSegment_SelectionChanged (index 0 gives 1); it chooses where a picked code goes and
        ''' which segment comes next.
        ''' </summary>
        Private selectedSegmentId As Integer
        Private segmentedAccountNo, segmentedAccountDesc As String
        ''' <summary>
        ''' Key of the number-conversion setup that every query here filters on; it is read from
        ''' Loaded onward, so the caller has to set it before the window is shown.
        ''' </summary>
        Public invNumConv As String
        Private objSegmentFormatSetup As New ItemSegmentFormatSetup
        Private segmentFormatString As String = String.Empty
        ''' <summary>
        ''' Starts as a copy of the setup's strInvNumConv; each double-click replaces the
        ''' hyphen-separated part at the selected segment's position with the chosen code, and its
        ''' part count decides which segment is the last one picked by hand.
        ''' </summary>
        Private segmentFormatStringWithValues As String = String.Empty
        ''' <summary>
        ''' Space-joined descriptions of the picked segments, shown in txtAccountDescription.
        ''' </summary>
        Private segmentFormatStringWithDesc As String = String.Empty
        ''' <summary>
        ''' Every hyphen-joined code combination of the segments that are both checked and manual,
        ''' filled on load by AllCombinationOfSegmentNumber.
        ''' </summary>
        Private lstAllCombination As New List(Of String)()
        ''' <summary>
        ''' Part numbers from tblInv, subtracted from lstAllCombination so that codes leading only
        ''' to existing items are not offered.
        ''' </summary>
        Private lstAllItemIntItemNumber As New List(Of String)()

        ''' <summary>
        ''' Hyphen-joined codes picked so far, e.g. "AB-CD" after two picks; it is the prefix shown
        ''' in txtAccountNo and passed to the number generator.
        ''' </summary>
        Private strTemp As String
        Public strAccountClass, strAccountGroup As String
        ''' <summary>
        ''' Ten description slots, of which only indexes 0 to 3 are ever written; unwritten slots
        ''' join as empty strings, so the joined description can carry extra spaces.
        ''' </summary>
        Private arraySegmentDesc(9) As String
        ''' <summary>
        ''' Digit counts per segment from the format setup; GeneratedCustNumber uses the count of
        ''' the last checked segment as the zero-pad width.
        ''' </summary>
        Private intSeg1Places As Integer = 0
        Private intSeg2Places As Integer = 0
        Private intSeg3Places As Integer = 0
        Private intSeg4Places As Integer = 0
        ''' <summary>
        ''' Text start values, converted to a number when no item yet has a value in that segment.
        ''' </summary>
        Private strSeg1StartAt As String = String.Empty
        Private strSeg2StartAt As String = String.Empty
        Private strSeg3StartAt As String = String.Empty
        Private strSeg4StartAt As String = String.Empty
        ''' <summary>
        ''' True when the segment's type is ManualEntry, as set by GetSegmentData; these defaults
        ''' remain only when no setup row is found.
        ''' </summary>
        Public bitSeg1 As Boolean = True
        Public bitSeg2 As Boolean = True
        Public bitSeg3 As Boolean = True
        Public bitSeg4 As Boolean = True
        ''' <summary>
        ''' Checked flags copied from the setup; they select which segments join the combinations
        ''' and which segment receives the generated number.
        ''' </summary>
        Private bitSeg1Checked As Boolean = True
        Private bitSeg2Checked As Boolean = True
        Private bitSeg3Checked As Boolean = True
        Private bitSeg4Checked As Boolean = True
        ''' <summary>
        ''' Number of segments whose type is 2 in tblInvNumConv; above zero, OK generates a number,
        ''' and it is subtracted from the format's part count to find the last segment picked by
        ''' hand.
        ''' </summary>
        Private intAutogenerateCount As Integer = 0
        ''' <summary>
        ''' Results read by the caller after DialogResult is True: the full item number and the
        ''' zero-padded generated part.
        ''' </summary>
        Public strItemNumber As String = String.Empty
        Public strItemNumberDescription As String = String.Empty
        ''' <summary>
        ''' Codes offered for the current segment; the search box filters this list, not the
        ''' database.
        ''' </summary>
        Private lstItemSegmentSetups As New BindingList(Of ItemSegmentSetup)()
        ''' <summary>
        ''' Lists only the first segment, then selecting index 0 starts the pick flow through
        ''' cboSegment_SelectionChanged when that handler is attached; if segment 1 is not a
        ''' manual-entry segment the combo stays empty.
        ''' </summary>
        Private Sub RefreshForm()
            Try
                FillSegmentComboboxWithParm(1)
                cboSegment.SelectedIndex = 0
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Counts how many of the four segment names are set for invNumConv, treating NULL or
        ''' zero-length names as unset, so the result ranges from 0 to 4.
        ''' </summary>
        Private Function GetMaxSegmentNumber() As Integer
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sql As New SqlCommand("SELECT (CASE WHEN strSeg1Name IS NULL OR (DATALENGTH(strSeg1Name) = 0) " & vbTab & "THEN 0 ELSE 1 END ) + ( CASE WHEN strSeg2Name IS NULL OR (DATALENGTH(strSeg2Name) = 0)" & vbTab & "THEN 0" & vbTab & "ELSE 1" & vbTab & "END" & vbTab & ") + (CASE WHEN strSeg3Name IS NULL" & vbTab & "OR (DATALENGTH(strSeg3Name) = 0)THEN 0" & vbTab & "ELSE 1" & vbTab & "END" & vbTab & ") + (CASE WHEN strSeg4Name IS NULL OR (DATALENGTH(strSeg4Name) = 0) THEN 0 ELSE 1 END) FROM tblInvNumConv where strInvNumConv=@SQstrInvNumConv", cn)
            sql.Parameters.AddWithValue("@SQstrInvNumConv", invNumConv)

            Dim value As Integer
            Using myReader As SqlDataReader = sql.ExecuteReader()
                ' Read is called before HasRows is checked, so value stays 0 when no row matches.
                myReader.Read()
                If myReader.HasRows Then value = CInt(myReader(0))
                myReader.Close()
            End Using

            cn.Close()

            Return value
        End Function

        ''' <summary>
        ''' Rebuilds the combo with the names of segments 1 to intSegmentLimitation that have a name
        ''' and are ManualEntry; a segment failing the test adds no item, so combo indexes match
        ''' segment numbers only while every earlier segment qualifies. It also caches the first
        ''' setup row and resets the three format strings to that row's strInvNumConv.
        ''' </summary>
        Private Sub FillSegmentComboboxWithParm(intSegmentLimitation As Integer)
            Try
                cboSegment.Items.Clear()

                Dim ListInvFamilySegmentFormatSetup As List(Of ItemSegmentFormatSetup)
                ListInvFamilySegmentFormatSetup = dataLayer.ItemSegmentFormatSetup_Select(invNumConv)

                ' With no setup row the combo stays empty, and the cached setup and format strings
                ' keep their previous values.
                If ListInvFamilySegmentFormatSetup.Count > 0 Then
                    Dim objSetup As ItemSegmentFormatSetup
                    objSetup = ListInvFamilySegmentFormatSetup.Item(0)
                    objSegmentFormatSetup = objSetup
                    segmentFormatString = objSegmentFormatSetup.strInvNumConv

                    segmentFormatStringWithValues = segmentFormatString
                    segmentFormatStringWithDesc = segmentFormatString

                    ' Example: a limit of 2, with segment 1 manual and segment 2 of another type,
                    ' adds a single item.
                    For index = 1 To intSegmentLimitation
                        Select Case index
                            Case 1
                                If (Not String.IsNullOrWhiteSpace(objSetup.strSeg1Name) AndAlso objSetup.intSeg1Type = Integer.Parse(ItemSegmentType.ManualEntry)) Then
                                    cboSegment.Items.Add(objSetup.strSeg1Name)
                                End If
                            Case 2
                                If (Not String.IsNullOrWhiteSpace(objSetup.strSeg2Name) AndAlso objSetup.intSeg2Type = Integer.Parse(ItemSegmentType.ManualEntry)) Then
                                    cboSegment.Items.Add(objSetup.strSeg2Name)
                                End If
                            Case 3
                                If (Not String.IsNullOrWhiteSpace(objSetup.strSeg3Name) AndAlso objSetup.intSeg3Type = Integer.Parse(ItemSegmentType.ManualEntry)) Then
                                    cboSegment.Items.Add(objSetup.strSeg3Name)
                                End If

                            Case 4
                                If (Not String.IsNullOrWhiteSpace(objSetup.strSeg4Name) AndAlso objSetup.intSeg4Type = Integer.Parse(ItemSegmentType.ManualEntry)) Then
                                    cboSegment.Items.Add(objSetup.strSeg4Name)
                                End If
                        End Select
                    Next
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a composite-format pattern with one placeholder for each segment that is named,
        ''' has an attribute of 0 or more and has at least one place; a hyphen precedes placeholders
        ''' 1 to 3 only when hyphens are allowed. Example: segments 1 and 3 qualify with hyphens
        ''' allowed, giving "{0}-{2}"; if segment 1 drops out, the pattern starts with the hyphen.
        ''' </summary>
        Private Function GetSegmentWiseFormat() As String
            Dim format As String = String.Empty

            If (Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg1Name) AndAlso objSegmentFormatSetup.intSeg1Attribute >= 0) Then
                If objSegmentFormatSetup.intSeg1Places > 0 Then format = format + "{0}"
            End If
            If (Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg2Name) AndAlso objSegmentFormatSetup.intSeg2Attribute >= 0) Then
                If objSegmentFormatSetup.intSeg2Places > 0 Then
                    If objSegmentFormatSetup.bitAllowHyphens Then format = format + "-"
                    format = format + "{1}"
                End If
            End If
            If (Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg3Name) AndAlso objSegmentFormatSetup.intSeg3Attribute >= 0) Then
                If objSegmentFormatSetup.intSeg3Places > 0 Then
                    If objSegmentFormatSetup.bitAllowHyphens Then format = format + "-"
                    format = format + "{2}"
                End If
            End If
            If (Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg4Name) AndAlso objSegmentFormatSetup.intSeg4Attribute >= 0) Then
                If objSegmentFormatSetup.intSeg4Places > 0 Then
                    If objSegmentFormatSetup.bitAllowHyphens Then format = format + "-"
                    format = format + "{3}"
                End If
            End If

            Return format
        End Function

        ''' <summary>
        ''' Order matters: GetSegmentData sets the flags that AllCombinationOfSegmentNumber reads,
        ''' both lists must be filled before the first SelectionChanged filters them, and parentForm
        ''' must exist before OK or Cancel can act.
        ''' </summary>
        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
            strTemp = String.Empty

            ' OK stays disabled until the double-click handler reaches the last hand-picked
            ' segment.
            btnOk.IsEnabled = False
            dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
            GetSegmentData()
            AllCombinationOfSegmentNumber()
            AllItemIntItemNumber()
            parentForm = New Form()
            RefreshForm()
            txtSearch.Focus()
        End Sub

        ''' <summary>
        ''' Copies places, start values, manual flags and checked flags from the first setup row,
        ''' then queries how many segments have type 2 and stores that count in
        ''' intAutogenerateCount.
        ''' </summary>
        Public Sub GetSegmentData()
            Try
                dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
                Dim ListInvFamilySegmentFormatSetup As List(Of ItemSegmentFormatSetup)
                ListInvFamilySegmentFormatSetup = dataLayer.ItemSegmentFormatSetup_Select(invNumConv)

                If ListInvFamilySegmentFormatSetup.Count > 0 Then
                    intSeg1Places = ListInvFamilySegmentFormatSetup(0).intSeg1Places
                    intSeg2Places = ListInvFamilySegmentFormatSetup(0).intSeg2Places
                    intSeg3Places = ListInvFamilySegmentFormatSetup(0).intSeg3Places
                    intSeg4Places = ListInvFamilySegmentFormatSetup(0).intSeg4Places
                    strSeg1StartAt = ListInvFamilySegmentFormatSetup(0).strSeg1StartAt
                    strSeg2StartAt = ListInvFamilySegmentFormatSetup(0).strSeg2StartAt
                    strSeg3StartAt = ListInvFamilySegmentFormatSetup(0).strSeg3StartAt
                    strSeg4StartAt = ListInvFamilySegmentFormatSetup(0).strSeg4StartAt
                    ' IIf returns Object, so each result is converted back to Boolean on
                    ' assignment.
                    bitSeg1 = IIf(ListInvFamilySegmentFormatSetup(0).intSeg1Type = Integer.Parse(ItemSegmentType.ManualEntry), True, False)
                    bitSeg2 = IIf(ListInvFamilySegmentFormatSetup(0).intSeg2Type = Integer.Parse(ItemSegmentType.ManualEntry), True, False)
                    bitSeg3 = IIf(ListInvFamilySegmentFormatSetup(0).intSeg3Type = Integer.Parse(ItemSegmentType.ManualEntry), True, False)
                    bitSeg4 = IIf(ListInvFamilySegmentFormatSetup(0).intSeg4Type = Integer.Parse(ItemSegmentType.ManualEntry), True, False)
                    bitSeg1Checked = ListInvFamilySegmentFormatSetup(0).bitSeg1Checked
                    bitSeg2Checked = ListInvFamilySegmentFormatSetup(0).bitSeg2Checked
                    bitSeg3Checked = ListInvFamilySegmentFormatSetup(0).bitSeg3Checked
                    bitSeg4Checked = ListInvFamilySegmentFormatSetup(0).bitSeg4Checked
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

            ' This part runs outside the Try, so a database error here propagates to the Loaded
            ' handler instead of opening the error dialog.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sql As New SqlCommand("Select (CAST((Case when intSeg1Type=2 then 1 ELSE 0 END ) as Int) + CAST((Case when intSeg2Type=2 then 1 ELSE 0 END ) as Int) + CAST((Case when intSeg3Type=2 then 1 ELSE 0 END ) as Int) + CAST((Case when intSeg4Type=2 then 1 ELSE 0 END ) as Int) )as Segment4Type  from tblInvNumConv where strInvNumConv=@SQstrInvNumConv", cn)
            sql.Parameters.AddWithValue("@SQstrInvNumConv", invNumConv)

            Using sdr As SqlDataReader = sql.ExecuteReader()
                ' If several rows match the conversion key, the last row read wins; with no row
                ' the count keeps its previous value.
                Do While sdr.Read()
                    intAutogenerateCount = CInt(sdr(0))
                Loop

                sdr.Close()
            End Using

            cn.Close()
        End Sub

        ''' <summary>
        ''' Closes with True only once an account number is built; when generation is needed and
        ''' produces nothing, the dialog stays open.
        ''' </summary>
        Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
            If Not IsNothing(parentForm) Then
                Dim strAccountNumber As String = txtAccountNo.Text
                If Not String.IsNullOrEmpty(strAccountNumber) Then
                    If intAutogenerateCount > 0 Then
                        strItemNumber = String.Empty
                        ' strItemNumber is cleared first so that a result left from an earlier
                        ' call cannot pass the check below when GeneratedCustNumber fails and
                        ' shows its error.
                        GeneratedCustNumber(strAccountNumber)
                        If String.IsNullOrEmpty(strItemNumber) Then Return
                        txtAccountNo.Text = strItemNumber
                        ' Only the padded running number is appended to the description already
                        ' shown.
                        txtAccountDescription.Text = txtAccountDescription.Text.Trim() + " " + strItemNumberDescription
                    End If
                    Me.DialogResult = True
                    Me.Close()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Finds the next free running number for the last checked segment and stores StartText, a
        ''' hyphen and that number, zero-padded to the segment's places, in strItemNumber. The start
        ''' is one more than the highest numeric value already stored in that segment among items
        ''' using this conversion. Past segment 1, only items whose earlier checked segments, joined
        ''' with hyphens, equal StartText count. With no such value, the segment's start value is
        ''' used, and the loop then skips numbers already used as part numbers.
        ''' </summary>
        Public Sub GeneratedCustNumber(StartText As String)
            Try
                Dim intLoopInteger As Integer = 1
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim strLoopValue As String = ""
                Dim strWhereSegment As String = ""
                Dim intAccPlaces As Integer = 0
                Dim sstrAccStartAt As String = String.Empty
                ' The highest checked segment is the one that receives the generated number.
                Dim lastNestedSegment As Integer = GetLastActiveSegmentNumber()

                Select Case lastNestedSegment
                    Case 1
                        intAccPlaces = intSeg1Places
                        sstrAccStartAt = strSeg1StartAt
                    Case 2
                        intAccPlaces = intSeg2Places
                        sstrAccStartAt = strSeg2StartAt
                    Case 3
                        intAccPlaces = intSeg3Places
                        sstrAccStartAt = strSeg3StartAt
                    Case 4
                        intAccPlaces = intSeg4Places
                        sstrAccStartAt = strSeg4StartAt
                End Select
                ' NULL segment values count as 0 and an empty result also gives 0, so 0 stands for
                ' no number used yet.
                strLoopValue = String.Concat("Select ISNULL(MAX(CAST(ISNULL(strItemSegment", lastNestedSegment.ToString(), ",0) AS INT)),0) AS MaxNumber  from tblInv where bitItemNumConvUsed=1 AND strInvNumConv=@SQInvNumConv ")

                ' Only checked segments below the target are joined, matching the hyphen layout of
                ' StartText; e.g. target 3 with segments 1 and 2 checked adds " and
                ' (strItemSegment1+'-'+strItemSegment2" and then ")=@SQInvNum".
                If bitSeg1Checked And lastNestedSegment > 1 Then
                    strWhereSegment = " and (strItemSegment1"
                End If

                If bitSeg2Checked And lastNestedSegment > 2 Then
                    If Not String.IsNullOrWhiteSpace(strWhereSegment) Then
                        strWhereSegment = strWhereSegment + "+'-'+strItemSegment2"
                    Else
                        strWhereSegment = strWhereSegment + " and (strItemSegment2"
                    End If
                End If

                If bitSeg3Checked And lastNestedSegment > 3 Then
                    If Not String.IsNullOrWhiteSpace(strWhereSegment) Then
                        strWhereSegment = strWhereSegment + "+'-'+strItemSegment3"
                    Else
                        strWhereSegment = strWhereSegment + " and (strItemSegment3"
                    End If
                End If

                If lastNestedSegment > 1 Then
                    strLoopValue = String.Concat(strLoopValue, strWhereSegment, ")=@SQInvNum")
                End If

                Dim sql As New SqlCommand(strLoopValue, cn)
                sql.Parameters.AddWithValue("@SQInvNumConv", invNumConv)
                If lastNestedSegment > 1 Then
                    sql.Parameters.AddWithValue("@SQInvNum", StartText)
                End If

                Using sdr As SqlDataReader = sql.ExecuteReader()
                    Do While sdr.Read()
                        ' A maximum of 0 means no number yet, so counting starts at the configured
                        ' start value; otherwise it continues after the maximum.
                        If CInt(sdr(0)) = CInt(0) Then
                            intLoopInteger = Integer.Parse(Convert.ToInt32(sstrAccStartAt))
                        Else
                            intLoopInteger = CInt(sdr(0)) + 1
                        End If

                    Loop

                    sdr.Close()
                End Using

                Dim strMask As String = ""

                ' Mask of intAccPlaces zeros; e.g. 4 places turns 42 into "0042", while a number
                ' wider than the mask keeps all its digits.
                For i As Integer = 0 To intAccPlaces - 1
                    strMask += "0"
                Next
                Dim strResult As String = ""

                ' Example: StartText "AB-CD", a maximum of 41 and 4 places try "AB-CD-0042"; if
                ' that part number exists, "AB-CD-0043" is tried next, and so on until COUNT
                ' returns 0.
                While True
100:
                    ' When the target is segment 1, the result is the padded number alone, with no
                    ' prefix.
                    If lastNestedSegment > 1 Then
                        strResult = String.Format("{0}{1}", StartText & "-", intLoopInteger.ToString(strMask))
                    Else
                        strResult = String.Format("{0}", intLoopInteger.ToString(strMask))
                    End If

                    ' The existence check covers all of tblInv, not only items of this conversion.
                    Dim cmdCheckNoExists As SqlCommand = New SqlCommand("Select COUNT(strPartNumber) FROM tblInv WHERE strPartNumber= @SQPartNumber", cn)
                    cmdCheckNoExists.Parameters.AddWithValue("@SQPartNumber", strResult)

                    If CInt(cmdCheckNoExists.ExecuteScalar()) > 0 Then
                        intLoopInteger = intLoopInteger + 1
                    Else
                        Exit While
                    End If
                End While

                strItemNumber = strResult
                ' Only the padded number is kept as the description; btnOk_Click appends it to the
                ' text already shown.
                strItemNumberDescription = intLoopInteger.ToString(strMask)
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                ' The connection is closed whether or not generation succeeded, and any failure
                ' while closing is ignored.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' Returns the highest-numbered checked segment, scanning from 4 down to 1, or 0 when none
        ''' is checked.
        ''' </summary>
        Private Function GetLastActiveSegmentNumber() As Integer
            Dim lastActiveSegmentNumber As Integer
            If (bitSeg4Checked) Then
                lastActiveSegmentNumber = 4
            Else
                If (bitSeg3Checked) Then
                    lastActiveSegmentNumber = 3
                Else
                    If (bitSeg2Checked) Then
                        lastActiveSegmentNumber = 2
                    Else
                        If (bitSeg1Checked) Then
                            lastActiveSegmentNumber = 1
                        End If
                    End If
                End If
            End If
            Return lastActiveSegmentNumber
        End Function

        ''' <summary>
        ''' Returns the lowest-numbered segment flagged as manual entry, scanning from 1 up to 4, or
        ''' 0 when none is.
        ''' </summary>
        Private Function GetLastManulSegmentNumber() As Integer
            Dim lastActiveSegmentNumber As Integer
            If (bitSeg1) Then
                lastActiveSegmentNumber = 1
            Else
                If (bitSeg2) Then
                    lastActiveSegmentNumber = 2
                Else
                    If (bitSeg3) Then
                        lastActiveSegmentNumber = 3
                    Else
                        If (bitSeg4) Then
                            lastActiveSegmentNumber = 4
                        End If
                    End If
                End If
            End If
            Return lastActiveSegmentNumber
        End Function

        ''' <summary>
        ''' parentForm is created in Loaded, so before loading this button does nothing.
        ''' </summary>
        Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
            If Not IsNothing(parentForm) Then
                Me.DialogResult = False
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Moving to a combo index drops every later combo item and rebuilds the prefix from the
        ''' first selectedSegmentId-1 codes of strTemp. It looks up the descriptions of those codes
        ''' and lists the codes of the current segment that still lead to a combination not already
        ''' used as a part number.
        ''' </summary>
        Private Sub cboSegment_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            Try
                btnOk.IsEnabled = False

                ' Trimming the later items makes Back and re-picking start over from this segment;
                ' e.g. going back from index 2 to 0 leaves a single item.
                While cboSegment.SelectedIndex < cboSegment.Items.Count - 1
                    cboSegment.Items.RemoveAt(cboSegment.Items.Count - 1)
                End While

                btnBack.IsEnabled = True

                Select Case cboSegment.SelectedIndex
                    Case 0
                        selectedSegmentId = 1
                        btnBack.IsEnabled = False
                    Case 1
                        selectedSegmentId = 2
                    Case 2
                        selectedSegmentId = 3
                    Case 3
                        selectedSegmentId = 4
                End Select

                ' strTemp is split before it is cleared, so earlier picks survive in AccountNos;
                ' the loop below needs at least selectedSegmentId-1 parts there.
                Dim AccountNos As String() = strTemp.Split(New Char() {"-"c})
                strTemp = String.Empty
                Dim strDescription As String = String.Empty
                txtAccountDescription.Text = String.Empty
                ' At segment 1 the loop runs from 0 to -1 and adds nothing, leaving an empty
                ' prefix.
                For i = 0 To (selectedSegmentId - 2)
                    If Not String.IsNullOrEmpty(strTemp) Then
                        strTemp += "-"
                        strDescription += " "
                    End If
                    strTemp += AccountNos(i)
                    Dim objItemSetup = New ItemSegmentSetup()
                    objItemSetup.strCode = AccountNos(i)
                    objItemSetup.intSegmentId = i + 1
                    objItemSetup.strInvNumConv = invNumConv

                    ' Each description is found by code, segment number and conversion; a code
                    ' with no match adds only the separating space.
                    Dim lst As BindingList(Of ItemSegmentSetup) = dataLayer.ItemSegmentSetup_Search(objItemSetup)

                    If (lst IsNot Nothing AndAlso lst.Count > 0) Then
                        strDescription += lst(0).strDescription
                    End If
                Next

                txtAccountNo.Text = strTemp
                txtAccountDescription.Text += strDescription

                Dim lstFromDatabase = New List(Of String)()

                ' Combinations equal to an existing part number are removed, then those starting
                ' with the prefix plus a hyphen are kept and the code at this segment's position
                ' is taken. Example: prefix "AB" at segment 2 keeps "AB-CD-EF" and takes "CD"; an
                ' empty prefix keeps every combination.
                For Each str As String In lstAllCombination.Except(lstAllItemIntItemNumber)
                    If String.IsNullOrEmpty(strTemp) OrElse str.StartsWith(strTemp & "-", StringComparison.Ordinal) Then
                        lstFromDatabase.Add(str.Split("-"c)(selectedSegmentId - 1))
                    End If
                Next

                lstFromDatabase = lstFromDatabase.Distinct().ToList()
                Dim objSetup As New ItemSegmentSetup
                objSetup.intSegmentId = selectedSegmentId
                objSetup.strInvNumConv = invNumConv

                ' Loads every setup of this segment and keeps those whose code was collected
                ' above, in the order the search returned them.
                Dim lstTempSegmentSetup As BindingList(Of ItemSegmentSetup) = dataLayer.ItemSegmentSetup_Search(objSetup)

                lstItemSegmentSetups = New BindingList(Of ItemSegmentSetup)()

                If (selectedSegmentId > 0) Then
                    For Each objItemSegemntSetup As ItemSegmentSetup In lstTempSegmentSetup
                        If (lstFromDatabase.Contains(objItemSegemntSetup.strCode)) Then
                            lstItemSegmentSetups.Add(objItemSegemntSetup)
                        End If
                    Next
                End If

                lstTempSegmentSetup.Clear()
                dgItems.ItemsSource = lstItemSegmentSetups
                dgItems.SelectedItem = Nothing
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Cross-joins the code lists of each segment that is both checked and manual, aliased a to
        ''' d. It selects the codes joined with hyphens, orders by each code in turn and appends
        ''' every row to lstAllCombination. Example: segment 1 codes AB and AC with segment 2 code
        ''' CD give AB-CD and AC-CD.
        ''' </summary>
        Public Sub AllCombinationOfSegmentNumber()
            Dim strQuery As String = String.Empty
            Dim strSelect As String = String.Empty
            Dim strFrom As String = String.Empty
            Dim strOrderBy As String = String.Empty
            If cn.State <> ConnectionState.Open Then cn.Open()

            If bitSeg1Checked And bitSeg1 Then
                strSelect += "a.strCode "
            End If
            If bitSeg2Checked And bitSeg2 Then
                If Not String.IsNullOrWhiteSpace(strSelect) Then
                    strSelect += "+'-'+ b.strCode "
                Else
                    strSelect += " b.strCode "
                End If
            End If
            If bitSeg3Checked And bitSeg3 Then
                If Not String.IsNullOrWhiteSpace(strSelect) Then
                    strSelect += "+'-'+ c.strCode "
                Else
                    strSelect += " c.strCode "
                End If
            End If
            If bitSeg4Checked And bitSeg4 Then
                If Not String.IsNullOrWhiteSpace(strSelect) Then
                    strSelect += "+'-'+ d.strCode "
                Else
                    strSelect += " d.strCode "
                End If
            End If

            If bitSeg1Checked And bitSeg1 Then
                strFrom += " (select strCode from tblItemSegmentSetup where intSegmentId =1 and strInvNumConv=@SQstrInvNumConv) a "
            End If
            If bitSeg2Checked And bitSeg2 Then
                If Not String.IsNullOrWhiteSpace(strFrom) Then
                    strFrom += " cross join (select strCode from tblItemSegmentSetup where intSegmentId =2 and strInvNumConv=@SQstrInvNumConv) b "
                Else
                    strFrom += " (select strCode from tblItemSegmentSetup where intSegmentId =2 and strInvNumConv=@SQstrInvNumConv) b "
                End If
            End If
            If bitSeg3Checked And bitSeg3 Then
                If Not String.IsNullOrWhiteSpace(strFrom) Then
                    strFrom += " cross join (select strCode from tblItemSegmentSetup where intSegmentId =3 and strInvNumConv=@SQstrInvNumConv) c "
                Else
                    strFrom += " (select strCode from tblItemSegmentSetup where intSegmentId =3 and strInvNumConv=@SQstrInvNumConv) c "
                End If
            End If
            If bitSeg4Checked And bitSeg4 Then
                If Not String.IsNullOrWhiteSpace(strFrom) Then
                    strFrom += " cross join (select strCode from tblItemSegmentSetup where intSegmentId =4 and strInvNumConv=@SQstrInvNumConv) d "
                Else
                    strFrom += " (select strCode from tblItemSegmentSetup where intSegmentId =4 and strInvNumConv=@SQstrInvNumConv) d "
                End If
            End If

            If bitSeg1Checked And bitSeg1 Then
                strOrderBy += "a.strCode "
            End If
            If bitSeg2Checked And bitSeg2 Then
                If Not String.IsNullOrWhiteSpace(strOrderBy) Then
                    strOrderBy += ", b.strCode "
                Else
                    strOrderBy += " b.strCode "
                End If
            End If
            If bitSeg3Checked And bitSeg3 Then
                If Not String.IsNullOrWhiteSpace(strOrderBy) Then
                    strOrderBy += ", c.strCode "
                Else
                    strOrderBy += " c.strCode "
                End If
            End If
            If bitSeg4Checked And bitSeg4 Then
                If Not String.IsNullOrWhiteSpace(strOrderBy) Then
                    strOrderBy += ", d.strCode "
                Else
                    strOrderBy += " d.strCode "
                End If
            End If

            strQuery = " Select " + strSelect + " FROM " + strFrom + " order by " + strOrderBy

            If Not IsNothing(strQuery) Then

                Dim sql As New SqlCommand(strQuery, cn)
                sql.Parameters.AddWithValue("@SQstrInvNumConv", invNumConv)
                Using sdr As SqlDataReader = sql.ExecuteReader()
                    While sdr.Read()
                        ' The list is only appended to, so each further call adds the combinations
                        ' again.
                        lstAllCombination.Add(CStr(sdr(0)))
                    End While
                    sdr.Close()
                End Using

                cn.Close()
            End If
        End Sub

        ''' <summary>
        ''' Loads the part number of every row in tblInv, across all conversions; like the
        ''' combination list, it is appended to on each call.
        ''' </summary>
        Public Sub AllItemIntItemNumber()
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sql As New SqlCommand("select strPartNumber from tblInv", cn)

            Using sdr As SqlDataReader = sql.ExecuteReader()
                While sdr.Read()
                    lstAllItemIntItemNumber.Add(CStr(sdr(0)))
                End While
                sdr.Close()
            End Using

            cn.Close()
        End Sub

        Private Sub txtAccountNo_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

        End Sub

        Private Sub txtAccountDescription_TextChanged(sender As Object, e As TextChangedEventArgs)
        End Sub

        ''' <summary>
        ''' Filters the current segment's codes by a case-insensitive substring match on code or
        ''' description; blank input matches every row, because any string contains the empty
        ''' string. The result is a new list, so lstItemSegmentSetups itself stays unchanged.
        ''' </summary>
        Private Sub txtSearch_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
            Dim lst As New BindingList(Of ItemSegmentSetup)
            For Each objItemSegemntSetup As ItemSegmentSetup In lstItemSegmentSetups
                If (objItemSegemntSetup.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse objItemSegemntSetup.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower())) Then
                    lst.Add(objItemSegemntSetup)
                End If
            Next
            dgItems.ItemsSource = lst
            dgItems.SelectedItem = Nothing
        End Sub

        ''' <summary>
        ''' Records the double-clicked code in segmentFormatStringWithValues and arraySegmentDesc at
        ''' the selected segment's position, and extends strTemp or replaces its last part. On the
        ''' last hand-picked segment it enables OK; otherwise it refills the combo with one more
        ''' segment and moves to it.
        ''' </summary>
        Private Sub TableView_OnRowDoubleClick(sender As Object, e As RowDoubleClickEventArgs)
            Dim row As ItemSegmentSetup = DirectCast(dgItems.GetRow(e.HitInfo.RowHandle), ItemSegmentSetup)

            dgItems.SelectedItem = row

            If dgItems.SelectedItem IsNot Nothing Then
                Dim code As String = (TryCast(dgItems.SelectedItem, ItemSegmentSetup)).strCode
                Dim description As String = (TryCast(dgItems.SelectedItem, ItemSegmentSetup)).strDescription
                Try
                    ' Without a hyphen the format has one part, so the code and description
                    ' replace the whole value.
                    If segmentFormatStringWithValues.Contains("-") Then
                        Dim values As String() = segmentFormatStringWithValues.Split("-")
                        Select Case selectedSegmentId
                            Case 1
                                values(0) = code
                                arraySegmentDesc(0) = description
                            Case 2
                                values(1) = code
                                arraySegmentDesc(1) = description
                            Case 3
                                values(2) = code
                                arraySegmentDesc(2) = description
                            Case 4
                                values(3) = code
                                arraySegmentDesc(3) = description
                        End Select
                        segmentFormatStringWithValues = String.Join("-", values)
                        segmentFormatStringWithDesc = String.Join(" ", arraySegmentDesc)
                    Else
                        segmentFormatStringWithValues = code
                        segmentFormatStringWithDesc = description
                    End If

                    txtAccountDescription.Text = segmentFormatStringWithDesc

                    If String.IsNullOrEmpty(strTemp) Then
                        strTemp = code
                    ElseIf segmentFormatStringWithValues.Split("-"c).Length - 1 - intAutogenerateCount = cboSegment.SelectedIndex Then
                        Dim SegmentsInSegmentFormat As Integer = segmentFormatStringWithValues.Split("-"c).Length
                        SegmentsInSegmentFormat = SegmentsInSegmentFormat - intAutogenerateCount
                        If strTemp.Split("-"c).Length <> SegmentsInSegmentFormat Then
                            strTemp += ("-" & code)
                        Else
                            Dim accountNos As String() = strTemp.Split("-"c)
                            accountNos(strTemp.Split("-"c).Length - 1) = code
                            strTemp = String.Join("-", accountNos)
                        End If
                    Else
                        strTemp += ("-" & code)
                    End If
                    txtAccountNo.Text = strTemp

                    ' Same example: 3 - 1 - 1 = 1, so OK is enabled only while index 1 is
                    ' selected.
                    Dim iLastSegmemtNumer As Integer
                    iLastSegmemtNumer = segmentFormatStringWithValues.Split("-"c).Length - 1
                    iLastSegmemtNumer = iLastSegmemtNumer - intAutogenerateCount
                    If cboSegment.SelectedIndex = iLastSegmemtNumer Then
                        Me.btnOk.IsEnabled = True
                    Else
                        Me.btnOk.IsEnabled = False
                    End If

                    If (cboSegment.SelectedIndex <> iLastSegmemtNumer) Then
                        ' The handler is detached while the combo is refilled, because clearing
                        ' the items changes the selection and would otherwise fire it mid-rebuild.
                        RemoveHandler cboSegment.SelectionChanged, AddressOf cboSegment_SelectionChanged
                        ' fill next segment
                        FillSegmentComboboxWithParm(selectedSegmentId + 1)
                        AddHandler cboSegment.SelectionChanged, AddressOf cboSegment_SelectionChanged
                    End If

                    txtSearch.Text = String.Empty
                    ' selectedSegmentId is one-based, so using it as an index selects the next
                    ' segment and, with the handler attached again, loads that segment's codes.
                    cboSegment.SelectedIndex = selectedSegmentId
                    txtSearch.Focus()
                Catch ex As Exception
                    ErrorDialog.Show(ex, parentForm, False)
                End Try
            End If
        End Sub

        Private Sub TableView_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs)
        End Sub

        ''' <summary>
        ''' Stepping the index back fires cboSegment_SelectionChanged, which drops the later items
        ''' and rebuilds the prefix; Back is disabled at index 0.
        ''' </summary>
        Private Sub btnBack_Click_1(sender As Object, e As RoutedEventArgs) Handles btnBack.Click
            cboSegment.SelectedIndex = cboSegment.SelectedIndex - 1
        End Sub
    End Class
End Namespace
