' A setup dialog where the user picks customers, inventory items or categories, and a pricelist
' with one of its dated periods, then confirms with OK or Cancel. RefreshForm fills the customer
' list and RefreshFormItems fills the item list, each rerun by the option buttons and checkboxes
' that feed its query. The pricelist combo is loaded on Load, and the dated-period combo is
' rebound whenever the pricelist selection changes, including when a customer selection picks that
' customer's pricelist. Each query method opens the shared connection cn when it is not open and
' closes it in its Finally block. GoodToGo runs after each list change to keep OK enabled only
' while both lists have a selection.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustPricelistSetup

    ''' <summary>
    ''' The captions use PL_NameCustomer so the configured customer term appears in the group, the
    ''' option and the title. The pricelist combo is filled only while it is empty, so a second Load
    ''' keeps its items. The query lists active pricelist names that have at least one dated period,
    ''' because of the inner join, and DISTINCT collapses names that have several periods.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GroupBox3.Text = "Filter " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        Me.Text = PL_NameCustomer & " Pricelist"

        If Me.cboPricelist.Items.Count <= 0 Then
            cboPricelist.Items.Clear()
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cm As New SqlClient.SqlCommand("SELECT DISTINCT tblPriceData.strPricelist FROM tblPriceData INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.strPricelist = tblPriceData.strPricelist WHERE tblPriceData.bitInactive = 0", cn)
            Using dr = cm.ExecuteReader()
                While dr.Read()
                    Me.cboPricelist.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
        End If

        ' Setting these Checked values raises their CheckedChanged handlers, which run RefreshForm
        ' and RefreshFormItems, so this default is what first fills both lists.
        If (Not optSelected.Checked And Not optSearch.Checked) Then
            optSelected.Checked = True
            optCategory.Checked = True
        End If

        'Get screen resolution
        Dim intWidth, intHeight As Integer
        ' The horizontal DPI alone decides the font change, and the range is strictly between 100
        ' and 125. For example, 120 resizes the fonts, while 96 and 125 leave the form as
        ' designed.
        Using objGraphics As Graphics = Me.CreateGraphics
            intWidth = CInt(objGraphics.DpiX)
            intHeight = CInt(objGraphics.DpiY)
        End Using

        If intWidth > 100 And intWidth < 125 Then
            Dim lst As New List(Of String)
            Dim obj As New FontResize()
            FontResize.ChangeFontSize(Me, lst)
        End If
    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPricelist.SelectedIndexChanged
        BindPriceListByDate()
    End Sub

    ''' <summary>
    ''' Clears the combo text, then reads every dated period of the pricelist named in
    ''' cboPricelist.Text, ordered by start date. Each period is bound as a PriceListByDate with
    ''' uidPriceBasedID as the value and a readable date range as the display text.
    ''' </summary>
    Private Sub BindPriceListByDate()
        Try
            Dim priceListByDate As New List(Of PriceListByDate)()
            Dim item As New PriceListByDate()
            cboPricelistByDate.Text = String.Empty
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cm As New SqlClient.SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQstrPricelist order by dteStartDate", cn)
            cm.Parameters.AddWithValue("@SQstrPricelist", cboPricelist.Text)
            Using dr = cm.ExecuteReader()
                While dr.Read()
                    ' A fresh object for each row keeps each list entry distinct, rather than
                    ' adding the same instance repeatedly.
                    item = New PriceListByDate()
                    item.uidPriceBasedID = Convert.ToString(dr(0))
                    ' The strPricelist field holds the display label here, not a pricelist name.
                    ' Both dates are formatted as two-digit day, abbreviated month and two-digit
                    ' year, joined by " - ".
                    item.strPricelist = Convert.ToDateTime(dr(1)).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(dr(2)).ToString("dd-MMM-yy")
                    priceListByDate.Add(item)
                End While
                dr.Close()
            End Using
            ' Binding a new list replaces the periods of the previously selected pricelist. The
            ' display and value members name the two PriceListByDate fields filled above.
            cboPricelistByDate.DataSource = priceListByDate
            cboPricelistByDate.DisplayMember = "strPricelist"
            cboPricelistByDate.ValueMember = "uidPriceBasedID"

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' The close has its own Try, so a failure while closing cannot replace the error
            ' already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames from tblCustomers according to the search or selected mode, the inactive
    ''' checkbox and the user's category rights. Every row is sorted by customer name.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Search mode needs more than two characters. For example, "ab" leaves the list
                ' empty, while "abc" matches %abc% anywhere in the name or the description.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cm.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cm.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If
                    cm.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    ' Exit Sub inside Try still runs Finally, so the cleared list is ended, OK is
                    ' re-evaluated and the connection is closed.
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cm.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else
                    cm.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                End If
            End If
            ' Outside BPTools mode, only customers in permitted categories are listed. A category
            ' with no rows in tblCustomerCatSec is open to everyone, and one with rows is listed
            ' only when a row names the current user. The WHERE or AND choice depends on the text
            ' so far: the search and active-only queries already contain " WHERE ", and the
            ' all-customers query does not.
            If MainForm.blnBPToolsMode = False Then
                cm.CommandText &= IIf(cm.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If
            cm.CommandText &= " ORDER BY strCustName"


            Using dr = cm.ExecuteReader()
                While dr.Read()
                    ' The customer name becomes the item text, which lvwNames_SelectedIndexChanged
                    ' later uses for its lookup, and the description goes into the first subitem.
                    lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The checked item option picks the source. All, Item, Service and Buyout read active tblInv
    ''' rows with bitOtherCmp = 0, narrowed by intType. Category reads tblInvCat. Each branch
    ''' applies the same category-rights filter through tblInvCatSec, and the part queries sort by
    ''' description or part number according to PL_InvSortDescription.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            Dim strSQ As String = ""

            ' All takes every active inventory type except intType 5, while the later branches
            ' each take a single intType.
            If optAllItems.Checked Then
                strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                If MainForm.blnBPToolsMode = False Then
                    ' Every inventory query already contains " WHERE ", so this branch always
                    ' appends with AND.
                    strSQ &= IIf(strSQ.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQ = strSQ & " ORDER BY strPartNumber"
                Else
                    strSQ = strSQ & " ORDER BY strDesc"
                End If
            ElseIf optCategory.Checked Then
                ' chkInactiveItems affects only this category query, since the part queries always
                ' filter on bitInactive = 0. That matches the part-based option handlers hiding
                ' the checkbox. The category query has no ORDER BY.
                If Not chkInactiveItems.Checked Then
                    strSQ = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                Else
                    strSQ = "SELECT strCategory, strDesc FROM tblInvCat"
                End If
                If MainForm.blnBPToolsMode = False Then
                    strSQ &= IIf(strSQ.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
            ElseIf optItem.Checked Then
                strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                If MainForm.blnBPToolsMode = False Then
                    strSQ &= IIf(strSQ.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQ = strSQ & " ORDER BY strPartNumber"
                Else
                    strSQ = strSQ & " ORDER BY strDesc"
                End If
            ElseIf optService.Checked Then
                strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                If MainForm.blnBPToolsMode = False Then
                    strSQ &= IIf(strSQ.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQ = strSQ & " ORDER BY strPartNumber"
                Else
                    strSQ = strSQ & " ORDER BY strDesc"
                End If
            ElseIf optBuyout.Checked Then
                strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 11) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                If MainForm.blnBPToolsMode = False Then
                    strSQ &= IIf(strSQ.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQ = strSQ & " ORDER BY strPartNumber"
                Else
                    strSQ = strSQ & " ORDER BY strDesc"
                End If
            End If
            cm.CommandText = strSQ
            Using dr = cm.ExecuteReader()
                While dr.Read()
                    ' The code (a part number or a category) becomes the item text and its
                    ' description the subitem. The third column of the part queries is not shown.
                    lvwItems.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using


        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Selected items are counted only when not every item is selected, so a full selection counts
    ''' as 0 and always passes. For example, with 3000 items, selecting all gives 0 and closes the
    ''' dialog, 2100 selected is refused and 2099 is accepted. Customer selections are not counted.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim RecCount As Long
        RecCount = 0
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            RecCount = RecCount + lvwItems.SelectedItems.Count
        End If
        If RecCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every row is already selected it deselects them all, and otherwise it
    ''' selects them all. Selecting each row raises SelectedIndexChanged and calls GoodToGo each
    ''' time, and the final call settles the OK state.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each lvwRow As ListViewItem In lvwItems.Items
                lvwRow.Selected = False
            Next
        Else
            For Each lvwRow As ListViewItem In lvwItems.Items
                lvwRow.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        ' GoodToGo runs before the lookup, so the OK state follows the selection even if the query
        ' below throws.
        GoodToGo()

        If lvwNames IsNot Nothing AndAlso lvwNames.SelectedItems.Count > 0 Then
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only the first selected customer is looked up, with PL_ReportTimeout as the command
            ' timeout.
            Dim cm As New SqlClient.SqlCommand("SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQCustName", cn) With {.CommandTimeout = PL_ReportTimeout}
            cm.Parameters.AddWithValue("@SQCustName", lvwNames.SelectedItems(0).Text)

            ' Convert.ToString turns a missing row (Nothing) or a null column into an empty
            ' string. FindStringExact then returns -1 when no pricelist matches, which clears the
            ' combo selection.
            Dim pricelist As String = Convert.ToString(cm.ExecuteScalar())

            ' When the index actually changes, cboPricelist_SelectedIndexChanged runs
            ' BindPriceListByDate, which closes cn in its Finally block.
            cboPricelist.SelectedIndex = cboPricelist.FindStringExact(pricelist)
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one customer and at least one item or category are
    ''' selected. Each failed check disables it and stops.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwNames.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        Me.OK_Button.Enabled = True
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box accepts input only in search mode. Only the option that becomes checked
        ' refreshes, so switching modes runs one query, not two.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then RefreshFormItems()
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        ' The inactive checkbox is hidden for part-based options, because their queries always
        ' exclude inactive rows.
        chkInactiveItems.Visible = Not optItem.Checked
        If optItem.Checked Then RefreshFormItems()
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles optService.CheckedChanged
        chkInactiveItems.Visible = Not optService.Checked
        If optService.Checked Then RefreshFormItems()
    End Sub


    Private Sub optBuyout_CheckedChanged(sender As Object, e As EventArgs) Handles optBuyout.CheckedChanged
        chkInactiveItems.Visible = Not optBuyout.Checked
        If optBuyout.Checked Then RefreshFormItems()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles optBuyout.CheckedChanged

    End Sub

    Private Sub optAllItems_CheckedChanged(sender As Object, e As EventArgs) Handles optAllItems.CheckedChanged
        ' Hidden for All for the same reason: its query always filters on bitInactive = 0.
        chkInactiveItems.Visible = Not optAllItems.Checked
        If optAllItems.Checked Then RefreshFormItems()
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles lvwItems.DoubleClick, _
                                                                                      lvwNames.DoubleClick

        ' A double-click on either list acts as OK only when OK is enabled, so it goes through the
        ' same selection-limit check.
        If Me.OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If

    End Sub
End Class
End Namespace
