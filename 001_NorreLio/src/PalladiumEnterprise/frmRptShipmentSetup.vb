' Dialog for choosing shipment report options: a date range, summary or detail output, and
' customers or delivery routes picked from a list. Changing the customer/route option, the search
' text or the inactive checkbox reloads the list through RefreshForm. Every reload and every
' selection change ends in GoodToGo, which enables OK only while at least one item is selected.
' RefreshForm opens the shared connection for each query and closes it again in its Finally block.
Option Explicit On

Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptShipmentSetup

  Private Sub frmRptShipmentSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.gbxFilter.Text = PL_NameCustomer & " / Delivery Route"
    Me.optCustomer.Text = PL_NameCustomer

    ' Defaults are applied only while neither summary nor detail is checked, so choices already
    ' made on this form are kept.
    If Not Me.optSummary.Checked And Not Me.optDetail.Checked Then
      Me.dtpStart.Value = mSysVariables.dteSessionDate
      Me.dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
      Me.dtpFinish.Value = mSysVariables.dteSessionDate
      Me.dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

      Me.optSummary.Checked = True
      ' If optCustomer was not already checked, this raises its CheckedChanged handler, which
      ' clears the search and fills the list with customers.
      Me.optCustomer.Checked = True
    End If
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Both values are compared as full DateTime values and equal values pass; for example, a start
    ' of 5 March and a finish of 4 March shows the message and leaves the dialog open.
    If Me.dtpStart.Value > Me.dtpFinish.Value Then
      MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Else
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
    RefreshForm()
  End Sub

  Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAll.Click
    If Me.lvwFilter.Items.Count = 0 Then
      Exit Sub
    End If

    Dim lvt As ListViewItem

    ' Acts as a toggle: when every item is already selected all are cleared, otherwise all are
    ' selected, so 3 of 5 selected becomes 5 of 5.
    If Me.lvwFilter.SelectedItems.Count = Me.lvwFilter.Items.Count Then
      For Each lvt In Me.lvwFilter.Items
        lvt.Selected = False
      Next
    Else
      For Each lvt In Me.lvwFilter.Items
        lvt.Selected = True
      Next
      Me.lvwFilter.Focus()
    End If

    GoodToGo()
  End Sub

  Private Sub lvwFilter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwFilter.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    RefreshForm()
  End Sub

  Private Sub optCustomer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optCustomer.CheckedChanged, optDelRoute.CheckedChanged
    ' The same handler serves both option buttons; if the search box held text, clearing it also
    ' raises TextChanged, which calls RefreshForm.
    Me.txtSearch.Text = ""
    RefreshForm()
  End Sub

  Private Sub RefreshForm()
    Try
      ' The shared connection is opened on demand here and closed in the Finally block.
      If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

      Dim cmdThis As New SqlCommand

      With cmdThis
        .Connection = mSystemVariables.cn

        Me.lvwFilter.BeginUpdate()
        ' Clearing the items also drops any selection, so GoodToGo in Finally disables OK until
        ' the user selects again.
        Me.lvwFilter.Items.Clear()

        If Me.optCustomer.Checked = True Then
          ' Searching starts at three characters: "ab" lists every row, while "abc" matches rows
          ' whose code or description contains "abc".
          If Len(Me.txtSearch.Text) > 2 Then
            If Me.chkInactive.Checked Then
              cmdThis.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
            Else
              cmdThis.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
            End If
            cmdThis.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
          Else
            If Me.chkInactive.Checked Then
              cmdThis.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
            Else
              cmdThis.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
            End If
          End If

          'Security Category exclusions
          If mSystemVariables.MainForm.blnBPToolsMode = False Then
            ' When not in BP tools mode, the category filter is joined with AND if a WHERE clause
            ' already exists, otherwise with WHERE. A customer is kept when its category has no
            ' rows in tblCustomerCatSec, or when one of those rows names the current user.
            cmdThis.CommandText &= IIf(cmdThis.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN " & _
                    "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                    "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
            cmdThis.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
          End If

          ' ORDER BY is appended only after every WHERE condition has been added.
          cmdThis.CommandText &= " ORDER BY strCustName"
        Else
          If Len(Me.txtSearch.Text) > 2 Then
            If Me.chkInactive.Checked Then
              cmdThis.CommandText = "SELECT strDelRouteCode, strDelRouteDesc FROM tblDeliveryRoutes WHERE (strDelRouteCode LIKE @SQSearchBy OR strDelRouteDesc LIKE @SQSearchBy)"
            Else
              cmdThis.CommandText = "SELECT strDelRouteCode, strDelRouteDesc FROM tblDeliveryRoutes WHERE bitInactive = 0 AND (strDelRouteCode LIKE @SQSearchBy OR strDelRouteDesc LIKE @SQSearchBy)"
            End If
            cmdThis.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
          Else
            If Me.chkInactive.Checked Then
              cmdThis.CommandText = "SELECT strDelRouteCode, strDelRouteDesc FROM tblDeliveryRoutes"
            Else
              cmdThis.CommandText = "SELECT strDelRouteCode, strDelRouteDesc FROM tblDeliveryRoutes WHERE bitInactive = 0"
            End If
          End If

          cmdThis.CommandText &= " ORDER BY strDelRouteCode"
        End If

        Using rdrThis As SqlDataReader = .ExecuteReader
          Do While rdrThis.Read
            ' Column 0 becomes the item text and column 1 its first subitem, matching the two
            ' columns each query selects.
            Me.lvwFilter.Items.Add(CStr(rdrThis.Item(0))).SubItems.Add(CStr(rdrThis.Item(1)))
          Loop

          rdrThis.Close()
        End Using
      End With
    Catch ex As Exception
      ' Any failure, from opening the connection to reading rows, is reported through the shared
      ' error dialog rather than raised to the caller.
      mSystemVariables.ErrorDialog.Show(ex, Me, False)
    Finally
      Me.lvwFilter.EndUpdate()
      GoodToGo()

      Try
        ' Errors while closing are swallowed, so that cleanup cannot raise a second exception.
        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
      Catch
      End Try
    End Try
  End Sub

  ''' <summary>
  ''' Enables OK only while at least one list item is selected.
  ''' </summary>
  Private Sub GoodToGo()
    If Me.lvwFilter.SelectedItems.Count = 0 Then
      OK_Button.Enabled = False
    Else
      OK_Button.Enabled = True
    End If
  End Sub

End Class
End Namespace
