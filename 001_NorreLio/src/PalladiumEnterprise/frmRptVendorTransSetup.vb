' Dialog that collects a date range and a set of vendors for a vendor transactions report. On load
' it labels the controls with the configured vendor term and limits both date pickers to the
' current year end. RefreshForm fills the list from the database, using the search option, the
' inactive checkbox and per-user category security. GoodToGo then enables OK only when there is
' something to report on. OK checks the date order and, in All mode, selects every listed row so
' the selection always reflects the chosen vendors.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.RalleNix
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorTransSetup

   Private Sub frmRptVendorTransSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

      GroupBox2.Text = "Filter " & PL_NameVendors & "s"
      optAll.Text = "All " & PL_NameVendors & "s"
      optSelected.Text = "Selected " & PL_NameVendors & "s"
      Me.Text = PL_NameVendors & " Transactions"

      dtpFrom.Value = mSysVariables.dteSessionDate
      dtpFrom.MaxDate = mSysVariables.dteCurrentYearEnds
      dtpTo.Value = mSysVariables.dteSessionDate
      dtpTo.MaxDate = mSysVariables.dteCurrentYearEnds

      ' If this changes the checked state, optSelected_CheckedChanged runs RefreshForm, which
      ' fills the list for the first display.
      optSelected.Checked = True

      If PL_MulticurrencyEnabled = False Then
         chkShowForeign.Checked = False
         chkShowForeign.Visible = False
      End If

      Dim intCurrentDPI As Integer
      Using graphics = Me.CreateGraphics()
         intCurrentDPI = CInt(graphics.DpiX)	'Of course X and Y are the same at 96 or 120 
         Dim dpiY As Integer = CInt(graphics.DpiY)	'units are dots or pixels per inch 
      End Using
      ' Only 101 to 124 DPI triggers the font resize: 120 DPI (125% scaling) qualifies, while 96
      ' and 144 do not.
      If intCurrentDPI > 100 And intCurrentDPI < 125 Then
         Dim prevent As New List(Of String)
         Dim Resize As New FontResize
         Resize.ChangeFontSize(Me, prevent)
      End If

   End Sub
   Private Sub RefreshForm()

      Try

         ' The connection is shared with other code; it is opened here if needed and closed again
         ' in the Finally block whatever happens.
         If cn.State <> ConnectionState.Open Then cn.Open()
         Dim cmd As New SqlClient.SqlCommand

         cmd.Connection = cn

         Me.lvwNames.BeginUpdate()

         Me.lvwNames.Items.Clear()

         If optSearch.Checked = True Then

            ' Searching needs at least three characters. With fewer, the list is left empty, and
            ' the Finally block's GoodToGo disables OK because nothing can be selected.
            If Len(Me.txtSearch.Text) > 2 Then

               If chkInactive.Checked = True Then
                  cmd.CommandText = "SELECT strVendName, strVendDesc " & _
                   "FROM tblVendors " & _
                   "WHERE (strVendName LIKE @SQSearchBy OR " & _
                   "strVendDesc LIKE @SQSearchBy)"
                  ' The wildcards on both sides match the text anywhere in the name or
                  ' description, and the parameter keeps the user's text out of the SQL string.
                  cmd.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
               Else
                  cmd.CommandText = "SELECT strVendName, strVendDesc " & _
                   "FROM tblVendors " & _
                   "WHERE bitInactive = 0 AND (strVendName LIKE @SQSearchBy OR " & _
                   "strVendDesc LIKE @SQSearchBy)"
                  cmd.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
               End If

            Else
               Exit Sub
            End If

         Else

            If chkInactive.Checked = True Then
               cmd.CommandText = "SELECT strVendName, strVendDesc " & _
                "FROM tblVendors"
            Else
               cmd.CommandText = "SELECT strVendName, strVendDesc " & _
                "FROM tblVendors WHERE bitInactive = 0"
            End If

         End If

         ' Outside BP tools mode, a vendor is kept only if its category has no rows in
         ' tblVendorCatSec (unrestricted) or has a row for the current user. AND or WHERE is
         ' chosen by whether a filter already exists, so "FROM tblVendors" becomes "FROM
         ' tblVendors WHERE strVendCategory IN (...)".
         If mSystemVariables.MainForm.blnBPToolsMode = False Then
            cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & _
                              " strVendCategory IN (" & _
                              "SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec " & _
                              "ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE " & _
                              "ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec " & _
                              "WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR " & _
                              "(ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE " & _
                              "tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND " & _
                              "tblVendorCatSec.strUserName = @SQUserName))"
            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
         End If

         ' The ordering must be appended last, after every filter clause.
         cmd.CommandText &= " ORDER BY strVendName"

         Using cmdReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
            While cmdReader.Read

               ' Column 0 (the name) becomes the item text, and column 1 (the description) becomes
               ' its first subitem.
               Me.lvwNames.Items.Add(CStr(cmdReader(0))).SubItems.Add(CStr(cmdReader(1)))

            End While
            cmdReader.Close()
         End Using

         Exit Sub

      Catch ex As Exception

         ' On error, the list keeps any rows already added before the failure.
         ErrorDialog.Show(ex, Me, False)

      Finally
         Me.lvwNames.EndUpdate()
         GoodToGo()
         ' Errors while closing are swallowed so that cleanup cannot raise a second error dialog.
         Try
            If cn.State <> ConnectionState.Closed Then cn.Close()
         Catch ex As Exception
         End Try
      End Try

   End Sub

   Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

      If dtpFrom.Value > dtpTo.Value Then
         MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End If

      ' In All mode the list is disabled, so selecting every row here is the only way the
      ' selection comes to cover all listed vendors.
      If optAll.Checked = True Then
         For Each item As ListViewItem In lvwNames.Items
            item.Selected = True
         Next
      End If


      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()

   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged

      RefreshForm()

   End Sub

   Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click

      If Me.lvwNames.Items.Count = 0 Then Exit Sub

      ' Toggles the selection: with 5 rows and 3 selected it selects all 5, and with 5 of 5
      ' selected it clears them.
      If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then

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

   Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.SelectedIndexChanged

      GoodToGo()

   End Sub

   ''' <summary>
   ''' In All mode, OK is enabled even when the list is empty; otherwise at least one selected row
   ''' is required.
   ''' </summary>
   Private Sub GoodToGo()

      If optAll.Checked = False Then

         If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
         Else
            OK_Button.Enabled = True
         End If

      Else

         OK_Button.Enabled = True

      End If

   End Sub

   Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSearch.CheckedChanged

      txtSearch.Enabled = optSearch.Checked
      ' The refresh runs only when the option becomes checked, because unchecking a radio button
      ' fires this handler too.
      If optSearch.Checked = True Then RefreshForm()

   End Sub

   Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAll.CheckedChanged

      ' The refresh in All mode reloads the full list without the search filter, so that OK can
      ' select every row.
      If optAll.Checked = True Then
         lvwNames.Enabled = False
         cmdSelectAll.Enabled = False
         RefreshForm()
      Else
         lvwNames.Enabled = True
         cmdSelectAll.Enabled = True
      End If

   End Sub

   Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSelected.CheckedChanged

      If optSelected.Checked = True Then RefreshForm()

   End Sub

   Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactive.CheckedChanged

      RefreshForm()

   End Sub

   Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.DoubleClick
      ' Optimize usability.
      If OK_Button.Enabled Then Call OK_Button_Click(sender, e)
   End Sub

End Class
End Namespace
