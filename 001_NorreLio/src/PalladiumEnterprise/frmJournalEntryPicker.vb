' Shows a dialog that lists journal entry documents dated within a range, lets the user sort and
' text-filter them, and reports the chosen document ID back to the caller. The caller sets the
' date fields and the receipt/payment flag, and may pass a GL number to the constructor; Load
' copies the dates into the pickers and sets the sort order, and that change reloads the list.
' RefreshForm fills two list views from the database with the same rows, and DoSearch rebuilds the
' displayed list from the copy, so filtering never queries again. Selecting a row sets
' strPickedDocID, and OK closes with DialogResult.OK.
Option Explicit On
Namespace NorreLio.PalladiumEnterprise
Public Class frmJournalEntryPicker

    ''' <summary>
    ''' GL number given to the constructor; blank or whitespace means RefreshForm adds no GL
    ''' condition to the query.
    ''' </summary>
    Private intGLNumber As String = ""
    ''' <summary>
    ''' Document ID of the selected row, or empty when nothing is selected; read by the caller after
    ''' the dialog closes.
    ''' </summary>
    Friend strPickedDocID As String
    ''' <summary>
    ''' Must be set before the form loads, because Load copies it straight into dtpStart
    ''' (dtePickerEndDate goes into dtpEnd the same way).
    ''' </summary>
    Friend dtePickerStartDate As Date
    Friend dtePickerEndDate As Date
    ''' <summary>
    ''' True queries tblJournalEntryDocCB instead of tblJournalEntryDoc.
    ''' </summary>
    Friend blnReceiptPaymentJournal As Boolean = False
    Private Sub frmJournalEntryPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpStart.Value = dtePickerStartDate
        dtpEnd.Value = dtePickerEndDate
        ' Index 1 sorts by reference; when this changes the index it raises
        ' cboSort_SelectedIndexChanged, which does the first load.
        cboSort.SelectedIndex = 1

        txtSearch.TextBox.Select()

        Dim pctZoom As Integer
        Dim pctZoomy As Integer
        Using g As Graphics = Me.CreateGraphics
            pctZoom = g.DpiX
            pctZoomy = g.DpiY
        End Using

        ' Only a DPI strictly between 100 and 125 scales fonts, e.g. 120 does, while 96 and 144 do
        ' not.
        If pctZoom > 100 And pctZoom < 125 Then
            'Change form size/font size to scale
            'A high DPI setting triggers this.
            '1: get a list of controls on the form that have
            ' the box auto-resizes because it is growing vertical due
            ' to the text becoming two lines when increasing the font
            ' size.
            ' If increasing the font size on those controls will cause
            ' them to be cut off, exclude them.
            Dim exclusions As New List(Of String)

            '2: set up to resize font
            Dim clsFont As New FontResize
            clsFont.ChangeFontSize(Me, exclusions)
        End If
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        RefreshForm()
    End Sub

    '   *****************************************************************************************
    Private Sub RefreshForm()
        '   *****************************************************************************************
        Dim strSQL As String
        Dim lvwItem As ListViewItem
        Dim lvwItemCopy As ListViewItem
        '   *****************************************************************************************

        Try


            ' The shared connection is opened here and closed again in the Finally block, so it is
            ' open only while the list loads.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Both lists are cleared together so the search copy always holds exactly the rows
            ' shown after a refresh.
            lvwJournalEntries.BeginUpdate()
            lvwJournalEntries.Items.Clear()

            lvwJournalEntriesCopy.BeginUpdate()
            lvwJournalEntriesCopy.Items.Clear()

            Dim SelectCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand
            SelectCommand.Connection = cn

            strSQL = ""
            If blnReceiptPaymentJournal = True Then
                strSQL = "SELECT dteJournalDate, strJEDocID, lngJourID, strComment FROM tblJournalEntryDocCB " & _
                    "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (lngJourID <> 0)"
            Else
                strSQL = "SELECT dteJournalDate, strJEDocID, lngJourID, strComment FROM tblJournalEntryDoc " & _
                    "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (lngJourID <> 0)"
            End If

            ' The GL condition has to be appended before the ORDER BY clause below, or the SQL
            ' would be invalid.
            If Not String.IsNullOrWhiteSpace(intGLNumber) Then
                strSQL = strSQL & " AND (intGLNumber = @SQintGLNumber)"
                SelectCommand.Parameters.AddWithValue("@SQintGLNumber", intGLNumber)
            End If


            ' Any index outside 0 to 3 adds no ORDER BY, leaving row order to the database.
            Select Case cboSort.SelectedIndex
                Case 0 'Sort by Date
                    strSQL = strSQL & " ORDER BY dteJournalDate DESC"
                Case 1 ' Sort by reference
                    strSQL = strSQL & " ORDER BY strJEDocID DESC"
                Case 2 'Sort by journal
                    strSQL = strSQL & " ORDER BY lngJourID DESC"
                Case 3 'Sort by Comment
                    strSQL = strSQL & " ORDER BY strComment ASC"
            End Select

            SelectCommand.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            SelectCommand.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
            SelectCommand.CommandText = strSQL

            Using dr As SqlClient.SqlDataReader = SelectCommand.ExecuteReader
                Do While (dr.Read())
                    ' Column 0 shows the date as a short date; sub-items 1 to 3 hold the document
                    ' ID, journal ID and comment, which DoSearch and the selection handler read by
                    ' these positions.
                    lvwItem = lvwJournalEntries.Items.Add(Format(CDate(dr.Item(0)), "SHORT DATE"))
                    lvwItem.SubItems.Add(dr.Item(1))
                    lvwItem.SubItems.Add(dr.Item(2))
                    lvwItem.SubItems.Add(dr.Item(3))
                    lvwItemCopy = lvwJournalEntriesCopy.Items.Add(Format(CDate(dr.Item(0)), "SHORT DATE"))
                    lvwItemCopy.SubItems.Add(dr.Item(1))
                    lvwItemCopy.SubItems.Add(dr.Item(2))
                    lvwItemCopy.SubItems.Add(dr.Item(3))
                Loop
                dr.Close()
            End Using


            ' OK stays disabled until a row is selected; selecting the first row raises
            ' SelectedIndexChanged, which sets strPickedDocID and enables OK.
            OK_Button.Enabled = False
            OK_Button.Visible = True
            If lvwJournalEntries.Items.Count > 0 Then
                lvwJournalEntries.Items(0).Selected = True
            End If
        Catch ex As Exception
            ' Hiding OK keeps the user from confirming a pick from a list that failed to load.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Each BeginUpdate needs a matching EndUpdate, or the list views stop repainting.
            lvwJournalEntries.EndUpdate()
            lvwJournalEntriesCopy.EndUpdate()
            ' Errors from closing are swallowed so they cannot replace the error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' The check runs only for a manual refresh; the load through the sort box does not check
        ' the date order.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RefreshForm()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no row selected, the dialog closes as Cancel, so the caller should not read
        ' strPickedDocID.
        If lvwJournalEntries.SelectedItems.Count = 0 Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lvwJournalEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwJournalEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.SelectedIndexChanged
        If lvwJournalEntries.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedDocID = ""
            Exit Sub
        End If

        ' Sub-item 1 is the document ID column, e.g. a row showing date, "JE0042", 3 yields
        ' "JE0042".
        strPickedDocID = lvwJournalEntries.SelectedItems(0).SubItems.Item(1).Text

        OK_Button.Enabled = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Filters again on every keystroke, drawing on the copy loaded by the last refresh.
        DoSearch()
    End Sub
    Private Sub DoSearch()
        Dim blnHit As Boolean = False
        Dim strFind As String = ""

        strFind = txtSearch.Text
        Dim lvwSource As ListView = Nothing
        lvwSource = lvwJournalEntriesCopy

        lvwJournalEntries.BeginUpdate()
        lvwJournalEntries.Items.Clear()
        Try

            ' The copy keeps the current sort order, so filtered rows appear in that same order.
            For intIdx As Integer = 0 To lvwSource.Items.Count - 1
                blnHit = False
                Dim Its As ListViewItem = lvwSource.Items(intIdx)
                ' An empty search string matches every row and restores the full list.
                If Len(strFind) = 0 Then
                    blnHit = True
                Else
                    'first check the item
                    If InStr(Its.Text, strFind, CompareMethod.Text) > 0 Then
                        blnHit = True
                    End If
                    'second check the subitems
                    If InStr(Its.SubItems(1).Text, strFind, CompareMethod.Text) > 0 Then
                        blnHit = True
                    End If
                    If InStr(Its.SubItems(2).Text, strFind, CompareMethod.Text) > 0 Then
                        blnHit = True
                    End If
                    If InStr(Its.SubItems(3).Text, strFind, CompareMethod.Text) > 0 Then
                        blnHit = True
                    End If
                End If
                If blnHit = True Then
                    Dim lvwItem As ListViewItem = lvwJournalEntries.Items.Add(Its.Text)
                    lvwItem.SubItems.Add(Its.SubItems(1).Text)
                    lvwItem.SubItems.Add(Its.SubItems(2).Text)
                    lvwItem.SubItems.Add(Its.SubItems(3).Text)
                End If
            Next
        Catch
        Finally
            ' Selecting the first match updates strPickedDocID and the OK button through
            ' SelectedIndexChanged.
            If lvwJournalEntries.Items.Count > 0 Then
                lvwJournalEntries.Items(0).Selected = True
            End If
            lvwJournalEntries.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Leaving GLNumber at its default of "" lists entries for all GL numbers.
    ''' </summary>
    Public Sub New(Optional ByVal GLNumber As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intGLNumber = GLNumber

    End Sub

End Class
End Namespace
