' Sets up a vendor accrual report: an as-at date capped at the current year end, and a choice of
' all records or a selection from a list filled from the vendor or inventory tables. The option
' buttons, the inactive checkbox and the search box each call RefreshForm. RefreshForm rebuilds
' the query, refills the list and then calls GoodToGo, which decides whether OK is enabled. OK
' closes the dialog with DialogResult.OK only when the number of selected entries passes the
' selection limit check.
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports NorreLio.SharedCode.CSharp

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorAccrualSetup
    ''' <summary>
    ''' Set to True only for the span of a select-all or clear-all pass in cmdSelectAll_Click, then
    ''' reset.
    ''' </summary>
    Private blnVendorSelectAll As Boolean = False

    Private Sub frmRptVendorAccrualSetup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = PL_NameVendors & " Accrual"
        Me.GroupBox3.Text = "Filter"
        Me.optAll.Text = "All"
        Me.optSelected.Text = "Selected"
        Me.optByVendor.Text = $"By {PL_NameVendors}"

        ' The date defaults to the session date, and MaxDate stops the user from picking a date
        ' past the current year end.
        Me.dtpAsAt.Value = dteSessionDate
        Me.dtpAsAt.MaxDate = dteCurrentYearEnds
        Me.optAll.Checked = True
        ' Setting optAll.Checked raises its handler, which also refreshes, but only if the value
        ' changes; this explicit call loads the list when optAll was already checked and no event
        ' fired.
        RefreshForm()

        '---- Form Size
        Dim intDPI As Integer
        Dim intDPIY As Integer

        Using newGraphics As Graphics = CreateGraphics()
            intDPI = newGraphics.DpiX
            intDPIY = newGraphics.DpiY
        End Using

        ' Font resizing runs only when horizontal DPI is strictly between 100 and 125, for example
        ' 120; at 96 or 144 the form is left as designed.
        If (100 < intDPI) And (125 > intDPI) Then
            ' New Size Coding
            ' Resize the Form
            Dim FontLocList As New List(Of String)

            Dim FontResizer As New FontResize
            FontResizer.ChangeFontSize(Me, FontLocList)
        End If

    End Sub

    ''' <summary>
    ''' Opens the connection if needed and always closes it in Finally, and pairs BeginUpdate with
    ''' EndUpdate there so the list is not left frozen after an error. When neither optByVendor nor
    ''' optByItem is checked, the list is only cleared.
    ''' </summary>
    Private Sub RefreshForm()
        Dim Command As SqlClient.SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optByVendor.Checked Then
                Command = New SqlClient.SqlCommand
                Command.Connection = cn
                If optSearch.Checked Then
                    ' Search applies only from three characters on; shorter text, such as "ab",
                    ' lists every row the inactive filter allows.
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE (strVendName LIKE @SQSearchBy OR strVendDesc LIKE @SQSearchBy)"
                        Else
                            Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE bitInactive = 0 AND (strVendName LIKE @SQSearchBy OR strVendDesc LIKE @SQSearchBy)"
                        End If
                        ' The term is wrapped in % and passed as a parameter, so "acme" matches
                        ' any name or description containing it; % or _ typed by the user still
                        ' act as LIKE wildcards.
                        Command.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        If chkInactive.Checked Then
                            Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors"
                        Else
                            Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE bitInactive = 0"
                        End If
                    End If
                Else
                    If chkInactive.Checked Then
                        Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors"
                    Else
                        Command.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE bitInactive = 0"
                    End If
                End If

                ' Outside BP tools mode, vendors are limited by category security. A category with
                ' no rows in tblVendorCatSec is open to everyone, and one with rows is open only
                ' when a row names the current user. The clause is joined with AND if a WHERE
                ' already exists, otherwise with WHERE.
                If MainForm.blnBPToolsMode = False Then
                    Command.CommandText += IIf(Command.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                    Command.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' ORDER BY is appended last because it must follow any WHERE clause added above.
                Command.CommandText += " ORDER BY strVendName"

                Using Reader As SqlClient.SqlDataReader = Command.ExecuteReader
                    While Reader.Read
                        lvwNames.Items.Add(CStr(Reader(0))).SubItems.Add(CStr(Reader(1)))
                    End While
                    Reader.Close()
                End Using
            ElseIf optByItem.Checked Then
                Command = New SqlClient.SqlCommand
                Command.Connection = cn
                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            ' Inventory queries always exclude bitOtherCmp rows, carry their own
                            ' ORDER BY and have no category security filter.
                            Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE (strPartNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                        Else
                            Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND tblInv.bitOtherCmp = 0 AND (strPartNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY strPartNumber"
                        End If
                        Command.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        If chkInactive.Checked Then
                            Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                        Else
                            Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                        End If
                    End If
                Else
                    If chkInactive.Checked Then
                        Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                    Else
                        Command.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                    End If
                End If

                Using Reader As SqlClient.SqlDataReader = Command.ExecuteReader
                    While Reader.Read
                        lvwNames.Items.Add(CStr(Reader(0))).SubItems.Add(CStr(Reader(1)))
                    End While
                    Reader.Close()
                End Using
            End If

            ' Clearing the list drops the selection, so the OK state is recomputed after every
            ' reload.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                ' A failure while closing is swallowed so it cannot replace an error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only a partial selection is counted; when every item is selected the count stays zero,
        ' so Select All passes the limit.
        Dim lngMaxNumberOfAccounts As Long = 0

        '--- Check if the Selection Limit is Exceeded
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            lngMaxNumberOfAccounts += lvwNames.SelectedItems.Count
        End If
        ' With 2500 items, selecting all 2500 passes, 2100 of them is blocked and 2099 passes.
        If lngMaxNumberOfAccounts >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        blnVendorSelectAll = True
        ' Acts as a toggle: if every item is already selected it clears them all, otherwise it
        ' selects all and focuses the list so the highlight shows.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each listItem As ListViewItem In lvwNames.Items
                listItem.Selected = False
            Next listItem
        Else
            For Each listItem As ListViewItem In lvwNames.Items
                listItem.Selected = True
            Next listItem
            lvwNames.Focus()
        End If

        ' Each Selected change already raises SelectedIndexChanged; this final call covers the
        ' clear-all path and settles the OK state.
        GoodToGo()
        blnVendorSelectAll = False
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled only when nothing is selected and "All" is not chosen, so with optAll it
        ' stays enabled even for an empty list.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only while optSearch is on, and the list reloads only when it
        ' turns on.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        ' Checking All disables the list and Select All; unchecking re-enables them without
        ' reloading, since optSelected's handler does the reload.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub optByVendor_CheckedChanged(sender As Object, e As EventArgs) Handles optByVendor.CheckedChanged
        ' Clearing a non-empty search box raises TextChanged, which also refreshes, so the list
        ' can load twice here.
        txtSearch.Text = ""
        RefreshForm()
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' Double-click acts as OK only when OK is enabled, so the same selection limit check
        ' applies.
        If OK_Button.Enabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub

End Class
End Namespace
