' Formats a ledger report row by row: zero debits and credits print as a dash, nonzero ones link
' to the row's journal value, and a running balance is kept with a Dr or Cr label. The group
' header resets the balance, so totals run per group. ReportStart chooses the number formats once,
' before any rows are laid out.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arGeneralDept
    ''' <summary>
    ''' Shared by the group header and detail handlers; it is correct only because each header
    ''' formats before its own detail rows.
    ''' </summary>
    Dim Balance As Decimal = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Balance = 0
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If Me.Fields.Item("Journal").Value = 0 Then
            Me.Journal1.Visible = False
        Else
            Me.Journal1.Visible = True
        End If

        ' A zero amount also has its hyperlink cleared, so the dash never links to a journal.
        If Me.Debits1.Value = 0 Then
            Me.Debits1.Text = "-"
            Me.Debits1.HyperLink = Nothing
        Else
            Me.Debits1.HyperLink = Me.Fields.Item("Journal").Value
        End If

        If Me.Credits1.Value = 0 Then
            Me.Credits1.Text = "-"
            Me.Credits1.HyperLink = Nothing
        Else
            Me.Credits1.HyperLink = Me.Fields.Item("Journal").Value
        End If

        'Running Balance
        Balance = Balance + Me.Fields.Item("Amount").Value
        ' Amount is signed, so debits and credits must already carry opposite signs in the data,
        ' e.g. 100 then -30 shows 70.
        Me.Balance1.Value = Balance

        'DrCr Indicator
        If (Me.Fields.Item("AcctType").Value = 1) And Balance > 0 Then
            Me.DrCr1.Text = "Dr"
        ElseIf (Me.Fields.Item("AcctType").Value = 1) And Balance < 0 Then
            Me.DrCr1.Text = "Cr"
        ElseIf (Me.Fields.Item("AcctType").Value = 5) And Balance > 0 Then
            Me.DrCr1.Text = "Dr"
        ElseIf (Me.Fields.Item("AcctType").Value = 5) And Balance < 0 Then
            Me.DrCr1.Text = "Cr"
        Else
            ' Account types other than 1 and 5 reverse the sign, so 70 shows Cr and -70 shows Dr;
            ' a zero balance on any type shows blank.
            If Balance > 0 Then
                Me.DrCr1.Text = "Cr"
            ElseIf Balance < 0 Then
                Me.DrCr1.Text = "Dr"
            Else
                Me.DrCr1.Text = ""
            End If
        End If
    End Sub

    Private Sub arGeneralDept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Any value other than 2, including 0 or 3, gives whole-number formats.
        If Me.DecimalPlaces.Value = 2 Then
            Me.Debits1.OutputFormat = "#,##0.00"
            Me.Credits1.OutputFormat = "#,##0.00"
            Me.Balance1.OutputFormat = "#,##0.00"

            Me.SumofDebits1.OutputFormat = "#,##0.00"
            Me.SumofCredits1.OutputFormat = "#,##0.00"
        Else
            Me.Debits1.OutputFormat = "#,##0"
            Me.Credits1.OutputFormat = "#,##0"
            Me.Balance1.OutputFormat = "#,##0"

            Me.SumofDebits1.OutputFormat = "#,##0"
            Me.SumofCredits1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

    End Sub

End Class
End Namespace
