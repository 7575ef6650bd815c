' A modal picker for choosing one WIP document by journal date range and work centre. The caller
' passes the initial date range to the constructor, and the load handler fills the work-centre
' list and runs the first query. RefreshForm loads matching rows into two list views: the visible
' lvwWIP and the copy lvwWIPCopy. DoSearch filters the visible list from that copy as the user
' types. Selecting a row stores its document ID in strPickedDocNumber, which the caller reads once
' the dialog closes with OK.
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureWIPPicker

    Private dtePickerStartDate, dtePickerEndDate As Date
    ''' <summary>
    ''' Holds the first column (WIP document ID) of the selected row, or "" when nothing is
    ''' selected; the value is only meaningful when the dialog result is OK.
    ''' </summary>
    Friend strPickedDocNumber As String
    ''' <summary>
    ''' Set only while the load handler runs, so that setting the work-centre SelectedIndex there
    ''' does not trigger a second RefreshForm before the dates are in place.
    ''' </summary>
    Private blnFormLoading As Boolean = False

    Public Sub New(ByVal dteStartDate As Date, ByVal dteEndDate As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.dtePickerStartDate = dteStartDate
        Me.dtePickerEndDate = dteEndDate
    End Sub

    Private Sub frmManufactureWIPPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            blnFormLoading = True

            ' The value 1 is ConnectionState.Open; the shared connection is opened here and closed
            ' in the Finally block.
            If cn.State <> 1 Then
                cn.Open()
            End If

            ' Index 0 is the "all" entry, and RefreshForm applies no work-centre filter when this
            ' entry is selected. Only active work centres follow it.
            cboWorkCentre.Items.Add("<<ALL Work Centres>>")

            Dim cmWCs As New SqlClient.SqlCommand("SELECT strWCCode FROM tblManWorkCentre WHERE bitInactive = 0 ORDER BY strWCCode", cn)
            Using dr As SqlClient.SqlDataReader = cmWCs.ExecuteReader()
                While dr.Read
                    cboWorkCentre.Items.Add(CType(dr(0), String))
                End While
                dr.Close()
            End Using

            cboWorkCentre.SelectedIndex = 0

            dtpStart.Value = dtePickerStartDate
            dtpEnd.Value = dtePickerEndDate

            ' Putting focus in the search box lets typing filter the list straight away.
            txtSearch.TextBox.Select()

            RefreshForm()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnFormLoading = False

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        ' The fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 (125% scaling) qualifies, while 96 and 144 do not.
        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using
        If (100 < dpiX And 125 > dpiX) Then
            Dim fontControlList As New List(Of String)

            Dim frs As New FontResize
            frs.ChangeFontSize(CType(Me, Form), fontControlList)
        End If

    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no row selected, the dialog closes as Cancel, so the caller never sees OK without a
        ' picked document.
        If lvwWIP.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        ' The refresh is refused rather than running a query whose range would be empty.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            RefreshForm()
        End If
    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        If blnFormLoading = True Then
            Return
        End If

        RefreshForm()
    End Sub

    Private Sub lvwWIP_ItemActivate(sender As Object, e As System.EventArgs) Handles lvwWIP.ItemActivate
        ' Double-clicking or pressing Enter on a row behaves like pressing OK.
        OK_Button.PerformClick()
    End Sub
    Private Sub lvwWIP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwWIP.SelectedIndexChanged
        If lvwWIP.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            strPickedDocNumber = ""
        Else
            ' SubItems(0) is the item text, which is the WIP document ID column.
            strPickedDocNumber = CType(lvwWIP.SelectedItems(0).SubItems(0).Text, String)
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> 1 Then
                cn.Open()
            End If

            ' Both lists are cleared and refilled together, so the hidden copy always holds the
            ' full result of the last query for DoSearch.
            lvwWIP.BeginUpdate()
            lvwWIP.Items.Clear()

            lvwWIPCopy.BeginUpdate()
            lvwWIPCopy.Items.Clear()

            Dim strSQL As String = String.Empty
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn

            strSQL = "SELECT strWIPDocID, strJBDocID, strWCCode, dteJournalDate FROM tblManWIP WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd"

            ' Index 0 is the "all" entry, so the work-centre condition and its parameter are added
            ' only for a specific work centre.
            If cboWorkCentre.SelectedIndex > 0 Then
                strSQL &= " AND strWCCode = @SQWCCode"
                cm.Parameters.AddWithValue("@SQWCCode", cboWorkCentre.Text)

            End If

            strSQL &= " ORDER BY strWIPDocID"
            cm.CommandText = strSQL

            ' Parameters are matched by name, so adding them after the work-centre parameter is
            ' fine. BETWEEN includes both end dates.
            cm.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cm.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)


            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader()
                While dr.Read
                    ' The column order is ID, short date, JB document ID, then work centre.
                    ' DoSearch reads the copy by these same positions.
                    Dim lviDetails As ListViewItem = lvwWIP.Items.Add(CStr(dr(0)))
                    lviDetails.SubItems.Add(Format(CType(dr(3), Date), "SHORT DATE"))
                    lviDetails.SubItems.Add(CStr(dr(1)))
                    lviDetails.SubItems.Add(CStr(dr(2)))

                    Dim lviDetailsHidden As ListViewItem = lvwWIPCopy.Items.Add(CStr(dr(0)))
                    lviDetailsHidden.SubItems.Add(Format(CType(dr(3), Date), "SHORT DATE"))
                    lviDetailsHidden.SubItems.Add(CStr(dr(1)))
                    lviDetailsHidden.SubItems.Add(CStr(dr(2)))
                End While
                dr.Close()
            End Using
            ' Reached only when the query succeeds; the Catch hides OK instead.
            OK_Button.Visible = True

        Catch ex As Exception
            ' OK stays hidden until a later refresh succeeds.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwWIP.EndUpdate()
            lvwWIPCopy.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try

            ' Runs on every exit path, so the OK button's enabled state is reset after each
            ' refresh.
            GoodToGo()
        End Try
    End Sub

    Private Sub GoodToGo()
        ' This checks checked items, not selected ones. After a refresh OK stays disabled until
        ' the selection handler enables it.
        If lvwWIP.CheckedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The visible list is rebuilt from lvwWIPCopy, so clearing the search text restores every row
    ''' of the last query without going back to the database.
    ''' </summary>
    Private Sub DoSearch()
        Dim found As Boolean = False
        Dim strSearch As String = ""

        strSearch = CType(txtSearch.Text, String)

        Dim lvw As ListView = Nothing

        lvw = lvwWIPCopy

        lvwWIP.BeginUpdate()
        lvwWIP.Items.Clear()

        Try
            For i As Integer = 0 To lvw.Items.Count - 1
                found = False
                Dim lviFItem As ListViewItem
                lviFItem = lvw.Items.Item(i)
                    If Len(strSearch) = 0 Then
                        found = True
                    Else
                        ' Matching is a case-insensitive substring test on each of the four
                        ' columns. For example, "wc" matches a row whose work centre is "WC01".
                        If InStr(lviFItem.Text, strSearch, CompareMethod.Text) > 0 Then
                            found = True
                        End If
                        If InStr(lviFItem.SubItems.Item(1).Text, strSearch, CompareMethod.Text) > 0 Then
                            found = True
                        End If
                        If InStr(lviFItem.SubItems.Item(2).Text, strSearch, CompareMethod.Text) > 0 Then
                            found = True
                        End If
                        If InStr(lviFItem.SubItems.Item(3).Text, strSearch, CompareMethod.Text) > 0 Then
                            found = True
                        End If
                    End If
                    If found = True Then
                        Dim lviDetails As ListViewItem = lvwWIP.Items.Add(lviFItem.Text)
                        ' The date column holds formatted text, so it is parsed back to a Date and
                        ' reformatted. Any failure lands in the empty Catch and stops the rebuild
                        ' at that row.
                        lviDetails.SubItems.Add(Format(CType(lviFItem.SubItems.Item(1).Text, Date), "SHORT DATE"))
                        lviDetails.SubItems.Add(lviFItem.SubItems.Item(2).Text)
                        lviDetails.SubItems.Add(lviFItem.SubItems.Item(3).Text)
                    End If
            Next i
        Catch
        Finally
            If lvwWIP.Items.Count > 0 Then
                ' Selecting the first match raises SelectedIndexChanged, which sets
                ' strPickedDocNumber and enables OK.
                lvwWIP.Items(0).Selected = True
            End If

            lvwWIP.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
