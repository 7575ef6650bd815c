' Renders a ledger-style report bound to the "tblReport" table, with one group per account and one
' detail row per entry. At report start the amount columns get two or zero decimals, depending on
' DecimalPlaces. Each group header titles the group and resets the Balance accumulator. Each
' detail row adds its Amount to it, shows the running total and tags it Dr or Cr, so balances
' never carry across accounts.
Namespace NorreLio.PalladiumEnterprise
Public Class arGeneral

	Public IsHyperLinkEnabled As Object = True

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Public Sub New(ByVal ds As DataSet)
		MyBase.New()
		InitializeComponent()
		Me.DataSource = ds
		Me.DataMember = "tblReport"
	End Sub

	Private Sub arGeneral_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
		If DecimalPlaces.Value = 2 Then
			Debits1.OutputFormat = "#,##0.00"
			Credits1.OutputFormat = "#,##0.00"
			Balance1.OutputFormat = "#,##0.00"
			SumofDebits1.OutputFormat = "#,##0.00"
			SumofCredits1.OutputFormat = "#,##0.00"
		Else
			Debits1.OutputFormat = "#,##0"
			Credits1.OutputFormat = "#,##0"
			Balance1.OutputFormat = "#,##0"
			SumofDebits1.OutputFormat = "#,##0"
			SumofCredits1.OutputFormat = "#,##0"
		End If
	End Sub

	Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
		Balance.Value = Balance.Value + Fields!Amount.Value

		Balance1.Value = Balance.Value

		' Account types 1 and 5 read a positive balance as Dr. Other types, and a zero balance on
		' these, fall to the else branch, where a balance of 50 on type 2 shows "Cr".
		If (Fields!AcctType.Value = 1) And (CDbl(Balance.Value) > 0) Then
			DrCr1.Value = "Dr"
		ElseIf (Fields!AcctType.Value = 1) And (CDbl(Balance.Value) < 0) Then
			DrCr1.Value = "Cr"
		ElseIf Fields!AcctType.Value = 5 And CDbl(Balance.Value) > 0 Then
			DrCr1.Value = "Dr"
		ElseIf Fields!AcctType.Value = 5 And CDbl(Balance.Value) < 0 Then
			DrCr1.Value = "Cr"
		Else
			If Balance.Value > 0 Then
				DrCr1.Value = "Cr"
			ElseIf Balance.Value < 0 Then
				DrCr1.Value = "Dr"
			Else
				DrCr1.Value = ""
			End If
		End If

		If Fields("Journal").Value = 0 Then
			Journal1.Visible = False
		Else
			Journal1.Visible = True
		End If

		' Zero debit or credit cells lose their link and show a dash instead.
		If IsHyperLinkEnabled Then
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

		Journal1.Alignment = GrapeCity.ActiveReports.Document.Section.TextAlignment.Center

	End Sub

	Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
		GroupNameGroup1.Text = Fields("Account").Value + " " + Fields("Description").Value
		Balance.Value = 0
	End Sub

	Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
		If FinishDate.Value = "" Then
			' With no finish date, the last four characters of this heading text are dropped.
			Text10.Text = Text10.Text.Substring(0, Text10.Text.Length - 4)
		End If
	End Sub

End Class
End Namespace
