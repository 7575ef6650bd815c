' Lists the deposit slips dated within the two pickers' range and lets the user choose one. The
' bank account given to the constructor filters the list, and an empty account shows every bank.
' The constructor builds every control in code. Load copies the caller's dates into the pickers
' and runs the query. Refresh reruns it only when the dates are in order. Selecting a row stores
' its slip ID and enables OK, and OK or activating a row closes the form with DialogResult.OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks a recorded deposit slip (tblDeposits) dated between dtpStart and dtpEnd, of the bank
''' account passed (all banks when it is empty). Callers set dtePickerStartDate and
''' dtePickerEndDate before showing it and read the dates back afterwards; strPickedDocID holds the
''' slip chosen.
''' </summary>
Public Class frmDepositPicker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an account number string. Nothing or empty disables the account filter.
    ''' </summary>
    Private ReadOnly intGLNumber As String
    ''' <summary>
    ''' Follows the current selection and goes back to empty when nothing is selected.
    ''' </summary>
    Friend strPickedDocID As String = ""
    ''' <summary>
    ''' Left at the Date default unless the caller sets it. Load ignores such a value, and the
    ''' picker keeps its own starting date.
    ''' </summary>
    Friend dtePickerStartDate As Date
    Friend dtePickerEndDate As Date

    Friend WithEvents dtpStart As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(60, 8), .Width = 110}
    Friend WithEvents dtpEnd As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(210, 8), .Width = 110}
    Friend WithEvents cmdRefresh As New Button With {.Text = "Refresh", .Location = New Point(330, 7)}
    Friend WithEvents lvwDeposits As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False, .Location = New Point(8, 38), .Size = New Size(564, 280), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
    ''' <summary>
    ''' Stays disabled until a row is selected.
    ''' </summary>
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Enabled = False, .Location = New Point(416, 326), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(497, 326), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New(ByVal GLNumber As String)
        intGLNumber = GLNumber
        Me.Text = "Deposit Slips"
        Me.ClientSize = New Size(580, 358)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        lvwDeposits.Columns.Add("Date", 90)
        lvwDeposits.Columns.Add("Deposit Slip", 130)
        lvwDeposits.Columns.Add("Bank", 150)
        lvwDeposits.Columns.Add("Amount", 90, HorizontalAlignment.Right)
        lvwDeposits.Columns.Add("Comment", 100)
        Me.Controls.AddRange(New Control() {New Label With {.Text = "From:", .Location = New Point(8, 11), .AutoSize = True}, dtpStart,
                                            New Label With {.Text = "To:", .Location = New Point(180, 11), .AutoSize = True}, dtpEnd, cmdRefresh, lvwDeposits, OK_Button, Cancel_Button})
        ' Enter triggers OK, and Escape triggers Cancel, whose DialogResult closes the form.
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub frmDepositPicker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Only dates later than the picker's MinDate are copied, which skips an unset Date.
        If dtePickerStartDate > dtpStart.MinDate Then dtpStart.Value = dtePickerStartDate
        If dtePickerEndDate > dtpEnd.MinDate Then dtpEnd.Value = dtePickerEndDate
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        lvwDeposits.BeginUpdate()
        lvwDeposits.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The amount shown is decAmountF when it is nonzero, otherwise decAmount. The LEFT
            ' JOIN keeps slips whose account has no tblAccounts row, with a blank bank
            ' description.
            Dim cmd As New SqlCommand("SELECT D.dteJournalDate, D.strDepDocID, D.intGLNumber, A.strDesc, CASE WHEN D.decAmountF = 0 THEN D.decAmount ELSE D.decAmountF END, D.strComment " &
                                      "FROM tblDeposits D LEFT JOIN tblAccounts A ON A.intGLNumber = D.intGLNumber " &
                                      "WHERE D.dteJournalDate >= @SQStart AND D.dteJournalDate <= @SQEnd AND (@SQGLNumber = '' OR D.intGLNumber = @SQGLNumber) ORDER BY D.dteJournalDate, D.strDepDocID", cn)
            ' Both bounds are the picker dates at midnight and are compared inclusively.
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value.Date)
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value.Date)
            ' The empty string makes the "@SQGLNumber = ''" test true, so the account filter
            ' matches every slip.
            cmd.Parameters.AddWithValue("@SQGLNumber", If(intGLNumber, ""))
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Shows the date in the current culture's short date format.
                    Dim li As ListViewItem = lvwDeposits.Items.Add(Format(CDate(dr(0)), "d"))
                    li.SubItems.Add(CStr(dr(1)))
                    ' The Bank column is the account number followed by its description.
                    li.SubItems.Add(CStr(dr(2)) & " " & If(IsDBNull(dr(3)), "", CStr(dr(3))))
                    li.SubItems.Add(Format(CDec(dr(4)), "#,##0.00"))
                    li.SubItems.Add(If(IsDBNull(dr(5)), "", CStr(dr(5))))
                End While
            End Using
        Catch ex As Exception
            ' The Finally re-enables list drawing and closes the shared connection, even after an
            ' error.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwDeposits.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        ' Only this button checks the date order. Load queries whatever dates it was given.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RefreshForm()
        End If
    End Sub

    Private Sub lvwDeposits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwDeposits.SelectedIndexChanged
        ' SubItems(1) is the Deposit Slip column.
        strPickedDocID = If(lvwDeposits.SelectedItems.Count = 0, "", lvwDeposits.SelectedItems(0).SubItems(1).Text)
        OK_Button.Enabled = lvwDeposits.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Also runs on ItemActivate, such as a double-click. The guard keeps the dialog open when
    ''' nothing is selected.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click, lvwDeposits.ItemActivate
        If lvwDeposits.SelectedItems.Count = 0 Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
