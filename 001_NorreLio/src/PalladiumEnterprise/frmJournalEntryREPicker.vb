' Lets the user pick a saved journal entry name, either to save the current entry under it or to
' recall an existing one, with the mode fixed by the constructor. On load, RefreshForm reads every
' saved name, date and comment from one of two tables into a visible list and a second list that
' acts as the full copy. DoSearch then rebuilds the visible list from that copy using the search
' text and the posted radio buttons. The caller reads strPickedREName, blnUnPosted and
' DialogResult after the form closes. The shared connection cn is opened and closed around each
' database step.
Namespace NorreLio.PalladiumEnterprise
Public Class frmJournalEntryREPicker
    ''' <summary>
    ''' Holds the name the caller acts on. It is set from a clicked row or from whatever is typed in
    ''' txtName, and is empty when neither holds text.
    ''' </summary>
    Friend strPickedREName As String
    ''' <summary>
    ''' Chooses save mode (True) or recall mode (False). It is set only by the constructor and read
    ''' on load and by OK.
    ''' </summary>
    Private blnSaveMode As Boolean
    ''' <summary>
    ''' Must be set before the form is shown, because Load and RefreshForm read it to choose the
    ''' table, the titles and the columns.
    ''' </summary>
    Friend blnReceiptPaymentJournal As Boolean = False
    ''' <summary>
    ''' Output for the caller. It is set to True in recall mode when the chosen entry is not posted,
    ''' even if the user then answers No to the warning.
    ''' </summary>
    Friend blnUnPosted As Boolean = False

    Public Sub New(ByVal ModeIsSave As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnSaveMode = ModeIsSave
    End Sub

    ''' <summary>
    ''' Configures titles, controls and columns for the mode and journal type, then fills the lists.
    ''' Focus goes to the search box when recalling and to the name box when saving.
    ''' </summary>
    Private Sub frmJournalEntryPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If blnSaveMode = False Then
            pnlSave.Visible = False
            If blnReceiptPaymentJournal = True Then
                Me.Text = "Recall Saved Receipt & Payment Journal Entry..."
            Else
                Me.Text = "Recall Saved Journal Entry..."
            End If
            txtSearch.TextBox.Select()
        Else
            If blnReceiptPaymentJournal = True Then
                Me.Text = "Save Receipt & Payment Journal Entry..."
            Else
                Me.Text = "Save Journal Entry..."
            End If
            txtName.Select()
        End If
        If blnReceiptPaymentJournal = True Then
            rdbAll.Visible = False
            rdbNonPosted.Visible = False
            rdbPosted.Visible = False
            ' The receipt and payment query adds no posted subitems, so column 4 is collapsed to
            ' zero width.
            Me.lvwJournalEntries.Columns(4).Width = 0
        Else
            rdbAll.Visible = True
            rdbNonPosted.Visible = True
            rdbPosted.Visible = True
            Me.lvwJournalEntries.Columns(4).Width = 120
        End If
        ' Fills both lists from the database before any search or filter runs.
        Me.RefreshForm()
        'Set font size for systems with DPI >100
        Dim PointsPerInch As Integer
        Dim PointsPerInch2 As Integer
        Using g As Graphics = Me.CreateGraphics()
            PointsPerInch = CInt(g.DpiX)
            PointsPerInch2 = CInt(g.DpiY)
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize. For example, 120
        ' resizes, while 96 and 144 leave fonts unchanged. The vertical DPI is read but not used
        ' here.
        If 100 < PointsPerInch And 125 > PointsPerInch Then
            Dim FontArr As New List(Of String)

            Dim fontCls As New FontResize
            fontCls.ChangeFontSize(Me, FontArr)
        End If
    End Sub

    ''' <summary>
    ''' Reloads both lists from the chosen table in name order. The visible list shows every row
    ''' again, whatever the search text or radio buttons hold, until DoSearch next runs.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' The connection is opened only if needed and always closed in Finally. Callers that
            ' open it first, such as btnDelete_Click, find it closed afterwards.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Me.lvwJournalEntries.BeginUpdate()
            Me.lvwJournalEntries.Items.Clear()
            ' lvwJournalEntriesCopy keeps the unfiltered set. DoSearch reads only from it, so
            ' filtering never loses rows.
            Me.lvwJournalEntriesCopy.BeginUpdate()
            Me.lvwJournalEntriesCopy.Items.Clear()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            Dim strSQL As String = ""
            If blnReceiptPaymentJournal = True Then
                ' The receipt and payment table has no posted flag. A constant 0 keeps the same
                ' four-column shape for the reader.
                strSQL = "SELECT strREName, dteLastProcDate, strComment, 0 AS bitPosted FROM tblJournalEntryDocCBRE ORDER BY strREName"
            Else
                strSQL = "SELECT strREName, dteLastProcDate, strComment, bitPosted FROM tblJournalEntryDocRE ORDER BY strREName"
            End If
            cm.CommandText = strSQL
            Using r As SqlClient.SqlDataReader = cm.ExecuteReader()
                Do While r.Read()
                    ' Column 0 (the name) becomes the item text. Subitem 1 is the date, or " --- "
                    ' when the date is NULL, and subitem 2 is the comment.
                    Dim litem As ListViewItem = Me.lvwJournalEntries.Items.Add(CType(r(0), String))
                    If r.IsDBNull(1) = True Then
                        litem.SubItems.Add(" --- ")
                    Else
                        litem.SubItems.Add(Format(CDate(r(1)), "GENERAL DATE"))
                    End If
                    litem.SubItems.Add(CType(r(2), String))
                    If blnReceiptPaymentJournal = False Then
                        litem.SubItems.Add(CType(r(3), String))
                        litem.SubItems.Add(IIf(CBool(r(3)) = True, "Yes", "No"))
                    End If
                    ' Each copy row is built the same way as the visible row. The difference is
                    ' that subitem 3 is stored through CInt, so the posted filter can search it
                    ' for "1" or "0".
                    Dim litem2 As ListViewItem = Me.lvwJournalEntriesCopy.Items.Add(CType(r(0), String))
                    If r.IsDBNull(1) = True Then
                        litem2.SubItems.Add(" --- ")
                    Else
                        litem2.SubItems.Add(Format(CDate(r(1)), "GENERAL DATE"))
                    End If
                    litem2.SubItems.Add(CType(r(2), String))
                    If blnReceiptPaymentJournal = False Then
                        litem2.SubItems.Add(CType(CInt(r(3)), String))
                        litem2.SubItems.Add(IIf(CBool(r(3)) = True, "Yes", "No"))
                    End If
                Loop
                r.Close()
            End Using
            ' OK starts disabled until a row is selected or a name is typed. A load failure hides
            ' the button instead.
            Me.OK_Button.Enabled = False
            Me.OK_Button.Visible = True
        Catch Ex As Exception
            OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(Ex, Me, False)
        Finally
            ' EndUpdate runs even after an error, so the lists are not left frozen. Errors from
            ' closing the connection are ignored.
            Me.lvwJournalEntries.EndUpdate()
            Me.lvwJournalEntriesCopy.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Decides whether to close with OK or Cancel. In recall mode, having no selection closes with
    ''' Cancel. In save mode, an empty name closes with Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If blnSaveMode = False Then
            If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            Else
                If blnReceiptPaymentJournal = False Then
                    ' The hidden posted value in subitem 3 is converted with CBool. Only
                    ' non-posted regular journal entries show the warning that recalling removes
                    ' them.
                    If CBool(Me.lvwJournalEntries.SelectedItems(0).SubItems(3).Text) = False Then
                        blnUnPosted = True
                        If MessageBox.Show("Recalling Unposted Entry will remove it from the Saved Journal. Do you want to proceed?", Application.ProductName, MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            ' Answering No leaves the form open with no DialogResult set.
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Else
            ' In save mode the typed name, not the list selection, decides the outcome.
            If Len(txtName.Text) = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            For Each litem As ListViewItem In lvwJournalEntriesCopy.Items
                ' CompareMethod.Text makes the name match ignore case. Every saved entry is
                ' checked, including rows hidden by the search text or the posted filter.
                If StrComp(litem.Text, txtName.Text, CompareMethod.Text) = 0 Then
                    If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        ' Declining the overwrite leaves the form open, so the user can change the
                        ' name.
                        Exit Sub
                    End If
                End If
            Next
        End If
        ' Reached when recalling a selected entry that is posted, or one the user agreed to
        ' recall. Also reached when saving a new name or an accepted overwrite.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row follows the same checks as the OK button.
    ''' </summary>
    Private Sub lvwJournalEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.ItemActivate
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Mirrors the selection into strPickedREName and txtName. Clearing the selection also empties
    ''' the name box, which is why txtName_KeyPress restores it.
    ''' </summary>
    Private Sub lvwJournalEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.SelectedIndexChanged
        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedREName = ""
            Me.txtName.Clear()
        Else
            strPickedREName = Me.lvwJournalEntries.SelectedItems(0).Text
            Me.txtName.Text = strPickedREName
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' The selection is cleared before the typed character is inserted. SelectedIndexChanged
        ' then empties txtName, so the text and caret are put back and a picked name can be
        ' edited.
        Dim intStart As Integer = Me.txtName.SelectionStart
        Dim intLength As Integer = Me.txtName.SelectionLength
        Dim strKeep As String = Me.txtName.Text
        Me.lvwJournalEntries.SelectedItems.Clear()
        Me.txtName.Text = strKeep
        Me.txtName.Select(intStart, intLength)
    End Sub

    ''' <summary>
    ''' Typing in either mode updates strPickedREName, and OK stays enabled only while the box is
    ''' not empty.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Len(txtName.Text) > 0 Then
            strPickedREName = txtName.Text
            OK_Button.Enabled = True
        Else
            strPickedREName = ""
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from the copy. Each row is kept when the search text is empty, or
    ''' when it occurs in the name, date or comment, ignoring case. In both cases the posted filter
    ''' must also pass.
    ''' </summary>
    Private Sub DoSearch()
        Dim blnFound As Boolean = False
        Dim strSearch As String = ""
        strSearch = Me.txtSearch.Text
        Dim lvwSource As ListView = Nothing
        lvwSource = Me.lvwJournalEntriesCopy
        Me.lvwJournalEntries.BeginUpdate()
        Me.lvwJournalEntries.Items.Clear()
        Try
            For i As Integer = 0 To lvwSource.Items.Count - 1
                blnFound = False
                Dim lvi As ListViewItem = lvwSource.Items(i)
                ' With no search text, only the radio buttons filter. All keeps every row, Posted
                ' keeps rows whose subitem 3 contains "1", and otherwise rows containing "0" are
                ' kept.
                If Len(strSearch) = 0 Then
                    If rdbAll.Checked = True Then
                        blnFound = True
                    ElseIf rdbPosted.Checked = True Then
                        If InStr(lvi.SubItems(3).Text, "1", CompareMethod.Text) > 0 Then
                            blnFound = True
                        Else
                            blnFound = False
                        End If
                    Else
                        If InStr(lvi.SubItems(3).Text, "0", CompareMethod.Text) > 0 Then
                            blnFound = True
                        Else
                            blnFound = False
                        End If
                    End If
                Else
                    If InStr(lvi.Text, strSearch, CompareMethod.Text) > 0 Then
                        If rdbAll.Checked = True Then
                            blnFound = True
                        ElseIf rdbPosted.Checked = True Then
                            If InStr(lvi.SubItems(3).Text, "1", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        Else
                            If InStr(lvi.SubItems(3).Text, "0", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        End If
                    End If
                    ' Each later field check overwrites blnFound rather than adding to it. For
                    ' example, if the name matches but the date text does not, the name's result
                    ' stands. If the date also matches, the date's result is used.
                    If InStr(lvi.SubItems(1).Text, strSearch, CompareMethod.Text) > 0 Then
                        If rdbAll.Checked = True Then
                            blnFound = True
                        ElseIf rdbPosted.Checked = True Then
                            If InStr(lvi.SubItems(3).Text, "1", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        Else
                            If InStr(lvi.SubItems(3).Text, "0", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        End If
                    End If
                    If InStr(lvi.SubItems(2).Text, strSearch, CompareMethod.Text) > 0 Then
                        If rdbAll.Checked = True Then
                            blnFound = True
                        ElseIf rdbPosted.Checked = True Then
                            If InStr(lvi.SubItems(3).Text, "1", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        Else
                            If InStr(lvi.SubItems(3).Text, "0", CompareMethod.Text) > 0 Then
                                blnFound = True
                            Else
                                blnFound = False
                            End If
                        End If
                    End If
                End If
                If blnFound = True Then
                    Dim lviNew As ListViewItem = Me.lvwJournalEntries.Items.Add(lvi.Text)
                    lviNew.SubItems.Add(lvi.SubItems(1).Text)
                    lviNew.SubItems.Add(lvi.SubItems(2).Text)
                    ' Receipt and payment rows have only three columns, so the posted subitems are
                    ' copied only when present.
                    If lvi.SubItems.Count > 3 Then
                        lviNew.SubItems.Add(lvi.SubItems(3).Text)
                    End If
                    If lvi.SubItems.Count > 4 Then
                        lviNew.SubItems.Add(lvi.SubItems(4).Text)
                    End If
                End If
            Next
        Catch

        Finally
            ' The first remaining row is selected. Through SelectedIndexChanged, this fills
            ' txtName and enables OK.
            If Me.lvwJournalEntries.Items.Count > 0 Then
                Me.lvwJournalEntries.Items(0).Selected = True
            End If
            Me.lvwJournalEntries.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected entry from the table for the current journal type after a Yes answer,
    ''' then reloads the lists.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If MessageBox.Show("Delete " & Me.lvwJournalEntries.SelectedItems(0).Text & "?", _
                           Application.ProductName, MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cm As New SqlClient.SqlCommand
                cm.Connection = cn
                Dim strSQL As String = ""
                If blnReceiptPaymentJournal = True Then
                    strSQL = "DELETE FROM tblJournalEntryDocCBRE WHERE strREName = @SQREName"
                Else
                    strSQL = "DELETE FROM tblJournalEntryDocRE WHERE strREName = @SQREName"
                End If

                cm.CommandText = strSQL
                ' The name is passed as a parameter, not joined into the SQL text.
                cm.Parameters.AddWithValue("@SQREName", Me.lvwJournalEntries.SelectedItems(0).Text)
                cm.ExecuteNonQuery()
                ' RefreshForm reopens and closes the connection itself, so the Finally below
                ' usually finds it already closed.
                Me.RefreshForm()
            Catch Ex As Exception
                mSystemVariables.ErrorDialog.Show(Ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler searches only when its button becomes checked. Switching between buttons
    ''' therefore runs DoSearch once, not once for the button being cleared as well.
    ''' </summary>
    Private Sub rdbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAll.CheckedChanged
        If rdbAll.Checked = True Then
            DoSearch()
        End If
    End Sub

    Private Sub rdbPosted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPosted.CheckedChanged
        If rdbPosted.Checked = True Then
            DoSearch()
        End If
    End Sub

    Private Sub rdbNonPosted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNonPosted.CheckedChanged
        If rdbNonPosted.Checked = True Then
            DoSearch()
        End If
    End Sub
End Class
End Namespace
