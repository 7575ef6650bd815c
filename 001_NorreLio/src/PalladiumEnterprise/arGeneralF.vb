' Prints a ledger grouped by account, with a running balance for each account that is marked Dr or
' Cr. When the report starts, one decimal-places setting picks the number format for every amount
' and total. Each group header resets the balance, and each detail row then adds its Amount to it.
' So the balance restarts for every account.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Drawing.Printing
Namespace NorreLio.PalladiumEnterprise
Public Class arGeneralF

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The dataset must contain a table named "tblReport", because the report reads its rows from
    ''' there.
    ''' </summary>
    Public Sub New(ByVal ds As DataSet)
        MyBase.New()
        Me.InitializeComponent()
        Me.DataSource = ds
        Me.DataMember = "tblReport"
    End Sub

    Private Sub arGeneralF_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Any value other than 2, such as 0 or 3, falls to the whole-number format.
        If DecimalPlaces.Value = 2 Then
            Debits1.OutputFormat = "#,##0.00"
            Credits1.OutputFormat = "#,##0.00"
            Balance1.OutputFormat = "#,##0.00"
            DebitsF1.OutputFormat = "#,##0.00"
            CreditsF1.OutputFormat = "#,##0.00"
            Me.SumofDebits1.OutputFormat = "#,##0.00"
            Me.SumofCredits1.OutputFormat = "#,##0.00"
            Me.SumOfFCredit1.OutputFormat = "#,##0.00"
            Me.SumOfFDebit1.OutputFormat = "#,##0.00"

        Else
            Debits1.OutputFormat = "#,##0"
            Credits1.OutputFormat = "#,##0"
            Balance1.OutputFormat = "#,##0"
            DebitsF1.OutputFormat = "#,##0"
            CreditsF1.OutputFormat = "#,##0"
            Me.SumofDebits1.OutputFormat = "#,##0"
            Me.SumofCredits1.OutputFormat = "#,##0"
            Me.SumOfFCredit1.OutputFormat = "#,##0"
            Me.SumOfFDebit1.OutputFormat = "#,##0"

        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Amounts of 100 and then -30 in one group show balances of 100 and 70.
        Me.Balance.Value += Fields("Amount").Value
        Balance1.Value = Me.Balance.Value
        ' For AcctType 1 or 5, a positive balance is Dr and a negative one is Cr. Every other type
        ' reverses this. A zero balance leaves the label blank.
        If Fields("AcctType").Value = 1 And CDbl(Me.Balance.Value) > 0 Then
            DrCr1.Value = "Dr"
        ElseIf Fields("AcctType").Value = 1 And CDbl(Me.Balance.Value) < 0 Then
            DrCr1.Value = "Cr"
        ElseIf Fields("AcctType").Value = 5 And CDbl(Me.Balance.Value) > 0 Then
            DrCr1.Value = "Dr"
        ElseIf Fields("AcctType").Value = 5 And CDbl(Me.Balance.Value) < 0 Then
            DrCr1.Value = "Cr"
        ElseIf Me.Balance.Value > 0 Then
            DrCr1.Value = "Cr"
        ElseIf Me.Balance.Value < 0 Then
            DrCr1.Value = "Dr"
        Else
            DrCr1.Value = ""
        End If
        ' Rows whose Journal is 0 hide the journal box.
        If Fields("Journal").Value = 0 Then
            Journal1.Visible = False
        Else
            Journal1.Visible = True
        End If
        If IsHyperLinkEnabled Then
            ' A zero amount gets no link and shows "-" instead of 0.
            If Debits1.Value <> 0 Then
                Debits1.HyperLink = Fields("Journal").Value
            Else
                Debits1.HyperLink = Nothing
                Debits1.Text = "-"
            End If
            If Credits1.Value <> 0 Then
                Credits1.HyperLink = Fields("Journal").Value
            Else
                Credits1.HyperLink = Nothing
                Credits1.Text = "-"
            End If
        End If
        If DebitsF1.Value = 0 Then
            DebitsF1.Text = "-"
        End If
        If CreditsF1.Value = 0 Then
            CreditsF1.Text = "-"
        End If
        Journal1.Alignment = GrapeCity.ActiveReports.Document.Section.TextAlignment.Center

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.GroupNameGroup1.Text = Fields("Account").Value + " " + Fields("Description").Value
        ' Clearing the balance here is what keeps one account's total out of the next.
        Me.Balance.Value = 0
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        ' With no finish date, the last four characters of Text10 are dropped. Text10 must hold at
        ' least four characters, or Substring throws.
        If FinishDate.Value = "" Then
            Me.Text10.Text = Me.Text10.Text.Substring(0, Me.Text10.Text.Length - 4)
        End If

    End Sub

End Class
End Namespace
