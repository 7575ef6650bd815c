' Sets up customer rebate statements: it lists customers who appear as sponsors in rbtmlm, with
' their summed nsalesdisc, and gathers the filter and delivery choices before closing with
' DialogResult.OK. Filter and option changes feed into RefreshForm, which rebuilds the list from a
' fresh query and then calls GoodToGo to enable or disable OK. The blnLoading flag keeps
' RefreshForm idle while Load sets default options. blnEmailUsingOutlook is read once at load and
' decides whether the Outlook group can be used. Each query opens the shared connection cn and
' closes it again in a Finally block.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustMLMSetup

    ''' <summary>
    ''' While True, RefreshForm does nothing, so the CheckedChanged events raised by Load's default
    ''' option settings don't each run a query.
    ''' </summary>
    Private blnLoading As Boolean = True
    ''' <summary>
    ''' Read once from tblCoOpts in Load; gbxOutlook is enabled only when this is True and either
    ''' email or the customer's delivery method is chosen.
    ''' </summary>
    Private blnEmailUsingOutlook As Boolean = False

#Region "Form handles"
    Private Sub frmRptCustMLMSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Open cn
            If cn.State <> 1 Then
                cn.Open()
            End If

            Dim aCommand As New SqlCommand("SELECT bitSendOutlook FROM tblCoOpts", cn)
            blnEmailUsingOutlook = aCommand.ExecuteScalar

            optCustDelMethod.Text = PL_NameCustomer & " Delivery Method"
            GroupBox3.Text = "Filter " & PL_NameCustomer & "s"
            optAll.Text = "All " & PL_NameCustomer & "s"
            optSelected.Text = "Selected " & PL_NameCustomer & "s"
            Me.Text = PL_NameCustomer & " Rebate Statements"

            lvwNames.Items.Clear()

            ' These assignments fire their CheckedChanged handlers while blnLoading is still True,
            ' so the list stays empty until the explicit RefreshForm below.
            optAll.Checked = True
            optOmitZero.Checked = True
            optPreview.Checked = True

            blnLoading = False
            RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            'Close cn
            If cn.State <> 0 Then
                cn.Close()
            End If
        End Try

    End Sub

    'accept the setup
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' In Selected mode the user must pick at least one row; in All mode an empty selection is
        ' allowed because every row is selected next.
        If optAll.Checked = False And lvwNames.SelectedItems.Count = 0 Then
            Dim msg As String = String.Format("Select at least one {0}.", PL_NameCustomer)
            MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            'select all if selected all
            If optAll.Checked = True Then
                ' In All mode every listed row is selected, so SelectedItems then holds the whole
                ' list.
                For Each lvwItem As ListViewItem In lvwNames.Items
                    lvwItem.Selected = True
                Next
            End If
            ' Preview is limited to 10 customers: in All mode the count comes from Items,
            ' otherwise from SelectedItems. For example, All mode with 11 rows shows the warning
            ' and the form stays open.
            If (optAll.Checked = True And optPreview.Checked = True And lvwNames.Items.Count > 10) Or
                                (optAll.Checked = False And optPreview.Checked = True And lvwNames.SelectedItems.Count > 10) Then
                Dim msg As String = String.Format("Previewing is only allowed on a maximum of 10 {0}s.", PL_NameCustomer)
                MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Data updates and refreshes"
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ' Typing in the search box switches the omit filter to None, which also triggers a refresh
        ' through optOmit_CheckedChanged, so the list can be rebuilt twice.
        optOmitNone.Checked = True
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ' Case 0 is checked first, so an empty list does nothing even though its selected count
        ' also matches. When every row is already selected, the button deselects them all;
        ' otherwise it selects them all.
        Select Case lvwNames.Items.Count
            Case 0
            Case lvwNames.SelectedItems.Count
                For Each lvwItem As ListViewItem In lvwNames.Items
                    lvwItem.Selected = False
                Next
                GoodToGo()
            Case Else
                For Each lvwItem As ListViewItem In lvwNames.Items
                    lvwItem.Selected = True
                Next
                lvwNames.Focus()
                GoodToGo()
        End Select
    End Sub


    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub


    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' In All mode the list and the Select All button are disabled, because OK_Button_Click selects
    ''' every row itself.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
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


    Private Sub optOmitLesser_CheckedChanged(sender As Object, e As EventArgs) Handles optOmitLesser.CheckedChanged
        If optOmitLesser.Checked = True Then
            nudOmitLess.Enabled = True
        Else
            ' Resetting the threshold raises ValueChanged, which refreshes once more on top of the
            ' call below.
            nudOmitLess.Value = 0
            nudOmitLess.Enabled = False
        End If
        RefreshForm()
    End Sub

    Private Sub optOmit_CheckedChanged(sender As Object, e As EventArgs) Handles optOmitZero.CheckedChanged, optOmitNone.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub nudOmitLess_ValueChanged(sender As Object, e As EventArgs) Handles nudOmitLess.ValueChanged
        RefreshForm()
    End Sub

    Private Sub optPrint_CheckedChanged(sender As Object, e As EventArgs) Handles optPrint.CheckedChanged, optPDF.CheckedChanged, optEmail.CheckedChanged, optPreview.CheckedChanged, optCustDelMethod.CheckedChanged
        ' One handler serves all five delivery options, so the Outlook group follows whichever
        ' option is currently checked.
        If (optEmail.Checked Or optCustDelMethod.Checked) And blnEmailUsingOutlook Then
            gbxOutlook.Enabled = True
        Else
            gbxOutlook.Enabled = False
        End If
    End Sub


    Private Sub GoodToGo()
        ' Follows the same rules as OK_Button_Click but only looks at SelectedItems; the
        ' Items-based preview limit for All mode is enforced only when OK is clicked.
        If optAll.Checked = False And lvwNames.SelectedItems.Count = 0 Then
            'disable OK
            OK_Button.Enabled = False
        ElseIf optPreview.Checked = True And lvwNames.SelectedItems.Count > 10 Then
            'disable ok if preview is more than 10
            OK_Button.Enabled = False
        Else
            'enable OK
            OK_Button.Enabled = True
        End If
    End Sub


    Private Sub RefreshForm()
        If blnLoading = False Then
            Try
                'Open cn
                If cn.State <> 1 Then
                    cn.Open()
                End If

                Dim aCommand As New SqlCommand
                Dim aString As String = ""
                aCommand.Connection = cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                ' Search text of one or two characters skips the query and leaves the list
                ' cleared. For example, "ab" gives an empty list, while "abc" searches with LIKE
                ' '%abc%'.
                If (optSearch.Checked = False) Or (optSearch.Checked = True And (Len(txtSearch.Text) = 0 Or Len(txtSearch.Text) > 2)) Then
                    ' Groups the rbtmlm rows by their sponsoring customer and sums nsalesdisc for
                    ' each one.
                    aString = "SELECT strCustName, strCustDesc, strCurrency, SUM(nsalesdisc)" &
                            " FROM tblCustomers INNER JOIN rbtmlm ON tblCustomers.strCustName = rbtmlm.csponsor" &
                            " GROUP BY strCustName, strCustDesc, strCurrency"

                    'create the filtering criteria
                    Dim blnPHUsed As Boolean = False
                    ' The omit options are mutually exclusive, and blnPHUsed records whether a
                    ' HAVING clause has already started, so the search condition knows whether to
                    ' add HAVING or AND.
                    If optOmitZero.Checked = True Then
                        aString = aString & " HAVING SUM(nsalesdisc) <> 0"
                        blnPHUsed = True
                    ElseIf optOmitLesser.Checked = True Then
                        ' The comparison is strict: with a threshold of 5, a customer whose total
                        ' is exactly 5 is left out.
                        aString = aString & " HAVING SUM(nsalesdisc) > @SQBalance"
                        aCommand.Parameters.AddWithValue("@SQBalance", nudOmitLess.Value)
                        blnPHUsed = True
                    End If

                    If optSearch.Checked = True AndAlso Len(txtSearch.Text) > 2 Then
                        'add the search for the customer name and description
                        aString = aString & IIf(blnPHUsed = False, " HAVING", " AND") & " (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        aCommand.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If

                    'add sorting
                    aString = aString & " ORDER BY strCustName"
                Else
                    Exit Sub
                End If

                aCommand.CommandText = aString
                aCommand.CommandTimeout = PL_ReportTimeout
                ' Reader columns are 0 name, 1 description, 2 currency and 3 the summed total. The
                ' third list column shows the total formatted in the customer's currency, and the
                ' fourth shows the raw decimal.
                Using rsData As SqlDataReader = aCommand.ExecuteReader
                    While rsData.Read
                        Dim lvwItem As ListViewItem = lvwNames.Items.Add(CStr(rsData(0)))
                        lvwItem.SubItems.Add(CStr(rsData(1)))
                        lvwItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(rsData(3)), CStr(rsData(2))))
                        lvwItem.SubItems.Add(CStr(CDec(rsData(3))))
                    End While
                    rsData.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                ' The Finally block runs even after Exit Sub or an error, so every BeginUpdate is
                ' paired with EndUpdate and the OK state is always recomputed.
                lvwNames.EndUpdate()
                GoodToGo()
                ' Errors while closing the connection are discarded so they can't hide an error
                ' already reported by the Catch above.
                Try
                    'Close cn
                    If cn.State <> 0 Then
                        cn.Close()
                    End If
                Catch : End Try
            End Try
        End If
    End Sub
#End Region
End Class
End Namespace
