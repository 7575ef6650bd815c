' Maintains five reason-code tables (credit note, authorization, sales order cancellation,
' repackaging and requisition) through one tabbed form, with one ListView per tab. Every handler
' branches on the caption of the selected tab to pick its ListView and table. RefreshForm loads
' the active list and DoSearch selects a row by prefix. The new, edit and delete handlers write
' through the shared connection cn, then call MainForm.RefreshAllForms and DoSearch to reselect
' the row. Each operation opens cn on demand and closes it in its Finally block, so no handler
' leaves it open.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Each tab page is tied to one ListView and one table only through its caption, so tab captions
''' must stay distinct and match the Case labels used throughout.
''' </summary>
Public Class frmReasonCodes

    ''' <summary>
    ''' Shows the current company name in the label, then loads the list of whichever tab is
    ''' selected when the form opens.
    ''' </summary>
    Private Sub frmReasonCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Reloads the active tab's ListView from its table, ordered by code, and tries to keep the
    ''' previously selected row position. With btnInactive unchecked only rows with bitInactive = 0
    ''' are fetched; when it is checked all rows come back. Each row becomes code, description and
    ''' an Active/Inactive column with image 0 or 1.
    ''' </summary>
    Public Sub RefreshForm()

        Dim lvwRefresh As ListView = Nothing
        Dim strSQL As String = ""
        Dim intStartIndex As Integer

        ' A tab whose caption matches no Case leaves lvwRefresh as Nothing, and the method returns
        ' at the guard below without touching any list.
        Select Case TabControl1.SelectedTab.Text

            Case tpCreditNoteReasons.Text
                lvwRefresh = lvwCNReason
                If Not btnInactive.Checked Then
                    strSQL = "SELECT strCNReasonCode, strCNReasonDesc, bitInactive FROM tblCreditNoteReasons WHERE bitInactive = 0 ORDER BY strCNReasonCode"
                Else
                    strSQL = "SELECT strCNReasonCode, strCNReasonDesc, bitInactive FROM tblCreditNoteReasons ORDER BY strCNReasonCode"
                End If

            Case tpAuthorizationReasons.Text
                lvwRefresh = lvwAuthReason
                If Not btnInactive.Checked Then
                    strSQL = "SELECT strAuthReasonCode, strAuthReasonDesc, bitInactive FROM tblAuthorizeReasons WHERE bitInactive = 0 ORDER BY strAuthReasonCode"
                Else
                    strSQL = "SELECT strAuthReasonCode, strAuthReasonDesc, bitInactive FROM tblAuthorizeReasons ORDER BY strAuthReasonCode"
                End If

            Case tpCancellationReasons.Text
                lvwRefresh = lvwCancelReason
                If Not btnInactive.Checked Then
                    strSQL = "SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons WHERE bitInactive = 0 ORDER BY strSOReasonCode"
                Else
                    strSQL = "SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons ORDER BY strSOReasonCode"
                End If

            Case tpRepackagingReasons.Text
                lvwRefresh = lvwRepackagingReasons
                If Not btnInactive.Checked Then
                    strSQL = "SELECT strRepackagingReasonCode, strRepackagingReasonDesc, bitInactive FROM tblRepackReasons WHERE bitInactive = 0 ORDER BY strRepackagingReasonCode"
                Else
                    strSQL = "SELECT strRepackagingReasonCode, strRepackagingReasonDesc, bitInactive FROM tblRepackReasons ORDER BY strRepackagingReasonCode"
                End If

            Case tpRequisitionReasons.Text
                lvwRefresh = lvwRequisitionReasons
                If Not btnInactive.Checked Then
                    strSQL = "SELECT strIRReasonCode, strIRReasonDesc, bitInactive FROM tblRequisitionReasons WHERE bitInactive = 0 ORDER BY strIRReasonCode"
                Else
                    strSQL = "SELECT strIRReasonCode, strIRReasonDesc, bitInactive FROM tblRequisitionReasons ORDER BY strIRReasonCode"
                End If
        End Select

        If IsNothing(lvwRefresh) Or strSQL = "" Then Exit Sub

        ' The selected index is captured before the list is cleared, because Clear drops the
        ' selection; -1 means nothing was selected and nothing will be restored.
        intStartIndex = -1
        If lvwRefresh.SelectedItems.Count > 0 Then intStartIndex = lvwRefresh.SelectedItems(0).Index

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate suspends repainting while rows are cleared and added; the matching
            ' EndUpdate sits in Finally so the list repaints even when the query fails.
            lvwRefresh.BeginUpdate()
            lvwRefresh.Items.Clear()

            Dim cmdSource As SqlCommand = New SqlCommand
            cmdSource.Connection = cn
            cmdSource.CommandText = strSQL
            Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                While dtrSource.Read
                    ' Columns are read by position: 0 is the code, which becomes the item text
                    ' that DoSearch and the edit and delete handlers use as the key. Column 1 is
                    ' the description and column 2 the inactive flag.
                    Dim Item As ListViewItem = lvwRefresh.Items.Add(CStr(dtrSource.Item(0)))
                    Item.SubItems.Add(CStr(dtrSource.Item(1)))
                    ' A false bitInactive gives "Active" with image 0; a true one gives "Inactive"
                    ' with image 1.
                    If Not CBool(dtrSource.Item(2)) Then
                        Item.SubItems.Add("Active")
                        Item.ImageIndex = 0
                    Else
                        Item.SubItems.Add("Inactive")
                        Item.ImageIndex = 1
                    End If
                End While
                dtrSource.Close()
            End Using
        Catch SQLExcept As Exception
            ' On failure the partly filled list is emptied so no half-loaded table is shown, then
            ' the error goes to ErrorDialog.Show.
            lvwRefresh.Items.Clear()
            ErrorDialog.Show(SQLExcept, Me, False)
        Finally
            lvwRefresh.EndUpdate()
            Try
                ' Closing has its own Try so a failure while closing cannot replace the original
                ' error or stop the selection restore below.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Restores the selection by position, not by code, so after an insert or delete a
        ' different row may end up selected.
        Try
            If intStartIndex = -1 Then Exit Sub
            If lvwRefresh.Items.Count = 0 Then Exit Sub
            ' Clamps to the last row when the list shrank: a row at index 9 selected in a 10-row
            ' list becomes index 8 if only 9 rows come back.
            If intStartIndex > lvwRefresh.Items.Count - 1 Then intStartIndex = lvwRefresh.Items.Count - 1
            lvwRefresh.Items(intStartIndex).Selected = True
            ' Scrolling to the last row first and then back to the selection puts the selected row
            ' near the top of the view, because EnsureVisible scrolls only as far as it must.
            lvwRefresh.EnsureVisible(lvwRefresh.Items.Count - 1)
            lvwRefresh.EnsureVisible(intStartIndex)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Selects the first row whose code, or failing that whose description, starts with the search
    ''' text, ignoring case. An explicit SearchText takes priority over the search box, and the
    ''' method returns at once when both are empty.
    ''' </summary>
    Public Sub DoSearch(Optional ByVal SearchText As String = "")

        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearch As String = ""
        Dim SearchItem As ListViewItem
        Dim lvwRef As ListView = Nothing

        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Select Case TabControl1.SelectedTab.Text
            Case tpCreditNoteReasons.Text
                lvwRef = lvwCNReason
            Case tpAuthorizationReasons.Text
                lvwRef = lvwAuthReason
            Case tpCancellationReasons.Text
                lvwRef = lvwCancelReason
            Case tpRepackagingReasons.Text
                lvwRef = lvwRepackagingReasons
            Case tpRequisitionReasons.Text
                lvwRef = lvwRequisitionReasons
        End Select

        ' Uses the same tab-caption mapping as RefreshForm; an unmatched tab leaves nothing to
        ' search.
        If IsNothing(lvwRef) Then Exit Sub

        Try

            ' Rows are checked in list order, code before description on each row, and the loop
            ' stops at the first hit. So an earlier row matching on description wins over a later
            ' row matching on code.
            For i As Integer = 0 To lvwRef.Items.Count - 1
                SearchItem = lvwRef.Items(i)

                ' Mid takes the first Len(strSearch) characters of the code: with strSearch "dam"
                ' and code "DAMAGED" it yields "DAM", which the text comparison treats as equal. A
                ' code shorter than the search text can never match.
                If StrComp(strSearch, Mid(SearchItem.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    SearchItem.Selected = True
                    ' Uses the same scroll-to-end-then-back step as RefreshForm, so the found row
                    ' lands near the top of the view.
                    lvwRef.EnsureVisible(lvwRef.Items.Count - 1)
                    SearchItem.EnsureVisible()
                    Exit For
                End If

                ' SubItems(1) is the description column added by RefreshForm.
                If StrComp(strSearch, Mid(SearchItem.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    SearchItem.Selected = True
                    lvwRef.EnsureVisible(lvwRef.Items.Count - 1)
                    SearchItem.EnsureVisible()
                    Exit For
                End If

            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Switching tabs reloads the newly shown list, so each list reflects its table at the moment
    ''' it is viewed.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Opens the active tab's add dialog and inserts its values inside a transaction. On any
    ''' failure it shows the error and reopens the same dialog so the entry can be corrected.
    ''' Cancelling the dialog at any point leaves the method with nothing written.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim Code As String = ""
        Dim Desc As String = ""
        Dim bInactive As Boolean = False
        Dim strSQL As String = ""
        Dim dbTrans As SqlTransaction

        Select Case TabControl1.SelectedTab.Text
            Case tpCreditNoteReasons.Text
                Dim frmNewCNRCode As New frmCreditNoteReasonCode
