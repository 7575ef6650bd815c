' Keeps the inventory work-centre list in tblInvWorkCentre. It loads the rows into a list view and
' adds, edits and deletes them through a modal frmInvWorkCentre dialog. Every database step opens
' the shared connection cn if needed and closes it again in a Finally block. After a change it
' calls MainForm.RefreshAllForms, reloads this list itself only in VPN mode, and re-selects the
' affected code through DoSearch. Renaming a code also moves matching tblProductionSchedule rows
' to the new code, in the same transaction.
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvWorkCentres

    ''' <summary>
    ''' Cleared when New starts and set only after a successful insert, so an empty value means the
    ''' last New added nothing.
    ''' </summary>
    Friend PickedCodeAdded As String = ""

    Private Sub frmInvWorkCentres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Display Current Company Name
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        ' Whether inactive rows are included depends on the Checked state of btnInactive.
        RefreshForm()

    End Sub

#Region "Toolbars"

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        PickedCodeAdded = ""

        Dim WorkCentresForm As New frmInvWorkCentre

        'Fire the Form
100:
        ' The same dialog instance is shown again after a failed insert, so the user's entries
        ' survive and can be corrected; any result other than OK leaves the Sub before any
        ' refresh, search or PickedCodeAdded update.
        Do
            If WorkCentresForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            Try

                'Attempt a connection retry
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Add record to DataBase
                Dim SQLCommand As New SqlClient.SqlCommand("INSERT INTO tblInvWorkCentre VALUES (@SQInvWCCode,@SQDesc,@SQInactive,GetDate())", cn)
                ' The INSERT names no columns, so its values must follow the table's column order:
                ' code, description, inactive flag, then the server time from GETDATE().
                SQLCommand.Parameters.AddWithValue("@SQInvWCCode", WorkCentresForm.txtCode.Text)
                SQLCommand.Parameters.AddWithValue("@SQDesc", WorkCentresForm.txtDesc.Text)
                SQLCommand.Parameters.AddWithValue("@SQInactive", WorkCentresForm.chkInactive.Checked)

                'Run Query
                SQLCommand.ExecuteNonQuery()

                Exit Do

            Catch ex As Exception
                ' After the error is shown, Finally closes the connection and the loop reopens the
                ' dialog.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Errors from closing are swallowed so they cannot hide the original exception
                    ' or break out of the retry loop.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        Loop


        'Refresh All MDI Forms
        MainForm.RefreshAllForms()

        'If using VPN. Update Whilst Window is Open
        If Settings.mSysVariables.PL_VPNModeOn = True Then
            RefreshForm()
        End If

        'Find the Newly Added Record
        DoSearch(WorkCentresForm.txtCode.Text)

        'Auto Pick Added Code
        PickedCodeAdded = WorkCentresForm.txtCode.Text

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Only the first selected item is ever used, here and in the update below.
        If lvwWorkCentres.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim WorkCentresForm As New frmInvWorkCentre

        Try

            'Attempt a connection retry
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Populate Input Form
            Dim SQLCommand As New SqlClient.SqlCommand("SELECT * FROM tblInvWorkCentre WHERE strInvWCCode = @SQInvWCCode", cn)
            ' The item text is the code, loaded from column 0 by RefreshForm.
            SQLCommand.Parameters.AddWithValue("@SQInvWCCode", lvwWorkCentres.SelectedItems(0).Text)

            'Populate Form with data

            Using SQLDataReader As SqlDataReader = SQLCommand.ExecuteReader()
                ' The result of Read is not checked; if no row matches, the column reads below
                ' raise, and the Catch reports it and returns without opening the dialog.
                SQLDataReader.Read()
                With WorkCentresForm
                    ' Columns are read by position: 0 code, 1 description, 2 inactive flag, the
                    ' same layout RefreshForm uses.
                    .txtCode.Text = SQLDataReader(0)
                    .txtDesc.Text = SQLDataReader(1)
                    .chkInactive.Checked = CBool(SQLDataReader(2))
                End With
                SQLDataReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Fire the Form
