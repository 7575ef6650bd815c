' Shows the payment terms held in tblTerms in a list view so the user can pick one, and lets them
' add a new term through a frmTerm dialog. RefreshForm loads every row into the visible list and
' into lvwTermsCopy, a second list that DoSearch uses as its source when it rebuilds the visible
' list from the search box text. Selecting a row stores its text in strPickedTerm and enables OK.
' Each database step opens the shared connection cn only if it is not already open, and closes it
' again in a Finally block, swallowing any error from the close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmTermsPicker
    ''' <summary>
    ''' Holds the term name of the current selection, or an empty string once the selection is
    ''' cleared; it is Friend so the caller can read it after the dialog closes.
    ''' </summary>
    Friend strPickedTerm As String

    Private Sub frmTermsPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
        txtSearch.TextBox.Select()
    End Sub

    ''' <summary>
    ''' Reloads both lists from the database and tries to put the selection back by its position,
    ''' not by its term name, so a new row sorted above it can shift which term ends up selected.
    ''' </summary>
    Private Sub RefreshForm()
        Dim intSavedIndex As Integer = -1
        If lvwTerms.SelectedItems.Count > 0 Then intSavedIndex = lvwTerms.SelectedItems.Item(0).Index

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwTerms.BeginUpdate()
            lvwTerms.Items.Clear()
            lvwTermsCopy.Items.Clear()

            Dim cm As New SqlClient.SqlCommand

            cm.Connection = cn
            ' The CASE turns intAllowedIn into display text: 0 gives 'Receivables', 1 gives
            ' 'Payables', and any other value gives 'Receivables / Payables'.
            cm.CommandText = "SELECT strTerm, CASE intAllowedIn WHEN 0 THEN 'Receivables' WHEN 1 THEN 'Payables' ELSE 'Receivables / Payables' END FROM tblTerms ORDER BY strTerm"

            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                While dr.Read
                    ' The copy must get identical rows, because DoSearch filters from lvwTermsCopy
                    ' rather than from the database.
                    lvwTerms.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    'add them to the search copy collection too
                    lvwTermsCopy.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ' Both the visible list and the copy are cleared on failure, so no unconfirmed rows
            ' remain.
            lvwTerms.Items.Clear()
            lvwTermsCopy.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwTerms.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Try
            'select the previously selected index item
            If intSavedIndex = -1 Then Exit Sub
            If lvwTerms.Items.Count = 0 Then Exit Sub
            ' Clamps a saved index that is now beyond the end, for example a saved index of 7 with
            ' 5 rows becomes 4.
            If intSavedIndex > lvwTerms.Items.Count - 1 Then intSavedIndex = lvwTerms.Items.Count - 1

            lvwTerms.Items.Item(intSavedIndex).Selected = True

            'ensure the selected item is visible (in view)
            lvwTerms.EnsureVisible(lvwTerms.Items.Count - 1)
            lvwTerms.EnsureVisible(intSavedIndex)
        Catch
        End Try


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub lvwTerms_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTerms.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwTerms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTerms.SelectedIndexChanged
        If lvwTerms.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedTerm = ""

        Else
            strPickedTerm = lvwTerms.SelectedItems.Item(0).Text
            OK_Button.Enabled = True

        End If

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmNew As New frmTerm
        ' Index 2 matches the 'Receivables / Payables' case that RefreshForm displays, so a new
        ' term starts out allowed in both.
        frmNew.cboAllowedIn.SelectedIndex = 2
        frmNew.cboNetDaysFrom.SelectedIndex = 0
        frmNew.cboDiscDaysFrom.SelectedIndex = 0
        frmNew.cboStatDayMonth.SelectedIndex = 0
        frmNew.optStd.Checked = True
        frmNew.cboCalTerm.SelectedIndex = 1

        ' Reopens the same dialog after a failed save, with the entered values kept, so the user
        ' can correct them; a successful save leaves the loop with Exit While, and Cancel ends it.
        While frmNew.ShowDialog(Me) = Windows.Forms.DialogResult.OK