' Target of the retry jump from the Catch block below; the dialog instance is reused, so the
' values already typed are still in it when it reappears.
LoadfrmNewCNR:
100:            If frmNewCNRCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewCNRCode.txtCode.Text
                Desc = frmNewCNRCode.txtDesc.Text
                bInactive = frmNewCNRCode.chkInactive.Checked
                ' The credit note and cancellation inserts also stamp dteRowUpdated with the
                ' server's GETDATE(); the other three tables are inserted without that column.
                strSQL = "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive, dteRowUpdated) " & _
                    "VALUES (@SQReasonCode, @SQReasonDesc, @SQbitInactive, GETDATE())"

            Case tpAuthorizationReasons.Text
                Dim frmNewARCode As New frmAuthorizationReasonCode
LoadfrmNewAR:
200:            If frmNewARCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewARCode.txtCode.Text
                Desc = frmNewARCode.txtDesc.Text
                bInactive = frmNewARCode.chkInactive.Checked
                strSQL = "INSERT INTO tblAuthorizeReasons (strAuthReasonCode, strAuthReasonDesc, bitInactive) " & _
                    "VALUES (@SQReasonCode, @SQReasonDesc, @SQbitInactive)"

            Case tpCancellationReasons.Text
                Dim frmNewARCode As New frmSalesOrderReasonCode
