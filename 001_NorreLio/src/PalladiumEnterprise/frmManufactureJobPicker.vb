' Shows a dialog that lists manufacturing jobs dated within a chosen range and returns the picked
' job number, plus the journal ID when closed jobs are listed. The constructor fixes the mode and
' dates, and Load applies them, sets up columns and the status filter, then calls RefreshForm.
' RefreshForm queries the shared connection and fills two list views with the same rows.
' lvwJobsCopy keeps the full result, while lvwJobs shows the subset that DoSearch rebuilds from it
' on each search. Selecting a row sets strPickedDocNumber and lngJourID, and OK or Cancel sets
' DialogResult.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mEntEnums

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureJobPicker
    ''' <summary>
    ''' Held until Load copies them into dtpStart and dtpEnd; the user can change the range
    ''' afterwards.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    ''' <summary>
    ''' When True in Jobs mode, the status combo stays hidden and RefreshForm leaves out Closed,
    ''' Removed and Reversed jobs.
    ''' </summary>
    Private blnFromWIP As Boolean = False
    Private intClosedJobs As Integer = 0
    ''' <summary>
    ''' Set from column 0 of the selected lvwJobs row, and set to "" when the selection is cleared.
    ''' </summary>
    Friend strPickedDocNumber As String
    ''' <summary>
    ''' Only filled in ClosedJobs mode, from column 4. It is reset to 0 only when the selection is
    ''' cleared, so other modes leave it unchanged.
    ''' </summary>
    Friend lngJourID As Long

    ''' <summary>
    ''' Chooses the window title, the meaning of column 4 and which query RefreshForm builds.
    ''' </summary>
    Friend Enum ManufactureType
        Jobs = 0
        ClosedJobs = 1
        JobsToClose = 2
    End Enum

    Friend TransactionType As ManufactureType

    ''' <summary>
    ''' Only stores the values; nothing is queried until the Load event.
    ''' </summary>
    Friend Sub New(ManufactureForm As ManufactureType, dteStartDate As Date, dteEndDate As Date, Optional blnWIP As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TransactionType = ManufactureForm
        Me.dtePickerStartDate = dteStartDate
        Me.dtePickerEndDate = dteEndDate
        Me.blnFromWIP = blnWIP

    End Sub

    ''' <summary>
    ''' Setting cboShowQuotes.SelectedIndex raises SelectedIndexChanged, which already runs
    ''' RefreshForm before the constructor dates reach the date pickers. The explicit call below
    ''' then reloads with those dates.
    ''' </summary>
    Private Sub frmManufactureJobPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Show or hide extra combobox to pick which job status to show
        Me.lblShowQuotes.Visible = False
        Me.tssShowQuotes.Visible = False
        Me.cboShowQuotes.Visible = False
        If TransactionType = ManufactureType.ClosedJobs Then
            Me.Text = "Select Closed Job to Open..."

            ' In this mode column 4 holds lngJourID instead of the work centre code. Both lists
            ' are retitled so their columns stay aligned.
            Me.lvwJobs.Columns(4).Text = "Journal ID"
            Me.lvwJobs.Columns(4).TextAlign = HorizontalAlignment.Right
            Me.lvwJobsCopy.Columns(4).Text = "Journal ID"
            Me.lvwJobsCopy.Columns(4).TextAlign = HorizontalAlignment.Right
        ElseIf TransactionType = ManufactureType.JobsToClose Then
            Me.Text = "Select Job to Close..."
        ElseIf TransactionType = ManufactureType.Jobs And blnFromWIP = False Then
            Me.lblShowQuotes.Visible = True
            Me.tssShowQuotes.Visible = True
            Me.cboShowQuotes.Visible = True
            Me.cboShowQuotes.SelectedIndex = 0
        End If

        Me.chCust.Text = PL_NameCustomer

        Me.dtpStart.Value = dtePickerStartDate
        Me.dtpEnd.Value = dtePickerEndDate

        Me.RefreshForm()

        Me.txtSearch.TextBox.Select()

        ' The font resize only runs when DpiX is strictly between 100 and 125. For example, 120
        ' runs it, while 96 and 144 do not.
        Dim intDisplayResolution As Integer
        Using graph As Graphics = Me.CreateGraphics()
            intDisplayResolution = CInt(graph.DpiX)
            Dim y As Integer = CInt(graph.DpiY)
        End Using

        If 100 < intDisplayResolution And 125 > intDisplayResolution Then
            Dim lstControlNames As New List(Of String)
            Dim fontResizer As New FontResize
            fontResizer.ChangeFontSize(Me, lstControlNames)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' OK with no selection gives Cancel, so a result of OK always comes with a picked row.
        If Me.lvwJobs.SelectedItems.Count = 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' The search re-runs on every keystroke as well as on the button.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Only the refresh button checks the range; the dates from the constructor are used
        ' without this check.
        If Me.dtpStart.Value > Me.dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.RefreshForm()
    End Sub

    Private Sub cboShowQuotes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShowQuotes.SelectedIndexChanged
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Activating a row (double-click or Enter) acts the same as pressing OK.
    ''' </summary>
    Private Sub lvwJobs_ItemActivate(sender As Object, e As EventArgs) Handles lvwJobs.ItemActivate
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwJobs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwJobs.SelectedIndexChanged
        If Me.lvwJobs.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Me.strPickedDocNumber = ""
            Me.lngJourID = 0
        Else
            ' SubItems(0) is the item's own text, the job document ID.
            Me.strPickedDocNumber = Me.lvwJobs.SelectedItems(0).SubItems.Item(0).Text

            If TransactionType = ManufactureType.ClosedJobs Then
                ' Column 4 was written through CLng in ClosedJobs mode, so it converts back to a
                ' number here.
                Me.lngJourID = CLng(Me.lvwJobs.SelectedItems(0).SubItems.Item(4).Text)
            End If
            Me.OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared mSystemVariables.cn if needed and closes it in Finally whatever the
    ''' outcome. It clears both lists and refills them row for row, so index i means the same job in
    ''' each.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Me.lvwJobs.BeginUpdate()
            Me.lvwJobs.Items.Clear()
            Me.lvwJobsCopy.BeginUpdate()
            Me.lvwJobsCopy.Items.Clear()

            Dim cmdGetPrevious As SqlCommand = New SqlCommand

            cmdGetPrevious.Connection = mSystemVariables.cn
            Dim strSQL As String

            ' Lists one row per closing journal, so a job closed twice appears twice. Within a job
            ' the highest lngJourID comes first.
            If TransactionType = ManufactureType.ClosedJobs Then
                strSQL = "SELECT DISTINCT tblManJobClose.strJBDocID, tblManJobClose.dteJournalDate, tblManJob.strReference, " _
                        & "tblManJob.strCustName, tblManJobClose.lngJourID, tblManJob.intType FROM tblManJobClose " _
                        & "INNER JOIN tblManJob ON tblManJobClose.strJBDocID = tblManJob.strJBDocID WHERE (tblManJobClose.dteJournalDate BETWEEN @SQStart AND @SQEnd)" _
                        & " ORDER BY tblManJobClose.strJBDocID, tblManJobClose.lngJourID DESC"

            Else
                ' For a reversal job the reference shows "REV-" followed by the ID of the original
                ' job, found through tblManJobReversed.strJBDocIDRev. Other jobs show their own
                ' strReference.
                strSQL = "SELECT tblManJob.strJBDocID, tblManJob.dteJournalDate, CASE WHEN tblManJob.intType = @SQTypeRV THEN 'REV-' + tblManJobReversed.strJBDocID ELSE tblManJob.strReference END AS strReference, " _
                    & "tblManJob.strCustName, tblManJob.strWCCode, tblManJob.intType FROM tblManJob LEFT JOIN tblManJobReversed ON tblManJob.strJBDocID = tblManJobReversed.strJBDocIDRev " _
                    & "WHERE tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd"
                ' The CASE above needs @SQTypeRV, so it is added for every non-closed query.
                cmdGetPrevious.Parameters.AddWithValue("@SQTypeRV", PL_JobCloseType.Reversed)

                ' The first matching branch wins. If the combo text contains none of the listed
                ' phrases, no type filter is added and every job in the date range is returned.
                If TransactionType = ManufactureType.JobsToClose Then
                    strSQL &= " AND (tblManJob.intType = @SQType1 OR tblManJob.intType = @SQType2)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType1", PL_JobCloseType.WIP)
                    cmdGetPrevious.Parameters.AddWithValue("@SQType2", PL_JobCloseType.PartClosed)
                ElseIf Me.blnFromWIP = True Then
                    strSQL &= " AND (tblManJob.intType <> @SQType1 AND tblManJob.intType <> @SQType2 AND tblManJob.intType <> @SQType3)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType1", PL_JobCloseType.Closed)
                    cmdGetPrevious.Parameters.AddWithValue("@SQType2", PL_JobCloseType.Removed)
                    cmdGetPrevious.Parameters.AddWithValue("@SQType3", PL_JobCloseType.Reversed)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Open") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.Open)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Work In Progress") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.WIP)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Part Closed") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.PartClosed)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Closed Jobs") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.Closed)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Removed") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.Removed)
                ElseIf CStr(Me.cboShowQuotes.SelectedItem).Contains("Reversed") Then
                    strSQL &= " AND (tblManJob.intType = @SQType)"
                    cmdGetPrevious.Parameters.AddWithValue("@SQType", PL_JobCloseType.Reversed)
                End If
                strSQL &= " ORDER BY tblManJob.strJBDocID"
            End If

            cmdGetPrevious.CommandText = strSQL
            ' BETWEEN includes both ends, so jobs dated exactly on either date are listed.
            cmdGetPrevious.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value)
            cmdGetPrevious.Parameters.AddWithValue("@SQEnd", Me.dtpEnd.Value)
            Using rs As SqlDataReader = cmdGetPrevious.ExecuteReader

                Dim item As ListViewItem

                Do While rs.Read
                    ' Columns are: 0 job ID, 1 short date, 2 reference, 3 customer (NULL becomes
                    ' ""), 4 journal ID or work centre code, 5 status text.
                    item = Me.lvwJobs.Items.Add(CStr(rs.Item(0)))
                    item.SubItems.Add(Format$(CDate(rs.Item(1)), "SHORT DATE"))
                    item.SubItems.Add(CStr(rs.Item(2)))
                    If rs.IsDBNull(3) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add(CStr(rs.Item(3)))
                    End If
                    If TransactionType = ManufactureType.ClosedJobs Then
                        item.SubItems.Add(CStr(CLng(rs.Item(4))))
                    Else
                        item.SubItems.Add(CStr(rs.Item(4)))
                    End If
                    ' The numeric intType is turned into the status text that DoSearch matches. A
                    ' type outside these six adds no column 5.
                    Select Case CInt(rs.Item(5))
                        Case PL_JobCloseType.Open
                            item.SubItems.Add("Open")
                        Case PL_JobCloseType.WIP
                            item.SubItems.Add("Work In Progress")
                        Case PL_JobCloseType.PartClosed
                            item.SubItems.Add("Part Closed")
                        Case PL_JobCloseType.Closed
                            item.SubItems.Add("Closed")
                        Case PL_JobCloseType.Removed
                            item.SubItems.Add("Removed")
                        Case PL_JobCloseType.Reversed
                            item.SubItems.Add("Reversed")
                    End Select

                    ' Same row again for the copy list, which DoSearch uses as its unfiltered
                    ' source.
                    item = Me.lvwJobsCopy.Items.Add(CStr(rs.Item(0)))
                    item.SubItems.Add(Format$(CDate(rs.Item(1)), "SHORT DATE"))
                    item.SubItems.Add(CStr(rs.Item(2)))
                    If rs.IsDBNull(3) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add(CStr(rs.Item(3)))
                    End If
                    If TransactionType = ManufactureType.ClosedJobs Then
                        item.SubItems.Add(CStr(CLng(rs.Item(4))))
                    Else
                        item.SubItems.Add(CStr(rs.Item(4)))
                    End If
                    Select Case CInt(rs.Item(5))
                        Case PL_JobCloseType.Open
                            item.SubItems.Add("Open")
                        Case PL_JobCloseType.WIP
                            item.SubItems.Add("Work In Progress")
                        Case PL_JobCloseType.PartClosed
                            item.SubItems.Add("Part Closed")
                        Case PL_JobCloseType.Closed
                            item.SubItems.Add("Closed")
                        Case PL_JobCloseType.Removed
                            item.SubItems.Add("Removed")
                        Case PL_JobCloseType.Reversed
                            item.SubItems.Add("Reversed")
                    End Select
                Loop

                rs.Close()
            End Using
            ' OK is shown only after a load succeeds; any failure hides it and reports through
            ' ErrorDialog.
            Me.OK_Button.Visible = True
        Catch ex As Exception
            Me.OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwJobs.EndUpdate()
            Me.lvwJobsCopy.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

            ' Runs after every refresh, whether it succeeded or failed.
            Call GoodToGo()
        End Try
    End Sub

    ''' <summary>
    ''' CheckedItems counts ticked check boxes, not the selection. When no rows are ticked, OK is
    ''' disabled until lvwJobs_SelectedIndexChanged enables it.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwJobs.CheckedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwJobs from lvwJobsCopy. A row is kept if any of its six columns contains the
    ''' search text, ignoring case, and empty text keeps every row. For example, "rev" matches a
    ''' "REV-" reference and the "Reversed" status.
    ''' </summary>
    Private Sub DoSearch()
        Dim blnFound As Boolean = False
        Dim strText As String = ""

        strText = Me.txtSearch.Text
        Dim lvw As ListView = Nothing
        lvw = Me.lvwJobsCopy

        Me.lvwJobs.BeginUpdate()
        Me.lvwJobs.Items.Clear()
        Try
            ' Loop through all items.
            For i As Integer = 0 To lvw.Items.Count - 1
                blnFound = False

                Dim itemx As ListViewItem = lvw.Items(i)
                If Len(strText) = 0 Then
                    blnFound = True
                Else
                    ' InStr returns a 1-based position or 0, so a result above 0 means the text
                    ' was found.
                    If InStr(itemx.Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itemx.SubItems(1).Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itemx.SubItems(2).Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itemx.SubItems(3).Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itemx.SubItems(4).Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itemx.SubItems(5).Text, strText, CompareMethod.Text) > 0 Then blnFound = True
                End If

                If blnFound = True Then
                    Dim item As ListViewItem = Me.lvwJobs.Items.Add(itemx.Text)
                    ' The date is parsed back from the copy's display text and formatted again in
                    ' the same short format.
                    item.SubItems.Add(Format$(CDate(itemx.SubItems(1).Text), "SHORT DATE"))
                    item.SubItems.Add(itemx.SubItems(2).Text)
                    item.SubItems.Add(itemx.SubItems(3).Text)
                    If TransactionType = ManufactureType.ClosedJobs Then
                        item.SubItems.Add(CStr(CLng(itemx.SubItems(4).Text)))
                    Else
                        item.SubItems.Add(itemx.SubItems(4).Text)
                    End If
                    item.SubItems.Add(itemx.SubItems(5).Text)
                End If
            Next
        Catch
        Finally
            If Me.lvwJobs.Items.Count > 0 Then
                ' Selecting the first match raises SelectedIndexChanged, which sets
                ' strPickedDocNumber and enables OK, so Enter or OK picks the top result.
                Me.lvwJobs.Items(0).Selected = True
            End If
            Me.lvwJobs.EndUpdate()
        End Try
    End Sub

End Class
End Namespace