100:        Dim ts As SqlClient.SqlTransaction = Nothing

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ts = cn.BeginTransaction

                'if we just declared a default item then remove all the other defaults first
                If frmNew.chkDefCustomers.Checked = True Then
                    Dim cm1 As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefCustomers = 0", cn, ts)
                    cm1.ExecuteNonQuery()
                End If
                If frmNew.chkDefVendors.Checked Then
                    Dim cm1 As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefVendors = 0", cn, ts)
                    cm1.ExecuteNonQuery()
                End If

                ' VALUES lists no column names, so the parameter order must follow the column
                ' order of tblTerms, and the last column is filled with the server's current time.
                Dim cm As New SqlClient.SqlCommand("INSERT INTO tblTerms VALUES (@SQstrTerm,@SQintAllowedIn,@SQintNetDue,@SQintNetCalcBy,@SQdecSettleDisc,@SQintSettleDays,@SQintSettleCalcBy,@SQintStatCalculated,@SQbitCOD,@SQbitDefCustomers,@SQbitDefVendors,@SQintTermType,@SQintCalCalcBy,@SQintISMonths,@SQbitIsHP,GetDate())", cn, ts)

                With frmNew
                    cm.Parameters.AddWithValue("@SQstrTerm", .txtName.Text)
                    cm.Parameters.AddWithValue("@SQintAllowedIn", .cboAllowedIn.SelectedIndex)
                    cm.Parameters.AddWithValue("@SQintNetDue", CInt(.nudNetDays.Value))
                    cm.Parameters.AddWithValue("@SQintNetCalcBy", .cboNetDaysFrom.SelectedIndex)
                    cm.Parameters.AddWithValue("@SQdecSettleDisc", .nudDiscPct.Value)
                    cm.Parameters.AddWithValue("@SQintSettleDays", CInt(.nudDiscDays.Value))
                    cm.Parameters.AddWithValue("@SQintSettleCalcBy", .cboDiscDaysFrom.SelectedIndex)
                    cm.Parameters.AddWithValue("@SQintStatCalculated", .cboStatDayMonth.SelectedIndex)
                    cm.Parameters.AddWithValue("@SQbitCOD", .chkCOD.Checked)
                    cm.Parameters.AddWithValue("@SQbitDefCustomers", .chkDefCustomers.Checked)
                    cm.Parameters.AddWithValue("@SQbitDefVendors", .chkDefVendors.Checked)
                    If .optStd.Checked Then
                        cm.Parameters.AddWithValue("@SQintTermType", NorreLio.Palladium.Common.Settings.mEntEnums.PL_TermType.TERM_STANDARD)
                    Else
                        cm.Parameters.AddWithValue("@SQintTermType", NorreLio.Palladium.Common.Settings.mEntEnums.PL_TermType.TERM_CALENDAR)
                    End If
                    cm.Parameters.AddWithValue("@SQintCalCalcBy", .cboCalTerm.SelectedIndex)
                    ' Always stored as 0 here; the form supplies no value for it.
                    cm.Parameters.AddWithValue("@SQintISMonths", 0)
                    cm.Parameters.AddWithValue("@SQbitIsHP", .optIS.Checked)

                End With

                cm.ExecuteNonQuery()

                ts.Commit()

                RefreshForm()
                Exit While

            Catch ex As Exception
                Try
                    ' ts is still Nothing if the failure happened before BeginTransaction, such as
                    ' when the connection would not open.
                    If Not ts Is Nothing Then ts.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End While

    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        DoSearch()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()

    End Sub

    ''' <summary>
    ''' Rebuilds the visible list from lvwTermsCopy, keeping rows whose term name or allowed-in text
    ''' contains the search value, ignoring case; with no value, every row is kept.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        Dim IsMatch As Boolean = False

        'first get the search value
        Dim strValue As String = ""
        If Len(SearchText) > 0 Then
            strValue = SearchText
        Else
            'no function parameter has been passed so use the textbox value
            strValue = txtSearch.Text
        End If

        'refresh the listview from the list view copy
        Dim lv As ListView = Nothing

        lv = lvwTermsCopy

        lvwTerms.BeginUpdate()
        lvwTerms.Items.Clear()

        Try
            For n As Integer = 0 To lv.Items.Count - 1
                IsMatch = False
                Dim lvi As ListViewItem = lv.Items.Item(n)

                If Len(strValue) = 0 Then
                    'there is no search criteria so include everything
                    IsMatch = True
                Else
                    ' CompareMethod.Text makes the match case-insensitive, so "pay" matches both
                    ' 'Payables' and 'Receivables / Payables' in the second column.
                    If InStr(lvi.Text, strValue, CompareMethod.Text) > 0 Then IsMatch = True
                    If InStr(lvi.SubItems.Item(1).Text, strValue, CompareMethod.Text) > 0 Then IsMatch = True
                End If

                If IsMatch = True Then
                    'add this term to the listview collection
                    lvwTerms.Items.Add(lvi.Text).SubItems.Add(lvi.SubItems.Item(1).Text)
                End If
            Next

        Catch
            'eat any errors
        Finally
            ' Selecting the first match raises SelectedIndexChanged, which sets strPickedTerm and
            ' enables OK; with no matches the list stays empty, and the last selected term remains
            ' in strPickedTerm.
            If lvwTerms.Items.Count > 0 Then lvwTerms.Items.Item(0).Selected = True
            lvwTerms.EndUpdate()
        End Try

    End Sub

End Class
End Namespace
