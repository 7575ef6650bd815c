' A selection dialog for a report on uncleared documents, with two linked lists: customers that
' have uncleared documents, and the sales person names on those documents. The radio buttons
' choose the source tables, and both lists are loaded from SQL Server through the shared
' connection cn, which each handler opens and then closes in its Finally block. Selecting
' customers narrows the sales person list. Selecting sales persons narrows the customer list, but
' only while no customer is selected. GoodToGo enables OK only when both lists have a selection,
' and the dialog returns OK or Cancel through DialogResult.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptOpenQUSet
    ''' <summary>
    ''' Set to True only while Load sets the initial options, so the sales-person-level handlers do
    ''' not run RefreshForm in the middle of that setup.
    ''' </summary>
    Private blnLoading As Boolean = False

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        blnLoading = True
        ' Setting optAll raises optAll_CheckedChanged when its state changes, and that handler
        ' does not check blnLoading, so the lists can be loaded through RefreshForm from this
        ' line.
        optAll.Checked = True
        cboFilterOperator.SelectedIndex = 0
        ' Index 0 of cboFilterOperator means "no value filter", so the numeric value is disabled
        ' and reset to 0. cboFilterOperator_SelectedIndexChanged repeats this rule when the user
        ' changes the combo.
        If cboFilterOperator.SelectedIndex = 0 Then
            nudValueFilter.Enabled = False
            nudValueFilter.Value = 0
        Else
            nudValueFilter.Enabled = True
        End If
        optSPDocLevel.Checked = True
        blnLoading = False

        ' Only the horizontal DPI decides the font scaling. For example, 120 DPI passes the check
        ' below, while 96 and 144 do not.
        Dim intRes As Integer
        Using g As Graphics = Me.CreateGraphics()
            intRes = g.DpiX
            Dim ydpi As Integer = g.DpiY
        End Using
        ' The bounds are exclusive, so the font change through FontResize happens only for DPI
        ' values from 101 to 124. An empty list is passed to ChangeFontSize.
        If 100 < intRes And 125 > intRes Then    'set Font Size
            Dim arrList As New List(Of String)
            Dim fntm As New FontResize
            fntm.ChangeFontSize(Me, arrList)
        End If
    End Sub

    ''' <summary>
    ''' All three source options route here on the Checked transition only, so the option being
    ''' unchecked does not trigger a second reload.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then RefreshForm()
    End Sub

    Private Sub optQuotes_CheckedChanged(sender As Object, e As EventArgs) Handles optQuotes.CheckedChanged
        If optQuotes.Checked Then RefreshForm()
    End Sub

    Private Sub optQuotesFreehand_CheckedChanged(sender As Object, e As EventArgs) Handles optQuotesFreehand.CheckedChanged
        If optQuotesFreehand.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads both lists from scratch for the current source option and sales person level. It
    ''' then enables gbSPLevel from the company option and re-evaluates OK, because clearing the
    ''' lists drops every selection.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' cn is shared with the other handlers, so it is opened only if not already open, and
            ' the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            lvwSalesPersons.BeginUpdate()
            lvwSalesPersons.Items.Clear()

            Dim cmdSearch As New SqlClient.SqlCommand
            Dim cmdSearchSP As New SqlClient.SqlCommand

            cmdSearch.Connection = cn
            cmdSearchSP.Connection = cn

            ' The customer query picks tblCustomers rows whose name appears on uncleared
            ' documents. optAll unions intDocType = 2 rows of tblOrderDoc with tblOrderDocq, and
            ' the other two options take one source each.
            If optAll.Checked Then
                cmdSearch.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0) OR strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDocq WHERE bitCleared = 0))"
            ElseIf optQuotes.Checked Then
                cmdSearch.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0)"
            ElseIf optQuotesFreehand.Checked Then
                cmdSearch.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDocq WHERE bitCleared = 0)"
            End If

            ' At line level the sales person name comes from the detail table, joined to its
            ' header on strOrdDocID. At document level it comes from the header row itself. In
            ' both cases a NULL name is shown as '<< No Sales Person >>', so that entry can be
            ' selected and matched later.
            If optSPLineLevel.Checked Then
                If optAll.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 UNION SELECT DISTINCT ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 ORDER BY strSalesName"
                ElseIf optQuotes.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 ORDER BY strSalesName"
                ElseIf optQuotesFreehand.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 ORDER BY strSalesName"
                End If
            Else
                If optAll.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 UNION SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocq WHERE bitCleared = 0 ORDER BY strSalesName"
                ElseIf optQuotes.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 ORDER BY strSalesName"
                ElseIf optQuotesFreehand.Checked Then
                    cmdSearchSP.CommandText = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocq WHERE bitCleared = 0 ORDER BY strSalesName"
                End If
            End If

            ' Outside BP tools mode, customers are limited by category. A category qualifies if it
            ' has no rows in tblCustomerCatSec, or if it has rows and a joined row names the
            ' current user. Every base query above already contains " WHERE ", so IIf appends "
            ' AND".
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                cmdSearch.CommandText &= IIf(cmdSearch.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN " &
                            "(SELECT tblCustomerCat.strCustCategory " &
                            "FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                            "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                ' The parameter is added only when the clause above uses it. In BP tools mode the
                ' command has no parameters.
                cmdSearch.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            ' ORDER BY is appended last, after the optional category clause, so it always ends the
            ' statement.
            cmdSearch.CommandText &= " ORDER BY strCustName"

            Using sdr As SqlClient.SqlDataReader = cmdSearch.ExecuteReader
                Do While sdr.Read

                    ' Column 0 is the customer name, which is the item text that the filter
                    ' queries later bind as parameters. Column 1, the description, becomes the
                    ' first subitem.
                    lvwNames.Items.Add(sdr(0)).SubItems.Add(sdr(1))
                Loop
                sdr.Close()
            End Using

            Using sdrSP As SqlClient.SqlDataReader = cmdSearchSP.ExecuteReader
                Do While sdrSP.Read
                    ' An empty name is skipped. A NULL name never arrives here, because the query
                    ' turns it into the placeholder text.
                    Dim val As String = sdrSP(0)
                    If val.Length <> 0 Then
                        lvwSalesPersons.Items.Add(val)
                    End If
                Loop
                sdrSP.Close()
            End Using

            ' The company option in tblCoOpts decides whether the user may switch between
            ' document-level and line-level sales persons. The scalar result is converted to
            ' Boolean.
            Dim cmdSP As New SqlClient.SqlCommand("SELECT bitARSalesPersonLevel FROM tblCoOpts", cn)
            Dim blnSPLevel As Boolean = cmdSP.ExecuteScalar()
            gbSPLevel.Enabled = blnSPLevel

            ' Called inside the Try, so OK is not re-evaluated when loading fails. It stays in
            ' whatever state it had before.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate runs even after an error, to balance the BeginUpdate calls made before the
            ' queries.
            lvwNames.EndUpdate()
            lvwSalesPersons.EndUpdate()
            Try
                ' State is converted to Boolean, so any state other than Closed (0) leads to
                ' Close. The inner Try swallows any error raised while closing.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' The caller reads DialogResult to tell OK from Cancel, then reads the selections still held
    ''' in the two list views.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the selection: if every customer is already selected it clears them all, otherwise
    ''' it selects them all. Each change to Selected raises lvwNames.SelectedIndexChanged, so the
    ''' sales person list is queried again for each item that changes.
    ''' </summary>
    Private Sub cmdSelectAllCS_Click(sender As Object, e As EventArgs) Handles cmdSelectAllCS.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one customer and at least one sales person are selected.
    ''' Double-click uses the same state to decide whether to act.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf lvwSalesPersons.SelectedItems.Count = 0 And lvwSalesPersons.Items.Count >= 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the sales person list so it shows only names on uncleared documents of the selected
    ''' customers. It uses the same source option and line or document level as RefreshForm, then
    ''' re-evaluates OK, because the old sales person selection is lost.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdFilterSP As New SqlClient.SqlCommand
            cmdFilterSP.Connection = cn

            ' The WHERE clause is built as "(strCustName = @p OR ... )", with one parameter per
            ' selected customer. Each parameter name ends in the item's Index, so the names are
            ' unique within a branch.
            Dim strSearch As String = ""
            If optAll.Checked Then
                If optSPLineLevel.Checked Then
                    strSearch = "SELECT DISTINCT ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND ("
                Else
                    strSearch = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND ("
                End If
                ' optAll needs two parameter sets, prefixed "a" for the tblOrderDoc half and "b"
                ' for the tblOrderDocQ half of the UNION. For example, the customer at index 3
                ' binds both @SQCustomera3 and @SQCustomerb3.
                For Each lviItem As ListViewItem In lvwNames.SelectedItems
                    strSearch &= "strCustName = @SQCustomera" & lviItem.Index & " OR "
                    cmdFilterSP.Parameters.AddWithValue("@SQCustomera" & lviItem.Index, lviItem.Text)
                Next
                ' With no customer selected, "1 = 1 OR " is appended. After the trailing " OR " is
                ' cut, the group becomes "(1 = 1)" and matches every uncleared document.
                If lvwNames.SelectedItems.Count = 0 Then strSearch &= "1 = 1 OR "
                ' Cuts the last 4 characters, which are always the trailing " OR ". For example,
                ' "... (strCustName = @SQCustomera0 OR " becomes "... (strCustName =
                ' @SQCustomera0".
                strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                If optSPLineLevel.Checked Then
                    ' The closing parenthesis ends the tblOrderDoc group before UNION, and the
                    ' second half opens its own group, which the loop below fills.
                    strSearch &= ") UNION SELECT DISTINCT ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 AND ("
                Else
                    strSearch &= ") UNION SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ WHERE bitCleared = 0 AND ("
                End If
                For Each lviItem As ListViewItem In lvwNames.SelectedItems
                    strSearch &= "strCustName = @SQCustomerb" & lviItem.Index & " OR "
                    cmdFilterSP.Parameters.AddWithValue("@SQCustomerb" & lviItem.Index, lviItem.Text)
                Next
                If lvwNames.SelectedItems.Count = 0 Then strSearch &= "1 = 1 OR "
                strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                If optSPLineLevel.Checked Then
                    strSearch &= ") ORDER BY strSalesName"
                Else
                    strSearch &= ") ORDER BY strSalesName"
                End If
            ElseIf optQuotes.Checked Then
                If optSPLineLevel.Checked Then
                    strSearch = "SELECT DISTINCT ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND ("
                Else
                    strSearch = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND ("
                End If
                For Each lviItem As ListViewItem In lvwNames.SelectedItems
                    strSearch &= "strCustName = @SQCustomer" & lviItem.Index & " OR "
                    cmdFilterSP.Parameters.AddWithValue("@SQCustomer" & lviItem.Index, lviItem.Text)
                Next
                If lvwNames.SelectedItems.Count = 0 Then strSearch &= "1 = 1 OR "
                strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                If optSPLineLevel.Checked Then
                    strSearch &= ") ORDER BY strSalesName"
                Else
                    strSearch &= ") ORDER BY strSalesName"
                End If
            ElseIf optQuotesFreehand.Checked Then
                If optSPLineLevel.Checked Then
                    strSearch = "SELECT DISTINCT ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 AND ("
                Else
                    strSearch = "SELECT DISTINCT ISNULL(strSalesName, '<< No Sales Person >>') AS strSalesName FROM tblOrderDocQ WHERE bitCleared = 0 AND ("
                End If
                For Each lviItem As ListViewItem In lvwNames.SelectedItems
                    strSearch &= "strCustName = @SQCustomer" & lviItem.Index & " OR "
                    cmdFilterSP.Parameters.AddWithValue("@SQCustomer" & lviItem.Index, lviItem.Text)
                Next
                If lvwNames.SelectedItems.Count = 0 Then strSearch &= "1 = 1 OR "
                strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                If optSPLineLevel.Checked Then
                    strSearch &= ") ORDER BY strSalesName"
                Else
                    strSearch &= ") ORDER BY strSalesName"
                End If
            End If

            ' Every branch above ends with a parameterised group and ORDER BY strSalesName, so the
            ' command text is complete at this point.
            cmdFilterSP.CommandText = strSearch

            lvwSalesPersons.BeginUpdate()
            lvwSalesPersons.Items.Clear()
            ' Names are filtered the same way as in RefreshForm: empty strings are skipped and the
            ' NULL placeholder is kept.
            Using sdr As SqlClient.SqlDataReader = cmdFilterSP.ExecuteReader
                Do While sdr.Read
                    Dim val As String = sdr(0)
                    If val.Length <> 0 Then
                        lvwSalesPersons.Items.Add(val)
                    End If
                Loop
                sdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSalesPersons.EndUpdate()
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

        ' Runs after the Finally, so OK is re-evaluated even when the query fails.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The same select-all and clear-all toggle as cmdSelectAllCS, applied to sales persons. Each
    ''' change raises lvwSalesPersons.SelectedIndexChanged.
    ''' </summary>
    Private Sub cmdSelectAllSP_Click(sender As Object, e As EventArgs) Handles cmdSelectAllSP.Click
        If lvwSalesPersons.Items.Count = 0 Then Exit Sub
        If lvwSalesPersons.SelectedItems.Count = lvwSalesPersons.Items.Count Then
            For Each item As ListViewItem In lvwSalesPersons.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwSalesPersons.Items
                item.Selected = True
            Next
            lvwSalesPersons.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Reloads the customer list from the selected sales persons, but only while no customer is
    ''' selected. Once customers are selected, changing the sales persons only re-evaluates OK, so
    ''' the user's customer selection is not rebuilt.
    ''' </summary>
    Private Sub lvwSalesPersons_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwSalesPersons.SelectedIndexChanged
        Try
            ' Because this branch runs only when lvwNames is empty of selections, the reload below
            ' cannot clear a customer selection.
            If lvwNames.SelectedItems.Count <= 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdFilterCS As New SqlClient.SqlCommand
                cmdFilterCS.Connection = cn

                Dim strSearch As String = ""
                If optAll.Checked Then
                    If optSPLineLevel.Checked Then
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName IN (SELECT DISTINCT tblOrderDoc.strCustName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND "
                    Else
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND "
                    End If
                    ' Each selected sales person is compared through the same ISNULL placeholder
                    ' used to list the names, so choosing '<< No Sales Person >>' matches
                    ' documents whose name is NULL. The "a" and "b" prefixes keep the parameters
                    ' of the two optAll subqueries distinct.
                    For Each lviItem As ListViewItem In lvwSalesPersons.SelectedItems
                        If optSPLineLevel.Checked Then
                            strSearch &= "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesNamea" & lviItem.Index & " OR "
                        Else
                            strSearch &= "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesNamea" & lviItem.Index & " OR "
                        End If
                        cmdFilterCS.Parameters.AddWithValue("@SQstrSalesNamea" & lviItem.Index, lviItem.Text)
                    Next
                    ' Cuts the trailing " OR ". With no sales person selected, the loop adds
                    ' nothing, so the cut removes the "AND " that ends the base text instead, and
                    ' the subquery keeps every uncleared document.
                    strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                    If optSPLineLevel.Checked Then
                        strSearch &= ") OR strCustName IN (SELECT DISTINCT tblOrderDocQ.strCustName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 AND "
                    Else
                        strSearch &= ") OR strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDocq WHERE bitCleared = 0 AND "
                    End If
                    For Each lviItem As ListViewItem In lvwSalesPersons.SelectedItems
                        If optSPLineLevel.Checked Then
                            strSearch &= "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesNameb" & lviItem.Index & " OR "
                        Else
                            strSearch &= "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesNameb" & lviItem.Index & " OR "
                        End If
                        cmdFilterCS.Parameters.AddWithValue("@SQstrSalesNameb" & lviItem.Index, lviItem.Text)
                    Next
                    strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                    ' The first ")" closes the second IN subquery, and the second closes the group
                    ' that wraps both IN tests, so the category clause below applies to the whole
                    ' customer match.
                    strSearch &= "))"
                ElseIf optQuotes.Checked Then
                    If optSPLineLevel.Checked Then
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT tblOrderDoc.strCustName FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND "
                    Else
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND "
                    End If
                    For Each lviItem As ListViewItem In lvwSalesPersons.SelectedItems
                        If optSPLineLevel.Checked Then
                            strSearch &= "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lviItem.Index & " OR "
                        Else
                            strSearch &= "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lviItem.Index & " OR "
                        End If
                        cmdFilterCS.Parameters.AddWithValue("@SQstrSalesName" & lviItem.Index, lviItem.Text)
                    Next
                    strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                    strSearch &= ")"
                ElseIf optQuotesFreehand.Checked Then
                    If optSPLineLevel.Checked Then
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT tblOrderDocQ.strCustName FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID WHERE tblOrderDocQ.bitCleared = 0 AND "
                    Else
                        strSearch = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblOrderDocQ WHERE bitCleared = 0 AND "
                    End If
                    For Each lviItem As ListViewItem In lvwSalesPersons.SelectedItems
                        If optSPLineLevel.Checked Then
                            strSearch &= "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lviItem.Index & " OR "
                        Else
                            strSearch &= "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lviItem.Index & " OR "
                        End If
                        cmdFilterCS.Parameters.AddWithValue("@SQstrSalesName" & lviItem.Index, lviItem.Text)
                    Next
                    strSearch = Mid(strSearch, 1, Len(strSearch) - 4)
                    strSearch &= ")"
                End If

                ' The same category restriction as in RefreshForm. Every branch above already has
                ' a WHERE clause, so the restriction is appended directly with AND.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strSearch &= " AND strCustCategory IN " &
                            "(SELECT tblCustomerCat.strCustCategory " &
                            "FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                            "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                    cmdFilterCS.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' This list is sorted by description, while RefreshForm sorts it by name.
                strSearch &= " ORDER BY strCustDesc"

                cmdFilterCS.CommandText = strSearch

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                Using sdr As SqlClient.SqlDataReader = cmdFilterCS.ExecuteReader
                    Do While sdr.Read
                        lvwNames.Items.Add(sdr(0)).SubItems.Add(sdr(1))
                    Loop
                    sdr.Close()
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Runs on every index change after Load. Index 0 disables the value and forces it to 0, and
    ''' any other operator enables it.
    ''' </summary>
    Private Sub cboFilterOperator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilterOperator.SelectedIndexChanged
        If cboFilterOperator.SelectedIndex = 0 Then
            nudValueFilter.Enabled = False
            nudValueFilter.Value = 0
        Else
            nudValueFilter.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Both sales person level options reload only on the Checked transition, and not during Load,
    ''' because blnLoading is True while Load sets optSPDocLevel.
    ''' </summary>
    Private Sub optSPDocLevel_CheckedChanged(sender As Object, e As EventArgs) Handles optSPDocLevel.CheckedChanged
        If blnLoading = True Then Exit Sub
        If optSPDocLevel.Checked = True Then RefreshForm()
    End Sub

    Private Sub optSPLineLevel_CheckedChanged(sender As Object, e As EventArgs) Handles optSPLineLevel.CheckedChanged
        If blnLoading = True Then Exit Sub
        If optSPLineLevel.Checked = True Then RefreshForm()
    End Sub


    ''' <summary>
    ''' Double-clicking either list acts as OK, but only when GoodToGo has enabled the button.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSalesPersons.DoubleClick, lvwNames.DoubleClick
        If OK_Button.Enabled = False Then Exit Sub
        OK_Button_Click(sender, e)
    End Sub

End Class
End Namespace