100:
        ' The dialog is shown at the top of each pass; Cancel ends the loop with nothing saved,
        ' while a failed save loops back with the edited values still in the dialog.
        Do Until WorkCentresForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK

            Dim SQLTrans As SqlTransaction = Nothing

            Try

                'Attempt a connection retry
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Both updates run in one transaction, so the work-centre row and its schedule
                ' rows change together or not at all.
                SQLTrans = cn.BeginTransaction()

                'Add record to DataBase
                Dim SQLCommand As New SqlClient.SqlCommand("UPDATE tblInvWorkCentre SET strInvWCCode = @SQInvWCCode,strDesc = @SQDesc,bitInactive = @SQInactive WHERE strInvWCCode = @SQOldInvWCCode", cn)
                SQLCommand.Transaction = SQLTrans
                SQLCommand.Parameters.AddWithValue("@SQInvWCCode", WorkCentresForm.txtCode.Text)
                SQLCommand.Parameters.AddWithValue("@SQDesc", WorkCentresForm.txtDesc.Text)
                SQLCommand.Parameters.AddWithValue("@SQInactive", WorkCentresForm.chkInactive.Checked)
                ' The old code comes from the still-selected list item, so the key itself can
                ' change: selecting WC01 and typing WC02 rewrites that row as WC02 and moves
                ' schedule rows from WC01 to WC02.
                SQLCommand.Parameters.AddWithValue("@SQOldInvWCCode", lvwWorkCentres.SelectedItems(0).Text)

                'Run Query
                SQLCommand.ExecuteNonQuery()

                'Update Production Schedule
                Dim SQLComm As New SqlClient.SqlCommand("UPDATE tblProductionSchedule SET strInvWCCode = @SQInvWCCode WHERE strInvWCCode = @SQOldInvWCCode", cn)
                SQLComm.Parameters.AddWithValue("@SQInvWCCode", WorkCentresForm.txtCode.Text)
                SQLComm.Parameters.AddWithValue("@SQOldInvWCCode", lvwWorkCentres.SelectedItems(0).Text)
                ' SqlClient rejects any command run on a connection with a pending transaction
                ' unless its Transaction is set.
                SQLComm.Transaction = SQLTrans

                'Run Query
                SQLComm.ExecuteNonQuery()

                SQLTrans.Commit()
                ' Cleared after commit so that, if a later step throws, the Catch does not try to
                ' roll back a committed transaction.
                SQLTrans = Nothing

                'Refresh All MDI Forms
                MainForm.RefreshAllForms()

                'If using VPN. Update Whilst Window is Open
                If Settings.mSysVariables.PL_VPNModeOn = True Then
                    RefreshForm()
                End If

                'Find the Newly Added Record
                DoSearch(WorkCentresForm.txtCode.Text)
                Exit Do

            Catch ex As Exception
                ' SQLTrans is Nothing when the failure came before BeginTransaction or after the
                ' commit.
                If SQLTrans IsNot Nothing Then
                    Try
                        ' A failed rollback is ignored so the dialog reports the original
                        ' exception.
                        SQLTrans.Rollback()
                    Catch
                    End Try
                End If
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        Loop

        Exit Sub

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvwWorkCentres.SelectedItems.Count = 0 Then Exit Sub

        'Confirm the Delete
        If MessageBox.Show("Are you sure you want to remove this Work Centre?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Try

            'Attempt a connection retry
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Add record to DataBase
            Dim SQLCommand As New SqlClient.SqlCommand("DELETE FROM tblInvWorkCentre WHERE strInvWCCode = @SQInvWCCode", cn)
            SQLCommand.Parameters.AddWithValue("@SQInvWCCode", lvwWorkCentres.SelectedItems(0).Text)

            'Run Query
            SQLCommand.ExecuteNonQuery()

            'Refresh All MDI Forms
            MainForm.RefreshAllForms()

            'If using VPN. Update Whilst Window is Open
            If Settings.mSysVariables.PL_VPNModeOn = True Then
                RefreshForm()
            End If

        Catch ex As Exception
            ' There is no retry here; the list keeps its old rows unless VPN mode already reloaded
            ' it.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    ''' <summary>
    ''' Each keystroke searches only the rows already loaded; nothing is queried.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' RefreshForm reads btnInactive.Checked to choose between active-only and all rows.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

#End Region

#Region "ListView"
    ''' <summary>
    ''' Activation goes through btnEdit so it follows exactly the same edit path.
    ''' </summary>
    Private Sub lvwWorkCentres_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWorkCentres.ItemActivate
        'Run Edit for Selected Record
        btnEdit.PerformClick()
    End Sub

    Private Sub lvwWorkCentres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwWorkCentres.KeyDown
        'Delete
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwWorkCentres.SelectedItems.Count = 0 Then Exit Sub

            btnDelete.PerformClick()
        End If
    End Sub
#End Region

#Region "Other Subs"
    Public Sub RefreshForm()

        ' The selected position, not the code, is remembered, so after a reload the same row index
        ' is selected again.
        Dim idx As Integer = -1

        If lvwWorkCentres.SelectedItems.Count > 0 Then idx = lvwWorkCentres.SelectedItems(0).Index

        Try

            'Attempt a connection retry
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Populate ListView
            lvwWorkCentres.BeginUpdate()
            ' Clearing and refilling between BeginUpdate and EndUpdate keeps the list from
            ' redrawing once per row.
            lvwWorkCentres.Items.Clear()

            Dim SQLCommand As New SqlClient.SqlCommand

            'Set the Command Conditions
            SQLCommand.Connection = cn

            'Populate the Form Data
            If btnInactive.Checked = False Then
                ' Both queries sort by code, so the list order and DoSearch's first match follow
                ' code order.
                SQLCommand.CommandText = "SELECT * FROM tblInvWorkCentre WHERE bitInactive = 0 ORDER BY strInvWCCode"
            Else
                SQLCommand.CommandText = "SELECT * FROM tblInvWorkCentre ORDER BY strInvWCCode"
            End If

            Using SQLDataReader As SqlDataReader = SQLCommand.ExecuteReader()

                While SQLDataReader.Read = True

                    With lvwWorkCentres.Items.Add(CStr(SQLDataReader(0)))
                        .SubItems.Add(CStr(SQLDataReader(1)))

                        ' Image 0 marks active rows and image 1 inactive ones.
                        If CBool(SQLDataReader(2)) = False Then
                            .ImageIndex = 0
                        Else
                            .ImageIndex = 1
                        End If
                    End With

                End While

                'Close the Reader
                SQLDataReader.Close()

            End Using
        Catch ex As Exception
            ' On failure the list is emptied rather than left partly filled.
            lvwWorkCentres.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate is in Finally so drawing resumes even when loading fails.
            lvwWorkCentres.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Try
            If idx = -1 Then Exit Sub
            If lvwWorkCentres.Items.Count = 0 Then Exit Sub
            ' The index is clamped to the new size: with item 4 of 5 selected and one row deleted,
            ' idx becomes 3 and the last row is selected.
            If idx > lvwWorkCentres.Items.Count - 1 Then idx = lvwWorkCentres.Items.Count - 1
            lvwWorkCentres.Items(idx).Selected = True
            ' Scrolling to the end first and then back to idx leaves the selected row at the top
            ' of the view when it lies above the bottom page.
            lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
            lvwWorkCentres.EnsureVisible(idx)

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Finds the first row whose code, or failing that its description, starts with the search text
    ''' ignoring case, so "ab" selects "ABC01"; a passed SearchText takes precedence over the search
    ''' box.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        ' With both texts empty nothing changes and any existing selection is kept.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim SearchVal As String = ""

        If Len(SearchText) > 0 Then
            SearchVal = SearchText
        Else
            SearchVal = txtSearch.Text
        End If

        'Search for LVI
        Try
            Dim LVI As ListViewItem
            For i As Integer = 0 To lvwWorkCentres.Items.Count - 1

                LVI = lvwWorkCentres.Items(i)

                ' Mid returns the whole text when the search text is longer, so shorter values
                ' simply fail to compare equal.
                If StrComp(SearchVal, Mid(LVI.Text, 1, Len(SearchVal)), CompareMethod.Text) = 0 Then
                    'Highlight Item
                    LVI.Selected = True
                    lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
                    LVI.EnsureVisible()
                    Exit For

                ElseIf StrComp(SearchVal, Mid(LVI.SubItems(1).Text, 1, Len(SearchVal)), CompareMethod.Text) = 0 Then
                    'Highlight Item
                    LVI.Selected = True
                    lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
                    LVI.EnsureVisible()
                    Exit For
                End If

            Next
        Catch
        End Try

    End Sub
#End Region

End Class
End Namespace
