' Sets up a report dialog that collects a date range, options and one or more selected entries
' from a list. Loading the form sets default dates and options; checking a mode option (account
' sets, asset accounts, categories, type 1 rows, type 4 rows or all non-type-5 rows) clears the
' search box and calls RefreshFormItems. RefreshFormItems rebuilds the list view from one
' parameterised SQL query, filtered by the inactive checkbox and the search text. Each change to
' the selection goes through GoodToGo, which enables OK only while at least one row is selected.
' OK closes with an OK result only when the start date is not after the finish date.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvTransSetup

  Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Defaults apply only while neither summary nor detail is checked, so a summary or detail
    ' choice already made on the form is kept as it is.
    If optSummary.Checked = False And optDetail.Checked = False Then
      dtpStart.Value = mSysVariables.dteSessionDate
      dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
      dtpFinish.Value = mSysVariables.dteSessionDate
      dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
      optSummary.Checked = True
      ' If assets was not already checked, checking it raises optAssets_CheckedChanged, which
      ' fills the list with asset accounts while the form loads.
      optAssets.Checked = True
      optActiveItems.Checked = True
    End If

    ' DPI and Resize form
    Dim xDpi As Integer
    Dim yDpi As Integer
    ' The DPI values are read from a graphics object for this form, and the Using block disposes
    ' that object right after the read.
    Using g As Graphics = Me.CreateGraphics
      xDpi = g.DpiX
      yDpi = g.DpiY
    End Using
    ' The bounds are strict, so 120 DPI triggers the font change while 96 DPI and 144 DPI do not.
    If xDpi > 100 And xDpi < 125 Then    ' needs resizing for this
      Dim List As New List(Of String)
      Dim newFont As New FontResize
      newFont.ChangeFontSize(Me, List)
    End If
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Only a start strictly later than the finish is rejected, so equal dates pass; after the
    ' warning the dialog stays open for correction.
    If dtpStart.Value > dtpFinish.Value Then
      MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else
      DialogResult = System.Windows.Forms.DialogResult.OK
      Close()
    End If
  End Sub
  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    DialogResult = System.Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' In the three inventory modes the active/all buttons are disabled, so this keeps them in step
  ''' with the checkbox: checked selects all, unchecked selects active. Every mode then reloads the
  ''' list.
  ''' </summary>
  Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
    If optItem.Checked = True Or optService.Checked = True Or optAll.Checked Then
      optAllItems.Checked = chkInactiveItems.Checked
      optActiveItems.Checked = Not chkInactiveItems.Checked
    End If
    RefreshFormItems()
  End Sub
  Private Sub RefreshFormItems()
    Try
      ' The Finally block closes the connection even if it was already open on entry, so cn is
      ' left closed after every refresh.
      If cn.State <> ConnectionState.Open Then cn.Open()
      ' BeginUpdate is paired with EndUpdate in Finally, so the list repaints even when the query
      ' fails.
      lvwItems.BeginUpdate()
      lvwItems.Items.Clear()

      Dim SQ As New SqlCommand
      SQ.Connection = cn

      ' If no mode option is checked, the CommandText stays empty and ExecuteReader throws, which
      ' lands in the error dialog below.
      Dim SQstr As String = ""
      ' Account set 
      If optAcctSets.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          ' Base clauses end in a space so that an appended AND or ORDER BY joins correctly. The
          ' search clause ends in ")", so ORDER BY can follow it directly.
          SQstr = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnBuyout = 0) "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          SQstr = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnBuyout = 0) "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        SQstr &= "ORDER BY strAcctSet"
        ' Assets
      ElseIf optAssets.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          ' Lists accounts with bitInventory = 1, excluding any number used as intGLAsset by an
          ' account set with blnBuyout = 1.
          SQstr = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1)) "
          If txtSearch.Text.Length > 0 Then
            ' LIKE on the integer column compares its text form, so a search for 12 matches both
            ' 1200 and 3125.
            SQstr &= "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          SQstr = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1)) "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        SQstr &= "ORDER BY intGLNumber"

      ElseIf optCategory.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          SQstr = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          ' With inactives included and no search text, this query has no WHERE clause at all,
          ' which the " WHERE " test below relies on.
          SQstr = "SELECT strCategory, strDesc FROM tblInvCat "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        ' Outside BP tools mode, rows are limited to categories that have no tblInvCatSec rows, or
        ' whose joined tblInvCatSec row names the current user.
        If mSystemVariables.MainForm.blnBPToolsMode = False Then
          ' The test looks for " WHERE " with spaces around it. Plain "FROM tblInvCat " gets "
          ' WHERE strCategory IN (...)"; a query that already filters gets " AND strCategory IN
          ' (...)".
          SQstr &= IIf(SQstr.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory " &
          "FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
          "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
          ' @SQUserName is added only in this branch, which is the only place the SQL refers to
          ' it.
          SQ.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        SQstr &= "ORDER BY strCategory"

      ElseIf optItem.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          ' Type 1 rows with bitOtherCmp = 0; intType is also selected but only the first two
          ' columns reach the list.
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        If mSystemVariables.MainForm.blnBPToolsMode = False Then
          SQstr &= IIf(SQstr.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory " &
          "FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
          "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
          SQ.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        ' These ORDER BY clauses start with a space, and the user-restriction clause or the search
        ' clause ends in ")", so either join works.
        If mSystemVariables.PL_InvSortDescription = False Then
          SQstr &= " ORDER BY strPartNumber"
        Else
          SQstr &= " ORDER BY strDesc"
        End If
      ElseIf optService.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          ' Same as the type 1 branch, but for intType = 4.
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        If mSystemVariables.MainForm.blnBPToolsMode = False Then
          SQstr &= IIf(SQstr.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory " &
          "FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
          "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
          SQ.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        If mSystemVariables.PL_InvSortDescription = False Then
          SQstr &= " ORDER BY strPartNumber"
        Else
          SQstr &= " ORDER BY strDesc"
        End If
      ElseIf optAll.Checked Then
        If chkInactiveItems.Checked = False Then        ' no inactives
          ' Includes every intType except 5, still limited to bitOtherCmp = 0.
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        Else
          SQstr = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0 "
          If txtSearch.Text.Length > 0 Then
            SQstr &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
            SQ.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
          End If
        End If
        If mSystemVariables.MainForm.blnBPToolsMode = False Then
          SQstr &= IIf(SQstr.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory " &
          "FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
          "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
          SQ.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
        End If
        If mSystemVariables.PL_InvSortDescription = False Then
          SQstr &= " ORDER BY strPartNumber"
        Else
          SQstr &= " ORDER BY strDesc"
        End If
      End If

      SQ.CommandText = SQstr
      ' CStr turns an integer GL number into text. A DBNull in either column throws
      ' InvalidCastException, which ends the fill and shows the error dialog.
      Using DR As SqlDataReader = SQ.ExecuteReader
        While DR.Read
          lvwItems.Items.Add(CStr(DR(0))).SubItems.Add(CStr(DR(1)))
        End While
        DR.Close()
      End Using
      ' The list was cleared above, so nothing is selected after a reload and this disables OK
      ' until the user picks a row.
      GoodToGo()

    Catch ex As Exception
      ' Any failure in opening the connection, building the query or reading is reported here
      ' instead of closing the form.
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      lvwItems.EndUpdate()
      ' Errors from Close are swallowed so that the Finally block itself cannot throw.
      Try : If cn.State <> ConnectionState.Closed Then cn.Close()
      Catch : End Try
    End Try
  End Sub
  ''' <summary>
  ''' Works as a toggle: with 5 rows and 3 selected it selects all 5; with all 5 selected it clears
  ''' the selection.
  ''' </summary>
  Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
    If lvwItems.Items.Count = 0 Then Exit Sub
    If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
      For Each Item As ListViewItem In lvwItems.Items
        Item.Selected = False
      Next
    Else
      For Each Item As ListViewItem In lvwItems.Items
        Item.Selected = True
      Next
      lvwItems.Focus()
    End If
    ' Each Selected change already raises SelectedIndexChanged; this final call makes sure the OK
    ' state matches the result.
    GoodToGo()
  End Sub
  Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
    GoodToGo()
  End Sub
  ''' <summary>
  ''' Through the button, OK_Button_Click can run only with at least one row selected.
  ''' </summary>
  Private Sub GoodToGo()
    If lvwItems.SelectedItems.Count = 0 Then
      OK_Button.Enabled = False
    Else
      OK_Button.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Account set, asset and category modes enable all three active/inactive buttons. If the search
  ''' box held text, clearing it raises TextChanged, which reloads the list once more before the
  ''' explicit refresh.
  ''' </summary>
  Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
    If optAssets.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = True    ' if selecting assets then can specify active, inactive or both
      optInactiveItems.Enabled = True
      optAllItems.Enabled = True
      RefreshFormItems()
    End If
  End Sub
  Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
    If optAcctSets.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = True    ' if selecting account sets then can specify active, inactive or both
      optInactiveItems.Enabled = True
      optAllItems.Enabled = True
      RefreshFormItems()
    End If
  End Sub
  Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
    If optCategory.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = True    ' if selecting categories then can specify active, inactive or both
      optInactiveItems.Enabled = True
      optAllItems.Enabled = True
      RefreshFormItems()
    End If
  End Sub
  ''' <summary>
  ''' Item, service and all modes disable the active/inactive/all buttons and set them from the
  ''' inactive checkbox; optInactiveItems is never checked in these modes.
  ''' </summary>
  Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
    If optItem.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = False           ' if selecting specific items then inactives are not allowed
      optInactiveItems.Enabled = False
      optAllItems.Enabled = False
      optActiveItems.Checked = Not chkInactiveItems.Checked
      optAllItems.Checked = chkInactiveItems.Checked
      RefreshFormItems()
    End If
  End Sub
  Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
    If optService.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = False           ' if selecting specific services then inactives are not allowed
      optInactiveItems.Enabled = False
      optAllItems.Enabled = False
      optActiveItems.Checked = Not chkInactiveItems.Checked
      optAllItems.Checked = chkInactiveItems.Checked
      RefreshFormItems()
    End If
  End Sub
  Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
    If optAll.Checked = True Then
      txtSearch.Text = ""
      optActiveItems.Enabled = False           ' can see all items regardless of active or inactive
      optInactiveItems.Enabled = False
      optAllItems.Enabled = False
      optActiveItems.Checked = Not chkInactiveItems.Checked
      optAllItems.Checked = chkInactiveItems.Checked
      RefreshFormItems()
    End If
  End Sub

  ''' <summary>
  ''' Every keystroke runs a new database query and rebuilds the list, which also clears the current
  ''' selection.
  ''' </summary>
  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    RefreshFormItems()
  End Sub
End Class
End Namespace
