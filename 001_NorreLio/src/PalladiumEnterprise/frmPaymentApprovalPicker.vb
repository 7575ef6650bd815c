' Shows a modal list of payment approvals, one row per approval, from which the caller takes a
' single ID. Load copies any preset dates into dtpStart and dtpEnd and then calls RefreshForm,
' which rebuilds the list from the database using those dates and blnShowAll. Refresh reruns the
' same query with whatever dates are chosen at that moment. Each row keeps its approval ID in Tag,
' and OK, clicked or reached by double-clicking a row, copies the selected row's Tag into
' lngPickedVendPaymentApprovalID before the dialog closes. The shared connection cn is opened for
' the query and closed again afterwards.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Modal picker of a payment approval (tblVendPayApproval) dated within From and To, with the
''' total of its lines (tblVendPayApprovalDT); unless blnShowAll is set, only approvals with lines
''' still unpaid are listed. After OK, lngPickedVendPaymentApprovalID holds the picked approval;
''' the callers read the dates back from dtpStart and dtpEnd whatever the result.
''' </summary>
Public Class frmPaymentApprovalPicker

    Friend blnShowAll As Boolean = True
    ''' <summary>
    ''' Date.MinValue, the value of an unset Date, means keep the date control's own value; the same
    ''' applies to dtePickerEndDate.
    ''' </summary>
    Friend dtePickerStartDate As Date
    Friend dtePickerEndDate As Date
    ''' <summary>
    ''' Stays 0 unless OK is clicked with a row selected.
    ''' </summary>
    Friend lngPickedVendPaymentApprovalID As Long = 0

    Private Sub frmPaymentApprovalPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If dtePickerStartDate <> Date.MinValue Then dtpStart.Value = dtePickerStartDate
        If dtePickerEndDate <> Date.MinValue Then dtpEnd.Value = dtePickerEndDate
        RefreshForm()
    End Sub

    Friend Sub RefreshForm()
        lvwPicker.BeginUpdate()
        lvwPicker.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The LEFT JOIN keeps approvals that have no lines, with a total of 0 and a paid flag
            ' of 0. MIN over the paid bits is 1 only when every line is paid, and a null bit
            ' counts as unpaid. For example, lines flagged 1, 0 and 1 give MIN 0, so the row shows
            ' "Open" and is listed even when blnShowAll is False.
            Dim cmd As New SqlCommand("SELECT A.lngVendPayApprovalID, A.dteJournalDate, A.strVendName, ISNULL(SUM(D.decAmount), 0), ISNULL(MIN(CAST(ISNULL(D.bitPaid, 0) AS int)), 0) " &
                                      "FROM tblVendPayApproval A LEFT JOIN tblVendPayApprovalDT D ON D.lngVendPayApprovalID = A.lngVendPayApprovalID " &
                                      "WHERE A.dteJournalDate >= @SQStart AND A.dteJournalDate < @SQEnd " &
                                      "GROUP BY A.lngVendPayApprovalID, A.dteJournalDate, A.strVendName " &
                                      "HAVING @SQShowAll = 1 OR ISNULL(MIN(CAST(ISNULL(D.bitPaid, 0) AS int)), 0) = 0 " &
                                      "ORDER BY A.dteJournalDate, A.lngVendPayApprovalID", cn)
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value.Date)
            ' The end bound is exclusive and set to the next midnight, so the whole To day is
            ' included. For example, To of 31 March gives < 1 April 00:00, which keeps an approval
            ' dated 31 March at 15:00.
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value.Date.AddDays(1))
            cmd.Parameters.AddWithValue("@SQShowAll", blnShowAll)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim item As ListViewItem = lvwPicker.Items.Add(CStr(rdr(0)))
                    ' The ID is kept as a Long in Tag, so OK reads it without parsing the
                    ' displayed text.
                    item.Tag = CLng(rdr(0))
                    item.SubItems.Add(Format(CDate(rdr(1)), "SHORT DATE"))
                    item.SubItems.Add(Convert.ToString(rdr(2)))
                    item.SubItems.Add(Format(CDec(rdr(3)), "#,##0.00"))
                    ' Column 4 is 1 only when all of the approval's lines are paid.
                    item.SubItems.Add(If(CInt(rdr(4)) = 1, "Paid", "Open"))
                End While
            End Using
        Catch ex As Exception
            ' After an error, the list keeps whatever rows were read before the failure.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so the list repaints even when the query fails.
            lvwPicker.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Selecting the first row lets OK work at once. An empty list leaves nothing selected, and
        ' OK then does nothing.
        If lvwPicker.Items.Count > 0 Then lvwPicker.Items(0).Selected = True
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub

    Private Sub lvwPicker_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPicker.DoubleClick
        ' Double-clicking goes through OK_Button so it gets the same selection check.
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no selection, the dialog stays open and the picked ID is unchanged.
        If lvwPicker.SelectedItems.Count = 0 Then Exit Sub
        lngPickedVendPaymentApprovalID = CLng(lvwPicker.SelectedItems(0).Tag)
        ' Setting DialogResult on a form shown modally ends the dialog with that result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