LoadfrmNewCR:
300:            If frmNewARCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewARCode.txtCode.Text
                Desc = frmNewARCode.txtDesc.Text
                bInactive = frmNewARCode.chkInactive.Checked
                strSQL = "INSERT INTO tblSalesOrderReasons (strSOReasonCode, strSOReasonDesc, bitInactive, dteRowUpdated) " & _
                    "VALUES (@SQReasonCode, @SQReasonDesc, @SQbitInactive, GETDATE())"

            Case tpRepackagingReasons.Text
                Dim frmNewRCode As New frmRepackagingReasonCode
LoadfrmNewRR:
400:            If frmNewRCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewRCode.txtCode.Text
                Desc = frmNewRCode.txtDesc.Text
                bInactive = frmNewRCode.chkInactive.Checked
                strSQL = "INSERT INTO tblRepackReasons (strRepackagingReasonCode, strRepackagingReasonDesc, bitInactive) " & _
                    "VALUES (@SQReasonCode, @SQReasonDesc, @SQbitInactive)"

            Case tpRequisitionReasons.Text
                Dim frmNewRRCode As New frmRequisitionReasonCode
LoadfrmNewIR:
500:            If frmNewRRCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewRRCode.txtCode.Text
                Desc = frmNewRRCode.txtDesc.Text
                bInactive = frmNewRRCode.chkInactive.Checked
                strSQL = "INSERT INTO tblRequisitionReasons (strIRReasonCode, strIRReasonDesc, bitInactive) " &
                    "VALUES (@SQReasonCode, @SQReasonDesc, @SQbitInactive)"
        End Select

        dbTrans = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A failed insert is rolled back before the dialog is shown again.
            dbTrans = cn.BeginTransaction()

            Dim cmdNew As SqlCommand = New SqlCommand(strSQL, cn, dbTrans)
            cmdNew.Parameters.AddWithValue("@SQReasonCode", Code)
            cmdNew.Parameters.AddWithValue("@SQReasonDesc", Desc)
            cmdNew.Parameters.AddWithValue("@SQbitInactive", bInactive)
            cmdNew.ExecuteNonQuery()
            dbTrans.Commit()
            ' MainForm.RefreshAllForms is reached only after a successful commit; RefreshForm is
            ' called here as well only when PL_VPNModeOn is set.
            MainForm.RefreshAllForms()

            If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
            ' Selects the new row by its code; as a prefix match, the first row starting with that
            ' code is chosen.
            DoSearch(Code)

        Catch SQLExcept As Exception
            Try
                ' Rollback has its own Try so a failure there cannot escape the handler; dbTrans
                ' stays Nothing when opening the connection or starting the transaction failed.
                If dbTrans IsNot Nothing Then dbTrans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(SQLExcept, Me, False)
            ' Jumps back to the active tab's dialog label. Leaving the Try this way still runs
            ' Finally, so the connection is closed before the dialog reopens. The insert is
            ' retried until it succeeds or the user cancels.
            Select Case TabControl1.SelectedTab.Text
                Case tpCreditNoteReasons.Text
                    GoTo LoadfrmNewCNR
                Case tpAuthorizationReasons.Text
                    GoTo LoadfrmNewAR
                Case tpCancellationReasons.Text
                    GoTo LoadfrmNewCR
                Case tpRepackagingReasons.Text
                    GoTo LoadfrmNewRR
                Case tpRequisitionReasons.Text
                    GoTo LoadfrmNewIR
            End Select

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected row into the tab's dialog, lets the user change code, description and
    ''' inactive flag, then updates the row found by its previous code. A failed save reopens the
    ''' dialog for another try, as in btnNew_Click.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim Code As String = ""
        Dim Desc As String = ""
        Dim bInactive As Boolean = False
        Dim strSQL As String = ""
        Dim strOldName As String = ""
        Dim dbTrans As SqlTransaction

        Select Case TabControl1.SelectedTab.Text

            Case tpCreditNoteReasons.Text
                ' With nothing selected there is nothing to edit, so the method exits before any
                ' database work.
                If lvwCNReason.SelectedItems.Count = 0 Then Exit Sub
                Dim frmNewCNRCode As New frmCreditNoteReasonCode

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The code shown in the list is kept as strOldName; it is both the lookup key
                    ' here and the WHERE key of the UPDATE, which lets the code itself be renamed.
                    strOldName = lvwCNReason.SelectedItems(0).Text

                    Dim cmdSource As SqlCommand = New SqlCommand("SELECT * FROM tblCreditNoteReasons WHERE strCNReasonCode = @SQstrReasonCode", cn)
                    cmdSource.Parameters.AddWithValue("@SQstrReasonCode", strOldName)
                    Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                        ' The result of Read is not tested: when no row matches, reading Item
                        ' fails, and the Catch shows the error and exits without opening the
                        ' dialog.
                        dtrSource.Read()
                        With frmNewCNRCode
                            ' SELECT * is read by position (index 1 code, 2 description, 3
                            ' inactive flag), so these tables must keep that column order after
                            ' the column at index 0.
                            .txtCode.Text = dtrSource.Item(1)
                            .txtDesc.Text = dtrSource.Item(2)
                            .chkInactive.Checked = dtrSource.Item(3)
                        End With
                        dtrSource.Close()
                    End Using
                Catch SQLExcept As Exception
                    ErrorDialog.Show(SQLExcept, Me, False)
                    ' Exit Sub still runs Finally, so the connection is closed before returning.
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

