' Runs the options dialog for the inventory pricing report: the user picks a price list, one of
' its dated periods, and one or more categories or inventory rows to report on. Load fills the
' price-list combo, and selecting a list binds its dated periods. The option buttons, the inactive
' check box and the search box each rebuild the item list through RefreshFormItems. The OK button
' stays enabled only while at least one list row is selected. Every query uses the shared
' connection cn, which each reload opens on demand and closes again in its Finally block.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPricingSetup
    ''' <summary>
    ''' Preselected price list in the combo; it is matched exactly against the loaded names.
    ''' </summary>
    Private Const DefaultPricelist As String = "REGULAR"

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The combo is filled only while it is empty, so a second Load on the same instance keeps
        ' the earlier list and selection.
        If cboPricelist.Items.Count <= 0 Then
            cboPricelist.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Lists each active price list name once, and only if it has at least one dated period
            ' in tblPriceListsByDate. The inner join drops lists with no periods.
            Dim sqlQuery As String = "SELECT DISTINCT tblPriceData.strPricelist FROM tblPriceData " & _
                                     "INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.strPricelist = tblPriceData.strPricelist " & _
                                     "WHERE tblPriceData.bitInactive = 0"
            Dim com As New SqlCommand(sqlQuery, cn)
            Using dtrReader As SqlDataReader = com.ExecuteReader
                With dtrReader
                    Do While .Read
                        cboPricelist.Items.Add(CStr(.Item(0)))
                    Loop
                    .Close()
                End With
            End Using
            ' When the default name is found, the index changes and SelectedIndexChanged runs
            ' BindPriceListByDate. That call also closes cn in its Finally block. If no row
            ' matches, FindStringExact gives -1 and nothing is selected.
            cboPricelist.SelectedIndex = cboPricelist.FindStringExact(DefaultPricelist)
        End If

        ' Runs only when no mode is chosen yet. Checking optCategory fires its CheckedChanged
        ' handler, which performs the first RefreshFormItems.
        If Not optCategory.Checked And Not optItems.Checked And Not optService.Checked Then
            optCategory.Checked = True
            optActiveItems.Checked = True
        End If

        Dim xDpi As Integer
        Dim yDpi As Integer
        Using g As Graphics = Me.CreateGraphics()
            xDpi = CInt(g.DpiX)
            yDpi = CInt(g.DpiY)
        End Using

        ' The condition holds only for a horizontal DPI from 101 to 124. At 96 or at 125 and
        ' above, the fonts are left as they are.
        If Not xDpi <= 100 And xDpi < 125 Then
            Dim blackList As New List(Of String)
            Dim f As New FontResize
            f.ChangeFontSize(Me, blackList)
        End If
    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        BindPriceListByDate()
    End Sub

    ''' <summary>
    ''' Rebinds cboPricelistByDate to the dated periods of the price list currently shown in
    ''' cboPricelist, ordered by start date.
    ''' </summary>
    Private Sub BindPriceListByDate()
        Try
            Dim stlInvoiceList As New List(Of PriceListByDate)
            Dim cnt As New PriceListByDate

            ' Clears any leftover text before the new binding, so a list with no periods shows an
            ' empty combo.
            cboPricelistByDate.Text = String.Empty

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim com As New SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQstrPricelist order by dteStartDate", cn)
            com.Parameters.AddWithValue("@SQstrPricelist", Me.cboPricelist.Text)
            Using dtrReader As SqlDataReader = com.ExecuteReader
                With dtrReader
                    Do While .Read
                        cnt = New PriceListByDate
                        cnt.uidPriceBasedID = Convert.ToString(.Item(0))
                        ' The display text reuses the strPricelist field to hold the period as
                        ' "start - finish", each date in dd-MMM-yy form. A null start or finish
                        ' date makes Convert.ToDateTime throw, and the handler below then shows
                        ' the error.
                        cnt.strPricelist = Convert.ToDateTime(.Item(1)).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(.Item(2)).ToString("dd-MMM-yy")
                        stlInvoiceList.Add(cnt)
                    Loop
                    .Close()
                End With
            End Using

            ' ValueMember makes SelectedValue return the period's uidPriceBasedID as a string,
            ' while the combo shows the date range.
            Me.cboPricelistByDate.DataSource = stlInvoiceList
            Me.cboPricelistByDate.DisplayMember = "strPricelist"
            Me.cboPricelistByDate.ValueMember = "uidPriceBasedID"

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing is wrapped in its own Try so that a failure here cannot hide the
                ' original error or escape the handler.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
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

    ''' <summary>
    ''' For every mode except Category, the check box is copied into the disabled status buttons.
    ''' Checked selects optAllItems; unchecked selects optActiveItems. The list is then reloaded
    ''' with or without inactive rows.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        If optItems.Checked Or optService.Checked Or optAll.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If

        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Builds one parameterised query for the selected mode and reloads lvwItems from it. Inactive
    ''' rows are included when chkInactiveItems is checked. The search text is matched anywhere in
    ''' the code or description, so % and _ typed by the user act as LIKE wildcards.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            ' Open Sql connection if it is closed
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops redraws while rows are added. The matching EndUpdate sits in
            ' Finally so the list always redraws, even after an error.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim com As New SqlCommand
            com.Connection = cn
            Dim SQL As String = ""

            If optCategory.Checked Then

                ' In Category mode with inactive rows and no search text, the SQL has no WHERE
                ' clause at this point. The IIf below relies on that to pick WHERE instead of AND.
                If Not chkInactiveItems.Checked Then
                    SQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        SQL &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        com.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQL = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        SQL &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        com.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                ' Outside BP tools mode, rows are limited by category security. A category with no
                ' tblInvCatSec rows is open to everyone. A category that has such rows is visible
                ' only when one of them names the current user.
                If Not MainForm.blnBPToolsMode Then
                    ' IIf looks for " WHERE " in the SQL built so far. For example, Category mode
                    ' with inactive rows and no search gives "...FROM tblInvCat WHERE strCategory
                    ' IN (...)". The other modes always already contain WHERE, so they get AND.
                    SQL &= IIf(SQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    com.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                SQL &= " ORDER BY strCategory"

            ElseIf optItems.Checked Then

                If Not chkInactiveItems.Checked Then
                    ' Item mode lists only type code 1 rows where bitOtherCmp is 0. Service mode
                    ' below uses type code 4, and All mode takes any type except 5.
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    SQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    com.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If Not MainForm.blnBPToolsMode Then
                    SQL &= IIf(SQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    com.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' PL_InvSortDescription picks the sort column for inventory rows: description when
                ' True, part number otherwise. Categories are always sorted by code.
                If Not PL_InvSortDescription Then
                    SQL &= " ORDER BY strPartNumber"
                Else
                    SQL &= " ORDER BY strDesc"
                End If

            ElseIf optService.Checked Then

                If Not chkInactiveItems.Checked Then
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    SQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    com.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If Not MainForm.blnBPToolsMode Then
                    SQL &= IIf(SQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    com.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                If Not PL_InvSortDescription Then
                    SQL &= " ORDER BY strPartNumber"
                Else
                    SQL &= " ORDER BY strDesc"
                End If

            ElseIf optAll.Checked Then

                If Not chkInactiveItems.Checked Then
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    SQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    SQL &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    com.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If Not MainForm.blnBPToolsMode Then
                    SQL &= IIf(SQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    com.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                If Not PL_InvSortDescription Then
                    SQL &= " ORDER BY strPartNumber"
                Else
                    SQL &= " ORDER BY strDesc"
                End If

            End If

            com.CommandText = SQL
            Using dtrReader As SqlDataReader = com.ExecuteReader
                With dtrReader
                    Do While .Read
                        ' Column 0 fills Part and column 1 fills Description. A null description
                        ' is shown as blank.
                        lvwItems.Items.Add(CStr(.Item(0))).SubItems.Add(Convert.ToString(.Item(1)))
                    Loop
                    .Close()
                End With
            End Using

            ' Clearing the list removed any selection, so OK is turned off until the user selects
            ' again.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click

        If lvwItems.Items.Count <> 0 Then
            ' Works as a toggle. When every row is already selected, the click clears all of them;
            ' otherwise it selects all and focuses the list so the highlight shows.
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each item As ListViewItem In lvwItems.Items
                    item.Selected = False
                Next
            Else
                For Each item As ListViewItem In lvwItems.Items
                    item.Selected = True
                Next
                lvwItems.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK enabled exactly while lvwItems has a selection. It is called after each reload,
    ''' each selection change and each select-all toggle.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        ' Each mode handler acts only on the button being checked, so unchecking the old mode does
        ' not trigger a second reload. Only Category mode lets the user pick the status buttons
        ' directly.
        If optCategory.Checked Then
            ' Clearing a non-empty search also raises txtSearch_TextChanged, which reloads the
            ' list before the explicit call below.
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            ' Status buttons are disabled in this mode and simply mirror chkInactiveItems, the
            ' same rule chkInactiveItems_CheckedChanged applies.
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke runs a fresh database query for the current mode.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

End Class
End Namespace
