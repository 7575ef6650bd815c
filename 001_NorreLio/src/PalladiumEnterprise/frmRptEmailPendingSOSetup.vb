' Setup dialog for a customer open order statement run: it lets the user choose which customers to
' include and how the output is delivered, then closes with OK or Cancel for the caller to act on.
' On load it relabels controls with the configured customer noun, reads the company Outlook
' preference once, fills the customer list and may rescale fonts. RefreshForm rebuilds the list
' from uncleared order documents whenever the filter option, search text or inactive checkbox
' changes. GoodToGo runs after each list or selection change to keep OK enabled only when a choice
' exists. Each query opens the shared connection cn and closes it again in a Finally block.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptEmailPendingSOSetup
    ''' <summary>
    ''' Read once on load from tblCoOpts; the output option handler uses it to decide whether the
    ''' Outlook group box can be used.
    ''' </summary>
    Private blnEmailUsingOutlook As Boolean = False
    Private OptionsForm As frmRptEmailPendingSOSetup

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.GroupBox2.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        Me.optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        Me.optSelected.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"
        Me.optCustDelMethod.Text = mSystemVariables.PL_NameCustomer & " Delivery Method"
        Me.Text = mSystemVariables.PL_NameCustomer & " Open Order Statements"
        SetBlnEmailUsingOutlook()
        RefreshForm()

        'mod for fonts & screen resolution
        Dim iDPI As Integer = 0
        Using gr As Graphics = Me.CreateGraphics
            iDPI = Math.Round(gr.DpiX)
            Dim iDPIy As Integer = Math.Round(gr.DpiY)
        End Using
        'Now call the sub to predict and change the fonts
        If iDPI > 100 And iDPI < 125 Then
            Dim IndianaJones As New List(Of String)
            Dim oFont As New FontResize
            'Call the stub here if there are any special cases that
            'need setting apart from the loop
            FontResize.ChangeFontSize(CObj(Me), IndianaJones)
            'Else, no need to do anything as the fonts are OK.
        End If
    End Sub

    Private Sub SetBlnEmailUsingOutlook()
        'Get the users preference for outlook emailing
        Try
            ' The connection is opened only if it is not already open, and the Finally block below
            ' closes it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT bitSendOutlook FROM tblCoOpts", cn)
            ' ExecuteScalar returns the first column of the first row. No row gives Nothing, which
            ' converts to False. A NULL value fails the Boolean conversion, so control goes to the
            ' Catch and the flag stays False.
            blnEmailUsingOutlook = cmd.ExecuteScalar
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' A failure while closing is swallowed so it cannot hide the original error or
                ' break loading.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops redrawing during the rebuild. EndUpdate sits in the Finally block
            ' so the two stay paired, even when Exit Try or an exception leaves early.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            If optSearch.Checked Then
                ' Search mode needs at least three characters. With fewer, Exit Try leaves the
                ' list cleared and skips GoodToGo, so the OK button keeps its previous state.
                If Len(txtSearch.Text) > 2 Then
                    ' A checked chkInactive drops the tblCustomers.bitInactive = 0 filter. The
                    ' test applies to the ordering customer, not its parent.
                    If chkInactive.Checked Then
                        ' When the customer's parent has the Consolidated print method, the
                        ' parent's name, description and email replace the child's. DISTINCT then
                        ' folds the children into one row. For example, children A and B of
                        ' consolidated parent P give a single row P. With no parent, the LEFT JOIN
                        ' yields NULL, the CASE is not matched, and the customer's own values are
                        ' used.
                        cmd.CommandText = "SELECT DISTINCT " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustName ELSE tblCustomers.strCustName END, " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustDesc ELSE tblCustomers.strCustDesc END, " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strEmailOso ELSE tblCustomers.strEmailOso END " & _
                                           "FROM tblOrderDoc " & _
                                               "INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                               "LEFT JOIN tblCustomers PCUST ON tblCustomers.strParentCust = PCUST.strCustName " & _
                                           "WHERE (intDocType = 1) AND (bitCleared = 0) AND " & _
                                                "(tblCustomers.strCustName LIKE @SQSearchBy OR tblCustomers.strCustDesc LIKE @SQSearchBy)"
                        ' Wildcards on both sides match the text anywhere in the child customer's
                        ' name or description. Matching children can still be shown under their
                        ' consolidated parent's name.
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT DISTINCT " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustName ELSE tblCustomers.strCustName END, " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustDesc ELSE tblCustomers.strCustDesc END, " & _
                                               "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strEmailOso ELSE tblCustomers.strEmailOso END " & _
                                           "FROM tblOrderDoc " & _
                                               "INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                               "LEFT JOIN tblCustomers PCUST ON tblCustomers.strParentCust = PCUST.strCustName " & _
                                           "WHERE (tblCustomers.bitInactive = 0) AND (intDocType = 1) AND (bitCleared = 0) AND " & _
                                                "(tblCustomers.strCustName LIKE @SQSearchBy OR tblCustomers.strCustDesc LIKE @SQSearchBy)"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Try
                End If
            Else
                If chkInactive.Checked Then
                    cmd.CommandText = "SELECT DISTINCT " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustName ELSE tblCustomers.strCustName END, " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustDesc ELSE tblCustomers.strCustDesc END, " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strEmailOso ELSE tblCustomers.strEmailOso END " & _
                                       "FROM tblOrderDoc " & _
                                           "INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                           "LEFT JOIN tblCustomers PCUST ON tblCustomers.strParentCust = PCUST.strCustName " & _
                                       "WHERE (intDocType = 1) AND (bitCleared = 0)"
                Else
                    cmd.CommandText = "SELECT DISTINCT " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustName ELSE tblCustomers.strCustName END, " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustDesc ELSE tblCustomers.strCustDesc END, " & _
                                           "CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strEmailOso ELSE tblCustomers.strEmailOso END " & _
                                       "FROM tblOrderDoc " & _
                                           "INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                           "LEFT JOIN tblCustomers PCUST ON tblCustomers.strParentCust = PCUST.strCustName " & _
                                       "WHERE (tblCustomers.bitInactive = 0) AND (intDocType = 1) AND (bitCleared = 0)"
                End If
            End If
            ' Outside BP tools mode, customers are limited to categories that have no
            ' tblCustomerCatSec rows, or that have a row for the current user. Appending with AND
            ' works because every branch above ends inside a WHERE clause.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                cmd.CommandText += " AND tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If
            ' The ORDER BY repeats the first CASE expression exactly. With SELECT DISTINCT, SQL
            ' Server only accepts ORDER BY items that appear in the select list.
            cmd.CommandText += " ORDER BY CASE WHEN PCUST.intNAPrintMethod = @SQConsolidated THEN PCUST.strCustName ELSE tblCustomers.strCustName END"
            ' @SQConsolidated is used by every branch's CASE expressions, so it is added once
            ' here, just before execution.
            cmd.Parameters.AddWithValue("@SQConsolidated", Palladium.Common.Settings.mEntEnums.PL_NationalAccounts.Consolidated)
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Columns are read by position: 0 is name, 1 is description, 2 is email. A
                    ' NULL in any of them makes CStr throw, which stops filling at that row and
                    ' shows the error dialog.
                    Dim lvi As New ListViewItem(CStr(rdr.Item(0)))
                    lvi.SubItems.Add(CStr(rdr.Item(1)))
                    lvi.SubItems.Add(CStr(rdr.Item(2)))
                    lvwNames.Items.Add(lvi)
                End While
                rdr.Close()
            End Using

            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, _
                                      e As System.EventArgs) _
                         Handles txtSearch.TextChanged
        ' Every keystroke runs a new query. Text shorter than three characters empties the list,
        ' as RefreshForm shows.
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) _
    Handles OK_Button.Click
        ' A specific selection needs at least one highlighted row; the All option does not.
        If Not optAll.Checked AndAlso lvwNames.SelectedItems.Count = 0 Then
            MessageBox.Show(String.Format("Select at least one {0}.", _
                                          mSystemVariables.PL_NameCustomer), Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'If the optAll option is set, select all of the lvwNames
        If optAll.Checked Then
            ' Selecting every row means SelectedItems holds the full list in either mode when the
            ' form closes.
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
        End If

        ' Preview is capped at 10 customers. For example, All with 12 listed rows is refused, and
        ' Selected with exactly 10 rows is allowed.
        If (optAll.Checked And optPreview.Checked And lvwNames.Items.Count > 10) Or _
            (Not optAll.Checked And optPreview.Checked And lvwNames.SelectedItems.Count > 10) Then
            MessageBox.Show(String.Format("Previewing is only allowed on a maximum of 10 {0}s.", _
                                          mSystemVariables.PL_NameCustomer), _
                            Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Setting DialogResult and closing hands control back to the caller; Cancel does the same
        ' with Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs) _
    Handles cmdSelectAll.Click

        'See if any items are there
        If lvwNames.Items.Count = 0 Then Exit Sub

        'Handle the unchecking
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            'If all are selected then unselect them all
            For Each lvi As ListViewItem In lvwNames.Items
                ' Selection works as a toggle: when every row is already selected, the button
                ' clears them all instead.
                lvi.Selected = False
            Next
        Else
            'Else select them all
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
            ' Focus is returned to the list so the new selection shows as highlighted.
            lvwNames.Focus()
        End If

        'Enable the OK button
        GoodToGo()

    End Sub

    Private Sub lvwNames_SelectedIndexChanged( _
        sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled whenever All is chosen. Otherwise it is enabled only while at least one row is
    ''' selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged( _
                        sender As System.Object, _
                        e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is editable only in search mode. CheckedChanged also fires when the
        ' option is cleared, so the refresh runs only on the checked side to avoid a duplicate
        ' query.
        Me.txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged( _
                        sender As System.Object, _
                        e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' With All chosen, the list and the select-all button are disabled so the selection
            ' cannot be changed; OK selects every row itself.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged( _
                        sender As System.Object, _
                        e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            ' The refresh runs only when this option becomes checked, for the same reason as the
            ' search option.
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' A single handler serves all output options, because each change can affect whether the
    ''' Outlook settings apply.
    ''' </summary>
    Private Sub optPrint_CheckedChanged(sender As Object, e As EventArgs) _
                Handles optPrint.CheckedChanged, _
                        optPreview.CheckedChanged, _
                        optPDF.CheckedChanged, _
                        optEmail.CheckedChanged, optCustDelMethod.CheckedChanged
        ' The Outlook group applies only when the output is email or customer delivery method, and
        ' the company preference read on load is set.
        If (optEmail.Checked Or optCustDelMethod.Checked) And blnEmailUsingOutlook = True Then
            gbxOutlook.Enabled = True
        Else
            gbxOutlook.Enabled = False
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(
                                sender As Object,
                                e As EventArgs) _
                            Handles chkInactive.CheckedChanged
        ' Any change to the inactive filter requeries the list.
        RefreshForm()
    End Sub

    Private Sub optSummary_CheckedChanged(sender As Object, e As EventArgs) Handles optSummary.CheckedChanged

    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) _
            Handles lvwNames.DoubleClick
        ' A double click acts as OK only while OK is enabled, so it passes the same checks as
        ' pressing the button.
        If OK_Button.Enabled Then OK_Button_Click(sender, e)

    End Sub
End Class
End Namespace