' Retry target for the update; the reused dialog keeps the edited values.
LoadeditfrmCNRCode:
100:            If frmNewCNRCode.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewCNRCode.txtCode.Text
                Desc = frmNewCNRCode.txtDesc.Text
                bInactive = frmNewCNRCode.chkInactive.Checked
                strSQL = "UPDATE tblCreditNoteReasons SET strCNReasonCode = @SQReasonCode, strCNReasonDesc = @SQReasonDesc, " & _
                    "bitInactive = @SQbitInactive WHERE strCNReasonCode = @SQOldName"

            Case tpAuthorizationReasons.Text
                If lvwAuthReason.SelectedItems.Count = 0 Then Exit Sub
                Dim frmNewARR As New frmAuthorizationReasonCode

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    strOldName = lvwAuthReason.SelectedItems(0).Text

                    Dim cmdSource As SqlCommand = New SqlCommand("SELECT * FROM tblAuthorizeReasons WHERE strAuthReasonCode = @SQstrReasonCode", cn)
                    cmdSource.Parameters.AddWithValue("@SQstrReasonCode", strOldName)
                    Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                        dtrSource.Read()
                        With frmNewARR
                            .txtCode.Text = dtrSource.Item(1)
                            .txtDesc.Text = dtrSource.Item(2)
                            .chkInactive.Checked = dtrSource.Item(3)
                        End With
                        dtrSource.Close()
                    End Using
                Catch SQLExcept As Exception
                    ErrorDialog.Show(SQLExcept, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

LoadeditfrmARCode:
200:            If frmNewARR.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewARR.txtCode.Text
                Desc = frmNewARR.txtDesc.Text
                bInactive = frmNewARR.chkInactive.Checked
                strSQL = "UPDATE tblAuthorizeReasons SET strAuthReasonCode = @SQReasonCode, strAuthReasonDesc = @SQReasonDesc, " & _
                    "bitInactive = @SQbitInactive WHERE strAuthReasonCode = @SQOldName"

            Case tpCancellationReasons.Text
                Dim frmNewARR As New frmSalesOrderReasonCode
                If lvwCancelReason.SelectedItems.Count = 0 Then Exit Sub

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    strOldName = lvwCancelReason.SelectedItems(0).Text

                    Dim cmdSource As SqlCommand = New SqlCommand("SELECT * FROM tblSalesOrderReasons WHERE strSOReasonCode = @SQstrReasonCode", cn)
                    cmdSource.Parameters.AddWithValue("@SQstrReasonCode", strOldName)
                    Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                        dtrSource.Read()
                        With frmNewARR
                            .txtCode.Text = dtrSource.Item(1)
                            .txtDesc.Text = dtrSource.Item(2)
                            .chkInactive.Checked = dtrSource.Item(3)
                        End With
                        dtrSource.Close()
                    End Using
                Catch SQLExcept As Exception
                    ErrorDialog.Show(SQLExcept, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

LoadeditfrmCRCode:
300:            If frmNewARR.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewARR.txtCode.Text
                Desc = frmNewARR.txtDesc.Text
                bInactive = frmNewARR.chkInactive.Checked
                strSQL = "UPDATE tblSalesOrderReasons SET strSOReasonCode = @SQReasonCode, " & _
                    "strSOReasonDesc =  @SQReasonDesc, bitInactive = @SQbitInactive WHERE strSOReasonCode = @SQOldName"

            Case tpRepackagingReasons.Text
                Dim frmNewRRR As New frmRepackagingReasonCode
                If lvwRepackagingReasons.SelectedItems.Count = 0 Then Exit Sub

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    strOldName = lvwRepackagingReasons.SelectedItems(0).Text

                    Dim cmdSource As SqlCommand = New SqlCommand("SELECT * FROM tblRepackReasons WHERE strRepackagingReasonCode = @SQstrReasonCode", cn)
                    cmdSource.Parameters.AddWithValue("@SQstrReasonCode", strOldName)
                    Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                        dtrSource.Read()
                        With frmNewRRR
                            .txtCode.Text = dtrSource.Item(1)
                            .txtDesc.Text = dtrSource.Item(2)
                            .chkInactive.Checked = dtrSource.Item(3)
                        End With
                        dtrSource.Close()
                    End Using
                Catch SQLExcept As Exception
                    ErrorDialog.Show(SQLExcept, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

LoadeditfrmRRCode:
400:            If frmNewRRR.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewRRR.txtCode.Text
                Desc = frmNewRRR.txtDesc.Text
                bInactive = frmNewRRR.chkInactive.Checked
                strSQL = "UPDATE tblRepackReasons SET strRepackagingReasonCode = @SQReasonCode, " & _
                    "strRepackagingReasonDesc =  @SQReasonDesc, bitInactive = @SQbitInactive WHERE strRepackagingReasonCode = @SQOldName"

            Case tpRequisitionReasons.Text
                Dim frmNewRRR As New frmRequisitionReasonCode
                If lvwRequisitionReasons.SelectedItems.Count = 0 Then Exit Sub

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    strOldName = lvwRequisitionReasons.SelectedItems(0).Text

                    Dim cmdSource As SqlCommand = New SqlCommand("SELECT * FROM tblRequisitionReasons WHERE strIRReasonCode = @SQstrReasonCode", cn)
                    cmdSource.Parameters.AddWithValue("@SQstrReasonCode", strOldName)
                    Using dtrSource As SqlDataReader = cmdSource.ExecuteReader
                        dtrSource.Read()
                        With frmNewRRR
                            .txtCode.Text = dtrSource.Item(1)
                            .txtDesc.Text = dtrSource.Item(2)
                            .chkInactive.Checked = dtrSource.Item(3)
                        End With
                        dtrSource.Close()
                    End Using
                Catch SQLExcept As Exception
                    ErrorDialog.Show(SQLExcept, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

LoadeditfrmRRRCode:
500:            If frmNewRRR.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Code = frmNewRRR.txtCode.Text
                Desc = frmNewRRR.txtDesc.Text
                bInactive = frmNewRRR.chkInactive.Checked
                strSQL = "UPDATE tblRequisitionReasons SET strIRReasonCode = @SQReasonCode, " & _
                    "strIRReasonDesc =  @SQReasonDesc, bitInactive = @SQbitInactive WHERE strIRReasonCode = @SQOldName"


        End Select

        dbTrans = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            dbTrans = cn.BeginTransaction()

            Dim cmdNew As SqlCommand = New SqlCommand(strSQL, cn, dbTrans)
            cmdNew.Parameters.AddWithValue("@SQReasonCode", Code)
            cmdNew.Parameters.AddWithValue("@SQReasonDesc", Desc)
            cmdNew.Parameters.AddWithValue("@SQbitInactive", bInactive)
            ' @SQOldName binds the code read from the list before editing, so the row is found
            ' even when the dialog changed the code.
            cmdNew.Parameters.AddWithValue("@SQOldName", strOldName)
            cmdNew.ExecuteNonQuery()
            dbTrans.Commit()
            MainForm.RefreshAllForms()

            If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
            ' Reselects the edited row by its new code.
            DoSearch(Code)

        Catch SQLExcept As Exception
            Try
                If dbTrans IsNot Nothing Then dbTrans.Rollback()
            Catch
            End Try

            ErrorDialog.Show(SQLExcept, Me, False)

            ' Works like the retry in btnNew_Click: Finally closes the connection, the dialog
            ' reopens with the edited values, and the UPDATE is rebuilt and retried until it
            ' succeeds or the user cancels.
            Select Case TabControl1.SelectedTab.Text
                Case tpCreditNoteReasons.Text
                    GoTo LoadeditfrmCNRCode

                Case tpAuthorizationReasons.Text
                    GoTo LoadeditfrmARCode

                Case tpCancellationReasons.Text
                    GoTo LoadeditfrmCRCode

                Case tpRepackagingReasons.Text
                    GoTo LoadeditfrmRRCode

                Case tpRequisitionReasons.Text
                    GoTo LoadeditfrmRRRCode
            End Select

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the active tab's selected row by its code. This handler asks for no confirmation;
    ''' the prompt is in lvw_KeyDown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lvwFocus As ListView = Nothing
        Dim strSQL As String = ""

        Select Case TabControl1.SelectedTab.Text
            Case tpCreditNoteReasons.Text
                lvwFocus = lvwCNReason
                strSQL = "DELETE FROM tblCreditNoteReasons WHERE strCNReasonCode = @SQstrReasonCode"
            Case tpAuthorizationReasons.Text
                lvwFocus = lvwAuthReason
                strSQL = "DELETE FROM tblAuthorizeReasons WHERE strAuthReasonCode = @SQstrReasonCode"
            Case tpCancellationReasons.Text
                lvwFocus = lvwCancelReason
                strSQL = "DELETE FROM tblSalesOrderReasons WHERE strSOReasonCode = @SQstrReasonCode"
            Case tpRepackagingReasons.Text
                lvwFocus = lvwRepackagingReasons
                strSQL = "DELETE FROM tblRepackReasons WHERE strRepackagingReasonCode = @SQstrReasonCode"
            Case tpRequisitionReasons.Text
                lvwFocus = lvwRequisitionReasons
                strSQL = "DELETE FROM tblRequisitionReasons WHERE strIRReasonCode = @SQstrReasonCode"
        End Select

        ' Exits when the active list has no selection; only the first selected row is deleted.
        If lvwFocus.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' The delete is a single statement on cn with no transaction; on error the message is
            ' shown and the list is not reloaded.
            Dim cmdDelete As SqlCommand = New SqlCommand(strSQL, cn)
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmdDelete.Parameters.AddWithValue("@SQstrReasonCode", lvwFocus.SelectedItems(0).Text)
            cmdDelete.ExecuteNonQuery()
            ' As after insert and update, MainForm.RefreshAllForms runs, and the current list is
            ' reloaded here only in VPN mode.
            MainForm.RefreshAllForms()
            If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

        Catch SQLExcept As Exception
            ErrorDialog.Show(SQLExcept, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Each change to the search box re-runs the search, so the selection follows the typed prefix;
    ''' passing "" makes DoSearch read txtSearch.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch("")
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch("")

    End Sub

    ''' <summary>
    ''' The toggle changes which query RefreshForm picks, so the list is reloaded at once.
    ''' </summary>
    Private Sub btnInactive_Click(sender As System.Object, e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' One handler serves all five lists. Pressing Delete while the delete button is enabled asks
    ''' for confirmation, then goes through btnDelete_Click, so the key and the button share one
    ''' delete path.
    ''' </summary>
    Private Sub lvw_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lvwCNReason.KeyDown, _
    lvwRepackagingReasons.KeyDown, lvwCancelReason.KeyDown, lvwAuthReason.KeyDown, lvwRequisitionReasons.KeyDown
        Dim lvwsender As ListView = CType(sender, ListView)

        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwsender.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Call btnDelete.PerformClick()
        End If

    End Sub
    ''' <summary>
    ''' Activating a row in any list goes through btnEdit_Click, which edits the selected row of the
    ''' active tab.
    ''' </summary>
    Private Sub lvw_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lvwCNReason.ItemActivate, lvwRepackagingReasons.ItemActivate, lvwCancelReason.ItemActivate, _
                    lvwAuthReason.ItemActivate, lvwRequisitionReasons.ItemActivate
        Call btnEdit.PerformClick()
    End Sub
End Class
End Namespace
